<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmZErgane
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
	End Sub
	'Das Formular überschreibt den Löschvorgang der Basisklasse und führt vor dem Löschen noch eine Bereinigung durch.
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
		Public WithEvents lblDistCat60 As System.Windows.Forms.Label
		Public WithEvents lblFileSizeMax As System.Windows.Forms.Label
		Public WithEvents Label9 As System.Windows.Forms.Label
		Public WithEvents Label1 As System.Windows.Forms.Label
		Public WithEvents lblDistCat70 As System.Windows.Forms.Label
		Public WithEvents lblTranscript As System.Windows.Forms.Label
		Public WithEvents lblL1e As System.Windows.Forms.Label
		Public WithEvents Label4 As System.Windows.Forms.Label
		Public WithEvents Label7 As System.Windows.Forms.Label
		Public WithEvents lblL1d As System.Windows.Forms.Label
		Public WithEvents Label8 As System.Windows.Forms.Label
		Public WithEvents lblL1c As System.Windows.Forms.Label
		Public WithEvents Label6 As System.Windows.Forms.Label
		Public WithEvents lblL1b As System.Windows.Forms.Label
		Public WithEvents Label5 As System.Windows.Forms.Label
		Public WithEvents lblL1a As System.Windows.Forms.Label
		Public WithEvents Label3 As System.Windows.Forms.Label
		Public WithEvents Label2 As System.Windows.Forms.Label
		Public WithEvents lblPerc As System.Windows.Forms.Label
		Public WithEvents lblDatabases As System.Windows.Forms.Label
		Public WithEvents lblStatus As System.Windows.Forms.Label
		Public WithEvents lblAction As System.Windows.Forms.Label
		Public WithEvents lblDest As System.Windows.Forms.Label
		Public WithEvents lblSource As System.Windows.Forms.Label
		Public WithEvents chkUseInterResult As System.Windows.Forms.CheckBox
		Public WithEvents chkUseDat As System.Windows.Forms.CheckBox
		Public WithEvents txtFileSizeMax As System.Windows.Forms.TextBox
		Public WithEvents chkBig5GB As System.Windows.Forms.CheckBox
		Public WithEvents chkPinyinFirst As System.Windows.Forms.CheckBox
		Public WithEvents txtRndFac As System.Windows.Forms.TextBox
		Public WithEvents txtChapSize As System.Windows.Forms.TextBox
		Public WithEvents chkTransferCat As System.Windows.Forms.CheckBox
		Public WithEvents txtDistCat60 As System.Windows.Forms.TextBox
		Public WithEvents cboTranscript As System.Windows.Forms.ComboBox
		Public WithEvents chkReadCat As System.Windows.Forms.CheckBox
		Public WithEvents cmdSumUpLetters As System.Windows.Forms.Button
		Public WithEvents chkShowEspProb As System.Windows.Forms.CheckBox
		Public WithEvents chkReplace As System.Windows.Forms.CheckBox
		Public WithEvents cboGrouping As System.Windows.Forms.ComboBox
		Public WithEvents cboGroupCat As System.Windows.Forms.ComboBox
		Public WithEvents datData As System.Windows.Forms.Label
		Public WithEvents chkContinue As System.Windows.Forms.CheckBox
		Public WithEvents txtDistCat70 As System.Windows.Forms.TextBox
		Public WithEvents cmdReadPrio As System.Windows.Forms.Button
		Public WithEvents cmdStart As System.Windows.Forms.Button
		Public WithEvents tpgErgane_0 As System.Windows.Forms.TabPage
		Public WithEvents lblGermanTask As System.Windows.Forms.Label
		Public WithEvents lblGermanStatus As System.Windows.Forms.Label
		Public WithEvents lblGermanPerc As System.Windows.Forms.Label
		Public WithEvents lblGermanInfo As System.Windows.Forms.Label
		Public WithEvents lblTransferFreqInfo As System.Windows.Forms.Label
		Public WithEvents lblTableToGermanInfo As System.Windows.Forms.Label
		Public WithEvents lblLin1 As System.Windows.Forms.Label
		Public WithEvents lblLin2 As System.Windows.Forms.Label
		Public WithEvents cmdGerman As System.Windows.Forms.Button
		Public WithEvents txtInfo As System.Windows.Forms.TextBox
		Public WithEvents cmdTransferFreq As System.Windows.Forms.Button
		Public WithEvents cmdTableToGerman As System.Windows.Forms.Button
		Public WithEvents tpgErgane_1 As System.Windows.Forms.TabPage
		Public WithEvents txtXMLCount As System.Windows.Forms.TextBox
		Public WithEvents cmdXMLCountEntries As System.Windows.Forms.Button
		Public WithEvents chkContinueXML As System.Windows.Forms.CheckBox
		Public WithEvents cmdReadEsp As System.Windows.Forms.Button
		Public WithEvents txtXMLChars As System.Windows.Forms.TextBox
		Public WithEvents chkNoLetters As System.Windows.Forms.CheckBox
		Public WithEvents cmdStartXML As System.Windows.Forms.Button
		Public WithEvents cboCodepage As System.Windows.Forms.ComboBox
		Public WithEvents lblInfo As System.Windows.Forms.Label
		Public WithEvents lblFiles As System.Windows.Forms.Label
		Public WithEvents Label10 As System.Windows.Forms.Label
		Public WithEvents lblCodepage As System.Windows.Forms.Label
		Public WithEvents tpgErgane_2 As System.Windows.Forms.TabPage
		Public WithEvents tabErgane As System.Windows.Forms.TabControl
	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZErgane))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtRndFac = New System.Windows.Forms.TextBox
		Me.txtDistCat60 = New System.Windows.Forms.TextBox
		Me.txtDistCat70 = New System.Windows.Forms.TextBox
		Me.tabErgane = New System.Windows.Forms.TabControl
		Me.tpgErgane_0 = New System.Windows.Forms.TabPage
		Me.lstDest = New System.Windows.Forms.ListBox
		Me.lstSource = New System.Windows.Forms.ListBox
		Me.cboTranscript = New System.Windows.Forms.ComboBox
		Me.cboGrouping = New System.Windows.Forms.ComboBox
		Me.cboGroupCat = New System.Windows.Forms.ComboBox
		Me.txtFileSizeMax = New System.Windows.Forms.TextBox
		Me.txtChapSize = New System.Windows.Forms.TextBox
		Me.lblDest = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.lblPerc = New System.Windows.Forms.Label
		Me.lblStatus = New System.Windows.Forms.Label
		Me.lblAction = New System.Windows.Forms.Label
		Me.cmdSumUpLetters = New System.Windows.Forms.Button
		Me.datData = New System.Windows.Forms.Label
		Me.cmdReadPrio = New System.Windows.Forms.Button
		Me.cmdStart = New System.Windows.Forms.Button
		Me.lblDatabases = New System.Windows.Forms.Label
		Me.lblSource = New System.Windows.Forms.Label
		Me.chkContinue = New System.Windows.Forms.CheckBox
		Me.lblDistCat60 = New System.Windows.Forms.Label
		Me.lblFileSizeMax = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblDistCat70 = New System.Windows.Forms.Label
		Me.lblTranscript = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.chkUseInterResult = New System.Windows.Forms.CheckBox
		Me.chkUseDat = New System.Windows.Forms.CheckBox
		Me.chkBig5GB = New System.Windows.Forms.CheckBox
		Me.chkPinyinFirst = New System.Windows.Forms.CheckBox
		Me.chkTransferCat = New System.Windows.Forms.CheckBox
		Me.chkReadCat = New System.Windows.Forms.CheckBox
		Me.chkShowEspProb = New System.Windows.Forms.CheckBox
		Me.chkReplace = New System.Windows.Forms.CheckBox
		Me.pnlShape = New System.Windows.Forms.Panel
		Me.lblL1e = New System.Windows.Forms.Label
		Me.lblL1d = New System.Windows.Forms.Label
		Me.lblL1c = New System.Windows.Forms.Label
		Me.lblL1b = New System.Windows.Forms.Label
		Me.lblL1a = New System.Windows.Forms.Label
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.tpgErgane_1 = New System.Windows.Forms.TabPage
		Me.lstGerman = New System.Windows.Forms.ListBox
		Me.lblGermanTask = New System.Windows.Forms.Label
		Me.lblGermanStatus = New System.Windows.Forms.Label
		Me.lblGermanPerc = New System.Windows.Forms.Label
		Me.lblGermanInfo = New System.Windows.Forms.Label
		Me.lblTransferFreqInfo = New System.Windows.Forms.Label
		Me.lblTableToGermanInfo = New System.Windows.Forms.Label
		Me.lblLin1 = New System.Windows.Forms.Label
		Me.lblLin2 = New System.Windows.Forms.Label
		Me.cmdGerman = New System.Windows.Forms.Button
		Me.txtInfo = New System.Windows.Forms.TextBox
		Me.cmdTransferFreq = New System.Windows.Forms.Button
		Me.cmdTableToGerman = New System.Windows.Forms.Button
		Me.tpgErgane_2 = New System.Windows.Forms.TabPage
		Me.lstTxt = New System.Windows.Forms.ListBox
		Me.cboCodepage = New System.Windows.Forms.ComboBox
		Me.lblCodepage = New System.Windows.Forms.Label
		Me.txtXMLCount = New System.Windows.Forms.TextBox
		Me.cmdXMLCountEntries = New System.Windows.Forms.Button
		Me.chkContinueXML = New System.Windows.Forms.CheckBox
		Me.cmdReadEsp = New System.Windows.Forms.Button
		Me.txtXMLChars = New System.Windows.Forms.TextBox
		Me.chkNoLetters = New System.Windows.Forms.CheckBox
		Me.cmdStartXML = New System.Windows.Forms.Button
		Me.lblInfo = New System.Windows.Forms.Label
		Me.lblFiles = New System.Windows.Forms.Label
		Me.Label10 = New System.Windows.Forms.Label
		Me.tabErgane.SuspendLayout()
		Me.tpgErgane_0.SuspendLayout()
		Me.pnlShape.SuspendLayout()
		Me.tpgErgane_1.SuspendLayout()
		Me.tpgErgane_2.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtRndFac
		'
		Me.txtRndFac.AcceptsReturn = True
		Me.txtRndFac.BackColor = System.Drawing.SystemColors.Window
		Me.txtRndFac.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRndFac.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtRndFac.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRndFac.Location = New System.Drawing.Point(600, 62)
		Me.txtRndFac.MaxLength = 0
		Me.txtRndFac.Name = "txtRndFac"
		Me.txtRndFac.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRndFac.Size = New System.Drawing.Size(41, 20)
		Me.txtRndFac.TabIndex = 11
		Me.txtRndFac.Text = "10"
		Me.txtRndFac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtRndFac, "Bei Faktor 10 bleiben Grund- und Aufbauwortschatz bzw. Aufbau- und Spezialwortsch" & _
				"atz gerade noch voneinander getrennt (ihr Abstand beträgt 20 Einheiten).")
		'
		'txtDistCat60
		'
		Me.txtDistCat60.AcceptsReturn = True
		Me.txtDistCat60.BackColor = System.Drawing.SystemColors.Window
		Me.txtDistCat60.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDistCat60.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDistCat60.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDistCat60.Location = New System.Drawing.Point(704, 174)
		Me.txtDistCat60.MaxLength = 0
		Me.txtDistCat60.Name = "txtDistCat60"
		Me.txtDistCat60.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDistCat60.Size = New System.Drawing.Size(33, 20)
		Me.txtDistCat60.TabIndex = 18
		Me.txtDistCat60.Text = "0.7"
		Me.txtDistCat60.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtDistCat60, "2 = keine Überschneidung mit GWS; 1 = Hälfte vom einen überschneidet sich mit Hä" & _
				"lfte vom anderen; 0 = völlig gemischt.")
		Me.txtDistCat60.Visible = False
		'
		'txtDistCat70
		'
		Me.txtDistCat70.AcceptsReturn = True
		Me.txtDistCat70.BackColor = System.Drawing.SystemColors.Window
		Me.txtDistCat70.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtDistCat70.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDistCat70.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtDistCat70.Location = New System.Drawing.Point(704, 150)
		Me.txtDistCat70.MaxLength = 0
		Me.txtDistCat70.Name = "txtDistCat70"
		Me.txtDistCat70.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtDistCat70.Size = New System.Drawing.Size(33, 20)
		Me.txtDistCat70.TabIndex = 16
		Me.txtDistCat70.Text = "1.6"
		Me.txtDistCat70.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtDistCat70, "2 = keine Überschneidung mit GWS; 1 = Hälfte vom einen überschneidet sich mit Hä" & _
				"lfte vom anderen; 0 = völlig gemischt.")
		Me.txtDistCat70.Visible = False
		'
		'tabErgane
		'
		Me.tabErgane.Controls.Add(Me.tpgErgane_0)
		Me.tabErgane.Controls.Add(Me.tpgErgane_1)
		Me.tabErgane.Controls.Add(Me.tpgErgane_2)
		Me.tabErgane.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabErgane.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabErgane.Location = New System.Drawing.Point(8, 5)
		Me.tabErgane.Name = "tabErgane"
		Me.tabErgane.SelectedIndex = 0
		Me.tabErgane.Size = New System.Drawing.Size(767, 519)
		Me.tabErgane.TabIndex = 0
		'
		'tpgErgane_0
		'
		Me.tpgErgane_0.Controls.Add(Me.lstDest)
		Me.tpgErgane_0.Controls.Add(Me.lstSource)
		Me.tpgErgane_0.Controls.Add(Me.txtDistCat60)
		Me.tpgErgane_0.Controls.Add(Me.cboTranscript)
		Me.tpgErgane_0.Controls.Add(Me.cboGrouping)
		Me.tpgErgane_0.Controls.Add(Me.cboGroupCat)
		Me.tpgErgane_0.Controls.Add(Me.txtDistCat70)
		Me.tpgErgane_0.Controls.Add(Me.txtFileSizeMax)
		Me.tpgErgane_0.Controls.Add(Me.txtRndFac)
		Me.tpgErgane_0.Controls.Add(Me.txtChapSize)
		Me.tpgErgane_0.Controls.Add(Me.lblDest)
		Me.tpgErgane_0.Controls.Add(Me.Label9)
		Me.tpgErgane_0.Controls.Add(Me.lblPerc)
		Me.tpgErgane_0.Controls.Add(Me.lblStatus)
		Me.tpgErgane_0.Controls.Add(Me.lblAction)
		Me.tpgErgane_0.Controls.Add(Me.cmdSumUpLetters)
		Me.tpgErgane_0.Controls.Add(Me.datData)
		Me.tpgErgane_0.Controls.Add(Me.cmdReadPrio)
		Me.tpgErgane_0.Controls.Add(Me.cmdStart)
		Me.tpgErgane_0.Controls.Add(Me.lblDatabases)
		Me.tpgErgane_0.Controls.Add(Me.lblSource)
		Me.tpgErgane_0.Controls.Add(Me.chkContinue)
		Me.tpgErgane_0.Controls.Add(Me.lblDistCat60)
		Me.tpgErgane_0.Controls.Add(Me.lblFileSizeMax)
		Me.tpgErgane_0.Controls.Add(Me.Label1)
		Me.tpgErgane_0.Controls.Add(Me.lblDistCat70)
		Me.tpgErgane_0.Controls.Add(Me.lblTranscript)
		Me.tpgErgane_0.Controls.Add(Me.Label2)
		Me.tpgErgane_0.Controls.Add(Me.chkUseInterResult)
		Me.tpgErgane_0.Controls.Add(Me.chkUseDat)
		Me.tpgErgane_0.Controls.Add(Me.chkBig5GB)
		Me.tpgErgane_0.Controls.Add(Me.chkPinyinFirst)
		Me.tpgErgane_0.Controls.Add(Me.chkTransferCat)
		Me.tpgErgane_0.Controls.Add(Me.chkReadCat)
		Me.tpgErgane_0.Controls.Add(Me.chkShowEspProb)
		Me.tpgErgane_0.Controls.Add(Me.chkReplace)
		Me.tpgErgane_0.Controls.Add(Me.pnlShape)
		Me.tpgErgane_0.Location = New System.Drawing.Point(4, 22)
		Me.tpgErgane_0.Name = "tpgErgane_0"
		Me.tpgErgane_0.Size = New System.Drawing.Size(759, 493)
		Me.tpgErgane_0.TabIndex = 0
		Me.tpgErgane_0.Text = "Vokabeldateien erstellen§§§§"
		'
		'lstDest
		'
		Me.lstDest.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lstDest.FormattingEnabled = True
		Me.lstDest.IntegralHeight = False
		Me.lstDest.ItemHeight = 14
		Me.lstDest.Location = New System.Drawing.Point(181, 64)
		Me.lstDest.Name = "lstDest"
		Me.lstDest.Size = New System.Drawing.Size(160, 196)
		Me.lstDest.TabIndex = 4
		'
		'lstSource
		'
		Me.lstSource.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lstSource.FormattingEnabled = True
		Me.lstSource.IntegralHeight = False
		Me.lstSource.ItemHeight = 14
		Me.lstSource.Location = New System.Drawing.Point(8, 64)
		Me.lstSource.Name = "lstSource"
		Me.lstSource.Size = New System.Drawing.Size(160, 196)
		Me.lstSource.TabIndex = 2
		'
		'cboTranscript
		'
		Me.cboTranscript.BackColor = System.Drawing.SystemColors.Window
		Me.cboTranscript.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboTranscript.DropDownHeight = 240
		Me.cboTranscript.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboTranscript.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboTranscript.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboTranscript.IntegralHeight = False
		Me.cboTranscript.Items.AddRange(New Object() {"c^ g^ h^ j^ s^ u~", "ch gh hh jh sh uh", "cx gx hx jx sx ux"})
		Me.cboTranscript.Location = New System.Drawing.Point(600, 294)
		Me.cboTranscript.Name = "cboTranscript"
		Me.cboTranscript.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboTranscript.Size = New System.Drawing.Size(121, 22)
		Me.cboTranscript.TabIndex = 25
		'
		'cboGrouping
		'
		Me.cboGrouping.BackColor = System.Drawing.SystemColors.Window
		Me.cboGrouping.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboGrouping.DropDownHeight = 240
		Me.cboGrouping.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboGrouping.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboGrouping.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboGrouping.IntegralHeight = False
		Me.cboGrouping.Items.AddRange(New Object() {"Nur gleiche Bedeutungsfelder (Esp-Keys) gruppieren", "Alle mit gleichen Übersetzungen (Trans) gruppieren"})
		Me.cboGrouping.Location = New System.Drawing.Point(376, 228)
		Me.cboGrouping.Name = "cboGrouping"
		Me.cboGrouping.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboGrouping.Size = New System.Drawing.Size(353, 22)
		Me.cboGrouping.TabIndex = 21
		'
		'cboGroupCat
		'
		Me.cboGroupCat.BackColor = System.Drawing.SystemColors.Window
		Me.cboGroupCat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboGroupCat.DropDownHeight = 240
		Me.cboGroupCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboGroupCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboGroupCat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboGroupCat.IntegralHeight = False
		Me.cboGroupCat.Items.AddRange(New Object() {"schlechteste Kategorie", "Mittelwert der Kategorien", "beste Kategorie"})
		Me.cboGroupCat.Location = New System.Drawing.Point(464, 201)
		Me.cboGroupCat.Name = "cboGroupCat"
		Me.cboGroupCat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboGroupCat.Size = New System.Drawing.Size(265, 22)
		Me.cboGroupCat.TabIndex = 20
		'
		'txtFileSizeMax
		'
		Me.txtFileSizeMax.AcceptsReturn = True
		Me.txtFileSizeMax.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileSizeMax.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileSizeMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFileSizeMax.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileSizeMax.Location = New System.Drawing.Point(440, 40)
		Me.txtFileSizeMax.MaxLength = 0
		Me.txtFileSizeMax.Name = "txtFileSizeMax"
		Me.txtFileSizeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileSizeMax.Size = New System.Drawing.Size(41, 20)
		Me.txtFileSizeMax.TabIndex = 7
		Me.txtFileSizeMax.Text = "20000"
		Me.txtFileSizeMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'txtChapSize
		'
		Me.txtChapSize.AcceptsReturn = True
		Me.txtChapSize.BackColor = System.Drawing.SystemColors.Window
		Me.txtChapSize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtChapSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtChapSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtChapSize.Location = New System.Drawing.Point(440, 62)
		Me.txtChapSize.MaxLength = 0
		Me.txtChapSize.Name = "txtChapSize"
		Me.txtChapSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtChapSize.Size = New System.Drawing.Size(41, 20)
		Me.txtChapSize.TabIndex = 9
		Me.txtChapSize.Text = "25"
		Me.txtChapSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'
		'lblDest
		'
		Me.lblDest.AutoSize = True
		Me.lblDest.BackColor = System.Drawing.SystemColors.Control
		Me.lblDest.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDest.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDest.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDest.Location = New System.Drawing.Point(176, 40)
		Me.lblDest.Name = "lblDest"
		Me.lblDest.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDest.Size = New System.Drawing.Size(149, 14)
		Me.lblDest.TabIndex = 3
		Me.lblDest.Text = "Zielsprache (Sprache 2)§§§§"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.SystemColors.Control
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(520, 64)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(90, 14)
		Me.Label9.TabIndex = 10
		Me.Label9.Text = "Mischfaktor:§§§§"
		'
		'lblPerc
		'
		Me.lblPerc.BackColor = System.Drawing.SystemColors.Window
		Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPerc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPerc.Location = New System.Drawing.Point(677, 424)
		Me.lblPerc.Name = "lblPerc"
		Me.lblPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPerc.Size = New System.Drawing.Size(41, 19)
		Me.lblPerc.TabIndex = 43
		Me.lblPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblStatus
		'
		Me.lblStatus.BackColor = System.Drawing.SystemColors.Window
		Me.lblStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatus.Location = New System.Drawing.Point(613, 424)
		Me.lblStatus.Name = "lblStatus"
		Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatus.Size = New System.Drawing.Size(57, 19)
		Me.lblStatus.TabIndex = 42
		Me.lblStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblAction
		'
		Me.lblAction.BackColor = System.Drawing.SystemColors.Control
		Me.lblAction.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblAction.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblAction.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblAction.Location = New System.Drawing.Point(357, 424)
		Me.lblAction.Name = "lblAction"
		Me.lblAction.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblAction.Size = New System.Drawing.Size(249, 19)
		Me.lblAction.TabIndex = 41
		Me.lblAction.Text = "Fertig§§§§"
		'
		'cmdSumUpLetters
		'
		Me.cmdSumUpLetters.BackColor = System.Drawing.SystemColors.Control
		Me.cmdSumUpLetters.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSumUpLetters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSumUpLetters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSumUpLetters.Location = New System.Drawing.Point(8, 449)
		Me.cmdSumUpLetters.Name = "cmdSumUpLetters"
		Me.cmdSumUpLetters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSumUpLetters.Size = New System.Drawing.Size(233, 37)
		Me.cmdSumUpLetters.TabIndex = 44
		Me.cmdSumUpLetters.Text = "Buchstabenbestand der Quellsprache(n) ermitteln (Letters.txt)§§§§"
		Me.cmdSumUpLetters.UseVisualStyleBackColor = False
		'
		'datData
		'
		Me.datData.BackColor = System.Drawing.Color.Red
		Me.datData.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.datData.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.datData.ForeColor = System.Drawing.Color.Black
		Me.datData.Location = New System.Drawing.Point(568, 0)
		Me.datData.Name = "datData"
		Me.datData.Size = New System.Drawing.Size(105, 25)
		Me.datData.TabIndex = 47
		Me.datData.Text = "datData"
		Me.datData.Visible = False
		'
		'cmdReadPrio
		'
		Me.cmdReadPrio.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReadPrio.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReadPrio.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReadPrio.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReadPrio.Location = New System.Drawing.Point(240, 449)
		Me.cmdReadPrio.Name = "cmdReadPrio"
		Me.cmdReadPrio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReadPrio.Size = New System.Drawing.Size(233, 37)
		Me.cmdReadPrio.TabIndex = 45
		Me.cmdReadPrio.Text = "Prioritätenliste xy_prio.txt in die Datenbank, Spalte ""Freq"" übertragen§§§§"
		Me.cmdReadPrio.UseVisualStyleBackColor = False
		'
		'cmdStart
		'
		Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStart.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStart.Location = New System.Drawing.Point(472, 449)
		Me.cmdStart.Name = "cmdStart"
		Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStart.Size = New System.Drawing.Size(233, 37)
		Me.cmdStart.TabIndex = 46
		Me.cmdStart.Text = "Umwandlung der Datenbanken in Vokabeldateien beginnen§§§§"
		Me.cmdStart.UseVisualStyleBackColor = False
		'
		'lblDatabases
		'
		Me.lblDatabases.AutoSize = True
		Me.lblDatabases.BackColor = System.Drawing.SystemColors.Control
		Me.lblDatabases.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDatabases.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDatabases.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDatabases.Location = New System.Drawing.Point(8, 8)
		Me.lblDatabases.Name = "lblDatabases"
		Me.lblDatabases.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDatabases.Size = New System.Drawing.Size(360, 16)
		Me.lblDatabases.TabIndex = 0
		Me.lblDatabases.Text = "Ergane-Datenbanken (im aktuellen Access-Format):§§§§"
		'
		'lblSource
		'
		Me.lblSource.AutoSize = True
		Me.lblSource.BackColor = System.Drawing.SystemColors.Control
		Me.lblSource.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSource.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSource.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblSource.Location = New System.Drawing.Point(8, 40)
		Me.lblSource.Name = "lblSource"
		Me.lblSource.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSource.Size = New System.Drawing.Size(156, 14)
		Me.lblSource.TabIndex = 1
		Me.lblSource.Text = "Quellsprache (Sprache 1)§§§§"
		'
		'chkContinue
		'
		Me.chkContinue.AutoSize = True
		Me.chkContinue.BackColor = System.Drawing.SystemColors.Control
		Me.chkContinue.Checked = True
		Me.chkContinue.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkContinue.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkContinue.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkContinue.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkContinue.Location = New System.Drawing.Point(8, 266)
		Me.chkContinue.Name = "chkContinue"
		Me.chkContinue.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkContinue.Size = New System.Drawing.Size(249, 18)
		Me.chkContinue.TabIndex = 5
		Me.chkContinue.Text = "Automatisch zur nächsten Datei springen§§§§"
		Me.chkContinue.UseVisualStyleBackColor = False
		'
		'lblDistCat60
		'
		Me.lblDistCat60.AutoSize = True
		Me.lblDistCat60.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistCat60.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistCat60.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDistCat60.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistCat60.Location = New System.Drawing.Point(376, 176)
		Me.lblDistCat60.Name = "lblDistCat60"
		Me.lblDistCat60.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistCat60.Size = New System.Drawing.Size(335, 14)
		Me.lblDistCat60.TabIndex = 17
		Me.lblDistCat60.Text = "'Abstand' der Konjunktionen und Präpositionen vom GWS (0-2):§§§§"
		Me.lblDistCat60.Visible = False
		'
		'lblFileSizeMax
		'
		Me.lblFileSizeMax.AutoSize = True
		Me.lblFileSizeMax.BackColor = System.Drawing.SystemColors.Control
		Me.lblFileSizeMax.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFileSizeMax.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFileSizeMax.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFileSizeMax.Location = New System.Drawing.Point(360, 42)
		Me.lblFileSizeMax.Name = "lblFileSizeMax"
		Me.lblFileSizeMax.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFileSizeMax.Size = New System.Drawing.Size(87, 14)
		Me.lblFileSizeMax.TabIndex = 6
		Me.lblFileSizeMax.Text = "Dateigröße:§§§§"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Control
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(360, 64)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(95, 14)
		Me.Label1.TabIndex = 8
		Me.Label1.Text = "Kapitelgröße:§§§§"
		'
		'lblDistCat70
		'
		Me.lblDistCat70.AutoSize = True
		Me.lblDistCat70.BackColor = System.Drawing.SystemColors.Control
		Me.lblDistCat70.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDistCat70.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblDistCat70.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDistCat70.Location = New System.Drawing.Point(376, 152)
		Me.lblDistCat70.Name = "lblDistCat70"
		Me.lblDistCat70.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDistCat70.Size = New System.Drawing.Size(353, 14)
		Me.lblDistCat70.TabIndex = 15
		Me.lblDistCat70.Text = "'Abstand' der Pronomen, Zahlen und Grundwörter vom GWS (0-4):§§§§"
		Me.lblDistCat70.Visible = False
		'
		'lblTranscript
		'
		Me.lblTranscript.AutoSize = True
		Me.lblTranscript.BackColor = System.Drawing.SystemColors.Control
		Me.lblTranscript.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTranscript.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTranscript.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTranscript.Location = New System.Drawing.Point(376, 297)
		Me.lblTranscript.Name = "lblTranscript"
		Me.lblTranscript.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTranscript.Size = New System.Drawing.Size(236, 14)
		Me.lblTranscript.TabIndex = 24
		Me.lblTranscript.Text = "Umschrift für Sonderzeichen in Esperanto:§§§§"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.SystemColors.Control
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(376, 204)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(97, 14)
		Me.Label2.TabIndex = 19
		Me.Label2.Text = "Wortgruppen:§§§§"
		'
		'chkUseInterResult
		'
		Me.chkUseInterResult.AutoSize = True
		Me.chkUseInterResult.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseInterResult.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseInterResult.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseInterResult.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseInterResult.Location = New System.Drawing.Point(360, 88)
		Me.chkUseInterResult.Name = "chkUseInterResult"
		Me.chkUseInterResult.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseInterResult.Size = New System.Drawing.Size(394, 18)
		Me.chkUseInterResult.TabIndex = 12
		Me.chkUseInterResult.Text = "Zwischenergebnis verwenden, falls vorhanden (""quellspr - zielspr.txt"")§§§§"
		Me.chkUseInterResult.UseVisualStyleBackColor = False
		'
		'chkUseDat
		'
		Me.chkUseDat.AutoSize = True
		Me.chkUseDat.BackColor = System.Drawing.SystemColors.Control
		Me.chkUseDat.Checked = True
		Me.chkUseDat.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkUseDat.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkUseDat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkUseDat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkUseDat.Location = New System.Drawing.Point(360, 108)
		Me.chkUseDat.Name = "chkUseDat"
		Me.chkUseDat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkUseDat.Size = New System.Drawing.Size(307, 18)
		Me.chkUseDat.TabIndex = 13
		Me.chkUseDat.Text = "Fertigen Zielsprachen-Datensatz (xy.dat) verwenden§§§§"
		Me.chkUseDat.UseVisualStyleBackColor = False
		Me.chkUseDat.Visible = False
		'
		'chkBig5GB
		'
		Me.chkBig5GB.AutoSize = True
		Me.chkBig5GB.BackColor = System.Drawing.SystemColors.Control
		Me.chkBig5GB.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkBig5GB.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkBig5GB.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkBig5GB.Location = New System.Drawing.Point(360, 356)
		Me.chkBig5GB.Name = "chkBig5GB"
		Me.chkBig5GB.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkBig5GB.Size = New System.Drawing.Size(312, 18)
		Me.chkBig5GB.TabIndex = 28
		Me.chkBig5GB.Text = "CEDICT: ""(gb)"" bzw. ""(Big5)"" in Dateinamen aufnehmen§§§§"
		Me.chkBig5GB.UseVisualStyleBackColor = False
		'
		'chkPinyinFirst
		'
		Me.chkPinyinFirst.AutoSize = True
		Me.chkPinyinFirst.BackColor = System.Drawing.SystemColors.Control
		Me.chkPinyinFirst.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkPinyinFirst.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPinyinFirst.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkPinyinFirst.Location = New System.Drawing.Point(360, 336)
		Me.chkPinyinFirst.Name = "chkPinyinFirst"
		Me.chkPinyinFirst.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkPinyinFirst.Size = New System.Drawing.Size(343, 18)
		Me.chkPinyinFirst.TabIndex = 27
		Me.chkPinyinFirst.Text = "CEDICT: Pinyin zuerst anzeigen, Schriftzeichen als Lernhilfen§§§§"
		Me.chkPinyinFirst.UseVisualStyleBackColor = False
		'
		'chkTransferCat
		'
		Me.chkTransferCat.AutoSize = True
		Me.chkTransferCat.BackColor = System.Drawing.SystemColors.Control
		Me.chkTransferCat.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkTransferCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkTransferCat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkTransferCat.Location = New System.Drawing.Point(360, 256)
		Me.chkTransferCat.Name = "chkTransferCat"
		Me.chkTransferCat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkTransferCat.Size = New System.Drawing.Size(397, 18)
		Me.chkTransferCat.TabIndex = 22
		Me.chkTransferCat.Text = "Kategorien der Zielsprache auf Quellsprache (Spalte ""Freq"") übertragen§§§§"
		Me.chkTransferCat.UseVisualStyleBackColor = False
		'
		'chkReadCat
		'
		Me.chkReadCat.AutoSize = True
		Me.chkReadCat.BackColor = System.Drawing.SystemColors.Control
		Me.chkReadCat.Checked = True
		Me.chkReadCat.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkReadCat.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReadCat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkReadCat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReadCat.Location = New System.Drawing.Point(360, 128)
		Me.chkReadCat.Name = "chkReadCat"
		Me.chkReadCat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReadCat.Size = New System.Drawing.Size(299, 18)
		Me.chkReadCat.TabIndex = 14
		Me.chkReadCat.Text = "Kategorien aus Zielsprachen-Spalte ""Freq"" einlesen§§§§"
		Me.chkReadCat.UseVisualStyleBackColor = False
		Me.chkReadCat.Visible = False
		'
		'chkShowEspProb
		'
		Me.chkShowEspProb.AutoSize = True
		Me.chkShowEspProb.BackColor = System.Drawing.SystemColors.Control
		Me.chkShowEspProb.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkShowEspProb.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkShowEspProb.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkShowEspProb.Location = New System.Drawing.Point(360, 316)
		Me.chkShowEspProb.Name = "chkShowEspProb"
		Me.chkShowEspProb.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkShowEspProb.Size = New System.Drawing.Size(387, 18)
		Me.chkShowEspProb.TabIndex = 26
		Me.chkShowEspProb.Text = "Esperanto-Begriffe zeigen, die durch h-Ersetzung zweideutig werden§§§§"
		Me.chkShowEspProb.UseVisualStyleBackColor = False
		Me.chkShowEspProb.Visible = False
		'
		'chkReplace
		'
		Me.chkReplace.AutoSize = True
		Me.chkReplace.BackColor = System.Drawing.SystemColors.Control
		Me.chkReplace.Checked = True
		Me.chkReplace.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkReplace.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkReplace.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkReplace.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkReplace.Location = New System.Drawing.Point(360, 276)
		Me.chkReplace.Name = "chkReplace"
		Me.chkReplace.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkReplace.Size = New System.Drawing.Size(353, 18)
		Me.chkReplace.TabIndex = 23
		Me.chkReplace.Text = "Buchstabenersetzungen durchführen (Esperanto, Holländisch)§§§§"
		Me.chkReplace.UseVisualStyleBackColor = False
		'
		'pnlShape
		'
		Me.pnlShape.BackColor = System.Drawing.SystemColors.Highlight
		Me.pnlShape.Controls.Add(Me.lblL1e)
		Me.pnlShape.Controls.Add(Me.lblL1d)
		Me.pnlShape.Controls.Add(Me.lblL1c)
		Me.pnlShape.Controls.Add(Me.lblL1b)
		Me.pnlShape.Controls.Add(Me.lblL1a)
		Me.pnlShape.Controls.Add(Me.Label4)
		Me.pnlShape.Controls.Add(Me.Label7)
		Me.pnlShape.Controls.Add(Me.Label8)
		Me.pnlShape.Controls.Add(Me.Label6)
		Me.pnlShape.Controls.Add(Me.Label5)
		Me.pnlShape.Controls.Add(Me.Label3)
		Me.pnlShape.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.pnlShape.Location = New System.Drawing.Point(8, 290)
		Me.pnlShape.Name = "pnlShape"
		Me.pnlShape.Size = New System.Drawing.Size(342, 151)
		Me.pnlShape.TabIndex = 48
		'
		'lblL1e
		'
		Me.lblL1e.BackColor = System.Drawing.SystemColors.Window
		Me.lblL1e.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblL1e.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblL1e.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblL1e.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblL1e.Location = New System.Drawing.Point(276, 122)
		Me.lblL1e.Name = "lblL1e"
		Me.lblL1e.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblL1e.Size = New System.Drawing.Size(57, 19)
		Me.lblL1e.TabIndex = 40
		Me.lblL1e.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblL1d
		'
		Me.lblL1d.BackColor = System.Drawing.SystemColors.Window
		Me.lblL1d.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblL1d.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblL1d.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblL1d.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblL1d.Location = New System.Drawing.Point(276, 100)
		Me.lblL1d.Name = "lblL1d"
		Me.lblL1d.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblL1d.Size = New System.Drawing.Size(57, 19)
		Me.lblL1d.TabIndex = 38
		Me.lblL1d.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblL1c
		'
		Me.lblL1c.BackColor = System.Drawing.SystemColors.Window
		Me.lblL1c.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblL1c.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblL1c.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblL1c.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblL1c.Location = New System.Drawing.Point(276, 78)
		Me.lblL1c.Name = "lblL1c"
		Me.lblL1c.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblL1c.Size = New System.Drawing.Size(57, 19)
		Me.lblL1c.TabIndex = 36
		Me.lblL1c.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblL1b
		'
		Me.lblL1b.BackColor = System.Drawing.SystemColors.Window
		Me.lblL1b.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblL1b.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblL1b.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblL1b.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblL1b.Location = New System.Drawing.Point(276, 56)
		Me.lblL1b.Name = "lblL1b"
		Me.lblL1b.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblL1b.Size = New System.Drawing.Size(57, 19)
		Me.lblL1b.TabIndex = 34
		Me.lblL1b.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblL1a
		'
		Me.lblL1a.BackColor = System.Drawing.SystemColors.Window
		Me.lblL1a.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblL1a.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblL1a.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblL1a.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblL1a.Location = New System.Drawing.Point(276, 34)
		Me.lblL1a.Name = "lblL1a"
		Me.lblL1a.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblL1a.Size = New System.Drawing.Size(57, 19)
		Me.lblL1a.TabIndex = 32
		Me.lblL1a.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label4.Location = New System.Drawing.Point(0, 124)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(239, 14)
		Me.Label4.TabIndex = 39
		Me.Label4.Text = "Anzahl der verschiedenen Übersetzungen:§§§§"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label7.Location = New System.Drawing.Point(0, 102)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(225, 14)
		Me.Label7.TabIndex = 37
		Me.Label7.Text = "Anzahl der gefundenen Übersetzungen:§§§§"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label8.Location = New System.Drawing.Point(0, 80)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(251, 14)
		Me.Label8.TabIndex = 35
		Me.Label8.Text = "Anzahl der verschiedenen Bedeutungsfelder:§§§§"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label6.Location = New System.Drawing.Point(0, 58)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(272, 14)
		Me.Label6.TabIndex = 33
		Me.Label6.Text = "Anzahl der versch. fremdsprachigen Stichwörter:§§§§"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label5.Location = New System.Drawing.Point(0, 36)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(287, 14)
		Me.Label5.TabIndex = 31
		Me.Label5.Text = "Anzahl der Quellsprachen-Einträge in der Datenbank:§§§§"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label3.Location = New System.Drawing.Point(0, 8)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(166, 16)
		Me.Label3.TabIndex = 30
		Me.Label3.Text = "Statistischer Verlauf:§§§§"
		'
		'tpgErgane_1
		'
		Me.tpgErgane_1.Controls.Add(Me.lstGerman)
		Me.tpgErgane_1.Controls.Add(Me.lblGermanTask)
		Me.tpgErgane_1.Controls.Add(Me.lblGermanStatus)
		Me.tpgErgane_1.Controls.Add(Me.lblGermanPerc)
		Me.tpgErgane_1.Controls.Add(Me.lblGermanInfo)
		Me.tpgErgane_1.Controls.Add(Me.lblTransferFreqInfo)
		Me.tpgErgane_1.Controls.Add(Me.lblTableToGermanInfo)
		Me.tpgErgane_1.Controls.Add(Me.lblLin1)
		Me.tpgErgane_1.Controls.Add(Me.lblLin2)
		Me.tpgErgane_1.Controls.Add(Me.cmdGerman)
		Me.tpgErgane_1.Controls.Add(Me.txtInfo)
		Me.tpgErgane_1.Controls.Add(Me.cmdTransferFreq)
		Me.tpgErgane_1.Controls.Add(Me.cmdTableToGerman)
		Me.tpgErgane_1.Location = New System.Drawing.Point(4, 22)
		Me.tpgErgane_1.Name = "tpgErgane_1"
		Me.tpgErgane_1.Size = New System.Drawing.Size(759, 493)
		Me.tpgErgane_1.TabIndex = 1
		Me.tpgErgane_1.Text = "Deutsche Datenbank erweitern§§§§"
		'
		'lstGerman
		'
		Me.lstGerman.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lstGerman.FormattingEnabled = True
		Me.lstGerman.ItemHeight = 14
		Me.lstGerman.Location = New System.Drawing.Point(16, 80)
		Me.lstGerman.Name = "lstGerman"
		Me.lstGerman.Size = New System.Drawing.Size(152, 88)
		Me.lstGerman.TabIndex = 3
		'
		'lblGermanTask
		'
		Me.lblGermanTask.BackColor = System.Drawing.SystemColors.Control
		Me.lblGermanTask.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGermanTask.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGermanTask.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGermanTask.Location = New System.Drawing.Point(16, 360)
		Me.lblGermanTask.Name = "lblGermanTask"
		Me.lblGermanTask.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGermanTask.Size = New System.Drawing.Size(249, 19)
		Me.lblGermanTask.TabIndex = 9
		Me.lblGermanTask.Text = "Fertig§§§§"
		'
		'lblGermanStatus
		'
		Me.lblGermanStatus.BackColor = System.Drawing.SystemColors.Window
		Me.lblGermanStatus.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblGermanStatus.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGermanStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGermanStatus.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGermanStatus.Location = New System.Drawing.Point(272, 360)
		Me.lblGermanStatus.Name = "lblGermanStatus"
		Me.lblGermanStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGermanStatus.Size = New System.Drawing.Size(57, 19)
		Me.lblGermanStatus.TabIndex = 10
		Me.lblGermanStatus.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblGermanPerc
		'
		Me.lblGermanPerc.BackColor = System.Drawing.SystemColors.Window
		Me.lblGermanPerc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblGermanPerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGermanPerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGermanPerc.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGermanPerc.Location = New System.Drawing.Point(336, 360)
		Me.lblGermanPerc.Name = "lblGermanPerc"
		Me.lblGermanPerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGermanPerc.Size = New System.Drawing.Size(41, 19)
		Me.lblGermanPerc.TabIndex = 11
		Me.lblGermanPerc.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblGermanInfo
		'
		Me.lblGermanInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblGermanInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblGermanInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblGermanInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblGermanInfo.Location = New System.Drawing.Point(184, 80)
		Me.lblGermanInfo.Name = "lblGermanInfo"
		Me.lblGermanInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblGermanInfo.Size = New System.Drawing.Size(537, 97)
		Me.lblGermanInfo.TabIndex = 4
		Me.lblGermanInfo.Text = "#"
		'
		'lblTransferFreqInfo
		'
		Me.lblTransferFreqInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblTransferFreqInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTransferFreqInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTransferFreqInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTransferFreqInfo.Location = New System.Drawing.Point(424, 16)
		Me.lblTransferFreqInfo.Name = "lblTransferFreqInfo"
		Me.lblTransferFreqInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTransferFreqInfo.Size = New System.Drawing.Size(321, 49)
		Me.lblTransferFreqInfo.TabIndex = 1
		Me.lblTransferFreqInfo.Text = "Überträgt die Häufigkeits-Informationen der alten German-Old.xls-Datenbank in die" & _
				" neue, aus dem Internet geladene, von Ergane erweiterte deutsche Datenbank Germa" & _
				"n-New.xls§§§§"
		'
		'lblTableToGermanInfo
		'
		Me.lblTableToGermanInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblTableToGermanInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblTableToGermanInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblTableToGermanInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblTableToGermanInfo.Location = New System.Drawing.Point(344, 248)
		Me.lblTableToGermanInfo.Name = "lblTableToGermanInfo"
		Me.lblTableToGermanInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblTableToGermanInfo.Size = New System.Drawing.Size(401, 73)
		Me.lblTableToGermanInfo.TabIndex = 8
		Me.lblTableToGermanInfo.Text = "#"
		'
		'lblLin1
		'
		Me.lblLin1.BackColor = System.Drawing.SystemColors.WindowText
		Me.lblLin1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLin1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLin1.ForeColor = System.Drawing.SystemColors.Window
		Me.lblLin1.Location = New System.Drawing.Point(16, 64)
		Me.lblLin1.Name = "lblLin1"
		Me.lblLin1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLin1.Size = New System.Drawing.Size(720, 1)
		Me.lblLin1.TabIndex = 2
		'
		'lblLin2
		'
		Me.lblLin2.BackColor = System.Drawing.SystemColors.WindowText
		Me.lblLin2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLin2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLin2.ForeColor = System.Drawing.SystemColors.Window
		Me.lblLin2.Location = New System.Drawing.Point(16, 232)
		Me.lblLin2.Name = "lblLin2"
		Me.lblLin2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLin2.Size = New System.Drawing.Size(720, 1)
		Me.lblLin2.TabIndex = 6
		'
		'cmdGerman
		'
		Me.cmdGerman.BackColor = System.Drawing.SystemColors.Control
		Me.cmdGerman.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdGerman.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdGerman.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdGerman.Location = New System.Drawing.Point(16, 184)
		Me.cmdGerman.Name = "cmdGerman"
		Me.cmdGerman.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdGerman.Size = New System.Drawing.Size(401, 33)
		Me.cmdGerman.TabIndex = 5
		Me.cmdGerman.Text = "Datei Table-New.txt zum Ergänzen weiterer deutscher Übersetzungen erstellen§§§§"
		Me.cmdGerman.UseVisualStyleBackColor = False
		'
		'txtInfo
		'
		Me.txtInfo.AcceptsReturn = True
		Me.txtInfo.BackColor = System.Drawing.SystemColors.Window
		Me.txtInfo.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtInfo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtInfo.Location = New System.Drawing.Point(16, 392)
		Me.txtInfo.MaxLength = 0
		Me.txtInfo.Multiline = True
		Me.txtInfo.Name = "txtInfo"
		Me.txtInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtInfo.Size = New System.Drawing.Size(361, 57)
		Me.txtInfo.TabIndex = 12
		'
		'cmdTransferFreq
		'
		Me.cmdTransferFreq.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTransferFreq.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTransferFreq.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTransferFreq.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTransferFreq.Location = New System.Drawing.Point(16, 16)
		Me.cmdTransferFreq.Name = "cmdTransferFreq"
		Me.cmdTransferFreq.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTransferFreq.Size = New System.Drawing.Size(401, 39)
		Me.cmdTransferFreq.TabIndex = 0
		Me.cmdTransferFreq.Text = "German-Old.xls:German.[Type] nach German-New.xls:German.[Freq] transferieren§§§§"
		Me.cmdTransferFreq.UseVisualStyleBackColor = False
		'
		'cmdTableToGerman
		'
		Me.cmdTableToGerman.BackColor = System.Drawing.SystemColors.Control
		Me.cmdTableToGerman.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdTableToGerman.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdTableToGerman.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdTableToGerman.Location = New System.Drawing.Point(16, 248)
		Me.cmdTableToGerman.Name = "cmdTableToGerman"
		Me.cmdTableToGerman.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdTableToGerman.Size = New System.Drawing.Size(313, 33)
		Me.cmdTableToGerman.TabIndex = 7
		Me.cmdTableToGerman.Text = "Table-New 4.txt einlesen und in German-Full.xls umwandeln§§§§"
		Me.cmdTableToGerman.UseVisualStyleBackColor = False
		'
		'tpgErgane_2
		'
		Me.tpgErgane_2.Controls.Add(Me.lstTxt)
		Me.tpgErgane_2.Controls.Add(Me.cboCodepage)
		Me.tpgErgane_2.Controls.Add(Me.lblCodepage)
		Me.tpgErgane_2.Controls.Add(Me.txtXMLCount)
		Me.tpgErgane_2.Controls.Add(Me.cmdXMLCountEntries)
		Me.tpgErgane_2.Controls.Add(Me.chkContinueXML)
		Me.tpgErgane_2.Controls.Add(Me.cmdReadEsp)
		Me.tpgErgane_2.Controls.Add(Me.txtXMLChars)
		Me.tpgErgane_2.Controls.Add(Me.chkNoLetters)
		Me.tpgErgane_2.Controls.Add(Me.cmdStartXML)
		Me.tpgErgane_2.Controls.Add(Me.lblInfo)
		Me.tpgErgane_2.Controls.Add(Me.lblFiles)
		Me.tpgErgane_2.Controls.Add(Me.Label10)
		Me.tpgErgane_2.Location = New System.Drawing.Point(4, 22)
		Me.tpgErgane_2.Name = "tpgErgane_2"
		Me.tpgErgane_2.Size = New System.Drawing.Size(759, 493)
		Me.tpgErgane_2.TabIndex = 2
		Me.tpgErgane_2.Text = "Text- und XML-Dateien in Datenbanken umwandeln§§§§"
		'
		'lstTxt
		'
		Me.lstTxt.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.lstTxt.FormattingEnabled = True
		Me.lstTxt.IntegralHeight = False
		Me.lstTxt.ItemHeight = 14
		Me.lstTxt.Location = New System.Drawing.Point(16, 40)
		Me.lstTxt.Name = "lstTxt"
		Me.lstTxt.Size = New System.Drawing.Size(112, 377)
		Me.lstTxt.TabIndex = 1
		'
		'cboCodepage
		'
		Me.cboCodepage.BackColor = System.Drawing.SystemColors.Window
		Me.cboCodepage.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboCodepage.DropDownHeight = 240
		Me.cboCodepage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboCodepage.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboCodepage.IntegralHeight = False
		Me.cboCodepage.Items.AddRange(New Object() {"0 Western", "2 Symbol", "77 unbekannt", "136 unbekannt", "161 Griechisch", "162 Türkisch", "177 Hebräisch", "178 Arabisch", "186 Baltisch", "204 Kyrillisch", "238 Mitteleuropäisch", "255 unbekannt"})
		Me.cboCodepage.Location = New System.Drawing.Point(576, 16)
		Me.cboCodepage.Name = "cboCodepage"
		Me.cboCodepage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboCodepage.Size = New System.Drawing.Size(169, 22)
		Me.cboCodepage.TabIndex = 5
		'
		'lblCodepage
		'
		Me.lblCodepage.AutoSize = True
		Me.lblCodepage.BackColor = System.Drawing.SystemColors.Control
		Me.lblCodepage.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCodepage.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCodepage.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblCodepage.Location = New System.Drawing.Point(472, 16)
		Me.lblCodepage.Name = "lblCodepage"
		Me.lblCodepage.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCodepage.Size = New System.Drawing.Size(107, 14)
		Me.lblCodepage.TabIndex = 4
		Me.lblCodepage.Text = "Codepage-Test:§§§§"
		'
		'txtXMLCount
		'
		Me.txtXMLCount.AcceptsReturn = True
		Me.txtXMLCount.BackColor = System.Drawing.SystemColors.Window
		Me.txtXMLCount.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtXMLCount.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtXMLCount.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtXMLCount.Location = New System.Drawing.Point(339, 448)
		Me.txtXMLCount.MaxLength = 0
		Me.txtXMLCount.Name = "txtXMLCount"
		Me.txtXMLCount.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtXMLCount.Size = New System.Drawing.Size(408, 20)
		Me.txtXMLCount.TabIndex = 12
		Me.txtXMLCount.Text = "d:\Vokabeltrainer\Arbeit\Ergane\XML oder TXT\Result\*.mdb"
		'
		'cmdXMLCountEntries
		'
		Me.cmdXMLCountEntries.BackColor = System.Drawing.SystemColors.Control
		Me.cmdXMLCountEntries.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdXMLCountEntries.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdXMLCountEntries.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdXMLCountEntries.Location = New System.Drawing.Point(22, 448)
		Me.cmdXMLCountEntries.Name = "cmdXMLCountEntries"
		Me.cmdXMLCountEntries.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdXMLCountEntries.Size = New System.Drawing.Size(294, 25)
		Me.cmdXMLCountEntries.TabIndex = 11
		Me.cmdXMLCountEntries.Text = "Anzahl der Datenbank-Einträge zählen§§§§"
		Me.cmdXMLCountEntries.UseVisualStyleBackColor = False
		'
		'chkContinueXML
		'
		Me.chkContinueXML.AutoSize = True
		Me.chkContinueXML.BackColor = System.Drawing.SystemColors.Control
		Me.chkContinueXML.Checked = True
		Me.chkContinueXML.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkContinueXML.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkContinueXML.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkContinueXML.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkContinueXML.Location = New System.Drawing.Point(19, 424)
		Me.chkContinueXML.Name = "chkContinueXML"
		Me.chkContinueXML.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkContinueXML.Size = New System.Drawing.Size(247, 18)
		Me.chkContinueXML.TabIndex = 9
		Me.chkContinueXML.Text = "automatisch zur nächsten Datei springen§§§§"
		Me.chkContinueXML.UseVisualStyleBackColor = False
		'
		'cmdReadEsp
		'
		Me.cmdReadEsp.BackColor = System.Drawing.SystemColors.Control
		Me.cmdReadEsp.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdReadEsp.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdReadEsp.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdReadEsp.Location = New System.Drawing.Point(147, 341)
		Me.cmdReadEsp.Name = "cmdReadEsp"
		Me.cmdReadEsp.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdReadEsp.Size = New System.Drawing.Size(169, 36)
		Me.cmdReadEsp.TabIndex = 7
		Me.cmdReadEsp.Text = "Datei Esperanto.srt herstellen§§§§"
		Me.cmdReadEsp.UseVisualStyleBackColor = False
		'
		'txtXMLChars
		'
		Me.txtXMLChars.AcceptsReturn = True
		Me.txtXMLChars.BackColor = System.Drawing.SystemColors.Window
		Me.txtXMLChars.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtXMLChars.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtXMLChars.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtXMLChars.Location = New System.Drawing.Point(336, 40)
		Me.txtXMLChars.MaxLength = 0
		Me.txtXMLChars.Multiline = True
		Me.txtXMLChars.Name = "txtXMLChars"
		Me.txtXMLChars.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtXMLChars.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtXMLChars.Size = New System.Drawing.Size(409, 377)
		Me.txtXMLChars.TabIndex = 6
		'
		'chkNoLetters
		'
		Me.chkNoLetters.AutoSize = True
		Me.chkNoLetters.BackColor = System.Drawing.SystemColors.Control
		Me.chkNoLetters.Checked = True
		Me.chkNoLetters.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkNoLetters.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkNoLetters.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkNoLetters.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkNoLetters.Location = New System.Drawing.Point(339, 424)
		Me.chkNoLetters.Name = "chkNoLetters"
		Me.chkNoLetters.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkNoLetters.Size = New System.Drawing.Size(457, 18)
		Me.chkNoLetters.TabIndex = 10
		Me.chkNoLetters.Text = "Buchstabenbestand in Result.txt: mit Tastatur erzeugbare Zeichen nicht verzeichne" & _
			"n§§§§"
		Me.chkNoLetters.UseVisualStyleBackColor = False
		'
		'cmdStartXML
		'
		Me.cmdStartXML.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStartXML.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStartXML.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdStartXML.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStartXML.Location = New System.Drawing.Point(147, 384)
		Me.cmdStartXML.Name = "cmdStartXML"
		Me.cmdStartXML.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStartXML.Size = New System.Drawing.Size(169, 33)
		Me.cmdStartXML.TabIndex = 8
		Me.cmdStartXML.Text = "Umwandlung beginnen§§§§"
		Me.cmdStartXML.UseVisualStyleBackColor = False
		'
		'lblInfo
		'
		Me.lblInfo.BackColor = System.Drawing.SystemColors.Control
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInfo.Location = New System.Drawing.Point(144, 40)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(177, 161)
		Me.lblInfo.TabIndex = 2
		Me.lblInfo.Text = "#"
		'
		'lblFiles
		'
		Me.lblFiles.AutoSize = True
		Me.lblFiles.BackColor = System.Drawing.SystemColors.Control
		Me.lblFiles.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFiles.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblFiles.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFiles.Location = New System.Drawing.Point(16, 16)
		Me.lblFiles.Name = "lblFiles"
		Me.lblFiles.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFiles.Size = New System.Drawing.Size(89, 14)
		Me.lblFiles.TabIndex = 0
		Me.lblFiles.Text = "Textdateien:§§§§"
		'
		'Label10
		'
		Me.Label10.AutoSize = True
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label10.Location = New System.Drawing.Point(336, 16)
		Me.Label10.Name = "Label10"
		Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label10.Size = New System.Drawing.Size(131, 14)
		Me.Label10.TabIndex = 3
		Me.Label10.Text = "Buchstabenbestand:§§§§"
		'
		'frmZErgane
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.ClientSize = New System.Drawing.Size(784, 530)
		Me.Controls.Add(Me.tabErgane)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 30)
		Me.Name = "frmZErgane"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.tabErgane.ResumeLayout(False)
		Me.tpgErgane_0.ResumeLayout(False)
		Me.tpgErgane_0.PerformLayout()
		Me.pnlShape.ResumeLayout(False)
		Me.pnlShape.PerformLayout()
		Me.tpgErgane_1.ResumeLayout(False)
		Me.tpgErgane_1.PerformLayout()
		Me.tpgErgane_2.ResumeLayout(False)
		Me.tpgErgane_2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents lstSource As System.Windows.Forms.ListBox
	Friend WithEvents lstDest As System.Windows.Forms.ListBox
	Friend WithEvents lstGerman As System.Windows.Forms.ListBox
	Friend WithEvents lstTxt As System.Windows.Forms.ListBox
	Friend WithEvents pnlShape As System.Windows.Forms.Panel
#End Region 
End Class
