Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        '
        'lblAudioPlayMode_8
        '
        Me.lblAudioPlayMode_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAudioPlayMode_8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAudioPlayMode_8.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblAudioPlayMode_8.Location = New System.Drawing.Point(16, 268)
        Me.lblAudioPlayMode_8.Name = "lblAudioPlayMode_8"
        Me.lblAudioPlayMode_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAudioPlayMode_8.Size = New System.Drawing.Size(156, 14)
        Me.lblAudioPlayMode_8.TabIndex = 19
        Me.lblAudioPlayMode_8.Text = "Suchrätsel-Suchwort:§02548§"
        '
        'lblFrmMedShowSize
        '
        Me.lblFrmMedShowSize.AutoSize = True
        Me.lblFrmMedShowSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFrmMedShowSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFrmMedShowSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFrmMedShowSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFrmMedShowSize.Location = New System.Drawing.Point(520, 173)
        Me.lblFrmMedShowSize.Name = "lblFrmMedShowSize"
        Me.lblFrmMedShowSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFrmMedShowSize.Size = New System.Drawing.Size(138, 14)
        Me.lblFrmMedShowSize.TabIndex = 42
        Me.lblFrmMedShowSize.Text = "% des Bildschirms§02549§"
        '
        'chkPlayPicStretch
        '
        Me.chkPlayPicStretch.AutoSize = True
        Me.chkPlayPicStretch.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkPlayPicStretch.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPlayPicStretch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPlayPicStretch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkPlayPicStretch.Location = New System.Drawing.Point(376, 126)
        Me.chkPlayPicStretch.Name = "chkPlayPicStretch"
        Me.chkPlayPicStretch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPlayPicStretch.Size = New System.Drawing.Size(200, 18)
        Me.chkPlayPicStretch.TabIndex = 38
        Me.chkPlayPicStretch.Text = "Bilder vergrö&ßert darstellen§02550§"
        Me.chkPlayPicStretch.UseVisualStyleBackColor = False
        '
        'chkFrmMedShowMove
        '
        Me.chkFrmMedShowMove.AutoSize = True
        Me.chkFrmMedShowMove.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFrmMedShowMove.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFrmMedShowMove.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFrmMedShowMove.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFrmMedShowMove.Location = New System.Drawing.Point(376, 150)
        Me.chkFrmMedShowMove.Name = "chkFrmMedShowMove"
        Me.chkFrmMedShowMove.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFrmMedShowMove.Size = New System.Drawing.Size(288, 18)
        Me.chkFrmMedShowMove.TabIndex = 39
        Me.chkFrmMedShowMove.Text = "Media-Anzeigefenster automatisch anordnen:§02551§"
        Me.chkFrmMedShowMove.UseVisualStyleBackColor = False
        '
        'txtFrmMedShowSize
        '
        Me.txtFrmMedShowSize.AcceptsReturn = True
        Me.txtFrmMedShowSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtFrmMedShowSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFrmMedShowSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFrmMedShowSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFrmMedShowSize.Location = New System.Drawing.Point(480, 171)
        Me.txtFrmMedShowSize.MaxLength = 0
        Me.txtFrmMedShowSize.Name = "txtFrmMedShowSize"
        Me.txtFrmMedShowSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFrmMedShowSize.Size = New System.Drawing.Size(33, 20)
        Me.txtFrmMedShowSize.TabIndex = 41
        Me.txtFrmMedShowSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboFrmMedShowPos
        '
        Me.cboFrmMedShowPos.BackColor = System.Drawing.SystemColors.Window
        Me.cboFrmMedShowPos.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFrmMedShowPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFrmMedShowPos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFrmMedShowPos.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFrmMedShowPos.FormattingEnabled = True
        Me.cboFrmMedShowPos.Location = New System.Drawing.Point(392, 170)
        Me.cboFrmMedShowPos.Name = "cboFrmMedShowPos"
        Me.cboFrmMedShowPos.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFrmMedShowPos.Size = New System.Drawing.Size(81, 22)
        Me.cboFrmMedShowPos.TabIndex = 40
        '
        'tpgHapi
        '
        Me.tpgHapi.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgHapi.Controls.Add(Me.cboMicrophone)
        Me.tpgHapi.Controls.Add(Me.lblMicrophone)
        Me.tpgHapi.Controls.Add(Me.lblWavRecInfo2)
        Me.tpgHapi.Controls.Add(Me.txtGateWidth)
        Me.tpgHapi.Controls.Add(Me.lblGateWidth)
        Me.tpgHapi.Controls.Add(Me.cmdRecordNoise)
        Me.tpgHapi.Controls.Add(Me.txtNoise)
        Me.tpgHapi.Controls.Add(Me.lblWavRec)
        Me.tpgHapi.Controls.Add(Me.lblNoise)
        Me.tpgHapi.Controls.Add(Me.lblGateWidthUnit)
        Me.tpgHapi.Controls.Add(Me.lblWavRecInfo1)
        Me.tpgHapi.Controls.Add(Me.pnlHAPI)
        Me.tpgHapi.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgHapi.Location = New System.Drawing.Point(4, 22)
        Me.tpgHapi.Name = "tpgHapi"
        Me.tpgHapi.Size = New System.Drawing.Size(696, 470)
        Me.tpgHapi.TabIndex = 6
        Me.tpgHapi.Text = "Sprachaufnahme§07981§"
        Me.tpgHapi.UseVisualStyleBackColor = True
        '
        'cboMicrophone
        '
        Me.cboMicrophone.BackColor = System.Drawing.SystemColors.Window
        Me.cboMicrophone.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMicrophone.DropDownHeight = 240
        Me.cboMicrophone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMicrophone.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMicrophone.FormattingEnabled = True
        Me.cboMicrophone.IntegralHeight = False
        Me.cboMicrophone.Location = New System.Drawing.Point(160, 124)
        Me.cboMicrophone.Name = "cboMicrophone"
        Me.cboMicrophone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMicrophone.Size = New System.Drawing.Size(184, 22)
        Me.cboMicrophone.TabIndex = 3
        '
        'lblMicrophone
        '
        Me.lblMicrophone.AutoSize = True
        Me.lblMicrophone.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMicrophone.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMicrophone.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMicrophone.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMicrophone.Location = New System.Drawing.Point(24, 128)
        Me.lblMicrophone.Name = "lblMicrophone"
        Me.lblMicrophone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMicrophone.Size = New System.Drawing.Size(158, 14)
        Me.lblMicrophone.TabIndex = 2
        Me.lblMicrophone.Text = "Bevorzugtes Mikrofon:§07982§"
        '
        'lblWavRecInfo2
        '
        Me.lblWavRecInfo2.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWavRecInfo2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWavRecInfo2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavRecInfo2.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWavRecInfo2.Location = New System.Drawing.Point(24, 208)
        Me.lblWavRecInfo2.Name = "lblWavRecInfo2"
        Me.lblWavRecInfo2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWavRecInfo2.Size = New System.Drawing.Size(320, 120)
        Me.lblWavRecInfo2.TabIndex = 10
        Me.lblWavRecInfo2.Text = "#"
        '
        'txtGateWidth
        '
        Me.txtGateWidth.AcceptsReturn = True
        Me.txtGateWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGateWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateWidth.Location = New System.Drawing.Point(184, 174)
        Me.txtGateWidth.MaxLength = 3
        Me.txtGateWidth.Name = "txtGateWidth"
        Me.txtGateWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateWidth.Size = New System.Drawing.Size(40, 20)
        Me.txtGateWidth.TabIndex = 8
        Me.txtGateWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGateWidth
        '
        Me.lblGateWidth.AutoSize = True
        Me.lblGateWidth.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidth.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidth.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidth.Location = New System.Drawing.Point(24, 176)
        Me.lblGateWidth.Name = "lblGateWidth"
        Me.lblGateWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidth.Size = New System.Drawing.Size(276, 14)
        Me.lblGateWidth.TabIndex = 7
        Me.lblGateWidth.Text = "Aufnahme beenden nach: {{X Sekunden Stille}}§07983§"
        '
        'cmdRecordNoise
        '
        Me.cmdRecordNoise.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdRecordNoise.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRecordNoise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecordNoise.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdRecordNoise.Location = New System.Drawing.Point(232, 149)
        Me.cmdRecordNoise.Name = "cmdRecordNoise"
        Me.cmdRecordNoise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRecordNoise.Size = New System.Drawing.Size(112, 23)
        Me.cmdRecordNoise.TabIndex = 6
        Me.cmdRecordNoise.Text = "Neue Messung§07984§"
        Me.cmdRecordNoise.UseVisualStyleBackColor = False
        '
        'txtNoise
        '
        Me.txtNoise.AcceptsReturn = True
        Me.txtNoise.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoise.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNoise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoise.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNoise.Location = New System.Drawing.Point(184, 150)
        Me.txtNoise.MaxLength = 6
        Me.txtNoise.Name = "txtNoise"
        Me.txtNoise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNoise.Size = New System.Drawing.Size(40, 20)
        Me.txtNoise.TabIndex = 5
        Me.txtNoise.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblWavRec
        '
        Me.lblWavRec.AutoSize = True
        Me.lblWavRec.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWavRec.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWavRec.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavRec.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWavRec.Location = New System.Drawing.Point(24, 24)
        Me.lblWavRec.Name = "lblWavRec"
        Me.lblWavRec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWavRec.Size = New System.Drawing.Size(166, 16)
        Me.lblWavRec.TabIndex = 0
        Me.lblWavRec.Text = "Sprachaufnahme§07985§"
        '
        'lblNoise
        '
        Me.lblNoise.AutoSize = True
        Me.lblNoise.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNoise.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoise.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoise.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNoise.Location = New System.Drawing.Point(24, 152)
        Me.lblNoise.Name = "lblNoise"
        Me.lblNoise.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoise.Size = New System.Drawing.Size(186, 14)
        Me.lblNoise.TabIndex = 4
        Me.lblNoise.Text = "Rauschpegel des Mikrofons:§07986§"
        '
        'lblGateWidthUnit
        '
        Me.lblGateWidthUnit.AutoSize = True
        Me.lblGateWidthUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidthUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidthUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidthUnit.Location = New System.Drawing.Point(232, 176)
        Me.lblGateWidthUnit.Name = "lblGateWidthUnit"
        Me.lblGateWidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidthUnit.Size = New System.Drawing.Size(266, 14)
        Me.lblGateWidthUnit.TabIndex = 9
        Me.lblGateWidthUnit.Text = "{{Aufnahme beenden nach:}} Sekunden Stille§07987§"
        '
        'lblWavRecInfo1
        '
        Me.lblWavRecInfo1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWavRecInfo1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWavRecInfo1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWavRecInfo1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWavRecInfo1.Location = New System.Drawing.Point(24, 56)
        Me.lblWavRecInfo1.Name = "lblWavRecInfo1"
        Me.lblWavRecInfo1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWavRecInfo1.Size = New System.Drawing.Size(320, 56)
        Me.lblWavRecInfo1.TabIndex = 1
        Me.lblWavRecInfo1.Text = "#"
        '
        'pnlHAPI
        '
        Me.pnlHAPI.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlHAPI.Controls.Add(Me.cmdHapiTest)
        Me.pnlHAPI.Controls.Add(Me.txtHAPIGarbageConn)
        Me.pnlHAPI.Controls.Add(Me.txtHAPILimitConn)
        Me.pnlHAPI.Controls.Add(Me.txtHAPIGarbageAbf)
        Me.pnlHAPI.Controls.Add(Me.txtHAPILimitAbf)
        Me.pnlHAPI.Controls.Add(Me.cboHAPILangEdit)
        Me.pnlHAPI.Controls.Add(Me.lblHAPILimitConn)
        Me.pnlHAPI.Controls.Add(Me.lblHAPIGarbageConn)
        Me.pnlHAPI.Controls.Add(Me.lblHAPITrainType)
        Me.pnlHAPI.Controls.Add(Me.lblHAPILang)
        Me.pnlHAPI.Controls.Add(Me.lblHAPILimitPercConn)
        Me.pnlHAPI.Controls.Add(Me.lblHAPILimitAbf)
        Me.pnlHAPI.Controls.Add(Me.lblHAPIGarbagePercConn)
        Me.pnlHAPI.Controls.Add(Me.lblHAPIGarbageAbf)
        Me.pnlHAPI.Controls.Add(Me.lblHAPIGarbagePercAbf)
        Me.pnlHAPI.Controls.Add(Me.lblHAPILimitPercAbf)
        Me.pnlHAPI.Controls.Add(Me.lblHAPI)
        Me.pnlHAPI.Controls.Add(Me.lblHAPIAbf)
        Me.pnlHAPI.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlHAPI.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlHAPI.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlHAPI.Location = New System.Drawing.Point(368, 24)
        Me.pnlHAPI.Name = "pnlHAPI"
        Me.pnlHAPI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlHAPI.Size = New System.Drawing.Size(312, 254)
        Me.pnlHAPI.TabIndex = 11
        Me.pnlHAPI.Visible = False
        '
        'cmdHapiTest
        '
        Me.cmdHapiTest.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdHapiTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHapiTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHapiTest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdHapiTest.Location = New System.Drawing.Point(8, 216)
        Me.cmdHapiTest.Name = "cmdHapiTest"
        Me.cmdHapiTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHapiTest.Size = New System.Drawing.Size(224, 23)
        Me.cmdHapiTest.TabIndex = 17
        Me.cmdHapiTest.Text = "Testbericht erstellen und einsenden§07988§"
        Me.cmdHapiTest.UseVisualStyleBackColor = False
        '
        'txtHAPIGarbageConn
        '
        Me.txtHAPIGarbageConn.AcceptsReturn = True
        Me.txtHAPIGarbageConn.BackColor = System.Drawing.SystemColors.Window
        Me.txtHAPIGarbageConn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHAPIGarbageConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHAPIGarbageConn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHAPIGarbageConn.Location = New System.Drawing.Point(232, 158)
        Me.txtHAPIGarbageConn.MaxLength = 0
        Me.txtHAPIGarbageConn.Name = "txtHAPIGarbageConn"
        Me.txtHAPIGarbageConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHAPIGarbageConn.Size = New System.Drawing.Size(37, 20)
        Me.txtHAPIGarbageConn.TabIndex = 12
        Me.txtHAPIGarbageConn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHAPILimitConn
        '
        Me.txtHAPILimitConn.AcceptsReturn = True
        Me.txtHAPILimitConn.BackColor = System.Drawing.SystemColors.Window
        Me.txtHAPILimitConn.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHAPILimitConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHAPILimitConn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHAPILimitConn.Location = New System.Drawing.Point(232, 182)
        Me.txtHAPILimitConn.MaxLength = 0
        Me.txtHAPILimitConn.Name = "txtHAPILimitConn"
        Me.txtHAPILimitConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHAPILimitConn.Size = New System.Drawing.Size(37, 20)
        Me.txtHAPILimitConn.TabIndex = 15
        Me.txtHAPILimitConn.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtHAPILimitConn.Visible = False
        '
        'txtHAPIGarbageAbf
        '
        Me.txtHAPIGarbageAbf.AcceptsReturn = True
        Me.txtHAPIGarbageAbf.BackColor = System.Drawing.SystemColors.Window
        Me.txtHAPIGarbageAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHAPIGarbageAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHAPIGarbageAbf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHAPIGarbageAbf.Location = New System.Drawing.Point(232, 82)
        Me.txtHAPIGarbageAbf.MaxLength = 0
        Me.txtHAPIGarbageAbf.Name = "txtHAPIGarbageAbf"
        Me.txtHAPIGarbageAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHAPIGarbageAbf.Size = New System.Drawing.Size(37, 20)
        Me.txtHAPIGarbageAbf.TabIndex = 5
        Me.txtHAPIGarbageAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHAPILimitAbf
        '
        Me.txtHAPILimitAbf.AcceptsReturn = True
        Me.txtHAPILimitAbf.BackColor = System.Drawing.SystemColors.Window
        Me.txtHAPILimitAbf.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHAPILimitAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHAPILimitAbf.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHAPILimitAbf.Location = New System.Drawing.Point(232, 106)
        Me.txtHAPILimitAbf.MaxLength = 0
        Me.txtHAPILimitAbf.Name = "txtHAPILimitAbf"
        Me.txtHAPILimitAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHAPILimitAbf.Size = New System.Drawing.Size(37, 20)
        Me.txtHAPILimitAbf.TabIndex = 8
        Me.txtHAPILimitAbf.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboHAPILangEdit
        '
        Me.cboHAPILangEdit.BackColor = System.Drawing.SystemColors.Window
        Me.cboHAPILangEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHAPILangEdit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHAPILangEdit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHAPILangEdit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHAPILangEdit.FormattingEnabled = True
        Me.cboHAPILangEdit.Location = New System.Drawing.Point(176, 32)
        Me.cboHAPILangEdit.Name = "cboHAPILangEdit"
        Me.cboHAPILangEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHAPILangEdit.Size = New System.Drawing.Size(112, 22)
        Me.cboHAPILangEdit.TabIndex = 2
        '
        'lblHAPILimitConn
        '
        Me.lblHAPILimitConn.AutoSize = True
        Me.lblHAPILimitConn.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPILimitConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPILimitConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPILimitConn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPILimitConn.Location = New System.Drawing.Point(24, 184)
        Me.lblHAPILimitConn.Name = "lblHAPILimitConn"
        Me.lblHAPILimitConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPILimitConn.Size = New System.Drawing.Size(218, 14)
        Me.lblHAPILimitConn.TabIndex = 14
        Me.lblHAPILimitConn.Text = "A&ufnahme als richtig betrachten ab§06438§"
        Me.lblHAPILimitConn.Visible = False
        '
        'lblHAPIGarbageConn
        '
        Me.lblHAPIGarbageConn.AutoSize = True
        Me.lblHAPIGarbageConn.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPIGarbageConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPIGarbageConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPIGarbageConn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPIGarbageConn.Location = New System.Drawing.Point(24, 160)
        Me.lblHAPIGarbageConn.Name = "lblHAPIGarbageConn"
        Me.lblHAPIGarbageConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPIGarbageConn.Size = New System.Drawing.Size(191, 14)
        Me.lblHAPIGarbageConn.TabIndex = 11
        Me.lblHAPIGarbageConn.Text = "Able&hnen einer Aufnahme bis§06439§"
        '
        'lblHAPITrainType
        '
        Me.lblHAPITrainType.AutoSize = True
        Me.lblHAPITrainType.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPITrainType.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPITrainType.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblHAPITrainType.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPITrainType.Location = New System.Drawing.Point(8, 60)
        Me.lblHAPITrainType.Name = "lblHAPITrainType"
        Me.lblHAPITrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPITrainType.Size = New System.Drawing.Size(166, 14)
        Me.lblHAPITrainType.TabIndex = 3
        Me.lblHAPITrainType.Text = "Trainingstyp 'Trainieren':§06437§"
        '
        'lblHAPILang
        '
        Me.lblHAPILang.AutoSize = True
        Me.lblHAPILang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPILang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPILang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPILang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPILang.Location = New System.Drawing.Point(8, 37)
        Me.lblHAPILang.Name = "lblHAPILang"
        Me.lblHAPILang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPILang.Size = New System.Drawing.Size(186, 14)
        Me.lblHAPILang.TabIndex = 1
        Me.lblHAPILang.Text = "Einstellungen bearbeiten für:§06436§"
        '
        'lblHAPILimitPercConn
        '
        Me.lblHAPILimitPercConn.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPILimitPercConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPILimitPercConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPILimitPercConn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPILimitPercConn.Location = New System.Drawing.Point(272, 184)
        Me.lblHAPILimitPercConn.Name = "lblHAPILimitPercConn"
        Me.lblHAPILimitPercConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPILimitPercConn.Size = New System.Drawing.Size(15, 17)
        Me.lblHAPILimitPercConn.TabIndex = 16
        Me.lblHAPILimitPercConn.Text = "%"
        Me.lblHAPILimitPercConn.Visible = False
        '
        'lblHAPILimitAbf
        '
        Me.lblHAPILimitAbf.AutoSize = True
        Me.lblHAPILimitAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPILimitAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPILimitAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPILimitAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPILimitAbf.Location = New System.Drawing.Point(24, 108)
        Me.lblHAPILimitAbf.Name = "lblHAPILimitAbf"
        Me.lblHAPILimitAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPILimitAbf.Size = New System.Drawing.Size(311, 14)
        Me.lblHAPILimitAbf.TabIndex = 7
        Me.lblHAPILimitAbf.Text = "A&ufnahme als richtig betrachten ab {{X% Bewertung}}§02560§"
        '
        'lblHAPIGarbagePercConn
        '
        Me.lblHAPIGarbagePercConn.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPIGarbagePercConn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPIGarbagePercConn.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPIGarbagePercConn.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPIGarbagePercConn.Location = New System.Drawing.Point(272, 160)
        Me.lblHAPIGarbagePercConn.Name = "lblHAPIGarbagePercConn"
        Me.lblHAPIGarbagePercConn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPIGarbagePercConn.Size = New System.Drawing.Size(15, 17)
        Me.lblHAPIGarbagePercConn.TabIndex = 13
        Me.lblHAPIGarbagePercConn.Text = "%"
        '
        'lblHAPIGarbageAbf
        '
        Me.lblHAPIGarbageAbf.AutoSize = True
        Me.lblHAPIGarbageAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPIGarbageAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPIGarbageAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPIGarbageAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPIGarbageAbf.Location = New System.Drawing.Point(24, 84)
        Me.lblHAPIGarbageAbf.Name = "lblHAPIGarbageAbf"
        Me.lblHAPIGarbageAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPIGarbageAbf.Size = New System.Drawing.Size(191, 14)
        Me.lblHAPIGarbageAbf.TabIndex = 4
        Me.lblHAPIGarbageAbf.Text = "Able&hnen einer Aufnahme bis§06433§"
        '
        'lblHAPIGarbagePercAbf
        '
        Me.lblHAPIGarbagePercAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPIGarbagePercAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPIGarbagePercAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPIGarbagePercAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPIGarbagePercAbf.Location = New System.Drawing.Point(272, 84)
        Me.lblHAPIGarbagePercAbf.Name = "lblHAPIGarbagePercAbf"
        Me.lblHAPIGarbagePercAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPIGarbagePercAbf.Size = New System.Drawing.Size(17, 17)
        Me.lblHAPIGarbagePercAbf.TabIndex = 6
        Me.lblHAPIGarbagePercAbf.Text = "%"
        '
        'lblHAPILimitPercAbf
        '
        Me.lblHAPILimitPercAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPILimitPercAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPILimitPercAbf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPILimitPercAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPILimitPercAbf.Location = New System.Drawing.Point(272, 108)
        Me.lblHAPILimitPercAbf.Name = "lblHAPILimitPercAbf"
        Me.lblHAPILimitPercAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPILimitPercAbf.Size = New System.Drawing.Size(17, 17)
        Me.lblHAPILimitPercAbf.TabIndex = 9
        Me.lblHAPILimitPercAbf.Text = "%"
        '
        'lblHAPI
        '
        Me.lblHAPI.AutoSize = True
        Me.lblHAPI.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPI.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPI.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHAPI.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPI.Location = New System.Drawing.Point(8, 8)
        Me.lblHAPI.Name = "lblHAPI"
        Me.lblHAPI.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPI.Size = New System.Drawing.Size(170, 16)
        Me.lblHAPI.TabIndex = 0
        Me.lblHAPI.Text = "Spracherkennung§02562§"
        '
        'lblHAPIAbf
        '
        Me.lblHAPIAbf.AutoSize = True
        Me.lblHAPIAbf.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHAPIAbf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHAPIAbf.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblHAPIAbf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHAPIAbf.Location = New System.Drawing.Point(8, 136)
        Me.lblHAPIAbf.Name = "lblHAPIAbf"
        Me.lblHAPIAbf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHAPIAbf.Size = New System.Drawing.Size(189, 14)
        Me.lblHAPIAbf.TabIndex = 10
        Me.lblHAPIAbf.Text = "Trainingstyp 'Multiple Choice':§06434§"
        '
        'tpgOpt_4
        '
        Me.tpgOpt_4.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgOpt_4.Controls.Add(Me.pnlTraz)
        Me.tpgOpt_4.Controls.Add(Me.cboSortWrdAndPhr)
        Me.tpgOpt_4.Controls.Add(Me.lblSortWrdAndPhr)
        Me.tpgOpt_4.Controls.Add(Me.txtAutoSaveUnitMin)
        Me.tpgOpt_4.Controls.Add(Me.txtSysChangeGoal)
        Me.tpgOpt_4.Controls.Add(Me.txtBreakMin)
        Me.tpgOpt_4.Controls.Add(Me.txtBreakSec)
        Me.tpgOpt_4.Controls.Add(Me.txtSpellMisMax)
        Me.tpgOpt_4.Controls.Add(Me.txtSpellMisMin)
        Me.tpgOpt_4.Controls.Add(Me.cboMisCountFirst)
        Me.tpgOpt_4.Controls.Add(Me.chkBreakGong)
        Me.tpgOpt_4.Controls.Add(Me.chkMixMain)
        Me.tpgOpt_4.Controls.Add(Me.chkSysChangeSave)
        Me.tpgOpt_4.Controls.Add(Me.chkSysChangeShow)
        Me.tpgOpt_4.Controls.Add(Me.chkSysChange)
        Me.tpgOpt_4.Controls.Add(Me.chkBreakOn)
        Me.tpgOpt_4.Controls.Add(Me.cboWindowMaximize)
        Me.tpgOpt_4.Controls.Add(Me.chkMisThrowBack)
        Me.tpgOpt_4.Controls.Add(Me.chkAutoSaveUnit)
        Me.tpgOpt_4.Controls.Add(Me.chkMisExtra)
        Me.tpgOpt_4.Controls.Add(Me.lblSpellMisMax)
        Me.tpgOpt_4.Controls.Add(Me.lblSpellMisTo)
        Me.tpgOpt_4.Controls.Add(Me.lblSpellMis)
        Me.tpgOpt_4.Controls.Add(Me.lblMisCountFirst)
        Me.tpgOpt_4.Controls.Add(Me.lblMis)
        Me.tpgOpt_4.Controls.Add(Me.lblBreak)
        Me.tpgOpt_4.Controls.Add(Me.lblSys)
        Me.tpgOpt_4.Controls.Add(Me.lblBreakMin)
        Me.tpgOpt_4.Controls.Add(Me.lblBreakSec)
        Me.tpgOpt_4.Controls.Add(Me.lblSysChangeGoal)
        Me.tpgOpt_4.Controls.Add(Me.lblMisc2)
        Me.tpgOpt_4.Controls.Add(Me.lblWindowMaximze)
        Me.tpgOpt_4.Controls.Add(Me.lblAutoSaveUnitMin)
        Me.tpgOpt_4.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgOpt_4.Location = New System.Drawing.Point(4, 22)
        Me.tpgOpt_4.Name = "tpgOpt_4"
        Me.tpgOpt_4.Size = New System.Drawing.Size(696, 470)
        Me.tpgOpt_4.TabIndex = 4
        Me.tpgOpt_4.Text = "&Funktionen§02552§"
        Me.tpgOpt_4.UseVisualStyleBackColor = True
        '
        'pnlTraz
        '
        Me.pnlTraz.Controls.Add(Me.chkTrazMaximize)
        Me.pnlTraz.Controls.Add(Me.lblTrazGameSleepUnit)
        Me.pnlTraz.Controls.Add(Me.lblTrazKeyLockUnit)
        Me.pnlTraz.Controls.Add(Me.txtTrazGameSleep)
        Me.pnlTraz.Controls.Add(Me.txtTrazKeyLock)
        Me.pnlTraz.Controls.Add(Me.lblTrazGameSleepCapt)
        Me.pnlTraz.Controls.Add(Me.lblTrazKeyLockCapt)
        Me.pnlTraz.Controls.Add(Me.Label3)
        Me.pnlTraz.Controls.Add(Me.lblTrazTitle)
        Me.pnlTraz.Controls.Add(Me.lblTrazBatSpeed)
        Me.pnlTraz.Controls.Add(Me.lblTrazBallSpeed)
        Me.pnlTraz.Controls.Add(Me.hsbTrazBatSpeed)
        Me.pnlTraz.Controls.Add(Me.hsbTrazBallSpeed)
        Me.pnlTraz.Controls.Add(Me.lblTrazBatSpeedCapt)
        Me.pnlTraz.Controls.Add(Me.lblTrazBallSpeedCapt)
        Me.pnlTraz.Location = New System.Drawing.Point(345, 260)
        Me.pnlTraz.Name = "pnlTraz"
        Me.pnlTraz.Size = New System.Drawing.Size(346, 197)
        Me.pnlTraz.TabIndex = 33
        Me.pnlTraz.Visible = False
        '
        'chkTrazMaximize
        '
        Me.chkTrazMaximize.AutoSize = True
        Me.chkTrazMaximize.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkTrazMaximize.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTrazMaximize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTrazMaximize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkTrazMaximize.Location = New System.Drawing.Point(7, 39)
        Me.chkTrazMaximize.Name = "chkTrazMaximize"
        Me.chkTrazMaximize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTrazMaximize.Size = New System.Drawing.Size(166, 18)
        Me.chkTrazMaximize.TabIndex = 1
        Me.chkTrazMaximize.Text = "Spielfeld maximieren§09312§"
        Me.chkTrazMaximize.UseVisualStyleBackColor = False
        Me.chkTrazMaximize.Visible = False
        '
        'lblTrazGameSleepUnit
        '
        Me.lblTrazGameSleepUnit.AutoSize = True
        Me.lblTrazGameSleepUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrazGameSleepUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrazGameSleepUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrazGameSleepUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrazGameSleepUnit.Location = New System.Drawing.Point(261, 173)
        Me.lblTrazGameSleepUnit.Name = "lblTrazGameSleepUnit"
        Me.lblTrazGameSleepUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrazGameSleepUnit.Size = New System.Drawing.Size(97, 14)
        Me.lblTrazGameSleepUnit.TabIndex = 14
        Me.lblTrazGameSleepUnit.Text = "Sekunden§09490§"
        '
        'lblTrazKeyLockUnit
        '
        Me.lblTrazKeyLockUnit.AutoSize = True
        Me.lblTrazKeyLockUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrazKeyLockUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrazKeyLockUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrazKeyLockUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrazKeyLockUnit.Location = New System.Drawing.Point(261, 149)
        Me.lblTrazKeyLockUnit.Name = "lblTrazKeyLockUnit"
        Me.lblTrazKeyLockUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrazKeyLockUnit.Size = New System.Drawing.Size(97, 14)
        Me.lblTrazKeyLockUnit.TabIndex = 11
        Me.lblTrazKeyLockUnit.Text = "Sekunden§09491§"
        '
        'txtTrazGameSleep
        '
        Me.txtTrazGameSleep.AcceptsReturn = True
        Me.txtTrazGameSleep.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrazGameSleep.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrazGameSleep.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrazGameSleep.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrazGameSleep.Location = New System.Drawing.Point(213, 170)
        Me.txtTrazGameSleep.MaxLength = 3
        Me.txtTrazGameSleep.Name = "txtTrazGameSleep"
        Me.txtTrazGameSleep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrazGameSleep.Size = New System.Drawing.Size(40, 20)
        Me.txtTrazGameSleep.TabIndex = 13
        Me.txtTrazGameSleep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTrazKeyLock
        '
        Me.txtTrazKeyLock.AcceptsReturn = True
        Me.txtTrazKeyLock.BackColor = System.Drawing.SystemColors.Window
        Me.txtTrazKeyLock.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTrazKeyLock.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTrazKeyLock.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTrazKeyLock.Location = New System.Drawing.Point(213, 146)
        Me.txtTrazKeyLock.MaxLength = 3
        Me.txtTrazKeyLock.Name = "txtTrazKeyLock"
        Me.txtTrazKeyLock.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTrazKeyLock.Size = New System.Drawing.Size(40, 20)
        Me.txtTrazKeyLock.TabIndex = 10
        Me.txtTrazKeyLock.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTrazGameSleepCapt
        '
        Me.lblTrazGameSleepCapt.AutoSize = True
        Me.lblTrazGameSleepCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTrazGameSleepCapt.Location = New System.Drawing.Point(4, 173)
        Me.lblTrazGameSleepCapt.Name = "lblTrazGameSleepCapt"
        Me.lblTrazGameSleepCapt.Size = New System.Drawing.Size(302, 14)
        Me.lblTrazGameSleepCapt.TabIndex = 12
        Me.lblTrazGameSleepCapt.Text = "Nach Abfrage: Spiel fortsetzen nach {{X Sekunden}}§09492§"
        '
        'lblTrazKeyLockCapt
        '
        Me.lblTrazKeyLockCapt.AutoSize = True
        Me.lblTrazKeyLockCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTrazKeyLockCapt.Location = New System.Drawing.Point(4, 149)
        Me.lblTrazKeyLockCapt.Name = "lblTrazKeyLockCapt"
        Me.lblTrazKeyLockCapt.Size = New System.Drawing.Size(288, 14)
        Me.lblTrazKeyLockCapt.TabIndex = 9
        Me.lblTrazKeyLockCapt.Text = "Vor Abfrage: Tastatur sperren für {{X Sekunden}}§09493§"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.Label3.Location = New System.Drawing.Point(4, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(327, 36)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Hinweis: Wenn Sie die Feuertaste gedrückt halten, bewegt sich der Schläger in dop" & _
            "pelter Geschwindigkeit.§09494§"
        '
        'lblTrazTitle
        '
        Me.lblTrazTitle.AutoSize = True
        Me.lblTrazTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTrazTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTrazTitle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrazTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTrazTitle.Location = New System.Drawing.Point(4, 8)
        Me.lblTrazTitle.Name = "lblTrazTitle"
        Me.lblTrazTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTrazTitle.Size = New System.Drawing.Size(235, 16)
        Me.lblTrazTitle.TabIndex = 0
        Me.lblTrazTitle.Text = "Vocatraz-Spieleinstellungen§09495§"
        '
        'lblTrazBatSpeed
        '
        Me.lblTrazBatSpeed.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTrazBatSpeed.Location = New System.Drawing.Point(174, 85)
        Me.lblTrazBatSpeed.Name = "lblTrazBatSpeed"
        Me.lblTrazBatSpeed.Size = New System.Drawing.Size(20, 14)
        Me.lblTrazBatSpeed.TabIndex = 7
        Me.lblTrazBatSpeed.Text = "0"
        '
        'lblTrazBallSpeed
        '
        Me.lblTrazBallSpeed.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTrazBallSpeed.Location = New System.Drawing.Point(174, 64)
        Me.lblTrazBallSpeed.Name = "lblTrazBallSpeed"
        Me.lblTrazBallSpeed.Size = New System.Drawing.Size(20, 14)
        Me.lblTrazBallSpeed.TabIndex = 4
        Me.lblTrazBallSpeed.Text = "0"
        '
        'hsbTrazBatSpeed
        '
        Me.hsbTrazBatSpeed.LargeChange = 1
        Me.hsbTrazBatSpeed.Location = New System.Drawing.Point(197, 84)
        Me.hsbTrazBatSpeed.Maximum = 16
        Me.hsbTrazBatSpeed.Minimum = 8
        Me.hsbTrazBatSpeed.Name = "hsbTrazBatSpeed"
        Me.hsbTrazBatSpeed.Size = New System.Drawing.Size(134, 17)
        Me.hsbTrazBatSpeed.TabIndex = 6
        Me.hsbTrazBatSpeed.Value = 12
        '
        'hsbTrazBallSpeed
        '
        Me.hsbTrazBallSpeed.LargeChange = 1
        Me.hsbTrazBallSpeed.Location = New System.Drawing.Point(197, 63)
        Me.hsbTrazBallSpeed.Maximum = 24
        Me.hsbTrazBallSpeed.Minimum = 8
        Me.hsbTrazBallSpeed.Name = "hsbTrazBallSpeed"
        Me.hsbTrazBallSpeed.Size = New System.Drawing.Size(134, 17)
        Me.hsbTrazBallSpeed.TabIndex = 3
        Me.hsbTrazBallSpeed.Value = 16
        '
        'lblTrazBatSpeedCapt
        '
        Me.lblTrazBatSpeedCapt.AutoSize = True
        Me.lblTrazBatSpeedCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTrazBatSpeedCapt.Location = New System.Drawing.Point(4, 85)
        Me.lblTrazBatSpeedCapt.Name = "lblTrazBatSpeedCapt"
        Me.lblTrazBatSpeedCapt.Size = New System.Drawing.Size(197, 14)
        Me.lblTrazBatSpeedCapt.TabIndex = 5
        Me.lblTrazBatSpeedCapt.Text = "Geschwindigkeit der Schläger:§09496§"
        '
        'lblTrazBallSpeedCapt
        '
        Me.lblTrazBallSpeedCapt.AutoSize = True
        Me.lblTrazBallSpeedCapt.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.lblTrazBallSpeedCapt.Location = New System.Drawing.Point(4, 64)
        Me.lblTrazBallSpeedCapt.Name = "lblTrazBallSpeedCapt"
        Me.lblTrazBallSpeedCapt.Size = New System.Drawing.Size(177, 14)
        Me.lblTrazBallSpeedCapt.TabIndex = 2
        Me.lblTrazBallSpeedCapt.Text = "Geschwindigkeit der Bälle:§09497§"
        '
        'cboSortWrdAndPhr
        '
        Me.cboSortWrdAndPhr.BackColor = System.Drawing.SystemColors.Window
        Me.cboSortWrdAndPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSortWrdAndPhr.DropDownHeight = 240
        Me.cboSortWrdAndPhr.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSortWrdAndPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSortWrdAndPhr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSortWrdAndPhr.FormattingEnabled = True
        Me.cboSortWrdAndPhr.IntegralHeight = False
        Me.cboSortWrdAndPhr.Location = New System.Drawing.Point(352, 68)
        Me.cboSortWrdAndPhr.Name = "cboSortWrdAndPhr"
        Me.cboSortWrdAndPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSortWrdAndPhr.Size = New System.Drawing.Size(288, 22)
        Me.cboSortWrdAndPhr.TabIndex = 34
        '
        'lblSortWrdAndPhr
        '
        Me.lblSortWrdAndPhr.AutoSize = True
        Me.lblSortWrdAndPhr.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSortWrdAndPhr.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSortWrdAndPhr.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSortWrdAndPhr.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSortWrdAndPhr.Location = New System.Drawing.Point(352, 48)
        Me.lblSortWrdAndPhr.Name = "lblSortWrdAndPhr"
        Me.lblSortWrdAndPhr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSortWrdAndPhr.Size = New System.Drawing.Size(373, 14)
        Me.lblSortWrdAndPhr.TabIndex = 33
        Me.lblSortWrdAndPhr.Text = "Abfragereihenfolge in Lektionen aus V+n{{keywords}} und Sätzen:§06432§"
        '
        'txtAutoSaveUnitMin
        '
        Me.txtAutoSaveUnitMin.AcceptsReturn = True
        Me.txtAutoSaveUnitMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtAutoSaveUnitMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAutoSaveUnitMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAutoSaveUnitMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAutoSaveUnitMin.Location = New System.Drawing.Point(552, 98)
        Me.txtAutoSaveUnitMin.MaxLength = 6
        Me.txtAutoSaveUnitMin.Name = "txtAutoSaveUnitMin"
        Me.txtAutoSaveUnitMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAutoSaveUnitMin.Size = New System.Drawing.Size(33, 20)
        Me.txtAutoSaveUnitMin.TabIndex = 23
        Me.txtAutoSaveUnitMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSysChangeGoal
        '
        Me.txtSysChangeGoal.AcceptsReturn = True
        Me.txtSysChangeGoal.BackColor = System.Drawing.SystemColors.Window
        Me.txtSysChangeGoal.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSysChangeGoal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSysChangeGoal.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSysChangeGoal.Location = New System.Drawing.Point(239, 184)
        Me.txtSysChangeGoal.MaxLength = 0
        Me.txtSysChangeGoal.Name = "txtSysChangeGoal"
        Me.txtSysChangeGoal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSysChangeGoal.Size = New System.Drawing.Size(37, 20)
        Me.txtSysChangeGoal.TabIndex = 10
        Me.txtSysChangeGoal.Text = " 40%"
        Me.txtSysChangeGoal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBreakMin
        '
        Me.txtBreakMin.AcceptsReturn = True
        Me.txtBreakMin.BackColor = System.Drawing.SystemColors.Window
        Me.txtBreakMin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBreakMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBreakMin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBreakMin.Location = New System.Drawing.Point(34, 70)
        Me.txtBreakMin.MaxLength = 6
        Me.txtBreakMin.Name = "txtBreakMin"
        Me.txtBreakMin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBreakMin.Size = New System.Drawing.Size(33, 20)
        Me.txtBreakMin.TabIndex = 2
        Me.txtBreakMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBreakSec
        '
        Me.txtBreakSec.AcceptsReturn = True
        Me.txtBreakSec.BackColor = System.Drawing.SystemColors.Window
        Me.txtBreakSec.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBreakSec.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBreakSec.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBreakSec.Location = New System.Drawing.Point(136, 70)
        Me.txtBreakSec.MaxLength = 3
        Me.txtBreakSec.Name = "txtBreakSec"
        Me.txtBreakSec.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBreakSec.Size = New System.Drawing.Size(33, 20)
        Me.txtBreakSec.TabIndex = 4
        Me.txtBreakSec.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSpellMisMax
        '
        Me.txtSpellMisMax.AcceptsReturn = True
        Me.txtSpellMisMax.BackColor = System.Drawing.SystemColors.Window
        Me.txtSpellMisMax.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSpellMisMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSpellMisMax.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSpellMisMax.Location = New System.Drawing.Point(432, 196)
        Me.txtSpellMisMax.MaxLength = 5
    End Sub

End Class
