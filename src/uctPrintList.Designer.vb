<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPrintList
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdCalcPages As System.Windows.Forms.Button
    Public WithEvents cmdStandard As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdOutSimple As System.Windows.Forms.Button
    Public WithEvents cboElements As System.Windows.Forms.ComboBox
    Public WithEvents txtCont As System.Windows.Forms.TextBox
    Public WithEvents cboAlignment As System.Windows.Forms.ComboBox
    Public WithEvents picRow As System.Windows.Forms.PictureBox
    Public WithEvents cmdCalcPagesStop As System.Windows.Forms.Button
    Public WithEvents picDraft As System.Windows.Forms.PictureBox
    Public WithEvents lblColGapWidth As System.Windows.Forms.Label
    Public WithEvents lblCols_1 As System.Windows.Forms.Label
    Public WithEvents lblCols_2 As System.Windows.Forms.Label
    Public WithEvents lblCols_3 As System.Windows.Forms.Label
    Public WithEvents lblElemGapWidth As System.Windows.Forms.Label
    Public WithEvents lblFontSiz As System.Windows.Forms.Label
    Public WithEvents lblColsCapt As System.Windows.Forms.Label
    Public WithEvents lblGap As System.Windows.Forms.Label
    Public WithEvents chkLine As System.Windows.Forms.CheckBox
    Public WithEvents txtColGapWidth As System.Windows.Forms.TextBox
    Public WithEvents hsbColGapWidth As System.Windows.Forms.HScrollBar
    Public WithEvents picCols_1 As System.Windows.Forms.PictureBox
    Public WithEvents picCols_2 As System.Windows.Forms.PictureBox
    Public WithEvents picCols_3 As System.Windows.Forms.PictureBox
    Public WithEvents txtElemGapWidth As System.Windows.Forms.TextBox
    Public WithEvents hsbElemGapWidth As System.Windows.Forms.HScrollBar
    Public WithEvents txtFirstNum As System.Windows.Forms.TextBox
    Public WithEvents txtParaFact As System.Windows.Forms.TextBox
    Public WithEvents txtRowDist As System.Windows.Forms.TextBox
    Public WithEvents txtBrdLeft As System.Windows.Forms.TextBox
    Public WithEvents txtBrdBottom As System.Windows.Forms.TextBox
    Public WithEvents txtBrdTop As System.Windows.Forms.TextBox
    Public WithEvents txtBrdRight As System.Windows.Forms.TextBox
    Public WithEvents lblDist As System.Windows.Forms.Label
    Public WithEvents lblBrd As System.Windows.Forms.Label
    Public WithEvents lblFirstNum As System.Windows.Forms.Label
    Public WithEvents lblRowDist As System.Windows.Forms.Label
    Public WithEvents lblBrdLeft As System.Windows.Forms.Label
    Public WithEvents lblBrdRight As System.Windows.Forms.Label
    Public WithEvents lblBrdTop As System.Windows.Forms.Label
    Public WithEvents lblBrdBottom As System.Windows.Forms.Label
    Public WithEvents lblParaFact As System.Windows.Forms.Label
    Public WithEvents tabPrintList As System.Windows.Forms.TabControl
    Public WithEvents cmdDel As System.Windows.Forms.Button
    Public WithEvents lblRowWidth As System.Windows.Forms.Label
    Public WithEvents lblOutSimple As System.Windows.Forms.Label
    Public WithEvents lblElemCapt As System.Windows.Forms.Label
    Public WithEvents lblElemWidth As System.Windows.Forms.Label
    Public WithEvents lblRowCapt As System.Windows.Forms.Label
    Public WithEvents lblCalcPages As System.Windows.Forms.Label
    Public WithEvents tpgCols As System.Windows.Forms.TabPage
    Public WithEvents tpgBrd As System.Windows.Forms.TabPage
    Friend WithEvents dudFontSize As System.Windows.Forms.DomainUpDown
    Friend WithEvents lblElemGapWidthUnit As System.Windows.Forms.Label
    Friend WithEvents lblColGapWidthUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdLeftUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdBottomUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdTopUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdRightUnit As System.Windows.Forms.Label
    Friend WithEvents lblRowDistUnit As System.Windows.Forms.Label
    Public WithEvents lblElemWidthInfo As System.Windows.Forms.Label
    Public WithEvents chkAdjustPhrYPos As System.Windows.Forms.CheckBox
    'HINWEIS: Die folgende Prozedur wird vom Windows Form-Designer benötigt.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Nicht mit dem Code-Editor bearbeiten.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdCalcPages = New System.Windows.Forms.Button
		Me.cmdStandard = New System.Windows.Forms.Button
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.cmdDel = New System.Windows.Forms.Button
		Me.cmdOutSimple = New System.Windows.Forms.Button
		Me.cboElements = New System.Windows.Forms.ComboBox
		Me.txtCont = New System.Windows.Forms.TextBox
		Me.cboAlignment = New System.Windows.Forms.ComboBox
		Me.picRow = New System.Windows.Forms.PictureBox
		Me.cmdCalcPagesStop = New System.Windows.Forms.Button
		Me.picDraft = New System.Windows.Forms.PictureBox
		Me.tabPrintList = New System.Windows.Forms.TabControl
		Me.tpgCols = New System.Windows.Forms.TabPage
		Me.dudFontSize = New System.Windows.Forms.DomainUpDown
		Me.hsbColGapWidth = New System.Windows.Forms.HScrollBar
		Me.hsbElemGapWidth = New System.Windows.Forms.HScrollBar
		Me.lblColGapWidthUnit = New System.Windows.Forms.Label
		Me.lblElemGapWidthUnit = New System.Windows.Forms.Label
		Me.txtColGapWidth = New System.Windows.Forms.TextBox
		Me.txtElemGapWidth = New System.Windows.Forms.TextBox
		Me.lblCols_3 = New System.Windows.Forms.Label
		Me.lblCols_2 = New System.Windows.Forms.Label
		Me.lblCols_1 = New System.Windows.Forms.Label
		Me.lblElemWidthInfo = New System.Windows.Forms.Label
		Me.lblColGapWidth = New System.Windows.Forms.Label
		Me.lblElemGapWidth = New System.Windows.Forms.Label
		Me.lblFontSiz = New System.Windows.Forms.Label
		Me.lblColsCapt = New System.Windows.Forms.Label
		Me.lblGap = New System.Windows.Forms.Label
		Me.chkLine = New System.Windows.Forms.CheckBox
		Me.picCols_1 = New System.Windows.Forms.PictureBox
		Me.picCols_2 = New System.Windows.Forms.PictureBox
		Me.picCols_3 = New System.Windows.Forms.PictureBox
		Me.tpgBrd = New System.Windows.Forms.TabPage
		Me.chkAdjustPhrYPos = New System.Windows.Forms.CheckBox
		Me.lblRowDistUnit = New System.Windows.Forms.Label
		Me.txtFirstNum = New System.Windows.Forms.TextBox
		Me.txtParaFact = New System.Windows.Forms.TextBox
		Me.txtRowDist = New System.Windows.Forms.TextBox
		Me.lblBrdBottomUnit = New System.Windows.Forms.Label
		Me.lblBrdTopUnit = New System.Windows.Forms.Label
		Me.lblDist = New System.Windows.Forms.Label
		Me.lblBrd = New System.Windows.Forms.Label
		Me.lblFirstNum = New System.Windows.Forms.Label
		Me.lblRowDist = New System.Windows.Forms.Label
		Me.lblParaFact = New System.Windows.Forms.Label
		Me.txtBrdBottom = New System.Windows.Forms.TextBox
		Me.txtBrdTop = New System.Windows.Forms.TextBox
		Me.lblBrdTop = New System.Windows.Forms.Label
		Me.lblBrdBottom = New System.Windows.Forms.Label
		Me.lblBrdRightUnit = New System.Windows.Forms.Label
		Me.lblBrdLeftUnit = New System.Windows.Forms.Label
		Me.txtBrdLeft = New System.Windows.Forms.TextBox
		Me.txtBrdRight = New System.Windows.Forms.TextBox
		Me.lblBrdLeft = New System.Windows.Forms.Label
		Me.lblBrdRight = New System.Windows.Forms.Label
		Me.lblRowWidth = New System.Windows.Forms.Label
		Me.lblOutSimple = New System.Windows.Forms.Label
		Me.lblElemCapt = New System.Windows.Forms.Label
		Me.lblElemWidth = New System.Windows.Forms.Label
		Me.lblRowCapt = New System.Windows.Forms.Label
		Me.lblCalcPages = New System.Windows.Forms.Label
		Me.pnlElem = New System.Windows.Forms.Panel
		CType(Me.picRow, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picDraft, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabPrintList.SuspendLayout()
		Me.tpgCols.SuspendLayout()
		CType(Me.picCols_1, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picCols_2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.picCols_3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tpgBrd.SuspendLayout()
		Me.pnlElem.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdCalcPages
		'
		Me.cmdCalcPages.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCalcPages.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCalcPages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCalcPages.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCalcPages.Location = New System.Drawing.Point(340, 380)
		Me.cmdCalcPages.Name = "cmdCalcPages"
		Me.cmdCalcPages.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCalcPages.Size = New System.Drawing.Size(152, 25)
		Me.cmdCalcPages.TabIndex = 8
		Me.cmdCalcPages.Text = "Seiten&zahl berechnen§02938§"
		Me.ToolTip1.SetToolTip(Me.cmdCalcPages, "Anzahl der Seiten berechnen§02939§")
		Me.cmdCalcPages.UseVisualStyleBackColor = False
		'
		'cmdStandard
		'
		Me.cmdStandard.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStandard.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStandard.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStandard.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStandard.Location = New System.Drawing.Point(340, 404)
		Me.cmdStandard.Name = "cmdStandard"
		Me.cmdStandard.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStandard.Size = New System.Drawing.Size(153, 25)
		Me.cmdStandard.TabIndex = 66
		Me.cmdStandard.Text = "Standardeinstellungen§02940§"
		Me.ToolTip1.SetToolTip(Me.cmdStandard, "Standardeinstellungen setzen§02941§")
		Me.cmdStandard.UseVisualStyleBackColor = False
		'
		'cmdAdd
		'
		Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
		Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdd.Location = New System.Drawing.Point(344, 6)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdd.Size = New System.Drawing.Size(48, 21)
		Me.cmdAdd.TabIndex = 4
		Me.cmdAdd.Text = "Te&ilen§02942§"
		Me.ToolTip1.SetToolTip(Me.cmdAdd, "Fügt in der (Muster-)Zeile ein weiteres Element hinzu, indem das aktuell ausgewä" & _
				"hlte Element in zwei Elemente geteilt wird§02943§")
		Me.cmdAdd.UseVisualStyleBackColor = False
		'
		'cmdDel
		'
		Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdDel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdDel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDel.Location = New System.Drawing.Point(284, 6)
		Me.cmdDel.Name = "cmdDel"
		Me.cmdDel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDel.Size = New System.Drawing.Size(60, 21)
		Me.cmdDel.TabIndex = 3
		Me.cmdDel.Text = "L&öschen§02944§"
		Me.ToolTip1.SetToolTip(Me.cmdDel, "Löscht das Element, das in der (Muster-)Zeile gerade ausgewählt ist§02945§")
		Me.cmdDel.UseVisualStyleBackColor = False
		Me.cmdDel.Visible = False
		'
		'cmdOutSimple
		'
		Me.cmdOutSimple.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOutSimple.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOutSimple.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOutSimple.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOutSimple.Location = New System.Drawing.Point(380, 116)
		Me.cmdOutSimple.Name = "cmdOutSimple"
		Me.cmdOutSimple.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOutSimple.Size = New System.Drawing.Size(113, 21)
		Me.cmdOutSimple.TabIndex = 6
		Me.cmdOutSimple.Text = "Format &ändern§02946§"
		Me.cmdOutSimple.UseVisualStyleBackColor = False
		'
		'cboElements
		'
		Me.cboElements.BackColor = System.Drawing.SystemColors.Window
		Me.cboElements.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboElements.DropDownHeight = 240
		Me.cboElements.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboElements.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboElements.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboElements.FormattingEnabled = True
		Me.cboElements.IntegralHeight = False
		Me.cboElements.Location = New System.Drawing.Point(8, 6)
		Me.cboElements.Name = "cboElements"
		Me.cboElements.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboElements.Size = New System.Drawing.Size(92, 22)
		Me.cboElements.TabIndex = 0
		'
		'txtCont
		'
		Me.txtCont.AcceptsReturn = True
		Me.txtCont.BackColor = System.Drawing.SystemColors.Window
		Me.txtCont.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCont.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCont.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCont.HideSelection = False
		Me.txtCont.Location = New System.Drawing.Point(104, 6)
		Me.txtCont.MaxLength = 0
		Me.txtCont.Name = "txtCont"
		Me.txtCont.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCont.Size = New System.Drawing.Size(84, 20)
		Me.txtCont.TabIndex = 1
		'
		'cboAlignment
		'
		Me.cboAlignment.BackColor = System.Drawing.SystemColors.Window
		Me.cboAlignment.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboAlignment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboAlignment.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboAlignment.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboAlignment.FormattingEnabled = True
		Me.cboAlignment.Location = New System.Drawing.Point(192, 6)
		Me.cboAlignment.Name = "cboAlignment"
		Me.cboAlignment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboAlignment.Size = New System.Drawing.Size(88, 22)
		Me.cboAlignment.TabIndex = 2
		'
		'picRow
		'
		Me.picRow.BackColor = System.Drawing.SystemColors.Window
		Me.picRow.Cursor = System.Windows.Forms.Cursors.Default
		Me.picRow.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picRow.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picRow.Location = New System.Drawing.Point(92, 12)
		Me.picRow.Name = "picRow"
		Me.picRow.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picRow.Size = New System.Drawing.Size(400, 29)
		Me.picRow.TabIndex = 2
		Me.picRow.TabStop = False
		'
		'cmdCalcPagesStop
		'
		Me.cmdCalcPagesStop.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCalcPagesStop.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCalcPagesStop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCalcPagesStop.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCalcPagesStop.Location = New System.Drawing.Point(340, 404)
		Me.cmdCalcPagesStop.Name = "cmdCalcPagesStop"
		Me.cmdCalcPagesStop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCalcPagesStop.Size = New System.Drawing.Size(152, 25)
		Me.cmdCalcPagesStop.TabIndex = 9
		Me.cmdCalcPagesStop.Text = "Berechnung anhalten§02947§"
		Me.cmdCalcPagesStop.UseVisualStyleBackColor = False
		Me.cmdCalcPagesStop.Visible = False
		'
		'picDraft
		'
		Me.picDraft.BackColor = System.Drawing.SystemColors.Window
		Me.picDraft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picDraft.Cursor = System.Windows.Forms.Cursors.Default
		Me.picDraft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picDraft.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picDraft.Location = New System.Drawing.Point(340, 148)
		Me.picDraft.Name = "picDraft"
		Me.picDraft.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picDraft.Size = New System.Drawing.Size(152, 217)
		Me.picDraft.TabIndex = 62
		Me.picDraft.TabStop = False
		'
		'tabPrintList
		'
		Me.tabPrintList.Controls.Add(Me.tpgCols)
		Me.tabPrintList.Controls.Add(Me.tpgBrd)
		Me.tabPrintList.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabPrintList.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabPrintList.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabPrintList.Location = New System.Drawing.Point(12, 124)
		Me.tabPrintList.Name = "tabPrintList"
		Me.tabPrintList.SelectedIndex = 1
		Me.tabPrintList.Size = New System.Drawing.Size(304, 304)
		Me.tabPrintList.TabIndex = 7
		'
		'tpgCols
		'
		Me.tpgCols.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgCols.Controls.Add(Me.dudFontSize)
		Me.tpgCols.Controls.Add(Me.hsbColGapWidth)
		Me.tpgCols.Controls.Add(Me.hsbElemGapWidth)
		Me.tpgCols.Controls.Add(Me.lblColGapWidthUnit)
		Me.tpgCols.Controls.Add(Me.lblElemGapWidthUnit)
		Me.tpgCols.Controls.Add(Me.txtColGapWidth)
		Me.tpgCols.Controls.Add(Me.txtElemGapWidth)
		Me.tpgCols.Controls.Add(Me.lblCols_3)
		Me.tpgCols.Controls.Add(Me.lblCols_2)
		Me.tpgCols.Controls.Add(Me.lblCols_1)
		Me.tpgCols.Controls.Add(Me.lblElemWidthInfo)
		Me.tpgCols.Controls.Add(Me.lblColGapWidth)
		Me.tpgCols.Controls.Add(Me.lblElemGapWidth)
		Me.tpgCols.Controls.Add(Me.lblFontSiz)
		Me.tpgCols.Controls.Add(Me.lblColsCapt)
		Me.tpgCols.Controls.Add(Me.lblGap)
		Me.tpgCols.Controls.Add(Me.chkLine)
		Me.tpgCols.Controls.Add(Me.picCols_1)
		Me.tpgCols.Controls.Add(Me.picCols_2)
		Me.tpgCols.Controls.Add(Me.picCols_3)
		Me.tpgCols.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgCols.Location = New System.Drawing.Point(4, 22)
		Me.tpgCols.Name = "tpgCols"
		Me.tpgCols.Size = New System.Drawing.Size(296, 278)
		Me.tpgCols.TabIndex = 1
		Me.tpgCols.Text = "&Kolumnen§02948§"
		'
		'dudFontSize
		'
		Me.dudFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.dudFontSize.Location = New System.Drawing.Point(112, 250)
		Me.dudFontSize.Name = "dudFontSize"
		Me.dudFontSize.Size = New System.Drawing.Size(56, 20)
		Me.dudFontSize.TabIndex = 16
		Me.dudFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'hsbColGapWidth
		'
		Me.hsbColGapWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.hsbColGapWidth.LargeChange = 1
		Me.hsbColGapWidth.Location = New System.Drawing.Point(176, 188)
		Me.hsbColGapWidth.Name = "hsbColGapWidth"
		Me.hsbColGapWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hsbColGapWidth.Size = New System.Drawing.Size(97, 17)
		Me.hsbColGapWidth.TabIndex = 13
		Me.hsbColGapWidth.TabStop = True
		Me.hsbColGapWidth.Value = 10
		Me.hsbColGapWidth.Visible = False
		'
		'hsbElemGapWidth
		'
		Me.hsbElemGapWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.hsbElemGapWidth.LargeChange = 1
		Me.hsbElemGapWidth.Location = New System.Drawing.Point(176, 164)
		Me.hsbElemGapWidth.Name = "hsbElemGapWidth"
		Me.hsbElemGapWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.hsbElemGapWidth.Size = New System.Drawing.Size(97, 17)
		Me.hsbElemGapWidth.TabIndex = 9
		Me.hsbElemGapWidth.TabStop = True
		Me.hsbElemGapWidth.Value = 5
		'
		'lblColGapWidthUnit
		'
		Me.lblColGapWidthUnit.AutoSize = True
		Me.lblColGapWidthUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblColGapWidthUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColGapWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblColGapWidthUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblColGapWidthUnit.Location = New System.Drawing.Point(146, 191)
		Me.lblColGapWidthUnit.Name = "lblColGapWidthUnit"
		Me.lblColGapWidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColGapWidthUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblColGapWidthUnit.TabIndex = 12
		Me.lblColGapWidthUnit.Text = "cm§02950§"
		Me.lblColGapWidthUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblElemGapWidthUnit
		'
		Me.lblElemGapWidthUnit.AutoSize = True
		Me.lblElemGapWidthUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblElemGapWidthUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblElemGapWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblElemGapWidthUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblElemGapWidthUnit.Location = New System.Drawing.Point(146, 167)
		Me.lblElemGapWidthUnit.Name = "lblElemGapWidthUnit"
		Me.lblElemGapWidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblElemGapWidthUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblElemGapWidthUnit.TabIndex = 8
		Me.lblElemGapWidthUnit.Text = "cm§02951§"
		Me.lblElemGapWidthUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'txtColGapWidth
		'
		Me.txtColGapWidth.AcceptsReturn = True
		Me.txtColGapWidth.BackColor = System.Drawing.SystemColors.Window
		Me.txtColGapWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtColGapWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtColGapWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtColGapWidth.Location = New System.Drawing.Point(112, 188)
		Me.txtColGapWidth.MaxLength = 0
		Me.txtColGapWidth.Name = "txtColGapWidth"
		Me.txtColGapWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtColGapWidth.Size = New System.Drawing.Size(32, 20)
		Me.txtColGapWidth.TabIndex = 11
		Me.txtColGapWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.txtColGapWidth.Visible = False
		'
		'txtElemGapWidth
		'
		Me.txtElemGapWidth.AcceptsReturn = True
		Me.txtElemGapWidth.BackColor = System.Drawing.SystemColors.Window
		Me.txtElemGapWidth.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtElemGapWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtElemGapWidth.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtElemGapWidth.Location = New System.Drawing.Point(112, 164)
		Me.txtElemGapWidth.MaxLength = 0
		Me.txtElemGapWidth.Name = "txtElemGapWidth"
		Me.txtElemGapWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtElemGapWidth.Size = New System.Drawing.Size(32, 20)
		Me.txtElemGapWidth.TabIndex = 7
		Me.txtElemGapWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblCols_3
		'
		Me.lblCols_3.AutoSize = True
		Me.lblCols_3.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCols_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCols_3.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblCols_3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCols_3.Location = New System.Drawing.Point(224, 18)
		Me.lblCols_3.Name = "lblCols_3"
		Me.lblCols_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCols_3.Size = New System.Drawing.Size(134, 14)
		Me.lblCols_3.TabIndex = 3
		Me.lblCols_3.Text = "Drei {{Kolumnen}}§02955§"
		Me.lblCols_3.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblCols_2
		'
		Me.lblCols_2.AutoSize = True
		Me.lblCols_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCols_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCols_2.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblCols_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCols_2.Location = New System.Drawing.Point(168, 18)
		Me.lblCols_2.Name = "lblCols_2"
		Me.lblCols_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCols_2.Size = New System.Drawing.Size(140, 14)
		Me.lblCols_2.TabIndex = 2
		Me.lblCols_2.Text = "Zwei {{Kolumnen}}§02954§"
		Me.lblCols_2.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblCols_1
		'
		Me.lblCols_1.AutoSize = True
		Me.lblCols_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCols_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCols_1.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblCols_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCols_1.Location = New System.Drawing.Point(112, 18)
		Me.lblCols_1.Name = "lblCols_1"
		Me.lblCols_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCols_1.Size = New System.Drawing.Size(129, 14)
		Me.lblCols_1.TabIndex = 1
		Me.lblCols_1.Text = "Eine {{Kolumne}}§02953§"
		Me.lblCols_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblElemWidthInfo
		'
		Me.lblElemWidthInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblElemWidthInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblElemWidthInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblElemWidthInfo.Location = New System.Drawing.Point(16, 215)
		Me.lblElemWidthInfo.Name = "lblElemWidthInfo"
		Me.lblElemWidthInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblElemWidthInfo.Size = New System.Drawing.Size(276, 32)
		Me.lblElemWidthInfo.TabIndex = 14
		Me.lblElemWidthInfo.Text = "Hinweis: Die Breite der einzelnen Elemente können Sie oben in der Muster-Zeile mi" & _
		"t der Maus verändern!§02949§"
		'
		'lblColGapWidth
		'
		Me.lblColGapWidth.AutoSize = True
		Me.lblColGapWidth.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblColGapWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColGapWidth.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblColGapWidth.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblColGapWidth.Location = New System.Drawing.Point(16, 191)
		Me.lblColGapWidth.Name = "lblColGapWidth"
		Me.lblColGapWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColGapWidth.Size = New System.Drawing.Size(99, 14)
		Me.lblColGapWidth.TabIndex = 10
		Me.lblColGapWidth.Text = "Kol&umnen:§02952§"
		Me.lblColGapWidth.Visible = False
		'
		'lblElemGapWidth
		'
		Me.lblElemGapWidth.AutoSize = True
		Me.lblElemGapWidth.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblElemGapWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblElemGapWidth.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblElemGapWidth.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblElemGapWidth.Location = New System.Drawing.Point(16, 167)
		Me.lblElemGapWidth.Name = "lblElemGapWidth"
		Me.lblElemGapWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblElemGapWidth.Size = New System.Drawing.Size(218, 14)
		Me.lblElemGapWidth.TabIndex = 6
		Me.lblElemGapWidth.Text = "{{Abstände zwischen}} Ele&menten:§02956§"
		'
		'lblFontSiz
		'
		Me.lblFontSiz.AutoSize = True
		Me.lblFontSiz.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFontSiz.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFontSiz.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblFontSiz.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFontSiz.Location = New System.Drawing.Point(16, 252)
		Me.lblFontSiz.Name = "lblFontSiz"
		Me.lblFontSiz.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFontSiz.Size = New System.Drawing.Size(113, 14)
		Me.lblFontSiz.TabIndex = 15
		Me.lblFontSiz.Text = "S&chriftgröße:§02957§"
		'
		'lblColsCapt
		'
		Me.lblColsCapt.AutoSize = True
		Me.lblColsCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblColsCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColsCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblColsCapt.Location = New System.Drawing.Point(16, 16)
		Me.lblColsCapt.Name = "lblColsCapt"
		Me.lblColsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColsCapt.Size = New System.Drawing.Size(272, 16)
		Me.lblColsCapt.TabIndex = 0
		Me.lblColsCapt.Text = "{{Abstände zwischen}} Kolumnen:§02958§"
		'
		'lblGap
		'
		Me.lblGap.AutoSize = True
		Me.lblGap.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblGap.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGap.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGap.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblGap.Location = New System.Drawing.Point(16, 140)
		Me.lblGap.Name = "lblGap"
		Me.lblGap.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGap.Size = New System.Drawing.Size(364, 16)
		Me.lblGap.TabIndex = 5
		Me.lblGap.Text = "Abstände zwischen ... {{Elementen / Kolumnen}}§02959§"
		'
		'chkLine
		'
		Me.chkLine.AutoSize = True
		Me.chkLine.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkLine.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkLine.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.chkLine.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkLine.Location = New System.Drawing.Point(112, 112)
		Me.chkLine.Name = "chkLine"
		Me.chkLine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkLine.Size = New System.Drawing.Size(172, 18)
		Me.chkLine.TabIndex = 4
		Me.chkLine.Text = "Senkrechte Trenn&linie§02960§"
		Me.chkLine.UseVisualStyleBackColor = False
		Me.chkLine.Visible = False
		'
		'picCols_1
		'
		Me.picCols_1.BackColor = System.Drawing.SystemColors.Window
		Me.picCols_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picCols_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.picCols_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picCols_1.ForeColor = System.Drawing.Color.Black
		Me.picCols_1.Location = New System.Drawing.Point(112, 40)
		Me.picCols_1.Name = "picCols_1"
		Me.picCols_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picCols_1.Size = New System.Drawing.Size(49, 66)
		Me.picCols_1.TabIndex = 22
		Me.picCols_1.TabStop = False
		'
		'picCols_2
		'
		Me.picCols_2.BackColor = System.Drawing.SystemColors.Window
		Me.picCols_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picCols_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.picCols_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picCols_2.ForeColor = System.Drawing.Color.Black
		Me.picCols_2.Location = New System.Drawing.Point(168, 40)
		Me.picCols_2.Name = "picCols_2"
		Me.picCols_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picCols_2.Size = New System.Drawing.Size(49, 66)
		Me.picCols_2.TabIndex = 24
		Me.picCols_2.TabStop = False
		'
		'picCols_3
		'
		Me.picCols_3.BackColor = System.Drawing.SystemColors.Window
		Me.picCols_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.picCols_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.picCols_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picCols_3.ForeColor = System.Drawing.Color.Black
		Me.picCols_3.Location = New System.Drawing.Point(224, 40)
		Me.picCols_3.Name = "picCols_3"
		Me.picCols_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picCols_3.Size = New System.Drawing.Size(49, 66)
		Me.picCols_3.TabIndex = 26
		Me.picCols_3.TabStop = False
		'
		'tpgBrd
		'
		Me.tpgBrd.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgBrd.Controls.Add(Me.chkAdjustPhrYPos)
		Me.tpgBrd.Controls.Add(Me.lblRowDistUnit)
		Me.tpgBrd.Controls.Add(Me.txtFirstNum)
		Me.tpgBrd.Controls.Add(Me.txtParaFact)
		Me.tpgBrd.Controls.Add(Me.txtRowDist)
		Me.tpgBrd.Controls.Add(Me.lblBrdBottomUnit)
		Me.tpgBrd.Controls.Add(Me.lblBrdTopUnit)
		Me.tpgBrd.Controls.Add(Me.lblDist)
		Me.tpgBrd.Controls.Add(Me.lblBrd)
		Me.tpgBrd.Controls.Add(Me.lblFirstNum)
		Me.tpgBrd.Controls.Add(Me.lblRowDist)
		Me.tpgBrd.Controls.Add(Me.lblParaFact)
		Me.tpgBrd.Controls.Add(Me.txtBrdBottom)
		Me.tpgBrd.Controls.Add(Me.txtBrdTop)
		Me.tpgBrd.Controls.Add(Me.lblBrdTop)
		Me.tpgBrd.Controls.Add(Me.lblBrdBottom)
		Me.tpgBrd.Controls.Add(Me.lblBrdRightUnit)
		Me.tpgBrd.Controls.Add(Me.lblBrdLeftUnit)
		Me.tpgBrd.Controls.Add(Me.txtBrdLeft)
		Me.tpgBrd.Controls.Add(Me.txtBrdRight)
		Me.tpgBrd.Controls.Add(Me.lblBrdLeft)
		Me.tpgBrd.Controls.Add(Me.lblBrdRight)
		Me.tpgBrd.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgBrd.Location = New System.Drawing.Point(4, 22)
		Me.tpgBrd.Name = "tpgBrd"
		Me.tpgBrd.Size = New System.Drawing.Size(296, 278)
		Me.tpgBrd.TabIndex = 2
		Me.tpgBrd.Text = "&Sonstiges§02961§"
		'
		'chkAdjustPhrYPos
		'
		Me.chkAdjustPhrYPos.AutoSize = True
		Me.chkAdjustPhrYPos.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkAdjustPhrYPos.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkAdjustPhrYPos.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.chkAdjustPhrYPos.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkAdjustPhrYPos.Location = New System.Drawing.Point(16, 244)
		Me.chkAdjustPhrYPos.Name = "chkAdjustPhrYPos"
		Me.chkAdjustPhrYPos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkAdjustPhrYPos.Size = New System.Drawing.Size(262, 18)
		Me.chkAdjustPhrYPos.TabIndex = 21
		Me.chkAdjustPhrYPos.Text = "Beispielsätze auf gleicher Höhe drucken§06476§"
		Me.chkAdjustPhrYPos.UseVisualStyleBackColor = False
		'
		'lblRowDistUnit
		'
		Me.lblRowDistUnit.AutoSize = True
		Me.lblRowDistUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblRowDistUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRowDistUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblRowDistUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblRowDistUnit.Location = New System.Drawing.Point(250, 144)
		Me.lblRowDistUnit.Name = "lblRowDistUnit"
		Me.lblRowDistUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRowDistUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblRowDistUnit.TabIndex = 16
		Me.lblRowDistUnit.Text = "cm§02962§"
		Me.lblRowDistUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'txtFirstNum
		'
		Me.txtFirstNum.AcceptsReturn = True
		Me.txtFirstNum.BackColor = System.Drawing.SystemColors.Window
		Me.txtFirstNum.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFirstNum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFirstNum.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFirstNum.Location = New System.Drawing.Point(216, 217)
		Me.txtFirstNum.MaxLength = 0
		Me.txtFirstNum.Name = "txtFirstNum"
		Me.txtFirstNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFirstNum.Size = New System.Drawing.Size(57, 20)
		Me.txtFirstNum.TabIndex = 20
		Me.txtFirstNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtParaFact
		'
		Me.txtParaFact.AcceptsReturn = True
		Me.txtParaFact.BackColor = System.Drawing.SystemColors.Window
		Me.txtParaFact.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtParaFact.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtParaFact.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtParaFact.Location = New System.Drawing.Point(216, 165)
		Me.txtParaFact.MaxLength = 0
		Me.txtParaFact.Name = "txtParaFact"
		Me.txtParaFact.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtParaFact.Size = New System.Drawing.Size(57, 20)
		Me.txtParaFact.TabIndex = 18
		Me.txtParaFact.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtRowDist
		'
		Me.txtRowDist.AcceptsReturn = True
		Me.txtRowDist.BackColor = System.Drawing.SystemColors.Window
		Me.txtRowDist.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRowDist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRowDist.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRowDist.Location = New System.Drawing.Point(216, 141)
		Me.txtRowDist.MaxLength = 0
		Me.txtRowDist.Name = "txtRowDist"
		Me.txtRowDist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRowDist.Size = New System.Drawing.Size(32, 20)
		Me.txtRowDist.TabIndex = 15
		Me.txtRowDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblBrdBottomUnit
		'
		Me.lblBrdBottomUnit.AutoSize = True
		Me.lblBrdBottomUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdBottomUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdBottomUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdBottomUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdBottomUnit.Location = New System.Drawing.Point(242, 72)
		Me.lblBrdBottomUnit.Name = "lblBrdBottomUnit"
		Me.lblBrdBottomUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdBottomUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblBrdBottomUnit.TabIndex = 12
		Me.lblBrdBottomUnit.Text = "cm§02963§"
		Me.lblBrdBottomUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblBrdTopUnit
		'
		Me.lblBrdTopUnit.AutoSize = True
		Me.lblBrdTopUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdTopUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdTopUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdTopUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdTopUnit.Location = New System.Drawing.Point(242, 48)
		Me.lblBrdTopUnit.Name = "lblBrdTopUnit"
		Me.lblBrdTopUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdTopUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblBrdTopUnit.TabIndex = 9
		Me.lblBrdTopUnit.Text = "cm§02964§"
		Me.lblBrdTopUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblDist
		'
		Me.lblDist.AutoSize = True
		Me.lblDist.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblDist.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDist.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDist.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblDist.Location = New System.Drawing.Point(16, 112)
		Me.lblDist.Name = "lblDist"
		Me.lblDist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDist.Size = New System.Drawing.Size(154, 16)
		Me.lblDist.TabIndex = 13
		Me.lblDist.Text = "Zeilenabstände§02967§"
		'
		'lblBrd
		'
		Me.lblBrd.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrd.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblBrd.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrd.Location = New System.Drawing.Point(16, 16)
		Me.lblBrd.Name = "lblBrd"
		Me.lblBrd.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrd.Size = New System.Drawing.Size(113, 17)
		Me.lblBrd.TabIndex = 0
		Me.lblBrd.Text = "Druckränder§02968§"
		'
		'lblFirstNum
		'
		Me.lblFirstNum.AutoSize = True
		Me.lblFirstNum.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFirstNum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFirstNum.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblFirstNum.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFirstNum.Location = New System.Drawing.Point(16, 220)
		Me.lblFirstNum.Name = "lblFirstNum"
		Me.lblFirstNum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFirstNum.Size = New System.Drawing.Size(184, 14)
		Me.lblFirstNum.TabIndex = 19
		Me.lblFirstNum.Text = "&Nummerierung beginnen mit:§02969§"
		'
		'lblRowDist
		'
		Me.lblRowDist.AutoSize = True
		Me.lblRowDist.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblRowDist.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRowDist.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblRowDist.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblRowDist.Location = New System.Drawing.Point(16, 144)
		Me.lblRowDist.Name = "lblRowDist"
		Me.lblRowDist.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRowDist.Size = New System.Drawing.Size(316, 14)
		Me.lblRowDist.TabIndex = 14
		Me.lblRowDist.Text = "{{Zeilenabstände}} Zwis&chen V+einträgen (zusätzlich):§02970§"
		'
		'lblParaFact
		'
		Me.lblParaFact.AutoSize = True
		Me.lblParaFact.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblParaFact.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblParaFact.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblParaFact.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblParaFact.Location = New System.Drawing.Point(16, 168)
		Me.lblParaFact.Name = "lblParaFact"
		Me.lblParaFact.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblParaFact.Size = New System.Drawing.Size(313, 14)
		Me.lblParaFact.TabIndex = 17
		Me.lblParaFact.Text = "{{Zeilenabstände}} Innerhalb von V+einträgen (&Faktor):§02975§"
		'
		'txtBrdBottom
		'
		Me.txtBrdBottom.AcceptsReturn = True
		Me.txtBrdBottom.BackColor = System.Drawing.SystemColors.Window
		Me.txtBrdBottom.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBrdBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBrdBottom.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBrdBottom.Location = New System.Drawing.Point(208, 69)
		Me.txtBrdBottom.MaxLength = 0
		Me.txtBrdBottom.Name = "txtBrdBottom"
		Me.txtBrdBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBrdBottom.Size = New System.Drawing.Size(32, 20)
		Me.txtBrdBottom.TabIndex = 11
		Me.txtBrdBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtBrdTop
		'
		Me.txtBrdTop.AcceptsReturn = True
		Me.txtBrdTop.BackColor = System.Drawing.SystemColors.Window
		Me.txtBrdTop.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBrdTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBrdTop.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBrdTop.Location = New System.Drawing.Point(208, 45)
		Me.txtBrdTop.MaxLength = 0
		Me.txtBrdTop.Name = "txtBrdTop"
		Me.txtBrdTop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBrdTop.Size = New System.Drawing.Size(32, 20)
		Me.txtBrdTop.TabIndex = 8
		Me.txtBrdTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblBrdTop
		'
		Me.lblBrdTop.AutoSize = True
		Me.lblBrdTop.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdTop.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdTop.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdTop.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdTop.Location = New System.Drawing.Point(152, 48)
		Me.lblBrdTop.Name = "lblBrdTop"
		Me.lblBrdTop.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdTop.Size = New System.Drawing.Size(160, 14)
		Me.lblBrdTop.TabIndex = 7
		Me.lblBrdTop.Text = "{{Druckränder:}} &Oben:§02973§"
		'
		'lblBrdBottom
		'
		Me.lblBrdBottom.AutoSize = True
		Me.lblBrdBottom.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdBottom.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdBottom.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdBottom.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdBottom.Location = New System.Drawing.Point(152, 72)
		Me.lblBrdBottom.Name = "lblBrdBottom"
		Me.lblBrdBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdBottom.Size = New System.Drawing.Size(162, 14)
		Me.lblBrdBottom.TabIndex = 10
		Me.lblBrdBottom.Text = "{{Druckränder:}} &Unten:§02974§"
		'
		'lblBrdRightUnit
		'
		Me.lblBrdRightUnit.AutoSize = True
		Me.lblBrdRightUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdRightUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdRightUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdRightUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdRightUnit.Location = New System.Drawing.Point(106, 72)
		Me.lblBrdRightUnit.Name = "lblBrdRightUnit"
		Me.lblBrdRightUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdRightUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblBrdRightUnit.TabIndex = 6
		Me.lblBrdRightUnit.Text = "cm§02965§"
		Me.lblBrdRightUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'lblBrdLeftUnit
		'
		Me.lblBrdLeftUnit.AutoSize = True
		Me.lblBrdLeftUnit.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdLeftUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdLeftUnit.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdLeftUnit.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdLeftUnit.Location = New System.Drawing.Point(106, 48)
		Me.lblBrdLeftUnit.Name = "lblBrdLeftUnit"
		Me.lblBrdLeftUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdLeftUnit.Size = New System.Drawing.Size(63, 14)
		Me.lblBrdLeftUnit.TabIndex = 3
		Me.lblBrdLeftUnit.Text = "cm§02966§"
		Me.lblBrdLeftUnit.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'txtBrdLeft
		'
		Me.txtBrdLeft.AcceptsReturn = True
		Me.txtBrdLeft.BackColor = System.Drawing.SystemColors.Window
		Me.txtBrdLeft.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBrdLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBrdLeft.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBrdLeft.Location = New System.Drawing.Point(72, 45)
		Me.txtBrdLeft.MaxLength = 0
		Me.txtBrdLeft.Name = "txtBrdLeft"
		Me.txtBrdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBrdLeft.Size = New System.Drawing.Size(32, 20)
		Me.txtBrdLeft.TabIndex = 2
		Me.txtBrdLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtBrdRight
		'
		Me.txtBrdRight.AcceptsReturn = True
		Me.txtBrdRight.BackColor = System.Drawing.SystemColors.Window
		Me.txtBrdRight.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtBrdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtBrdRight.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtBrdRight.Location = New System.Drawing.Point(72, 69)
		Me.txtBrdRight.MaxLength = 0
		Me.txtBrdRight.Name = "txtBrdRight"
		Me.txtBrdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtBrdRight.Size = New System.Drawing.Size(32, 20)
		Me.txtBrdRight.TabIndex = 5
		Me.txtBrdRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblBrdLeft
		'
		Me.lblBrdLeft.AutoSize = True
		Me.lblBrdLeft.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdLeft.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdLeft.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdLeft.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdLeft.Location = New System.Drawing.Point(16, 48)
		Me.lblBrdLeft.Name = "lblBrdLeft"
		Me.lblBrdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdLeft.Size = New System.Drawing.Size(159, 14)
		Me.lblBrdLeft.TabIndex = 1
		Me.lblBrdLeft.Text = "{{Druckränder:}} &Links:§02971§"
		'
		'lblBrdRight
		'
		Me.lblBrdRight.AutoSize = True
		Me.lblBrdRight.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblBrdRight.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblBrdRight.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lblBrdRight.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblBrdRight.Location = New System.Drawing.Point(16, 72)
		Me.lblBrdRight.Name = "lblBrdRight"
		Me.lblBrdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblBrdRight.Size = New System.Drawing.Size(168, 14)
		Me.lblBrdRight.TabIndex = 4
		Me.lblBrdRight.Text = "{{Druckränder:}} &Rechts:§02972§"
		'
		'lblRowWidth
		'
		Me.lblRowWidth.BackColor = System.Drawing.SystemColors.Control
		Me.lblRowWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRowWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRowWidth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRowWidth.Location = New System.Drawing.Point(12, 30)
		Me.lblRowWidth.Name = "lblRowWidth"
		Me.lblRowWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRowWidth.Size = New System.Drawing.Size(81, 17)
		Me.lblRowWidth.TabIndex = 1
		Me.lblRowWidth.Text = "Breite {{der Muster-Zeile}}§02976§"
		'
		'lblOutSimple
		'
		Me.lblOutSimple.BackColor = System.Drawing.SystemColors.Control
		Me.lblOutSimple.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblOutSimple.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblOutSimple.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblOutSimple.Location = New System.Drawing.Point(100, 84)
		Me.lblOutSimple.Name = "lblOutSimple"
		Me.lblOutSimple.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblOutSimple.Size = New System.Drawing.Size(392, 33)
		Me.lblOutSimple.TabIndex = 5
		'
		'lblElemCapt
		'
		Me.lblElemCapt.BackColor = System.Drawing.SystemColors.Control
		Me.lblElemCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblElemCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblElemCapt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblElemCapt.Location = New System.Drawing.Point(12, 46)
		Me.lblElemCapt.Name = "lblElemCapt"
		Me.lblElemCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblElemCapt.Size = New System.Drawing.Size(81, 17)
		Me.lblElemCapt.TabIndex = 2
		Me.lblElemCapt.Text = "Element:§02977§"
		'
		'lblElemWidth
		'
		Me.lblElemWidth.BackColor = System.Drawing.SystemColors.Control
		Me.lblElemWidth.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblElemWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblElemWidth.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblElemWidth.Location = New System.Drawing.Point(12, 64)
		Me.lblElemWidth.Name = "lblElemWidth"
		Me.lblElemWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblElemWidth.Size = New System.Drawing.Size(81, 17)
		Me.lblElemWidth.TabIndex = 3
		Me.lblElemWidth.Text = "Breite {{des Elements}}§02978§"
		'
		'lblRowCapt
		'
		Me.lblRowCapt.BackColor = System.Drawing.SystemColors.Control
		Me.lblRowCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblRowCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblRowCapt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblRowCapt.Location = New System.Drawing.Point(12, 12)
		Me.lblRowCapt.Name = "lblRowCapt"
		Me.lblRowCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblRowCapt.Size = New System.Drawing.Size(81, 17)
		Me.lblRowCapt.TabIndex = 0
		Me.lblRowCapt.Text = "Zeile:§02979§"
		'
		'lblCalcPages
		'
		Me.lblCalcPages.BackColor = System.Drawing.SystemColors.Control
		Me.lblCalcPages.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCalcPages.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCalcPages.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCalcPages.Location = New System.Drawing.Point(340, 372)
		Me.lblCalcPages.Name = "lblCalcPages"
		Me.lblCalcPages.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCalcPages.Size = New System.Drawing.Size(160, 32)
		Me.lblCalcPages.TabIndex = 10
		Me.lblCalcPages.Visible = False
		'
		'pnlElem
		'
		Me.pnlElem.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.pnlElem.Controls.Add(Me.cboElements)
		Me.pnlElem.Controls.Add(Me.cmdDel)
		Me.pnlElem.Controls.Add(Me.cboAlignment)
		Me.pnlElem.Controls.Add(Me.txtCont)
		Me.pnlElem.Controls.Add(Me.cmdAdd)
		Me.pnlElem.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.pnlElem.Location = New System.Drawing.Point(92, 46)
		Me.pnlElem.Name = "pnlElem"
		Me.pnlElem.Size = New System.Drawing.Size(400, 33)
		Me.pnlElem.TabIndex = 4
		'
		'uctPrintList
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.Controls.Add(Me.pnlElem)
		Me.Controls.Add(Me.cmdCalcPagesStop)
		Me.Controls.Add(Me.cmdStandard)
		Me.Controls.Add(Me.cmdOutSimple)
		Me.Controls.Add(Me.picRow)
		Me.Controls.Add(Me.picDraft)
		Me.Controls.Add(Me.tabPrintList)
		Me.Controls.Add(Me.lblRowWidth)
		Me.Controls.Add(Me.lblOutSimple)
		Me.Controls.Add(Me.lblElemCapt)
		Me.Controls.Add(Me.lblElemWidth)
		Me.Controls.Add(Me.lblRowCapt)
		Me.Controls.Add(Me.cmdCalcPages)
		Me.Controls.Add(Me.lblCalcPages)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.Location = New System.Drawing.Point(-4, -4)
		Me.Name = "uctPrintList"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Size = New System.Drawing.Size(506, 439)
		CType(Me.picRow, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picDraft, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabPrintList.ResumeLayout(False)
		Me.tpgCols.ResumeLayout(False)
		Me.tpgCols.PerformLayout()
		CType(Me.picCols_1, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picCols_2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.picCols_3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tpgBrd.ResumeLayout(False)
		Me.tpgBrd.PerformLayout()
		Me.pnlElem.ResumeLayout(False)
		Me.pnlElem.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents pnlElem As System.Windows.Forms.Panel
#End Region 
End Class
