<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInfoUser
#Region "Vom Windows Form Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblFirstLogin As System.Windows.Forms.Label
	Public WithEvents lblFirstLoginCapt As System.Windows.Forms.Label
	Public WithEvents lblSitCapt As System.Windows.Forms.Label
	Public WithEvents lblSit As System.Windows.Forms.Label
	Public WithEvents lblUnitCapt As System.Windows.Forms.Label
	Public WithEvents lblUnit As System.Windows.Forms.Label
	Public WithEvents lblWordsAvgCapt As System.Windows.Forms.Label
	Public WithEvents lblWordsAvg As System.Windows.Forms.Label
	Public WithEvents lblTimeCapt As System.Windows.Forms.Label
	Public WithEvents lblTime As System.Windows.Forms.Label
	Public WithEvents lblVocPointsCapt As System.Windows.Forms.Label
	Public WithEvents lblVocPoints As System.Windows.Forms.Label
	Public WithEvents lblPointsSumCapt As System.Windows.Forms.Label
	Public WithEvents lblPointsSum As System.Windows.Forms.Label
	Public WithEvents lblVocCapt As System.Windows.Forms.Label
	Public WithEvents lblVoc As System.Windows.Forms.Label
	Public WithEvents lblLearnedCapt As System.Windows.Forms.Label
	Public WithEvents lblLearned As System.Windows.Forms.Label
	Public WithEvents lblValCapt As System.Windows.Forms.Label
	Public WithEvents lblVal As System.Windows.Forms.Label
	Public WithEvents lblAgeCapt As System.Windows.Forms.Label
	Public WithEvents lblAge As System.Windows.Forms.Label
	Public WithEvents lblUnitsCapt As System.Windows.Forms.Label
	Public WithEvents lblUnits As System.Windows.Forms.Label
	Public WithEvents lblnVocCapt As System.Windows.Forms.Label
	Public WithEvents lblnVoc As System.Windows.Forms.Label
	Public WithEvents lblPoints As System.Windows.Forms.Label
	Public WithEvents lblPointsCapt As System.Windows.Forms.Label
	Public WithEvents lblFolderCapt As System.Windows.Forms.Label
	Public WithEvents lblTimeAndPoints As System.Windows.Forms.Label
	Public WithEvents lblTrainType As System.Windows.Forms.Label
	Public WithEvents lblTime2 As System.Windows.Forms.Label
	Public WithEvents lblTime2Capt As System.Windows.Forms.Label
	Public WithEvents lblWordsAvg2 As System.Windows.Forms.Label
	Public WithEvents lblWordsAvg2Capt As System.Windows.Forms.Label
	Public WithEvents lblUnit2 As System.Windows.Forms.Label
	Public WithEvents lblUnit2Capt As System.Windows.Forms.Label
	Public WithEvents lblLinLine As System.Windows.Forms.Label
	Public WithEvents cboFolder As System.Windows.Forms.ComboBox
	Public WithEvents cboTrainType As System.Windows.Forms.ComboBox
	Public WithEvents lblYAxis As System.Windows.Forms.Label
	Public WithEvents tabGraphType As System.Windows.Forms.TabControl
	Public WithEvents tabPeriod As System.Windows.Forms.TabControl
	Public WithEvents picDiagram As System.Windows.Forms.PictureBox
	Public WithEvents optYAxis_0 As System.Windows.Forms.RadioButton
	Public WithEvents optYAxis_1 As System.Windows.Forms.RadioButton
	Public WithEvents optYAxis_2 As System.Windows.Forms.RadioButton
	Public WithEvents optYAxis_4 As System.Windows.Forms.RadioButton
	Public WithEvents optYAxis_5 As System.Windows.Forms.RadioButton
	Public WithEvents cmdCheat As System.Windows.Forms.Button
	Public WithEvents chkWeekly As System.Windows.Forms.CheckBox
	Public WithEvents optYAxis_3 As System.Windows.Forms.RadioButton
	Public WithEvents tabStatistic As System.Windows.Forms.TabControl
	Public WithEvents tpgStatistic_0 As System.Windows.Forms.TabPage
	Public WithEvents tpgStatistic_1 As System.Windows.Forms.TabPage
	Public WithEvents tpgGraphType_0 As System.Windows.Forms.TabPage
	Public WithEvents tpgGraphType_1 As System.Windows.Forms.TabPage
	Public WithEvents tpgGraphType_2 As System.Windows.Forms.TabPage
	Public WithEvents tpgPeriod_0 As System.Windows.Forms.TabPage
	Public WithEvents tpgPeriod_1 As System.Windows.Forms.TabPage
	Public WithEvents tpgPeriod_2 As System.Windows.Forms.TabPage
	Public WithEvents tpgPeriod_3 As System.Windows.Forms.TabPage
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.tabStatistic = New System.Windows.Forms.TabControl
		Me.tpgStatistic_0 = New System.Windows.Forms.TabPage
		Me.lblLearned = New System.Windows.Forms.Label
		Me.lblVal = New System.Windows.Forms.Label
		Me.lblAge = New System.Windows.Forms.Label
		Me.lblUnits = New System.Windows.Forms.Label
		Me.lblnVoc = New System.Windows.Forms.Label
		Me.lblTime2 = New System.Windows.Forms.Label
		Me.lblWordsAvg2 = New System.Windows.Forms.Label
		Me.lblUnit2 = New System.Windows.Forms.Label
		Me.cboFolder = New System.Windows.Forms.ComboBox
		Me.cboTrainType = New System.Windows.Forms.ComboBox
		Me.lblFirstLogin = New System.Windows.Forms.Label
		Me.lblSit = New System.Windows.Forms.Label
		Me.lblUnit = New System.Windows.Forms.Label
		Me.lblWordsAvg = New System.Windows.Forms.Label
		Me.lblTime = New System.Windows.Forms.Label
		Me.lblVocPoints = New System.Windows.Forms.Label
		Me.lblPointsSum = New System.Windows.Forms.Label
		Me.lblVoc = New System.Windows.Forms.Label
		Me.lblPoints = New System.Windows.Forms.Label
		Me.cmdSubmitStat = New System.Windows.Forms.Button
		Me.lblFirstLoginCapt = New System.Windows.Forms.Label
		Me.lblSitCapt = New System.Windows.Forms.Label
		Me.lblUnitCapt = New System.Windows.Forms.Label
		Me.lblWordsAvgCapt = New System.Windows.Forms.Label
		Me.lblTimeCapt = New System.Windows.Forms.Label
		Me.lblVocPointsCapt = New System.Windows.Forms.Label
		Me.lblPointsSumCapt = New System.Windows.Forms.Label
		Me.lblVocCapt = New System.Windows.Forms.Label
		Me.lblLearnedCapt = New System.Windows.Forms.Label
		Me.lblValCapt = New System.Windows.Forms.Label
		Me.lblAgeCapt = New System.Windows.Forms.Label
		Me.lblUnitsCapt = New System.Windows.Forms.Label
		Me.lblnVocCapt = New System.Windows.Forms.Label
		Me.lblPointsCapt = New System.Windows.Forms.Label
		Me.lblFolderCapt = New System.Windows.Forms.Label
		Me.lblTimeAndPoints = New System.Windows.Forms.Label
		Me.lblTrainType = New System.Windows.Forms.Label
		Me.lblTime2Capt = New System.Windows.Forms.Label
		Me.lblWordsAvg2Capt = New System.Windows.Forms.Label
		Me.lblUnit2Capt = New System.Windows.Forms.Label
		Me.lblLinLine = New System.Windows.Forms.Label
		Me.tpgStatistic_1 = New System.Windows.Forms.TabPage
		Me.picDiagram = New System.Windows.Forms.PictureBox
		Me.tabGraphType = New System.Windows.Forms.TabControl
		Me.tpgGraphType_0 = New System.Windows.Forms.TabPage
		Me.tpgGraphType_1 = New System.Windows.Forms.TabPage
		Me.tpgGraphType_2 = New System.Windows.Forms.TabPage
		Me.lblYAxis = New System.Windows.Forms.Label
		Me.tabPeriod = New System.Windows.Forms.TabControl
		Me.tpgPeriod_0 = New System.Windows.Forms.TabPage
		Me.tpgPeriod_1 = New System.Windows.Forms.TabPage
		Me.tpgPeriod_2 = New System.Windows.Forms.TabPage
		Me.tpgPeriod_3 = New System.Windows.Forms.TabPage
		Me.tpgPeriod_4 = New System.Windows.Forms.TabPage
		Me.optYAxis_0 = New System.Windows.Forms.RadioButton
		Me.optYAxis_1 = New System.Windows.Forms.RadioButton
		Me.optYAxis_2 = New System.Windows.Forms.RadioButton
		Me.optYAxis_4 = New System.Windows.Forms.RadioButton
		Me.optYAxis_5 = New System.Windows.Forms.RadioButton
		Me.cmdCheat = New System.Windows.Forms.Button
		Me.chkWeekly = New System.Windows.Forms.CheckBox
		Me.optYAxis_3 = New System.Windows.Forms.RadioButton
		Me.cmdOK = New System.Windows.Forms.Button
		Me.tabStatistic.SuspendLayout()
		Me.tpgStatistic_0.SuspendLayout()
		Me.tpgStatistic_1.SuspendLayout()
		CType(Me.picDiagram, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tabGraphType.SuspendLayout()
		Me.tabPeriod.SuspendLayout()
		Me.SuspendLayout()
		'
		'tabStatistic
		'
		Me.tabStatistic.Controls.Add(Me.tpgStatistic_0)
		Me.tabStatistic.Controls.Add(Me.tpgStatistic_1)
		Me.tabStatistic.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabStatistic.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabStatistic.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabStatistic.Location = New System.Drawing.Point(16, 16)
		Me.tabStatistic.Name = "tabStatistic"
		Me.tabStatistic.SelectedIndex = 1
		Me.tabStatistic.Size = New System.Drawing.Size(760, 484)
		Me.tabStatistic.TabIndex = 0
		'
		'tpgStatistic_0
		'
		Me.tpgStatistic_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgStatistic_0.Controls.Add(Me.lblLearned)
		Me.tpgStatistic_0.Controls.Add(Me.lblVal)
		Me.tpgStatistic_0.Controls.Add(Me.lblAge)
		Me.tpgStatistic_0.Controls.Add(Me.lblUnits)
		Me.tpgStatistic_0.Controls.Add(Me.lblnVoc)
		Me.tpgStatistic_0.Controls.Add(Me.lblTime2)
		Me.tpgStatistic_0.Controls.Add(Me.lblWordsAvg2)
		Me.tpgStatistic_0.Controls.Add(Me.lblUnit2)
		Me.tpgStatistic_0.Controls.Add(Me.cboFolder)
		Me.tpgStatistic_0.Controls.Add(Me.cboTrainType)
		Me.tpgStatistic_0.Controls.Add(Me.lblFirstLogin)
		Me.tpgStatistic_0.Controls.Add(Me.lblSit)
		Me.tpgStatistic_0.Controls.Add(Me.lblUnit)
		Me.tpgStatistic_0.Controls.Add(Me.lblWordsAvg)
		Me.tpgStatistic_0.Controls.Add(Me.lblTime)
		Me.tpgStatistic_0.Controls.Add(Me.lblVocPoints)
		Me.tpgStatistic_0.Controls.Add(Me.lblPointsSum)
		Me.tpgStatistic_0.Controls.Add(Me.lblVoc)
		Me.tpgStatistic_0.Controls.Add(Me.lblPoints)
		Me.tpgStatistic_0.Controls.Add(Me.cmdSubmitStat)
		Me.tpgStatistic_0.Controls.Add(Me.lblFirstLoginCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblSitCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblUnitCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblWordsAvgCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblTimeCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblVocPointsCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblPointsSumCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblVocCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblLearnedCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblValCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblAgeCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblUnitsCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblnVocCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblPointsCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblFolderCapt)
		Me.tpgStatistic_0.Controls.Add(Me.lblTimeAndPoints)
		Me.tpgStatistic_0.Controls.Add(Me.lblTrainType)
		Me.tpgStatistic_0.Controls.Add(Me.lblTime2Capt)
		Me.tpgStatistic_0.Controls.Add(Me.lblWordsAvg2Capt)
		Me.tpgStatistic_0.Controls.Add(Me.lblUnit2Capt)
		Me.tpgStatistic_0.Controls.Add(Me.lblLinLine)
		Me.tpgStatistic_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgStatistic_0.Location = New System.Drawing.Point(4, 22)
		Me.tpgStatistic_0.Name = "tpgStatistic_0"
		Me.tpgStatistic_0.Size = New System.Drawing.Size(752, 458)
		Me.tpgStatistic_0.TabIndex = 0
		Me.tpgStatistic_0.Text = "&Aktueller Stand§02036§"
		'
		'lblLearned
		'
		Me.lblLearned.BackColor = System.Drawing.SystemColors.Control
		Me.lblLearned.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblLearned.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLearned.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLearned.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblLearned.Location = New System.Drawing.Point(656, 100)
		Me.lblLearned.Name = "lblLearned"
		Me.lblLearned.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLearned.Size = New System.Drawing.Size(81, 21)
		Me.lblLearned.TabIndex = 39
		Me.lblLearned.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblVal
		'
		Me.lblVal.BackColor = System.Drawing.SystemColors.Control
		Me.lblVal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblVal.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVal.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVal.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVal.Location = New System.Drawing.Point(656, 128)
		Me.lblVal.Name = "lblVal"
		Me.lblVal.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVal.Size = New System.Drawing.Size(81, 21)
		Me.lblVal.TabIndex = 41
		Me.lblVal.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblAge
		'
		Me.lblAge.BackColor = System.Drawing.SystemColors.Control
		Me.lblAge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblAge.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAge.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAge.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAge.Location = New System.Drawing.Point(656, 156)
		Me.lblAge.Name = "lblAge"
		Me.lblAge.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAge.Size = New System.Drawing.Size(81, 21)
		Me.lblAge.TabIndex = 43
		Me.lblAge.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblUnits
		'
		Me.lblUnits.BackColor = System.Drawing.SystemColors.Control
		Me.lblUnits.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblUnits.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnits.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnits.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnits.Location = New System.Drawing.Point(656, 184)
		Me.lblUnits.Name = "lblUnits"
		Me.lblUnits.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnits.Size = New System.Drawing.Size(81, 21)
		Me.lblUnits.TabIndex = 45
		Me.lblUnits.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblnVoc
		'
		Me.lblnVoc.BackColor = System.Drawing.SystemColors.Control
		Me.lblnVoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblnVoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblnVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblnVoc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblnVoc.Location = New System.Drawing.Point(656, 72)
		Me.lblnVoc.Name = "lblnVoc"
		Me.lblnVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblnVoc.Size = New System.Drawing.Size(81, 21)
		Me.lblnVoc.TabIndex = 37
		Me.lblnVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblTime2
		'
		Me.lblTime2.BackColor = System.Drawing.SystemColors.Control
		Me.lblTime2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTime2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTime2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTime2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTime2.Location = New System.Drawing.Point(656, 320)
		Me.lblTime2.Name = "lblTime2"
		Me.lblTime2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTime2.Size = New System.Drawing.Size(81, 21)
		Me.lblTime2.TabIndex = 53
		Me.lblTime2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblWordsAvg2
		'
		Me.lblWordsAvg2.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordsAvg2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblWordsAvg2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsAvg2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsAvg2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordsAvg2.Location = New System.Drawing.Point(656, 292)
		Me.lblWordsAvg2.Name = "lblWordsAvg2"
		Me.lblWordsAvg2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsAvg2.Size = New System.Drawing.Size(81, 21)
		Me.lblWordsAvg2.TabIndex = 51
		Me.lblWordsAvg2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblUnit2
		'
		Me.lblUnit2.BackColor = System.Drawing.SystemColors.Control
		Me.lblUnit2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblUnit2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnit2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnit2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnit2.Location = New System.Drawing.Point(656, 264)
		Me.lblUnit2.Name = "lblUnit2"
		Me.lblUnit2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnit2.Size = New System.Drawing.Size(81, 21)
		Me.lblUnit2.TabIndex = 49
		Me.lblUnit2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cboFolder
		'
		Me.cboFolder.BackColor = System.Drawing.SystemColors.Window
		Me.cboFolder.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboFolder.DropDownHeight = 240
		Me.cboFolder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboFolder.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboFolder.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboFolder.FormattingEnabled = True
		Me.cboFolder.IntegralHeight = False
		Me.cboFolder.Location = New System.Drawing.Point(496, 38)
		Me.cboFolder.Name = "cboFolder"
		Me.cboFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboFolder.Size = New System.Drawing.Size(153, 22)
		Me.cboFolder.Sorted = True
		Me.cboFolder.TabIndex = 35
		'
		'cboTrainType
		'
		Me.cboTrainType.BackColor = System.Drawing.SystemColors.Window
		Me.cboTrainType.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTrainType.DropDownHeight = 240
		Me.cboTrainType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTrainType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTrainType.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTrainType.FormattingEnabled = True
		Me.cboTrainType.IntegralHeight = False
		Me.cboTrainType.Location = New System.Drawing.Point(496, 230)
		Me.cboTrainType.Name = "cboTrainType"
		Me.cboTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTrainType.Size = New System.Drawing.Size(153, 22)
		Me.cboTrainType.TabIndex = 47
		'
		'lblFirstLogin
		'
		Me.lblFirstLogin.BackColor = System.Drawing.SystemColors.Control
		Me.lblFirstLogin.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFirstLogin.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFirstLogin.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFirstLogin.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFirstLogin.Location = New System.Drawing.Point(272, 72)
		Me.lblFirstLogin.Name = "lblFirstLogin"
		Me.lblFirstLogin.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFirstLogin.Size = New System.Drawing.Size(81, 21)
		Me.lblFirstLogin.TabIndex = 17
		Me.lblFirstLogin.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblSit
		'
		Me.lblSit.BackColor = System.Drawing.SystemColors.Control
		Me.lblSit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblSit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSit.Location = New System.Drawing.Point(272, 100)
		Me.lblSit.Name = "lblSit"
		Me.lblSit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSit.Size = New System.Drawing.Size(81, 21)
		Me.lblSit.TabIndex = 19
		Me.lblSit.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblUnit
		'
		Me.lblUnit.BackColor = System.Drawing.SystemColors.Control
		Me.lblUnit.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblUnit.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnit.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblUnit.Location = New System.Drawing.Point(272, 128)
		Me.lblUnit.Name = "lblUnit"
		Me.lblUnit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnit.Size = New System.Drawing.Size(81, 21)
		Me.lblUnit.TabIndex = 21
		Me.lblUnit.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblWordsAvg
		'
		Me.lblWordsAvg.BackColor = System.Drawing.SystemColors.Control
		Me.lblWordsAvg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblWordsAvg.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsAvg.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsAvg.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblWordsAvg.Location = New System.Drawing.Point(272, 156)
		Me.lblWordsAvg.Name = "lblWordsAvg"
		Me.lblWordsAvg.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsAvg.Size = New System.Drawing.Size(81, 21)
		Me.lblWordsAvg.TabIndex = 23
		Me.lblWordsAvg.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblTime
		'
		Me.lblTime.BackColor = System.Drawing.SystemColors.Control
		Me.lblTime.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblTime.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTime.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTime.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTime.Location = New System.Drawing.Point(272, 184)
		Me.lblTime.Name = "lblTime"
		Me.lblTime.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTime.Size = New System.Drawing.Size(81, 21)
		Me.lblTime.TabIndex = 25
		Me.lblTime.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblVocPoints
		'
		Me.lblVocPoints.BackColor = System.Drawing.SystemColors.Control
		Me.lblVocPoints.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblVocPoints.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVocPoints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVocPoints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVocPoints.Location = New System.Drawing.Point(272, 268)
		Me.lblVocPoints.Name = "lblVocPoints"
		Me.lblVocPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVocPoints.Size = New System.Drawing.Size(81, 21)
		Me.lblVocPoints.TabIndex = 31
		Me.lblVocPoints.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPointsSum
		'
		Me.lblPointsSum.BackColor = System.Drawing.SystemColors.Control
		Me.lblPointsSum.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPointsSum.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointsSum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPointsSum.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPointsSum.Location = New System.Drawing.Point(272, 296)
		Me.lblPointsSum.Name = "lblPointsSum"
		Me.lblPointsSum.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointsSum.Size = New System.Drawing.Size(81, 21)
		Me.lblPointsSum.TabIndex = 33
		Me.lblPointsSum.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblVoc
		'
		Me.lblVoc.BackColor = System.Drawing.SystemColors.Control
		Me.lblVoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblVoc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVoc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVoc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVoc.Location = New System.Drawing.Point(272, 212)
		Me.lblVoc.Name = "lblVoc"
		Me.lblVoc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVoc.Size = New System.Drawing.Size(81, 21)
		Me.lblVoc.TabIndex = 27
		Me.lblVoc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblPoints
		'
		Me.lblPoints.BackColor = System.Drawing.SystemColors.Control
		Me.lblPoints.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPoints.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPoints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPoints.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPoints.Location = New System.Drawing.Point(272, 240)
		Me.lblPoints.Name = "lblPoints"
		Me.lblPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPoints.Size = New System.Drawing.Size(81, 21)
		Me.lblPoints.TabIndex = 29
		Me.lblPoints.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'cmdSubmitStat
		'
		Me.cmdSubmitStat.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdSubmitStat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSubmitStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSubmitStat.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdSubmitStat.Location = New System.Drawing.Point(16, 412)
		Me.cmdSubmitStat.Name = "cmdSubmitStat"
		Me.cmdSubmitStat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSubmitStat.Size = New System.Drawing.Size(336, 25)
		Me.cmdSubmitStat.TabIndex = 63
		Me.cmdSubmitStat.Text = "Nutzungs-&Statistik anonym an Entwickler übertragen ...§02037§"
		Me.cmdSubmitStat.UseVisualStyleBackColor = False
		'
		'lblFirstLoginCapt
		'
		Me.lblFirstLoginCapt.AutoSize = True
		Me.lblFirstLoginCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFirstLoginCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFirstLoginCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFirstLoginCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFirstLoginCapt.Location = New System.Drawing.Point(16, 74)
		Me.lblFirstLoginCapt.Name = "lblFirstLoginCapt"
		Me.lblFirstLoginCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFirstLoginCapt.Size = New System.Drawing.Size(225, 14)
		Me.lblFirstLoginCapt.TabIndex = 16
		Me.lblFirstLoginCapt.Text = "Beginn der Arbeit mit dem+V+trainer:§02038§"
		'
		'lblSitCapt
		'
		Me.lblSitCapt.AutoSize = True
		Me.lblSitCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSitCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSitCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSitCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSitCapt.Location = New System.Drawing.Point(16, 102)
		Me.lblSitCapt.Name = "lblSitCapt"
		Me.lblSitCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSitCapt.Size = New System.Drawing.Size(205, 14)
		Me.lblSitCapt.TabIndex = 18
		Me.lblSitCapt.Text = "Anzahl der V+trainer-Sitzungen:§02039§"
		'
		'lblUnitCapt
		'
		Me.lblUnitCapt.AutoSize = True
		Me.lblUnitCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblUnitCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblUnitCapt.Location = New System.Drawing.Point(16, 130)
		Me.lblUnitCapt.Name = "lblUnitCapt"
		Me.lblUnitCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitCapt.Size = New System.Drawing.Size(249, 14)
		Me.lblUnitCapt.TabIndex = 20
		Me.lblUnitCapt.Text = "Anzahl der durchgenommenen Lektionen:§02040§"
		'
		'lblWordsAvgCapt
		'
		Me.lblWordsAvgCapt.AutoSize = True
		Me.lblWordsAvgCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblWordsAvgCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsAvgCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsAvgCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblWordsAvgCapt.Location = New System.Drawing.Point(16, 158)
		Me.lblWordsAvgCapt.Name = "lblWordsAvgCapt"
		Me.lblWordsAvgCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsAvgCapt.Size = New System.Drawing.Size(302, 14)
		Me.lblWordsAvgCapt.TabIndex = 22
		Me.lblWordsAvgCapt.Text = "Durchschnittliche Anzahl der V+einträge pro Lektion:§02041§"
		'
		'lblTimeCapt
		'
		Me.lblTimeCapt.AutoSize = True
		Me.lblTimeCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeCapt.Location = New System.Drawing.Point(16, 186)
		Me.lblTimeCapt.Name = "lblTimeCapt"
		Me.lblTimeCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeCapt.Size = New System.Drawing.Size(256, 14)
		Me.lblTimeCapt.TabIndex = 24
		Me.lblTimeCapt.Text = "Gesamte Trainingszeit (Stunden : Minuten):§02042§"
		'
		'lblVocPointsCapt
		'
		Me.lblVocPointsCapt.AutoSize = True
		Me.lblVocPointsCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblVocPointsCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVocPointsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVocPointsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblVocPointsCapt.Location = New System.Drawing.Point(16, 270)
		Me.lblVocPointsCapt.Name = "lblVocPointsCapt"
		Me.lblVocPointsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVocPointsCapt.Size = New System.Drawing.Size(204, 14)
		Me.lblVocPointsCapt.TabIndex = 30
		Me.lblVocPointsCapt.Text = "Bonuspunkte für die V+eingabe:§02043§"
		'
		'lblPointsSumCapt
		'
		Me.lblPointsSumCapt.AutoSize = True
		Me.lblPointsSumCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPointsSumCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointsSumCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPointsSumCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPointsSumCapt.Location = New System.Drawing.Point(16, 298)
		Me.lblPointsSumCapt.Name = "lblPointsSumCapt"
		Me.lblPointsSumCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointsSumCapt.Size = New System.Drawing.Size(255, 14)
		Me.lblPointsSumCapt.TabIndex = 32
		Me.lblPointsSumCapt.Text = "Gesamtpunktzahl für Training und Eingabe:§02044§"
		'
		'lblVocCapt
		'
		Me.lblVocCapt.AutoSize = True
		Me.lblVocCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblVocCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVocCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblVocCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblVocCapt.Location = New System.Drawing.Point(16, 214)
		Me.lblVocCapt.Name = "lblVocCapt"
		Me.lblVocCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVocCapt.Size = New System.Drawing.Size(264, 14)
		Me.lblVocCapt.TabIndex = 26
		Me.lblVocCapt.Text = "Anzahl der selbst eingegebenen V+einträge:§02045§"
		'
		'lblLearnedCapt
		'
		Me.lblLearnedCapt.AutoSize = True
		Me.lblLearnedCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblLearnedCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLearnedCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLearnedCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLearnedCapt.Location = New System.Drawing.Point(392, 102)
		Me.lblLearnedCapt.Name = "lblLearnedCapt"
		Me.lblLearnedCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLearnedCapt.Size = New System.Drawing.Size(209, 14)
		Me.lblLearnedCapt.TabIndex = 38
		Me.lblLearnedCapt.Text = "Anzahl der gelernten V+einträge:§02046§"
		'
		'lblValCapt
		'
		Me.lblValCapt.AutoSize = True
		Me.lblValCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblValCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblValCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblValCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblValCapt.Location = New System.Drawing.Point(392, 130)
		Me.lblValCapt.Name = "lblValCapt"
		Me.lblValCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblValCapt.Size = New System.Drawing.Size(291, 14)
		Me.lblValCapt.TabIndex = 40
		Me.lblValCapt.Text = "Wertung der V+einträge (Durchschnitt in Prozent):§02047§"
		'
		'lblAgeCapt
		'
		Me.lblAgeCapt.AutoSize = True
		Me.lblAgeCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblAgeCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAgeCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAgeCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblAgeCapt.Location = New System.Drawing.Point(392, 158)
		Me.lblAgeCapt.Name = "lblAgeCapt"
		Me.lblAgeCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAgeCapt.Size = New System.Drawing.Size(265, 14)
		Me.lblAgeCapt.TabIndex = 42
		Me.lblAgeCapt.Text = "Alter der V+einträge (Durchschnitt in Tagen):§02048§"
		'
		'lblUnitsCapt
		'
		Me.lblUnitsCapt.AutoSize = True
		Me.lblUnitsCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblUnitsCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnitsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnitsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblUnitsCapt.Location = New System.Drawing.Point(392, 186)
		Me.lblUnitsCapt.Name = "lblUnitsCapt"
		Me.lblUnitsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnitsCapt.Size = New System.Drawing.Size(250, 14)
		Me.lblUnitsCapt.TabIndex = 44
		Me.lblUnitsCapt.Text = "Zahl der Trainingslektionen pro V+eintrag:§02049§"
		'
		'lblnVocCapt
		'
		Me.lblnVocCapt.AutoSize = True
		Me.lblnVocCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblnVocCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblnVocCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblnVocCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblnVocCapt.Location = New System.Drawing.Point(392, 74)
		Me.lblnVocCapt.Name = "lblnVocCapt"
		Me.lblnVocCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblnVocCapt.Size = New System.Drawing.Size(247, 14)
		Me.lblnVocCapt.TabIndex = 36
		Me.lblnVocCapt.Text = "Gesamtzahl der verfügbaren V+einträge:§02050§"
		'
		'lblPointsCapt
		'
		Me.lblPointsCapt.AutoSize = True
		Me.lblPointsCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPointsCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPointsCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPointsCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPointsCapt.Location = New System.Drawing.Point(16, 242)
		Me.lblPointsCapt.Name = "lblPointsCapt"
		Me.lblPointsCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPointsCapt.Size = New System.Drawing.Size(173, 14)
		Me.lblPointsCapt.TabIndex = 28
		Me.lblPointsCapt.Text = "Punktzahl fürs V+training:§02051§"
		'
		'lblFolderCapt
		'
		Me.lblFolderCapt.AutoSize = True
		Me.lblFolderCapt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblFolderCapt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFolderCapt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFolderCapt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblFolderCapt.Location = New System.Drawing.Point(392, 42)
		Me.lblFolderCapt.Name = "lblFolderCapt"
		Me.lblFolderCapt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFolderCapt.Size = New System.Drawing.Size(106, 14)
		Me.lblFolderCapt.TabIndex = 34
		Me.lblFolderCapt.Text = "Lernstand§02052§"
		'
		'lblTimeAndPoints
		'
		Me.lblTimeAndPoints.AutoSize = True
		Me.lblTimeAndPoints.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTimeAndPoints.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTimeAndPoints.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTimeAndPoints.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTimeAndPoints.Location = New System.Drawing.Point(16, 42)
		Me.lblTimeAndPoints.Name = "lblTimeAndPoints"
		Me.lblTimeAndPoints.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTimeAndPoints.Size = New System.Drawing.Size(234, 14)
		Me.lblTimeAndPoints.TabIndex = 15
		Me.lblTimeAndPoints.Text = "Trainingszeit und Punkte{{score}}§02053§"
		'
		'lblTrainType
		'
		Me.lblTrainType.AutoSize = True
		Me.lblTrainType.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTrainType.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTrainType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTrainType.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTrainType.Location = New System.Drawing.Point(392, 234)
		Me.lblTrainType.Name = "lblTrainType"
		Me.lblTrainType.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTrainType.Size = New System.Drawing.Size(117, 14)
		Me.lblTrainType.TabIndex = 46
		Me.lblTrainType.Text = "Trainingstyp§02054§"
		'
		'lblTime2Capt
		'
		Me.lblTime2Capt.AutoSize = True
		Me.lblTime2Capt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblTime2Capt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTime2Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTime2Capt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblTime2Capt.Location = New System.Drawing.Point(392, 322)
		Me.lblTime2Capt.Name = "lblTime2Capt"
		Me.lblTime2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTime2Capt.Size = New System.Drawing.Size(210, 14)
		Me.lblTime2Capt.TabIndex = 52
		Me.lblTime2Capt.Text = "Trainingszeit (Stunden : Minuten):§02055§"
		'
		'lblWordsAvg2Capt
		'
		Me.lblWordsAvg2Capt.AutoSize = True
		Me.lblWordsAvg2Capt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblWordsAvg2Capt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblWordsAvg2Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblWordsAvg2Capt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblWordsAvg2Capt.Location = New System.Drawing.Point(392, 294)
		Me.lblWordsAvg2Capt.Name = "lblWordsAvg2Capt"
		Me.lblWordsAvg2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblWordsAvg2Capt.Size = New System.Drawing.Size(302, 14)
		Me.lblWordsAvg2Capt.TabIndex = 50
		Me.lblWordsAvg2Capt.Text = "Durchschnittliche Anzahl der V+einträge pro Lektion:§02056§"
		'
		'lblUnit2Capt
		'
		Me.lblUnit2Capt.AutoSize = True
		Me.lblUnit2Capt.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblUnit2Capt.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblUnit2Capt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblUnit2Capt.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblUnit2Capt.Location = New System.Drawing.Point(392, 266)
		Me.lblUnit2Capt.Name = "lblUnit2Capt"
		Me.lblUnit2Capt.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblUnit2Capt.Size = New System.Drawing.Size(249, 14)
		Me.lblUnit2Capt.TabIndex = 48
		Me.lblUnit2Capt.Text = "Anzahl der durchgenommenen Lektionen:§02057§"
		'
		'lblLinLine
		'
		Me.lblLinLine.BackColor = System.Drawing.SystemColors.HighlightText
		Me.lblLinLine.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLinLine.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLinLine.ForeColor = System.Drawing.SystemColors.Highlight
		Me.lblLinLine.Location = New System.Drawing.Point(372, 34)
		Me.lblLinLine.Name = "lblLinLine"
		Me.lblLinLine.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLinLine.Size = New System.Drawing.Size(1, 320)
		Me.lblLinLine.TabIndex = 62
		'
		'tpgStatistic_1
		'
		Me.tpgStatistic_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgStatistic_1.Controls.Add(Me.picDiagram)
		Me.tpgStatistic_1.Controls.Add(Me.tabGraphType)
		Me.tpgStatistic_1.Controls.Add(Me.lblYAxis)
		Me.tpgStatistic_1.Controls.Add(Me.tabPeriod)
		Me.tpgStatistic_1.Controls.Add(Me.optYAxis_0)
		Me.tpgStatistic_1.Controls.Add(Me.optYAxis_1)
		Me.tpgStatistic_1.Controls.Add(Me.optYAxis_2)
		Me.tpgStatistic_1.Controls.Add(Me.optYAxis_4)
		Me.tpgStatistic_1.Controls.Add(Me.optYAxis_5)
		Me.tpgStatistic_1.Controls.Add(Me.cmdCheat)
		Me.tpgStatistic_1.Controls.Add(Me.chkWeekly)
		Me.tpgStatistic_1.Controls.Add(Me.optYAxis_3)
		Me.tpgStatistic_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgStatistic_1.Location = New System.Drawing.Point(4, 22)
		Me.tpgStatistic_1.Name = "tpgStatistic_1"
		Me.tpgStatistic_1.Size = New System.Drawing.Size(752, 458)
		Me.tpgStatistic_1.TabIndex = 1
		Me.tpgStatistic_1.Text = "&Entwicklung§02058§"
		'
		'picDiagram
		'
		Me.picDiagram.BackColor = System.Drawing.SystemColors.Control
		Me.picDiagram.Cursor = System.Windows.Forms.Cursors.Default
		Me.picDiagram.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.picDiagram.ForeColor = System.Drawing.SystemColors.ControlText
		Me.picDiagram.Location = New System.Drawing.Point(169, 35)
		Me.picDiagram.Name = "picDiagram"
		Me.picDiagram.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picDiagram.Size = New System.Drawing.Size(567, 388)
		Me.picDiagram.TabIndex = 14
		Me.picDiagram.TabStop = False
		'
		'tabGraphType
		'
		Me.tabGraphType.Controls.Add(Me.tpgGraphType_0)
		Me.tabGraphType.Controls.Add(Me.tpgGraphType_1)
		Me.tabGraphType.Controls.Add(Me.tpgGraphType_2)
		Me.tabGraphType.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabGraphType.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabGraphType.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabGraphType.Location = New System.Drawing.Point(168, 14)
		Me.tabGraphType.Name = "tabGraphType"
		Me.tabGraphType.SelectedIndex = 0
		Me.tabGraphType.Size = New System.Drawing.Size(568, 33)
		Me.tabGraphType.TabIndex = 10
		'
		'tpgGraphType_0
		'
		Me.tpgGraphType_0.Location = New System.Drawing.Point(4, 22)
		Me.tpgGraphType_0.Name = "tpgGraphType_0"
		Me.tpgGraphType_0.Size = New System.Drawing.Size(560, 7)
		Me.tpgGraphType_0.TabIndex = 0
		Me.tpgGraphType_0.Text = "&Tagesergebnisse§02060§"
		'
		'tpgGraphType_1
		'
		Me.tpgGraphType_1.Location = New System.Drawing.Point(4, 22)
		Me.tpgGraphType_1.Name = "tpgGraphType_1"
		Me.tpgGraphType_1.Size = New System.Drawing.Size(560, 7)
		Me.tpgGraphType_1.TabIndex = 1
		Me.tpgGraphType_1.Text = "&Gesamtergebnis (Y-Achse frei)§02061§"
		'
		'tpgGraphType_2
		'
		Me.tpgGraphType_2.Location = New System.Drawing.Point(4, 22)
		Me.tpgGraphType_2.Name = "tpgGraphType_2"
		Me.tpgGraphType_2.Size = New System.Drawing.Size(560, 7)
		Me.tpgGraphType_2.TabIndex = 2
		Me.tpgGraphType_2.Text = "Gesamterge&bnis (Y-Achse ab 0)§02062§"
		'
		'lblYAxis
		'
		Me.lblYAxis.AutoSize = True
		Me.lblYAxis.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblYAxis.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblYAxis.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblYAxis.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblYAxis.Location = New System.Drawing.Point(16, 38)
		Me.lblYAxis.Name = "lblYAxis"
		Me.lblYAxis.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblYAxis.Size = New System.Drawing.Size(106, 16)
		Me.lblYAxis.TabIndex = 2
		Me.lblYAxis.Text = "Y-Achse§02059§"
		'
		'tabPeriod
		'
		Me.tabPeriod.Alignment = System.Windows.Forms.TabAlignment.Bottom
		Me.tabPeriod.Controls.Add(Me.tpgPeriod_0)
		Me.tabPeriod.Controls.Add(Me.tpgPeriod_1)
		Me.tabPeriod.Controls.Add(Me.tpgPeriod_2)
		Me.tabPeriod.Controls.Add(Me.tpgPeriod_3)
		Me.tabPeriod.Controls.Add(Me.tpgPeriod_4)
		Me.tabPeriod.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabPeriod.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabPeriod.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabPeriod.Location = New System.Drawing.Point(168, 34)
		Me.tabPeriod.Name = "tabPeriod"
		Me.tabPeriod.SelectedIndex = 0
		Me.tabPeriod.Size = New System.Drawing.Size(568, 410)
		Me.tabPeriod.TabIndex = 11
		'
		'tpgPeriod_0
		'
		Me.tpgPeriod_0.BackColor = System.Drawing.SystemColors.Control
		Me.tpgPeriod_0.Location = New System.Drawing.Point(4, 4)
		Me.tpgPeriod_0.Name = "tpgPeriod_0"
		Me.tpgPeriod_0.Size = New System.Drawing.Size(560, 384)
		Me.tpgPeriod_0.TabIndex = 0
		Me.tpgPeriod_0.Text = "1 W&oche§02063§"
		'
		'tpgPeriod_1
		'
		Me.tpgPeriod_1.Location = New System.Drawing.Point(4, 4)
		Me.tpgPeriod_1.Name = "tpgPeriod_1"
		Me.tpgPeriod_1.Size = New System.Drawing.Size(560, 396)
		Me.tpgPeriod_1.TabIndex = 1
		Me.tpgPeriod_1.Text = "1 &Monat§02064§"
		Me.tpgPeriod_1.UseVisualStyleBackColor = True
		'
		'tpgPeriod_2
		'
		Me.tpgPeriod_2.Location = New System.Drawing.Point(4, 4)
		Me.tpgPeriod_2.Name = "tpgPeriod_2"
		Me.tpgPeriod_2.Size = New System.Drawing.Size(560, 396)
		Me.tpgPeriod_2.TabIndex = 2
		Me.tpgPeriod_2.Text = "3 Mo&nate§02065§"
		Me.tpgPeriod_2.UseVisualStyleBackColor = True
		'
		'tpgPeriod_3
		'
		Me.tpgPeriod_3.Location = New System.Drawing.Point(4, 4)
		Me.tpgPeriod_3.Name = "tpgPeriod_3"
		Me.tpgPeriod_3.Size = New System.Drawing.Size(560, 396)
		Me.tpgPeriod_3.TabIndex = 3
		Me.tpgPeriod_3.Text = "1 &Jahr§02066§"
		Me.tpgPeriod_3.UseVisualStyleBackColor = True
		'
		'tpgPeriod_4
		'
		Me.tpgPeriod_4.Location = New System.Drawing.Point(4, 4)
		Me.tpgPeriod_4.Name = "tpgPeriod_4"
		Me.tpgPeriod_4.Size = New System.Drawing.Size(560, 396)
		Me.tpgPeriod_4.TabIndex = 4
		Me.tpgPeriod_4.Text = "3 Jahre§02067§"
		Me.tpgPeriod_4.UseVisualStyleBackColor = True
		'
		'optYAxis_0
		'
		Me.optYAxis_0.AutoSize = True
		Me.optYAxis_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.optYAxis_0.Checked = True
		Me.optYAxis_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYAxis_0.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYAxis_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optYAxis_0.Location = New System.Drawing.Point(16, 70)
		Me.optYAxis_0.Name = "optYAxis_0"
		Me.optYAxis_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYAxis_0.Size = New System.Drawing.Size(113, 18)
		Me.optYAxis_0.TabIndex = 3
		Me.optYAxis_0.TabStop = True
		Me.optYAxis_0.Text = "&Punktzahl§02068§"
		Me.optYAxis_0.UseVisualStyleBackColor = False
		'
		'optYAxis_1
		'
		Me.optYAxis_1.AutoSize = True
		Me.optYAxis_1.BackColor = System.Drawing.SystemColors.Highlight
		Me.optYAxis_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYAxis_1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYAxis_1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optYAxis_1.Location = New System.Drawing.Point(16, 94)
		Me.optYAxis_1.Name = "optYAxis_1"
		Me.optYAxis_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYAxis_1.Size = New System.Drawing.Size(154, 18)
		Me.optYAxis_1.TabIndex = 4
		Me.optYAxis_1.Text = "&Lernzeit (Minuten)§02069§"
		Me.optYAxis_1.UseVisualStyleBackColor = False
		'
		'optYAxis_2
		'
		Me.optYAxis_2.AutoSize = True
		Me.optYAxis_2.BackColor = System.Drawing.SystemColors.Highlight
		Me.optYAxis_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYAxis_2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYAxis_2.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optYAxis_2.Location = New System.Drawing.Point(16, 118)
		Me.optYAxis_2.Name = "optYAxis_2"
		Me.optYAxis_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYAxis_2.Size = New System.Drawing.Size(176, 18)
		Me.optYAxis_2.TabIndex = 5
		Me.optYAxis_2.Text = "Lernstoff (&V+einträge)§02070§"
		Me.optYAxis_2.UseVisualStyleBackColor = False
		'
		'optYAxis_4
		'
		Me.optYAxis_4.AutoSize = True
		Me.optYAxis_4.BackColor = System.Drawing.SystemColors.Highlight
		Me.optYAxis_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYAxis_4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYAxis_4.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optYAxis_4.Location = New System.Drawing.Point(16, 166)
		Me.optYAxis_4.Name = "optYAxis_4"
		Me.optYAxis_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYAxis_4.Size = New System.Drawing.Size(146, 18)
		Me.optYAxis_4.TabIndex = 7
		Me.optYAxis_4.Text = "&Wertungspunkte§02071§"
		Me.optYAxis_4.UseVisualStyleBackColor = False
		'
		'optYAxis_5
		'
		Me.optYAxis_5.AutoSize = True
		Me.optYAxis_5.BackColor = System.Drawing.SystemColors.Highlight
		Me.optYAxis_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYAxis_5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYAxis_5.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optYAxis_5.Location = New System.Drawing.Point(16, 190)
		Me.optYAxis_5.Name = "optYAxis_5"
		Me.optYAxis_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYAxis_5.Size = New System.Drawing.Size(185, 18)
		Me.optYAxis_5.TabIndex = 8
		Me.optYAxis_5.Text = "Eingegebene V+einträge§02072§"
		Me.optYAxis_5.UseVisualStyleBackColor = False
		'
		'cmdCheat
		'
		Me.cmdCheat.BackColor = System.Drawing.SystemColors.Highlight
		Me.cmdCheat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCheat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCheat.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.cmdCheat.Location = New System.Drawing.Point(16, 420)
		Me.cmdCheat.Name = "cmdCheat"
		Me.cmdCheat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCheat.Size = New System.Drawing.Size(137, 25)
		Me.cmdCheat.TabIndex = 1
		Me.cmdCheat.Text = "Werte er&finden§02073§"
		Me.cmdCheat.UseVisualStyleBackColor = False
		Me.cmdCheat.Visible = False
		'
		'chkWeekly
		'
		Me.chkWeekly.AutoSize = True
		Me.chkWeekly.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkWeekly.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkWeekly.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkWeekly.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkWeekly.Location = New System.Drawing.Point(16, 230)
		Me.chkWeekly.Name = "chkWeekly"
		Me.chkWeekly.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkWeekly.Size = New System.Drawing.Size(166, 18)
		Me.chkWeekly.TabIndex = 9
		Me.chkWeekly.Text = "Wochen &zus.fassen§02074§"
		Me.chkWeekly.UseVisualStyleBackColor = False
		'
		'optYAxis_3
		'
		Me.optYAxis_3.AutoSize = True
		Me.optYAxis_3.BackColor = System.Drawing.SystemColors.Highlight
		Me.optYAxis_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.optYAxis_3.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optYAxis_3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.optYAxis_3.Location = New System.Drawing.Point(16, 144)
		Me.optYAxis_3.Name = "optYAxis_3"
		Me.optYAxis_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optYAxis_3.Size = New System.Drawing.Size(164, 18)
		Me.optYAxis_3.TabIndex = 6
		Me.optYAxis_3.Text = "Gelernte V+einträge§02075§"
		Me.optYAxis_3.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(664, 504)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(112, 24)
		Me.cmdOK.TabIndex = 62
		Me.cmdOK.Text = "&Schließen§02076§"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'frmInfoUser
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(794, 540)
		Me.Controls.Add(Me.cmdOK)
		Me.Controls.Add(Me.tabStatistic)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.WindowText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.HelpButton = True
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmInfoUser"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.tabStatistic.ResumeLayout(False)
		Me.tpgStatistic_0.ResumeLayout(False)
		Me.tpgStatistic_0.PerformLayout()
		Me.tpgStatistic_1.ResumeLayout(False)
		Me.tpgStatistic_1.PerformLayout()
		CType(Me.picDiagram, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tabGraphType.ResumeLayout(False)
		Me.tabPeriod.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdSubmitStat As System.Windows.Forms.Button
	Friend WithEvents tpgPeriod_4 As System.Windows.Forms.TabPage
#End Region 
End Class
