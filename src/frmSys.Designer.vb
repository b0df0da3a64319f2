<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSys
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtDelayWrong As System.Windows.Forms.TextBox
    Public WithEvents txtDelayRight As System.Windows.Forms.TextBox
    Public WithEvents cmdPrefs As System.Windows.Forms.Button
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents cmdSimulation As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtBoxWrong As System.Windows.Forms.TextBox
    Public WithEvents txtBoxRight As System.Windows.Forms.TextBox
    Public WithEvents cmdTakeOver As System.Windows.Forms.Button
    Public WithEvents txtInfo As System.Windows.Forms.TextBox
    Public WithEvents picBox As System.Windows.Forms.PictureBox
    Public WithEvents cboLearnSys As System.Windows.Forms.ComboBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents lstSys As System.Windows.Forms.ListBox
    Public WithEvents picBoxSum As System.Windows.Forms.PictureBox
    Public WithEvents picHint As System.Windows.Forms.PictureBox
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblInfoCapt As System.Windows.Forms.Label
    Public WithEvents lblLearnSys As System.Windows.Forms.Label
    Public WithEvents lblSysList As System.Windows.Forms.Label
    Public WithEvents lblCurBox As System.Windows.Forms.Label
    Public WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents nudNBox As System.Windows.Forms.NumericUpDown
    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtInfo = New System.Windows.Forms.TextBox
        Me.txtDelayWrong = New System.Windows.Forms.TextBox
        Me.txtDelayRight = New System.Windows.Forms.TextBox
        Me.cmdPrefs = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdSimulation = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.txtBoxWrong = New System.Windows.Forms.TextBox
        Me.txtBoxRight = New System.Windows.Forms.TextBox
        Me.cmdTakeOver = New System.Windows.Forms.Button
        Me.picBox = New System.Windows.Forms.PictureBox
        Me.cboLearnSys = New System.Windows.Forms.ComboBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lstSys = New System.Windows.Forms.ListBox
        Me.picBoxSum = New System.Windows.Forms.PictureBox
        Me.picHint = New System.Windows.Forms.PictureBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblInfoCapt = New System.Windows.Forms.Label
        Me.lblLearnSys = New System.Windows.Forms.Label
        Me.lblSysList = New System.Windows.Forms.Label
        Me.lblCurBox = New System.Windows.Forms.Label
        Me.lblName = New System.Windows.Forms.Label
        Me.nudNBox = New System.Windows.Forms.NumericUpDown
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBoxSum, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudNBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtInfo
        '
        Me.txtInfo.AcceptsReturn = True
        Me.txtInfo.BackColor = System.Drawing.SystemColors.Window
        Me.txtInfo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInfo.Location = New System.Drawing.Point(72, 248)
        Me.txtInfo.MaxLength = 0
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfo.Size = New System.Drawing.Size(225, 37)
        Me.txtInfo.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.txtInfo, "In diesem Feld können Sie eine genauere Beschreibung zu dem System eingeben§033" & _
                "15§")
        '
        'txtDelayWrong
        '
        Me.txtDelayWrong.AcceptsReturn = True
        Me.txtDelayWrong.BackColor = System.Drawing.SystemColors.Window
        Me.txtDelayWrong.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDelayWrong.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDelayWrong.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelayWrong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDelayWrong.Location = New System.Drawing.Point(320, 368)
        Me.txtDelayWrong.MaxLength = 0
        Me.txtDelayWrong.Name = "txtDelayWrong"
        Me.txtDelayWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelayWrong.Size = New System.Drawing.Size(32, 14)
        Me.txtDelayWrong.TabIndex = 16
        Me.txtDelayWrong.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDelayRight
        '
        Me.txtDelayRight.AcceptsReturn = True
        Me.txtDelayRight.BackColor = System.Drawing.SystemColors.Window
        Me.txtDelayRight.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDelayRight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDelayRight.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDelayRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDelayRight.Location = New System.Drawing.Point(320, 312)
        Me.txtDelayRight.MaxLength = 0
        Me.txtDelayRight.Name = "txtDelayRight"
        Me.txtDelayRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelayRight.Size = New System.Drawing.Size(32, 14)
        Me.txtDelayRight.TabIndex = 15
        Me.txtDelayRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdPrefs
        '
        Me.cmdPrefs.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdPrefs.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrefs.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdPrefs.Location = New System.Drawing.Point(200, 176)
        Me.cmdPrefs.Name = "cmdPrefs"
        Me.cmdPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrefs.Size = New System.Drawing.Size(97, 25)
        Me.cmdPrefs.TabIndex = 4
        Me.cmdPrefs.Text = "&Zurücksetzen§03316§"
        Me.cmdPrefs.UseVisualStyleBackColor = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdDelete.Location = New System.Drawing.Point(112, 176)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(89, 25)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "&Löschen§03317§"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdAdd.Location = New System.Drawing.Point(16, 176)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(97, 25)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "&Hinzufügen§03318§"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdSimulation
        '
        Me.cmdSimulation.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSimulation.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSimulation.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSimulation.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSimulation.Location = New System.Drawing.Point(512, 504)
        Me.cmdSimulation.Name = "cmdSimulation"
        Me.cmdSimulation.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSimulation.Size = New System.Drawing.Size(57, 25)
        Me.cmdSimulation.TabIndex = 20
        Me.cmdSimulation.Text = "Sim!§§§§"
        Me.cmdSimulation.UseVisualStyleBackColor = False
        Me.cmdSimulation.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(576, 504)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(97, 25)
        Me.cmdCancel.TabIndex = 21
        Me.cmdCancel.Text = "&Abbrechen§03319§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(680, 504)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(97, 25)
        Me.cmdOK.TabIndex = 22
        Me.cmdOK.Text = "&OK§03320§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtBoxWrong
        '
        Me.txtBoxWrong.AcceptsReturn = True
        Me.txtBoxWrong.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxWrong.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxWrong.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxWrong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxWrong.Location = New System.Drawing.Point(352, 528)
        Me.txtBoxWrong.MaxLength = 0
        Me.txtBoxWrong.Name = "txtBoxWrong"
        Me.txtBoxWrong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxWrong.Size = New System.Drawing.Size(33, 20)
        Me.txtBoxWrong.TabIndex = 24
        Me.txtBoxWrong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBoxWrong.Visible = False
        '
        'txtBoxRight
        '
        Me.txtBoxRight.AcceptsReturn = True
        Me.txtBoxRight.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoxRight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBoxRight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoxRight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBoxRight.Location = New System.Drawing.Point(320, 528)
        Me.txtBoxRight.MaxLength = 0
        Me.txtBoxRight.Name = "txtBoxRight"
        Me.txtBoxRight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBoxRight.Size = New System.Drawing.Size(33, 20)
        Me.txtBoxRight.TabIndex = 23
        Me.txtBoxRight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBoxRight.Visible = False
        '
        'cmdTakeOver
        '
        Me.cmdTakeOver.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdTakeOver.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTakeOver.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTakeOver.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdTakeOver.Location = New System.Drawing.Point(320, 504)
        Me.cmdTakeOver.Name = "cmdTakeOver"
        Me.cmdTakeOver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTakeOver.Size = New System.Drawing.Size(185, 25)
        Me.cmdTakeOver.TabIndex = 19
        Me.cmdTakeOver.Text = "&Änderungen übernehmen§03321§"
        Me.cmdTakeOver.UseVisualStyleBackColor = False
        Me.cmdTakeOver.Visible = False
        '
        'picBox
        '
        Me.picBox.BackColor = System.Drawing.SystemColors.Highlight
        Me.picBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picBox.Location = New System.Drawing.Point(320, 8)
        Me.picBox.Name = "picBox"
        Me.picBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBox.Size = New System.Drawing.Size(455, 193)
        Me.picBox.TabIndex = 17
        Me.picBox.TabStop = False
        '
        'cboLearnSys
        '
        Me.cboLearnSys.BackColor = System.Drawing.SystemColors.Window
        Me.cboLearnSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboLearnSys.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLearnSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLearnSys.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboLearnSys.Location = New System.Drawing.Point(16, 504)
        Me.cboLearnSys.Name = "cboLearnSys"
        Me.cboLearnSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboLearnSys.Size = New System.Drawing.Size(281, 22)
        Me.cboLearnSys.TabIndex = 14
        Me.cboLearnSys.Visible = False
        '
        'txtName
        '
        Me.txtName.AcceptsReturn = True
        Me.txtName.BackColor = System.Drawing.SystemColors.Window
        Me.txtName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtName.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtName.Location = New System.Drawing.Point(72, 224)
        Me.txtName.MaxLength = 0
        Me.txtName.Name = "txtName"
        Me.txtName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtName.Size = New System.Drawing.Size(225, 20)
        Me.txtName.TabIndex = 6
        '
        'lstSys
        '
        Me.lstSys.BackColor = System.Drawing.SystemColors.Window
        Me.lstSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstSys.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstSys.IntegralHeight = False
        Me.lstSys.ItemHeight = 14
        Me.lstSys.Location = New System.Drawing.Point(16, 32)
        Me.lstSys.Name = "lstSys"
        Me.lstSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstSys.Size = New System.Drawing.Size(281, 138)
        Me.lstSys.TabIndex = 1
        '
        'picBoxSum
        '
        Me.picBoxSum.BackColor = System.Drawing.SystemColors.Highlight
        Me.picBoxSum.Cursor = System.Windows.Forms.Cursors.Default
        Me.picBoxSum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picBoxSum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.picBoxSum.Location = New System.Drawing.Point(320, 208)
        Me.picBoxSum.Name = "picBoxSum"
        Me.picBoxSum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picBoxSum.Size = New System.Drawing.Size(455, 297)
        Me.picBoxSum.TabIndex = 18
        Me.picBoxSum.TabStop = False
        '
        'picHint
        '
        Me.picHint.Cursor = System.Windows.Forms.Cursors.Default
        Me.picHint.Location = New System.Drawing.Point(776, 0)
        Me.picHint.Name = "picHint"
        Me.picHint.Size = New System.Drawing.Size(16, 16)
        Me.picHint.TabIndex = 25
        Me.picHint.TabStop = False
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfo.Location = New System.Drawing.Point(16, 328)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(281, 145)
        Me.lblInfo.TabIndex = 12
        Me.lblInfo.Text = "#"
        '
        'lblInfoCapt
        '
        Me.lblInfoCapt.AutoSize = True
        Me.lblInfoCapt.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoCapt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoCapt.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoCapt.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoCapt.Location = New System.Drawing.Point(16, 249)
        Me.lblInfoCapt.Name = "lblInfoCapt"
        Me.lblInfoCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoCapt.Size = New System.Drawing.Size(85, 16)
        Me.lblInfoCapt.TabIndex = 7
        Me.lblInfoCapt.Text = "&Info:§03322§"
        '
        'lblLearnSys
        '
        Me.lblLearnSys.AutoSize = True
        Me.lblLearnSys.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblLearnSys.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLearnSys.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLearnSys.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblLearnSys.Location = New System.Drawing.Point(16, 484)
        Me.lblLearnSys.Name = "lblLearnSys"
        Me.lblLearnSys.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLearnSys.Size = New System.Drawing.Size(270, 14)
        Me.lblLearnSys.TabIndex = 13
        Me.lblLearnSys.Text = "Fläche 1: Lernsystem für die Tutoriumslektion:§03323§"
        '
        'lblSysList
        '
        Me.lblSysList.AutoSize = True
        Me.lblSysList.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblSysList.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSysList.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSysList.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblSysList.Location = New System.Drawing.Point(16, 8)
        Me.lblSysList.Name = "lblSysList"
        Me.lblSysList.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSysList.Size = New System.Drawing.Size(189, 16)
        Me.lblSysList.TabIndex = 0
        Me.lblSysList.Text = "Verfügbare Systeme:§03324§"
        '
        'lblCurBox
        '
        Me.lblCurBox.AutoSize = True
        Me.lblCurBox.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblCurBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblCurBox.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurBox.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblCurBox.Location = New System.Drawing.Point(16, 297)
        Me.lblCurBox.Name = "lblCurBox"
        Me.lblCurBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCurBox.Size = New System.Drawing.Size(239, 16)
        Me.lblCurBox.TabIndex = 9
        Me.lblCurBox.Text = "Anzahl der Abfrage-&Flächen:§03325§"
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblName.Location = New System.Drawing.Point(16, 225)
        Me.lblName.Name = "lblName"
        Me.lblName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblName.Size = New System.Drawing.Size(98, 16)
        Me.lblName.TabIndex = 5
        Me.lblName.Text = "&Name:§03326§"
        '
        'nudNBox
        '
        Me.nudNBox.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.nudNBox.Location = New System.Drawing.Point(224, 296)
        Me.nudNBox.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudNBox.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudNBox.Name = "nudNBox"
        Me.nudNBox.Size = New System.Drawing.Size(40, 20)
        Me.nudNBox.TabIndex = 26
        Me.nudNBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNBox.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmSys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(794, 540)
        Me.Controls.Add(Me.nudNBox)
        Me.Controls.Add(Me.txtDelayWrong)
        Me.Controls.Add(Me.txtDelayRight)
        Me.Controls.Add(Me.txtBoxWrong)
        Me.Controls.Add(Me.txtBoxRight)
        Me.Controls.Add(Me.txtInfo)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.cmdPrefs)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdSimulation)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdTakeOver)
        Me.Controls.Add(Me.picBox)
        Me.Controls.Add(Me.cboLearnSys)
        Me.Controls.Add(Me.lstSys)
        Me.Controls.Add(Me.picBoxSum)
        Me.Controls.Add(Me.picHint)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblInfoCapt)
        Me.Controls.Add(Me.lblLearnSys)
        Me.Controls.Add(Me.lblSysList)
        Me.Controls.Add(Me.lblCurBox)
        Me.Controls.Add(Me.lblName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(-1, 25)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSys"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        CType(Me.picBox, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBoxSum, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picHint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudNBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
