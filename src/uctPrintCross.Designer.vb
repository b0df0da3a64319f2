<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class uctPrintCross
#Region "Windows-Formular-Designer"
    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows-Formular-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows-Formular-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows-Formular-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.txtWidth = New System.Windows.Forms.TextBox
        Me.cboHatchLines = New System.Windows.Forms.ComboBox
        Me.cboHatch = New System.Windows.Forms.ComboBox
        Me.cboBorderSolid = New System.Windows.Forms.ComboBox
        Me.cboBorderSoft = New System.Windows.Forms.ComboBox
        Me.cboSearchMarks = New System.Windows.Forms.ComboBox
        Me.cboSearchText = New System.Windows.Forms.ComboBox
        Me.cboSearchLetters = New System.Windows.Forms.ComboBox
        Me.cboBlacks = New System.Windows.Forms.ComboBox
        Me.cboContent = New System.Windows.Forms.ComboBox
        Me.cboNumFields = New System.Windows.Forms.ComboBox
        Me.optLandscape = New System.Windows.Forms.RadioButton
        Me.optPortrait = New System.Windows.Forms.RadioButton
        Me.chkMaximum = New System.Windows.Forms.CheckBox
        Me.chkLine = New System.Windows.Forms.CheckBox
        Me.txtRowDist = New System.Windows.Forms.TextBox
        Me.txtFontSize = New System.Windows.Forms.TextBox
        Me.txtCols = New System.Windows.Forms.TextBox
        Me.txtBrdLeft = New System.Windows.Forms.TextBox
        Me.txtBrdBottom = New System.Windows.Forms.TextBox
        Me.txtBrdTop = New System.Windows.Forms.TextBox
        Me.txtBrdRight = New System.Windows.Forms.TextBox
        Me.lblDirection = New System.Windows.Forms.Label
        Me.lblSearchBorders = New System.Windows.Forms.Label
        Me.lblSearchLetters = New System.Windows.Forms.Label
        Me.lblField = New System.Windows.Forms.Label
        Me.lblBlacks = New System.Windows.Forms.Label
        Me.lblContent = New System.Windows.Forms.Label
        Me.lblNumFields = New System.Windows.Forms.Label
        Me.lblBorderSoftCapt = New System.Windows.Forms.Label
        Me.lblBorderSolidCapt = New System.Windows.Forms.Label
        Me.lblHeightUnit = New System.Windows.Forms.Label
        Me.lblWidthUnit = New System.Windows.Forms.Label
        Me.lblMaxSize = New System.Windows.Forms.Label
        Me.lblHatch = New System.Windows.Forms.Label
        Me.lblLines = New System.Windows.Forms.Label
        Me.lblRowDistUnit = New System.Windows.Forms.Label
        Me.lblRowDist = New System.Windows.Forms.Label
        Me.lblFontSiz = New System.Windows.Forms.Label
        Me.lblCols = New System.Windows.Forms.Label
        Me.lblQuestions = New System.Windows.Forms.Label
        Me.lblBrdTopUnit = New System.Windows.Forms.Label
        Me.lblBrdBottomUnit = New System.Windows.Forms.Label
        Me.lblBrdLeftUnit = New System.Windows.Forms.Label
        Me.lblBrdRightUnit = New System.Windows.Forms.Label
        Me.lblBrd = New System.Windows.Forms.Label
        Me.lblBrdLeft = New System.Windows.Forms.Label
        Me.lblBrdRight = New System.Windows.Forms.Label
        Me.lblBrdTop = New System.Windows.Forms.Label
        Me.lblBrdBottom = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tabCross = New System.Windows.Forms.TabControl
        Me.tpgField = New System.Windows.Forms.TabPage
        Me.tpgQuestions = New System.Windows.Forms.TabPage
        Me.lblSearchText = New System.Windows.Forms.Label
        Me.tpgBorders = New System.Windows.Forms.TabPage
        Me.picPage = New System.Windows.Forms.PictureBox
        Me.lblPage = New System.Windows.Forms.Label
        Me.tabCross.SuspendLayout()
        Me.tpgField.SuspendLayout()
        Me.tpgQuestions.SuspendLayout()
        Me.tpgBorders.SuspendLayout()
        CType(Me.picPage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtHeight
        '
        Me.txtHeight.AcceptsReturn = True
        Me.txtHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHeight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHeight.Location = New System.Drawing.Point(216, 69)
        Me.txtHeight.MaxLength = 0
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHeight.Size = New System.Drawing.Size(41, 20)
        Me.txtHeight.TabIndex = 5
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtWidth
        '
        Me.txtWidth.AcceptsReturn = True
        Me.txtWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtWidth.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtWidth.Location = New System.Drawing.Point(136, 69)
        Me.txtWidth.MaxLength = 0
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWidth.Size = New System.Drawing.Size(41, 20)
        Me.txtWidth.TabIndex = 3
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboHatchLines
        '
        Me.cboHatchLines.BackColor = System.Drawing.SystemColors.Window
        Me.cboHatchLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHatchLines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHatchLines.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHatchLines.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHatchLines.FormattingEnabled = True
        Me.cboHatchLines.Location = New System.Drawing.Point(208, 268)
        Me.cboHatchLines.Name = "cboHatchLines"
        Me.cboHatchLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHatchLines.Size = New System.Drawing.Size(81, 22)
        Me.cboHatchLines.TabIndex = 24
        '
        'cboHatch
        '
        Me.cboHatch.BackColor = System.Drawing.SystemColors.Window
        Me.cboHatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboHatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboHatch.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboHatch.FormattingEnabled = True
        Me.cboHatch.Location = New System.Drawing.Point(136, 268)
        Me.cboHatch.Name = "cboHatch"
        Me.cboHatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboHatch.Size = New System.Drawing.Size(73, 22)
        Me.cboHatch.TabIndex = 23
        '
        'cboBorderSolid
        '
        Me.cboBorderSolid.BackColor = System.Drawing.SystemColors.Window
        Me.cboBorderSolid.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBorderSolid.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBorderSolid.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBorderSolid.FormattingEnabled = True
        Me.cboBorderSolid.Location = New System.Drawing.Point(136, 220)
        Me.cboBorderSolid.Name = "cboBorderSolid"
        Me.cboBorderSolid.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBorderSolid.Size = New System.Drawing.Size(153, 22)
        Me.cboBorderSolid.TabIndex = 19
        '
        'cboBorderSoft
        '
        Me.cboBorderSoft.BackColor = System.Drawing.SystemColors.Window
        Me.cboBorderSoft.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBorderSoft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBorderSoft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBorderSoft.FormattingEnabled = True
        Me.cboBorderSoft.Location = New System.Drawing.Point(136, 244)
        Me.cboBorderSoft.Name = "cboBorderSoft"
        Me.cboBorderSoft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBorderSoft.Size = New System.Drawing.Size(153, 22)
        Me.cboBorderSoft.TabIndex = 21
        '
        'cboSearchMarks
        '
        Me.cboSearchMarks.BackColor = System.Drawing.SystemColors.Window
        Me.cboSearchMarks.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSearchMarks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchMarks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchMarks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearchMarks.FormattingEnabled = True
        Me.cboSearchMarks.Location = New System.Drawing.Point(112, 136)
        Me.cboSearchMarks.Name = "cboSearchMarks"
        Me.cboSearchMarks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSearchMarks.Size = New System.Drawing.Size(177, 22)
        Me.cboSearchMarks.TabIndex = 14
        Me.cboSearchMarks.Visible = False
        '
        'cboSearchText
        '
        Me.cboSearchText.BackColor = System.Drawing.SystemColors.Window
        Me.cboSearchText.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSearchText.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchText.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearchText.FormattingEnabled = True
        Me.cboSearchText.Location = New System.Drawing.Point(112, 51)
        Me.cboSearchText.Name = "cboSearchText"
        Me.cboSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSearchText.Size = New System.Drawing.Size(169, 22)
        Me.cboSearchText.TabIndex = 2
        '
        'cboSearchLetters
        '
        Me.cboSearchLetters.BackColor = System.Drawing.SystemColors.Window
        Me.cboSearchLetters.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSearchLetters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearchLetters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSearchLetters.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSearchLetters.FormattingEnabled = True
        Me.cboSearchLetters.Location = New System.Drawing.Point(112, 112)
        Me.cboSearchLetters.Name = "cboSearchLetters"
        Me.cboSearchLetters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSearchLetters.Size = New System.Drawing.Size(177, 22)
        Me.cboSearchLetters.TabIndex = 10
        Me.cboSearchLetters.Visible = False
        '
        'cboBlacks
        '
        Me.cboBlacks.BackColor = System.Drawing.SystemColors.Window
        Me.cboBlacks.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBlacks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBlacks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBlacks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBlacks.FormattingEnabled = True
        Me.cboBlacks.Location = New System.Drawing.Point(136, 128)
        Me.cboBlacks.Name = "cboBlacks"
        Me.cboBlacks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBlacks.Size = New System.Drawing.Size(153, 22)
        Me.cboBlacks.TabIndex = 12
        Me.cboBlacks.Visible = False
        '
        'cboContent
        '
        Me.cboContent.BackColor = System.Drawing.SystemColors.Window
        Me.cboContent.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboContent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContent.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboContent.FormattingEnabled = True
        Me.cboContent.Location = New System.Drawing.Point(136, 104)
        Me.cboContent.Name = "cboContent"
        Me.cboContent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboContent.Size = New System.Drawing.Size(153, 22)
        Me.cboContent.TabIndex = 8
        Me.cboContent.Visible = False
        '
        'cboNumFields
        '
        Me.cboNumFields.BackColor = System.Drawing.SystemColors.Window
        Me.cboNumFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboNumFields.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNumFields.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNumFields.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboNumFields.FormattingEnabled = True
        Me.cboNumFields.Location = New System.Drawing.Point(136, 152)
        Me.cboNumFields.Name = "cboNumFields"
        Me.cboNumFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboNumFields.Size = New System.Drawing.Size(153, 22)
        Me.cboNumFields.TabIndex = 16
        Me.cboNumFields.Visible = False
        '
        'optLandscape
        '
        Me.optLandscape.AutoSize = True
        Me.optLandscape.BackColor = System.Drawing.SystemColors.Highlight
        Me.optLandscape.Checked = True
        Me.optLandscape.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLandscape.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optLandscape.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optLandscape.Location = New System.Drawing.Point(8, 208)
        Me.optLandscape.Name = "optLandscape"
        Me.optLandscape.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLandscape.Size = New System.Drawing.Size(91, 18)
        Me.optLandscape.TabIndex = 15
        Me.optLandscape.TabStop = True
        Me.optLandscape.Text = "&Quer§02884§"
        Me.optLandscape.UseVisualStyleBackColor = False
        '
        'optPortrait
        '
        Me.optPortrait.AutoSize = True
        Me.optPortrait.BackColor = System.Drawing.SystemColors.Highlight
        Me.optPortrait.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPortrait.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPortrait.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.optPortrait.Location = New System.Drawing.Point(8, 184)
        Me.optPortrait.Name = "optPortrait"
        Me.optPortrait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPortrait.Size = New System.Drawing.Size(112, 18)
        Me.optPortrait.TabIndex = 14
        Me.optPortrait.Text = "&Hochkant§02885§"
        Me.optPortrait.UseVisualStyleBackColor = False
        '
        'chkMaximum
        '
        Me.chkMaximum.AutoSize = True
        Me.chkMaximum.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkMaximum.Checked = True
        Me.chkMaximum.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMaximum.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMaximum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMaximum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkMaximum.Location = New System.Drawing.Point(8, 48)
        Me.chkMaximum.Name = "chkMaximum"
        Me.chkMaximum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMaximum.Size = New System.Drawing.Size(241, 18)
        Me.chkMaximum.TabIndex = 1
        Me.chkMaximum.Text = "Rätsel so groß wie &möglich drucken§02886§"
        Me.chkMaximum.UseVisualStyleBackColor = False
        '
        'chkLine
        '
        Me.chkLine.AutoSize = True
        Me.chkLine.BackColor = System.Drawing.SystemColors.Highlight
        Me.chkLine.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLine.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.chkLine.Location = New System.Drawing.Point(8, 152)
        Me.chkLine.Name = "chkLine"
        Me.chkLine.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLine.Size = New System.Drawing.Size(273, 18)
        Me.chkLine.TabIndex = 10
        Me.chkLine.Text = "Senkre&chte Trennlinie zwischen Kolumnen§02887§"
        Me.chkLine.UseVisualStyleBackColor = False
        '
        'txtRowDist
        '
        Me.txtRowDist.AcceptsReturn = True
        Me.txtRowDist.BackColor = System.Drawing.SystemColors.Window
        Me.txtRowDist.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRowDist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRowDist.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRowDist.Location = New System.Drawing.Point(112, 101)
        Me.txtRowDist.MaxLength = 0
        Me.txtRowDist.Name = "txtRowDist"
        Me.txtRowDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRowDist.Size = New System.Drawing.Size(33, 20)
        Me.txtRowDist.TabIndex = 6
        Me.txtRowDist.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtFontSize
        '
        Me.txtFontSize.AcceptsReturn = True
        Me.txtFontSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtFontSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFontSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFontSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFontSize.Location = New System.Drawing.Point(112, 77)
        Me.txtFontSize.MaxLength = 0
        Me.txtFontSize.Name = "txtFontSize"
        Me.txtFontSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFontSize.Size = New System.Drawing.Size(33, 20)
        Me.txtFontSize.TabIndex = 4
        Me.txtFontSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCols
        '
        Me.txtCols.AcceptsReturn = True
        Me.txtCols.BackColor = System.Drawing.SystemColors.Window
        Me.txtCols.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCols.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCols.Location = New System.Drawing.Point(112, 125)
        Me.txtCols.MaxLength = 0
        Me.txtCols.Name = "txtCols"
        Me.txtCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCols.Size = New System.Drawing.Size(33, 20)
        Me.txtCols.TabIndex = 9
        Me.txtCols.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdLeft
        '
        Me.txtBrdLeft.AcceptsReturn = True
        Me.txtBrdLeft.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdLeft.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdLeft.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdLeft.Location = New System.Drawing.Point(72, 45)
        Me.txtBrdLeft.MaxLength = 0
        Me.txtBrdLeft.Name = "txtBrdLeft"
        Me.txtBrdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdLeft.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdLeft.TabIndex = 2
        Me.txtBrdLeft.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdBottom
        '
        Me.txtBrdBottom.AcceptsReturn = True
        Me.txtBrdBottom.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdBottom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdBottom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdBottom.Location = New System.Drawing.Point(72, 117)
        Me.txtBrdBottom.MaxLength = 0
        Me.txtBrdBottom.Name = "txtBrdBottom"
        Me.txtBrdBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdBottom.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdBottom.TabIndex = 11
        Me.txtBrdBottom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdTop
        '
        Me.txtBrdTop.AcceptsReturn = True
        Me.txtBrdTop.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdTop.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdTop.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdTop.Location = New System.Drawing.Point(72, 93)
        Me.txtBrdTop.MaxLength = 0
        Me.txtBrdTop.Name = "txtBrdTop"
        Me.txtBrdTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdTop.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdTop.TabIndex = 8
        Me.txtBrdTop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtBrdRight
        '
        Me.txtBrdRight.AcceptsReturn = True
        Me.txtBrdRight.BackColor = System.Drawing.SystemColors.Window
        Me.txtBrdRight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBrdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBrdRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBrdRight.Location = New System.Drawing.Point(72, 69)
        Me.txtBrdRight.MaxLength = 0
        Me.txtBrdRight.Name = "txtBrdRight"
        Me.txtBrdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBrdRight.Size = New System.Drawing.Size(33, 20)
        Me.txtBrdRight.TabIndex = 5
        Me.txtBrdRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDirection
        '
        Me.lblDirection.AutoSize = True
        Me.lblDirection.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblDirection.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDirection.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDirection.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblDirection.Location = New System.Drawing.Point(8, 160)
        Me.lblDirection.Name = "lblDirection"
        Me.lblDirection.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDirection.Size = New System.Drawing.Size(132, 16)
        Me.lblDirection.TabIndex = 13
        Me.lblDirection.Text = "Ausrichtung§02888§"
        '
        'lblSearchBorders
        '
        Me.lblSearchBorders.AutoSize = True
        Me.lblSearchBorders.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearchBorders.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchBorders.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchBorders.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearchBorders.Location = New System.Drawing.Point(8, 140)
        Me.lblSearchBorders.Name = "lblSearchBorders"
        Me.lblSearchBorders.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchBorders.Size = New System.Drawing.Size(117, 14)
        Me.lblSearchBorders.TabIndex = 13
        Me.lblSearchBorders.Text = "Markierungen:§02889§"
        Me.lblSearchBorders.Visible = False
        '
        'lblSearchLetters
        '
        Me.lblSearchLetters.AutoSize = True
        Me.lblSearchLetters.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearchLetters.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchLetters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchLetters.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearchLetters.Location = New System.Drawing.Point(8, 116)
        Me.lblSearchLetters.Name = "lblSearchLetters"
        Me.lblSearchLetters.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchLetters.Size = New System.Drawing.Size(110, 14)
        Me.lblSearchLetters.TabIndex = 9
        Me.lblSearchLetters.Text = "Buchstaben:§02890§"
        Me.lblSearchLetters.Visible = False
        '
        'lblField
        '
        Me.lblField.AutoSize = True
        Me.lblField.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblField.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblField.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblField.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblField.Location = New System.Drawing.Point(8, 16)
        Me.lblField.Name = "lblField"
        Me.lblField.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblField.Size = New System.Drawing.Size(120, 16)
        Me.lblField.TabIndex = 0
        Me.lblField.Text = "Rätselfeld§02891§"
        '
        'lblBlacks
        '
        Me.lblBlacks.AutoSize = True
        Me.lblBlacks.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBlacks.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBlacks.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBlacks.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBlacks.Location = New System.Drawing.Point(8, 132)
        Me.lblBlacks.Name = "lblBlacks"
        Me.lblBlacks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBlacks.Size = New System.Drawing.Size(140, 14)
        Me.lblBlacks.TabIndex = 11
        Me.lblBlacks.Text = "'Schwarze' Felder:§02892§"
        Me.lblBlacks.Visible = False
        '
        'lblContent
        '
        Me.lblContent.AutoSize = True
        Me.lblContent.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblContent.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblContent.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblContent.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblContent.Location = New System.Drawing.Point(8, 108)
        Me.lblContent.Name = "lblContent"
        Me.lblContent.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblContent.Size = New System.Drawing.Size(100, 14)
        Me.lblContent.TabIndex = 7
        Me.lblContent.Text = "Te&xtfelder:§02893§"
        Me.lblContent.Visible = False
        '
        'lblNumFields
        '
        Me.lblNumFields.AutoSize = True
        Me.lblNumFields.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNumFields.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNumFields.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumFields.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNumFields.Location = New System.Drawing.Point(8, 156)
        Me.lblNumFields.Name = "lblNumFields"
        Me.lblNumFields.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNumFields.Size = New System.Drawing.Size(113, 14)
        Me.lblNumFields.TabIndex = 15
        Me.lblNumFields.Text = "&Zahlenfelder:§02894§"
        Me.lblNumFields.Visible = False
        '
        'lblBorderSoftCapt
        '
        Me.lblBorderSoftCapt.AutoSize = True
        Me.lblBorderSoftCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBorderSoftCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBorderSoftCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBorderSoftCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBorderSoftCapt.Location = New System.Drawing.Point(8, 248)
        Me.lblBorderSoftCapt.Name = "lblBorderSoftCapt"
        Me.lblBorderSoftCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBorderSoftCapt.Size = New System.Drawing.Size(144, 14)
        Me.lblBorderSoftCapt.TabIndex = 20
        Me.lblBorderSoftCapt.Text = "Rahmen in &Wörtern:§02895§"
        '
        'lblBorderSolidCapt
        '
        Me.lblBorderSolidCapt.AutoSize = True
        Me.lblBorderSolidCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBorderSolidCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBorderSolidCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBorderSolidCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBorderSolidCapt.Location = New System.Drawing.Point(8, 224)
        Me.lblBorderSolidCapt.Name = "lblBorderSolidCapt"
        Me.lblBorderSolidCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBorderSolidCapt.Size = New System.Drawing.Size(131, 14)
        Me.lblBorderSolidCapt.TabIndex = 18
        Me.lblBorderSolidCapt.Text = "&Äußere Rahmen:§02896§"
        '
        'lblHeightUnit
        '
        Me.lblHeightUnit.AutoSize = True
        Me.lblHeightUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHeightUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeightUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeightUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHeightUnit.Location = New System.Drawing.Point(264, 72)
        Me.lblHeightUnit.Name = "lblHeightUnit"
        Me.lblHeightUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeightUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblHeightUnit.TabIndex = 6
        Me.lblHeightUnit.Text = "cm§02897§"
        '
        'lblWidthUnit
        '
        Me.lblWidthUnit.AutoSize = True
        Me.lblWidthUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblWidthUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblWidthUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWidthUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblWidthUnit.Location = New System.Drawing.Point(184, 72)
        Me.lblWidthUnit.Name = "lblWidthUnit"
        Me.lblWidthUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblWidthUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblWidthUnit.TabIndex = 4
        Me.lblWidthUnit.Text = "cm§02898§"
        '
        'lblMaxSize
        '
        Me.lblMaxSize.AutoSize = True
        Me.lblMaxSize.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblMaxSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaxSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaxSize.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblMaxSize.Location = New System.Drawing.Point(8, 72)
        Me.lblMaxSize.Name = "lblMaxSize"
        Me.lblMaxSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaxSize.Size = New System.Drawing.Size(140, 14)
        Me.lblMaxSize.TabIndex = 2
        Me.lblMaxSize.Text = "Max. &Breite / Höhe:§02899§"
        '
        'lblHatch
        '
        Me.lblHatch.AutoSize = True
        Me.lblHatch.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblHatch.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHatch.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHatch.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblHatch.Location = New System.Drawing.Point(8, 272)
        Me.lblHatch.Name = "lblHatch"
        Me.lblHatch.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHatch.Size = New System.Drawing.Size(99, 14)
        Me.lblHatch.TabIndex = 22
        Me.lblHatch.Text = "Schraffur:§02900§"
        '
        'lblLines
        '
        Me.lblLines.AutoSize = True
        Me.lblLines.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLines.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLines.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLines.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLines.Location = New System.Drawing.Point(8, 196)
        Me.lblLines.Name = "lblLines"
        Me.lblLines.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLines.Size = New System.Drawing.Size(226, 16)
        Me.lblLines.TabIndex = 17
        Me.lblLines.Text = "Linienstärke / Liniendichte§02901§"
        '
        'lblRowDistUnit
        '
        Me.lblRowDistUnit.AutoSize = True
        Me.lblRowDistUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRowDistUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRowDistUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowDistUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRowDistUnit.Location = New System.Drawing.Point(152, 104)
        Me.lblRowDistUnit.Name = "lblRowDistUnit"
        Me.lblRowDistUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRowDistUnit.Size = New System.Drawing.Size(205, 14)
        Me.lblRowDistUnit.TabIndex = 7
        Me.lblRowDistUnit.Text = "{{Zeilenabstand:}} cm zusätzlich§02902§"
        '
        'lblRowDist
        '
        Me.lblRowDist.AutoSize = True
        Me.lblRowDist.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblRowDist.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRowDist.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRowDist.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblRowDist.Location = New System.Drawing.Point(8, 104)
        Me.lblRowDist.Name = "lblRowDist"
        Me.lblRowDist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRowDist.Size = New System.Drawing.Size(120, 14)
        Me.lblRowDist.TabIndex = 5
        Me.lblRowDist.Text = "Ze&ilenabstand:§02903§"
        '
        'lblFontSiz
        '
        Me.lblFontSiz.AutoSize = True
        Me.lblFontSiz.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblFontSiz.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontSiz.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFontSiz.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblFontSiz.Location = New System.Drawing.Point(8, 80)
        Me.lblFontSiz.Name = "lblFontSiz"
        Me.lblFontSiz.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontSiz.Size = New System.Drawing.Size(113, 14)
        Me.lblFontSiz.TabIndex = 3
        Me.lblFontSiz.Text = "Schriftgr&öße:§02904§"
        '
        'lblCols
        '
        Me.lblCols.AutoSize = True
        Me.lblCols.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCols.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCols.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCols.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCols.Location = New System.Drawing.Point(8, 128)
        Me.lblCols.Name = "lblCols"
        Me.lblCols.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCols.Size = New System.Drawing.Size(99, 14)
        Me.lblCols.TabIndex = 8
        Me.lblCols.Text = "Kolum&nen:§02905§"
        '
        'lblQuestions
        '
        Me.lblQuestions.AutoSize = True
        Me.lblQuestions.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblQuestions.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQuestions.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuestions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblQuestions.Location = New System.Drawing.Point(8, 16)
        Me.lblQuestions.Name = "lblQuestions"
        Me.lblQuestions.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQuestions.Size = New System.Drawing.Size(102, 16)
        Me.lblQuestions.TabIndex = 0
        Me.lblQuestions.Text = "Fragen§02906§"
        '
        'lblBrdTopUnit
        '
        Me.lblBrdTopUnit.AutoSize = True
        Me.lblBrdTopUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdTopUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdTopUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdTopUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdTopUnit.Location = New System.Drawing.Point(112, 96)
        Me.lblBrdTopUnit.Name = "lblBrdTopUnit"
        Me.lblBrdTopUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdTopUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdTopUnit.TabIndex = 9
        Me.lblBrdTopUnit.Text = "cm§02907§"
        '
        'lblBrdBottomUnit
        '
        Me.lblBrdBottomUnit.AutoSize = True
        Me.lblBrdBottomUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdBottomUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdBottomUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdBottomUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdBottomUnit.Location = New System.Drawing.Point(112, 120)
        Me.lblBrdBottomUnit.Name = "lblBrdBottomUnit"
        Me.lblBrdBottomUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdBottomUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdBottomUnit.TabIndex = 12
        Me.lblBrdBottomUnit.Text = "cm§02908§"
        '
        'lblBrdLeftUnit
        '
        Me.lblBrdLeftUnit.AutoSize = True
        Me.lblBrdLeftUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdLeftUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdLeftUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdLeftUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdLeftUnit.Location = New System.Drawing.Point(112, 48)
        Me.lblBrdLeftUnit.Name = "lblBrdLeftUnit"
        Me.lblBrdLeftUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdLeftUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdLeftUnit.TabIndex = 3
        Me.lblBrdLeftUnit.Text = "cm§02909§"
        '
        'lblBrdRightUnit
        '
        Me.lblBrdRightUnit.AutoSize = True
        Me.lblBrdRightUnit.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdRightUnit.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdRightUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdRightUnit.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdRightUnit.Location = New System.Drawing.Point(112, 72)
        Me.lblBrdRightUnit.Name = "lblBrdRightUnit"
        Me.lblBrdRightUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdRightUnit.Size = New System.Drawing.Size(63, 14)
        Me.lblBrdRightUnit.TabIndex = 6
        Me.lblBrdRightUnit.Text = "cm§02910§"
        '
        'lblBrd
        '
        Me.lblBrd.AutoSize = True
        Me.lblBrd.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrd.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrd.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrd.Location = New System.Drawing.Point(8, 16)
        Me.lblBrd.Name = "lblBrd"
        Me.lblBrd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrd.Size = New System.Drawing.Size(134, 16)
        Me.lblBrd.TabIndex = 0
        Me.lblBrd.Text = "Druckränder§02911§"
        '
        'lblBrdLeft
        '
        Me.lblBrdLeft.AutoSize = True
        Me.lblBrdLeft.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdLeft.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdLeft.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdLeft.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdLeft.Location = New System.Drawing.Point(8, 48)
        Me.lblBrdLeft.Name = "lblBrdLeft"
        Me.lblBrdLeft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdLeft.Size = New System.Drawing.Size(77, 14)
        Me.lblBrdLeft.TabIndex = 1
        Me.lblBrdLeft.Text = "&Links:§02912§"
        '
        'lblBrdRight
        '
        Me.lblBrdRight.AutoSize = True
        Me.lblBrdRight.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdRight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdRight.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdRight.Location = New System.Drawing.Point(8, 72)
        Me.lblBrdRight.Name = "lblBrdRight"
        Me.lblBrdRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdRight.Size = New System.Drawing.Size(86, 14)
        Me.lblBrdRight.TabIndex = 4
        Me.lblBrdRight.Text = "R&echts:§02913§"
        '
        'lblBrdTop
        '
        Me.lblBrdTop.AutoSize = True
        Me.lblBrdTop.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdTop.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdTop.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdTop.Location = New System.Drawing.Point(8, 96)
        Me.lblBrdTop.Name = "lblBrdTop"
        Me.lblBrdTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdTop.Size = New System.Drawing.Size(78, 14)
        Me.lblBrdTop.TabIndex = 7
        Me.lblBrdTop.Text = "&Oben:§02914§"
        '
        'lblBrdBottom
        '
        Me.lblBrdBottom.AutoSize = True
        Me.lblBrdBottom.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblBrdBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblBrdBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrdBottom.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblBrdBottom.Location = New System.Drawing.Point(8, 120)
        Me.lblBrdBottom.Name = "lblBrdBottom"
        Me.lblBrdBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBrdBottom.Size = New System.Drawing.Size(80, 14)
        Me.lblBrdBottom.TabIndex = 10
        Me.lblBrdBottom.Text = "&Unten:§02915§"
        '
        'tabCross
        '
        Me.tabCross.Controls.Add(Me.tpgField)
        Me.tabCross.Controls.Add(Me.tpgQuestions)
        Me.tabCross.Controls.Add(Me.tpgBorders)
        Me.tabCross.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tabCross.Location = New System.Drawing.Point(12, 12)
        Me.tabCross.Name = "tabCross"
        Me.tabCross.SelectedIndex = 0
        Me.tabCross.Size = New System.Drawing.Size(304, 416)
        Me.tabCross.TabIndex = 0
        '
        'tpgField
        '
        Me.tpgField.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgField.Controls.Add(Me.lblHeightUnit)
        Me.tpgField.Controls.Add(Me.cboNumFields)
        Me.tpgField.Controls.Add(Me.cboBlacks)
        Me.tpgField.Controls.Add(Me.cboContent)
        Me.tpgField.Controls.Add(Me.txtHeight)
        Me.tpgField.Controls.Add(Me.txtWidth)
        Me.tpgField.Controls.Add(Me.cboHatchLines)
        Me.tpgField.Controls.Add(Me.cboHatch)
        Me.tpgField.Controls.Add(Me.cboBorderSolid)
        Me.tpgField.Controls.Add(Me.cboBorderSoft)
        Me.tpgField.Controls.Add(Me.cboSearchMarks)
        Me.tpgField.Controls.Add(Me.cboSearchLetters)
        Me.tpgField.Controls.Add(Me.lblNumFields)
        Me.tpgField.Controls.Add(Me.lblContent)
        Me.tpgField.Controls.Add(Me.lblBlacks)
        Me.tpgField.Controls.Add(Me.chkMaximum)
        Me.tpgField.Controls.Add(Me.lblLines)
        Me.tpgField.Controls.Add(Me.lblHatch)
        Me.tpgField.Controls.Add(Me.lblMaxSize)
        Me.tpgField.Controls.Add(Me.lblBorderSolidCapt)
        Me.tpgField.Controls.Add(Me.lblBorderSoftCapt)
        Me.tpgField.Controls.Add(Me.lblField)
        Me.tpgField.Controls.Add(Me.lblSearchLetters)
        Me.tpgField.Controls.Add(Me.lblSearchBorders)
        Me.tpgField.Controls.Add(Me.lblWidthUnit)
        Me.tpgField.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgField.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgField.Location = New System.Drawing.Point(4, 23)
        Me.tpgField.Name = "tpgField"
        Me.tpgField.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgField.Size = New System.Drawing.Size(296, 389)
        Me.tpgField.TabIndex = 0
        Me.tpgField.Text = "Rätsel§02916§"
        '
        'tpgQuestions
        '
        Me.tpgQuestions.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgQuestions.Controls.Add(Me.cboSearchText)
        Me.tpgQuestions.Controls.Add(Me.lblRowDistUnit)
        Me.tpgQuestions.Controls.Add(Me.txtCols)
        Me.tpgQuestions.Controls.Add(Me.txtFontSize)
        Me.tpgQuestions.Controls.Add(Me.txtRowDist)
        Me.tpgQuestions.Controls.Add(Me.lblSearchText)
        Me.tpgQuestions.Controls.Add(Me.lblQuestions)
        Me.tpgQuestions.Controls.Add(Me.lblCols)
        Me.tpgQuestions.Controls.Add(Me.lblFontSiz)
        Me.tpgQuestions.Controls.Add(Me.lblRowDist)
        Me.tpgQuestions.Controls.Add(Me.chkLine)
        Me.tpgQuestions.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgQuestions.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgQuestions.Location = New System.Drawing.Point(4, 23)
        Me.tpgQuestions.Name = "tpgQuestions"
        Me.tpgQuestions.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgQuestions.Size = New System.Drawing.Size(296, 389)
        Me.tpgQuestions.TabIndex = 1
        Me.tpgQuestions.Text = "Fragen§02917§"
        '
        'lblSearchText
        '
        Me.lblSearchText.AutoSize = True
        Me.lblSearchText.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSearchText.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSearchText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchText.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSearchText.Location = New System.Drawing.Point(8, 56)
        Me.lblSearchText.Name = "lblSearchText"
        Me.lblSearchText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSearchText.Size = New System.Drawing.Size(128, 14)
        Me.lblSearchText.TabIndex = 1
        Me.lblSearchText.Text = "Fragen drucken:§02918§"
        '
        'tpgBorders
        '
        Me.tpgBorders.BackColor = System.Drawing.SystemColors.Highlight
        Me.tpgBorders.Controls.Add(Me.lblBrdRightUnit)
        Me.tpgBorders.Controls.Add(Me.lblBrdLeftUnit)
        Me.tpgBorders.Controls.Add(Me.lblBrdBottomUnit)
        Me.tpgBorders.Controls.Add(Me.lblBrdTopUnit)
        Me.tpgBorders.Controls.Add(Me.txtBrdLeft)
        Me.tpgBorders.Controls.Add(Me.txtBrdBottom)
        Me.tpgBorders.Controls.Add(Me.txtBrdTop)
        Me.tpgBorders.Controls.Add(Me.txtBrdRight)
        Me.tpgBorders.Controls.Add(Me.lblBrd)
        Me.tpgBorders.Controls.Add(Me.lblBrdBottom)
        Me.tpgBorders.Controls.Add(Me.lblDirection)
        Me.tpgBorders.Controls.Add(Me.optPortrait)
        Me.tpgBorders.Controls.Add(Me.lblBrdTop)
        Me.tpgBorders.Controls.Add(Me.optLandscape)
        Me.tpgBorders.Controls.Add(Me.lblBrdRight)
        Me.tpgBorders.Controls.Add(Me.lblBrdLeft)
        Me.tpgBorders.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.tpgBorders.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.tpgBorders.Location = New System.Drawing.Point(4, 23)
        Me.tpgBorders.Name = "tpgBorders"
        Me.tpgBorders.Size = New System.Drawing.Size(296, 389)
        Me.tpgBorders.TabIndex = 2
        Me.tpgBorders.Text = "Druckränder§02919§"
        '
        'picPage
        '
        Me.picPage.BackColor = System.Drawing.SystemColors.Window
        Me.picPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPage.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picPage.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picPage.Location = New System.Drawing.Point(340, 124)
        Me.picPage.Name = "picPage"
        Me.picPage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPage.Size = New System.Drawing.Size(153, 217)
        Me.picPage.TabIndex = 181
        Me.picPage.TabStop = False
        '
        'lblPage
        '
        Me.lblPage.AutoSize = True
        Me.lblPage.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold)
        Me.lblPage.Location = New System.Drawing.Point(340, 100)
        Me.lblPage.Name = "lblPage"
        Me.lblPage.Size = New System.Drawing.Size(103, 16)
        Me.lblPage.TabIndex = 1
        Me.lblPage.Text = "Skizze:§02920§"
        Me.lblPage.Visible = False
        '
        'uctPrintCross
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.lblPage)
        Me.Controls.Add(Me.tabCross)
        Me.Controls.Add(Me.picPage)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Location = New System.Drawing.Point(-4, -4)
        Me.Name = "uctPrintCross"
        Me.Size = New System.Drawing.Size(506, 439)
        Me.tabCross.ResumeLayout(False)
        Me.tpgField.ResumeLayout(False)
        Me.tpgField.PerformLayout()
        Me.tpgQuestions.ResumeLayout(False)
        Me.tpgQuestions.PerformLayout()
        Me.tpgBorders.ResumeLayout(False)
        Me.tpgBorders.PerformLayout()
        CType(Me.picPage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents txtWidth As System.Windows.Forms.TextBox
    Friend WithEvents cboHatchLines As System.Windows.Forms.ComboBox
    Friend WithEvents cboHatch As System.Windows.Forms.ComboBox
    Friend WithEvents cboBorderSolid As System.Windows.Forms.ComboBox
    Friend WithEvents cboBorderSoft As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearchMarks As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearchText As System.Windows.Forms.ComboBox
    Friend WithEvents cboSearchLetters As System.Windows.Forms.ComboBox
    Friend WithEvents cboBlacks As System.Windows.Forms.ComboBox
    Friend WithEvents cboContent As System.Windows.Forms.ComboBox
    Friend WithEvents cboNumFields As System.Windows.Forms.ComboBox
    Friend WithEvents optLandscape As System.Windows.Forms.RadioButton
    Friend WithEvents optPortrait As System.Windows.Forms.RadioButton
    Friend WithEvents chkMaximum As System.Windows.Forms.CheckBox
    Friend WithEvents chkLine As System.Windows.Forms.CheckBox
    Friend WithEvents txtRowDist As System.Windows.Forms.TextBox
    Friend WithEvents txtFontSize As System.Windows.Forms.TextBox
    Friend WithEvents txtCols As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdLeft As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdBottom As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdTop As System.Windows.Forms.TextBox
    Friend WithEvents txtBrdRight As System.Windows.Forms.TextBox
    Friend WithEvents lblDirection As System.Windows.Forms.Label
    Friend WithEvents lblSearchBorders As System.Windows.Forms.Label
    Friend WithEvents lblSearchLetters As System.Windows.Forms.Label
    Friend WithEvents lblField As System.Windows.Forms.Label
    Friend WithEvents lblBlacks As System.Windows.Forms.Label
    Friend WithEvents lblContent As System.Windows.Forms.Label
    Friend WithEvents lblNumFields As System.Windows.Forms.Label
    Friend WithEvents lblBorderSoftCapt As System.Windows.Forms.Label
    Friend WithEvents lblBorderSolidCapt As System.Windows.Forms.Label
    Friend WithEvents lblHeightUnit As System.Windows.Forms.Label
    Friend WithEvents lblWidthUnit As System.Windows.Forms.Label
    Friend WithEvents lblMaxSize As System.Windows.Forms.Label
    Friend WithEvents lblHatch As System.Windows.Forms.Label
    Friend WithEvents lblLines As System.Windows.Forms.Label
    Friend WithEvents lblRowDistUnit As System.Windows.Forms.Label
    Friend WithEvents lblRowDist As System.Windows.Forms.Label
    Friend WithEvents lblFontSiz As System.Windows.Forms.Label
    Friend WithEvents lblCols As System.Windows.Forms.Label
    Friend WithEvents lblQuestions As System.Windows.Forms.Label
    Friend WithEvents lblBrdTopUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdBottomUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdLeftUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrdRightUnit As System.Windows.Forms.Label
    Friend WithEvents lblBrd As System.Windows.Forms.Label
    Friend WithEvents lblBrdLeft As System.Windows.Forms.Label
    Friend WithEvents lblBrdRight As System.Windows.Forms.Label
    Friend WithEvents lblBrdTop As System.Windows.Forms.Label
    Friend WithEvents lblBrdBottom As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents tabCross As System.Windows.Forms.TabControl
    Friend WithEvents tpgField As System.Windows.Forms.TabPage
    Friend WithEvents tpgQuestions As System.Windows.Forms.TabPage
    Friend WithEvents tpgBorders As System.Windows.Forms.TabPage
    Public WithEvents picPage As System.Windows.Forms.PictureBox
    Friend WithEvents lblPage As System.Windows.Forms.Label
    Friend WithEvents lblSearchText As System.Windows.Forms.Label
#End Region
End Class
