<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOutSimple
#Region "Vom Windows Form Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
	Private components As System.ComponentModel.IContainer
	'Sie kann mit dem Windows Form-Designer modifiziert werden.
	'Die Prozedur mit dem Code-Editor nicht modifizieren.
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents chkShowMed As System.Windows.Forms.CheckBox
	Public WithEvents chkShowAdd As System.Windows.Forms.CheckBox
	Public WithEvents chkShowSent As System.Windows.Forms.CheckBox
	Public WithEvents chkShowMean As System.Windows.Forms.CheckBox
	Public WithEvents cboMedStyle As System.Windows.Forms.ComboBox
	Public WithEvents cboGapStyle As System.Windows.Forms.ComboBox
	Public WithEvents cboGapCont As System.Windows.Forms.ComboBox
    Public WithEvents chkShowAddInf As System.Windows.Forms.CheckBox
    Public WithEvents chkShowAddWro As System.Windows.Forms.CheckBox
    Public WithEvents chkShowAddRig As System.Windows.Forms.CheckBox
    Public WithEvents pnlShowAdd As System.Windows.Forms.Panel
    Public WithEvents cboShowSent As System.Windows.Forms.ComboBox
    Public WithEvents cboShowMean As System.Windows.Forms.ComboBox
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents lblTitle As System.Windows.Forms.Label
    Public WithEvents lblGapCont As System.Windows.Forms.Label
    Public ToolTip1 As System.Windows.Forms.ToolTip
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich
    'Sie kann mit dem Windows Form-Designer modifiziert werden.
    'Die Prozedur mit dem Code-Editor nicht modifizieren.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.chkShowMed = New System.Windows.Forms.CheckBox
        Me.chkShowAdd = New System.Windows.Forms.CheckBox
        Me.chkShowSent = New System.Windows.Forms.CheckBox
        Me.chkShowMean = New System.Windows.Forms.CheckBox
        Me.cboMedStyle = New System.Windows.Forms.ComboBox
        Me.cboGapStyle = New System.Windows.Forms.ComboBox
        Me.cboGapCont = New System.Windows.Forms.ComboBox
        Me.pnlShowAdd = New System.Windows.Forms.Panel
        Me.chkShowAddInf = New System.Windows.Forms.CheckBox
        Me.chkShowAddWro = New System.Windows.Forms.CheckBox
        Me.chkShowAddRig = New System.Windows.Forms.CheckBox
        Me.cboShowSent = New System.Windows.Forms.ComboBox
        Me.cboShowMean = New System.Windows.Forms.ComboBox
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblTitle = New System.Windows.Forms.Label
        Me.lblGapCont = New System.Windows.Forms.Label
        Me.chkShowPic = New System.Windows.Forms.CheckBox
        Me.chkShowWrdPho = New System.Windows.Forms.CheckBox
        Me.chkShowPhrPho = New System.Windows.Forms.CheckBox
        Me.pnlShowAdd.SuspendLayout
        CType(Me.picHint,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(320, 244)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(73, 24)
        Me.cmdOK.TabIndex = 16
        Me.cmdOK.Text = "&OK§02657§"
        Me.cmdOK.UseVisualStyleBackColor = false
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(320, 216)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(73, 24)
        Me.cmdCancel.TabIndex = 15
        Me.cmdCancel.Text = "&Abbrechen§02658§"
        Me.cmdCancel.UseVisualStyleBackColor = false
        '
        'chkShowMed
        '
        Me.chkShowMed.AutoSize = true
        Me.chkShowMed.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowMed.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowMed.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowMed.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowMed.Location = New System.Drawing.Point(24, 168)
        Me.chkShowMed.Name = "chkShowMed"
        Me.chkShowMed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowMed.Size = New System.Drawing.Size(148, 18)
        Me.chkShowMed.TabIndex = 10
        Me.chkShowMed.Text = "&Media-Verweise§06442§"
        Me.chkShowMed.UseVisualStyleBackColor = false
        '
        'chkShowAdd
        '
        Me.chkShowAdd.AutoSize = true
        Me.chkShowAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAdd.Location = New System.Drawing.Point(24, 216)
        Me.chkShowAdd.Name = "chkShowAdd"
        Me.chkShowAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAdd.Size = New System.Drawing.Size(129, 18)
        Me.chkShowAdd.TabIndex = 13
        Me.chkShowAdd.Text = "&Zusatzinfos:§06443§"
        Me.chkShowAdd.UseVisualStyleBackColor = false
        '
        'chkShowSent
        '
        Me.chkShowSent.AutoSize = true
        Me.chkShowSent.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowSent.Checked = true
        Me.chkShowSent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowSent.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowSent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowSent.Location = New System.Drawing.Point(24, 96)
        Me.chkShowSent.Name = "chkShowSent"
        Me.chkShowSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowSent.Size = New System.Drawing.Size(96, 18)
        Me.chkShowSent.TabIndex = 4
        Me.chkShowSent.Text = "&Sätze§06444§"
        Me.chkShowSent.UseVisualStyleBackColor = false
        '
        'chkShowMean
        '
        Me.chkShowMean.AutoSize = true
        Me.chkShowMean.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowMean.Checked = true
        Me.chkShowMean.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowMean.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowMean.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowMean.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowMean.Location = New System.Drawing.Point(24, 72)
        Me.chkShowMean.Name = "chkShowMean"
        Me.chkShowMean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowMean.Size = New System.Drawing.Size(125, 18)
        Me.chkShowMean.TabIndex = 1
        Me.chkShowMean.Text = "Stich&wörter§06445§"
        Me.chkShowMean.UseVisualStyleBackColor = false
        '
        'cboMedStyle
        '
        Me.cboMedStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboMedStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboMedStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMedStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboMedStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboMedStyle.Location = New System.Drawing.Point(144, 166)
        Me.cboMedStyle.Name = "cboMedStyle"
        Me.cboMedStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboMedStyle.Size = New System.Drawing.Size(137, 22)
        Me.cboMedStyle.TabIndex = 11
        Me.cboMedStyle.Visible = false
        '
        'cboGapStyle
        '
        Me.cboGapStyle.BackColor = System.Drawing.SystemColors.Window
        Me.cboGapStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGapStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGapStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboGapStyle.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGapStyle.Location = New System.Drawing.Point(144, 118)
        Me.cboGapStyle.Name = "cboGapStyle"
        Me.cboGapStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGapStyle.Size = New System.Drawing.Size(136, 22)
        Me.cboGapStyle.TabIndex = 8
        '
        'cboGapCont
        '
        Me.cboGapCont.BackColor = System.Drawing.SystemColors.Window
        Me.cboGapCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGapCont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGapCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboGapCont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGapCont.Location = New System.Drawing.Point(144, 142)
        Me.cboGapCont.Name = "cboGapCont"
        Me.cboGapCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGapCont.Size = New System.Drawing.Size(137, 22)
        Me.cboGapCont.TabIndex = 9
        '
        'pnlShowAdd
        '
        Me.pnlShowAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddInf)
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddWro)
        Me.pnlShowAdd.Controls.Add(Me.chkShowAddRig)
        Me.pnlShowAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlShowAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.pnlShowAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlShowAdd.Location = New System.Drawing.Point(144, 208)
        Me.pnlShowAdd.Name = "pnlShowAdd"
        Me.pnlShowAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlShowAdd.Size = New System.Drawing.Size(152, 65)
        Me.pnlShowAdd.TabIndex = 14
        Me.pnlShowAdd.Visible = false
        '
        'chkShowAddInf
        '
        Me.chkShowAddInf.AutoSize = true
        Me.chkShowAddInf.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddInf.Checked = true
        Me.chkShowAddInf.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowAddInf.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddInf.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowAddInf.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddInf.Location = New System.Drawing.Point(0, 40)
        Me.chkShowAddInf.Name = "chkShowAddInf"
        Me.chkShowAddInf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddInf.Size = New System.Drawing.Size(116, 18)
        Me.chkShowAddInf.TabIndex = 2
        Me.chkShowAddInf.Text = "Lern&hilfen§06446§"
        Me.chkShowAddInf.UseVisualStyleBackColor = false
        '
        'chkShowAddWro
        '
        Me.chkShowAddWro.AutoSize = true
        Me.chkShowAddWro.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddWro.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddWro.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowAddWro.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddWro.Location = New System.Drawing.Point(0, 24)
        Me.chkShowAddWro.Name = "chkShowAddWro"
        Me.chkShowAddWro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddWro.Size = New System.Drawing.Size(167, 18)
        Me.chkShowAddWro.TabIndex = 1
        Me.chkShowAddWro.Text = "&Falsche Alternativen§02664§"
        Me.chkShowAddWro.UseVisualStyleBackColor = false
        '
        'chkShowAddRig
        '
        Me.chkShowAddRig.AutoSize = true
        Me.chkShowAddRig.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowAddRig.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowAddRig.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowAddRig.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowAddRig.Location = New System.Drawing.Point(0, 8)
        Me.chkShowAddRig.Name = "chkShowAddRig"
        Me.chkShowAddRig.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowAddRig.Size = New System.Drawing.Size(167, 18)
        Me.chkShowAddRig.TabIndex = 0
        Me.chkShowAddRig.Text = "&Richtige Alternativen§02665§"
        Me.chkShowAddRig.UseVisualStyleBackColor = false
        '
        'cboShowSent
        '
        Me.cboShowSent.BackColor = System.Drawing.SystemColors.Window
        Me.cboShowSent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboShowSent.DropDownHeight = 240
        Me.cboShowSent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowSent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboShowSent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboShowSent.IntegralHeight = false
        Me.cboShowSent.Location = New System.Drawing.Point(144, 94)
        Me.cboShowSent.Name = "cboShowSent"
        Me.cboShowSent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboShowSent.Size = New System.Drawing.Size(136, 22)
        Me.cboShowSent.TabIndex = 5
        '
        'cboShowMean
        '
        Me.cboShowMean.BackColor = System.Drawing.SystemColors.Window
        Me.cboShowMean.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboShowMean.DropDownHeight = 240
        Me.cboShowMean.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboShowMean.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.cboShowMean.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboShowMean.IntegralHeight = false
        Me.cboShowMean.Location = New System.Drawing.Point(144, 70)
        Me.cboShowMean.Name = "cboShowMean"
        Me.cboShowMean.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboShowMean.Size = New System.Drawing.Size(136, 22)
        Me.cboShowMean.TabIndex = 2
        '
        'picHint
        '
        Me.picHint.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(394, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 18
        Me.picHint.TabStop = false
        '
        'lblTitle
        '
        Me.lblTitle.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTitle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTitle.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTitle.Location = New System.Drawing.Point(24, 24)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle.Size = New System.Drawing.Size(352, 41)
        Me.lblTitle.TabIndex = 0
        Me.lblTitle.Text = "Bitte geben Sie an, welche Teile des V+eintrags angezeigt bzw. gedruckt werden so"& _ 
            "llen!§06447§"
        '
        'lblGapCont
        '
        Me.lblGapCont.AutoSize = true
        Me.lblGapCont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGapCont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGapCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblGapCont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGapCont.Location = New System.Drawing.Point(24, 120)
        Me.lblGapCont.Name = "lblGapCont"
        Me.lblGapCont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGapCont.Size = New System.Drawing.Size(87, 14)
        Me.lblGapCont.TabIndex = 7
        Me.lblGapCont.Text = "&Lücken:§06448§"
        '
        'chkShowPic
        '
        Me.chkShowPic.AutoSize = true
        Me.chkShowPic.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowPic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowPic.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowPic.Location = New System.Drawing.Point(24, 192)
        Me.chkShowPic.Name = "chkShowPic"
        Me.chkShowPic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowPic.Size = New System.Drawing.Size(95, 18)
        Me.chkShowPic.TabIndex = 12
        Me.chkShowPic.Text = "&Bilder§06449§"
        Me.chkShowPic.UseVisualStyleBackColor = false
        '
        'chkShowWrdPho
        '
        Me.chkShowWrdPho.AutoSize = true
        Me.chkShowWrdPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowWrdPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowWrdPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowWrdPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowWrdPho.Location = New System.Drawing.Point(288, 72)
        Me.chkShowWrdPho.Name = "chkShowWrdPho"
        Me.chkShowWrdPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowWrdPho.Size = New System.Drawing.Size(136, 18)
        Me.chkShowWrdPho.TabIndex = 3
        Me.chkShowWrdPho.Text = "Mit Lautschrift§06450§"
        Me.chkShowWrdPho.UseVisualStyleBackColor = false
        '
        'chkShowPhrPho
        '
        Me.chkShowPhrPho.AutoSize = true
        Me.chkShowPhrPho.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkShowPhrPho.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowPhrPho.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.chkShowPhrPho.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkShowPhrPho.Location = New System.Drawing.Point(288, 96)
        Me.chkShowPhrPho.Name = "chkShowPhrPho"
        Me.chkShowPhrPho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowPhrPho.Size = New System.Drawing.Size(136, 18)
        Me.chkShowPhrPho.TabIndex = 6
        Me.chkShowPhrPho.Text = "Mit Lautschrift§06451§"
        Me.chkShowPhrPho.UseVisualStyleBackColor = false
        '
        'frmOutSimple
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96!, 96!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(409, 281)
        Me.Controls.Add(Me.pnlShowAdd)
        Me.Controls.Add(Me.chkShowPhrPho)
        Me.Controls.Add(Me.chkShowWrdPho)
        Me.Controls.Add(Me.cboMedStyle)
        Me.Controls.Add(Me.cboGapStyle)
        Me.Controls.Add(Me.cboGapCont)
        Me.Controls.Add(Me.cboShowSent)
        Me.Controls.Add(Me.cboShowMean)
        Me.Controls.Add(Me.chkShowPic)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkShowMed)
        Me.Controls.Add(Me.chkShowAdd)
        Me.Controls.Add(Me.chkShowSent)
        Me.Controls.Add(Me.chkShowMean)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.lblGapCont)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = true
        Me.KeyPreview = true
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmOutSimple"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = ""
        Me.pnlShowAdd.ResumeLayout(false)
        Me.pnlShowAdd.PerformLayout
        CType(Me.picHint,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Public WithEvents chkShowPic As System.Windows.Forms.CheckBox
    Public WithEvents chkShowWrdPho As System.Windows.Forms.CheckBox
    Public WithEvents chkShowPhrPho As System.Windows.Forms.CheckBox
#End Region 
End Class
