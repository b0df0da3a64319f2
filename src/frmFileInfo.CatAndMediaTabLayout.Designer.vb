Partial Class frmFileInfo
    Inherits System.Windows.Forms.Form

    'WICHTIG: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Kann mit dem Windows Form-Designer bearbeitet werden.  Nicht mit dem Code-Editor bearbeiten.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart3()
        Me.pnlInput.Controls.Add(Me.cboMainCS_0)
        Me.pnlInput.Location = New System.Drawing.Point(8, 148)
        Me.pnlInput.Name = "pnlInput"
        Me.pnlInput.Size = New System.Drawing.Size(720, 144)
        Me.pnlInput.TabIndex = 2
        Me.pnlInput.Visible = False
        '
        'lblAddInfSymbol
        '
        Me.lblAddInfSymbol.AutoSize = True
        Me.lblAddInfSymbol.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAddInfSymbol.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAddInfSymbol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAddInfSymbol.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAddInfSymbol.Location = New System.Drawing.Point(24, 116)
        Me.lblAddInfSymbol.Name = "lblAddInfSymbol"
        Me.lblAddInfSymbol.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAddInfSymbol.Size = New System.Drawing.Size(139, 14)
        Me.lblAddInfSymbol.TabIndex = 17
        Me.lblAddInfSymbol.Text = "Lernhilfen-Symbol:§08277§"
        Me.lblAddInfSymbol.Visible = False
        '
        'lblInputLang2
        '
        Me.lblInputLang2.AutoSize = True
        Me.lblInputLang2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInputLang2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInputLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputLang2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInputLang2.Location = New System.Drawing.Point(360, 0)
        Me.lblInputLang2.Name = "lblInputLang2"
        Me.lblInputLang2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInputLang2.Size = New System.Drawing.Size(103, 14)
        Me.lblInputLang2.TabIndex = 2
        Me.lblInputLang2.Text = "Sprache 2§08278§"
        '
        'lblInputLang1
        '
        Me.lblInputLang1.AutoSize = True
        Me.lblInputLang1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInputLang1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInputLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInputLang1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInputLang1.Location = New System.Drawing.Point(200, 0)
        Me.lblInputLang1.Name = "lblInputLang1"
        Me.lblInputLang1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInputLang1.Size = New System.Drawing.Size(103, 14)
        Me.lblInputLang1.TabIndex = 1
        Me.lblInputLang1.Text = "Sprache 1§08279§"
        '
        'txtSpecialChar_2
        '
        Me.txtSpecialChar_2.AcceptsReturn = True
        Me.txtSpecialChar_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpecialChar_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecialChar_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecialChar_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecialChar_2.Location = New System.Drawing.Point(360, 44)
        Me.txtSpecialChar_2.MaxLength = 0
        Me.txtSpecialChar_2.Name = "txtSpecialChar_2"
        Me.txtSpecialChar_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecialChar_2.Size = New System.Drawing.Size(152, 20)
        Me.txtSpecialChar_2.TabIndex = 10
        '
        'cboMainCS_2
        '
        Me.cboMainCS_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboMainCS_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMainCS_2.DropDownHeight = 240
        Me.cboMainCS_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMainCS_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMainCS_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMainCS_2.FormattingEnabled = True
        Me.cboMainCS_2.IntegralHeight = False
        Me.cboMainCS_2.Location = New System.Drawing.Point(360, 20)
        Me.cboMainCS_2.Name = "cboMainCS_2"
        Me.cboMainCS_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMainCS_2.Size = New System.Drawing.Size(152, 22)
        Me.cboMainCS_2.TabIndex = 5
        '
        'cboMainCS_1
        '
        Me.cboMainCS_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboMainCS_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMainCS_1.DropDownHeight = 240
        Me.cboMainCS_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMainCS_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMainCS_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMainCS_1.FormattingEnabled = True
        Me.cboMainCS_1.IntegralHeight = False
        Me.cboMainCS_1.Location = New System.Drawing.Point(200, 20)
        Me.cboMainCS_1.Name = "cboMainCS_1"
        Me.cboMainCS_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMainCS_1.Size = New System.Drawing.Size(152, 22)
        Me.cboMainCS_1.TabIndex = 4
        '
        'txtSpecialChar_1
        '
        Me.txtSpecialChar_1.AcceptsReturn = True
        Me.txtSpecialChar_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpecialChar_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpecialChar_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpecialChar_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpecialChar_1.Location = New System.Drawing.Point(200, 44)
        Me.txtSpecialChar_1.MaxLength = 0
        Me.txtSpecialChar_1.Name = "txtSpecialChar_1"
        Me.txtSpecialChar_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSpecialChar_1.Size = New System.Drawing.Size(152, 20)
        Me.txtSpecialChar_1.TabIndex = 9
        '
        'lblInputTitle
        '
        Me.lblInputTitle.AutoSize = True
        Me.lblInputTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInputTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInputTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInputTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInputTitle.Location = New System.Drawing.Point(8, 0)
        Me.lblInputTitle.Name = "lblInputTitle"
        Me.lblInputTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInputTitle.Size = New System.Drawing.Size(185, 14)
        Me.lblInputTitle.TabIndex = 0
        Me.lblInputTitle.Text = "Eingabe und Darstellung:§07418§"
        '
        'lblIMESupport
        '
        Me.lblIMESupport.AutoSize = True
        Me.lblIMESupport.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblIMESupport.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIMESupport.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIMESupport.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblIMESupport.Location = New System.Drawing.Point(24, 70)
        Me.lblIMESupport.Name = "lblIMESupport"
        Me.lblIMESupport.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIMESupport.Size = New System.Drawing.Size(160, 14)
        Me.lblIMESupport.TabIndex = 11
        Me.lblIMESupport.Text = "IME (Chin. / Jap. / Kor.):§01290§"
        '
        'lblAlignMirror
        '
        Me.lblAlignMirror.AutoSize = True
        Me.lblAlignMirror.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblAlignMirror.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAlignMirror.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAlignMirror.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAlignMirror.Location = New System.Drawing.Point(24, 93)
        Me.lblAlignMirror.Name = "lblAlignMirror"
        Me.lblAlignMirror.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAlignMirror.Size = New System.Drawing.Size(129, 14)
        Me.lblAlignMirror.TabIndex = 14
        Me.lblAlignMirror.Text = "Textausrichtung:§01289§"
        '
        'lblMainCS
        '
        Me.lblMainCS.AutoSize = True
        Me.lblMainCS.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMainCS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMainCS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainCS.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMainCS.Location = New System.Drawing.Point(536, 5)
        Me.lblMainCS.Name = "lblMainCS"
        Me.lblMainCS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMainCS.Size = New System.Drawing.Size(146, 14)
        Me.lblMainCS.TabIndex = 6
        Me.lblMainCS.Text = "Skript der V+tabelle:§01288§"
        '
        'lblMainCharSet
        '
        Me.lblMainCharSet.AutoSize = True
        Me.lblMainCharSet.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMainCharSet.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMainCharSet.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainCharSet.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMainCharSet.Location = New System.Drawing.Point(24, 24)
        Me.lblMainCharSet.Name = "lblMainCharSet"
        Me.lblMainCharSet.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMainCharSet.Size = New System.Drawing.Size(111, 14)
        Me.lblMainCharSet.TabIndex = 3
        Me.lblMainCharSet.Text = "Ha&upt-Skript:§01286§"
        '
        'lblSpecialChar
        '
        Me.lblSpecialChar.AutoSize = True
        Me.lblSpecialChar.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSpecialChar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSpecialChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSpecialChar.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSpecialChar.Location = New System.Drawing.Point(24, 47)
        Me.lblSpecialChar.Name = "lblSpecialChar"
        Me.lblSpecialChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSpecialChar.Size = New System.Drawing.Size(125, 14)
        Me.lblSpecialChar.TabIndex = 8
        Me.lblSpecialChar.Text = "S&onderzeichen:§01283§"
        '
        'pnlSty
        '
        Me.pnlSty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlSty.Controls.Add(Me.cboStyFile)
        Me.pnlSty.Controls.Add(Me.lblStyInfo)
        Me.pnlSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlSty.Location = New System.Drawing.Point(8, 8)
        Me.pnlSty.Name = "pnlSty"
        Me.pnlSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlSty.Size = New System.Drawing.Size(720, 40)
        Me.pnlSty.TabIndex = 0
        Me.pnlSty.Visible = False
        '
        'lblStyInfo
        '
        Me.lblStyInfo.AutoSize = True
        Me.lblStyInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblStyInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStyInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblStyInfo.Location = New System.Drawing.Point(8, 8)
        Me.lblStyInfo.Name = "lblStyInfo"
        Me.lblStyInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyInfo.Size = New System.Drawing.Size(270, 14)
        Me.lblStyInfo.TabIndex = 0
        Me.lblStyInfo.Text = "Schriftstil-Voreinstellungen verwenden:§08280§"
        '
        'tpgCat
        '
        Me.tpgCat.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgCat.Controls.Add(Me.pnlCatTransfer)
        Me.tpgCat.Controls.Add(Me.pnlCatCreate)
        Me.tpgCat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgCat.Location = New System.Drawing.Point(4, 22)
        Me.tpgCat.Name = "tpgCat"
        Me.tpgCat.Size = New System.Drawing.Size(736, 414)
        Me.tpgCat.TabIndex = 1
        Me.tpgCat.Text = "&Zusatzkategorien§01292§"
        Me.tpgCat.UseVisualStyleBackColor = True
        '
        'pnlCatTransfer
        '
        Me.pnlCatTransfer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCatTransfer.Controls.Add(Me.cmdCatTransferContentNone)
        Me.pnlCatTransfer.Controls.Add(Me.cmdCatTransferContentAll)
        Me.pnlCatTransfer.Controls.Add(Me.cmdCatTransferNameNone)
        Me.pnlCatTransfer.Controls.Add(Me.cmdCatTransferNameAll)
        Me.pnlCatTransfer.Controls.Add(Me.lblCatTransferContent)
        Me.pnlCatTransfer.Controls.Add(Me.lblCatTransferName)
        Me.pnlCatTransfer.Controls.Add(Me.lstCatTransferContent)
        Me.pnlCatTransfer.Controls.Add(Me.lstCatTransferName)
        Me.pnlCatTransfer.Controls.Add(Me.lblCatTransfer)
        Me.pnlCatTransfer.Location = New System.Drawing.Point(8, 8)
        Me.pnlCatTransfer.Name = "pnlCatTransfer"
        Me.pnlCatTransfer.Size = New System.Drawing.Size(720, 144)
        Me.pnlCatTransfer.TabIndex = 0
        '
        'cmdCatTransferContentNone
        '
        Me.cmdCatTransferContentNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCatTransferContentNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatTransferContentNone.Enabled = False
        Me.cmdCatTransferContentNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatTransferContentNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCatTransferContentNone.Location = New System.Drawing.Point(440, 96)
        Me.cmdCatTransferContentNone.Name = "cmdCatTransferContentNone"
        Me.cmdCatTransferContentNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatTransferContentNone.Size = New System.Drawing.Size(72, 25)
        Me.cmdCatTransferContentNone.TabIndex = 8
        Me.cmdCatTransferContentNone.Text = "Keine {{Zusatzkategorie}}"
        Me.cmdCatTransferContentNone.UseVisualStyleBackColor = False
        '
        'cmdCatTransferContentAll
        '
        Me.cmdCatTransferContentAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCatTransferContentAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatTransferContentAll.Enabled = False
        Me.cmdCatTransferContentAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatTransferContentAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCatTransferContentAll.Location = New System.Drawing.Point(440, 64)
        Me.cmdCatTransferContentAll.Name = "cmdCatTransferContentAll"
        Me.cmdCatTransferContentAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatTransferContentAll.Size = New System.Drawing.Size(72, 25)
        Me.cmdCatTransferContentAll.TabIndex = 7
        Me.cmdCatTransferContentAll.Text = "Alle {{Zusatzkategorien}}§08497§"
        Me.cmdCatTransferContentAll.UseVisualStyleBackColor = False
        '
        'cmdCatTransferNameNone
        '
        Me.cmdCatTransferNameNone.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCatTransferNameNone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatTransferNameNone.Enabled = False
        Me.cmdCatTransferNameNone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatTransferNameNone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCatTransferNameNone.Location = New System.Drawing.Point(184, 96)
        Me.cmdCatTransferNameNone.Name = "cmdCatTransferNameNone"
        Me.cmdCatTransferNameNone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatTransferNameNone.Size = New System.Drawing.Size(72, 25)
        Me.cmdCatTransferNameNone.TabIndex = 4
        Me.cmdCatTransferNameNone.Text = "Keine {{Zusatzkategorie}}"
        Me.cmdCatTransferNameNone.UseVisualStyleBackColor = False
        '
        'cmdCatTransferNameAll
        '
        Me.cmdCatTransferNameAll.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCatTransferNameAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCatTransferNameAll.Enabled = False
        Me.cmdCatTransferNameAll.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCatTransferNameAll.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCatTransferNameAll.Location = New System.Drawing.Point(184, 64)
        Me.cmdCatTransferNameAll.Name = "cmdCatTransferNameAll"
        Me.cmdCatTransferNameAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCatTransferNameAll.Size = New System.Drawing.Size(72, 25)
        Me.cmdCatTransferNameAll.TabIndex = 3
        Me.cmdCatTransferNameAll.Text = "Alle {{Zusatzkategorien}}§08498§"
        Me.cmdCatTransferNameAll.UseVisualStyleBackColor = False
        '
        'lblCatTransferContent
        '
        Me.lblCatTransferContent.AutoSize = True
        Me.lblCatTransferContent.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCatTransferContent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCatTransferContent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatTransferContent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCatTransferContent.Location = New System.Drawing.Point(280, 32)
        Me.lblCatTransferContent.Name = "lblCatTransferContent"
        Me.lblCatTransferContent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCatTransferContent.Size = New System.Drawing.Size(187, 14)
        Me.lblCatTransferContent.TabIndex = 5
        Me.lblCatTransferContent.Text = "Inhalt (Kapitelnamen etc.) übertragen:"
        '
        'lblCatTransferName
        '
        Me.lblCatTransferName.AutoSize = True
        Me.lblCatTransferName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCatTransferName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCatTransferName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatTransferName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCatTransferName.Location = New System.Drawing.Point(24, 32)
        Me.lblCatTransferName.Name = "lblCatTransferName"
        Me.lblCatTransferName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCatTransferName.Size = New System.Drawing.Size(174, 14)
        Me.lblCatTransferName.TabIndex = 1
        Me.lblCatTransferName.Text = "Zusatzkategorie erstellen:§08499§"
        '
        'lstCatTransferContent
        '
        Me.lstCatTransferContent.FormattingEnabled = True
        Me.lstCatTransferContent.Location = New System.Drawing.Point(280, 52)
        Me.lstCatTransferContent.Name = "lstCatTransferContent"
        Me.lstCatTransferContent.Size = New System.Drawing.Size(152, 79)
        Me.lstCatTransferContent.Sorted = True
        Me.lstCatTransferContent.TabIndex = 6
        '
        'lstCatTransferName
        '
        Me.lstCatTransferName.FormattingEnabled = True
        Me.lstCatTransferName.Location = New System.Drawing.Point(24, 52)
        Me.lstCatTransferName.Name = "lstCatTransferName"
        Me.lstCatTransferName.Size = New System.Drawing.Size(152, 79)
        Me.lstCatTransferName.Sorted = True
        Me.lstCatTransferName.TabIndex = 2
        '
        'lblCatTransfer
        '
        Me.lblCatTransfer.AutoSize = True
        Me.lblCatTransfer.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCatTransfer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCatTransfer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatTransfer.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCatTransfer.Location = New System.Drawing.Point(8, 8)
        Me.lblCatTransfer.Name = "lblCatTransfer"
        Me.lblCatTransfer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCatTransfer.Size = New System.Drawing.Size(239, 16)
        Me.lblCatTransfer.TabIndex = 0
        Me.lblCatTransfer.Text = "Zusatzkategorien übertragen§08500§"
        '
        'pnlCatCreate
        '
        Me.pnlCatCreate.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCatCreate.Controls.Add(Me.lblTipp)
        Me.pnlCatCreate.Controls.Add(Me.lblWarning)
        Me.pnlCatCreate.Controls.Add(Me.lblCatCreate)
        Me.pnlCatCreate.Controls.Add(Me.lblCatInfo)
        Me.pnlCatCreate.Controls.Add(Me.lblCreateCatInfo)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_0)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_2)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_3)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_5)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_6)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_4)
        Me.pnlCatCreate.Controls.Add(Me.chkCategory_1)
        Me.pnlCatCreate.Location = New System.Drawing.Point(8, 152)
        Me.pnlCatCreate.Name = "pnlCatCreate"
        Me.pnlCatCreate.Size = New System.Drawing.Size(720, 256)
        Me.pnlCatCreate.TabIndex = 1
        '
        'lblTipp
        '
        Me.lblTipp.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTipp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTipp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipp.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTipp.Location = New System.Drawing.Point(192, 144)
        Me.lblTipp.Name = "lblTipp"
        Me.lblTipp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTipp.Size = New System.Drawing.Size(312, 57)
        Me.lblTipp.TabIndex = 11
        Me.lblTipp.Text = "#"
        '
        'lblWarning
        '
        Me.lblWarning.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblWarning.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWarning.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWarning.ForeColor = System.Drawing.Color.White
        Me.lblWarning.Location = New System.Drawing.Point(192, 88)
        Me.lblWarning.Name = "lblWarning"
        Me.lblWarning.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWarning.Size = New System.Drawing.Size(352, 48)
        Me.lblWarning.TabIndex = 10
        Me.lblWarning.Text = "#"
        Me.lblWarning.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblWarning.Visible = False
        '
        'lblCatCreate
        '
        Me.lblCatCreate.AutoSize = True
        Me.lblCatCreate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCatCreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCatCreate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatCreate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCatCreate.Location = New System.Drawing.Point(8, 8)
        Me.lblCatCreate.Name = "lblCatCreate"
        Me.lblCatCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCatCreate.Size = New System.Drawing.Size(224, 16)
        Me.lblCatCreate.TabIndex = 0
        Me.lblCatCreate.Text = "Zusatzkategorien erstellen§01293§"
        '
        'lblCatInfo
        '
        Me.lblCatInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCatInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCatInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCatInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCatInfo.Location = New System.Drawing.Point(8, 40)
        Me.lblCatInfo.Name = "lblCatInfo"
        Me.lblCatInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCatInfo.Size = New System.Drawing.Size(672, 40)
        Me.lblCatInfo.TabIndex = 1
        Me.lblCatInfo.Text = "#"
        '
        'lblCreateCatInfo
        '
        Me.lblCreateCatInfo.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCreateCatInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCreateCatInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCreateCatInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCreateCatInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCreateCatInfo.Location = New System.Drawing.Point(8, 216)
        Me.lblCreateCatInfo.Name = "lblCreateCatInfo"
        Me.lblCreateCatInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCreateCatInfo.Size = New System.Drawing.Size(704, 37)
        Me.lblCreateCatInfo.TabIndex = 9
        Me.lblCreateCatInfo.Text = "Sie können Zusatzkategorien auch nachträglich mit der Funktion 'Zusatzkategorien" & _
            " / Erstellen' bei der V+eingabe erstellen.§01294§"
        '
        'chkCategory_0
        '
        Me.chkCategory_0.AutoSize = True
        Me.chkCategory_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_0.Location = New System.Drawing.Point(32, 88)
        Me.chkCategory_0.Name = "chkCategory_0"
        Me.chkCategory_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_0.Size = New System.Drawing.Size(100, 18)
        Me.chkCategory_0.TabIndex = 2
        Me.chkCategory_0.Text = "Kapitel§01295§"
        Me.chkCategory_0.UseVisualStyleBackColor = False
        '
        'chkCategory_2
        '
        Me.chkCategory_2.AutoSize = True
        Me.chkCategory_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_2.Location = New System.Drawing.Point(32, 120)
        Me.chkCategory_2.Name = "chkCategory_2"
        Me.chkCategory_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_2.Size = New System.Drawing.Size(104, 18)
        Me.chkCategory_2.TabIndex = 4
        Me.chkCategory_2.Text = "Wortart§01296§"
        Me.chkCategory_2.UseVisualStyleBackColor = False
        '
        'chkCategory_5
        '
        Me.chkCategory_5.AutoSize = True
        Me.chkCategory_5.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_5.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_5.Location = New System.Drawing.Point(32, 168)
        Me.chkCategory_5.Name = "chkCategory_5"
        Me.chkCategory_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_5.Size = New System.Drawing.Size(118, 18)
        Me.chkCategory_5.TabIndex = 7
        Me.chkCategory_5.Text = "Seitenzahl§01297§"
        Me.chkCategory_5.UseVisualStyleBackColor = False
        '
        'chkCategory_6
        '
        Me.chkCategory_6.AutoSize = True
        Me.chkCategory_6.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_6.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_6.Location = New System.Drawing.Point(32, 184)
        Me.chkCategory_6.Name = "chkCategory_6"
        Me.chkCategory_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_6.Size = New System.Drawing.Size(115, 18)
        Me.chkCategory_6.TabIndex = 8
        Me.chkCategory_6.Text = "Häufigkeit§01298§"
        Me.chkCategory_6.UseVisualStyleBackColor = False
        '
        'chkCategory_4
        '
        Me.chkCategory_4.AutoSize = True
        Me.chkCategory_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_4.Location = New System.Drawing.Point(32, 152)
        Me.chkCategory_4.Name = "chkCategory_4"
        Me.chkCategory_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_4.Size = New System.Drawing.Size(169, 18)
        Me.chkCategory_4.TabIndex = 6
        Me.chkCategory_4.Text = "Freie Stichwort-Liste§01299§"
        Me.chkCategory_4.UseVisualStyleBackColor = False
        '
        'chkCategory_1
        '
        Me.chkCategory_1.AutoSize = True
        Me.chkCategory_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkCategory_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkCategory_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCategory_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkCategory_1.Location = New System.Drawing.Point(32, 104)
        Me.chkCategory_1.Name = "chkCategory_1"
        Me.chkCategory_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkCategory_1.Size = New System.Drawing.Size(135, 18)
        Me.chkCategory_1.TabIndex = 3
        Me.chkCategory_1.Text = "Lektion{{unit}}§01300§"
        Me.chkCategory_1.UseVisualStyleBackColor = False
        '
        'tpgMed
        '
        Me.tpgMed.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgMed.Controls.Add(Me.lstMediaSource_2)
        Me.tpgMed.Controls.Add(Me.lstMediaSource_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceDestForNew_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceDestForNew_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceDelete_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceDelete_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceEdit_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceEdit_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceAddColl_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceAddFolder_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceAddColl_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceAddFolder_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceDown_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceDown_1)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceUp_2)
        Me.tpgMed.Controls.Add(Me.cmdMediaSourceUp_1)
        Me.tpgMed.Controls.Add(Me.lblMediaSourceLang_2)
        Me.tpgMed.Controls.Add(Me.lblMediaSourceLang_1)
        Me.tpgMed.Controls.Add(Me.lblMediaSourceInfo)
        Me.tpgMed.Controls.Add(Me.lblInfoMedPath)
        Me.tpgMed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgMed.Location = New System.Drawing.Point(4, 22)
        Me.tpgMed.Name = "tpgMed"
        Me.tpgMed.Size = New System.Drawing.Size(736, 414)
        Me.tpgMed.TabIndex = 2
        Me.tpgMed.Text = "&Media-Sammlungen§09877§"
        Me.tpgMed.UseVisualStyleBackColor = True
        '
        'lstMediaSource_2
        '
        Me.lstMediaSource_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMediaSource_2.FormattingEnabled = True
        Me.lstMediaSource_2.IntegralHeight = False
        Me.lstMediaSource_2.ItemHeight = 14
        Me.lstMediaSource_2.Location = New System.Drawing.Point(112, 208)
        Me.lstMediaSource_2.Name = "lstMediaSource_2"
        Me.lstMediaSource_2.Size = New System.Drawing.Size(608, 124)
        Me.lstMediaSource_2.TabIndex = 11
        '
        'lstMediaSource_1
        '
        Me.lstMediaSource_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstMediaSource_1.FormattingEnabled = True
        Me.lstMediaSource_1.IntegralHeight = False
        Me.lstMediaSource_1.ItemHeight = 14
        Me.lstMediaSource_1.Location = New System.Drawing.Point(112, 40)
        Me.lstMediaSource_1.Name = "lstMediaSource_1"
        Me.lstMediaSource_1.Size = New System.Drawing.Size(608, 124)
        Me.lstMediaSource_1.TabIndex = 2
        '
        'cmdMediaSourceDestForNew_2
        '
        Me.cmdMediaSourceDestForNew_2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMediaSourceDestForNew_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDestForNew_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDestForNew_2.Enabled = False
        Me.cmdMediaSourceDestForNew_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDestForNew_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDestForNew_2.Location = New System.Drawing.Point(560, 336)
        Me.cmdMediaSourceDestForNew_2.Name = "cmdMediaSourceDestForNew_2"
        Me.cmdMediaSourceDestForNew_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDestForNew_2.Size = New System.Drawing.Size(160, 25)
        Me.cmdMediaSourceDestForNew_2.TabIndex = 18
        Me.cmdMediaSourceDestForNew_2.Text = "Standard für neue Dateien§01302§"
        Me.cmdMediaSourceDestForNew_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDestForNew_1
        '
        Me.cmdMediaSourceDestForNew_1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMediaSourceDestForNew_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDestForNew_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDestForNew_1.Enabled = False
        Me.cmdMediaSourceDestForNew_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDestForNew_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDestForNew_1.Location = New System.Drawing.Point(560, 168)
        Me.cmdMediaSourceDestForNew_1.Name = "cmdMediaSourceDestForNew_1"
        Me.cmdMediaSourceDestForNew_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDestForNew_1.Size = New System.Drawing.Size(160, 25)
        Me.cmdMediaSourceDestForNew_1.TabIndex = 9
        Me.cmdMediaSourceDestForNew_1.Text = "Standard für neue Dateien§01303§"
        Me.cmdMediaSourceDestForNew_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceEdit_2
        '
        Me.cmdMediaSourceEdit_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceEdit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceEdit_2.Enabled = False
        Me.cmdMediaSourceEdit_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceEdit_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceEdit_2.Location = New System.Drawing.Point(384, 336)
        Me.cmdMediaSourceEdit_2.Name = "cmdMediaSourceEdit_2"
        Me.cmdMediaSourceEdit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceEdit_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceEdit_2.TabIndex = 16
        Me.cmdMediaSourceEdit_2.Text = "Ändern§01304§"
        Me.cmdMediaSourceEdit_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceEdit_1
        '
        Me.cmdMediaSourceEdit_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceEdit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceEdit_1.Enabled = False
        Me.cmdMediaSourceEdit_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceEdit_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceEdit_1.Location = New System.Drawing.Point(384, 168)
        Me.cmdMediaSourceEdit_1.Name = "cmdMediaSourceEdit_1"
        Me.cmdMediaSourceEdit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceEdit_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdMediaSourceEdit_1.TabIndex = 7
        Me.cmdMediaSourceEdit_1.Text = "Ändern§01305§"
        Me.cmdMediaSourceEdit_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddColl_2
        '
        Me.cmdMediaSourceAddColl_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddColl_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddColl_2.Enabled = False
        Me.cmdMediaSourceAddColl_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddColl_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddColl_2.Location = New System.Drawing.Point(112, 336)
        Me.cmdMediaSourceAddColl_2.Name = "cmdMediaSourceAddColl_2"
        Me.cmdMediaSourceAddColl_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddColl_2.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddColl_2.TabIndex = 14
        Me.cmdMediaSourceAddColl_2.Text = "Sammlung hinzufügen§01306§"
        Me.cmdMediaSourceAddColl_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddFolder_2
        '
        Me.cmdMediaSourceAddFolder_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddFolder_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddFolder_2.Enabled = False
        Me.cmdMediaSourceAddFolder_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddFolder_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddFolder_2.Location = New System.Drawing.Point(240, 336)
        Me.cmdMediaSourceAddFolder_2.Name = "cmdMediaSourceAddFolder_2"
        Me.cmdMediaSourceAddFolder_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddFolder_2.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddFolder_2.TabIndex = 15
        Me.cmdMediaSourceAddFolder_2.Text = "Ordner hinzufügen§01307§"
        Me.cmdMediaSourceAddFolder_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddColl_1
        '
        Me.cmdMediaSourceAddColl_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddColl_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddColl_1.Enabled = False
        Me.cmdMediaSourceAddColl_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddColl_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddColl_1.Location = New System.Drawing.Point(112, 168)
        Me.cmdMediaSourceAddColl_1.Name = "cmdMediaSourceAddColl_1"
        Me.cmdMediaSourceAddColl_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddColl_1.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddColl_1.TabIndex = 5
        Me.cmdMediaSourceAddColl_1.Text = "Sammlung hinzufügen§01308§"
        Me.cmdMediaSourceAddColl_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceAddFolder_1
        '
        Me.cmdMediaSourceAddFolder_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceAddFolder_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceAddFolder_1.Enabled = False
        Me.cmdMediaSourceAddFolder_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceAddFolder_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceAddFolder_1.Location = New System.Drawing.Point(240, 168)
        Me.cmdMediaSourceAddFolder_1.Name = "cmdMediaSourceAddFolder_1"
        Me.cmdMediaSourceAddFolder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceAddFolder_1.Size = New System.Drawing.Size(128, 25)
        Me.cmdMediaSourceAddFolder_1.TabIndex = 6
        Me.cmdMediaSourceAddFolder_1.Text = "Ordner hinzufügen§01309§"
        Me.cmdMediaSourceAddFolder_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDown_2
        '
        Me.cmdMediaSourceDown_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDown_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDown_2.Enabled = False
        Me.cmdMediaSourceDown_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDown_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDown_2.Location = New System.Drawing.Point(32, 264)
        Me.cmdMediaSourceDown_2.Name = "cmdMediaSourceDown_2"
        Me.cmdMediaSourceDown_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDown_2.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceDown_2.TabIndex = 13
        Me.cmdMediaSourceDown_2.Text = "Abwärts {{bewegen}}§01310§"
        Me.cmdMediaSourceDown_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceDown_1
        '
        Me.cmdMediaSourceDown_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceDown_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceDown_1.Enabled = False
        Me.cmdMediaSourceDown_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceDown_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceDown_1.Location = New System.Drawing.Point(32, 96)
        Me.cmdMediaSourceDown_1.Name = "cmdMediaSourceDown_1"
        Me.cmdMediaSourceDown_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceDown_1.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceDown_1.TabIndex = 4
        Me.cmdMediaSourceDown_1.Text = "Abwärts {{bewegen}}§01311§"
        Me.cmdMediaSourceDown_1.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceUp_2
        '
        Me.cmdMediaSourceUp_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceUp_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceUp_2.Enabled = False
        Me.cmdMediaSourceUp_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceUp_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceUp_2.Location = New System.Drawing.Point(32, 232)
        Me.cmdMediaSourceUp_2.Name = "cmdMediaSourceUp_2"
        Me.cmdMediaSourceUp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceUp_2.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceUp_2.TabIndex = 12
        Me.cmdMediaSourceUp_2.Text = "Aufwärts {{bewegen}}§01312§"
        Me.cmdMediaSourceUp_2.UseVisualStyleBackColor = False
        '
        'cmdMediaSourceUp_1
        '
        Me.cmdMediaSourceUp_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdMediaSourceUp_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMediaSourceUp_1.Enabled = False
        Me.cmdMediaSourceUp_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMediaSourceUp_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdMediaSourceUp_1.Location = New System.Drawing.Point(32, 64)
        Me.cmdMediaSourceUp_1.Name = "cmdMediaSourceUp_1"
        Me.cmdMediaSourceUp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMediaSourceUp_1.Size = New System.Drawing.Size(72, 25)
        Me.cmdMediaSourceUp_1.TabIndex = 3
        Me.cmdMediaSourceUp_1.Text = "Aufwärts {{bewegen}}§01313§"
        Me.cmdMediaSourceUp_1.UseVisualStyleBackColor = False
        '
        'lblMediaSourceLang_2
        '
        Me.lblMediaSourceLang_2.AutoSize = True
        Me.lblMediaSourceLang_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMediaSourceLang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMediaSourceLang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMediaSourceLang_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMediaSourceLang_2.Location = New System.Drawing.Point(16, 208)
        Me.lblMediaSourceLang_2.Name = "lblMediaSourceLang_2"
        Me.lblMediaSourceLang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMediaSourceLang_2.Size = New System.Drawing.Size(106, 14)
        Me.lblMediaSourceLang_2.TabIndex = 10
        Me.lblMediaSourceLang_2.Text = "Sprache 2:§01314§"
        '
        'lblMediaSourceLang_1
        '
        Me.lblMediaSourceLang_1.AutoSize = True
        Me.lblMediaSourceLang_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMediaSourceLang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMediaSourceLang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMediaSourceLang_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMediaSourceLang_1.Location = New System.Drawing.Point(16, 40)
        Me.lblMediaSourceLang_1.Name = "lblMediaSourceLang_1"
        Me.lblMediaSourceLang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMediaSourceLang_1.Size = New System.Drawing.Size(106, 14)
        Me.lblMediaSourceLang_1.TabIndex = 1
        Me.lblMediaSourceLang_1.Text = "Sprache 1:§01315§"
        '
        'lblMediaSourceInfo
        '
        Me.lblMediaSourceInfo.AutoSize = True
        Me.lblMediaSourceInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMediaSourceInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMediaSourceInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMediaSourceInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMediaSourceInfo.Location = New System.Drawing.Point(16, 16)
        Me.lblMediaSourceInfo.Name = "lblMediaSourceInfo"
        Me.lblMediaSourceInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMediaSourceInfo.Size = New System.Drawing.Size(595, 14)
        Me.lblMediaSourceInfo.TabIndex = 0
        Me.lblMediaSourceInfo.Text = "Bitte stellen Sie ein, in welchen Media-Sammlungen oder Ordnern die Media-Dateien" & _
            " der V+datei gespeichert sind:§01316§"
        '
        'lblInfoMedPath
        '
        Me.lblInfoMedPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblInfoMedPath.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoMedPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoMedPath.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoMedPath.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoMedPath.Location = New System.Drawing.Point(16, 368)
        Me.lblInfoMedPath.Name = "lblInfoMedPath"
        Me.lblInfoMedPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoMedPath.Size = New System.Drawing.Size(712, 40)
        Me.lblInfoMedPath.TabIndex = 19
        Me.lblInfoMedPath.Text = "Hinweis§01317§"
        '
        'tpgTrain
        '
        Me.tpgTrain.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgTrain.Controls.Add(Me.cmdSetUnitOptSpeakForms)
        Me.tpgTrain.Controls.Add(Me.txtEditMessage)
        Me.tpgTrain.Controls.Add(Me.pnlTrainCont)
        Me.tpgTrain.Controls.Add(Me.chkShowEditMessage)
        Me.tpgTrain.Controls.Add(Me.lblFurtherSettings)
        Me.tpgTrain.Controls.Add(Me.chkTableOrientationVertical)

    End Sub

End Class
