Partial Class frmOptions
	Inherits System.Windows.Forms.Form
#Region "Vom Windows Form-Designer generierter Code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.chkRateTwins = New System.Windows.Forms.CheckBox
		Me.txtSuppressAudioLang = New System.Windows.Forms.TextBox
		Me.txtMusicVolumeTrain = New System.Windows.Forms.TextBox
		Me.chkHighlight = New System.Windows.Forms.CheckBox
		Me.cmdOK = New System.Windows.Forms.Button
		Me.cmdPrefs = New System.Windows.Forms.Button
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.tabOpt = New System.Windows.Forms.TabControl
		Me.tpgOpt_0 = New System.Windows.Forms.TabPage
		Me.txtSpeakHAPISize = New System.Windows.Forms.TextBox
		Me.lblSpeakHAPISize = New System.Windows.Forms.Label
		Me.lblSpeakHAPISizePerc = New System.Windows.Forms.Label
		Me.lblColInfo = New System.Windows.Forms.Label
		Me.txtMCSizeH = New System.Windows.Forms.TextBox
		Me.cboMCLayout = New System.Windows.Forms.ComboBox
		Me.cboPosControl = New System.Windows.Forms.ComboBox
		Me.cboPosMC = New System.Windows.Forms.ComboBox
		Me.cboPosQA = New System.Windows.Forms.ComboBox
		Me.cboPosRTF = New System.Windows.Forms.ComboBox
		Me.cboPosBox = New System.Windows.Forms.ComboBox
		Me.cboPosStat = New System.Windows.Forms.ComboBox
		Me.lblPosControl = New System.Windows.Forms.Label
		Me.lblPosMC = New System.Windows.Forms.Label
		Me.lblPosQ = New System.Windows.Forms.Label
		Me.lblPosRTF = New System.Windows.Forms.Label
		Me.lblMCSize = New System.Windows.Forms.Label
		Me.lblPos = New System.Windows.Forms.Label
		Me.lblStyle = New System.Windows.Forms.Label
		Me.lblElement = New System.Windows.Forms.Label
		Me.lblLayout = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.lblColQA = New System.Windows.Forms.Label
		Me.lblCol = New System.Windows.Forms.Label
		Me.lblColRTF = New System.Windows.Forms.Label
		Me.lblColMC = New System.Windows.Forms.Label
		Me.lblColBox = New System.Windows.Forms.Label
		Me.lblColStat = New System.Windows.Forms.Label
		Me.lblColChangeInfo = New System.Windows.Forms.Label
		Me.lblMCLayout = New System.Windows.Forms.Label
		Me.lblLayoutTypes = New System.Windows.Forms.Label
		Me.chkShowBox = New System.Windows.Forms.CheckBox
		Me.txtMCSizeV = New System.Windows.Forms.TextBox
		Me.cboStyleQA = New System.Windows.Forms.ComboBox
		Me.cboStyleRTF = New System.Windows.Forms.ComboBox
		Me.cboStyleMC = New System.Windows.Forms.ComboBox
		Me.cboStyleBox = New System.Windows.Forms.ComboBox
		Me.cboStyleStat = New System.Windows.Forms.ComboBox
		Me.chkShowStat = New System.Windows.Forms.CheckBox
		Me.chkPosQADict = New System.Windows.Forms.CheckBox
		Me.tpgOpt_1 = New System.Windows.Forms.TabPage
		Me.chkHideIPAPhr = New System.Windows.Forms.CheckBox
		Me.chkShowChapter = New System.Windows.Forms.CheckBox
		Me.chkInfoSymbols = New System.Windows.Forms.CheckBox
		Me.lblTranslation = New System.Windows.Forms.Label
		Me.chkTranslationIfSolved = New System.Windows.Forms.CheckBox
		Me.chkShowMedSymbolAud = New System.Windows.Forms.CheckBox
		Me.chkTranslationActive = New System.Windows.Forms.CheckBox
		Me.chkAdjustPhrYPos = New System.Windows.Forms.CheckBox
		Me.txtDeskSizeXGap = New System.Windows.Forms.TextBox
		Me.txtExpMaxGap = New System.Windows.Forms.TextBox
		Me.txtExpMinGap = New System.Windows.Forms.TextBox
		Me.txtDeskSizeYGap = New System.Windows.Forms.TextBox
		Me.lblDeskSizeGap = New System.Windows.Forms.Label
		Me.lblExpMaxGap = New System.Windows.Forms.Label
		Me.lblViewGap = New System.Windows.Forms.Label
		Me.lblDeskSizePxGap = New System.Windows.Forms.Label
		Me.cboAlignAGap = New System.Windows.Forms.ComboBox
		Me.cboAlignQGap = New System.Windows.Forms.ComboBox
		Me.cboDispSentGap = New System.Windows.Forms.ComboBox
		Me.cboDispInfoGap = New System.Windows.Forms.ComboBox
		Me.txtDeskSizeXAbf = New System.Windows.Forms.TextBox
		Me.txtBoxAnimLen = New System.Windows.Forms.TextBox
		Me.txtExpMaxAbf = New System.Windows.Forms.TextBox
		Me.txtExpMinAbf = New System.Windows.Forms.TextBox
		Me.txtDeskSizeYAbf = New System.Windows.Forms.TextBox
		Me.lblDeskSizeAbf = New System.Windows.Forms.Label
		Me.lblExpMaxAbf = New System.Windows.Forms.Label
		Me.lblSlowScroll = New System.Windows.Forms.Label
		Me.lblViewCon = New System.Windows.Forms.Label
		Me.lblDeskSizePxCon = New System.Windows.Forms.Label
		Me.cboAlignACon = New System.Windows.Forms.ComboBox
		Me.cboAlignQCon = New System.Windows.Forms.ComboBox
		Me.txtSlowScrollTime = New System.Windows.Forms.TextBox
		Me.txtExpMinCon = New System.Windows.Forms.TextBox
		Me.txtExpMaxCon = New System.Windows.Forms.TextBox
		Me.cboDispSentCon = New System.Windows.Forms.ComboBox
		Me.cboDispInfoCon = New System.Windows.Forms.ComboBox
		Me.txtDeskSizeYCon = New System.Windows.Forms.TextBox
		Me.txtDeskSizeXCon = New System.Windows.Forms.TextBox
		Me.cboEqualizeScale = New System.Windows.Forms.ComboBox
		Me.lblDeskSizeCon = New System.Windows.Forms.Label
		Me.lblExpMaxCon = New System.Windows.Forms.Label
		Me.lblAlignA = New System.Windows.Forms.Label
		Me.lblAlignQ = New System.Windows.Forms.Label
		Me.lblExpMin = New System.Windows.Forms.Label
		Me.lblAnimation = New System.Windows.Forms.Label
		Me.lblScreenAlign = New System.Windows.Forms.Label
		Me.lblBox = New System.Windows.Forms.Label
		Me.lblMisc = New System.Windows.Forms.Label
		Me.lblDispSent = New System.Windows.Forms.Label
		Me.lblDispInfo = New System.Windows.Forms.Label
		Me.lblViewAbf = New System.Windows.Forms.Label
		Me.lblTrainTypes = New System.Windows.Forms.Label
		Me.lblDeskSize = New System.Windows.Forms.Label
		Me.lblDeskSizePxAbf = New System.Windows.Forms.Label
		Me.lblEqualizeScale = New System.Windows.Forms.Label
		Me.cboAlignAAbf = New System.Windows.Forms.ComboBox
		Me.cboAlignQAbf = New System.Windows.Forms.ComboBox
		Me.chkBoxShowNums = New System.Windows.Forms.CheckBox
		Me.chkSlowScrollUse = New System.Windows.Forms.CheckBox
		Me.chkBoxAnim = New System.Windows.Forms.CheckBox
		Me.chkAlignSent = New System.Windows.Forms.CheckBox
		Me.cboDispSentAbf = New System.Windows.Forms.ComboBox
		Me.cboDispInfoAbf = New System.Windows.Forms.ComboBox
		Me.tpgOpt_2 = New System.Windows.Forms.TabPage
		Me.txtRtfInputFontSize = New System.Windows.Forms.TextBox
		Me.lblRtfInputFontSize = New System.Windows.Forms.Label
		Me.lblConnect = New System.Windows.Forms.Label
		Me.chkShowLearned = New System.Windows.Forms.CheckBox
		Me.chkControlVisEdgesExam = New System.Windows.Forms.CheckBox
		Me.cboControlVisEdgesFormGap = New System.Windows.Forms.ComboBox
		Me.lblControlVisEdges = New System.Windows.Forms.Label
		Me.cboControlVisSymbol = New System.Windows.Forms.ComboBox
		Me.txtRateLimit = New System.Windows.Forms.TextBox
		Me.cboRateStyle = New System.Windows.Forms.ComboBox
		Me.lblRateLimit = New System.Windows.Forms.Label
		Me.cboAbfMisMode = New System.Windows.Forms.ComboBox
		Me.chkRateAccents = New System.Windows.Forms.CheckBox
		Me.chkMCSort = New System.Windows.Forms.CheckBox
		Me.chkCrossSkipChars = New System.Windows.Forms.CheckBox
		Me.chkControlsBackFwd = New System.Windows.Forms.CheckBox
		Me.chkConnectAlphaKeys = New System.Windows.Forms.CheckBox
		Me.chkAnswerLinesShow = New System.Windows.Forms.CheckBox
		Me.chkSolveShowsInfo = New System.Windows.Forms.CheckBox
		Me.chkSolveShowsSent = New System.Windows.Forms.CheckBox
		Me.chkRateCapitals = New System.Windows.Forms.CheckBox
		Me.chkInputMarkShEnter = New System.Windows.Forms.CheckBox
		Me.chkInputMarkPerm = New System.Windows.Forms.CheckBox
		Me.chkInputOn = New System.Windows.Forms.CheckBox
		Me.chkRateLimitUse = New System.Windows.Forms.CheckBox
		Me.chkRatePart = New System.Windows.Forms.CheckBox
		Me.chkShowSpecialChar = New System.Windows.Forms.CheckBox
		Me.chkJumpImmediately = New System.Windows.Forms.CheckBox
		Me.chkSplitFate = New System.Windows.Forms.CheckBox
		Me.chkSolveOmit = New System.Windows.Forms.CheckBox
		Me.lblAbfMisMode = New System.Windows.Forms.Label
		Me.lblInputTypes = New System.Windows.Forms.Label
		Me.lblCrossword = New System.Windows.Forms.Label
		Me.lblTrainGap = New System.Windows.Forms.Label
		Me.lblControlVisSymbol = New System.Windows.Forms.Label
		Me.lblMisc3 = New System.Windows.Forms.Label
		Me.lblInput = New System.Windows.Forms.Label
		Me.lblInfoShEnter = New System.Windows.Forms.Label
		Me.lblRateStyle = New System.Windows.Forms.Label
		Me.tpgOpt_3 = New System.Windows.Forms.TabPage
		Me.lblAlwaysDecodeMP3 = New System.Windows.Forms.Label
		Me.chkUseDirectXForWav = New System.Windows.Forms.CheckBox
		Me.chkViewPlayAll = New System.Windows.Forms.CheckBox
		Me.chkPlayMx2Too = New System.Windows.Forms.CheckBox
		Me.cboAudioPlayMode_12 = New System.Windows.Forms.ComboBox
		Me.lblAudioPlayMode_12 = New System.Windows.Forms.Label
		Me.chkSuperDelayWhilePlaying = New System.Windows.Forms.CheckBox
		Me.txtPlayAudioDelayBetween = New System.Windows.Forms.TextBox
		Me.lblPlayAudioDelayBetween = New System.Windows.Forms.Label
		Me.lblPlayAudioDelayBetweenCapt = New System.Windows.Forms.Label
		Me.lblPlayAudioDelayClick = New System.Windows.Forms.Label
		Me.lblPlayAudioDelay = New System.Windows.Forms.Label
		Me.txtPlayAudioDelayClick = New System.Windows.Forms.TextBox
		Me.txtPlayAudioDelay = New System.Windows.Forms.TextBox
		Me.cboPlayMode_3 = New System.Windows.Forms.ComboBox
		Me.cboPlayMode_2 = New System.Windows.Forms.ComboBox
		Me.cboPlayMode_1 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_0 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_1 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_2 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_3 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_4 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_5 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_6 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_7 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_9 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_10 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_11 = New System.Windows.Forms.ComboBox
		Me.cboAudioPlayMode_8 = New System.Windows.Forms.ComboBox
		Me.chkAlwaysDecodeMP3 = New System.Windows.Forms.CheckBox
		Me.lblDecodeMP3 = New System.Windows.Forms.Label
		Me.lblSuppressAudioLang = New System.Windows.Forms.Label
		Me.lblPlayAudioDelayClickCapt = New System.Windows.Forms.Label
		Me.lblPlayModeRTF = New System.Windows.Forms.Label
		Me.lblPlayModeVideo = New System.Windows.Forms.Label
		Me.lblPlayModePic = New System.Windows.Forms.Label
		Me.lblMedia = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_0 = New System.Windows.Forms.Label
		Me.lblMedia2 = New System.Windows.Forms.Label
		Me.lblPlayAudioDelayCapt = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_1 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_2 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_3 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_4 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_5 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_6 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_7 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_9 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_10 = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_11 = New System.Windows.Forms.Label
		Me.lblDelay = New System.Windows.Forms.Label
		Me.lblAudioPlayMode_8 = New System.Windows.Forms.Label
		Me.lblFrmMedShowSize = New System.Windows.Forms.Label
		Me.chkPlayPicStretch = New System.Windows.Forms.CheckBox
		Me.chkFrmMedShowMove = New System.Windows.Forms.CheckBox
		Me.txtFrmMedShowSize = New System.Windows.Forms.TextBox
		Me.cboFrmMedShowPos = New System.Windows.Forms.ComboBox
		Me.tpgHapi = New System.Windows.Forms.TabPage
		Me.cboMicrophone = New System.Windows.Forms.ComboBox
		Me.lblMicrophone = New System.Windows.Forms.Label
		Me.lblWavRecInfo2 = New System.Windows.Forms.Label
		Me.txtGateWidth = New System.Windows.Forms.TextBox
		Me.lblGateWidth = New System.Windows.Forms.Label
		Me.cmdRecordNoise = New System.Windows.Forms.Button
		Me.txtNoise = New System.Windows.Forms.TextBox
		Me.lblWavRec = New System.Windows.Forms.Label
		Me.lblNoise = New System.Windows.Forms.Label
		Me.lblGateWidthUnit = New System.Windows.Forms.Label
		Me.lblWavRecInfo1 = New System.Windows.Forms.Label
		Me.pnlHAPI = New System.Windows.Forms.Panel
		Me.cmdHapiTest = New System.Windows.Forms.Button
		Me.txtHAPIGarbageConn = New System.Windows.Forms.TextBox
		Me.txtHAPILimitConn = New System.Windows.Forms.TextBox
		Me.txtHAPIGarbageAbf = New System.Windows.Forms.TextBox
		Me.txtHAPILimitAbf = New System.Windows.Forms.TextBox
		Me.cboHAPILangEdit = New System.Windows.Forms.ComboBox
		Me.lblHAPILimitConn = New System.Windows.Forms.Label
		Me.lblHAPIGarbageConn = New System.Windows.Forms.Label
		Me.lblHAPITrainType = New System.Windows.Forms.Label
		Me.lblHAPILang = New System.Windows.Forms.Label
		Me.lblHAPILimitPercConn = New System.Windows.Forms.Label
		Me.lblHAPILimitAbf = New System.Windows.Forms.Label
		Me.lblHAPIGarbagePercConn = New System.Windows.Forms.Label
		Me.lblHAPIGarbageAbf = New System.Windows.Forms.Label
		Me.lblHAPIGarbagePercAbf = New System.Windows.Forms.Label
		Me.lblHAPILimitPercAbf = New System.Windows.Forms.Label
		Me.lblHAPI = New System.Windows.Forms.Label
		Me.lblHAPIAbf = New System.Windows.Forms.Label
		Me.tpgOpt_4 = New System.Windows.Forms.TabPage
		Me.pnlTraz = New System.Windows.Forms.Panel
		Me.chkTrazMaximize = New System.Windows.Forms.CheckBox
		Me.lblTrazGameSleepUnit = New System.Windows.Forms.Label
		Me.lblTrazKeyLockUnit = New System.Windows.Forms.Label
		Me.txtTrazGameSleep = New System.Windows.Forms.TextBox
		Me.txtTrazKeyLock = New System.Windows.Forms.TextBox
		Me.lblTrazGameSleepCapt = New System.Windows.Forms.Label
		Me.lblTrazKeyLockCapt = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblTrazTitle = New System.Windows.Forms.Label
		Me.lblTrazBatSpeed = New System.Windows.Forms.Label
		Me.lblTrazBallSpeed = New System.Windows.Forms.Label
		Me.hsbTrazBatSpeed = New System.Windows.Forms.HScrollBar
		Me.hsbTrazBallSpeed = New System.Windows.Forms.HScrollBar
		Me.lblTrazBatSpeedCapt = New System.Windows.Forms.Label
		Me.lblTrazBallSpeedCapt = New System.Windows.Forms.Label
		Me.cboSortWrdAndPhr = New System.Windows.Forms.ComboBox
		Me.lblSortWrdAndPhr = New System.Windows.Forms.Label
		Me.txtAutoSaveUnitMin = New System.Windows.Forms.TextBox
		Me.txtSysChangeGoal = New System.Windows.Forms.TextBox
		Me.txtBreakMin = New System.Windows.Forms.TextBox
		Me.txtBreakSec = New System.Windows.Forms.TextBox
		Me.txtSpellMisMax = New System.Windows.Forms.TextBox
		Me.txtSpellMisMin = New System.Windows.Forms.TextBox
		Me.cboMisCountFirst = New System.Windows.Forms.ComboBox
		Me.chkBreakGong = New System.Windows.Forms.CheckBox
		Me.chkMixMain = New System.Windows.Forms.CheckBox
		Me.chkSysChangeSave = New System.Windows.Forms.CheckBox
		Me.chkSysChangeShow = New System.Windows.Forms.CheckBox
		Me.chkSysChange = New System.Windows.Forms.CheckBox
		Me.chkBreakOn = New System.Windows.Forms.CheckBox
		Me.cboWindowMaximize = New System.Windows.Forms.ComboBox
		Me.chkMisThrowBack = New System.Windows.Forms.CheckBox
		Me.chkAutoSaveUnit = New System.Windows.Forms.CheckBox
		Me.chkMisExtra = New System.Windows.Forms.CheckBox
		Me.lblSpellMisMax = New System.Windows.Forms.Label
		Me.lblSpellMisTo = New System.Windows.Forms.Label
		Me.lblSpellMis = New System.Windows.Forms.Label
		Me.lblMisCountFirst = New System.Windows.Forms.Label
		Me.lblMis = New System.Windows.Forms.Label
		Me.lblBreak = New System.Windows.Forms.Label
		Me.lblSys = New System.Windows.Forms.Label
		Me.lblBreakMin = New System.Windows.Forms.Label
		Me.lblBreakSec = New System.Windows.Forms.Label
		Me.lblSysChangeGoal = New System.Windows.Forms.Label
		Me.lblMisc2 = New System.Windows.Forms.Label
		Me.lblWindowMaximze = New System.Windows.Forms.Label
		Me.lblAutoSaveUnitMin = New System.Windows.Forms.Label
		Me.tpgOpt_5 = New System.Windows.Forms.TabPage
		Me.lblMusicVolumeSessionPerc = New System.Windows.Forms.Label
		Me.txtMusicVolumeSession = New System.Windows.Forms.TextBox
		Me.lblMusicVolumeBreakPerc = New System.Windows.Forms.Label
		Me.txtMusicVolumeBreak = New System.Windows.Forms.TextBox
		Me.chkMusicHAPI = New System.Windows.Forms.CheckBox
		Me.lblVolumeHeader = New System.Windows.Forms.Label
		Me.lblMusicVolumeHAPIPerc = New System.Windows.Forms.Label
		Me.txtMusicVolumeHAPI = New System.Windows.Forms.TextBox
		Me.lstMusicTrainType = New System.Windows.Forms.CheckedListBox
		Me.lblMusicVolumeTrainPerc = New System.Windows.Forms.Label
		Me.cmdMusicSelNone1 = New System.Windows.Forms.Button
		Me.cmdMusicSelAll1 = New System.Windows.Forms.Button
		Me.cmdMusicSelNone0 = New System.Windows.Forms.Button
		Me.cmdMusicSelAll0 = New System.Windows.Forms.Button
		Me.lblMusicTrainType = New System.Windows.Forms.Label
		Me.lblMusicTitle = New System.Windows.Forms.Label
		Me.lblMusicPrivate = New System.Windows.Forms.Label
		Me.lblMusicPublic = New System.Windows.Forms.Label
		Me.chkMusicBreak = New System.Windows.Forms.CheckBox
		Me.chkMusicTrain = New System.Windows.Forms.CheckBox
		Me.chkMusicSession = New System.Windows.Forms.CheckBox
		Me.cmdMusicAdd = New System.Windows.Forms.Button
		Me.chkMusicBreakFinish = New System.Windows.Forms.CheckBox
		Me.lstMusic_1 = New System.Windows.Forms.CheckedListBox
		Me.lstMusic_0 = New System.Windows.Forms.CheckedListBox
		Me.timHapiTest = New System.Windows.Forms.Timer(Me.components)
		Me.chkAvoidLineBreaksInVLin = New System.Windows.Forms.CheckBox
		Me.tabOpt.SuspendLayout()
		Me.tpgOpt_0.SuspendLayout()
		Me.tpgOpt_1.SuspendLayout()
		Me.tpgOpt_2.SuspendLayout()
		Me.tpgOpt_3.SuspendLayout()
		Me.tpgHapi.SuspendLayout()
		Me.pnlHAPI.SuspendLayout()
		Me.tpgOpt_4.SuspendLayout()
		Me.pnlTraz.SuspendLayout()
		Me.tpgOpt_5.SuspendLayout()
		Me.SuspendLayout()
		'chkRateTwins
		Me.chkRateTwins.AutoSize = True
		Me.chkRateTwins.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkRateTwins.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkRateTwins.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkRateTwins.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkRateTwins.Location = New System.Drawing.Point(16, 272)
		Me.chkRateTwins.Name = "chkRateTwins"
		Me.chkRateTwins.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkRateTwins.Size = New System.Drawing.Size(245, 18)
		Me.chkRateTwins.TabIndex = 15
		Me.chkRateTwins.Text = "Doppelte V+einträge berücksichtigen§02437§"
		Me.ToolTip1.SetToolTip(Me.chkRateTwins, "Durchsucht die V+datei nach gleichlautenden Einträgen, deren Übersetzungen dann " & _
				"ebenfalls als richtige Eingabe betrachtet werden§02438§")
		Me.chkRateTwins.UseVisualStyleBackColor = False
		'txtSuppressAudioLang
		Me.txtSuppressAudioLang.AcceptsReturn = True
		Me.txtSuppressAudioLang.BackColor = System.Drawing.SystemColors.Window
		Me.txtSuppressAudioLang.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSuppressAudioLang.Font = New System.Drawing.Font("Arial", 8.25!)
		Me.txtSuppressAudioLang.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSuppressAudioLang.Location = New System.Drawing.Point(16, 384)
		Me.txtSuppressAudioLang.MaxLength = 0
		Me.txtSuppressAudioLang.Name = "txtSuppressAudioLang"
		Me.txtSuppressAudioLang.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSuppressAudioLang.Size = New System.Drawing.Size(336, 20)
		Me.txtSuppressAudioLang.TabIndex = 28
		Me.ToolTip1.SetToolTip(Me.txtSuppressAudioLang, "Geben Sie hier z.B. 'Deutsch, Italienisch' ein, wenn Sie möchten, dass Audio-Date" & _
				"ien in diesen Sprachen grundsätzlich nur per Mausklick (und nicht automatisch) a" & _
				"bgespielt werden§02439§")
		'txtMusicVolumeTrain
		Me.txtMusicVolumeTrain.AcceptsReturn = True
		Me.txtMusicVolumeTrain.BackColor = System.Drawing.SystemColors.Window
		Me.txtMusicVolumeTrain.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMusicVolumeTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMusicVolumeTrain.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMusicVolumeTrain.Location = New System.Drawing.Point(297, 42)
		Me.txtMusicVolumeTrain.MaxLength = 0
		Me.txtMusicVolumeTrain.Name = "txtMusicVolumeTrain"
		Me.txtMusicVolumeTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMusicVolumeTrain.Size = New System.Drawing.Size(40, 20)
		Me.txtMusicVolumeTrain.TabIndex = 3
		Me.txtMusicVolumeTrain.Text = "100"
		Me.txtMusicVolumeTrain.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		Me.ToolTip1.SetToolTip(Me.txtMusicVolumeTrain, "Lautstärke im Verhältnis zu den Vertonungen der V+n{{vocabulary}}§02582§")
		Me.txtMusicVolumeTrain.Visible = False
		'chkHighlight
		Me.chkHighlight.AutoSize = True
		Me.chkHighlight.BackColor = System.Drawing.SystemColors.Highlight
		Me.chkHighlight.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkHighlight.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkHighlight.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.chkHighlight.Location = New System.Drawing.Point(24, 513)
		Me.chkHighlight.Name = "chkHighlight"
		Me.chkHighlight.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkHighlight.Size = New System.Drawing.Size(259, 18)
		Me.chkHighlight.TabIndex = 1
		Me.chkHighlight.Text = "Wichtige Optionen farblich hervorheben§02440§"
		Me.chkHighlight.UseVisualStyleBackColor = False
		'cmdOK
		Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(632, 511)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(97, 23)
		Me.cmdOK.TabIndex = 4
		Me.cmdOK.Text = "&OK§02441§"
		Me.cmdOK.UseVisualStyleBackColor = False
		'cmdPrefs
		Me.cmdPrefs.BackColor = System.Drawing.SystemColors.Control
		Me.cmdPrefs.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPrefs.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdPrefs.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPrefs.Location = New System.Drawing.Point(400, 511)
		Me.cmdPrefs.Name = "cmdPrefs"
		Me.cmdPrefs.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPrefs.Size = New System.Drawing.Size(113, 23)
		Me.cmdPrefs.TabIndex = 2
		Me.cmdPrefs.Text = "Zurücksetzen§02442§"
		Me.cmdPrefs.UseVisualStyleBackColor = False
		'cmdCancel
		Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(528, 511)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(97, 23)
		Me.cmdCancel.TabIndex = 3
		Me.cmdCancel.Text = "&Abbrechen§02443§"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'tabOpt
		Me.tabOpt.Controls.Add(Me.tpgOpt_0)
		Me.tabOpt.Controls.Add(Me.tpgOpt_1)
		Me.tabOpt.Controls.Add(Me.tpgOpt_2)
		Me.tabOpt.Controls.Add(Me.tpgOpt_3)
		Me.tabOpt.Controls.Add(Me.tpgHapi)
		Me.tabOpt.Controls.Add(Me.tpgOpt_4)
		Me.tabOpt.Controls.Add(Me.tpgOpt_5)
		Me.tabOpt.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.tabOpt.ForeColor = System.Drawing.SystemColors.ControlText
		Me.tabOpt.ItemSize = New System.Drawing.Size(42, 18)
		Me.tabOpt.Location = New System.Drawing.Point(24, 10)
		Me.tabOpt.Name = "tabOpt"
		Me.tabOpt.SelectedIndex = 0
		Me.tabOpt.Size = New System.Drawing.Size(704, 496)
		Me.tabOpt.TabIndex = 0
		'tpgOpt_0
		Me.tpgOpt_0.BackColor = System.Drawing.SystemColors.Highlight
		Me.tpgOpt_0.Controls.Add(Me.txtSpeakHAPISize)
		Me.tpgOpt_0.Controls.Add(Me.lblSpeakHAPISize)
		Me.tpgOpt_0.Controls.Add(Me.lblSpeakHAPISizePerc)
		Me.tpgOpt_0.Controls.Add(Me.lblColInfo)
		Me.tpgOpt_0.Controls.Add(Me.txtMCSizeH)
		Me.tpgOpt_0.Controls.Add(Me.cboMCLayout)
		Me.tpgOpt_0.Controls.Add(Me.cboPosControl)
		Me.tpgOpt_0.Controls.Add(Me.cboPosMC)
		Me.tpgOpt_0.Controls.Add(Me.cboPosQA)
		Me.tpgOpt_0.Controls.Add(Me.cboPosRTF)
		Me.tpgOpt_0.Controls.Add(Me.cboPosBox)
		Me.tpgOpt_0.Controls.Add(Me.cboPosStat)
		Me.tpgOpt_0.Controls.Add(Me.lblPosControl)
		Me.tpgOpt_0.Controls.Add(Me.lblPosMC)
		Me.tpgOpt_0.Controls.Add(Me.lblPosQ)
		Me.tpgOpt_0.Controls.Add(Me.lblPosRTF)
		Me.tpgOpt_0.Controls.Add(Me.lblMCSize)
		Me.tpgOpt_0.Controls.Add(Me.lblPos)
		Me.tpgOpt_0.Controls.Add(Me.lblStyle)
		Me.tpgOpt_0.Controls.Add(Me.lblElement)
		Me.tpgOpt_0.Controls.Add(Me.lblLayout)
		Me.tpgOpt_0.Controls.Add(Me.Label1)
		Me.tpgOpt_0.Controls.Add(Me.lblColQA)
		Me.tpgOpt_0.Controls.Add(Me.lblCol)
		Me.tpgOpt_0.Controls.Add(Me.lblColRTF)
		Me.tpgOpt_0.Controls.Add(Me.lblColMC)
		Me.tpgOpt_0.Controls.Add(Me.lblColBox)
		Me.tpgOpt_0.Controls.Add(Me.lblColStat)
		Me.tpgOpt_0.Controls.Add(Me.lblColChangeInfo)
		Me.tpgOpt_0.Controls.Add(Me.lblMCLayout)
		Me.tpgOpt_0.Controls.Add(Me.lblLayoutTypes)
		Me.tpgOpt_0.Controls.Add(Me.chkShowBox)
		Me.tpgOpt_0.Controls.Add(Me.txtMCSizeV)
		Me.tpgOpt_0.Controls.Add(Me.cboStyleQA)
		Me.tpgOpt_0.Controls.Add(Me.cboStyleRTF)
		Me.tpgOpt_0.Controls.Add(Me.cboStyleMC)
		Me.tpgOpt_0.Controls.Add(Me.cboStyleBox)
		Me.tpgOpt_0.Controls.Add(Me.cboStyleStat)
		Me.tpgOpt_0.Controls.Add(Me.chkShowStat)
		Me.tpgOpt_0.Controls.Add(Me.chkPosQADict)
		Me.tpgOpt_0.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.tpgOpt_0.Location = New System.Drawing.Point(4, 22)
		Me.tpgOpt_0.Name = "tpgOpt_0"
		Me.tpgOpt_0.Size = New System.Drawing.Size(696, 470)
		Me.tpgOpt_0.TabIndex = 0
		Me.tpgOpt_0.Text = "&Layout§02444§"
		Me.tpgOpt_0.UseVisualStyleBackColor = True
		'txtSpeakHAPISize
		Me.txtSpeakHAPISize.AcceptsReturn = True
		Me.txtSpeakHAPISize.BackColor = System.Drawing.SystemColors.Window
		Me.txtSpeakHAPISize.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSpeakHAPISize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtSpeakHAPISize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSpeakHAPISize.Location = New System.Drawing.Point(352, 350)
		Me.txtSpeakHAPISize.MaxLength = 0
		Me.txtSpeakHAPISize.Name = "txtSpeakHAPISize"
		Me.txtSpeakHAPISize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSpeakHAPISize.Size = New System.Drawing.Size(41, 20)
		Me.txtSpeakHAPISize.TabIndex = 37
		Me.txtSpeakHAPISize.Text = "50"
		Me.txtSpeakHAPISize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'lblSpeakHAPISize
		Me.lblSpeakHAPISize.AutoSize = True
		Me.lblSpeakHAPISize.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSpeakHAPISize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpeakHAPISize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpeakHAPISize.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSpeakHAPISize.Location = New System.Drawing.Point(16, 352)
		Me.lblSpeakHAPISize.Name = "lblSpeakHAPISize"
		Me.lblSpeakHAPISize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpeakHAPISize.Size = New System.Drawing.Size(360, 14)
		Me.lblSpeakHAPISize.TabIndex = 36
		Me.lblSpeakHAPISize.Text = "Trainingstyp 'Hören && Sprechen': Größe der Auswertungsfelder:§08534§"
		'lblSpeakHAPISizePerc
		Me.lblSpeakHAPISizePerc.AutoSize = True
		Me.lblSpeakHAPISizePerc.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblSpeakHAPISizePerc.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblSpeakHAPISizePerc.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblSpeakHAPISizePerc.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblSpeakHAPISizePerc.Location = New System.Drawing.Point(400, 352)
		Me.lblSpeakHAPISizePerc.Name = "lblSpeakHAPISizePerc"
		Me.lblSpeakHAPISizePerc.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblSpeakHAPISizePerc.Size = New System.Drawing.Size(17, 14)
		Me.lblSpeakHAPISizePerc.TabIndex = 38
		Me.lblSpeakHAPISizePerc.Text = "%"
		'lblColInfo
		Me.lblColInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblColInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblColInfo.Location = New System.Drawing.Point(568, 128)
		Me.lblColInfo.Name = "lblColInfo"
		Me.lblColInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColInfo.Size = New System.Drawing.Size(112, 136)
		Me.lblColInfo.TabIndex = 35
		Me.lblColInfo.Text = "Hinweis: Die Hintergrundfarben der Steuerelemente können Sie im Menü 'Einstellung" & _
				"en / Farben' verändern!§06429§"
		'txtMCSizeH
		Me.txtMCSizeH.AcceptsReturn = True
		Me.txtMCSizeH.BackColor = System.Drawing.SystemColors.Window
		Me.txtMCSizeH.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtMCSizeH.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtMCSizeH.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtMCSizeH.Location = New System.Drawing.Point(352, 327)
		Me.txtMCSizeH.MaxLength = 0
		Me.txtMCSizeH.Name = "txtMCSizeH"
		Me.txtMCSizeH.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtMCSizeH.Size = New System.Drawing.Size(41, 20)
		Me.txtMCSizeH.TabIndex = 33
		Me.txtMCSizeH.Text = "20"
		Me.txtMCSizeH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
		'cboMCLayout
		Me.cboMCLayout.BackColor = System.Drawing.SystemColors.Window
		Me.cboMCLayout.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboMCLayout.DropDownHeight = 240
		Me.cboMCLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMCLayout.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboMCLayout.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboMCLayout.FormattingEnabled = True
		Me.cboMCLayout.IntegralHeight = False
		Me.cboMCLayout.Location = New System.Drawing.Point(352, 301)
		Me.cboMCLayout.Name = "cboMCLayout"
		Me.cboMCLayout.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboMCLayout.Size = New System.Drawing.Size(160, 22)
		Me.cboMCLayout.TabIndex = 31
		'cboPosControl
		Me.cboPosControl.BackColor = System.Drawing.SystemColors.Window
		Me.cboPosControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPosControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPosControl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPosControl.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPosControl.FormattingEnabled = True
		Me.cboPosControl.Location = New System.Drawing.Point(160, 100)
		Me.cboPosControl.Name = "cboPosControl"
		Me.cboPosControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPosControl.Size = New System.Drawing.Size(209, 22)
		Me.cboPosControl.TabIndex = 8
		'cboPosMC
		Me.cboPosMC.BackColor = System.Drawing.SystemColors.Window
		Me.cboPosMC.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPosMC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPosMC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPosMC.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPosMC.FormattingEnabled = True
		Me.cboPosMC.Location = New System.Drawing.Point(160, 184)
		Me.cboPosMC.Name = "cboPosMC"
		Me.cboPosMC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPosMC.Size = New System.Drawing.Size(209, 22)
		Me.cboPosMC.TabIndex = 18
		'cboPosQA
		Me.cboPosQA.BackColor = System.Drawing.SystemColors.Window
		Me.cboPosQA.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPosQA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPosQA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPosQA.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPosQA.FormattingEnabled = True
		Me.cboPosQA.Location = New System.Drawing.Point(160, 128)
		Me.cboPosQA.Name = "cboPosQA"
		Me.cboPosQA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPosQA.Size = New System.Drawing.Size(209, 22)
		Me.cboPosQA.TabIndex = 10
		'cboPosRTF
		Me.cboPosRTF.BackColor = System.Drawing.SystemColors.Window
		Me.cboPosRTF.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPosRTF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPosRTF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPosRTF.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPosRTF.FormattingEnabled = True
		Me.cboPosRTF.Location = New System.Drawing.Point(160, 156)
		Me.cboPosRTF.Name = "cboPosRTF"
		Me.cboPosRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPosRTF.Size = New System.Drawing.Size(209, 22)
		Me.cboPosRTF.TabIndex = 14
		'cboPosBox
		Me.cboPosBox.BackColor = System.Drawing.SystemColors.Window
		Me.cboPosBox.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPosBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPosBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPosBox.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPosBox.FormattingEnabled = True
		Me.cboPosBox.Location = New System.Drawing.Point(160, 212)
		Me.cboPosBox.Name = "cboPosBox"
		Me.cboPosBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPosBox.Size = New System.Drawing.Size(209, 22)
		Me.cboPosBox.TabIndex = 22
		'cboPosStat
		Me.cboPosStat.BackColor = System.Drawing.SystemColors.Window
		Me.cboPosStat.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboPosStat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboPosStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cboPosStat.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboPosStat.FormattingEnabled = True
		Me.cboPosStat.Location = New System.Drawing.Point(160, 240)
		Me.cboPosStat.Name = "cboPosStat"
		Me.cboPosStat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboPosStat.Size = New System.Drawing.Size(209, 22)
		Me.cboPosStat.TabIndex = 26
		'lblPosControl
		Me.lblPosControl.AutoSize = True
		Me.lblPosControl.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPosControl.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPosControl.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPosControl.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPosControl.Location = New System.Drawing.Point(16, 104)
		Me.lblPosControl.Name = "lblPosControl"
		Me.lblPosControl.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPosControl.Size = New System.Drawing.Size(148, 14)
		Me.lblPosControl.TabIndex = 7
		Me.lblPosControl.Text = "S&teuerung / Statistik:§02445§"
		'lblPosMC
		Me.lblPosMC.AutoSize = True
		Me.lblPosMC.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPosMC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPosMC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPosMC.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPosMC.Location = New System.Drawing.Point(16, 188)
		Me.lblPosMC.Name = "lblPosMC"
		Me.lblPosMC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPosMC.Size = New System.Drawing.Size(114, 14)
		Me.lblPosMC.TabIndex = 17
		Me.lblPosMC.Text = "A&uswahlfeld:§02446§"
		'lblPosQ
		Me.lblPosQ.AutoSize = True
		Me.lblPosQ.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPosQ.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPosQ.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPosQ.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPosQ.Location = New System.Drawing.Point(16, 132)
		Me.lblPosQ.Name = "lblPosQ"
		Me.lblPosQ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPosQ.Size = New System.Drawing.Size(150, 14)
		Me.lblPosQ.TabIndex = 9
		Me.lblPosQ.Text = "F&rage- / Antwortfeld:§02447§"
		'lblPosRTF
		Me.lblPosRTF.AutoSize = True
		Me.lblPosRTF.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPosRTF.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPosRTF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPosRTF.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPosRTF.Location = New System.Drawing.Point(16, 160)
		Me.lblPosRTF.Name = "lblPosRTF"
		Me.lblPosRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPosRTF.Size = New System.Drawing.Size(108, 14)
		Me.lblPosRTF.TabIndex = 13
		Me.lblPosRTF.Text = "E&ingabefeld:§02448§"
		'lblMCSize
		Me.lblMCSize.AutoSize = True
		Me.lblMCSize.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblMCSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMCSize.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblMCSize.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblMCSize.Location = New System.Drawing.Point(16, 329)
		Me.lblMCSize.Name = "lblMCSize"
		Me.lblMCSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMCSize.Size = New System.Drawing.Size(319, 14)
		Me.lblMCSize.TabIndex = 32
		Me.lblMCSize.Text = "Lücken-Training mit Auswahl: Größe des Aus&wahlfelds:§02449§"
		'lblPos
		Me.lblPos.AutoSize = True
		Me.lblPos.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblPos.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPos.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblPos.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblPos.Location = New System.Drawing.Point(160, 72)
		Me.lblPos.Name = "lblPos"
		Me.lblPos.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPos.Size = New System.Drawing.Size(94, 14)
		Me.lblPos.TabIndex = 3
		Me.lblPos.Text = "Position§02450§"
		'lblStyle
		Me.lblStyle.AutoSize = True
		Me.lblStyle.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblStyle.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStyle.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblStyle.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblStyle.Location = New System.Drawing.Point(376, 72)
		Me.lblStyle.Name = "lblStyle"
		Me.lblStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStyle.Size = New System.Drawing.Size(112, 14)
		Me.lblStyle.TabIndex = 4
		Me.lblStyle.Text = "Darstellung§02451§"
		'lblElement
		Me.lblElement.AutoSize = True
		Me.lblElement.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblElement.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblElement.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblElement.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblElement.Location = New System.Drawing.Point(16, 72)
		Me.lblElement.Name = "lblElement"
		Me.lblElement.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblElement.Size = New System.Drawing.Size(94, 14)
		Me.lblElement.TabIndex = 2
		Me.lblElement.Text = "Element§02452§"
		'lblLayout
		Me.lblLayout.AutoSize = True
		Me.lblLayout.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblLayout.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLayout.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblLayout.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblLayout.Location = New System.Drawing.Point(16, 16)
		Me.lblLayout.Name = "lblLayout"
		Me.lblLayout.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLayout.Size = New System.Drawing.Size(337, 16)
		Me.lblLayout.TabIndex = 0
		Me.lblLayout.Text = "Layout der Steuerelemente beim V+training§02453§"
		'Label1
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.SystemColors.Highlight
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.Label1.Location = New System.Drawing.Point(400, 329)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(17, 14)
		Me.Label1.TabIndex = 34
		Me.Label1.Text = "%"
		'lblColQA
		Me.lblColQA.BackColor = System.Drawing.Color.White
		Me.lblColQA.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblColQA.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColQA.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColQA.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColQA.Location = New System.Drawing.Point(560, 128)
		Me.lblColQA.Name = "lblColQA"
		Me.lblColQA.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColQA.Size = New System.Drawing.Size(40, 21)
		Me.lblColQA.TabIndex = 12
		Me.lblColQA.Visible = False
		'lblCol
		Me.lblCol.AutoSize = True
		Me.lblCol.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblCol.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblCol.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblCol.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblCol.Location = New System.Drawing.Point(560, 72)
		Me.lblCol.Name = "lblCol"
		Me.lblCol.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblCol.Size = New System.Drawing.Size(80, 14)
		Me.lblCol.TabIndex = 5
		Me.lblCol.Text = "Farbe§02454§"
		Me.lblCol.Visible = False
		'lblColRTF
		Me.lblColRTF.BackColor = System.Drawing.Color.White
		Me.lblColRTF.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblColRTF.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColRTF.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColRTF.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColRTF.Location = New System.Drawing.Point(560, 156)
		Me.lblColRTF.Name = "lblColRTF"
		Me.lblColRTF.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColRTF.Size = New System.Drawing.Size(40, 21)
		Me.lblColRTF.TabIndex = 16
		Me.lblColRTF.Visible = False
		'lblColMC
		Me.lblColMC.BackColor = System.Drawing.Color.White
		Me.lblColMC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblColMC.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColMC.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColMC.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColMC.Location = New System.Drawing.Point(560, 184)
		Me.lblColMC.Name = "lblColMC"
		Me.lblColMC.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColMC.Size = New System.Drawing.Size(40, 21)
		Me.lblColMC.TabIndex = 20
		Me.lblColMC.Visible = False
		'lblColBox
		Me.lblColBox.BackColor = System.Drawing.Color.White
		Me.lblColBox.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblColBox.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColBox.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColBox.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColBox.Location = New System.Drawing.Point(560, 212)
		Me.lblColBox.Name = "lblColBox"
		Me.lblColBox.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColBox.Size = New System.Drawing.Size(40, 21)
		Me.lblColBox.TabIndex = 24
		Me.lblColBox.Visible = False
		'lblColStat
		Me.lblColStat.BackColor = System.Drawing.Color.White
		Me.lblColStat.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblColStat.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColStat.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColStat.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblColStat.Location = New System.Drawing.Point(560, 240)
		Me.lblColStat.Name = "lblColStat"
		Me.lblColStat.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColStat.Size = New System.Drawing.Size(40, 21)
		Me.lblColStat.TabIndex = 28
		Me.lblColStat.Visible = False
		'lblColChangeInfo
		Me.lblColChangeInfo.AutoSize = True
		Me.lblColChangeInfo.BackColor = System.Drawing.SystemColors.Highlight
		Me.lblColChangeInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblColChangeInfo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblColChangeInfo.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.lblColChangeInfo.Location = New System.Drawing.Point(560, 100)
		Me.lblColChangeInfo.Name = "lblColChangeInfo"
		Me.lblColChangeInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblColChangeInfo.Size = New System.Drawing.Size(149, 14)
		Me.lblColChangeInfo.TabIndex = 6
		Me.lblColChangeInfo.Text = "(Mausklick = ändern)§02455§"
		Me.lblColChangeInfo.Visible = False
		Me.InitializeComponentPart2()
		Me.InitializeComponentPart3()
		Me.InitializeComponentPart4()
		Me.InitializeComponentPart5()
		Me.InitializeComponentPart6()
	End Sub
#End Region

End Class
