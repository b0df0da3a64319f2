Option Strict Off
Option Explicit On

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmAudioConvertOpt
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblCompIntervalMs As System.Windows.Forms.Label
	Public WithEvents lblInfoNormalizer As System.Windows.Forms.Label
	Public WithEvents lblInfoCompressor As System.Windows.Forms.Label
    Friend WithEvents cmdSetPrefsNormalizer As System.Windows.Forms.Button
    Friend WithEvents cmdSetPrefsCompressor As System.Windows.Forms.Button
    Public WithEvents txtCompIntervalMax As System.Windows.Forms.TextBox
    Public WithEvents txtCompThreshold As System.Windows.Forms.TextBox
    Public WithEvents txtCompRatio As System.Windows.Forms.TextBox
    Public WithEvents txtCompIntervalMin As System.Windows.Forms.TextBox
    Public WithEvents txtNormLimitTolerance As System.Windows.Forms.TextBox
    Public WithEvents txtNormLimitMin As System.Windows.Forms.TextBox
    Public WithEvents txtNormNewRMS As System.Windows.Forms.TextBox
	Public WithEvents lblCompIntervalTo As System.Windows.Forms.Label
	Friend WithEvents chkUseNormalizer As System.Windows.Forms.CheckBox
	Friend WithEvents chkUseCompressor As System.Windows.Forms.CheckBox
	Public WithEvents lblCompThreshold As System.Windows.Forms.Label
	Public WithEvents lblCompRatio As System.Windows.Forms.Label
	Public WithEvents lblCompInterval As System.Windows.Forms.Label
	Public WithEvents lblNormLimitTolerance As System.Windows.Forms.Label
	Public WithEvents lblNormLimitMin As System.Windows.Forms.Label
	Public WithEvents lblNormNewRMS As System.Windows.Forms.Label
    Friend WithEvents cmdSetPrefsAll As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.lblCompIntervalMs = New System.Windows.Forms.Label()
		Me.lblInfoNormalizer = New System.Windows.Forms.Label()
		Me.lblInfoCompressor = New System.Windows.Forms.Label()
		Me.cmdSetPrefsNormalizer = New System.Windows.Forms.Button()
		Me.cmdSetPrefsCompressor = New System.Windows.Forms.Button()
		Me.txtCompIntervalMax = New System.Windows.Forms.TextBox()
		Me.txtCompThreshold = New System.Windows.Forms.TextBox()
		Me.txtCompRatio = New System.Windows.Forms.TextBox()
		Me.txtCompIntervalMin = New System.Windows.Forms.TextBox()
		Me.txtNormLimitTolerance = New System.Windows.Forms.TextBox()
		Me.txtNormLimitMin = New System.Windows.Forms.TextBox()
		Me.txtNormNewRMS = New System.Windows.Forms.TextBox()
		Me.lblCompIntervalTo = New System.Windows.Forms.Label()
		Me.chkUseNormalizer = New System.Windows.Forms.CheckBox()
		Me.chkUseCompressor = New System.Windows.Forms.CheckBox()
		Me.lblCompThreshold = New System.Windows.Forms.Label()
		Me.lblCompRatio = New System.Windows.Forms.Label()
		Me.lblCompInterval = New System.Windows.Forms.Label()
		Me.lblNormLimitTolerance = New System.Windows.Forms.Label()
		Me.lblNormLimitMin = New System.Windows.Forms.Label()
		Me.lblNormNewRMS = New System.Windows.Forms.Label()
		Me.cmdSetPrefsAll = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdCancel.Location = New System.Drawing.Point(410, 338)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(96, 25)
		Me.cmdCancel.TabIndex = 16
		Me.cmdCancel.Text = "&Abbrechen§06114§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdOK.Location = New System.Drawing.Point(306, 338)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(96, 25)
		Me.cmdOK.TabIndex = 17
		Me.cmdOK.Text = "&OK§06115§"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'lblCompIntervalMs
		'
		Me.lblCompIntervalMs.AutoSize = True
		Me.lblCompIntervalMs.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCompIntervalMs.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompIntervalMs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompIntervalMs.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCompIntervalMs.Location = New System.Drawing.Point(472, 92)
		Me.lblCompIntervalMs.Name = "lblCompIntervalMs"
		Me.lblCompIntervalMs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompIntervalMs.Size = New System.Drawing.Size(63, 14)
		Me.lblCompIntervalMs.TabIndex = 51
		Me.lblCompIntervalMs.Text = "{{X}} ms§04058§"
		'
		'lblInfoNormalizer
		'
		Me.lblInfoNormalizer.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblInfoNormalizer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfoNormalizer.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfoNormalizer.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblInfoNormalizer.Location = New System.Drawing.Point(24, 209)
		Me.lblInfoNormalizer.Name = "lblInfoNormalizer"
		Me.lblInfoNormalizer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfoNormalizer.Size = New System.Drawing.Size(472, 32)
		Me.lblInfoNormalizer.TabIndex = 58
		Me.lblInfoNormalizer.Text = "Hinweis: Ein Normalizer sorgt dafür, dass die empfundene Lautstärke (mathematisch ausgedrückt durch den RMS-Wert) bei allen Vertonungen einheitlich ist.§04074§"
		'
		'lblInfoCompressor
		'
		Me.lblInfoCompressor.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblInfoCompressor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfoCompressor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfoCompressor.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblInfoCompressor.Location = New System.Drawing.Point(24, 49)
		Me.lblInfoCompressor.Name = "lblInfoCompressor"
		Me.lblInfoCompressor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfoCompressor.Size = New System.Drawing.Size(472, 32)
		Me.lblInfoCompressor.TabIndex = 46
		Me.lblInfoCompressor.Text = "Hinweis: Der Kompressor reduziert Lautstärkeschwankungen innerhalb einer Vertonung, die bei der Aufnahme z.B. durch schwankende Entfernung vom Mikrofon entstehen.§04073§"
		'
		'cmdSetPrefsNormalizer
		'
		Me.cmdSetPrefsNormalizer.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdSetPrefsNormalizer.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdSetPrefsNormalizer.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdSetPrefsNormalizer.Location = New System.Drawing.Point(328, 182)
		Me.cmdSetPrefsNormalizer.Name = "cmdSetPrefsNormalizer"
		Me.cmdSetPrefsNormalizer.Size = New System.Drawing.Size(168, 22)
		Me.cmdSetPrefsNormalizer.TabIndex = 57
		Me.cmdSetPrefsNormalizer.Text = "Einstellungen zurücksetzen§04070§"
		Me.cmdSetPrefsNormalizer.UseVisualStyleBackColor = False
		'
		'cmdSetPrefsCompressor
		'
		Me.cmdSetPrefsCompressor.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdSetPrefsCompressor.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdSetPrefsCompressor.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdSetPrefsCompressor.Location = New System.Drawing.Point(328, 22)
		Me.cmdSetPrefsCompressor.Name = "cmdSetPrefsCompressor"
		Me.cmdSetPrefsCompressor.Size = New System.Drawing.Size(168, 22)
		Me.cmdSetPrefsCompressor.TabIndex = 45
		Me.cmdSetPrefsCompressor.Text = "Einstellungen zurücksetzen§04069§"
		Me.cmdSetPrefsCompressor.UseVisualStyleBackColor = False
		'
		'txtCompIntervalMax
		'
		Me.txtCompIntervalMax.AcceptsReturn = True
		Me.txtCompIntervalMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompIntervalMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompIntervalMax.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtCompIntervalMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompIntervalMax.Location = New System.Drawing.Point(424, 88)
		Me.txtCompIntervalMax.MaxLength = 0
		Me.txtCompIntervalMax.Name = "txtCompIntervalMax"
		Me.txtCompIntervalMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompIntervalMax.Size = New System.Drawing.Size(41, 20)
		Me.txtCompIntervalMax.TabIndex = 50
		Me.txtCompIntervalMax.Text = "150"
		Me.txtCompIntervalMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtCompThreshold
		'
		Me.txtCompThreshold.AcceptsReturn = True
		Me.txtCompThreshold.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompThreshold.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompThreshold.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtCompThreshold.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompThreshold.Location = New System.Drawing.Point(344, 114)
		Me.txtCompThreshold.MaxLength = 0
		Me.txtCompThreshold.Name = "txtCompThreshold"
		Me.txtCompThreshold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompThreshold.Size = New System.Drawing.Size(41, 20)
		Me.txtCompThreshold.TabIndex = 53
		Me.txtCompThreshold.Text = "0,025"
		Me.txtCompThreshold.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtCompRatio
		'
		Me.txtCompRatio.AcceptsReturn = True
		Me.txtCompRatio.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompRatio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompRatio.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtCompRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompRatio.Location = New System.Drawing.Point(344, 140)
		Me.txtCompRatio.MaxLength = 0
		Me.txtCompRatio.Name = "txtCompRatio"
		Me.txtCompRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompRatio.Size = New System.Drawing.Size(41, 20)
		Me.txtCompRatio.TabIndex = 55
		Me.txtCompRatio.Text = "4"
		Me.txtCompRatio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtCompIntervalMin
		'
		Me.txtCompIntervalMin.AcceptsReturn = True
		Me.txtCompIntervalMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtCompIntervalMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCompIntervalMin.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtCompIntervalMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCompIntervalMin.Location = New System.Drawing.Point(344, 88)
		Me.txtCompIntervalMin.MaxLength = 0
		Me.txtCompIntervalMin.Name = "txtCompIntervalMin"
		Me.txtCompIntervalMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCompIntervalMin.Size = New System.Drawing.Size(41, 20)
		Me.txtCompIntervalMin.TabIndex = 48
		Me.txtCompIntervalMin.Text = "-150"
		Me.txtCompIntervalMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNormLimitTolerance
		'
		Me.txtNormLimitTolerance.AcceptsReturn = True
		Me.txtNormLimitTolerance.BackColor = System.Drawing.SystemColors.Window
		Me.txtNormLimitTolerance.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNormLimitTolerance.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtNormLimitTolerance.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNormLimitTolerance.Location = New System.Drawing.Point(344, 272)
		Me.txtNormLimitTolerance.MaxLength = 0
		Me.txtNormLimitTolerance.Name = "txtNormLimitTolerance"
		Me.txtNormLimitTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNormLimitTolerance.Size = New System.Drawing.Size(41, 20)
		Me.txtNormLimitTolerance.TabIndex = 62
		Me.txtNormLimitTolerance.Text = "1,000"
		Me.txtNormLimitTolerance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNormLimitMin
		'
		Me.txtNormLimitMin.AcceptsReturn = True
		Me.txtNormLimitMin.BackColor = System.Drawing.SystemColors.Window
		Me.txtNormLimitMin.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNormLimitMin.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtNormLimitMin.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNormLimitMin.Location = New System.Drawing.Point(344, 298)
		Me.txtNormLimitMin.MaxLength = 0
		Me.txtNormLimitMin.Name = "txtNormLimitMin"
		Me.txtNormLimitMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNormLimitMin.Size = New System.Drawing.Size(41, 20)
		Me.txtNormLimitMin.TabIndex = 64
		Me.txtNormLimitMin.Text = "0,500"
		Me.txtNormLimitMin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtNormNewRMS
		'
		Me.txtNormNewRMS.AcceptsReturn = True
		Me.txtNormNewRMS.BackColor = System.Drawing.SystemColors.Window
		Me.txtNormNewRMS.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtNormNewRMS.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtNormNewRMS.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtNormNewRMS.Location = New System.Drawing.Point(344, 246)
		Me.txtNormNewRMS.MaxLength = 0
		Me.txtNormNewRMS.Name = "txtNormNewRMS"
		Me.txtNormNewRMS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtNormNewRMS.Size = New System.Drawing.Size(41, 20)
		Me.txtNormNewRMS.TabIndex = 60
		Me.txtNormNewRMS.Text = "0,10"
		Me.txtNormNewRMS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblCompIntervalTo
		'
		Me.lblCompIntervalTo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCompIntervalTo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompIntervalTo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompIntervalTo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCompIntervalTo.Location = New System.Drawing.Point(384, 92)
		Me.lblCompIntervalTo.Name = "lblCompIntervalTo"
		Me.lblCompIntervalTo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompIntervalTo.Size = New System.Drawing.Size(39, 18)
		Me.lblCompIntervalTo.TabIndex = 49
		Me.lblCompIntervalTo.Text = "{{X ms}} bis {{Y ms}}§04059§"
		Me.lblCompIntervalTo.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'chkUseNormalizer
		'
		Me.chkUseNormalizer.AutoSize = True
		Me.chkUseNormalizer.Checked = True
		Me.chkUseNormalizer.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkUseNormalizer.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseNormalizer.Location = New System.Drawing.Point(24, 184)
		Me.chkUseNormalizer.Name = "chkUseNormalizer"
		Me.chkUseNormalizer.Size = New System.Drawing.Size(302, 20)
		Me.chkUseNormalizer.TabIndex = 56
		Me.chkUseNormalizer.Text = "Normalizer und Limiter verwenden:§04076§"
		Me.chkUseNormalizer.UseVisualStyleBackColor = True
		'
		'chkUseCompressor
		'
		Me.chkUseCompressor.AutoSize = True
		Me.chkUseCompressor.Checked = True
		Me.chkUseCompressor.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkUseCompressor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseCompressor.Location = New System.Drawing.Point(24, 24)
		Me.chkUseCompressor.Name = "chkUseCompressor"
		Me.chkUseCompressor.Size = New System.Drawing.Size(230, 20)
		Me.chkUseCompressor.TabIndex = 44
		Me.chkUseCompressor.Text = "Kompressor verwenden:§04075§"
		Me.chkUseCompressor.UseVisualStyleBackColor = True
		'
		'lblCompThreshold
		'
		Me.lblCompThreshold.AutoSize = True
		Me.lblCompThreshold.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCompThreshold.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompThreshold.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompThreshold.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCompThreshold.Location = New System.Drawing.Point(40, 117)
		Me.lblCompThreshold.Name = "lblCompThreshold"
		Me.lblCompThreshold.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompThreshold.Size = New System.Drawing.Size(329, 14)
		Me.lblCompThreshold.TabIndex = 52
		Me.lblCompThreshold.Text = "Kompressor aktivieren ab einer geglätteten Amplitude von:§04060§"
		'
		'lblCompRatio
		'
		Me.lblCompRatio.AutoSize = True
		Me.lblCompRatio.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCompRatio.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompRatio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompRatio.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCompRatio.Location = New System.Drawing.Point(40, 143)
		Me.lblCompRatio.Name = "lblCompRatio"
		Me.lblCompRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompRatio.Size = New System.Drawing.Size(220, 14)
		Me.lblCompRatio.TabIndex = 54
		Me.lblCompRatio.Text = "Faktor der maximalen Kompression:§04061§"
		'
		'lblCompInterval
		'
		Me.lblCompInterval.AutoSize = True
		Me.lblCompInterval.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCompInterval.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCompInterval.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCompInterval.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCompInterval.Location = New System.Drawing.Point(40, 92)
		Me.lblCompInterval.Name = "lblCompInterval"
		Me.lblCompInterval.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCompInterval.Size = New System.Drawing.Size(318, 14)
		Me.lblCompInterval.TabIndex = 47
		Me.lblCompInterval.Text = "Glättungskurve errechnen durch Mittelwerte im Intervall:§04062§"
		'
		'lblNormLimitTolerance
		'
		Me.lblNormLimitTolerance.AutoSize = True
		Me.lblNormLimitTolerance.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNormLimitTolerance.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNormLimitTolerance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNormLimitTolerance.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNormLimitTolerance.Location = New System.Drawing.Point(40, 275)
		Me.lblNormLimitTolerance.Name = "lblNormLimitTolerance"
		Me.lblNormLimitTolerance.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNormLimitTolerance.Size = New System.Drawing.Size(335, 14)
		Me.lblNormLimitTolerance.TabIndex = 61
		Me.lblNormLimitTolerance.Text = "Limiter nicht einsetzen, wenn Amplitude niemals größer als:§04063§"
		'
		'lblNormLimitMin
		'
		Me.lblNormLimitMin.AutoSize = True
		Me.lblNormLimitMin.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNormLimitMin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNormLimitMin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNormLimitMin.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNormLimitMin.Location = New System.Drawing.Point(40, 301)
		Me.lblNormLimitMin.Name = "lblNormLimitMin"
		Me.lblNormLimitMin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNormLimitMin.Size = New System.Drawing.Size(245, 14)
		Me.lblNormLimitMin.TabIndex = 63
		Me.lblNormLimitMin.Text = "Limiter aktivieren ab einer Amplitude von:§04064§"
		'
		'lblNormNewRMS
		'
		Me.lblNormNewRMS.AutoSize = True
		Me.lblNormNewRMS.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblNormNewRMS.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblNormNewRMS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblNormNewRMS.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblNormNewRMS.Location = New System.Drawing.Point(40, 249)
		Me.lblNormNewRMS.Name = "lblNormNewRMS"
		Me.lblNormNewRMS.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblNormNewRMS.Size = New System.Drawing.Size(256, 14)
		Me.lblNormNewRMS.TabIndex = 59
		Me.lblNormNewRMS.Text = "Neuer RMS-Wert (Empfehlung: 0,1 bis 0,2):§04065§"
		'
		'cmdSetPrefsAll
		'
		Me.cmdSetPrefsAll.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdSetPrefsAll.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.cmdSetPrefsAll.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdSetPrefsAll.Location = New System.Drawing.Point(24, 336)
		Me.cmdSetPrefsAll.Name = "cmdSetPrefsAll"
		Me.cmdSetPrefsAll.Size = New System.Drawing.Size(192, 26)
		Me.cmdSetPrefsAll.TabIndex = 65
		Me.cmdSetPrefsAll.Text = "Alle Einstellungen zurücksetzen§04071§"
		Me.cmdSetPrefsAll.UseVisualStyleBackColor = False
		'
		'frmAudioConvertOpt
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Highlight
		Me.ClientSize = New System.Drawing.Size(518, 380)
		Me.Controls.Add(Me.cmdSetPrefsAll)
		Me.Controls.Add(Me.lblCompIntervalMs)
		Me.Controls.Add(Me.lblInfoNormalizer)
		Me.Controls.Add(Me.lblInfoCompressor)
		Me.Controls.Add(Me.cmdSetPrefsNormalizer)
		Me.Controls.Add(Me.cmdSetPrefsCompressor)
		Me.Controls.Add(Me.txtCompIntervalMax)
		Me.Controls.Add(Me.txtCompThreshold)
		Me.Controls.Add(Me.txtCompRatio)
		Me.Controls.Add(Me.txtCompIntervalMin)
		Me.Controls.Add(Me.txtNormLimitTolerance)
		Me.Controls.Add(Me.txtNormLimitMin)
		Me.Controls.Add(Me.txtNormNewRMS)
		Me.Controls.Add(Me.lblCompIntervalTo)
		Me.Controls.Add(Me.chkUseNormalizer)
		Me.Controls.Add(Me.chkUseCompressor)
		Me.Controls.Add(Me.lblCompThreshold)
		Me.Controls.Add(Me.lblCompRatio)
		Me.Controls.Add(Me.lblCompInterval)
		Me.Controls.Add(Me.lblNormLimitTolerance)
		Me.Controls.Add(Me.lblNormLimitMin)
		Me.Controls.Add(Me.lblNormNewRMS)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdOK)
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmAudioConvertOpt"
		Me.ShowIcon = False
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = ""
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
