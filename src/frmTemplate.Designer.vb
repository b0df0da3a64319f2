Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmTemplate
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents chkShowCodes As System.Windows.Forms.CheckBox
	Public WithEvents datTemp As System.Windows.Forms.Label
	Public WithEvents cmdDown As System.Windows.Forms.Button
	Public WithEvents cmdUp As System.Windows.Forms.Button
	Public WithEvents txtText As System.Windows.Forms.TextBox
	Public WithEvents cboSort As System.Windows.Forms.ComboBox
	Public WithEvents optSortByABC As System.Windows.Forms.RadioButton
	Public WithEvents optSortByChar As System.Windows.Forms.RadioButton
	Public WithEvents optSortByKey As System.Windows.Forms.RadioButton
	Public WithEvents optNoFilter As System.Windows.Forms.RadioButton
	Public WithEvents optFilter As System.Windows.Forms.RadioButton
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents pnlFilter As System.Windows.Forms.Panel
	Public WithEvents cboLang As System.Windows.Forms.ComboBox
	Public WithEvents cboFont As System.Windows.Forms.ComboBox
	Public WithEvents txtFont As System.Windows.Forms.TextBox
	Public WithEvents txtLang As System.Windows.Forms.TextBox
	Public WithEvents chkActive As System.Windows.Forms.CheckBox
	Public WithEvents chkFont As System.Windows.Forms.CheckBox
	Public WithEvents chkLang As System.Windows.Forms.CheckBox
	Public WithEvents txtName As System.Windows.Forms.TextBox
	Public WithEvents lstTemp As System.Windows.Forms.ListBox
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdClear As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents lblTest As System.Windows.Forms.Label
	Public WithEvents lblSort As System.Windows.Forms.Label
	Public WithEvents lblFont As System.Windows.Forms.Label
	Public WithEvents lblLang As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkShowCodes = New System.Windows.Forms.CheckBox
        Me.datTemp = New System.Windows.Forms.Label
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.txtText = New System.Windows.Forms.TextBox
        Me.cboSort = New System.Windows.Forms.ComboBox
        Me.optSortByABC = New System.Windows.Forms.RadioButton
        Me.optSortByChar = New System.Windows.Forms.RadioButton
        Me.optSortByKey = New System.Windows.Forms.RadioButton
        Me.pnlFilter = New System.Windows.Forms.Panel
        Me.optNoFilter = New System.Windows.Forms.RadioButton
        Me.optFilter = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboLang = New System.Windows.Forms.ComboBox
        Me.cboFont = New System.Windows.Forms.ComboBox
        Me.txtFont = New System.Windows.Forms.TextBox
        Me.txtLang = New System.Windows.Forms.TextBox
        Me.chkActive = New System.Windows.Forms.CheckBox
        Me.chkFont = New System.Windows.Forms.CheckBox
        Me.chkLang = New System.Windows.Forms.CheckBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lstTemp = New System.Windows.Forms.ListBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdClear = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lblTest = New System.Windows.Forms.Label
        Me.lblSort = New System.Windows.Forms.Label
        Me.lblFont = New System.Windows.Forms.Label
        Me.lblLang = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlTemplate = New System.Windows.Forms.Panel
        Me.pnlFilter.SuspendLayout()
        Me.pnlTemplate.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkShowCodes
        '
        Me.chkShowCodes.AutoSize = True
        Me.chkShowCodes.BackColor = System.Drawing.SystemColors.Control
        Me.chkShowCodes.Checked = True
        Me.chkShowCodes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkShowCodes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkShowCodes.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShowCodes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkShowCodes.Location = New System.Drawing.Point(200, 400)
        Me.chkShowCodes.Name = "chkShowCodes"
        Me.chkShowCodes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkShowCodes.Size = New System.Drawing.Size(128, 18)
        Me.chkShowCodes.TabIndex = 13
        Me.chkShowCodes.Text = "Co&des anzeigen§§§§"
        Me.chkShowCodes.UseVisualStyleBackColor = False
        '
        'datTemp
        '
        Me.datTemp.BackColor = System.Drawing.Color.Red
        Me.datTemp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.datTemp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.datTemp.ForeColor = System.Drawing.Color.Black
        Me.datTemp.Location = New System.Drawing.Point(184, 448)
        Me.datTemp.Name = "datTemp"
        Me.datTemp.Size = New System.Drawing.Size(185, 23)
        Me.datTemp.TabIndex = 16
        Me.datTemp.Text = "datTemp§§§§"
        Me.datTemp.Visible = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDown.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDown.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDown.Location = New System.Drawing.Point(280, 88)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDown.Size = New System.Drawing.Size(89, 25)
        Me.cmdDown.TabIndex = 4
        Me.cmdDown.Text = "A&bwärts§§§§"
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUp.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUp.Location = New System.Drawing.Point(280, 64)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUp.Size = New System.Drawing.Size(89, 25)
        Me.cmdUp.TabIndex = 3
        Me.cmdUp.Text = "A&ufwärts§§§§"
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'txtText
        '
        Me.txtText.AcceptsReturn = True
        Me.txtText.BackColor = System.Drawing.SystemColors.Window
        Me.txtText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtText.Location = New System.Drawing.Point(32, 144)
        Me.txtText.MaxLength = 0
        Me.txtText.Name = "txtText"
        Me.txtText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtText.Size = New System.Drawing.Size(329, 20)
        Me.txtText.TabIndex = 11
        '
        'cboSort
        '
        Me.cboSort.BackColor = System.Drawing.SystemColors.Window
        Me.cboSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSort.FormattingEnabled = True
        Me.cboSort.Location = New System.Drawing.Point(16, 424)
        Me.cboSort.Name = "cboSort"
        Me.cboSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSort.Size = New System.Drawing.Size(137, 22)
        Me.cboSort.Sorted = True
        Me.cboSort.TabIndex = 11
        '
        'optSortByABC
        '
        Me.optSortByABC.AutoSize = True
        Me.optSortByABC.BackColor = System.Drawing.SystemColors.Control
        Me.optSortByABC.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSortByABC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSortByABC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSortByABC.Location = New System.Drawing.Point(16, 400)
        Me.optSortByABC.Name = "optSortByABC"
        Me.optSortByABC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSortByABC.Size = New System.Drawing.Size(163, 18)
        Me.optSortByABC.TabIndex = 10
        Me.optSortByABC.Text = "Nach dem Alph&abet von§§§§"
        Me.optSortByABC.UseVisualStyleBackColor = False
        '
        'optSortByChar
        '
        Me.optSortByChar.AutoSize = True
        Me.optSortByChar.BackColor = System.Drawing.SystemColors.Control
        Me.optSortByChar.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSortByChar.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSortByChar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSortByChar.Location = New System.Drawing.Point(16, 384)
        Me.optSortByChar.Name = "optSortByChar"
        Me.optSortByChar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSortByChar.Size = New System.Drawing.Size(140, 18)
        Me.optSortByChar.TabIndex = 9
        Me.optSortByChar.Text = "Nach Zeichenc&ode§§§§"
        Me.optSortByChar.UseVisualStyleBackColor = False
        '
        'optSortByKey
        '
        Me.optSortByKey.AutoSize = True
        Me.optSortByKey.BackColor = System.Drawing.SystemColors.Control
        Me.optSortByKey.Checked = True
        Me.optSortByKey.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSortByKey.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optSortByKey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSortByKey.Location = New System.Drawing.Point(16, 368)
        Me.optSortByKey.Name = "optSortByKey"
        Me.optSortByKey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSortByKey.Size = New System.Drawing.Size(133, 18)
        Me.optSortByKey.TabIndex = 8
        Me.optSortByKey.TabStop = True
        Me.optSortByKey.Text = "Nach Tasten&code§§§§"
        Me.optSortByKey.UseVisualStyleBackColor = False
        '
        'pnlFilter
        '
        Me.pnlFilter.BackColor = System.Drawing.SystemColors.Control
        Me.pnlFilter.Controls.Add(Me.optNoFilter)
        Me.pnlFilter.Controls.Add(Me.optFilter)
        Me.pnlFilter.Controls.Add(Me.Label2)
        Me.pnlFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlFilter.Location = New System.Drawing.Point(200, 344)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlFilter.Size = New System.Drawing.Size(169, 65)
        Me.pnlFilter.TabIndex = 12
        '
        'optNoFilter
        '
        Me.optNoFilter.AutoSize = True
        Me.optNoFilter.BackColor = System.Drawing.SystemColors.Control
        Me.optNoFilter.Checked = True
        Me.optNoFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optNoFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optNoFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optNoFilter.Location = New System.Drawing.Point(0, 24)
        Me.optNoFilter.Name = "optNoFilter"
        Me.optNoFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optNoFilter.Size = New System.Drawing.Size(109, 18)
        Me.optNoFilter.TabIndex = 1
        Me.optNoFilter.TabStop = True
        Me.optNoFilter.Text = "Alle Z&eichen§§§§"
        Me.optNoFilter.UseVisualStyleBackColor = False
        '
        'optFilter
        '
        Me.optFilter.AutoSize = True
        Me.optFilter.BackColor = System.Drawing.SystemColors.Control
        Me.optFilter.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFilter.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optFilter.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFilter.Location = New System.Drawing.Point(0, 40)
        Me.optFilter.Name = "optFilter"
        Me.optFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFilter.Size = New System.Drawing.Size(160, 18)
        Me.optFilter.TabIndex = 2
        Me.optFilter.Text = "&Nur geänderte Zeichen§§§§"
        Me.optFilter.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(76, 14)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Anzeige§§§§"
        '
        'cboLang
        '
        Me.cboLang.BackColor = System.Drawing.SystemColors.Window
        Me.cboLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLang.FormattingEnabled = True
        Me.cboLang.Location = New System.Drawing.Point(248, 63)
        Me.cboLang.Name = "cboLang"
        Me.cboLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLang.Size = New System.Drawing.Size(113, 22)
        Me.cboLang.Sorted = True
        Me.cboLang.TabIndex = 5
        '
        'cboFont
        '
        Me.cboFont.BackColor = System.Drawing.SystemColors.Window
        Me.cboFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFont.FormattingEnabled = True
        Me.cboFont.Location = New System.Drawing.Point(248, 103)
        Me.cboFont.Name = "cboFont"
        Me.cboFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFont.Size = New System.Drawing.Size(113, 22)
        Me.cboFont.Sorted = True
        Me.cboFont.TabIndex = 9
        '
        'txtFont
        '
        Me.txtFont.AcceptsReturn = True
        Me.txtFont.BackColor = System.Drawing.SystemColors.Window
        Me.txtFont.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFont.Location = New System.Drawing.Point(32, 104)
        Me.txtFont.MaxLength = 0
        Me.txtFont.Name = "txtFont"
        Me.txtFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFont.Size = New System.Drawing.Size(209, 20)
        Me.txtFont.TabIndex = 7
        '
        'txtLang
        '
        Me.txtLang.AcceptsReturn = True
        Me.txtLang.BackColor = System.Drawing.SystemColors.Window
        Me.txtLang.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLang.Location = New System.Drawing.Point(32, 64)
        Me.txtLang.MaxLength = 0
        Me.txtLang.Name = "txtLang"
        Me.txtLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLang.Size = New System.Drawing.Size(209, 20)
        Me.txtLang.TabIndex = 3
        '
        'chkActive
        '
        Me.chkActive.AutoSize = True
        Me.chkActive.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkActive.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkActive.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkActive.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkActive.Location = New System.Drawing.Point(8, 8)
        Me.chkActive.Name = "chkActive"
        Me.chkActive.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkActive.Size = New System.Drawing.Size(213, 18)
        Me.chkActive.TabIndex = 0
        Me.chkActive.Text = "Schablone &verwenden. Name:§§§§"
        Me.chkActive.UseVisualStyleBackColor = False
        '
        'chkFont
        '
        Me.chkFont.AutoSize = True
        Me.chkFont.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkFont.Location = New System.Drawing.Point(8, 88)
        Me.chkFont.Name = "chkFont"
        Me.chkFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkFont.Size = New System.Drawing.Size(260, 18)
        Me.chkFont.TabIndex = 6
        Me.chkFont.Text = "Nur für folgende Zeichens&ätze verwenden:§§§§"
        Me.chkFont.UseVisualStyleBackColor = False
        '
        'chkLang
        '
        Me.chkLang.AutoSize = True
        Me.chkLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLang.Location = New System.Drawing.Point(8, 48)
        Me.chkLang.Name = "chkLang"
        Me.chkLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLang.Size = New System.Drawing.Size(241, 18)
        Me.chkLang.TabIndex = 2
        Me.chkLang.Text = "Nur für folgende &Sprachen verwenden:§§§§"
        Me.chkLang.UseVisualStyleBackColor = False
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(32, 24)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(329, 20)
        Me.txtName.TabIndex = 1
        '
        'lstTemp
        '
        Me.lstTemp.BackColor = System.Drawing.SystemColors.Window
        Me.lstTemp.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstTemp.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstTemp.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstTemp.FormattingEnabled = True
        Me.lstTemp.ItemHeight = 16
        Me.lstTemp.Location = New System.Drawing.Point(16, 32)
        Me.lstTemp.Name = "lstTemp"
        Me.lstTemp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstTemp.Size = New System.Drawing.Size(249, 116)
        Me.lstTemp.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(280, 424)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(89, 25)
        Me.cmdOK.TabIndex = 15
        Me.cmdOK.Text = "&OK§§§§"
        Me.cmdOK.UseVisualStyleBackColor = False
        Me.cmdOK.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(184, 424)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(89, 25)
        Me.cmdCancel.TabIndex = 14
        Me.cmdCancel.Text = "&Abbrechen§§§§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        Me.cmdCancel.Visible = False
        '
        'cmdClear
        '
        Me.cmdClear.BackColor = System.Drawing.SystemColors.Control
        Me.cmdClear.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdClear.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClear.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdClear.Location = New System.Drawing.Point(280, 120)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdClear.Size = New System.Drawing.Size(89, 25)
        Me.cmdClear.TabIndex = 5
        Me.cmdClear.Text = "&Löschen§§§§"
        Me.cmdClear.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(280, 32)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(89, 25)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Hin&zufügen§§§§"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'lblTest
        '
        Me.lblTest.AutoSize = True
        Me.lblTest.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblTest.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTest.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblTest.Location = New System.Drawing.Point(8, 128)
        Me.lblTest.Name = "lblTest"
        Me.lblTest.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTest.Size = New System.Drawing.Size(172, 14)
        Me.lblTest.TabIndex = 10
        Me.lblTest.Text = "Test&feld für diese Schablone:§§§§"
        '
        'lblSort
        '
        Me.lblSort.AutoSize = True
        Me.lblSort.BackColor = System.Drawing.SystemColors.Control
        Me.lblSort.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSort.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSort.Location = New System.Drawing.Point(16, 344)
        Me.lblSort.Name = "lblSort"
        Me.lblSort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSort.Size = New System.Drawing.Size(157, 14)
        Me.lblSort.TabIndex = 7
        Me.lblSort.Text = "Sortierung der Tabelle:§§§§"
        '
        'lblFont
        '
        Me.lblFont.AutoSize = True
        Me.lblFont.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFont.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFont.Location = New System.Drawing.Point(248, 88)
        Me.lblFont.Name = "lblFont"
        Me.lblFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFont.Size = New System.Drawing.Size(89, 14)
        Me.lblFont.TabIndex = 8
        Me.lblFont.Text = "Hinzuf&ügen:§§§§"
        '
        'lblLang
        '
        Me.lblLang.AutoSize = True
        Me.lblLang.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLang.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLang.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLang.Location = New System.Drawing.Point(248, 48)
        Me.lblLang.Name = "lblLang"
        Me.lblLang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLang.Size = New System.Drawing.Size(89, 14)
        Me.lblLang.TabIndex = 4
        Me.lblLang.Text = "&Hinzufügen:§§§§"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(163, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Tastaturschablonen:§§§§"
        '
        'pnlTemplate
        '
        Me.pnlTemplate.BackColor = System.Drawing.SystemColors.Highlight
        Me.pnlTemplate.Controls.Add(Me.txtText)
        Me.pnlTemplate.Controls.Add(Me.cboLang)
        Me.pnlTemplate.Controls.Add(Me.cboFont)
        Me.pnlTemplate.Controls.Add(Me.txtFont)
        Me.pnlTemplate.Controls.Add(Me.txtLang)
        Me.pnlTemplate.Controls.Add(Me.txtName)
        Me.pnlTemplate.Controls.Add(Me.lblFont)
        Me.pnlTemplate.Controls.Add(Me.lblLang)
        Me.pnlTemplate.Controls.Add(Me.chkActive)
        Me.pnlTemplate.Controls.Add(Me.chkFont)
        Me.pnlTemplate.Controls.Add(Me.chkLang)
        Me.pnlTemplate.Controls.Add(Me.lblTest)
        Me.pnlTemplate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.pnlTemplate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.pnlTemplate.Location = New System.Drawing.Point(8, 160)
        Me.pnlTemplate.Name = "pnlTemplate"
        Me.pnlTemplate.Size = New System.Drawing.Size(377, 177)
        Me.pnlTemplate.TabIndex = 6
        '
        'frmTemplate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(401, 461)
        Me.Controls.Add(Me.pnlTemplate)
        Me.Controls.Add(Me.chkShowCodes)
        Me.Controls.Add(Me.datTemp)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cboSort)
        Me.Controls.Add(Me.pnlFilter)
        Me.Controls.Add(Me.lstTemp)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdClear)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.optSortByABC)
        Me.Controls.Add(Me.optSortByChar)
        Me.Controls.Add(Me.optSortByKey)
        Me.Controls.Add(Me.lblSort)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTemplate"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.pnlFilter.ResumeLayout(False)
        Me.pnlFilter.PerformLayout()
        Me.pnlTemplate.ResumeLayout(False)
        Me.pnlTemplate.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlTemplate As System.Windows.Forms.Panel
#End Region 
End Class
