<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctCompileMedia
    Inherits System.Windows.Forms.UserControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkAudioOnlyWAV = New System.Windows.Forms.CheckBox
        Me.chkUseRigForEndings = New System.Windows.Forms.CheckBox
        Me.lblMedType = New System.Windows.Forms.Label
        Me.cboMedType = New System.Windows.Forms.ComboBox
        Me.lblLang = New System.Windows.Forms.Label
        Me.chkMedOfLang1 = New System.Windows.Forms.CheckBox
        Me.chkMedOfLang2 = New System.Windows.Forms.CheckBox
        Me.lblWrdOrPhr = New System.Windows.Forms.Label
        Me.chkMedOfPhr = New System.Windows.Forms.CheckBox
        Me.chkMedOfWrd = New System.Windows.Forms.CheckBox
        Me.chkMedOfAdds = New System.Windows.Forms.CheckBox
        Me.lblSource = New System.Windows.Forms.Label
        Me.lstSourceVF = New System.Windows.Forms.CheckedListBox
        Me.lstIgnore = New System.Windows.Forms.CheckedListBox
        Me.cmdIgnoreAll = New System.Windows.Forms.Button
        Me.cmdIgnoreNone = New System.Windows.Forms.Button
        Me.cmdSourceVFNone = New System.Windows.Forms.Button
        Me.cmdSourceVFAll = New System.Windows.Forms.Button
        Me.optMedCollNew = New System.Windows.Forms.RadioButton
        Me.optMedCollAppend = New System.Windows.Forms.RadioButton
        Me.txtMedCollNewFileBase = New System.Windows.Forms.TextBox
        Me.lstMedCollAppend = New System.Windows.Forms.ListBox
        Me.lblMedCollNewInfo = New System.Windows.Forms.Label
        Me.chkAudioCompress = New System.Windows.Forms.CheckBox
        Me.chkVFNewSuffix = New System.Windows.Forms.CheckBox
        Me.txtVFNewSuffix = New System.Windows.Forms.TextBox
        Me.tabCreate = New System.Windows.Forms.TabControl
        Me.tpgSource = New System.Windows.Forms.TabPage
        Me.chkSourceVFOther = New System.Windows.Forms.CheckBox
        Me.chkSourceVFCur = New System.Windows.Forms.CheckBox
        Me.lblLangInfo = New System.Windows.Forms.Label
        Me.pnlAudio = New System.Windows.Forms.Panel
        Me.lblAudio = New System.Windows.Forms.Label
        Me.chkAudioNormalize = New System.Windows.Forms.CheckBox
        Me.chkAudioCut = New System.Windows.Forms.CheckBox
        Me.tpgDest = New System.Windows.Forms.TabPage
        Me.lblVFNewSuffixInfo = New System.Windows.Forms.Label
        Me.lblMedCollAppendWarning = New System.Windows.Forms.Label
        Me.tpgIgnore = New System.Windows.Forms.TabPage
        Me.chkIgnore = New System.Windows.Forms.CheckBox
        Me.cboAuthorType = New System.Windows.Forms.ComboBox
        Me.tabCreate.SuspendLayout()
        Me.tpgSource.SuspendLayout()
        Me.pnlAudio.SuspendLayout()
        Me.tpgDest.SuspendLayout()
        Me.tpgIgnore.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkAudioOnlyWAV
        '
        Me.chkAudioOnlyWAV.AutoSize = True
        Me.chkAudioOnlyWAV.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioOnlyWAV.Location = New System.Drawing.Point(8, 32)
        Me.chkAudioOnlyWAV.Name = "chkAudioOnlyWAV"
        Me.chkAudioOnlyWAV.Size = New System.Drawing.Size(206, 18)
        Me.chkAudioOnlyWAV.TabIndex = 1
        Me.chkAudioOnlyWAV.Text = "Nur WAV-Dateien bearbeiten§00088§"
        Me.ToolTip1.SetToolTip(Me.chkAudioOnlyWAV, "Aktivieren Sie diese Option, wenn nur Vertonungen, die im WAV-Format vorliegen, ge" & _
                "schnitten oder normalisiert werden sollen. MP3-Dateien bleiben dann unverändert." & _
                "§00089§")
        Me.chkAudioOnlyWAV.UseVisualStyleBackColor = True
        '
        'chkUseRigForEndings
        '
        Me.chkUseRigForEndings.AutoSize = True
        Me.chkUseRigForEndings.Checked = True
        Me.chkUseRigForEndings.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUseRigForEndings.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkUseRigForEndings.Location = New System.Drawing.Point(336, 203)
        Me.chkUseRigForEndings.Name = "chkUseRigForEndings"
        Me.chkUseRigForEndings.Size = New System.Drawing.Size(118, 18)
        Me.chkUseRigForEndings.TabIndex = 17
        Me.chkUseRigForEndings.Text = "RA bei -xy§00090§"
        Me.ToolTip1.SetToolTip(Me.chkUseRigForEndings, "Wenn eine Eingabezeile mit '-' beginnt (z.B. 'Bildschirm, -s'), wird die zugehörig" & _
                "e Richtige Alternative als 'Textvorlage' der Vertonung verwendet§00091§")
        Me.chkUseRigForEndings.UseVisualStyleBackColor = True
        '
        'lblMedType
        '
        Me.lblMedType.AutoSize = True
        Me.lblMedType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblMedType.Location = New System.Drawing.Point(240, 16)
        Me.lblMedType.Name = "lblMedType"
        Me.lblMedType.Size = New System.Drawing.Size(108, 14)
        Me.lblMedType.TabIndex = 6
        Me.lblMedType.Text = "Media-Typ:§00092§"
        '
        'cboMedType
        '
        Me.cboMedType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboMedType.FormattingEnabled = True
        Me.cboMedType.Location = New System.Drawing.Point(240, 38)
        Me.cboMedType.Name = "cboMedType"
        Me.cboMedType.Size = New System.Drawing.Size(136, 22)
        Me.cboMedType.TabIndex = 7
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblLang.Location = New System.Drawing.Point(240, 72)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.Size = New System.Drawing.Size(97, 14)
        Me.lblLang.TabIndex = 8
        Me.lblLang.Text = "Sprache:§00093§"
        '
        'chkMedOfLang1
        '
        Me.chkMedOfLang1.AutoSize = True
        Me.chkMedOfLang1.Checked = True
        Me.chkMedOfLang1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMedOfLang1.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkMedOfLang1.Location = New System.Drawing.Point(240, 93)
        Me.chkMedOfLang1.Name = "chkMedOfLang1"
        Me.chkMedOfLang1.Size = New System.Drawing.Size(118, 18)
        Me.chkMedOfLang1.TabIndex = 9
        Me.chkMedOfLang1.Text = "Sprache 1§00094§"
        Me.chkMedOfLang1.UseVisualStyleBackColor = True
        '
        'chkMedOfLang2
        '
        Me.chkMedOfLang2.AutoSize = True
        Me.chkMedOfLang2.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkMedOfLang2.Location = New System.Drawing.Point(240, 113)
        Me.chkMedOfLang2.Name = "chkMedOfLang2"
        Me.chkMedOfLang2.Size = New System.Drawing.Size(118, 18)
        Me.chkMedOfLang2.TabIndex = 10
        Me.chkMedOfLang2.Text = "Sprache 2§00095§"
        Me.chkMedOfLang2.UseVisualStyleBackColor = True
        '
        'lblWrdOrPhr
        '
        Me.lblWrdOrPhr.AutoSize = True
        Me.lblWrdOrPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblWrdOrPhr.Location = New System.Drawing.Point(240, 182)
        Me.lblWrdOrPhr.Name = "lblWrdOrPhr"
        Me.lblWrdOrPhr.Size = New System.Drawing.Size(82, 14)
        Me.lblWrdOrPhr.TabIndex = 12
        Me.lblWrdOrPhr.Text = "Inhalt:§00096§"
        '
        'chkMedOfPhr
        '
        Me.chkMedOfPhr.AutoSize = True
        Me.chkMedOfPhr.Checked = True
        Me.chkMedOfPhr.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMedOfPhr.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkMedOfPhr.Location = New System.Drawing.Point(240, 223)
        Me.chkMedOfPhr.Name = "chkMedOfPhr"
        Me.chkMedOfPhr.Size = New System.Drawing.Size(96, 18)
        Me.chkMedOfPhr.TabIndex = 14
        Me.chkMedOfPhr.Text = "Sätze§00097§"
        Me.chkMedOfPhr.UseVisualStyleBackColor = True
        '
        'chkMedOfWrd
        '
        Me.chkMedOfWrd.AutoSize = True
        Me.chkMedOfWrd.Checked = True
        Me.chkMedOfWrd.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMedOfWrd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkMedOfWrd.Location = New System.Drawing.Point(240, 203)
        Me.chkMedOfWrd.Name = "chkMedOfWrd"
        Me.chkMedOfWrd.Size = New System.Drawing.Size(125, 18)
        Me.chkMedOfWrd.TabIndex = 13
        Me.chkMedOfWrd.Text = "Stichwörter§00098§"
        Me.chkMedOfWrd.UseVisualStyleBackColor = True
        '
        'chkMedOfAdds
        '
        Me.chkMedOfAdds.AutoSize = True
        Me.chkMedOfAdds.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkMedOfAdds.Location = New System.Drawing.Point(240, 243)
        Me.chkMedOfAdds.Name = "chkMedOfAdds"
        Me.chkMedOfAdds.Size = New System.Drawing.Size(126, 18)
        Me.chkMedOfAdds.TabIndex = 15
        Me.chkMedOfAdds.Text = "Zusatzinfos§00099§"
        Me.chkMedOfAdds.UseVisualStyleBackColor = True
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblSource.Location = New System.Drawing.Point(16, 16)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(183, 14)
        Me.lblSource.TabIndex = 0
        Me.lblSource.Text = "Sammlung erstellen für:§00100§"
        '
        'lstSourceVF
        '
        Me.lstSourceVF.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstSourceVF.CheckOnClick = True
        Me.lstSourceVF.Enabled = False
        Me.lstSourceVF.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstSourceVF.FormattingEnabled = True
        Me.lstSourceVF.IntegralHeight = False
        Me.lstSourceVF.Location = New System.Drawing.Point(32, 84)
        Me.lstSourceVF.Name = "lstSourceVF"
        Me.lstSourceVF.Size = New System.Drawing.Size(192, 256)
        Me.lstSourceVF.TabIndex = 3
        '
        'lstIgnore
        '
        Me.lstIgnore.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstIgnore.CheckOnClick = True
        Me.lstIgnore.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstIgnore.FormattingEnabled = True
        Me.lstIgnore.IntegralHeight = False
        Me.lstIgnore.Location = New System.Drawing.Point(32, 64)
        Me.lstIgnore.Name = "lstIgnore"
        Me.lstIgnore.Size = New System.Drawing.Size(200, 276)
        Me.lstIgnore.Sorted = True
        Me.lstIgnore.TabIndex = 1
        '
        'cmdIgnoreAll
        '
        Me.cmdIgnoreAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIgnoreAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdIgnoreAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIgnoreAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIgnoreAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdIgnoreAll.Location = New System.Drawing.Point(32, 346)
        Me.cmdIgnoreAll.Name = "cmdIgnoreAll"
        Me.cmdIgnoreAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIgnoreAll.Size = New System.Drawing.Size(96, 25)
        Me.cmdIgnoreAll.TabIndex = 2
        Me.cmdIgnoreAll.Text = "Alle {{Media-Sammlungen auswählen}}§00101§"
        Me.cmdIgnoreAll.UseVisualStyleBackColor = False
        '
        'cmdIgnoreNone
        '
        Me.cmdIgnoreNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdIgnoreNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdIgnoreNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdIgnoreNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdIgnoreNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdIgnoreNone.Location = New System.Drawing.Point(128, 346)
        Me.cmdIgnoreNone.Name = "cmdIgnoreNone"
        Me.cmdIgnoreNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdIgnoreNone.Size = New System.Drawing.Size(104, 25)
        Me.cmdIgnoreNone.TabIndex = 3
        Me.cmdIgnoreNone.Text = "Keine {{Media-Sammlung auswählen}}§00102§"
        Me.cmdIgnoreNone.UseVisualStyleBackColor = False
        '
        'cmdSourceVFNone
        '
        Me.cmdSourceVFNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSourceVFNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSourceVFNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSourceVFNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSourceVFNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSourceVFNone.Location = New System.Drawing.Point(128, 346)
        Me.cmdSourceVFNone.Name = "cmdSourceVFNone"
        Me.cmdSourceVFNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSourceVFNone.Size = New System.Drawing.Size(96, 25)
        Me.cmdSourceVFNone.TabIndex = 5
        Me.cmdSourceVFNone.Text = "Keine {{V+datei auswählen}}§00103§"
        Me.cmdSourceVFNone.UseVisualStyleBackColor = False
        '
        'cmdSourceVFAll
        '
        Me.cmdSourceVFAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSourceVFAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSourceVFAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSourceVFAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSourceVFAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSourceVFAll.Location = New System.Drawing.Point(32, 346)
        Me.cmdSourceVFAll.Name = "cmdSourceVFAll"
        Me.cmdSourceVFAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSourceVFAll.Size = New System.Drawing.Size(96, 25)
        Me.cmdSourceVFAll.TabIndex = 4
        Me.cmdSourceVFAll.Text = "Alle {{V+dateien auswählen}}§00104§"
        Me.cmdSourceVFAll.UseVisualStyleBackColor = False
        '
        'optMedCollNew
        '
        Me.optMedCollNew.AutoSize = True
        Me.optMedCollNew.Checked = True
        Me.optMedCollNew.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optMedCollNew.Location = New System.Drawing.Point(12, 16)
        Me.optMedCollNew.Name = "optMedCollNew"
        Me.optMedCollNew.Size = New System.Drawing.Size(258, 18)
        Me.optMedCollNew.TabIndex = 0
        Me.optMedCollNew.TabStop = True
        Me.optMedCollNew.Text = "Neue Media-Sammlung speichern unter:§00105§"
        Me.optMedCollNew.UseVisualStyleBackColor = True
        '
        'optMedCollAppend
        '
        Me.optMedCollAppend.AutoSize = True
        Me.optMedCollAppend.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.optMedCollAppend.Location = New System.Drawing.Point(12, 112)
        Me.optMedCollAppend.Name = "optMedCollAppend"
        Me.optMedCollAppend.Size = New System.Drawing.Size(262, 18)
        Me.optMedCollAppend.TabIndex = 3
        Me.optMedCollAppend.Text = "Bestehende Media-Sammlung erweitern:§00106§"
        Me.optMedCollAppend.UseVisualStyleBackColor = True
        '
        'txtMedCollNewFileBase
        '
        Me.txtMedCollNewFileBase.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtMedCollNewFileBase.Location = New System.Drawing.Point(32, 40)
        Me.txtMedCollNewFileBase.Name = "txtMedCollNewFileBase"
        Me.txtMedCollNewFileBase.Size = New System.Drawing.Size(200, 20)
        Me.txtMedCollNewFileBase.TabIndex = 1
        '
        'lstMedCollAppend
        '
        Me.lstMedCollAppend.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstMedCollAppend.Enabled = False
        Me.lstMedCollAppend.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lstMedCollAppend.FormattingEnabled = True
        Me.lstMedCollAppend.ItemHeight = 14
        Me.lstMedCollAppend.Location = New System.Drawing.Point(32, 136)
        Me.lstMedCollAppend.Name = "lstMedCollAppend"
        Me.lstMedCollAppend.Size = New System.Drawing.Size(200, 158)
        Me.lstMedCollAppend.Sorted = True
        Me.lstMedCollAppend.TabIndex = 4
        '
        'lblMedCollNewInfo
        '
        Me.lblMedCollNewInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMedCollNewInfo.Location = New System.Drawing.Point(32, 72)
        Me.lblMedCollNewInfo.Name = "lblMedCollNewInfo"
        Me.lblMedCollNewInfo.Size = New System.Drawing.Size(384, 32)
        Me.lblMedCollNewInfo.TabIndex = 2
        Me.lblMedCollNewInfo.Text = "Hinweis: Die Sprache sollte aus dem Dateinamen hervorgehen!§00107§"
        '
        'chkAudioCompress
        '
        Me.chkAudioCompress.AutoSize = True
        Me.chkAudioCompress.Checked = True
        Me.chkAudioCompress.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAudioCompress.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioCompress.Location = New System.Drawing.Point(8, 86)
        Me.chkAudioCompress.Name = "chkAudioCompress"
        Me.chkAudioCompress.Size = New System.Drawing.Size(201, 18)
        Me.chkAudioCompress.TabIndex = 4
        Me.chkAudioCompress.Text = "Ins MP3-Format umwandeln§00108§"
        Me.chkAudioCompress.UseVisualStyleBackColor = True
        '
        'chkVFNewSuffix
        '
        Me.chkVFNewSuffix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkVFNewSuffix.AutoSize = True
        Me.chkVFNewSuffix.Checked = True
        Me.chkVFNewSuffix.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVFNewSuffix.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkVFNewSuffix.Location = New System.Drawing.Point(12, 302)
        Me.chkVFNewSuffix.Name = "chkVFNewSuffix"
        Me.chkVFNewSuffix.Size = New System.Drawing.Size(244, 18)
        Me.chkVFNewSuffix.TabIndex = 6
        Me.chkVFNewSuffix.Text = "Veränderte V+datei speichern unter:§00109§"
        Me.chkVFNewSuffix.UseVisualStyleBackColor = True
        '
        'txtVFNewSuffix
        '
        Me.txtVFNewSuffix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtVFNewSuffix.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtVFNewSuffix.Location = New System.Drawing.Point(32, 326)
        Me.txtVFNewSuffix.Name = "txtVFNewSuffix"
        Me.txtVFNewSuffix.Size = New System.Drawing.Size(200, 20)
        Me.txtVFNewSuffix.TabIndex = 7
        '
        'tabCreate
        '
        Me.tabCreate.Controls.Add(Me.tpgSource)
        Me.tabCreate.Controls.Add(Me.tpgDest)
        Me.tabCreate.Controls.Add(Me.tpgIgnore)
        Me.tabCreate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabCreate.Location = New System.Drawing.Point(12, 12)
        Me.tabCreate.Name = "tabCreate"
        Me.tabCreate.SelectedIndex = 0
        Me.tabCreate.Size = New System.Drawing.Size(480, 416)
        Me.tabCreate.TabIndex = 0
        '
        'tpgSource
        '
        Me.tpgSource.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgSource.Controls.Add(Me.chkUseRigForEndings)
        Me.tpgSource.Controls.Add(Me.chkSourceVFOther)
        Me.tpgSource.Controls.Add(Me.chkSourceVFCur)
        Me.tpgSource.Controls.Add(Me.lblLangInfo)
        Me.tpgSource.Controls.Add(Me.pnlAudio)
        Me.tpgSource.Controls.Add(Me.lblSource)
        Me.tpgSource.Controls.Add(Me.lblMedType)
        Me.tpgSource.Controls.Add(Me.cboMedType)
        Me.tpgSource.Controls.Add(Me.lblLang)
        Me.tpgSource.Controls.Add(Me.chkMedOfLang1)
        Me.tpgSource.Controls.Add(Me.chkMedOfLang2)
        Me.tpgSource.Controls.Add(Me.lblWrdOrPhr)
        Me.tpgSource.Controls.Add(Me.chkMedOfWrd)
        Me.tpgSource.Controls.Add(Me.chkMedOfPhr)
        Me.tpgSource.Controls.Add(Me.chkMedOfAdds)
        Me.tpgSource.Controls.Add(Me.cmdSourceVFNone)
        Me.tpgSource.Controls.Add(Me.cmdSourceVFAll)
        Me.tpgSource.Controls.Add(Me.lstSourceVF)
        Me.tpgSource.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgSource.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgSource.Location = New System.Drawing.Point(4, 23)
        Me.tpgSource.Name = "tpgSource"
        Me.tpgSource.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSource.Size = New System.Drawing.Size(472, 389)
        Me.tpgSource.TabIndex = 0
        Me.tpgSource.Text = "Auswahl / Quelle§00110§"
        '
        'chkSourceVFOther
        '
        Me.chkSourceVFOther.AutoSize = True
        Me.chkSourceVFOther.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSourceVFOther.Location = New System.Drawing.Point(16, 60)
        Me.chkSourceVFOther.Name = "chkSourceVFOther"
        Me.chkSourceVFOther.Size = New System.Drawing.Size(158, 18)
        Me.chkSourceVFOther.TabIndex = 2
        Me.chkSourceVFOther.Text = "Weitere V+dateien:§00111§"
        Me.chkSourceVFOther.UseVisualStyleBackColor = True
        '
        'chkSourceVFCur
        '
        Me.chkSourceVFCur.AutoSize = True
        Me.chkSourceVFCur.Checked = True
        Me.chkSourceVFCur.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSourceVFCur.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkSourceVFCur.Location = New System.Drawing.Point(16, 40)
        Me.chkSourceVFCur.Name = "chkSourceVFCur"
        Me.chkSourceVFCur.Size = New System.Drawing.Size(193, 18)
        Me.chkSourceVFCur.TabIndex = 1
        Me.chkSourceVFCur.Text = "Aktuelle V+auswahl (s.u.)§00112§"
        Me.chkSourceVFCur.UseVisualStyleBackColor = True
        '
        'lblLangInfo
        '
        Me.lblLangInfo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLangInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblLangInfo.Location = New System.Drawing.Point(240, 134)
        Me.lblLangInfo.Name = "lblLangInfo"
        Me.lblLangInfo.Size = New System.Drawing.Size(226, 48)
        Me.lblLangInfo.TabIndex = 11
        Me.lblLangInfo.Text = "Hinweis: Bei diesem Media-Typ sollte nur eine Sprache ausgewählt werden!§00113§"
        Me.lblLangInfo.Visible = False
        '
        'pnlAudio
        '
        Me.pnlAudio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlAudio.Controls.Add(Me.chkAudioOnlyWAV)
        Me.pnlAudio.Controls.Add(Me.lblAudio)
        Me.pnlAudio.Controls.Add(Me.chkAudioNormalize)
        Me.pnlAudio.Controls.Add(Me.chkAudioCompress)
        Me.pnlAudio.Controls.Add(Me.chkAudioCut)
        Me.pnlAudio.Location = New System.Drawing.Point(233, 267)
        Me.pnlAudio.Name = "pnlAudio"
        Me.pnlAudio.Size = New System.Drawing.Size(233, 112)
        Me.pnlAudio.TabIndex = 16
        '
        'lblAudio
        '
        Me.lblAudio.AutoSize = True
        Me.lblAudio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblAudio.Location = New System.Drawing.Point(8, 8)
        Me.lblAudio.Name = "lblAudio"
        Me.lblAudio.Size = New System.Drawing.Size(191, 14)
        Me.lblAudio.TabIndex = 0
        Me.lblAudio.Text = "Audio-Dateien bearbeiten:§00114§"
        '
        'chkAudioNormalize
        '
        Me.chkAudioNormalize.AutoSize = True
        Me.chkAudioNormalize.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioNormalize.Location = New System.Drawing.Point(8, 68)
        Me.chkAudioNormalize.Name = "chkAudioNormalize"
        Me.chkAudioNormalize.Size = New System.Drawing.Size(132, 18)
        Me.chkAudioNormalize.TabIndex = 3
        Me.chkAudioNormalize.Text = "Normalisieren§00115§"
        Me.chkAudioNormalize.UseVisualStyleBackColor = True
        '
        'chkAudioCut
        '
        Me.chkAudioCut.AutoSize = True
        Me.chkAudioCut.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkAudioCut.Location = New System.Drawing.Point(8, 50)
        Me.chkAudioCut.Name = "chkAudioCut"
        Me.chkAudioCut.Size = New System.Drawing.Size(118, 18)
        Me.chkAudioCut.TabIndex = 2
        Me.chkAudioCut.Text = "Schneiden§00116§"
        Me.chkAudioCut.UseVisualStyleBackColor = True
        '
        'tpgDest
        '
        Me.tpgDest.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgDest.Controls.Add(Me.lblVFNewSuffixInfo)
        Me.tpgDest.Controls.Add(Me.lblMedCollAppendWarning)
        Me.tpgDest.Controls.Add(Me.optMedCollNew)
        Me.tpgDest.Controls.Add(Me.optMedCollAppend)
        Me.tpgDest.Controls.Add(Me.txtMedCollNewFileBase)
        Me.tpgDest.Controls.Add(Me.lstMedCollAppend)
        Me.tpgDest.Controls.Add(Me.txtVFNewSuffix)
        Me.tpgDest.Controls.Add(Me.chkVFNewSuffix)
        Me.tpgDest.Controls.Add(Me.lblMedCollNewInfo)
        Me.tpgDest.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgDest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgDest.Location = New System.Drawing.Point(4, 23)
        Me.tpgDest.Name = "tpgDest"
        Me.tpgDest.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDest.Size = New System.Drawing.Size(472, 389)
        Me.tpgDest.TabIndex = 1
        Me.tpgDest.Text = "Zieldateien§00117§"
        '
        'lblVFNewSuffixInfo
        '
        Me.lblVFNewSuffixInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVFNewSuffixInfo.AutoSize = True
        Me.lblVFNewSuffixInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblVFNewSuffixInfo.Location = New System.Drawing.Point(32, 358)
        Me.lblVFNewSuffixInfo.Name = "lblVFNewSuffixInfo"
        Me.lblVFNewSuffixInfo.Size = New System.Drawing.Size(407, 14)
        Me.lblVFNewSuffixInfo.TabIndex = 8
        Me.lblVFNewSuffixInfo.Text = "Hinweis: Diese Zeichen werden an den bisherigen Dateinamen angehängt!§00118§"
        '
        'lblMedCollAppendWarning
        '
        Me.lblMedCollAppendWarning.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblMedCollAppendWarning.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblMedCollAppendWarning.Location = New System.Drawing.Point(240, 136)
        Me.lblMedCollAppendWarning.Name = "lblMedCollAppendWarning"
        Me.lblMedCollAppendWarning.Size = New System.Drawing.Size(176, 158)
        Me.lblMedCollAppendWarning.TabIndex = 5
        Me.lblMedCollAppendWarning.Text = "Achtung, diese Media-Sammlung gehört zu den mitgelieferten Media-Sammlungen und s" & _
            "ollte in der Regel nicht verändert werden!§00119§"
        Me.lblMedCollAppendWarning.Visible = False
        '
        'tpgIgnore
        '
        Me.tpgIgnore.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgIgnore.Controls.Add(Me.lstIgnore)
        Me.tpgIgnore.Controls.Add(Me.cmdIgnoreAll)
        Me.tpgIgnore.Controls.Add(Me.cmdIgnoreNone)
        Me.tpgIgnore.Controls.Add(Me.chkIgnore)
        Me.tpgIgnore.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgIgnore.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgIgnore.Location = New System.Drawing.Point(4, 23)
        Me.tpgIgnore.Name = "tpgIgnore"
        Me.tpgIgnore.Size = New System.Drawing.Size(472, 389)
        Me.tpgIgnore.TabIndex = 2
        Me.tpgIgnore.Text = "Ausnahmen§00120§"
        '
        'chkIgnore
        '
        Me.chkIgnore.CheckAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnore.Checked = True
        Me.chkIgnore.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnore.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.chkIgnore.Location = New System.Drawing.Point(16, 14)
        Me.chkIgnore.Name = "chkIgnore"
        Me.chkIgnore.Size = New System.Drawing.Size(232, 48)
        Me.chkIgnore.TabIndex = 6
        Me.chkIgnore.Text = "Media-Dateien nicht hinzufügen, wenn sie schon in einer der folgenden Sammlungen e" & _
            "nthalten sind:§00121§"
        Me.chkIgnore.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chkIgnore.UseVisualStyleBackColor = True
        '
        'cboAuthorType
        '
        Me.cboAuthorType.DropDownHeight = 240
        Me.cboAuthorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAuthorType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cboAuthorType.FormattingEnabled = True
        Me.cboAuthorType.IntegralHeight = False
        Me.cboAuthorType.Location = New System.Drawing.Point(324, 10)
        Me.cboAuthorType.Name = "cboAuthorType"
        Me.cboAuthorType.Size = New System.Drawing.Size(168, 22)
        Me.cboAuthorType.TabIndex = 10
        Me.cboAuthorType.Visible = False
        '
        'uctCompileMedia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.cboAuthorType)
        Me.Controls.Add(Me.tabCreate)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Name = "uctCompileMedia"
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabCreate.ResumeLayout(False)
        Me.tpgSource.ResumeLayout(False)
        Me.tpgSource.PerformLayout()
        Me.pnlAudio.ResumeLayout(False)
        Me.pnlAudio.PerformLayout()
        Me.tpgDest.ResumeLayout(False)
        Me.tpgDest.PerformLayout()
        Me.tpgIgnore.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblMedType As System.Windows.Forms.Label
    Friend WithEvents cboMedType As System.Windows.Forms.ComboBox
    Friend WithEvents lblLang As System.Windows.Forms.Label
    Friend WithEvents chkMedOfLang1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedOfLang2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblWrdOrPhr As System.Windows.Forms.Label
    Friend WithEvents chkMedOfPhr As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedOfWrd As System.Windows.Forms.CheckBox
    Friend WithEvents chkMedOfAdds As System.Windows.Forms.CheckBox
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents lstSourceVF As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstIgnore As System.Windows.Forms.CheckedListBox
    Public WithEvents cmdIgnoreAll As System.Windows.Forms.Button
    Public WithEvents cmdIgnoreNone As System.Windows.Forms.Button
    Public WithEvents cmdSourceVFNone As System.Windows.Forms.Button
    Public WithEvents cmdSourceVFAll As System.Windows.Forms.Button
    Friend WithEvents optMedCollNew As System.Windows.Forms.RadioButton
    Friend WithEvents optMedCollAppend As System.Windows.Forms.RadioButton
    Friend WithEvents txtMedCollNewFileBase As System.Windows.Forms.TextBox
    Friend WithEvents lstMedCollAppend As System.Windows.Forms.ListBox
    Friend WithEvents lblMedCollNewInfo As System.Windows.Forms.Label
    Friend WithEvents chkAudioCompress As System.Windows.Forms.CheckBox
    Friend WithEvents chkVFNewSuffix As System.Windows.Forms.CheckBox
    Friend WithEvents txtVFNewSuffix As System.Windows.Forms.TextBox
    Friend WithEvents tabCreate As System.Windows.Forms.TabControl
    Friend WithEvents tpgSource As System.Windows.Forms.TabPage
    Friend WithEvents tpgDest As System.Windows.Forms.TabPage
    Friend WithEvents tpgIgnore As System.Windows.Forms.TabPage
    Friend WithEvents chkAudioNormalize As System.Windows.Forms.CheckBox
    Friend WithEvents chkAudioCut As System.Windows.Forms.CheckBox
    Friend WithEvents lblAudio As System.Windows.Forms.Label
    Friend WithEvents pnlAudio As System.Windows.Forms.Panel
    Friend WithEvents lblLangInfo As System.Windows.Forms.Label
    Friend WithEvents chkSourceVFOther As System.Windows.Forms.CheckBox
    Friend WithEvents chkSourceVFCur As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnore As System.Windows.Forms.CheckBox
    Friend WithEvents lblMedCollAppendWarning As System.Windows.Forms.Label
    Friend WithEvents lblVFNewSuffixInfo As System.Windows.Forms.Label
    Friend WithEvents chkAudioOnlyWAV As System.Windows.Forms.CheckBox
    Friend WithEvents chkUseRigForEndings As System.Windows.Forms.CheckBox
    Friend WithEvents cboAuthorType As System.Windows.Forms.ComboBox

End Class
