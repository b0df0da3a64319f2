Partial Class frmFileInfo
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'lblTargetGroupCapt
        '
        Me.lblTargetGroupCapt.Location = New System.Drawing.Point(8, 88)
        Me.lblTargetGroupCapt.Name = "lblTargetGroupCapt"
        Me.lblTargetGroupCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTargetGroupCapt.Size = New System.Drawing.Size(195, 14)
        Me.lblTargetGroupCapt.TabIndex = 8
        Me.lblTargetGroupCapt.Text = "Muttersprache der Zielgruppe:§07417§"
        '
        'cboLang_1
        '
        Me.cboLang_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboLang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLang_1.DropDownHeight = 400
        Me.cboLang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cboLang_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLang_1.FormattingEnabled = True
        Me.cboLang_1.IntegralHeight = False
        Me.cboLang_1.Location = New System.Drawing.Point(200, 4)
        Me.cboLang_1.Name = "cboLang_1"
        Me.cboLang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLang_1.Size = New System.Drawing.Size(152, 22)
        Me.cboLang_1.TabIndex = 1
        '
        'cboLang_2
        '
        Me.cboLang_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboLang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLang_2.DropDownHeight = 400
        Me.cboLang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.cboLang_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLang_2.FormattingEnabled = True
        Me.cboLang_2.IntegralHeight = False
        Me.cboLang_2.Location = New System.Drawing.Point(360, 4)
        Me.cboLang_2.Name = "cboLang_2"
        Me.cboLang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLang_2.Size = New System.Drawing.Size(152, 22)
        Me.cboLang_2.TabIndex = 2
        '
        'pnlMedia
        '
        Me.pnlMedia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsTxt_2)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsVid_2)
        Me.pnlMedia.Controls.Add(Me.cboHAPILang_2)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsAud_2)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsPic_2)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsPho_2)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsTxt_1)
        Me.pnlMedia.Controls.Add(Me.cboHAPILang_1)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsAud_1)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsPho_1)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsVid_1)
        Me.pnlMedia.Controls.Add(Me.cboUseMediaCollsPic_1)
        Me.pnlMedia.Controls.Add(Me.Label4)
        Me.pnlMedia.Controls.Add(Me.lblHAPILang)
        Me.pnlMedia.Controls.Add(Me.lblUseMediaCollsAud)
        Me.pnlMedia.Controls.Add(Me.lblUseMediaCollsPho)
        Me.pnlMedia.Controls.Add(Me.lblUseMediaCollsTxt)
        Me.pnlMedia.Controls.Add(Me.lblUseMediaCollsVid)
        Me.pnlMedia.Controls.Add(Me.lblUseMediaCollsPic)
        Me.pnlMedia.Location = New System.Drawing.Point(8, 144)
        Me.pnlMedia.Name = "pnlMedia"
        Me.pnlMedia.Size = New System.Drawing.Size(720, 184)
        Me.pnlMedia.TabIndex = 1
        Me.pnlMedia.Visible = False
        '
        'cboUseMediaCollsTxt_2
        '
        Me.cboUseMediaCollsTxt_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsTxt_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsTxt_2.DropDownHeight = 400
        Me.cboUseMediaCollsTxt_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsTxt_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsTxt_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsTxt_2.FormattingEnabled = True
        Me.cboUseMediaCollsTxt_2.IntegralHeight = False
        Me.cboUseMediaCollsTxt_2.Location = New System.Drawing.Point(360, 104)
        Me.cboUseMediaCollsTxt_2.Name = "cboUseMediaCollsTxt_2"
        Me.cboUseMediaCollsTxt_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsTxt_2.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsTxt_2.TabIndex = 12
        '
        'cboUseMediaCollsVid_2
        '
        Me.cboUseMediaCollsVid_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsVid_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsVid_2.DropDownHeight = 400
        Me.cboUseMediaCollsVid_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsVid_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsVid_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsVid_2.FormattingEnabled = True
        Me.cboUseMediaCollsVid_2.IntegralHeight = False
        Me.cboUseMediaCollsVid_2.Location = New System.Drawing.Point(360, 80)
        Me.cboUseMediaCollsVid_2.Name = "cboUseMediaCollsVid_2"
        Me.cboUseMediaCollsVid_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsVid_2.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsVid_2.TabIndex = 9
        '
        'cboHAPILang_2
        '
        Me.cboHAPILang_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboHAPILang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHAPILang_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHAPILang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHAPILang_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHAPILang_2.FormattingEnabled = True
        Me.cboHAPILang_2.Location = New System.Drawing.Point(360, 152)
        Me.cboHAPILang_2.Name = "cboHAPILang_2"
        Me.cboHAPILang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHAPILang_2.Size = New System.Drawing.Size(152, 22)
        Me.cboHAPILang_2.TabIndex = 18
        Me.cboHAPILang_2.Visible = False
        '
        'cboUseMediaCollsAud_2
        '
        Me.cboUseMediaCollsAud_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsAud_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsAud_2.DropDownHeight = 400
        Me.cboUseMediaCollsAud_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsAud_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsAud_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsAud_2.FormattingEnabled = True
        Me.cboUseMediaCollsAud_2.IntegralHeight = False
        Me.cboUseMediaCollsAud_2.Location = New System.Drawing.Point(360, 32)
        Me.cboUseMediaCollsAud_2.Name = "cboUseMediaCollsAud_2"
        Me.cboUseMediaCollsAud_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsAud_2.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsAud_2.TabIndex = 3
        '
        'cboUseMediaCollsPic_2
        '
        Me.cboUseMediaCollsPic_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsPic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsPic_2.DropDownHeight = 400
        Me.cboUseMediaCollsPic_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsPic_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsPic_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsPic_2.FormattingEnabled = True
        Me.cboUseMediaCollsPic_2.IntegralHeight = False
        Me.cboUseMediaCollsPic_2.Location = New System.Drawing.Point(360, 56)
        Me.cboUseMediaCollsPic_2.Name = "cboUseMediaCollsPic_2"
        Me.cboUseMediaCollsPic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsPic_2.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsPic_2.TabIndex = 6
        '
        'cboUseMediaCollsPho_2
        '
        Me.cboUseMediaCollsPho_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsPho_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsPho_2.DropDownHeight = 400
        Me.cboUseMediaCollsPho_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsPho_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsPho_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsPho_2.FormattingEnabled = True
        Me.cboUseMediaCollsPho_2.IntegralHeight = False
        Me.cboUseMediaCollsPho_2.Location = New System.Drawing.Point(360, 128)
        Me.cboUseMediaCollsPho_2.Name = "cboUseMediaCollsPho_2"
        Me.cboUseMediaCollsPho_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsPho_2.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsPho_2.TabIndex = 15
        '
        'cboUseMediaCollsTxt_1
        '
        Me.cboUseMediaCollsTxt_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsTxt_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsTxt_1.DropDownHeight = 400
        Me.cboUseMediaCollsTxt_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsTxt_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsTxt_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsTxt_1.FormattingEnabled = True
        Me.cboUseMediaCollsTxt_1.IntegralHeight = False
        Me.cboUseMediaCollsTxt_1.Location = New System.Drawing.Point(200, 104)
        Me.cboUseMediaCollsTxt_1.Name = "cboUseMediaCollsTxt_1"
        Me.cboUseMediaCollsTxt_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsTxt_1.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsTxt_1.TabIndex = 11
        '
        'cboHAPILang_1
        '
        Me.cboHAPILang_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboHAPILang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHAPILang_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHAPILang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHAPILang_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHAPILang_1.FormattingEnabled = True
        Me.cboHAPILang_1.Location = New System.Drawing.Point(200, 152)
        Me.cboHAPILang_1.Name = "cboHAPILang_1"
        Me.cboHAPILang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHAPILang_1.Size = New System.Drawing.Size(152, 22)
        Me.cboHAPILang_1.TabIndex = 17
        Me.cboHAPILang_1.Visible = False
        '
        'cboUseMediaCollsAud_1
        '
        Me.cboUseMediaCollsAud_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsAud_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsAud_1.DropDownHeight = 400
        Me.cboUseMediaCollsAud_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsAud_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsAud_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsAud_1.FormattingEnabled = True
        Me.cboUseMediaCollsAud_1.IntegralHeight = False
        Me.cboUseMediaCollsAud_1.Location = New System.Drawing.Point(200, 32)
        Me.cboUseMediaCollsAud_1.Name = "cboUseMediaCollsAud_1"
        Me.cboUseMediaCollsAud_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsAud_1.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsAud_1.TabIndex = 2
        '
        'cboUseMediaCollsPho_1
        '
        Me.cboUseMediaCollsPho_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsPho_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsPho_1.DropDownHeight = 400
        Me.cboUseMediaCollsPho_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsPho_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsPho_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsPho_1.FormattingEnabled = True
        Me.cboUseMediaCollsPho_1.IntegralHeight = False
        Me.cboUseMediaCollsPho_1.Location = New System.Drawing.Point(200, 128)
        Me.cboUseMediaCollsPho_1.Name = "cboUseMediaCollsPho_1"
        Me.cboUseMediaCollsPho_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsPho_1.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsPho_1.TabIndex = 14
        '
        'cboUseMediaCollsVid_1
        '
        Me.cboUseMediaCollsVid_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsVid_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsVid_1.DropDownHeight = 400
        Me.cboUseMediaCollsVid_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsVid_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsVid_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsVid_1.FormattingEnabled = True
        Me.cboUseMediaCollsVid_1.IntegralHeight = False
        Me.cboUseMediaCollsVid_1.Location = New System.Drawing.Point(200, 80)
        Me.cboUseMediaCollsVid_1.Name = "cboUseMediaCollsVid_1"
        Me.cboUseMediaCollsVid_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsVid_1.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsVid_1.TabIndex = 8
        '
        'cboUseMediaCollsPic_1
        '
        Me.cboUseMediaCollsPic_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboUseMediaCollsPic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboUseMediaCollsPic_1.DropDownHeight = 400
        Me.cboUseMediaCollsPic_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUseMediaCollsPic_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUseMediaCollsPic_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboUseMediaCollsPic_1.FormattingEnabled = True
        Me.cboUseMediaCollsPic_1.IntegralHeight = False
        Me.cboUseMediaCollsPic_1.Location = New System.Drawing.Point(200, 56)
        Me.cboUseMediaCollsPic_1.Name = "cboUseMediaCollsPic_1"
        Me.cboUseMediaCollsPic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboUseMediaCollsPic_1.Size = New System.Drawing.Size(152, 22)
        Me.cboUseMediaCollsPic_1.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(597, 14)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Automatische Verknüpfung der V+n{{keywords}} und Sätze mit dem Inhalt von Media-S" & _
            "ammlungen:§07419§"
        '
        'lblHAPILang
        '
        Me.lblHAPILang.AutoSize = True
        Me.lblHAPILang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPILang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPILang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPILang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPILang.Location = New System.Drawing.Point(24, 156)
        Me.lblHAPILang.Name = "lblHAPILang"
        Me.lblHAPILang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPILang.Size = New System.Drawing.Size(189, 14)
        Me.lblHAPILang.TabIndex = 16
        Me.lblHAPILang.Text = "Sp&racherkenner verwenden:§01287§"
        Me.lblHAPILang.Visible = False
        '
        'lblUseMediaCollsAud
        '
        Me.lblUseMediaCollsAud.AutoSize = True
        Me.lblUseMediaCollsAud.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUseMediaCollsAud.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseMediaCollsAud.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUseMediaCollsAud.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUseMediaCollsAud.Location = New System.Drawing.Point(24, 36)
        Me.lblUseMediaCollsAud.Name = "lblUseMediaCollsAud"
        Me.lblUseMediaCollsAud.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseMediaCollsAud.Size = New System.Drawing.Size(114, 14)
        Me.lblUseMediaCollsAud.TabIndex = 1
        Me.lblUseMediaCollsAud.Text = "Vertonungen:§07420§"
        '
        'lblUseMediaCollsPho
        '
        Me.lblUseMediaCollsPho.AutoSize = True
        Me.lblUseMediaCollsPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUseMediaCollsPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseMediaCollsPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUseMediaCollsPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUseMediaCollsPho.Location = New System.Drawing.Point(24, 132)
        Me.lblUseMediaCollsPho.Name = "lblUseMediaCollsPho"
        Me.lblUseMediaCollsPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseMediaCollsPho.Size = New System.Drawing.Size(104, 14)
        Me.lblUseMediaCollsPho.TabIndex = 13
        Me.lblUseMediaCollsPho.Text = "Lautschrift:§07421§"
        '
        'lblUseMediaCollsTxt
        '
        Me.lblUseMediaCollsTxt.AutoSize = True
        Me.lblUseMediaCollsTxt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUseMediaCollsTxt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseMediaCollsTxt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUseMediaCollsTxt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUseMediaCollsTxt.Location = New System.Drawing.Point(24, 108)
        Me.lblUseMediaCollsTxt.Name = "lblUseMediaCollsTxt"
        Me.lblUseMediaCollsTxt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseMediaCollsTxt.Size = New System.Drawing.Size(78, 14)
        Me.lblUseMediaCollsTxt.TabIndex = 10
        Me.lblUseMediaCollsTxt.Text = "Texte:§07422§"
        '
        'lblUseMediaCollsVid
        '
        Me.lblUseMediaCollsVid.AutoSize = True
        Me.lblUseMediaCollsVid.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUseMediaCollsVid.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseMediaCollsVid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUseMediaCollsVid.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUseMediaCollsVid.Location = New System.Drawing.Point(24, 84)
        Me.lblUseMediaCollsVid.Name = "lblUseMediaCollsVid"
        Me.lblUseMediaCollsVid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseMediaCollsVid.Size = New System.Drawing.Size(86, 14)
        Me.lblUseMediaCollsVid.TabIndex = 7
        Me.lblUseMediaCollsVid.Text = "Videos:§07423§"
        '
        'lblUseMediaCollsPic
        '
        Me.lblUseMediaCollsPic.AutoSize = True
        Me.lblUseMediaCollsPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblUseMediaCollsPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblUseMediaCollsPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUseMediaCollsPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblUseMediaCollsPic.Location = New System.Drawing.Point(24, 60)
        Me.lblUseMediaCollsPic.Name = "lblUseMediaCollsPic"
        Me.lblUseMediaCollsPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblUseMediaCollsPic.Size = New System.Drawing.Size(79, 14)
        Me.lblUseMediaCollsPic.TabIndex = 4
        Me.lblUseMediaCollsPic.Text = "Bilder:§07424§"
        '
        'tpgInput
        '
        Me.tpgInput.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgInput.Controls.Add(Me.pnlVocCapt)
        Me.tpgInput.Controls.Add(Me.pnlDefSty)
        Me.tpgInput.Controls.Add(Me.pnlInput)
        Me.tpgInput.Controls.Add(Me.pnlSty)
        Me.tpgInput.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgInput.Location = New System.Drawing.Point(4, 22)
        Me.tpgInput.Name = "tpgInput"
        Me.tpgInput.Size = New System.Drawing.Size(736, 414)
        Me.tpgInput.TabIndex = 8
        Me.tpgInput.Text = "&Eingabe§08270§"
        Me.tpgInput.UseVisualStyleBackColor = True
        '
        'pnlVocCapt
        '
        Me.pnlVocCapt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlVocCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptPhr_2)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptPhr_1)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptAddPhr)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptLang1)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptAddInf_2)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptAddInf_1)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptComment_2)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptComment_1)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptForm_2)
        Me.pnlVocCapt.Controls.Add(Me.cboVocCaptForm_1)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptAddInf)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptComment)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptTitle)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptLang2)
        Me.pnlVocCapt.Controls.Add(Me.lblVocCaptForm)
        Me.pnlVocCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlVocCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlVocCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlVocCapt.Location = New System.Drawing.Point(8, 292)
        Me.pnlVocCapt.Name = "pnlVocCapt"
        Me.pnlVocCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlVocCapt.Size = New System.Drawing.Size(720, 120)
        Me.pnlVocCapt.TabIndex = 3
        Me.pnlVocCapt.Visible = False
        '
        'cboVocCaptPhr_2
        '
        Me.cboVocCaptPhr_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptPhr_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptPhr_2.DropDownHeight = 240
        Me.cboVocCaptPhr_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptPhr_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptPhr_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptPhr_2.FormattingEnabled = True
        Me.cboVocCaptPhr_2.IntegralHeight = False
        Me.cboVocCaptPhr_2.Location = New System.Drawing.Point(360, 89)
        Me.cboVocCaptPhr_2.Name = "cboVocCaptPhr_2"
        Me.cboVocCaptPhr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptPhr_2.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptPhr_2.TabIndex = 14
        '
        'cboVocCaptPhr_1
        '
        Me.cboVocCaptPhr_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptPhr_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptPhr_1.DropDownHeight = 240
        Me.cboVocCaptPhr_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptPhr_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptPhr_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptPhr_1.FormattingEnabled = True
        Me.cboVocCaptPhr_1.IntegralHeight = False
        Me.cboVocCaptPhr_1.Location = New System.Drawing.Point(200, 89)
        Me.cboVocCaptPhr_1.Name = "cboVocCaptPhr_1"
        Me.cboVocCaptPhr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptPhr_1.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptPhr_1.TabIndex = 13
        '
        'lblVocCaptAddPhr
        '
        Me.lblVocCaptAddPhr.AutoSize = True
        Me.lblVocCaptAddPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptAddPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptAddPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocCaptAddPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptAddPhr.Location = New System.Drawing.Point(24, 93)
        Me.lblVocCaptAddPhr.Name = "lblVocCaptAddPhr"
        Me.lblVocCaptAddPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptAddPhr.Size = New System.Drawing.Size(127, 14)
        Me.lblVocCaptAddPhr.TabIndex = 12
        Me.lblVocCaptAddPhr.Text = "Sätze anzeigen:§08490§"
        '
        'lblVocCaptLang1
        '
        Me.lblVocCaptLang1.AutoSize = True
        Me.lblVocCaptLang1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptLang1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptLang1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocCaptLang1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptLang1.Location = New System.Drawing.Point(200, 0)
        Me.lblVocCaptLang1.Name = "lblVocCaptLang1"
        Me.lblVocCaptLang1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptLang1.Size = New System.Drawing.Size(103, 14)
        Me.lblVocCaptLang1.TabIndex = 1
        Me.lblVocCaptLang1.Text = "Sprache 1§08491§"
        '
        'cboVocCaptAddInf_2
        '
        Me.cboVocCaptAddInf_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptAddInf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptAddInf_2.DropDownHeight = 240
        Me.cboVocCaptAddInf_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptAddInf_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptAddInf_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptAddInf_2.FormattingEnabled = True
        Me.cboVocCaptAddInf_2.IntegralHeight = False
        Me.cboVocCaptAddInf_2.Location = New System.Drawing.Point(360, 66)
        Me.cboVocCaptAddInf_2.Name = "cboVocCaptAddInf_2"
        Me.cboVocCaptAddInf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptAddInf_2.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptAddInf_2.TabIndex = 11
        '
        'cboVocCaptAddInf_1
        '
        Me.cboVocCaptAddInf_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptAddInf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptAddInf_1.DropDownHeight = 240
        Me.cboVocCaptAddInf_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptAddInf_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptAddInf_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptAddInf_1.FormattingEnabled = True
        Me.cboVocCaptAddInf_1.IntegralHeight = False
        Me.cboVocCaptAddInf_1.Location = New System.Drawing.Point(200, 66)
        Me.cboVocCaptAddInf_1.Name = "cboVocCaptAddInf_1"
        Me.cboVocCaptAddInf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptAddInf_1.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptAddInf_1.TabIndex = 10
        '
        'cboVocCaptComment_2
        '
        Me.cboVocCaptComment_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptComment_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptComment_2.DropDownHeight = 240
        Me.cboVocCaptComment_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptComment_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptComment_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptComment_2.FormattingEnabled = True
        Me.cboVocCaptComment_2.IntegralHeight = False
        Me.cboVocCaptComment_2.Location = New System.Drawing.Point(360, 43)
        Me.cboVocCaptComment_2.Name = "cboVocCaptComment_2"
        Me.cboVocCaptComment_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptComment_2.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptComment_2.TabIndex = 8
        '
        'cboVocCaptComment_1
        '
        Me.cboVocCaptComment_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptComment_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptComment_1.DropDownHeight = 240
        Me.cboVocCaptComment_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptComment_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptComment_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptComment_1.FormattingEnabled = True
        Me.cboVocCaptComment_1.IntegralHeight = False
        Me.cboVocCaptComment_1.Location = New System.Drawing.Point(200, 43)
        Me.cboVocCaptComment_1.Name = "cboVocCaptComment_1"
        Me.cboVocCaptComment_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptComment_1.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptComment_1.TabIndex = 7
        '
        'cboVocCaptForm_2
        '
        Me.cboVocCaptForm_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptForm_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptForm_2.DropDownHeight = 240
        Me.cboVocCaptForm_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptForm_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptForm_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptForm_2.FormattingEnabled = True
        Me.cboVocCaptForm_2.IntegralHeight = False
        Me.cboVocCaptForm_2.Location = New System.Drawing.Point(360, 20)
        Me.cboVocCaptForm_2.Name = "cboVocCaptForm_2"
        Me.cboVocCaptForm_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptForm_2.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptForm_2.TabIndex = 5
        '
        'cboVocCaptForm_1
        '
        Me.cboVocCaptForm_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboVocCaptForm_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVocCaptForm_1.DropDownHeight = 240
        Me.cboVocCaptForm_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVocCaptForm_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboVocCaptForm_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVocCaptForm_1.FormattingEnabled = True
        Me.cboVocCaptForm_1.IntegralHeight = False
        Me.cboVocCaptForm_1.Location = New System.Drawing.Point(200, 20)
        Me.cboVocCaptForm_1.Name = "cboVocCaptForm_1"
        Me.cboVocCaptForm_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVocCaptForm_1.Size = New System.Drawing.Size(152, 22)
        Me.cboVocCaptForm_1.TabIndex = 4
        '
        'lblVocCaptAddInf
        '
        Me.lblVocCaptAddInf.AutoSize = True
        Me.lblVocCaptAddInf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptAddInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptAddInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocCaptAddInf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptAddInf.Location = New System.Drawing.Point(24, 70)
        Me.lblVocCaptAddInf.Name = "lblVocCaptAddInf"
        Me.lblVocCaptAddInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptAddInf.Size = New System.Drawing.Size(147, 14)
        Me.lblVocCaptAddInf.TabIndex = 9
        Me.lblVocCaptAddInf.Text = "Lernhilfen anzeigen:§08492§"
        '
        'lblVocCaptComment
        '
        Me.lblVocCaptComment.AutoSize = True
        Me.lblVocCaptComment.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptComment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocCaptComment.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptComment.Location = New System.Drawing.Point(24, 47)
        Me.lblVocCaptComment.Name = "lblVocCaptComment"
        Me.lblVocCaptComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptComment.Size = New System.Drawing.Size(166, 14)
        Me.lblVocCaptComment.TabIndex = 6
        Me.lblVocCaptComment.Text = "Anmerkungen anzeigen:§08493§"
        '
        'lblVocCaptTitle
        '
        Me.lblVocCaptTitle.AutoSize = True
        Me.lblVocCaptTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVocCaptTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptTitle.Location = New System.Drawing.Point(8, 0)
        Me.lblVocCaptTitle.Name = "lblVocCaptTitle"
        Me.lblVocCaptTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptTitle.Size = New System.Drawing.Size(138, 14)
        Me.lblVocCaptTitle.TabIndex = 0
        Me.lblVocCaptTitle.Text = "Tabellenansicht:§08494§"
        '
        'lblVocCaptLang2
        '
        Me.lblVocCaptLang2.AutoSize = True
        Me.lblVocCaptLang2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptLang2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptLang2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocCaptLang2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptLang2.Location = New System.Drawing.Point(360, 0)
        Me.lblVocCaptLang2.Name = "lblVocCaptLang2"
        Me.lblVocCaptLang2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptLang2.Size = New System.Drawing.Size(103, 14)
        Me.lblVocCaptLang2.TabIndex = 2
        Me.lblVocCaptLang2.Text = "Sprache 2§08495§"
        '
        'lblVocCaptForm
        '
        Me.lblVocCaptForm.AutoSize = True
        Me.lblVocCaptForm.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblVocCaptForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVocCaptForm.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVocCaptForm.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblVocCaptForm.Location = New System.Drawing.Point(24, 24)
        Me.lblVocCaptForm.Name = "lblVocCaptForm"
        Me.lblVocCaptForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVocCaptForm.Size = New System.Drawing.Size(135, 14)
        Me.lblVocCaptForm.TabIndex = 3
        Me.lblVocCaptForm.Text = "Formen anzeigen:§08496§"
        '
        'pnlDefSty
        '
        Me.pnlDefSty.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlDefSty.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlDefSty.Controls.Add(Me.lblDefStyLang_1)
        Me.pnlDefSty.Controls.Add(Me.cboDefStyAddInf_2)
        Me.pnlDefSty.Controls.Add(Me.cboDefStyAddInf_1)
        Me.pnlDefSty.Controls.Add(Me.cboDefStyPhr_2)
        Me.pnlDefSty.Controls.Add(Me.cboDefStyPhr_1)
        Me.pnlDefSty.Controls.Add(Me.cboDefStyWrd_2)
        Me.pnlDefSty.Controls.Add(Me.cboDefStyWrd_1)
        Me.pnlDefSty.Controls.Add(Me.lblDefStyAddInf)
        Me.pnlDefSty.Controls.Add(Me.lblDefStyPhr)
        Me.pnlDefSty.Controls.Add(Me.lblDefStyTitle)
        Me.pnlDefSty.Controls.Add(Me.lblDefStyLang_2)
        Me.pnlDefSty.Controls.Add(Me.lblDefStyWrd)
        Me.pnlDefSty.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlDefSty.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlDefSty.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlDefSty.Location = New System.Drawing.Point(8, 48)
        Me.pnlDefSty.Name = "pnlDefSty"
        Me.pnlDefSty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlDefSty.Size = New System.Drawing.Size(720, 100)
        Me.pnlDefSty.TabIndex = 1
        Me.pnlDefSty.Visible = False
        '
        'lblDefStyLang_1
        '
        Me.lblDefStyLang_1.AutoSize = True
        Me.lblDefStyLang_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDefStyLang_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefStyLang_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefStyLang_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDefStyLang_1.Location = New System.Drawing.Point(200, 0)
        Me.lblDefStyLang_1.Name = "lblDefStyLang_1"
        Me.lblDefStyLang_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefStyLang_1.Size = New System.Drawing.Size(103, 14)
        Me.lblDefStyLang_1.TabIndex = 1
        Me.lblDefStyLang_1.Text = "Sprache 1§08276§"
        '
        'cboDefStyAddInf_2
        '
        Me.cboDefStyAddInf_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefStyAddInf_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefStyAddInf_2.DropDownHeight = 240
        Me.cboDefStyAddInf_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefStyAddInf_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefStyAddInf_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefStyAddInf_2.FormattingEnabled = True
        Me.cboDefStyAddInf_2.IntegralHeight = False
        Me.cboDefStyAddInf_2.Location = New System.Drawing.Point(360, 66)
        Me.cboDefStyAddInf_2.Name = "cboDefStyAddInf_2"
        Me.cboDefStyAddInf_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefStyAddInf_2.Size = New System.Drawing.Size(152, 22)
        Me.cboDefStyAddInf_2.TabIndex = 11
        '
        'cboDefStyAddInf_1
        '
        Me.cboDefStyAddInf_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefStyAddInf_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefStyAddInf_1.DropDownHeight = 240
        Me.cboDefStyAddInf_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefStyAddInf_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefStyAddInf_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefStyAddInf_1.FormattingEnabled = True
        Me.cboDefStyAddInf_1.IntegralHeight = False
        Me.cboDefStyAddInf_1.Location = New System.Drawing.Point(200, 66)
        Me.cboDefStyAddInf_1.Name = "cboDefStyAddInf_1"
        Me.cboDefStyAddInf_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefStyAddInf_1.Size = New System.Drawing.Size(152, 22)
        Me.cboDefStyAddInf_1.TabIndex = 10
        '
        'cboDefStyPhr_2
        '
        Me.cboDefStyPhr_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefStyPhr_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefStyPhr_2.DropDownHeight = 240
        Me.cboDefStyPhr_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefStyPhr_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefStyPhr_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefStyPhr_2.FormattingEnabled = True
        Me.cboDefStyPhr_2.IntegralHeight = False
        Me.cboDefStyPhr_2.Location = New System.Drawing.Point(360, 43)
        Me.cboDefStyPhr_2.Name = "cboDefStyPhr_2"
        Me.cboDefStyPhr_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefStyPhr_2.Size = New System.Drawing.Size(152, 22)
        Me.cboDefStyPhr_2.TabIndex = 8
        '
        'cboDefStyPhr_1
        '
        Me.cboDefStyPhr_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefStyPhr_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefStyPhr_1.DropDownHeight = 240
        Me.cboDefStyPhr_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefStyPhr_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefStyPhr_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefStyPhr_1.FormattingEnabled = True
        Me.cboDefStyPhr_1.IntegralHeight = False
        Me.cboDefStyPhr_1.Location = New System.Drawing.Point(200, 43)
        Me.cboDefStyPhr_1.Name = "cboDefStyPhr_1"
        Me.cboDefStyPhr_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefStyPhr_1.Size = New System.Drawing.Size(152, 22)
        Me.cboDefStyPhr_1.TabIndex = 7
        '
        'cboDefStyWrd_2
        '
        Me.cboDefStyWrd_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefStyWrd_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefStyWrd_2.DropDownHeight = 240
        Me.cboDefStyWrd_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefStyWrd_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefStyWrd_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefStyWrd_2.FormattingEnabled = True
        Me.cboDefStyWrd_2.IntegralHeight = False
        Me.cboDefStyWrd_2.Location = New System.Drawing.Point(360, 20)
        Me.cboDefStyWrd_2.Name = "cboDefStyWrd_2"
        Me.cboDefStyWrd_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefStyWrd_2.Size = New System.Drawing.Size(152, 22)
        Me.cboDefStyWrd_2.TabIndex = 5
        '
        'cboDefStyWrd_1
        '
        Me.cboDefStyWrd_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboDefStyWrd_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDefStyWrd_1.DropDownHeight = 240
        Me.cboDefStyWrd_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDefStyWrd_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDefStyWrd_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDefStyWrd_1.FormattingEnabled = True
        Me.cboDefStyWrd_1.IntegralHeight = False
        Me.cboDefStyWrd_1.Location = New System.Drawing.Point(200, 20)
        Me.cboDefStyWrd_1.Name = "cboDefStyWrd_1"
        Me.cboDefStyWrd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDefStyWrd_1.Size = New System.Drawing.Size(152, 22)
        Me.cboDefStyWrd_1.TabIndex = 4
        '
        'lblDefStyAddInf
        '
        Me.lblDefStyAddInf.AutoSize = True
        Me.lblDefStyAddInf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDefStyAddInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefStyAddInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefStyAddInf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDefStyAddInf.Location = New System.Drawing.Point(24, 70)
        Me.lblDefStyAddInf.Name = "lblDefStyAddInf"
        Me.lblDefStyAddInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefStyAddInf.Size = New System.Drawing.Size(199, 14)
        Me.lblDefStyAddInf.TabIndex = 9
        Me.lblDefStyAddInf.Text = "Bei der Eingabe von Lernhilfen:§08271§"
        '
        'lblDefStyPhr
        '
        Me.lblDefStyPhr.AutoSize = True
        Me.lblDefStyPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDefStyPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefStyPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefStyPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDefStyPhr.Location = New System.Drawing.Point(24, 47)
        Me.lblDefStyPhr.Name = "lblDefStyPhr"
        Me.lblDefStyPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefStyPhr.Size = New System.Drawing.Size(185, 14)
        Me.lblDefStyPhr.TabIndex = 6
        Me.lblDefStyPhr.Text = "Bei der Eingabe von Sätzen:§08272§"
        '
        'lblDefStyTitle
        '
        Me.lblDefStyTitle.AutoSize = True
        Me.lblDefStyTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDefStyTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefStyTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblDefStyTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDefStyTitle.Location = New System.Drawing.Point(8, 0)
        Me.lblDefStyTitle.Name = "lblDefStyTitle"
        Me.lblDefStyTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefStyTitle.Size = New System.Drawing.Size(200, 14)
        Me.lblDefStyTitle.TabIndex = 0
        Me.lblDefStyTitle.Text = "Voreingestellte Schriftstile:§08273§"
        '
        'lblDefStyLang_2
        '
        Me.lblDefStyLang_2.AutoSize = True
        Me.lblDefStyLang_2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDefStyLang_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefStyLang_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefStyLang_2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDefStyLang_2.Location = New System.Drawing.Point(360, 0)
        Me.lblDefStyLang_2.Name = "lblDefStyLang_2"
        Me.lblDefStyLang_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefStyLang_2.Size = New System.Drawing.Size(103, 14)
        Me.lblDefStyLang_2.TabIndex = 2
        Me.lblDefStyLang_2.Text = "Sprache 2§08274§"
        '
        'lblDefStyWrd
        '
        Me.lblDefStyWrd.AutoSize = True
        Me.lblDefStyWrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDefStyWrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDefStyWrd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDefStyWrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDefStyWrd.Location = New System.Drawing.Point(24, 24)
        Me.lblDefStyWrd.Name = "lblDefStyWrd"
        Me.lblDefStyWrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDefStyWrd.Size = New System.Drawing.Size(236, 14)
        Me.lblDefStyWrd.TabIndex = 3
        Me.lblDefStyWrd.Text = "Bei der Eingabe von V+n{{keywords}}:§08275§"
        '
        'pnlInput
        '
        Me.pnlInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlInput.Controls.Add(Me.cboAddInfSymbol_2)
        Me.pnlInput.Controls.Add(Me.cboAddInfSymbol_1)
        Me.pnlInput.Controls.Add(Me.lblAddInfSymbol)
        Me.pnlInput.Controls.Add(Me.lblInputLang2)
        Me.pnlInput.Controls.Add(Me.lblInputLang1)
        Me.pnlInput.Controls.Add(Me.txtSpecialChar_2)
        Me.pnlInput.Controls.Add(Me.cboMainCS_2)
        Me.pnlInput.Controls.Add(Me.cboIMESupport_2)
        Me.pnlInput.Controls.Add(Me.cboAlignMirror_2)
        Me.pnlInput.Controls.Add(Me.cboIMESupport_1)
        Me.pnlInput.Controls.Add(Me.cboAlignMirror_1)
        Me.pnlInput.Controls.Add(Me.cboMainCS_1)
        Me.pnlInput.Controls.Add(Me.txtSpecialChar_1)
        Me.pnlInput.Controls.Add(Me.lblInputTitle)
        Me.pnlInput.Controls.Add(Me.lblIMESupport)
        Me.pnlInput.Controls.Add(Me.lblAlignMirror)
        Me.pnlInput.Controls.Add(Me.lblMainCS)
        Me.pnlInput.Controls.Add(Me.lblMainCharSet)
        Me.pnlInput.Controls.Add(Me.lblSpecialChar)
    End Sub

End Class
