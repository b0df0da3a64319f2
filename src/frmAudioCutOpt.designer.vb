<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAudioCutOpt
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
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
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtGateOpenHeight As System.Windows.Forms.TextBox
    Public WithEvents txtGateOpenBegin As System.Windows.Forms.TextBox
    Public WithEvents txtGateCloseHeight As System.Windows.Forms.TextBox
    Public WithEvents txtGateCloseBegin As System.Windows.Forms.TextBox
    Public WithEvents txtGateOpenEnd As System.Windows.Forms.TextBox
    Public WithEvents txtGateCloseEnd As System.Windows.Forms.TextBox
    Public WithEvents txtGateCloseWidth As System.Windows.Forms.TextBox
    Public WithEvents txtGateOpenWidth As System.Windows.Forms.TextBox
    Public WithEvents lblGateHeight_0 As System.Windows.Forms.Label
    Public WithEvents lblGateSub_0 As System.Windows.Forms.Label
    Public WithEvents lblGateAdd_0 As System.Windows.Forms.Label
    Public WithEvents lblGateMs_0 As System.Windows.Forms.Label
    Public WithEvents lblGateHeight_1 As System.Windows.Forms.Label
    Public WithEvents lblGateSub_1 As System.Windows.Forms.Label
    Public WithEvents lblGateAdd_1 As System.Windows.Forms.Label
    Public WithEvents lblGateMs_1 As System.Windows.Forms.Label
    Public WithEvents lblGateWidthMs_1 As System.Windows.Forms.Label
    Public WithEvents lblGateWidth_1 As System.Windows.Forms.Label
    Public WithEvents lblGateWidthMs_0 As System.Windows.Forms.Label
    Public WithEvents lblGateWidth_0 As System.Windows.Forms.Label
    Public WithEvents lblNoiseGate As System.Windows.Forms.Label
    'Note: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    '
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtGateOpenHeight = New System.Windows.Forms.TextBox()
        Me.txtGateOpenBegin = New System.Windows.Forms.TextBox()
        Me.txtGateCloseHeight = New System.Windows.Forms.TextBox()
        Me.txtGateCloseBegin = New System.Windows.Forms.TextBox()
        Me.txtGateOpenEnd = New System.Windows.Forms.TextBox()
        Me.txtGateCloseEnd = New System.Windows.Forms.TextBox()
        Me.txtGateCloseWidth = New System.Windows.Forms.TextBox()
        Me.txtGateOpenWidth = New System.Windows.Forms.TextBox()
        Me.lblGateHeight_0 = New System.Windows.Forms.Label()
        Me.lblGateSub_0 = New System.Windows.Forms.Label()
        Me.lblGateAdd_0 = New System.Windows.Forms.Label()
        Me.lblGateMs_0 = New System.Windows.Forms.Label()
        Me.lblGateHeight_1 = New System.Windows.Forms.Label()
        Me.lblGateSub_1 = New System.Windows.Forms.Label()
        Me.lblGateAdd_1 = New System.Windows.Forms.Label()
        Me.lblGateMs_1 = New System.Windows.Forms.Label()
        Me.lblGateWidthMs_1 = New System.Windows.Forms.Label()
        Me.lblGateWidth_1 = New System.Windows.Forms.Label()
        Me.lblGateWidthMs_0 = New System.Windows.Forms.Label()
        Me.lblGateWidth_0 = New System.Windows.Forms.Label()
        Me.lblNoiseGate = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdSetPrefsNoiseGate = New System.Windows.Forms.Button()
        Me.lblInfoNoiseGate = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'txtGateOpenHeight
        '
        Me.txtGateOpenHeight.AcceptsReturn = True
        Me.txtGateOpenHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateOpenHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateOpenHeight.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateOpenHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateOpenHeight.Location = New System.Drawing.Point(344, 86)
        Me.txtGateOpenHeight.MaxLength = 0
        Me.txtGateOpenHeight.Name = "txtGateOpenHeight"
        Me.txtGateOpenHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateOpenHeight.Size = New System.Drawing.Size(41, 20)
        Me.txtGateOpenHeight.TabIndex = 4
        Me.txtGateOpenHeight.Text = "0,025"
        Me.txtGateOpenHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateOpenBegin
        '
        Me.txtGateOpenBegin.AcceptsReturn = True
        Me.txtGateOpenBegin.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateOpenBegin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateOpenBegin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateOpenBegin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateOpenBegin.Location = New System.Drawing.Point(344, 112)
        Me.txtGateOpenBegin.MaxLength = 0
        Me.txtGateOpenBegin.Name = "txtGateOpenBegin"
        Me.txtGateOpenBegin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateOpenBegin.Size = New System.Drawing.Size(41, 20)
        Me.txtGateOpenBegin.TabIndex = 9
        Me.txtGateOpenBegin.Text = "-75"
        Me.txtGateOpenBegin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateCloseHeight
        '
        Me.txtGateCloseHeight.AcceptsReturn = True
        Me.txtGateCloseHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateCloseHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateCloseHeight.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateCloseHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateCloseHeight.Location = New System.Drawing.Point(344, 138)
        Me.txtGateCloseHeight.MaxLength = 0
        Me.txtGateCloseHeight.Name = "txtGateCloseHeight"
        Me.txtGateCloseHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateCloseHeight.Size = New System.Drawing.Size(41, 20)
        Me.txtGateCloseHeight.TabIndex = 14
        Me.txtGateCloseHeight.Text = "0,025"
        Me.txtGateCloseHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateCloseBegin
        '
        Me.txtGateCloseBegin.AcceptsReturn = True
        Me.txtGateCloseBegin.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateCloseBegin.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateCloseBegin.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateCloseBegin.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateCloseBegin.Location = New System.Drawing.Point(344, 163)
        Me.txtGateCloseBegin.MaxLength = 0
        Me.txtGateCloseBegin.Name = "txtGateCloseBegin"
        Me.txtGateCloseBegin.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateCloseBegin.Size = New System.Drawing.Size(41, 20)
        Me.txtGateCloseBegin.TabIndex = 19
        Me.txtGateCloseBegin.Text = "100"
        Me.txtGateCloseBegin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateOpenEnd
        '
        Me.txtGateOpenEnd.AcceptsReturn = True
        Me.txtGateOpenEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateOpenEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateOpenEnd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateOpenEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateOpenEnd.Location = New System.Drawing.Point(424, 112)
        Me.txtGateOpenEnd.MaxLength = 0
        Me.txtGateOpenEnd.Name = "txtGateOpenEnd"
        Me.txtGateOpenEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateOpenEnd.Size = New System.Drawing.Size(41, 20)
        Me.txtGateOpenEnd.TabIndex = 11
        Me.txtGateOpenEnd.Text = "-50"
        Me.txtGateOpenEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateCloseEnd
        '
        Me.txtGateCloseEnd.AcceptsReturn = True
        Me.txtGateCloseEnd.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateCloseEnd.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateCloseEnd.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateCloseEnd.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateCloseEnd.Location = New System.Drawing.Point(424, 163)
        Me.txtGateCloseEnd.MaxLength = 0
        Me.txtGateCloseEnd.Name = "txtGateCloseEnd"
        Me.txtGateCloseEnd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateCloseEnd.Size = New System.Drawing.Size(41, 20)
        Me.txtGateCloseEnd.TabIndex = 21
        Me.txtGateCloseEnd.Text = "150"
        Me.txtGateCloseEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateCloseWidth
        '
        Me.txtGateCloseWidth.AcceptsReturn = True
        Me.txtGateCloseWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateCloseWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateCloseWidth.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateCloseWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateCloseWidth.Location = New System.Drawing.Point(424, 138)
        Me.txtGateCloseWidth.MaxLength = 0
        Me.txtGateCloseWidth.Name = "txtGateCloseWidth"
        Me.txtGateCloseWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateCloseWidth.Size = New System.Drawing.Size(41, 20)
        Me.txtGateCloseWidth.TabIndex = 16
        Me.txtGateCloseWidth.Text = "200"
        Me.txtGateCloseWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtGateOpenWidth
        '
        Me.txtGateOpenWidth.AcceptsReturn = True
        Me.txtGateOpenWidth.BackColor = System.Drawing.SystemColors.Window
        Me.txtGateOpenWidth.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtGateOpenWidth.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.txtGateOpenWidth.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtGateOpenWidth.Location = New System.Drawing.Point(424, 86)
        Me.txtGateOpenWidth.MaxLength = 0
        Me.txtGateOpenWidth.Name = "txtGateOpenWidth"
        Me.txtGateOpenWidth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGateOpenWidth.Size = New System.Drawing.Size(41, 20)
        Me.txtGateOpenWidth.TabIndex = 6
        Me.txtGateOpenWidth.Text = "150"
        Me.txtGateOpenWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblGateHeight_0
        '
        Me.lblGateHeight_0.AutoSize = True
        Me.lblGateHeight_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateHeight_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateHeight_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateHeight_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateHeight_0.Location = New System.Drawing.Point(40, 89)
        Me.lblGateHeight_0.Name = "lblGateHeight_0"
        Me.lblGateHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateHeight_0.Size = New System.Drawing.Size(249, 14)
        Me.lblGateHeight_0.TabIndex = 3
        Me.lblGateHeight_0.Text = "Öffnen bei Überschreitung der Amplitude:§04045§"
        '
        'lblGateSub_0
        '
        Me.lblGateSub_0.AutoSize = True
        Me.lblGateSub_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateSub_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateSub_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateSub_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateSub_0.Location = New System.Drawing.Point(40, 115)
        Me.lblGateSub_0.Name = "lblGateSub_0"
        Me.lblGateSub_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateSub_0.Size = New System.Drawing.Size(309, 14)
        Me.lblGateSub_0.TabIndex = 8
        Me.lblGateSub_0.Text = "Relativ zum Überschreitungspunkt: Öffnen im Intervall:§04046§"
        '
        'lblGateAdd_0
        '
        Me.lblGateAdd_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateAdd_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateAdd_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateAdd_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateAdd_0.Location = New System.Drawing.Point(384, 115)
        Me.lblGateAdd_0.Name = "lblGateAdd_0"
        Me.lblGateAdd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateAdd_0.Size = New System.Drawing.Size(39, 18)
        Me.lblGateAdd_0.TabIndex = 10
        Me.lblGateAdd_0.Text = "{{X ms}} bis {{Y ms}}§04047§"
        Me.lblGateAdd_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGateMs_0
        '
        Me.lblGateMs_0.AutoSize = True
        Me.lblGateMs_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateMs_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateMs_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateMs_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateMs_0.Location = New System.Drawing.Point(472, 115)
        Me.lblGateMs_0.Name = "lblGateMs_0"
        Me.lblGateMs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateMs_0.Size = New System.Drawing.Size(63, 14)
        Me.lblGateMs_0.TabIndex = 12
        Me.lblGateMs_0.Text = "{{X}} ms§04048§"
        '
        'lblGateHeight_1
        '
        Me.lblGateHeight_1.AutoSize = True
        Me.lblGateHeight_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateHeight_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateHeight_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateHeight_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateHeight_1.Location = New System.Drawing.Point(40, 141)
        Me.lblGateHeight_1.Name = "lblGateHeight_1"
        Me.lblGateHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateHeight_1.Size = New System.Drawing.Size(266, 14)
        Me.lblGateHeight_1.TabIndex = 13
        Me.lblGateHeight_1.Text = "Schließen bei Unterschreitung der Amplitude:§04049§"
        '
        'lblGateSub_1
        '
        Me.lblGateSub_1.AutoSize = True
        Me.lblGateSub_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateSub_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateSub_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateSub_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateSub_1.Location = New System.Drawing.Point(40, 167)
        Me.lblGateSub_1.Name = "lblGateSub_1"
        Me.lblGateSub_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateSub_1.Size = New System.Drawing.Size(326, 14)
        Me.lblGateSub_1.TabIndex = 18
        Me.lblGateSub_1.Text = "Relativ zum Unterschreitungspunkt: Schließen im Intervall:§04050§"
        '
        'lblGateAdd_1
        '
        Me.lblGateAdd_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateAdd_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateAdd_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateAdd_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateAdd_1.Location = New System.Drawing.Point(384, 167)
        Me.lblGateAdd_1.Name = "lblGateAdd_1"
        Me.lblGateAdd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateAdd_1.Size = New System.Drawing.Size(39, 18)
        Me.lblGateAdd_1.TabIndex = 20
        Me.lblGateAdd_1.Text = "{{X ms}} bis {{Y ms}}§04051§"
        Me.lblGateAdd_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGateMs_1
        '
        Me.lblGateMs_1.AutoSize = True
        Me.lblGateMs_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateMs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateMs_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateMs_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateMs_1.Location = New System.Drawing.Point(472, 167)
        Me.lblGateMs_1.Name = "lblGateMs_1"
        Me.lblGateMs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateMs_1.Size = New System.Drawing.Size(63, 14)
        Me.lblGateMs_1.TabIndex = 22
        Me.lblGateMs_1.Text = "{{X}} ms§04052§"
        '
        'lblGateWidthMs_1
        '
        Me.lblGateWidthMs_1.AutoSize = True
        Me.lblGateWidthMs_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidthMs_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidthMs_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidthMs_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidthMs_1.Location = New System.Drawing.Point(472, 141)
        Me.lblGateWidthMs_1.Name = "lblGateWidthMs_1"
        Me.lblGateWidthMs_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidthMs_1.Size = New System.Drawing.Size(63, 14)
        Me.lblGateWidthMs_1.TabIndex = 17
        Me.lblGateWidthMs_1.Text = "{{X}} ms§04053§"
        '
        'lblGateWidth_1
        '
        Me.lblGateWidth_1.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidth_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidth_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidth_1.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidth_1.Location = New System.Drawing.Point(384, 141)
        Me.lblGateWidth_1.Name = "lblGateWidth_1"
        Me.lblGateWidth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidth_1.Size = New System.Drawing.Size(39, 18)
        Me.lblGateWidth_1.TabIndex = 15
        Me.lblGateWidth_1.Text = "für {{X ms}}§04054§"
        Me.lblGateWidth_1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblGateWidthMs_0
        '
        Me.lblGateWidthMs_0.AutoSize = True
        Me.lblGateWidthMs_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidthMs_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidthMs_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidthMs_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidthMs_0.Location = New System.Drawing.Point(472, 89)
        Me.lblGateWidthMs_0.Name = "lblGateWidthMs_0"
        Me.lblGateWidthMs_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidthMs_0.Size = New System.Drawing.Size(63, 14)
        Me.lblGateWidthMs_0.TabIndex = 7
        Me.lblGateWidthMs_0.Text = "{{X}} ms§04055§"
        '
        'lblGateWidth_0
        '
        Me.lblGateWidth_0.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblGateWidth_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGateWidth_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGateWidth_0.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblGateWidth_0.Location = New System.Drawing.Point(384, 89)
        Me.lblGateWidth_0.Name = "lblGateWidth_0"
        Me.lblGateWidth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGateWidth_0.Size = New System.Drawing.Size(39, 18)
        Me.lblGateWidth_0.TabIndex = 5
        Me.lblGateWidth_0.Text = "für {{X ms}}§04056§"
        Me.lblGateWidth_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblNoiseGate
        '
        Me.lblNoiseGate.AutoSize = True
        Me.lblNoiseGate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblNoiseGate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNoiseGate.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNoiseGate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblNoiseGate.Location = New System.Drawing.Point(24, 24)
        Me.lblNoiseGate.Name = "lblNoiseGate"
        Me.lblNoiseGate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNoiseGate.Size = New System.Drawing.Size(130, 16)
        Me.lblNoiseGate.TabIndex = 0
        Me.lblNoiseGate.Text = "Noise Gate:§04057§"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdCancel.Location = New System.Drawing.Point(400, 208)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(96, 26)
        Me.cmdCancel.TabIndex = 46
        Me.cmdCancel.Text = "&Abbrechen§04066§"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdOK.Location = New System.Drawing.Point(296, 208)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(96, 26)
        Me.cmdOK.TabIndex = 45
        Me.cmdOK.Text = "&OK§04067§"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSetPrefsNoiseGate
        '
        Me.cmdSetPrefsNoiseGate.BackColor = System.Drawing.SystemColors.Highlight
        Me.cmdSetPrefsNoiseGate.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSetPrefsNoiseGate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.cmdSetPrefsNoiseGate.Location = New System.Drawing.Point(24, 208)
        Me.cmdSetPrefsNoiseGate.Name = "cmdSetPrefsNoiseGate"
        Me.cmdSetPrefsNoiseGate.Size = New System.Drawing.Size(200, 24)
        Me.cmdSetPrefsNoiseGate.TabIndex = 1
        Me.cmdSetPrefsNoiseGate.Text = "Einstellungen zurücksetzen§04068§"
        Me.cmdSetPrefsNoiseGate.UseVisualStyleBackColor = False
        '
        'lblInfoNoiseGate
        '
        Me.lblInfoNoiseGate.BackColor = System.Drawing.SystemColors.Highlight
        Me.lblInfoNoiseGate.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfoNoiseGate.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblInfoNoiseGate.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.lblInfoNoiseGate.Location = New System.Drawing.Point(24, 49)
        Me.lblInfoNoiseGate.Name = "lblInfoNoiseGate"
        Me.lblInfoNoiseGate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfoNoiseGate.Size = New System.Drawing.Size(472, 32)
        Me.lblInfoNoiseGate.TabIndex = 2
        Me.lblInfoNoiseGate.Text = "Hinweis: Das Noise Gate ermöglicht es dem Computer, aus einer längeren Aufnahme e" & _
            "inzelne Vertonungseinheiten zu isolieren und die Lautstärke jeweils ein- und aus" & _
            "zublenden.§04072§"
        '
        'frmAudioCutOpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Highlight
        Me.ClientSize = New System.Drawing.Size(521, 256)
        Me.Controls.Add(Me.lblGateMs_0)
        Me.Controls.Add(Me.lblGateMs_1)
        Me.Controls.Add(Me.lblGateWidthMs_1)
        Me.Controls.Add(Me.lblGateWidthMs_0)
        Me.Controls.Add(Me.lblInfoNoiseGate)
        Me.Controls.Add(Me.cmdSetPrefsNoiseGate)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtGateOpenEnd)
        Me.Controls.Add(Me.txtGateCloseEnd)
        Me.Controls.Add(Me.txtGateCloseWidth)
        Me.Controls.Add(Me.txtGateOpenWidth)
        Me.Controls.Add(Me.txtGateOpenHeight)
        Me.Controls.Add(Me.txtGateOpenBegin)
        Me.Controls.Add(Me.txtGateCloseHeight)
        Me.Controls.Add(Me.txtGateCloseBegin)
        Me.Controls.Add(Me.lblGateAdd_0)
        Me.Controls.Add(Me.lblGateAdd_1)
        Me.Controls.Add(Me.lblGateWidth_1)
        Me.Controls.Add(Me.lblGateWidth_0)
        Me.Controls.Add(Me.lblGateHeight_0)
        Me.Controls.Add(Me.lblGateSub_0)
        Me.Controls.Add(Me.lblGateHeight_1)
        Me.Controls.Add(Me.lblGateSub_1)
        Me.Controls.Add(Me.lblNoiseGate)
        Me.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAudioCutOpt"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdSetPrefsNoiseGate As System.Windows.Forms.Button
    Public WithEvents lblInfoNoiseGate As System.Windows.Forms.Label
#End Region 
End Class
