Partial Class frmFrame
    Inherits System.Windows.Forms.Form

    'NOTE: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFrame))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdCorrect = New System.Windows.Forms.Button
        Me.cmdFullScreen = New System.Windows.Forms.Button
        Me.cmdDict = New System.Windows.Forms.Button
        Me.cmdInfo = New System.Windows.Forms.Button
        Me.cmdBook = New System.Windows.Forms.Button
        Me.cmdGenCont = New System.Windows.Forms.Button
        Me.cmdGenOK = New System.Windows.Forms.Button
        Me.cmdGenStat = New System.Windows.Forms.Button
        Me.cmdGenTipp = New System.Windows.Forms.Button
        Me.cmdGenTipps = New System.Windows.Forms.Button
        Me.cmdGenPrint = New System.Windows.Forms.Button
        Me.cmdGenSolve = New System.Windows.Forms.Button
        Me.cmdGenInput = New System.Windows.Forms.Button
        Me.cmdGenBack = New System.Windows.Forms.Button
        Me.cmdGenPause = New System.Windows.Forms.Button
        Me.cmdUserLevel = New System.Windows.Forms.Button
        Me.cmdGenTextQU = New System.Windows.Forms.Button
        Me.cmdGenTextAN = New System.Windows.Forms.Button
        Me.cmdGenIPAQU = New System.Windows.Forms.Button
        Me.cmdGenIPAAN = New System.Windows.Forms.Button
        Me.cmdGenTranslation = New System.Windows.Forms.Button
        Me.cmdGenRefresh = New System.Windows.Forms.Button
        Me.cmdGenUpload = New System.Windows.Forms.Button
        Me.cmdGenTrazFullScreen = New System.Windows.Forms.Button
        Me.imlGen = New System.Windows.Forms.ImageList(Me.components)
        Me.picFrameS = New System.Windows.Forms.Panel
        Me.lblStatus = New System.Windows.Forms.Label
        Me.tmrLicence = New System.Windows.Forms.Timer(Me.components)
        Me.picFile = New System.Windows.Forms.Panel
        Me.cmdSaveVF2XML = New System.Windows.Forms.Button
        Me.cmdTestWiki = New System.Windows.Forms.Button
        Me.picTaskNewCont = New System.Windows.Forms.PictureBox
        Me.lblOrderFullVersion = New System.Windows.Forms.Label
        Me.vsbFileDir = New System.Windows.Forms.VScrollBar
        Me.picLogo = New System.Windows.Forms.PictureBox
        Me.picFileDir = New System.Windows.Forms.PictureBox
        Me.tmrBlink = New System.Windows.Forms.Timer(Me.components)
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.dlgColor = New System.Windows.Forms.ColorDialog
        Me.dlgPrint = New System.Windows.Forms.PrintDialog
        Me.mnsMain = New System.Windows.Forms.MenuStrip
        Me.mmuFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuFileNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuFileNewCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuLoad = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuClose = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSaveAs = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSaveAs = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepPrint = New System.Windows.Forms.ToolStripSeparator
        Me.mmuPrintCards = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuPrintList = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepImportExport = New System.Windows.Forms.ToolStripSeparator
        Me.mmuImport = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportWeb = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportPremium = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportExtract = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepImportWeb = New System.Windows.Forms.ToolStripSeparator
        Me.mmuImportVT_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportVT_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportVT_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportVT_4 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuImportVT_5 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuAdopt = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepImportTextFile = New System.Windows.Forms.ToolStripSeparator
        Me.mmuImportTextFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuExport = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSmartAudio = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSmartMobile = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuExportVF = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuExportTextFile = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuCompileMedia = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuExportSwap = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepEnd = New System.Windows.Forms.ToolStripSeparator
        Me.mmuExit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepLoadLast = New System.Windows.Forms.ToolStripSeparator
        Me.mmuLoadLast_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEditVoc = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEditMedia = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEditStyle = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEditFileInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepEditMediaColls = New System.Windows.Forms.ToolStripSeparator
        Me.mmuEditCreateMedColls = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEditMediaColls = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuEditGrammarInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStart = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartView = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartSuper = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartType = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepUnitStart1 = New System.Windows.Forms.ToolStripSeparator
        Me.mmuUnitStartTrain = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartConnect = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartDictation = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartMChoice = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartSpeak = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepUnitStart2 = New System.Windows.Forms.ToolStripSeparator
        Me.mmuUnitStartMemo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartSearch = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartCross = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartTraz = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartTrazTrain = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartTrazConnect = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartTrazDictation = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitStartTrazMChoice = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUnitContinue = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepTut = New System.Windows.Forms.ToolStripSeparator
        Me.mmuTutNew = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTutUnit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepTutGiveUp = New System.Windows.Forms.ToolStripSeparator
        Me.mmuTutGiveUp = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettingsOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettingsPrinter = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSettingsOutput = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSettingsOutput = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettingsTemplates = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSettingsSys = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSettingsSysLearn = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettingsSysTut = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSettingsColors = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSettingsColors = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSettingsStatus = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSettingsNewCont = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSettingsStatus = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserSettings = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserLevel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserLevelL_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserLevelL_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserLevelL_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserLevelL_3 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepUserInfo = New System.Windows.Forms.ToolStripSeparator
        Me.mmuUserInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserHallOfFame = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepUserAccount = New System.Windows.Forms.ToolStripSeparator
        Me.mmuUserAccount = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuUserPaths = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepUserNetLicence = New System.Windows.Forms.ToolStripSeparator
        Me.mmuUserNetLicence = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepClearResults = New System.Windows.Forms.ToolStripSeparator
        Me.mmuUserClearResults = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepChangeUser = New System.Windows.Forms.ToolStripSeparator
        Me.mmuChangeUser = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuExtra = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuExtraDict = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnline = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineUpdateCheck = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineUpdateHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepOnlineInternet = New System.Windows.Forms.ToolStripSeparator
        Me.mmuOnlineInternet = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineForum = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepOnlineOrder = New System.Windows.Forms.ToolStripSeparator
        Me.mmuOnlineOrderFull = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderFullPublisher = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderFullDeveloper = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderDemo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderDemoDeveloper = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderDemoPublisher = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderTest = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineOrderLanveNex = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineDownloadProfessional = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuOnlineDownloadContent = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepURLConfig = New System.Windows.Forms.ToolStripSeparator
        Me.mmuURLConfig_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbol = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolDict = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolCorrect = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSymbol1 = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSymbolBack = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolPause = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolIPAQU = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolTextQU = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolTextAN = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolIPAAN = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolInput = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolTranslation = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolStat = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolTrazFullScreen = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolSolve = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolTipps = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolTipp = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolOK = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolCont = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolUpload = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepSymbol2 = New System.Windows.Forms.ToolStripSeparator
        Me.mmuSymbolBook = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolFullScreen = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSymbolUserLevel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuHelpContext = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuHelpContents = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuHelpIndex = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuHelpGlossary = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepInfoVF = New System.Windows.Forms.ToolStripSeparator
        Me.mmuInfoVF = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuInfoAbbrev = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuInfoMusic = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepInfoSoftware = New System.Windows.Forms.ToolStripSeparator
        Me.mmuInfoSoftware = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuInfoCredits = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepInfoFontMap = New System.Windows.Forms.ToolStripSeparator
        Me.mmuInfoFontMap_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuTools = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsExportToExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsImportFromExcel = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsExportToXML = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsImportFromXML = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsCreateDownload = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsCreateDownload = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsAudioMain = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsAudioMain = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsImportUI = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsImportUI = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsURLConfigs = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsURLConfigs = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsDev = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsOnline = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateUpdateInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsRefreshWikiCpM = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsStatsAndLists = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsSaveVFList = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsMedOverview = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsSetupStats = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsStats = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsCountPhr = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsHapiStat = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateVF = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateDemo = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateLVX = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsCreate = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsCreateLemmaLists = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateFreqCols = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateTopicCol = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsGruWoSents = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsGruWoSents = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsGruWoSentsTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsEText = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsEText = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsAML = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsRefreshVF = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsRefreshInstalledVFs = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsRefreshCommonVFs = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsRefreshPersonalVFs = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsCreateMedColl = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsConvertBwMedColls = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsConvertMedRefsToUnicode = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsAudioList = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsCreateMedCollPic = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsClipArtCreate = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsClipArtExtract = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsCreateMedCollPho = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsMissingIPA = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsAddIPA = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuSepToolsCreateGrammarInfoList = New System.Windows.Forms.ToolStripSeparator
        Me.mmuToolsCreateGrammarInfoList = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsTest = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsTestHAPIFromIPA = New System.Windows.Forms.ToolStripMenuItem
        Me.mmuToolsTestPrintDoc = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsVPath = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmuVPathRename = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVPathDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuSep11 = New System.Windows.Forms.ToolStripSeparator
        Me.cmuVPathAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsVFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmuVFileRename = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuSep15 = New System.Windows.Forms.ToolStripSeparator
        Me.cmuVFileMove = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileMoveFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileMovePrivate = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileMovePublic = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileCopyFolder = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileCopyPrivate = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileCopyPublic = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuVFileCopyName = New System.Windows.Forms.ToolStripMenuItem
        Me.cmuSep17 = New System.Windows.Forms.ToolStripSeparator
        Me.cmuVFileInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.picTrain = New System.Windows.Forms.Panel
        Me.vsbTask = New System.Windows.Forms.VScrollBar
        Me.picTask = New System.Windows.Forms.PictureBox
        Me.picTutPic = New System.Windows.Forms.PictureBox
        Me.hlpHTML = New System.Windows.Forms.HelpProvider
        Me.pnlClient = New System.Windows.Forms.Panel
        Me.picFrameSW = New System.Windows.Forms.PictureBox
        Me.picFrameSE = New System.Windows.Forms.PictureBox
        Me.picFrameNW = New System.Windows.Forms.PictureBox
        Me.picFrameNE = New System.Windows.Forms.PictureBox
        Me.picFrameN = New System.Windows.Forms.PictureBox
        Me.pnlBottom = New System.Windows.Forms.Panel
        Me.dlgFont = New System.Windows.Forms.FontDialog
        Me.mmuToolsTestOnTheFly = New System.Windows.Forms.ToolStripMenuItem
        Me.picFile.SuspendLayout()
        CType(Me.picTaskNewCont, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFileDir, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnsMain.SuspendLayout()
        Me.cmsVPath.SuspendLayout()
        Me.cmsVFile.SuspendLayout()
        Me.picTrain.SuspendLayout()
        CType(Me.picTask, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTutPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameSW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameSE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameNW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameNE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picFrameN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdEdit
        '
        Me.cmdEdit.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdEdit.Location = New System.Drawing.Point(130, 24)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(38, 37)
        Me.cmdEdit.TabIndex = 61
        Me.cmdEdit.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdEdit, "V+einträge bearbeiten§09730§")
        Me.cmdEdit.UseVisualStyleBackColor = True
        Me.cmdEdit.Visible = False
        '
        'cmdCorrect
        '
        Me.cmdCorrect.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdCorrect.Location = New System.Drawing.Point(92, 24)
        Me.cmdCorrect.Name = "cmdCorrect"
        Me.cmdCorrect.Size = New System.Drawing.Size(38, 37)
        Me.cmdCorrect.TabIndex = 60
        Me.cmdCorrect.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdCorrect, "V+eintrag bearbeiten / korrigieren§01650§")
        Me.cmdCorrect.UseVisualStyleBackColor = True
        Me.cmdCorrect.Visible = False
        '
        'cmdFullScreen
        '
        Me.cmdFullScreen.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdFullScreen.Location = New System.Drawing.Point(554, 24)
        Me.cmdFullScreen.Name = "cmdFullScreen"
        Me.cmdFullScreen.Size = New System.Drawing.Size(38, 37)
        Me.cmdFullScreen.TabIndex = 59
        Me.cmdFullScreen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdFullScreen, "Arbeitsfläche kleiner§01651§")
        Me.cmdFullScreen.UseVisualStyleBackColor = True
        Me.cmdFullScreen.Visible = False
        '
        'cmdDict
        '
        Me.cmdDict.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdDict.Location = New System.Drawing.Point(54, 24)
        Me.cmdDict.Name = "cmdDict"
        Me.cmdDict.Size = New System.Drawing.Size(38, 37)
        Me.cmdDict.TabIndex = 58
        Me.cmdDict.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdDict, "Wörterbuch§01652§")
        Me.cmdDict.UseVisualStyleBackColor = True
        Me.cmdDict.Visible = False
        '
        'cmdInfo
        '
        Me.cmdInfo.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdInfo.Location = New System.Drawing.Point(16, 24)
        Me.cmdInfo.Name = "cmdInfo"
        Me.cmdInfo.Size = New System.Drawing.Size(38, 37)
        Me.cmdInfo.TabIndex = 57
        Me.cmdInfo.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdInfo, "Kurzinformation§01653§")
        Me.cmdInfo.UseVisualStyleBackColor = True
        Me.cmdInfo.Visible = False
        '
        'cmdBook
        '
        Me.cmdBook.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdBook.Location = New System.Drawing.Point(516, 24)
        Me.cmdBook.Name = "cmdBook"
        Me.cmdBook.Size = New System.Drawing.Size(38, 37)
        Me.cmdBook.TabIndex = 56
        Me.cmdBook.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdBook, "Lesezeichen für Nr. ~1 (Klick = setzen)§01654§")
        Me.cmdBook.UseVisualStyleBackColor = True
        Me.cmdBook.Visible = False
        '
        'cmdGenCont
        '
        Me.cmdGenCont.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenCont.Location = New System.Drawing.Point(408, 24)
        Me.cmdGenCont.Name = "cmdGenCont"
        Me.cmdGenCont.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenCont.TabIndex = 49
        Me.cmdGenCont.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenCont, "Weiter§01655§")
        Me.cmdGenCont.UseVisualStyleBackColor = True
        Me.cmdGenCont.Visible = False
        '
        'cmdGenOK
        '
        Me.cmdGenOK.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenOK.Location = New System.Drawing.Point(392, 24)
        Me.cmdGenOK.Name = "cmdGenOK"
        Me.cmdGenOK.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenOK.TabIndex = 48
        Me.cmdGenOK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenOK, "OK§01656§")
        Me.cmdGenOK.UseVisualStyleBackColor = True
        Me.cmdGenOK.Visible = False
        '
        'cmdGenStat
        '
        Me.cmdGenStat.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenStat.Location = New System.Drawing.Point(296, 24)
        Me.cmdGenStat.Name = "cmdGenStat"
        Me.cmdGenStat.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenStat.TabIndex = 47
        Me.cmdGenStat.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenStat, "Statistik§01657§")
        Me.cmdGenStat.UseVisualStyleBackColor = True
        Me.cmdGenStat.Visible = False
        '
        'cmdGenTipp
        '
        Me.cmdGenTipp.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenTipp.Location = New System.Drawing.Point(376, 24)
        Me.cmdGenTipp.Name = "cmdGenTipp"
        Me.cmdGenTipp.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenTipp.TabIndex = 46
        Me.cmdGenTipp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenTipp, "Tipp§01658§")
        Me.cmdGenTipp.UseVisualStyleBackColor = True
        Me.cmdGenTipp.Visible = False
        '
        'cmdGenTipps
        '
        Me.cmdGenTipps.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenTipps.Location = New System.Drawing.Point(360, 24)
        Me.cmdGenTipps.Name = "cmdGenTipps"
        Me.cmdGenTipps.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenTipps.TabIndex = 45
        Me.cmdGenTipps.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenTipps, "Wort vorsagen§01659§")
        Me.cmdGenTipps.UseVisualStyleBackColor = True
        Me.cmdGenTipps.Visible = False
        '
        'cmdGenPrint
        '
        Me.cmdGenPrint.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenPrint.Location = New System.Drawing.Point(328, 24)
        Me.cmdGenPrint.Name = "cmdGenPrint"
        Me.cmdGenPrint.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenPrint.TabIndex = 44
        Me.cmdGenPrint.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenPrint, "Drucken§01660§")
        Me.cmdGenPrint.UseVisualStyleBackColor = True
        Me.cmdGenPrint.Visible = False
        '
        'cmdGenSolve
        '
        Me.cmdGenSolve.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenSolve.Location = New System.Drawing.Point(344, 24)
        Me.cmdGenSolve.Name = "cmdGenSolve"
        Me.cmdGenSolve.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenSolve.TabIndex = 43
        Me.cmdGenSolve.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenSolve, "Auflösung§01661§")
        Me.cmdGenSolve.UseVisualStyleBackColor = True
        Me.cmdGenSolve.Visible = False
        '
        'cmdGenInput
        '
        Me.cmdGenInput.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenInput.Location = New System.Drawing.Point(264, 24)
        Me.cmdGenInput.Name = "cmdGenInput"
        Me.cmdGenInput.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenInput.TabIndex = 42
        Me.cmdGenInput.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenInput, "Tastatureingabe§01662§")
        Me.cmdGenInput.UseVisualStyleBackColor = True
        Me.cmdGenInput.Visible = False
        '
        'cmdGenBack
        '
        Me.cmdGenBack.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenBack.Location = New System.Drawing.Point(168, 24)
        Me.cmdGenBack.Name = "cmdGenBack"
        Me.cmdGenBack.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenBack.TabIndex = 40
        Me.cmdGenBack.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenBack, "Abbrechen§09731§")
        Me.cmdGenBack.UseVisualStyleBackColor = True
        Me.cmdGenBack.Visible = False
        '
        'cmdGenPause
        '
        Me.cmdGenPause.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenPause.Location = New System.Drawing.Point(184, 24)
        Me.cmdGenPause.Name = "cmdGenPause"
        Me.cmdGenPause.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenPause.TabIndex = 41
        Me.cmdGenPause.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenPause, "Pause§01664§")
        Me.cmdGenPause.UseVisualStyleBackColor = True
        Me.cmdGenPause.Visible = False
        '
        'cmdUserLevel
        '
        Me.cmdUserLevel.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdUserLevel.Location = New System.Drawing.Point(592, 24)
        Me.cmdUserLevel.Name = "cmdUserLevel"
        Me.cmdUserLevel.Size = New System.Drawing.Size(38, 37)
        Me.cmdUserLevel.TabIndex = 37
        Me.cmdUserLevel.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdUserLevel, "Einsteigermodus: nur die wichtigsten Funktionen sind sichtbar§07432§")
        Me.cmdUserLevel.UseVisualStyleBackColor = True
        Me.cmdUserLevel.Visible = False
        '
        'cmdGenTextQU
        '
        Me.cmdGenTextQU.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenTextQU.Location = New System.Drawing.Point(216, 24)
        Me.cmdGenTextQU.Name = "cmdGenTextQU"
        Me.cmdGenTextQU.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenTextQU.TabIndex = 62
        Me.cmdGenTextQU.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenTextQU, "Vertonten Text anzeigen / ausblenden (1)§09732§")
        Me.cmdGenTextQU.UseVisualStyleBackColor = True
        Me.cmdGenTextQU.Visible = False
        '
        'cmdGenTextAN
        '
        Me.cmdGenTextAN.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenTextAN.Location = New System.Drawing.Point(232, 24)
        Me.cmdGenTextAN.Name = "cmdGenTextAN"
        Me.cmdGenTextAN.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenTextAN.TabIndex = 63
        Me.cmdGenTextAN.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenTextAN, "Vertonten Text anzeigen / ausblenden (2)§09733§")
        Me.cmdGenTextAN.UseVisualStyleBackColor = True
        Me.cmdGenTextAN.Visible = False
        '
        'cmdGenIPAQU
        '
        Me.cmdGenIPAQU.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenIPAQU.Location = New System.Drawing.Point(200, 24)
        Me.cmdGenIPAQU.Name = "cmdGenIPAQU"
        Me.cmdGenIPAQU.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenIPAQU.TabIndex = 64
        Me.cmdGenIPAQU.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenIPAQU, "Lautschrift einblenden / ausblenden (1)§09734§")
        Me.cmdGenIPAQU.UseVisualStyleBackColor = True
        Me.cmdGenIPAQU.Visible = False
        '
        'cmdGenIPAAN
        '
        Me.cmdGenIPAAN.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenIPAAN.Location = New System.Drawing.Point(248, 24)
        Me.cmdGenIPAAN.Name = "cmdGenIPAAN"
        Me.cmdGenIPAAN.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenIPAAN.TabIndex = 65
        Me.cmdGenIPAAN.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenIPAAN, "Lautschrift einblenden / ausblenden (2)§09735§")
        Me.cmdGenIPAAN.UseVisualStyleBackColor = True
        Me.cmdGenIPAAN.Visible = False
        '
        'cmdGenTranslation
        '
        Me.cmdGenTranslation.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenTranslation.Location = New System.Drawing.Point(280, 24)
        Me.cmdGenTranslation.Name = "cmdGenTranslation"
        Me.cmdGenTranslation.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenTranslation.TabIndex = 66
        Me.cmdGenTranslation.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenTranslation, "Übersetzung einblenden / ausblenden§09736§")
        Me.cmdGenTranslation.UseVisualStyleBackColor = True
        Me.cmdGenTranslation.Visible = False
        '
        'cmdGenRefresh
        '
        Me.cmdGenRefresh.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenRefresh.Location = New System.Drawing.Point(440, 24)
        Me.cmdGenRefresh.Name = "cmdGenRefresh"
        Me.cmdGenRefresh.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenRefresh.TabIndex = 51
        Me.cmdGenRefresh.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenRefresh, "V+datei im Internet aktualisieren§08815§")
        Me.cmdGenRefresh.UseVisualStyleBackColor = True
        Me.cmdGenRefresh.Visible = False
        '
        'cmdGenUpload
        '
        Me.cmdGenUpload.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenUpload.Location = New System.Drawing.Point(424, 24)
        Me.cmdGenUpload.Name = "cmdGenUpload"
        Me.cmdGenUpload.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenUpload.TabIndex = 50
        Me.cmdGenUpload.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenUpload, "V+datei im Internet veröffentlichen§08816§")
        Me.cmdGenUpload.UseVisualStyleBackColor = True
        Me.cmdGenUpload.Visible = False
        '
        'cmdGenTrazFullScreen
        '
        Me.cmdGenTrazFullScreen.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdGenTrazFullScreen.Location = New System.Drawing.Point(312, 24)
        Me.cmdGenTrazFullScreen.Name = "cmdGenTrazFullScreen"
        Me.cmdGenTrazFullScreen.Size = New System.Drawing.Size(38, 37)
        Me.cmdGenTrazFullScreen.TabIndex = 67
        Me.cmdGenTrazFullScreen.TabStop = False
        Me.ToolTip1.SetToolTip(Me.cmdGenTrazFullScreen, "Spielfeld maximieren§09299§")
        Me.cmdGenTrazFullScreen.UseVisualStyleBackColor = True
        Me.cmdGenTrazFullScreen.Visible = False
        '
        'imlGen
        '
        Me.imlGen.ImageStream = CType(resources.GetObject("imlGen.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlGen.TransparentColor = System.Drawing.Color.Transparent
        Me.imlGen.Images.SetKeyName(0, "Back_D.bmp")
        Me.imlGen.Images.SetKeyName(1, "Back_H.bmp")
        Me.imlGen.Images.SetKeyName(2, "Back_N.bmp")
        Me.imlGen.Images.SetKeyName(3, "BookmarkOff_D.bmp")
        Me.imlGen.Images.SetKeyName(4, "BookmarkOff_H.bmp")
        Me.imlGen.Images.SetKeyName(5, "BookmarkOff_N.bmp")
        Me.imlGen.Images.SetKeyName(6, "BookmarkOn_D.bmp")
        Me.imlGen.Images.SetKeyName(7, "BookmarkOn_H.bmp")
        Me.imlGen.Images.SetKeyName(8, "BookmarkOn_N.bmp")
        Me.imlGen.Images.SetKeyName(9, "Correct_D.bmp")
        Me.imlGen.Images.SetKeyName(10, "Correct_H.bmp")
        Me.imlGen.Images.SetKeyName(11, "Correct_N.bmp")
        Me.imlGen.Images.SetKeyName(12, "Correct_I.bmp")
        Me.imlGen.Images.SetKeyName(13, "Dictionary_D.bmp")
        Me.imlGen.Images.SetKeyName(14, "Dictionary_H.bmp")
        Me.imlGen.Images.SetKeyName(15, "Dictionary_LKG_D.bmp")
        Me.imlGen.Images.SetKeyName(16, "Dictionary_LKG_H.bmp")
        Me.imlGen.Images.SetKeyName(17, "Dictionary_LKG_N.bmp")
        Me.imlGen.Images.SetKeyName(18, "Dictionary_N.bmp")
        Me.imlGen.Images.SetKeyName(19, "Edit_D.bmp")
        Me.imlGen.Images.SetKeyName(20, "Edit_H.bmp")
        Me.imlGen.Images.SetKeyName(21, "Edit_N.bmp")
        Me.imlGen.Images.SetKeyName(22, "Edit_I.bmp")
        Me.imlGen.Images.SetKeyName(23, "FullScreenOff_D.bmp")
        Me.imlGen.Images.SetKeyName(24, "FullScreenOff_H.bmp")
        Me.imlGen.Images.SetKeyName(25, "FullScreenOff_N.bmp")
        Me.imlGen.Images.SetKeyName(26, "FullScreenOn_D.bmp")
        Me.imlGen.Images.SetKeyName(27, "FullScreenOn_H.bmp")
        Me.imlGen.Images.SetKeyName(28, "FullScreenOn_N.bmp")
        Me.imlGen.Images.SetKeyName(29, "Hint_D.bmp")
        Me.imlGen.Images.SetKeyName(30, "Hint_H.bmp")
        Me.imlGen.Images.SetKeyName(31, "Hint_N.bmp")
        Me.imlGen.Images.SetKeyName(32, "Hints_D.bmp")
        Me.imlGen.Images.SetKeyName(33, "Hints_H.bmp")
        Me.imlGen.Images.SetKeyName(34, "Hints_N.bmp")
        Me.imlGen.Images.SetKeyName(35, "Info_D.bmp")
        Me.imlGen.Images.SetKeyName(36, "Info_H.bmp")
        Me.imlGen.Images.SetKeyName(37, "Info_N.bmp")
        Me.imlGen.Images.SetKeyName(38, "Input_D.bmp")
        Me.imlGen.Images.SetKeyName(39, "Input_H.bmp")
        Me.imlGen.Images.SetKeyName(40, "Input_N.bmp")
        Me.imlGen.Images.SetKeyName(41, "Next_D.bmp")
        Me.imlGen.Images.SetKeyName(42, "Next_H.bmp")
        Me.imlGen.Images.SetKeyName(43, "Next_N.bmp")
        Me.imlGen.Images.SetKeyName(44, "OK_D.bmp")
        Me.imlGen.Images.SetKeyName(45, "OK_H.bmp")
        Me.imlGen.Images.SetKeyName(46, "OK_N.bmp")
        Me.imlGen.Images.SetKeyName(47, "Pause_D.bmp")
        Me.imlGen.Images.SetKeyName(48, "Pause_H.bmp")
        Me.imlGen.Images.SetKeyName(49, "Pause_N.bmp")
        Me.imlGen.Images.SetKeyName(50, "PhonOff_D.bmp")
        Me.imlGen.Images.SetKeyName(51, "PhonOff_H.bmp")
        Me.imlGen.Images.SetKeyName(52, "PhonOff_N.bmp")
        Me.imlGen.Images.SetKeyName(53, "PhonOn_D.bmp")
        Me.imlGen.Images.SetKeyName(54, "PhonOn_H.bmp")
        Me.imlGen.Images.SetKeyName(55, "PhonOn_N.bmp")
        Me.imlGen.Images.SetKeyName(56, "Preview_D.bmp")
        Me.imlGen.Images.SetKeyName(57, "Preview_H.bmp")
        Me.imlGen.Images.SetKeyName(58, "Preview_N.bmp")
        Me.imlGen.Images.SetKeyName(59, "Print_D.bmp")
        Me.imlGen.Images.SetKeyName(60, "Print_H.bmp")
        Me.imlGen.Images.SetKeyName(61, "Print_N.bmp")
        Me.imlGen.Images.SetKeyName(62, "Save_D.bmp")
        Me.imlGen.Images.SetKeyName(63, "Save_H.bmp")
        Me.imlGen.Images.SetKeyName(64, "Save_N.bmp")
        Me.imlGen.Images.SetKeyName(65, "Solve_D.bmp")
        Me.imlGen.Images.SetKeyName(66, "Solve_H.bmp")
        Me.imlGen.Images.SetKeyName(67, "Solve_N.bmp")
        Me.imlGen.Images.SetKeyName(68, "Stats_D.bmp")
        Me.imlGen.Images.SetKeyName(69, "Stats_H.bmp")
        Me.imlGen.Images.SetKeyName(70, "Stats_N.bmp")
        Me.imlGen.Images.SetKeyName(71, "TextImport_D.bmp")
        Me.imlGen.Images.SetKeyName(72, "TextImport_H.bmp")
        Me.imlGen.Images.SetKeyName(73, "TextImport_N.bmp")
        Me.imlGen.Images.SetKeyName(74, "TextOff_D.bmp")
        Me.imlGen.Images.SetKeyName(75, "TextOff_H.bmp")
        Me.imlGen.Images.SetKeyName(76, "TextOff_N.bmp")
        Me.imlGen.Images.SetKeyName(77, "TextOn_D.bmp")
        Me.imlGen.Images.SetKeyName(78, "TextOn_H.bmp")
        Me.imlGen.Images.SetKeyName(79, "TextOn_N.bmp")
        Me.imlGen.Images.SetKeyName(80, "UserLevel1_D.bmp")
        Me.imlGen.Images.SetKeyName(81, "UserLevel1_H.bmp")
        Me.imlGen.Images.SetKeyName(82, "UserLevel1_N.bmp")
        Me.imlGen.Images.SetKeyName(83, "UserLevel2_D.bmp")
        Me.imlGen.Images.SetKeyName(84, "UserLevel2_H.bmp")
        Me.imlGen.Images.SetKeyName(85, "UserLevel2_N.bmp")
        Me.imlGen.Images.SetKeyName(86, "UserLevel3_D.bmp")
        Me.imlGen.Images.SetKeyName(87, "UserLevel3_H.bmp")
        Me.imlGen.Images.SetKeyName(88, "UserLevel3_N.bmp")
        Me.imlGen.Images.SetKeyName(89, "ClipImport_D.bmp")
        Me.imlGen.Images.SetKeyName(90, "ClipImport_H.bmp")
        Me.imlGen.Images.SetKeyName(91, "ClipImport_N.bmp")
        Me.imlGen.Images.SetKeyName(92, "ClipExport_D.bmp")
        Me.imlGen.Images.SetKeyName(93, "ClipExport_H.bmp")
        Me.imlGen.Images.SetKeyName(94, "ClipExport_N.bmp")
        Me.imlGen.Images.SetKeyName(95, "Translation_N.bmp")
        Me.imlGen.Images.SetKeyName(96, "Translation_D.bmp")
        Me.imlGen.Images.SetKeyName(97, "Translation_H.bmp")
        Me.imlGen.Images.SetKeyName(98, "Userlevel0_D.bmp")
        Me.imlGen.Images.SetKeyName(99, "Userlevel0_H.bmp")
        Me.imlGen.Images.SetKeyName(100, "Userlevel0_N.bmp")
        Me.imlGen.Images.SetKeyName(101, "UserLevelA_D.bmp")
        Me.imlGen.Images.SetKeyName(102, "UserLevelA_H.bmp")
        Me.imlGen.Images.SetKeyName(103, "UserLevelA_N.bmp")
        Me.imlGen.Images.SetKeyName(104, "Download_D.bmp")
        Me.imlGen.Images.SetKeyName(105, "Download_H.bmp")
        Me.imlGen.Images.SetKeyName(106, "Download_I.bmp")
        Me.imlGen.Images.SetKeyName(107, "Download_N.bmp")
        Me.imlGen.Images.SetKeyName(108, "Refresh_D.bmp")
        Me.imlGen.Images.SetKeyName(109, "Refresh_H.bmp")
        Me.imlGen.Images.SetKeyName(110, "Refresh_I.bmp")
        Me.imlGen.Images.SetKeyName(111, "Refresh_N.bmp")
        Me.imlGen.Images.SetKeyName(112, "Upload_D.bmp")
        Me.imlGen.Images.SetKeyName(113, "Upload_H.bmp")
        Me.imlGen.Images.SetKeyName(114, "Upload_I.bmp")
        Me.imlGen.Images.SetKeyName(115, "Upload_N.bmp")
        Me.imlGen.Images.SetKeyName(116, "GameFullScreenOff_D.bmp")
        Me.imlGen.Images.SetKeyName(117, "GameFullScreenOff_H.bmp")
        Me.imlGen.Images.SetKeyName(118, "GameFullScreenOff_N.bmp")
        Me.imlGen.Images.SetKeyName(119, "GameFullScreenOn_D.bmp")
        Me.imlGen.Images.SetKeyName(120, "GameFullScreenOn_H.bmp")
        Me.imlGen.Images.SetKeyName(121, "GameFullScreenOn_N.bmp")
        Me.imlGen.Images.SetKeyName(122, "RichClipExport_D.bmp")
        Me.imlGen.Images.SetKeyName(123, "RichClipExport_H.bmp")
        Me.imlGen.Images.SetKeyName(124, "RichClipExport_N.bmp")
        Me.imlGen.Images.SetKeyName(125, "RichClipImport_D.bmp")
        Me.imlGen.Images.SetKeyName(126, "RichClipImport_H.bmp")
        Me.imlGen.Images.SetKeyName(127, "RichClipImport_N.bmp")
        Me.imlGen.Images.SetKeyName(128, "RichTextExport_D.bmp")
        Me.imlGen.Images.SetKeyName(129, "RichTextExport_H.bmp")
        Me.imlGen.Images.SetKeyName(130, "RichTextExport_N.bmp")
        Me.imlGen.Images.SetKeyName(131, "RichTextImport_D.bmp")
        Me.imlGen.Images.SetKeyName(132, "RichTextImport_H.bmp")
        Me.imlGen.Images.SetKeyName(133, "RichTextImport_N.bmp")
        Me.imlGen.Images.SetKeyName(134, "TextExport_D.bmp")
        Me.imlGen.Images.SetKeyName(135, "TextExport_H.bmp")
        Me.imlGen.Images.SetKeyName(136, "TextExport_N.bmp")
        Me.imlGen.Images.SetKeyName(137, "TextImport_D.bmp")
        Me.imlGen.Images.SetKeyName(138, "TextImport_H.bmp")
        Me.imlGen.Images.SetKeyName(139, "TextImport_N.bmp")
        '
        'picFrameS
        '
        Me.picFrameS.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameS.BackColor = System.Drawing.SystemColors.Control
        Me.picFrameS.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameS.Cursor = System.Windows.Forms.Cursors.Default
        Me.picFrameS.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picFrameS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picFrameS.Location = New System.Drawing.Point(169, 0)
        Me.picFrameS.Name = "picFrameS"
        Me.picFrameS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picFrameS.Size = New System.Drawing.Size(305, 61)
        Me.picFrameS.TabIndex = 2
        Me.picFrameS.TabStop = True
        '
        'lblStatus
        '
        Me.lblStatus.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatus.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatus.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatus.Location = New System.Drawing.Point(0, 8)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatus.Size = New System.Drawing.Size(631, 15)
        Me.lblStatus.TabIndex = 3
        Me.lblStatus.UseMnemonic = False
        '
        'tmrLicence
        '
        Me.tmrLicence.Interval = 60000
        '
        'picFile
        '
        Me.picFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picFile.BackColor = System.Drawing.SystemColors.Control
        Me.picFile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFile.Controls.Add(Me.cmdSaveVF2XML)
        Me.picFile.Controls.Add(Me.cmdTestWiki)
        Me.picFile.Controls.Add(Me.picTaskNewCont)
        Me.picFile.Controls.Add(Me.lblOrderFullVersion)
        Me.picFile.Controls.Add(Me.vsbFileDir)
        Me.picFile.Controls.Add(Me.picLogo)
        Me.picFile.Controls.Add(Me.picFileDir)
        Me.picFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.picFile.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picFile.Location = New System.Drawing.Point(0, 42)
        Me.picFile.Name = "picFile"
        Me.picFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picFile.Size = New System.Drawing.Size(169, 343)
        Me.picFile.TabIndex = 0
        Me.picFile.TabStop = True
        '
        'cmdSaveVF2XML
        '
        Me.cmdSaveVF2XML.Font = New System.Drawing.Font("Arial", 8.25!)
        Me.cmdSaveVF2XML.Location = New System.Drawing.Point(8, 0)
        Me.cmdSaveVF2XML.Name = "cmdSaveVF2XML"
        Me.cmdSaveVF2XML.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveVF2XML.TabIndex = 62
        Me.cmdSaveVF2XML.Text = "VF2XML"
        Me.cmdSaveVF2XML.UseVisualStyleBackColor = True
        Me.cmdSaveVF2XML.Visible = False
        '
        'cmdTestWiki
        '
        Me.cmdTestWiki.Location = New System.Drawing.Point(88, 0)
        Me.cmdTestWiki.Name = "cmdTestWiki"
        Me.cmdTestWiki.Size = New System.Drawing.Size(75, 23)
        Me.cmdTestWiki.TabIndex = 60
        Me.cmdTestWiki.Text = "TestWiki"
        Me.cmdTestWiki.UseVisualStyleBackColor = True
        Me.cmdTestWiki.Visible = False
        '
        'picTaskNewCont
        '
        Me.picTaskNewCont.BackColor = System.Drawing.SystemColors.Control
        Me.picTaskNewCont.Location = New System.Drawing.Point(0, 16)
        Me.picTaskNewCont.Name = "picTaskNewCont"
        Me.picTaskNewCont.Size = New System.Drawing.Size(161, 160)
        Me.picTaskNewCont.TabIndex = 67
        Me.picTaskNewCont.TabStop = False
        Me.picTaskNewCont.Visible = False
        '
        'lblOrderFullVersion
        '
        Me.lblOrderFullVersion.BackColor = System.Drawing.SystemColors.Control
        Me.lblOrderFullVersion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblOrderFullVersion.Font = New System.Drawing.Font("Arial", 9.75!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle))
        Me.lblOrderFullVersion.Location = New System.Drawing.Point(2, 296)
        Me.lblOrderFullVersion.Name = "lblOrderFullVersion"
        Me.lblOrderFullVersion.Size = New System.Drawing.Size(156, 40)
        Me.lblOrderFullVersion.TabIndex = 58
        Me.lblOrderFullVersion.Text = "Jetzt zum Vorzugspreis bestellen!§06398§"
        Me.lblOrderFullVersion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblOrderFullVersion.Visible = False
        '
        'vsbFileDir
        '
        Me.vsbFileDir.Location = New System.Drawing.Point(152, 184)
        Me.vsbFileDir.Maximum = 32767
        Me.vsbFileDir.Name = "vsbFileDir"
        Me.vsbFileDir.Size = New System.Drawing.Size(12, 80)
        Me.vsbFileDir.TabIndex = 57
        Me.vsbFileDir.Visible = False
        '
        'picLogo
        '
        Me.picLogo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picLogo.Cursor = System.Windows.Forms.Cursors.Default
        Me.picLogo.Location = New System.Drawing.Point(62, 272)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(49, 50)
        Me.picLogo.TabIndex = 55
        Me.picLogo.TabStop = False
        '
        'picFileDir
        '
        Me.picFileDir.BackColor = System.Drawing.SystemColors.Control
        Me.picFileDir.Location = New System.Drawing.Point(0, 184)
        Me.picFileDir.Name = "picFileDir"
        Me.picFileDir.Size = New System.Drawing.Size(161, 80)
        Me.picFileDir.TabIndex = 56
        Me.picFileDir.TabStop = False
        Me.picFileDir.Visible = False
        '
        'tmrBlink
        '
        Me.tmrBlink.Interval = 250
        '
        'mnsMain
        '
        Me.mnsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFile, Me.mmuEdit, Me.mmuUnit, Me.mmuSettings, Me.mmuUser, Me.mmuExtra, Me.mmuOnline, Me.mmuSymbol, Me.mmuInfo, Me.mmuTools})
        Me.mnsMain.Location = New System.Drawing.Point(0, 0)
        Me.mnsMain.Name = "mnsMain"
        Me.mnsMain.Padding = New System.Windows.Forms.Padding(24, 2, 0, 2)
        Me.mnsMain.Size = New System.Drawing.Size(632, 24)
        Me.mnsMain.TabIndex = 4
        Me.mnsMain.Text = "mnsMain"
        '
        'mmuFile
        '
        Me.mmuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuFileNew, Me.mmuFileNewCopy, Me.mmuLoad, Me.mmuClose, Me.mmuSepSaveAs, Me.mmuSaveAs, Me.mmuSepPrint, Me.mmuPrintCards, Me.mmuPrintList, Me.mmuSepImportExport, Me.mmuImport, Me.mmuExport, Me.mmuSepEnd, Me.mmuExit, Me.mmuSepLoadLast, Me.mmuLoadLast_1})
        Me.mmuFile.Name = "mmuFile"
        Me.mmuFile.Size = New System.Drawing.Size(100, 20)
        Me.mmuFile.Text = "V+&datei§01687§"
        Me.mmuFile.Visible = False
        '
        'mmuFileNew
        '
        Me.mmuFileNew.Name = "mmuFileNew"
        Me.mmuFileNew.Size = New System.Drawing.Size(221, 22)
        Me.mmuFileNew.Text = "&Neu§01688§"
        '
        'mmuFileNewCopy
        '
        Me.mmuFileNewCopy.Enabled = False
        Me.mmuFileNewCopy.Name = "mmuFileNewCopy"
        Me.mmuFileNewCopy.Size = New System.Drawing.Size(221, 22)
        Me.mmuFileNewCopy.Text = "Neu nach &Vorlage§08514§"
        '
        'mmuLoad
        '
        Me.mmuLoad.Name = "mmuLoad"
        Me.mmuLoad.Size = New System.Drawing.Size(221, 22)
        Me.mmuLoad.Text = "Ö&ffnen§01689§"
        Me.mmuLoad.Visible = False
        '
        'mmuClose
        '
        Me.mmuClose.Name = "mmuClose"
        Me.mmuClose.Size = New System.Drawing.Size(221, 22)
        Me.mmuClose.Text = "S&chließen§01690§"
        '
        'mmuSepSaveAs
        '
        Me.mmuSepSaveAs.Name = "mmuSepSaveAs"
        Me.mmuSepSaveAs.Size = New System.Drawing.Size(218, 6)
        '
        'mmuSaveAs
        '
        Me.mmuSaveAs.Name = "mmuSaveAs"
        Me.mmuSaveAs.Size = New System.Drawing.Size(221, 22)
        Me.mmuSaveAs.Text = "K&opie anfertigen§01691§"
        '
        'mmuSepPrint
        '
        Me.mmuSepPrint.Name = "mmuSepPrint"
        Me.mmuSepPrint.Size = New System.Drawing.Size(218, 6)
        '
        'mmuPrintCards
        '
        Me.mmuPrintCards.Name = "mmuPrintCards"
        Me.mmuPrintCards.Size = New System.Drawing.Size(221, 22)
        Me.mmuPrintCards.Text = "V+&kärtchen drucken§01692§"
        '
        'mmuPrintList
        '
        Me.mmuPrintList.Name = "mmuPrintList"
        Me.mmuPrintList.Size = New System.Drawing.Size(221, 22)
        Me.mmuPrintList.Text = "V+liste &drucken§01693§"
        '
        'mmuSepImportExport
        '
        Me.mmuSepImportExport.Name = "mmuSepImportExport"
        Me.mmuSepImportExport.Size = New System.Drawing.Size(218, 6)
        '
        'mmuImport
        '
        Me.mmuImport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuImportWeb, Me.mmuImportPremium, Me.mmuImportExtract, Me.mmuSepImportWeb, Me.mmuImportVT_1, Me.mmuImportVT_2, Me.mmuImportVT_3, Me.mmuImportVT_4, Me.mmuImportVT_5, Me.mmuAdopt, Me.mmuSepImportTextFile, Me.mmuImportTextFile})
        Me.mmuImport.Name = "mmuImport"
        Me.mmuImport.Size = New System.Drawing.Size(221, 22)
        Me.mmuImport.Text = "&Importieren§01694§"
        '
        'mmuImportWeb
        '
        Me.mmuImportWeb.Name = "mmuImportWeb"
        Me.mmuImportWeb.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportWeb.Text = "V+dateien von anderen Anwendern aus dem &Internet laden§09162§"
        '
        'mmuImportPremium
        '
        Me.mmuImportPremium.Name = "mmuImportPremium"
        Me.mmuImportPremium.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportPremium.Text = "Premium-V+dateien aus dem Internet laden§09163§"
        Me.mmuImportPremium.Visible = False
        '
        'mmuImportExtract
        '
        Me.mmuImportExtract.Name = "mmuImportExtract"
        Me.mmuImportExtract.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportExtract.Text = "Download-Pakete (.lvx/.vc4)§09848§"
        Me.mmuImportExtract.Visible = False
        '
        'mmuSepImportWeb
        '
        Me.mmuSepImportWeb.Name = "mmuSepImportWeb"
        Me.mmuSepImportWeb.Size = New System.Drawing.Size(422, 6)
        '
        'mmuImportVT_1
        '
        Me.mmuImportVT_1.Name = "mmuImportVT_1"
        Me.mmuImportVT_1.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportVT_1.Text = "V+datei aus Version &1 (.voc)§01696§"
        '
        'mmuImportVT_2
        '
        Me.mmuImportVT_2.Name = "mmuImportVT_2"
        Me.mmuImportVT_2.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportVT_2.Text = "V+datei aus Version &2 (.vt2)§01697§"
        '
        'mmuImportVT_3
        '
        Me.mmuImportVT_3.Name = "mmuImportVT_3"
        Me.mmuImportVT_3.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportVT_3.Text = "V+datei aus Version &3 (.vt3)§01698§"
        '
        'mmuImportVT_4
        '
        Me.mmuImportVT_4.Name = "mmuImportVT_4"
        Me.mmuImportVT_4.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportVT_4.Text = "V+datei aus Version &4 (.vt4)§07087§"
        Me.mmuImportVT_4.Visible = False
        '
        'mmuImportVT_5
        '
        Me.mmuImportVT_5.Name = "mmuImportVT_5"
        Me.mmuImportVT_5.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportVT_5.Text = "V+datei aus Version &5 (.vt4)§09245§"
        Me.mmuImportVT_5.Visible = False
        '
        'mmuAdopt
        '
        Me.mmuAdopt.Name = "mmuAdopt"
        Me.mmuAdopt.Size = New System.Drawing.Size(425, 22)
        Me.mmuAdopt.Text = "V+datei der &aktuellen Version§08649§"
        '
        'mmuSepImportTextFile
        '
        Me.mmuSepImportTextFile.Name = "mmuSepImportTextFile"
        Me.mmuSepImportTextFile.Size = New System.Drawing.Size(422, 6)
        '
        'mmuImportTextFile
        '
        Me.mmuImportTextFile.Name = "mmuImportTextFile"
        Me.mmuImportTextFile.Size = New System.Drawing.Size(425, 22)
        Me.mmuImportTextFile.Text = "&Textdatei einlesen (.txt)§01699§"
        '
        'mmuExport
        '
        Me.mmuExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuSmartAudio, Me.mmuSmartMobile, Me.mmuExportVF, Me.mmuExportTextFile, Me.mmuCompileMedia, Me.mmuExportSwap})
        Me.mmuExport.Name = "mmuExport"
        Me.mmuExport.Size = New System.Drawing.Size(221, 22)
        Me.mmuExport.Text = "&Exportieren§01700§"
        '
        'mmuSmartAudio
        '
        Me.mmuSmartAudio.Name = "mmuSmartAudio"
        Me.mmuSmartAudio.Size = New System.Drawing.Size(320, 22)
        Me.mmuSmartAudio.Text = "&Smart Audio (.mp3 / .wav)§01701§"
        '
        'mmuSmartMobile
        '
        Me.mmuSmartMobile.Name = "mmuSmartMobile"
        Me.mmuSmartMobile.Size = New System.Drawing.Size(320, 22)
        Me.mmuSmartMobile.Text = "Smart &Mobile (.jpg / .gif etc.)§08650§"
        Me.mmuSmartMobile.Visible = False
        '
        'mmuExportVF
        '
        Me.mmuExportVF.Name = "mmuExportVF"
        Me.mmuExportVF.Size = New System.Drawing.Size(320, 22)
        Me.mmuExportVF.Text = "In andere &V+datei§01702§"
        '
        'mmuExportTextFile
        '
        Me.mmuExportTextFile.Name = "mmuExportTextFile"
        Me.mmuExportTextFile.Size = New System.Drawing.Size(320, 22)
        Me.mmuExportTextFile.Text = "&Textdatei herstellen (.txt)§01703§"
        '
        'mmuCompileMedia
        '
        Me.mmuCompileMedia.Name = "mmuCompileMedia"
        Me.mmuCompileMedia.Size = New System.Drawing.Size(320, 22)
        Me.mmuCompileMedia.Text = "Media-Sammlung herstellen§01704§"
        Me.mmuCompileMedia.Visible = False
        '
        'mmuExportSwap
        '
        Me.mmuExportSwap.Name = "mmuExportSwap"
        Me.mmuExportSwap.Size = New System.Drawing.Size(320, 22)
        Me.mmuExportSwap.Text = "V&arianten durch Vertauschen herstellen§08515§"
        Me.mmuExportSwap.Visible = False
        '
        'mmuSepEnd
        '
        Me.mmuSepEnd.Name = "mmuSepEnd"
        Me.mmuSepEnd.Size = New System.Drawing.Size(218, 6)
        '
        'mmuExit
        '
        Me.mmuExit.Name = "mmuExit"
        Me.mmuExit.Size = New System.Drawing.Size(221, 22)
        Me.mmuExit.Text = "&Beenden§01706§"
        '
        'mmuSepLoadLast
        '
        Me.mmuSepLoadLast.Name = "mmuSepLoadLast"
        Me.mmuSepLoadLast.Size = New System.Drawing.Size(218, 6)
        Me.mmuSepLoadLast.Visible = False
        '
        'mmuLoadLast_1
        '
        Me.mmuLoadLast_1.Name = "mmuLoadLast_1"
        Me.mmuLoadLast_1.Size = New System.Drawing.Size(221, 22)
        Me.mmuLoadLast_1.Text = "&1"
        Me.mmuLoadLast_1.Visible = False
        '
        'mmuEdit
        '
        Me.mmuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuEditVoc, Me.mmuEditMedia, Me.mmuEditStyle, Me.mmuEditFileInfo, Me.mmuSepEditMediaColls, Me.mmuEditCreateMedColls, Me.mmuEditMediaColls, Me.mmuEditGrammarInfo})
        Me.mmuEdit.Name = "mmuEdit"
        Me.mmuEdit.Size = New System.Drawing.Size(115, 20)
        Me.mmuEdit.Text = "&Bearbeiten§01707§"
        Me.mmuEdit.Visible = False
        '
        'mmuEditVoc
        '
        Me.mmuEditVoc.Name = "mmuEditVoc"
        Me.mmuEditVoc.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditVoc.Text = "&V+liste und Kapitel§01708§"
        '
        'mmuEditMedia
        '
        Me.mmuEditMedia.Name = "mmuEditMedia"
        Me.mmuEditMedia.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditMedia.Text = "&Media-Dateien§06399§"
        '
        'mmuEditStyle
        '
        Me.mmuEditStyle.Name = "mmuEditStyle"
        Me.mmuEditStyle.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditStyle.Text = "&Schriftstile§01709§"
        '
        'mmuEditFileInfo
        '
        Me.mmuEditFileInfo.Name = "mmuEditFileInfo"
        Me.mmuEditFileInfo.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditFileInfo.Text = "&Einstellungen§01710§"
        '
        'mmuSepEditMediaColls
        '
        Me.mmuSepEditMediaColls.Name = "mmuSepEditMediaColls"
        Me.mmuSepEditMediaColls.Size = New System.Drawing.Size(279, 6)
        '
        'mmuEditCreateMedColls
        '
        Me.mmuEditCreateMedColls.Name = "mmuEditCreateMedColls"
        Me.mmuEditCreateMedColls.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditCreateMedColls.Text = "Me&dia-Sammlungen erstellen§07742§"
        '
        'mmuEditMediaColls
        '
        Me.mmuEditMediaColls.Name = "mmuEditMediaColls"
        Me.mmuEditMediaColls.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditMediaColls.Text = "Media-Sammlungen &bearbeiten§07743§"
        '
        'mmuEditGrammarInfo
        '
        Me.mmuEditGrammarInfo.Name = "mmuEditGrammarInfo"
        Me.mmuEditGrammarInfo.Size = New System.Drawing.Size(282, 22)
        Me.mmuEditGrammarInfo.Text = "&Grammatik vorsprechen§09878§"
        Me.mmuEditGrammarInfo.Visible = False
        '
        'mmuUnit
        '
        Me.mmuUnit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnitStart, Me.mmuUnitContinue, Me.mmuSepTut, Me.mmuTutNew, Me.mmuTutUnit, Me.mmuSepTutGiveUp, Me.mmuTutGiveUp})
        Me.mmuUnit.Name = "mmuUnit"
        Me.mmuUnit.Size = New System.Drawing.Size(112, 20)
        Me.mmuUnit.Text = "&Trainieren§01711§"
        Me.mmuUnit.Visible = False
        '
        'mmuUnitStart
        '
        Me.mmuUnitStart.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnitStartView, Me.mmuUnitStartSuper, Me.mmuUnitStartType, Me.mmuSepUnitStart1, Me.mmuUnitStartTrain, Me.mmuUnitStartConnect, Me.mmuUnitStartDictation, Me.mmuUnitStartMChoice, Me.mmuUnitStartSpeak, Me.mmuSepUnitStart2, Me.mmuUnitStartMemo, Me.mmuUnitStartSearch, Me.mmuUnitStartCross, Me.mmuUnitStartTraz})
        Me.mmuUnitStart.Enabled = False
        Me.mmuUnitStart.Name = "mmuUnitStart"
        Me.mmuUnitStart.Size = New System.Drawing.Size(254, 22)
        Me.mmuUnitStart.Text = "&Lektion beginnen§06400§"
        '
        'mmuUnitStartView
        '
        Me.mmuUnitStartView.Name = "mmuUnitStartView"
        Me.mmuUnitStartView.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartView.Text = "&Ansehen§06401§"
        '
        'mmuUnitStartSuper
        '
        Me.mmuUnitStartSuper.Name = "mmuUnitStartSuper"
        Me.mmuUnitStartSuper.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartSuper.Text = "&Superlearning§06402§"
        '
        'mmuUnitStartType
        '
        Me.mmuUnitStartType.Name = "mmuUnitStartType"
        Me.mmuUnitStartType.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartType.Text = "&Tipp-Trainer§06403§"
        Me.mmuUnitStartType.Visible = False
        '
        'mmuSepUnitStart1
        '
        Me.mmuSepUnitStart1.Name = "mmuSepUnitStart1"
        Me.mmuSepUnitStart1.Size = New System.Drawing.Size(209, 6)
        '
        'mmuUnitStartTrain
        '
        Me.mmuUnitStartTrain.Name = "mmuUnitStartTrain"
        Me.mmuUnitStartTrain.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartTrain.Text = "&Trainieren§06404§"
        '
        'mmuUnitStartConnect
        '
        Me.mmuUnitStartConnect.Name = "mmuUnitStartConnect"
        Me.mmuUnitStartConnect.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartConnect.Text = "&Zuordnen§06405§"
        '
        'mmuUnitStartDictation
        '
        Me.mmuUnitStartDictation.Name = "mmuUnitStartDictation"
        Me.mmuUnitStartDictation.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartDictation.Text = "&Diktat§06406§"
        '
        'mmuUnitStartMChoice
        '
        Me.mmuUnitStartMChoice.Name = "mmuUnitStartMChoice"
        Me.mmuUnitStartMChoice.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartMChoice.Text = "&Multiple Choice§06407§"
        '
        'mmuUnitStartSpeak
        '
        Me.mmuUnitStartSpeak.Name = "mmuUnitStartSpeak"
        Me.mmuUnitStartSpeak.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartSpeak.Text = "&Hören && Sprechen§08516§"
        Me.mmuUnitStartSpeak.Visible = False
        '
        'mmuSepUnitStart2
        '
        Me.mmuSepUnitStart2.Name = "mmuSepUnitStart2"
        Me.mmuSepUnitStart2.Size = New System.Drawing.Size(209, 6)
        '
        'mmuUnitStartMemo
        '
        Me.mmuUnitStartMemo.Name = "mmuUnitStartMemo"
        Me.mmuUnitStartMemo.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartMemo.Text = "M&emo§06409§"
        '
        'mmuUnitStartSearch
        '
        Me.mmuUnitStartSearch.Name = "mmuUnitStartSearch"
        Me.mmuUnitStartSearch.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartSearch.Text = "S&uchrätsel§07687§"
        '
        'mmuUnitStartCross
        '
        Me.mmuUnitStartCross.Name = "mmuUnitStartCross"
        Me.mmuUnitStartCross.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartCross.Text = "&Kreuzworträtsel§06410§"
        '
        'mmuUnitStartTraz
        '
        Me.mmuUnitStartTraz.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUnitStartTrazTrain, Me.mmuUnitStartTrazConnect, Me.mmuUnitStartTrazDictation, Me.mmuUnitStartTrazMChoice})
        Me.mmuUnitStartTraz.Name = "mmuUnitStartTraz"
        Me.mmuUnitStartTraz.Size = New System.Drawing.Size(212, 22)
        Me.mmuUnitStartTraz.Text = "&Vocatraz§09300§"
        '
        'mmuUnitStartTrazTrain
        '
        Me.mmuUnitStartTrazTrain.Name = "mmuUnitStartTrazTrain"
        Me.mmuUnitStartTrazTrain.Size = New System.Drawing.Size(198, 22)
        Me.mmuUnitStartTrazTrain.Text = "&Trainieren§09301§"
        '
        'mmuUnitStartTrazConnect
        '
        Me.mmuUnitStartTrazConnect.Name = "mmuUnitStartTrazConnect"
        Me.mmuUnitStartTrazConnect.Size = New System.Drawing.Size(198, 22)
        Me.mmuUnitStartTrazConnect.Text = "&Zuordnen§09302§"
        '
        'mmuUnitStartTrazDictation
        '
        Me.mmuUnitStartTrazDictation.Name = "mmuUnitStartTrazDictation"
        Me.mmuUnitStartTrazDictation.Size = New System.Drawing.Size(198, 22)
        Me.mmuUnitStartTrazDictation.Text = "&Diktat§09303§"
        '
        'mmuUnitStartTrazMChoice
        '
        Me.mmuUnitStartTrazMChoice.Name = "mmuUnitStartTrazMChoice"
        Me.mmuUnitStartTrazMChoice.Size = New System.Drawing.Size(198, 22)
        Me.mmuUnitStartTrazMChoice.Text = "&Multiple Choice§09304§"
        '
        'mmuUnitContinue
        '
        Me.mmuUnitContinue.Name = "mmuUnitContinue"
        Me.mmuUnitContinue.Size = New System.Drawing.Size(254, 22)
        Me.mmuUnitContinue.Text = "Einzelne Lektion f&ortsetzen§01712§"
        '
        'mmuSepTut
        '
        Me.mmuSepTut.Name = "mmuSepTut"
        Me.mmuSepTut.Size = New System.Drawing.Size(251, 6)
        '
        'mmuTutNew
        '
        Me.mmuTutNew.Name = "mmuTutNew"
        Me.mmuTutNew.Size = New System.Drawing.Size(254, 22)
        Me.mmuTutNew.Text = "Tutorium &beginnen§01713§"
        '
        'mmuTutUnit
        '
        Me.mmuTutUnit.Name = "mmuTutUnit"
        Me.mmuTutUnit.Size = New System.Drawing.Size(254, 22)
        Me.mmuTutUnit.Text = "Tutorium &fortsetzen§01714§"
        '
        'mmuSepTutGiveUp
        '
        Me.mmuSepTutGiveUp.Name = "mmuSepTutGiveUp"
        Me.mmuSepTutGiveUp.Size = New System.Drawing.Size(251, 6)
        Me.mmuSepTutGiveUp.Visible = False
        '
        'mmuTutGiveUp
        '
        Me.mmuTutGiveUp.Name = "mmuTutGiveUp"
        Me.mmuTutGiveUp.Size = New System.Drawing.Size(254, 22)
        Me.mmuTutGiveUp.Text = "Tutorium aufgeben§08362§"
        Me.mmuTutGiveUp.Visible = False
        '
        'mmuSettings
        '
        Me.mmuSettings.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuSettingsOptions, Me.mmuSettingsPrinter, Me.mmuSepSettingsOutput, Me.mmuSettingsOutput, Me.mmuSettingsTemplates, Me.mmuSepSettingsSys, Me.mmuSettingsSysLearn, Me.mmuSettingsSysTut, Me.mmuSepSettingsColors, Me.mmuSettingsColors, Me.mmuSepSettingsStatus, Me.mmuSettingsNewCont, Me.mmuSettingsStatus})
        Me.mmuSettings.Name = "mmuSettings"
        Me.mmuSettings.Size = New System.Drawing.Size(130, 20)
        Me.mmuSettings.Text = "&Einstellungen§01715§"
        Me.mmuSettings.Visible = False
        '
        'mmuSettingsOptions
        '
        Me.mmuSettingsOptions.Name = "mmuSettingsOptions"
        Me.mmuSettingsOptions.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsOptions.Text = "&Optionen§01716§"
        '
        'mmuSettingsPrinter
        '
        Me.mmuSettingsPrinter.Name = "mmuSettingsPrinter"
        Me.mmuSettingsPrinter.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsPrinter.Text = "&Drucker§01717§"
        '
        'mmuSepSettingsOutput
        '
        Me.mmuSepSettingsOutput.Name = "mmuSepSettingsOutput"
        Me.mmuSepSettingsOutput.Size = New System.Drawing.Size(289, 6)
        Me.mmuSepSettingsOutput.Visible = False
        '
        'mmuSettingsOutput
        '
        Me.mmuSettingsOutput.Name = "mmuSettingsOutput"
        Me.mmuSettingsOutput.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsOutput.Text = "&Ausgabeformate§01718§"
        Me.mmuSettingsOutput.Visible = False
        '
        'mmuSettingsTemplates
        '
        Me.mmuSettingsTemplates.Name = "mmuSettingsTemplates"
        Me.mmuSettingsTemplates.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsTemplates.Text = "Tastatur-&Schablonen§01719§"
        Me.mmuSettingsTemplates.Visible = False
        '
        'mmuSepSettingsSys
        '
        Me.mmuSepSettingsSys.Name = "mmuSepSettingsSys"
        Me.mmuSepSettingsSys.Size = New System.Drawing.Size(289, 6)
        Me.mmuSepSettingsSys.Visible = False
        '
        'mmuSettingsSysLearn
        '
        Me.mmuSettingsSysLearn.Name = "mmuSettingsSysLearn"
        Me.mmuSettingsSysLearn.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsSysLearn.Text = "&Lernsysteme§01720§"
        '
        'mmuSettingsSysTut
        '
        Me.mmuSettingsSysTut.Name = "mmuSettingsSysTut"
        Me.mmuSettingsSysTut.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsSysTut.Text = "&Tutorsysteme§01721§"
        '
        'mmuSepSettingsColors
        '
        Me.mmuSepSettingsColors.Name = "mmuSepSettingsColors"
        Me.mmuSepSettingsColors.Size = New System.Drawing.Size(289, 6)
        '
        'mmuSettingsColors
        '
        Me.mmuSettingsColors.Name = "mmuSettingsColors"
        Me.mmuSettingsColors.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsColors.Text = "&Farben§06411§"
        '
        'mmuSepSettingsStatus
        '
        Me.mmuSepSettingsStatus.Name = "mmuSepSettingsStatus"
        Me.mmuSepSettingsStatus.Size = New System.Drawing.Size(289, 6)
        '
        'mmuSettingsNewCont
        '
        Me.mmuSettingsNewCont.Checked = True
        Me.mmuSettingsNewCont.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuSettingsNewCont.Name = "mmuSettingsNewCont"
        Me.mmuSettingsNewCont.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsNewCont.Text = "'Lerninhalte &hinzufügen' anzeigen§08123§"
        '
        'mmuSettingsStatus
        '
        Me.mmuSettingsStatus.Checked = True
        Me.mmuSettingsStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mmuSettingsStatus.Name = "mmuSettingsStatus"
        Me.mmuSettingsStatus.Size = New System.Drawing.Size(292, 22)
        Me.mmuSettingsStatus.Text = "Status&zeile anzeigen§01722§"
        '
        'mmuUser
        '
        Me.mmuUser.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUserSettings, Me.mmuUserLevel, Me.mmuSepUserInfo, Me.mmuUserInfo, Me.mmuUserHallOfFame, Me.mmuSepUserAccount, Me.mmuUserAccount, Me.mmuUserPaths, Me.mmuSepUserNetLicence, Me.mmuUserNetLicence, Me.mmuSepClearResults, Me.mmuUserClearResults, Me.mmuSepChangeUser, Me.mmuChangeUser})
        Me.mmuUser.Name = "mmuUser"
        Me.mmuUser.Size = New System.Drawing.Size(175, 20)
        Me.mmuUser.Text = "&Anwender {{Singular}}§07433§"
        Me.mmuUser.Visible = False
        '
        'mmuUserSettings
        '
        Me.mmuUserSettings.Name = "mmuUserSettings"
        Me.mmuUserSettings.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserSettings.Text = "Name, &Sprache, Farbschema, Passwort§07434§"
        '
        'mmuUserLevel
        '
        Me.mmuUserLevel.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuUserLevelL_0, Me.mmuUserLevelL_1, Me.mmuUserLevelL_2, Me.mmuUserLevelL_3})
        Me.mmuUserLevel.Name = "mmuUserLevel"
        Me.mmuUserLevel.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserLevel.Text = "Anwendermodus§07435§"
        '
        'mmuUserLevelL_0
        '
        Me.mmuUserLevelL_0.Name = "mmuUserLevelL_0"
        Me.mmuUserLevelL_0.Size = New System.Drawing.Size(202, 22)
        Me.mmuUserLevelL_0.Text = "Basis-Modus§08361§"
        '
        'mmuUserLevelL_1
        '
        Me.mmuUserLevelL_1.Name = "mmuUserLevelL_1"
        Me.mmuUserLevelL_1.Size = New System.Drawing.Size(202, 22)
        Me.mmuUserLevelL_1.Text = "Einsteigermodus§07436§"
        '
        'mmuUserLevelL_2
        '
        Me.mmuUserLevelL_2.Name = "mmuUserLevelL_2"
        Me.mmuUserLevelL_2.Size = New System.Drawing.Size(202, 22)
        Me.mmuUserLevelL_2.Text = "Normalmodus§07437§"
        '
        'mmuUserLevelL_3
        '
        Me.mmuUserLevelL_3.Name = "mmuUserLevelL_3"
        Me.mmuUserLevelL_3.Size = New System.Drawing.Size(202, 22)
        Me.mmuUserLevelL_3.Text = "Expertenmodus§07438§"
        '
        'mmuSepUserInfo
        '
        Me.mmuSepUserInfo.Name = "mmuSepUserInfo"
        Me.mmuSepUserInfo.Size = New System.Drawing.Size(314, 6)
        '
        'mmuUserInfo
        '
        Me.mmuUserInfo.Name = "mmuUserInfo"
        Me.mmuUserInfo.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserInfo.Text = "Persönliche &Lernstatistik§01725§"
        '
        'mmuUserHallOfFame
        '
        Me.mmuUserHallOfFame.Name = "mmuUserHallOfFame"
        Me.mmuUserHallOfFame.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserHallOfFame.Text = "&Bestenliste aller Anwender§01726§"
        '
        'mmuSepUserAccount
        '
        Me.mmuSepUserAccount.Name = "mmuSepUserAccount"
        Me.mmuSepUserAccount.Size = New System.Drawing.Size(314, 6)
        '
        'mmuUserAccount
        '
        Me.mmuUserAccount.Name = "mmuUserAccount"
        Me.mmuUserAccount.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserAccount.Text = "Benutzer&konto§01727§"
        '
        'mmuUserPaths
        '
        Me.mmuUserPaths.Name = "mmuUserPaths"
        Me.mmuUserPaths.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserPaths.Text = "Verwendete Datei&ordner§01747§"
        '
        'mmuSepUserNetLicence
        '
        Me.mmuSepUserNetLicence.Name = "mmuSepUserNetLicence"
        Me.mmuSepUserNetLicence.Size = New System.Drawing.Size(314, 6)
        '
        'mmuUserNetLicence
        '
        Me.mmuUserNetLicence.Name = "mmuUserNetLicence"
        Me.mmuUserNetLicence.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserNetLicence.Text = "&Netzwerk-Lizenz§01729§"
        Me.mmuUserNetLicence.Visible = False
        '
        'mmuSepClearResults
        '
        Me.mmuSepClearResults.Name = "mmuSepClearResults"
        Me.mmuSepClearResults.Size = New System.Drawing.Size(314, 6)
        '
        'mmuUserClearResults
        '
        Me.mmuUserClearResults.Name = "mmuUserClearResults"
        Me.mmuUserClearResults.Size = New System.Drawing.Size(317, 22)
        Me.mmuUserClearResults.Text = "Lernergebnisse l&öschen§01728§"
        '
        'mmuSepChangeUser
        '
        Me.mmuSepChangeUser.Name = "mmuSepChangeUser"
        Me.mmuSepChangeUser.Size = New System.Drawing.Size(314, 6)
        '
        'mmuChangeUser
        '
        Me.mmuChangeUser.Name = "mmuChangeUser"
        Me.mmuChangeUser.Size = New System.Drawing.Size(317, 22)
        Me.mmuChangeUser.Text = "Anderer An&wender§01705§"
        '
        'mmuExtra
        '
        Me.mmuExtra.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuExtraDict})
        Me.mmuExtra.Name = "mmuExtra"
        Me.mmuExtra.Size = New System.Drawing.Size(89, 20)
        Me.mmuExtra.Text = "E&xtras§01723§"
        Me.mmuExtra.Visible = False
        '
        'mmuExtraDict
        '
        Me.mmuExtraDict.Name = "mmuExtraDict"
        Me.mmuExtraDict.Size = New System.Drawing.Size(177, 22)
        Me.mmuExtraDict.Text = "&Wörterbuch§01724§"
        '
        'mmuOnline
        '
        Me.mmuOnline.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOnlineUpdateCheck, Me.mmuOnlineUpdateHistory, Me.mmuSepOnlineInternet, Me.mmuOnlineInternet, Me.mmuOnlineForum, Me.mmuSepOnlineOrder, Me.mmuOnlineOrderFull, Me.mmuOnlineOrderDemo, Me.mmuOnlineOrderTest, Me.mmuOnlineOrderLanveNex, Me.mmuOnlineDownloadProfessional, Me.mmuOnlineDownloadContent, Me.mmuSepURLConfig, Me.mmuURLConfig_1})
        Me.mmuOnline.Name = "mmuOnline"
        Me.mmuOnline.Size = New System.Drawing.Size(94, 20)
        Me.mmuOnline.Text = "&Online§07439§"
        Me.mmuOnline.Visible = False
        '
        'mmuOnlineUpdateCheck
        '
        Me.mmuOnlineUpdateCheck.Name = "mmuOnlineUpdateCheck"
        Me.mmuOnlineUpdateCheck.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineUpdateCheck.Text = "&Update suchen und installieren§01730§"
        '
        'mmuOnlineUpdateHistory
        '
        Me.mmuOnlineUpdateHistory.Name = "mmuOnlineUpdateHistory"
        Me.mmuOnlineUpdateHistory.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineUpdateHistory.Text = "&Versionsgeschichte der Updates§01731§"
        '
        'mmuSepOnlineInternet
        '
        Me.mmuSepOnlineInternet.Name = "mmuSepOnlineInternet"
        Me.mmuSepOnlineInternet.Size = New System.Drawing.Size(409, 6)
        '
        'mmuOnlineInternet
        '
        Me.mmuOnlineInternet.Name = "mmuOnlineInternet"
        Me.mmuOnlineInternet.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineInternet.Text = "&V+trainer im Internet§01746§"
        '
        'mmuOnlineForum
        '
        Me.mmuOnlineForum.Name = "mmuOnlineForum"
        Me.mmuOnlineForum.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineForum.Text = "V+trainer-&Forum§06412§"
        '
        'mmuSepOnlineOrder
        '
        Me.mmuSepOnlineOrder.Name = "mmuSepOnlineOrder"
        Me.mmuSepOnlineOrder.Size = New System.Drawing.Size(409, 6)
        Me.mmuSepOnlineOrder.Visible = False
        '
        'mmuOnlineOrderFull
        '
        Me.mmuOnlineOrderFull.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOnlineOrderFullPublisher, Me.mmuOnlineOrderFullDeveloper})
        Me.mmuOnlineOrderFull.Name = "mmuOnlineOrderFull"
        Me.mmuOnlineOrderFull.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineOrderFull.Text = "Weitere Sprachen bestellen / downloaden§01739§"
        Me.mmuOnlineOrderFull.Visible = False
        '
        'mmuOnlineOrderFullPublisher
        '
        Me.mmuOnlineOrderFullPublisher.Name = "mmuOnlineOrderFullPublisher"
        Me.mmuOnlineOrderFullPublisher.Size = New System.Drawing.Size(262, 22)
        Me.mmuOnlineOrderFullPublisher.Text = "Internetseite des &Herstellers§01740§"
        Me.mmuOnlineOrderFullPublisher.Visible = False
        '
        'mmuOnlineOrderFullDeveloper
        '
        Me.mmuOnlineOrderFullDeveloper.Name = "mmuOnlineOrderFullDeveloper"
        Me.mmuOnlineOrderFullDeveloper.Size = New System.Drawing.Size(262, 22)
        Me.mmuOnlineOrderFullDeveloper.Text = "Internetseite des &Entwicklers§01741§"
        Me.mmuOnlineOrderFullDeveloper.Visible = False
        '
        'mmuOnlineOrderDemo
        '
        Me.mmuOnlineOrderDemo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuOnlineOrderDemoDeveloper, Me.mmuOnlineOrderDemoPublisher})
        Me.mmuOnlineOrderDemo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.mmuOnlineOrderDemo.Name = "mmuOnlineOrderDemo"
        Me.mmuOnlineOrderDemo.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineOrderDemo.Text = "Vollversion bestellen / downloaden§01742§"
        Me.mmuOnlineOrderDemo.Visible = False
        '
        'mmuOnlineOrderDemoDeveloper
        '
        Me.mmuOnlineOrderDemoDeveloper.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.mmuOnlineOrderDemoDeveloper.Name = "mmuOnlineOrderDemoDeveloper"
        Me.mmuOnlineOrderDemoDeveloper.Size = New System.Drawing.Size(255, 22)
        Me.mmuOnlineOrderDemoDeveloper.Text = "Internetseite des &Entwicklers§01743§"
        Me.mmuOnlineOrderDemoDeveloper.Visible = False
        '
        'mmuOnlineOrderDemoPublisher
        '
        Me.mmuOnlineOrderDemoPublisher.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.mmuOnlineOrderDemoPublisher.Name = "mmuOnlineOrderDemoPublisher"
        Me.mmuOnlineOrderDemoPublisher.Size = New System.Drawing.Size(255, 22)
        Me.mmuOnlineOrderDemoPublisher.Text = "Internetseite des &Herstellers§01744§"
        Me.mmuOnlineOrderDemoPublisher.Visible = False
        '
        'mmuOnlineOrderTest
        '
        Me.mmuOnlineOrderTest.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mmuOnlineOrderTest.Name = "mmuOnlineOrderTest"
        Me.mmuOnlineOrderTest.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineOrderTest.Text = "Vollversion downloaden ...§07440§"
        '
        'mmuOnlineOrderLanveNex
        '
        Me.mmuOnlineOrderLanveNex.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.mmuOnlineOrderLanveNex.Name = "mmuOnlineOrderLanveNex"
        Me.mmuOnlineOrderLanveNex.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineOrderLanveNex.Text = "Jetzt zum Vorzugspreis bestellen!§06413§"
        Me.mmuOnlineOrderLanveNex.Visible = False
        '
        'mmuOnlineDownloadProfessional
        '
        Me.mmuOnlineDownloadProfessional.Name = "mmuOnlineDownloadProfessional"
        Me.mmuOnlineDownloadProfessional.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineDownloadProfessional.Text = "V+trainer Professional-Upgrade kaufen und downloaden§08125§"
        Me.mmuOnlineDownloadProfessional.Visible = False
        '
        'mmuOnlineDownloadContent
        '
        Me.mmuOnlineDownloadContent.Name = "mmuOnlineDownloadContent"
        Me.mmuOnlineDownloadContent.Size = New System.Drawing.Size(412, 22)
        Me.mmuOnlineDownloadContent.Text = "Lernwortschätze kaufen und downloaden§08124§"
        Me.mmuOnlineDownloadContent.Visible = False
        '
        'mmuSepURLConfig
        '
        Me.mmuSepURLConfig.Name = "mmuSepURLConfig"
        Me.mmuSepURLConfig.Size = New System.Drawing.Size(409, 6)
        Me.mmuSepURLConfig.Visible = False
        '
        'mmuURLConfig_1
        '
        Me.mmuURLConfig_1.Name = "mmuURLConfig_1"
        Me.mmuURLConfig_1.Size = New System.Drawing.Size(412, 22)
        Me.mmuURLConfig_1.Text = "1"
        Me.mmuURLConfig_1.Visible = False
        '
        'mmuSymbol
        '
        Me.mmuSymbol.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuSymbolInfo, Me.mmuSymbolDict, Me.mmuSymbolCorrect, Me.mmuSymbolEdit, Me.mmuSepSymbol1, Me.mmuSymbolBack, Me.mmuSymbolPause, Me.mmuSymbolIPAQU, Me.mmuSymbolTextQU, Me.mmuSymbolTextAN, Me.mmuSymbolIPAAN, Me.mmuSymbolInput, Me.mmuSymbolTranslation, Me.mmuSymbolStat, Me.mmuSymbolTrazFullScreen, Me.mmuSymbolPrint, Me.mmuSymbolSolve, Me.mmuSymbolTipps, Me.mmuSymbolTipp, Me.mmuSymbolOK, Me.mmuSymbolCont, Me.mmuSymbolUpload, Me.mmuSymbolRefresh, Me.mmuSepSymbol2, Me.mmuSymbolBook, Me.mmuSymbolFullScreen, Me.mmuSymbolUserLevel})
        Me.mmuSymbol.Name = "mmuSymbol"
        Me.mmuSymbol.Size = New System.Drawing.Size(99, 20)
        Me.mmuSymbol.Text = "S&ymbol§09737§"
        Me.mmuSymbol.Visible = False
        '
        'mmuSymbolInfo
        '
        Me.mmuSymbolInfo.Name = "mmuSymbolInfo"
        Me.mmuSymbolInfo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.mmuSymbolInfo.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolInfo.Text = "#"
        Me.mmuSymbolInfo.Visible = False
        '
        'mmuSymbolDict
        '
        Me.mmuSymbolDict.Name = "mmuSymbolDict"
        Me.mmuSymbolDict.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.mmuSymbolDict.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolDict.Text = "#"
        Me.mmuSymbolDict.Visible = False
        '
        'mmuSymbolCorrect
        '
        Me.mmuSymbolCorrect.Name = "mmuSymbolCorrect"
        Me.mmuSymbolCorrect.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mmuSymbolCorrect.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolCorrect.Text = "#"
        Me.mmuSymbolCorrect.Visible = False
        '
        'mmuSymbolEdit
        '
        Me.mmuSymbolEdit.Name = "mmuSymbolEdit"
        Me.mmuSymbolEdit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mmuSymbolEdit.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolEdit.Text = "#"
        Me.mmuSymbolEdit.Visible = False
        '
        'mmuSepSymbol1
        '
        Me.mmuSepSymbol1.Name = "mmuSepSymbol1"
        Me.mmuSepSymbol1.Size = New System.Drawing.Size(123, 6)
        '
        'mmuSymbolBack
        '
        Me.mmuSymbolBack.Name = "mmuSymbolBack"
        Me.mmuSymbolBack.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolBack.Text = "#"
        Me.mmuSymbolBack.Visible = False
        '
        'mmuSymbolPause
        '
        Me.mmuSymbolPause.Name = "mmuSymbolPause"
        Me.mmuSymbolPause.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolPause.Text = "#"
        Me.mmuSymbolPause.Visible = False
        '
        'mmuSymbolIPAQU
        '
        Me.mmuSymbolIPAQU.Name = "mmuSymbolIPAQU"
        Me.mmuSymbolIPAQU.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolIPAQU.Text = "#"
        Me.mmuSymbolIPAQU.Visible = False
        '
        'mmuSymbolTextQU
        '
        Me.mmuSymbolTextQU.Name = "mmuSymbolTextQU"
        Me.mmuSymbolTextQU.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolTextQU.Text = "#"
        Me.mmuSymbolTextQU.Visible = False
        '
        'mmuSymbolTextAN
        '
        Me.mmuSymbolTextAN.Name = "mmuSymbolTextAN"
        Me.mmuSymbolTextAN.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolTextAN.Text = "#"
        Me.mmuSymbolTextAN.Visible = False
        '
        'mmuSymbolIPAAN
        '
        Me.mmuSymbolIPAAN.Name = "mmuSymbolIPAAN"
        Me.mmuSymbolIPAAN.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolIPAAN.Text = "#"
        Me.mmuSymbolIPAAN.Visible = False
        '
        'mmuSymbolInput
        '
        Me.mmuSymbolInput.Name = "mmuSymbolInput"
        Me.mmuSymbolInput.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolInput.Text = "#"
        Me.mmuSymbolInput.Visible = False
        '
        'mmuSymbolTranslation
        '
        Me.mmuSymbolTranslation.Name = "mmuSymbolTranslation"
        Me.mmuSymbolTranslation.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolTranslation.Text = "#"
        Me.mmuSymbolTranslation.Visible = False
        '
        'mmuSymbolStat
        '
        Me.mmuSymbolStat.Name = "mmuSymbolStat"
        Me.mmuSymbolStat.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolStat.Text = "#"
        Me.mmuSymbolStat.Visible = False
        '
        'mmuSymbolTrazFullScreen
        '
        Me.mmuSymbolTrazFullScreen.Name = "mmuSymbolTrazFullScreen"
        Me.mmuSymbolTrazFullScreen.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolTrazFullScreen.Text = "#"
        Me.mmuSymbolTrazFullScreen.Visible = False
        '
        'mmuSymbolPrint
        '
        Me.mmuSymbolPrint.Name = "mmuSymbolPrint"
        Me.mmuSymbolPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mmuSymbolPrint.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolPrint.Text = "#"
        Me.mmuSymbolPrint.Visible = False
        '
        'mmuSymbolSolve
        '
        Me.mmuSymbolSolve.Name = "mmuSymbolSolve"
        Me.mmuSymbolSolve.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolSolve.Text = "#"
        Me.mmuSymbolSolve.Visible = False
        '
        'mmuSymbolTipps
        '
        Me.mmuSymbolTipps.Name = "mmuSymbolTipps"
        Me.mmuSymbolTipps.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mmuSymbolTipps.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolTipps.Text = "#"
        Me.mmuSymbolTipps.Visible = False
        '
        'mmuSymbolTipp
        '
        Me.mmuSymbolTipp.Name = "mmuSymbolTipp"
        Me.mmuSymbolTipp.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.mmuSymbolTipp.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolTipp.Text = "#"
        Me.mmuSymbolTipp.Visible = False
        '
        'mmuSymbolOK
        '
        Me.mmuSymbolOK.Name = "mmuSymbolOK"
        Me.mmuSymbolOK.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolOK.Text = "#"
        Me.mmuSymbolOK.Visible = False
        '
        'mmuSymbolCont
        '
        Me.mmuSymbolCont.Name = "mmuSymbolCont"
        Me.mmuSymbolCont.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolCont.Text = "#"
        Me.mmuSymbolCont.Visible = False
        '
        'mmuSymbolUpload
        '
        Me.mmuSymbolUpload.Name = "mmuSymbolUpload"
        Me.mmuSymbolUpload.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolUpload.Text = "#"
        Me.mmuSymbolUpload.Visible = False
        '
        'mmuSymbolRefresh
        '
        Me.mmuSymbolRefresh.Name = "mmuSymbolRefresh"
        Me.mmuSymbolRefresh.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolRefresh.Text = "#"
        Me.mmuSymbolRefresh.Visible = False
        '
        'mmuSepSymbol2
        '
        Me.mmuSepSymbol2.Name = "mmuSepSymbol2"
        Me.mmuSepSymbol2.Size = New System.Drawing.Size(123, 6)
        '
        'mmuSymbolBook
        '
        Me.mmuSymbolBook.Name = "mmuSymbolBook"
        Me.mmuSymbolBook.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.B), System.Windows.Forms.Keys)
        Me.mmuSymbolBook.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolBook.Text = "#"
        Me.mmuSymbolBook.Visible = False
        '
        'mmuSymbolFullScreen
        '
        Me.mmuSymbolFullScreen.Name = "mmuSymbolFullScreen"
        Me.mmuSymbolFullScreen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.mmuSymbolFullScreen.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolFullScreen.Text = "#"
        Me.mmuSymbolFullScreen.Visible = False
        '
        'mmuSymbolUserLevel
        '
        Me.mmuSymbolUserLevel.Name = "mmuSymbolUserLevel"
        Me.mmuSymbolUserLevel.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mmuSymbolUserLevel.Size = New System.Drawing.Size(126, 22)
        Me.mmuSymbolUserLevel.Text = "#"
        Me.mmuSymbolUserLevel.Visible = False
        '
        'mmuInfo
        '
        Me.mmuInfo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuHelpContext, Me.mmuHelpContents, Me.mmuHelpIndex, Me.mmuHelpGlossary, Me.mmuSepInfoVF, Me.mmuInfoVF, Me.mmuInfoAbbrev, Me.mmuInfoMusic, Me.mmuSepInfoSoftware, Me.mmuInfoSoftware, Me.mmuInfoCredits, Me.mmuSepInfoFontMap, Me.mmuInfoFontMap_1})
        Me.mmuInfo.Name = "mmuInfo"
        Me.mmuInfo.Size = New System.Drawing.Size(64, 20)
        Me.mmuInfo.Text = "&?§01732§"
        Me.mmuInfo.Visible = False
        '
        'mmuHelpContext
        '
        Me.mmuHelpContext.Name = "mmuHelpContext"
        Me.mmuHelpContext.Size = New System.Drawing.Size(237, 22)
        Me.mmuHelpContext.Text = "Kontextbezogene &Hilfe§01733§"
        '
        'mmuHelpContents
        '
        Me.mmuHelpContents.Name = "mmuHelpContents"
        Me.mmuHelpContents.Size = New System.Drawing.Size(237, 22)
        Me.mmuHelpContents.Text = "&Inhalt§01734§"
        '
        'mmuHelpIndex
        '
        Me.mmuHelpIndex.Name = "mmuHelpIndex"
        Me.mmuHelpIndex.Size = New System.Drawing.Size(237, 22)
        Me.mmuHelpIndex.Text = "Index und &Suchen§01735§"
        '
        'mmuHelpGlossary
        '
        Me.mmuHelpGlossary.Name = "mmuHelpGlossary"
        Me.mmuHelpGlossary.Size = New System.Drawing.Size(237, 22)
        Me.mmuHelpGlossary.Text = "&Glossar§06037§"
        '
        'mmuSepInfoVF
        '
        Me.mmuSepInfoVF.Name = "mmuSepInfoVF"
        Me.mmuSepInfoVF.Size = New System.Drawing.Size(234, 6)
        Me.mmuSepInfoVF.Visible = False
        '
        'mmuInfoVF
        '
        Me.mmuInfoVF.Name = "mmuInfoVF"
        Me.mmuInfoVF.Size = New System.Drawing.Size(237, 22)
        Me.mmuInfoVF.Text = "V+datei - I&nfo§01736§"
        Me.mmuInfoVF.Visible = False
        '
        'mmuInfoAbbrev
        '
        Me.mmuInfoAbbrev.Name = "mmuInfoAbbrev"
        Me.mmuInfoAbbrev.Size = New System.Drawing.Size(237, 22)
        Me.mmuInfoAbbrev.Text = "V+datei - &Abkürzungen§01737§"
        Me.mmuInfoAbbrev.Visible = False
        '
        'mmuInfoMusic
        '
        Me.mmuInfoMusic.Name = "mmuInfoMusic"
        Me.mmuInfoMusic.Size = New System.Drawing.Size(237, 22)
        Me.mmuInfoMusic.Text = "&Musikstück§01738§"
        Me.mmuInfoMusic.Visible = False
        '
        'mmuSepInfoSoftware
        '
        Me.mmuSepInfoSoftware.Name = "mmuSepInfoSoftware"
        Me.mmuSepInfoSoftware.Size = New System.Drawing.Size(234, 6)
        '
        'mmuInfoSoftware
        '
        Me.mmuInfoSoftware.Name = "mmuInfoSoftware"
        Me.mmuInfoSoftware.Size = New System.Drawing.Size(237, 22)
        Me.mmuInfoSoftware.Text = "Inf&o zum+V+trainer§01748§"
        '
        'mmuInfoCredits
        '
        Me.mmuInfoCredits.Name = "mmuInfoCredits"
        Me.mmuInfoCredits.Size = New System.Drawing.Size(237, 22)
        Me.mmuInfoCredits.Text = "&Danksagungen§01749§"
        '
        'mmuSepInfoFontMap
        '
        Me.mmuSepInfoFontMap.Name = "mmuSepInfoFontMap"
        Me.mmuSepInfoFontMap.Size = New System.Drawing.Size(234, 6)
        Me.mmuSepInfoFontMap.Visible = False
        '
        'mmuInfoFontMap_1
        '
        Me.mmuInfoFontMap_1.Name = "mmuInfoFontMap_1"
        Me.mmuInfoFontMap_1.Size = New System.Drawing.Size(237, 22)
        Me.mmuInfoFontMap_1.Text = "&1"
        Me.mmuInfoFontMap_1.Visible = False
        '
        'mmuTools
        '
        Me.mmuTools.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsExportToExcel, Me.mmuToolsImportFromExcel, Me.mmuToolsExportToXML, Me.mmuToolsImportFromXML, Me.mmuSepToolsCreateDownload, Me.mmuToolsCreateDownload, Me.mmuSepToolsAudioMain, Me.mmuToolsAudioMain, Me.mmuSepToolsImportUI, Me.mmuToolsImportUI, Me.mmuSepToolsURLConfigs, Me.mmuToolsURLConfigs, Me.mmuSepToolsDev, Me.mmuToolsOnline, Me.mmuToolsStatsAndLists, Me.mmuToolsCreateVF, Me.mmuToolsCreateMedColl, Me.mmuToolsTest})
        Me.mmuTools.Name = "mmuTools"
        Me.mmuTools.Size = New System.Drawing.Size(88, 20)
        Me.mmuTools.Text = "Tools§01750§"
        Me.mmuTools.Visible = False
        '
        'mmuToolsExportToExcel
        '
        Me.mmuToolsExportToExcel.Name = "mmuToolsExportToExcel"
        Me.mmuToolsExportToExcel.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsExportToExcel.Text = "Vokabeldatei nach Excel &exportieren§§§§"
        '
        'mmuToolsImportFromExcel
        '
        Me.mmuToolsImportFromExcel.Name = "mmuToolsImportFromExcel"
        Me.mmuToolsImportFromExcel.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsImportFromExcel.Text = "&V+datei aus Excel importieren§01751§"
        '
        'mmuToolsExportToXML
        '
        Me.mmuToolsExportToXML.Name = "mmuToolsExportToXML"
        Me.mmuToolsExportToXML.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsExportToXML.Text = "XML-V+datei exportieren§08517§"
        Me.mmuToolsExportToXML.Visible = False
        '
        'mmuToolsImportFromXML
        '
        Me.mmuToolsImportFromXML.Name = "mmuToolsImportFromXML"
        Me.mmuToolsImportFromXML.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsImportFromXML.Text = "&XML-V+datei importieren§08518§"
        Me.mmuToolsImportFromXML.Visible = False
        '
        'mmuSepToolsCreateDownload
        '
        Me.mmuSepToolsCreateDownload.Name = "mmuSepToolsCreateDownload"
        Me.mmuSepToolsCreateDownload.Size = New System.Drawing.Size(310, 6)
        Me.mmuSepToolsCreateDownload.Visible = False
        '
        'mmuToolsCreateDownload
        '
        Me.mmuToolsCreateDownload.Name = "mmuToolsCreateDownload"
        Me.mmuToolsCreateDownload.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsCreateDownload.Text = "Download-Paket erstellen§08126§"
        Me.mmuToolsCreateDownload.Visible = False
        '
        'mmuSepToolsAudioMain
        '
        Me.mmuSepToolsAudioMain.Name = "mmuSepToolsAudioMain"
        Me.mmuSepToolsAudioMain.Size = New System.Drawing.Size(310, 6)
        Me.mmuSepToolsAudioMain.Visible = False
        '
        'mmuToolsAudioMain
        '
        Me.mmuToolsAudioMain.Name = "mmuToolsAudioMain"
        Me.mmuToolsAudioMain.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsAudioMain.Text = "Vertonungen herstellen§06416§"
        Me.mmuToolsAudioMain.Visible = False
        '
        'mmuSepToolsImportUI
        '
        Me.mmuSepToolsImportUI.Name = "mmuSepToolsImportUI"
        Me.mmuSepToolsImportUI.Size = New System.Drawing.Size(310, 6)
        '
        'mmuToolsImportUI
        '
        Me.mmuToolsImportUI.Name = "mmuToolsImportUI"
        Me.mmuToolsImportUI.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsImportUI.Text = "&Benutzeroberfläche importieren§05998§"
        '
        'mmuSepToolsURLConfigs
        '
        Me.mmuSepToolsURLConfigs.Name = "mmuSepToolsURLConfigs"
        Me.mmuSepToolsURLConfigs.Size = New System.Drawing.Size(310, 6)
        Me.mmuSepToolsURLConfigs.Visible = False
        '
        'mmuToolsURLConfigs
        '
        Me.mmuToolsURLConfigs.Name = "mmuToolsURLConfigs"
        Me.mmuToolsURLConfigs.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsURLConfigs.Text = "Setup-Konfigurationsdateien erstellen§09099§"
        Me.mmuToolsURLConfigs.Visible = False
        '
        'mmuSepToolsDev
        '
        Me.mmuSepToolsDev.Name = "mmuSepToolsDev"
        Me.mmuSepToolsDev.Size = New System.Drawing.Size(310, 6)
        '
        'mmuToolsOnline
        '
        Me.mmuToolsOnline.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsCreateUpdateInfo, Me.mmuToolsRefreshWikiCpM, Me.mmuToolsCreateHelp})
        Me.mmuToolsOnline.Name = "mmuToolsOnline"
        Me.mmuToolsOnline.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsOnline.Text = "Online§§§§"
        '
        'mmuToolsCreateUpdateInfo
        '
        Me.mmuToolsCreateUpdateInfo.Name = "mmuToolsCreateUpdateInfo"
        Me.mmuToolsCreateUpdateInfo.Size = New System.Drawing.Size(246, 22)
        Me.mmuToolsCreateUpdateInfo.Text = "Update-Info erstellen§§§§"
        '
        'mmuToolsRefreshWikiCpM
        '
        Me.mmuToolsRefreshWikiCpM.Name = "mmuToolsRefreshWikiCpM"
        Me.mmuToolsRefreshWikiCpM.Size = New System.Drawing.Size(246, 22)
        Me.mmuToolsRefreshWikiCpM.Text = "Vokipedia-CpM aktualisieren§§§§"
        Me.mmuToolsRefreshWikiCpM.Visible = False
        '
        'mmuToolsCreateHelp
        '
        Me.mmuToolsCreateHelp.Name = "mmuToolsCreateHelp"
        Me.mmuToolsCreateHelp.Size = New System.Drawing.Size(246, 22)
        Me.mmuToolsCreateHelp.Text = "HTML-Hilfetext erstellen§§§§"
        '
        'mmuToolsStatsAndLists
        '
        Me.mmuToolsStatsAndLists.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsSaveVFList, Me.mmuToolsMedOverview, Me.mmuToolsSetupStats, Me.mmuSepToolsStats, Me.mmuToolsCountPhr, Me.mmuToolsHapiStat})
        Me.mmuToolsStatsAndLists.Name = "mmuToolsStatsAndLists"
        Me.mmuToolsStatsAndLists.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsStatsAndLists.Text = "Statistik und Listen§§§§"
        '
        'mmuToolsSaveVFList
        '
        Me.mmuToolsSaveVFList.Name = "mmuToolsSaveVFList"
        Me.mmuToolsSaveVFList.Size = New System.Drawing.Size(385, 22)
        Me.mmuToolsSaveVFList.Text = "Übersicht über V+dateien erstellen§§§§"
        '
        'mmuToolsMedOverview
        '
        Me.mmuToolsMedOverview.Name = "mmuToolsMedOverview"
        Me.mmuToolsMedOverview.Size = New System.Drawing.Size(385, 22)
        Me.mmuToolsMedOverview.Text = "Übersicht über Media-Sammlungen erstellen§§§§"
        '
        'mmuToolsSetupStats
        '
        Me.mmuToolsSetupStats.Name = "mmuToolsSetupStats"
        Me.mmuToolsSetupStats.Size = New System.Drawing.Size(385, 22)
        Me.mmuToolsSetupStats.Text = "Vokabel- und Media-Statistik für Setup-Pakete erstellen§§§§"
        Me.mmuToolsSetupStats.Visible = False
        '
        'mmuSepToolsStats
        '
        Me.mmuSepToolsStats.Name = "mmuSepToolsStats"
        Me.mmuSepToolsStats.Size = New System.Drawing.Size(382, 6)
        '
        'mmuToolsCountPhr
        '
        Me.mmuToolsCountPhr.Name = "mmuToolsCountPhr"
        Me.mmuToolsCountPhr.Size = New System.Drawing.Size(385, 22)
        Me.mmuToolsCountPhr.Text = "&Sätze zählen§§§§"
        '
        'mmuToolsHapiStat
        '
        Me.mmuToolsHapiStat.Name = "mmuToolsHapiStat"
        Me.mmuToolsHapiStat.Size = New System.Drawing.Size(385, 22)
        Me.mmuToolsHapiStat.Text = "Hapi-Statistik erstellen§§§§"
        Me.mmuToolsHapiStat.Visible = False
        '
        'mmuToolsCreateVF
        '
        Me.mmuToolsCreateVF.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsCreateDemo, Me.mmuToolsCreateLVX, Me.mmuSepToolsCreate, Me.mmuToolsCreateLemmaLists, Me.mmuToolsCreateFreqCols, Me.mmuToolsCreateTopicCol, Me.mmuSepToolsGruWoSents, Me.mmuToolsGruWoSents, Me.mmuToolsGruWoSentsTransfer, Me.mmuSepToolsEText, Me.mmuToolsEText, Me.mmuToolsAML, Me.mmuSepToolsRefreshVF, Me.mmuToolsRefreshInstalledVFs, Me.mmuToolsRefreshCommonVFs, Me.mmuToolsRefreshPersonalVFs})
        Me.mmuToolsCreateVF.Name = "mmuToolsCreateVF"
        Me.mmuToolsCreateVF.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsCreateVF.Text = "Wortschatzerstellung§§§§"
        '
        'mmuToolsCreateDemo
        '
        Me.mmuToolsCreateDemo.Name = "mmuToolsCreateDemo"
        Me.mmuToolsCreateDemo.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsCreateDemo.Text = "Demo-V+dateien erstellen§§§§"
        Me.mmuToolsCreateDemo.Visible = False
        '
        'mmuToolsCreateLVX
        '
        Me.mmuToolsCreateLVX.Name = "mmuToolsCreateLVX"
        Me.mmuToolsCreateLVX.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsCreateLVX.Text = ".lvx-Pakete für in mind erstellen§§§§"
        Me.mmuToolsCreateLVX.Visible = False
        '
        'mmuSepToolsCreate
        '
        Me.mmuSepToolsCreate.Name = "mmuSepToolsCreate"
        Me.mmuSepToolsCreate.Size = New System.Drawing.Size(340, 6)
        '
        'mmuToolsCreateLemmaLists
        '
        Me.mmuToolsCreateLemmaLists.Name = "mmuToolsCreateLemmaLists"
        Me.mmuToolsCreateLemmaLists.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsCreateLemmaLists.Text = "Lemmalisten aus V+dateien erstellen§§§§"
        Me.mmuToolsCreateLemmaLists.Visible = False
        '
        'mmuToolsCreateFreqCols
        '
        Me.mmuToolsCreateFreqCols.Name = "mmuToolsCreateFreqCols"
        Me.mmuToolsCreateFreqCols.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsCreateFreqCols.Text = "Häufigkeitsspalten erstellen§§§§"
        Me.mmuToolsCreateFreqCols.Visible = False
        '
        'mmuToolsCreateTopicCol
        '
        Me.mmuToolsCreateTopicCol.Name = "mmuToolsCreateTopicCol"
        Me.mmuToolsCreateTopicCol.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsCreateTopicCol.Text = "Themenspalte erstellen§§§§"
        Me.mmuToolsCreateTopicCol.Visible = False
        '
        'mmuSepToolsGruWoSents
        '
        Me.mmuSepToolsGruWoSents.Name = "mmuSepToolsGruWoSents"
        Me.mmuSepToolsGruWoSents.Size = New System.Drawing.Size(340, 6)
        '
        'mmuToolsGruWoSents
        '
        Me.mmuToolsGruWoSents.Name = "mmuToolsGruWoSents"
        Me.mmuToolsGruWoSents.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsGruWoSents.Text = "GruWos für Satzabgleich nach Excel exportieren§§§§"
        Me.mmuToolsGruWoSents.Visible = False
        '
        'mmuToolsGruWoSentsTransfer
        '
        Me.mmuToolsGruWoSentsTransfer.Name = "mmuToolsGruWoSentsTransfer"
        Me.mmuToolsGruWoSentsTransfer.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsGruWoSentsTransfer.Text = "GruWo-Satzabgleich durchführen§§§§"
        Me.mmuToolsGruWoSentsTransfer.Visible = False
        '
        'mmuSepToolsEText
        '
        Me.mmuSepToolsEText.Name = "mmuSepToolsEText"
        Me.mmuSepToolsEText.Size = New System.Drawing.Size(340, 6)
        '
        'mmuToolsEText
        '
        Me.mmuToolsEText.Name = "mmuToolsEText"
        Me.mmuToolsEText.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsEText.Text = "E-Text in V+datei umwandeln§07088§"
        Me.mmuToolsEText.Visible = False
        '
        'mmuToolsAML
        '
        Me.mmuToolsAML.Name = "mmuToolsAML"
        Me.mmuToolsAML.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsAML.Text = "AML-Wortschätze importieren§§§§"
        Me.mmuToolsAML.Visible = False
        '
        'mmuSepToolsRefreshVF
        '
        Me.mmuSepToolsRefreshVF.Name = "mmuSepToolsRefreshVF"
        Me.mmuSepToolsRefreshVF.Size = New System.Drawing.Size(340, 6)
        '
        'mmuToolsRefreshInstalledVFs
        '
        Me.mmuToolsRefreshInstalledVFs.Name = "mmuToolsRefreshInstalledVFs"
        Me.mmuToolsRefreshInstalledVFs.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsRefreshInstalledVFs.Text = "Alle mitgelieferten V+dateien aktualisieren§§§§"
        Me.mmuToolsRefreshInstalledVFs.Visible = False
        '
        'mmuToolsRefreshCommonVFs
        '
        Me.mmuToolsRefreshCommonVFs.Name = "mmuToolsRefreshCommonVFs"
        Me.mmuToolsRefreshCommonVFs.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsRefreshCommonVFs.Text = "Alle öffentlichen V+dateien aktualisieren§§§§"
        Me.mmuToolsRefreshCommonVFs.Visible = False
        '
        'mmuToolsRefreshPersonalVFs
        '
        Me.mmuToolsRefreshPersonalVFs.Name = "mmuToolsRefreshPersonalVFs"
        Me.mmuToolsRefreshPersonalVFs.Size = New System.Drawing.Size(343, 22)
        Me.mmuToolsRefreshPersonalVFs.Text = "Alle persönlichen V+dateien aktualisieren§§§§"
        Me.mmuToolsRefreshPersonalVFs.Visible = False
        '
        'mmuToolsCreateMedColl
        '
        Me.mmuToolsCreateMedColl.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsConvertBwMedColls, Me.mmuToolsConvertMedRefsToUnicode, Me.mmuToolsAudioList, Me.mmuSepToolsCreateMedCollPic, Me.mmuToolsClipArtCreate, Me.mmuToolsClipArtExtract, Me.mmuSepToolsCreateMedCollPho, Me.mmuToolsMissingIPA, Me.mmuToolsAddIPA, Me.mmuSepToolsCreateGrammarInfoList, Me.mmuToolsCreateGrammarInfoList})
        Me.mmuToolsCreateMedColl.Name = "mmuToolsCreateMedColl"
        Me.mmuToolsCreateMedColl.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsCreateMedColl.Text = "Media-Sammlungen erstellen§§§§"
        '
        'mmuToolsConvertBwMedColls
        '
        Me.mmuToolsConvertBwMedColls.Name = "mmuToolsConvertBwMedColls"
        Me.mmuToolsConvertBwMedColls.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsConvertBwMedColls.Text = "Altsprachliche Mediasammlungen umwandeln§§§§"
        Me.mmuToolsConvertBwMedColls.Visible = False
        '
        'mmuToolsConvertMedRefsToUnicode
        '
        Me.mmuToolsConvertMedRefsToUnicode.Name = "mmuToolsConvertMedRefsToUnicode"
        Me.mmuToolsConvertMedRefsToUnicode.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsConvertMedRefsToUnicode.Text = "Altsprachliche Mediaverweise umwandeln§§§§"
        Me.mmuToolsConvertMedRefsToUnicode.Visible = False
        '
        'mmuToolsAudioList
        '
        Me.mmuToolsAudioList.Name = "mmuToolsAudioList"
        Me.mmuToolsAudioList.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsAudioList.Text = "&Audio-Dateien zu Textdatei zusammenstellen§§§§"
        '
        'mmuSepToolsCreateMedCollPic
        '
        Me.mmuSepToolsCreateMedCollPic.Name = "mmuSepToolsCreateMedCollPic"
        Me.mmuSepToolsCreateMedCollPic.Size = New System.Drawing.Size(379, 6)
        '
        'mmuToolsClipArtCreate
        '
        Me.mmuToolsClipArtCreate.Name = "mmuToolsClipArtCreate"
        Me.mmuToolsClipArtCreate.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsClipArtCreate.Text = "ClipArt zu Media-Sammlung zusammenfassen§§§§"
        '
        'mmuToolsClipArtExtract
        '
        Me.mmuToolsClipArtExtract.Name = "mmuToolsClipArtExtract"
        Me.mmuToolsClipArtExtract.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsClipArtExtract.Text = "ClipArt-Auswahl extrahieren§§§§"
        '
        'mmuSepToolsCreateMedCollPho
        '
        Me.mmuSepToolsCreateMedCollPho.Name = "mmuSepToolsCreateMedCollPho"
        Me.mmuSepToolsCreateMedCollPho.Size = New System.Drawing.Size(379, 6)
        '
        'mmuToolsMissingIPA
        '
        Me.mmuToolsMissingIPA.Name = "mmuToolsMissingIPA"
        Me.mmuToolsMissingIPA.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsMissingIPA.Text = "LSPhonetic-Tabelle fehlender Transkriptionen erstellen§§§§"
        Me.mmuToolsMissingIPA.Visible = False
        '
        'mmuToolsAddIPA
        '
        Me.mmuToolsAddIPA.Name = "mmuToolsAddIPA"
        Me.mmuToolsAddIPA.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsAddIPA.Text = "LSPhonetic-Tabelle fehlender Transkriptionen einlesen§§§§"
        Me.mmuToolsAddIPA.Visible = False
        '
        'mmuSepToolsCreateGrammarInfoList
        '
        Me.mmuSepToolsCreateGrammarInfoList.Name = "mmuSepToolsCreateGrammarInfoList"
        Me.mmuSepToolsCreateGrammarInfoList.Size = New System.Drawing.Size(379, 6)
        '
        'mmuToolsCreateGrammarInfoList
        '
        Me.mmuToolsCreateGrammarInfoList.Name = "mmuToolsCreateGrammarInfoList"
        Me.mmuToolsCreateGrammarInfoList.Size = New System.Drawing.Size(382, 22)
        Me.mmuToolsCreateGrammarInfoList.Text = "Liste fehlender Grammatik-Info-Texte erstellen§§§§"
        Me.mmuToolsCreateGrammarInfoList.Visible = False
        '
        'mmuToolsTest
        '
        Me.mmuToolsTest.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mmuToolsTestHAPIFromIPA, Me.mmuToolsTestPrintDoc, Me.mmuToolsTestOnTheFly})
        Me.mmuToolsTest.Name = "mmuToolsTest"
        Me.mmuToolsTest.Size = New System.Drawing.Size(313, 22)
        Me.mmuToolsTest.Text = "Test§§§§"
        '
        'mmuToolsTestHAPIFromIPA
        '
        Me.mmuToolsTestHAPIFromIPA.Name = "mmuToolsTestHAPIFromIPA"
        Me.mmuToolsTestHAPIFromIPA.Size = New System.Drawing.Size(244, 22)
        Me.mmuToolsTestHAPIFromIPA.Text = "HAPI From IPA testen§§§§"
        Me.mmuToolsTestHAPIFromIPA.Visible = False
        '
        'mmuToolsTestPrintDoc
        '
        Me.mmuToolsTestPrintDoc.Name = "mmuToolsTestPrintDoc"
        Me.mmuToolsTestPrintDoc.Size = New System.Drawing.Size(244, 22)
        Me.mmuToolsTestPrintDoc.Text = "Drucken von Tabellen testen§§§§"
        Me.mmuToolsTestPrintDoc.Visible = False
        '
        'cmsVPath
        '
        Me.cmsVPath.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuVPathRename, Me.cmuVPathDelete, Me.cmuSep11, Me.cmuVPathAdd})
        Me.cmsVPath.Name = "cmsVPath"
        Me.cmsVPath.Size = New System.Drawing.Size(251, 76)
        Me.cmsVPath.Text = "&Sprache§01752§"
        '
        'cmuVPathRename
        '
        Me.cmuVPathRename.Name = "cmuVPathRename"
        Me.cmuVPathRename.Size = New System.Drawing.Size(250, 22)
        Me.cmuVPathRename.Text = "Sprache &umbenennen§01753§"
        '
        'cmuVPathDelete
        '
        Me.cmuVPathDelete.Name = "cmuVPathDelete"
        Me.cmuVPathDelete.Size = New System.Drawing.Size(250, 22)
        Me.cmuVPathDelete.Text = "Sprache &löschen§01754§"
        '
        'cmuSep11
        '
        Me.cmuSep11.Name = "cmuSep11"
        Me.cmuSep11.Size = New System.Drawing.Size(247, 6)
        '
        'cmuVPathAdd
        '
        Me.cmuVPathAdd.Name = "cmuVPathAdd"
        Me.cmuVPathAdd.Size = New System.Drawing.Size(250, 22)
        Me.cmuVPathAdd.Text = "&Neue Sprache hinzufügen§01755§"
        '
        'cmsVFile
        '
        Me.cmsVFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuVFileRename, Me.cmuVFileDelete, Me.cmuSep15, Me.cmuVFileMove, Me.cmuVFileCopy, Me.cmuSep17, Me.cmuVFileInfo})
        Me.cmsVFile.Name = "cmsVFile"
        Me.cmsVFile.Size = New System.Drawing.Size(273, 126)
        '
        'cmuVFileRename
        '
        Me.cmuVFileRename.Name = "cmuVFileRename"
        Me.cmuVFileRename.Size = New System.Drawing.Size(272, 22)
        Me.cmuVFileRename.Text = "Datei &umbenennen§01756§"
        '
        'cmuVFileDelete
        '
        Me.cmuVFileDelete.Name = "cmuVFileDelete"
        Me.cmuVFileDelete.Size = New System.Drawing.Size(272, 22)
        Me.cmuVFileDelete.Text = "Datei &löschen§01757§"
        '
        'cmuSep15
        '
        Me.cmuSep15.Name = "cmuSep15"
        Me.cmuSep15.Size = New System.Drawing.Size(269, 6)
        '
        'cmuVFileMove
        '
        Me.cmuVFileMove.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuVFileMoveFolder, Me.cmuVFileMovePrivate, Me.cmuVFileMovePublic})
        Me.cmuVFileMove.Name = "cmuVFileMove"
        Me.cmuVFileMove.Size = New System.Drawing.Size(272, 22)
        Me.cmuVFileMove.Text = "Datei &verschieben§01758§"
        '
        'cmuVFileMoveFolder
        '
        Me.cmuVFileMoveFolder.Name = "cmuVFileMoveFolder"
        Me.cmuVFileMoveFolder.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileMoveFolder.Text = "In anderen &S+ordner§01759§"
        '
        'cmuVFileMovePrivate
        '
        Me.cmuVFileMovePrivate.Name = "cmuVFileMovePrivate"
        Me.cmuVFileMovePrivate.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileMovePrivate.Text = "Zu &persönlichen Dateien§01760§"
        '
        'cmuVFileMovePublic
        '
        Me.cmuVFileMovePublic.Name = "cmuVFileMovePublic"
        Me.cmuVFileMovePublic.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileMovePublic.Text = "Zu &öffentlichen Dateien§01761§"
        '
        'cmuVFileCopy
        '
        Me.cmuVFileCopy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cmuVFileCopyFolder, Me.cmuVFileCopyPrivate, Me.cmuVFileCopyPublic, Me.cmuVFileCopyName})
        Me.cmuVFileCopy.Name = "cmuVFileCopy"
        Me.cmuVFileCopy.Size = New System.Drawing.Size(272, 22)
        Me.cmuVFileCopy.Text = "Datei &kopieren§01762§"
        '
        'cmuVFileCopyFolder
        '
        Me.cmuVFileCopyFolder.Name = "cmuVFileCopyFolder"
        Me.cmuVFileCopyFolder.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileCopyFolder.Text = "In anderen &S+ordner§01763§"
        '
        'cmuVFileCopyPrivate
        '
        Me.cmuVFileCopyPrivate.Name = "cmuVFileCopyPrivate"
        Me.cmuVFileCopyPrivate.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileCopyPrivate.Text = "Zu &persönlichen Dateien§01764§"
        '
        'cmuVFileCopyPublic
        '
        Me.cmuVFileCopyPublic.Name = "cmuVFileCopyPublic"
        Me.cmuVFileCopyPublic.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileCopyPublic.Text = "Zu &öffentlichen Dateien§01765§"
        '
        'cmuVFileCopyName
        '
        Me.cmuVFileCopyName.Name = "cmuVFileCopyName"
        Me.cmuVFileCopyName.Size = New System.Drawing.Size(242, 22)
        Me.cmuVFileCopyName.Text = "Unter anderem &Namen§01766§"
        '
        'cmuSep17
        '
        Me.cmuSep17.Name = "cmuSep17"
        Me.cmuSep17.Size = New System.Drawing.Size(269, 6)
        '
        'cmuVFileInfo
        '
        Me.cmuVFileInfo.Name = "cmuVFileInfo"
        Me.cmuVFileInfo.Size = New System.Drawing.Size(272, 22)
        Me.cmuVFileInfo.Text = "Datei-&Informationen anzeigen§01767§"
        '
        'picTrain
        '
        Me.picTrain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picTrain.BackColor = System.Drawing.SystemColors.Control
        Me.picTrain.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picTrain.Controls.Add(Me.vsbTask)
        Me.picTrain.Controls.Add(Me.picTask)
        Me.picTrain.Controls.Add(Me.picTutPic)
        Me.picTrain.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTrain.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.picTrain.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picTrain.Location = New System.Drawing.Point(474, 42)
        Me.picTrain.Name = "picTrain"
        Me.picTrain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picTrain.Size = New System.Drawing.Size(158, 343)
        Me.picTrain.TabIndex = 1
        Me.picTrain.TabStop = True
        Me.picTrain.Visible = False
        '
        'vsbTask
        '
        Me.vsbTask.Location = New System.Drawing.Point(146, 0)
        Me.vsbTask.Maximum = 32767
        Me.vsbTask.Name = "vsbTask"
        Me.vsbTask.Size = New System.Drawing.Size(12, 232)
        Me.vsbTask.TabIndex = 66
        Me.vsbTask.Visible = False
        '
        'picTask
        '
        Me.picTask.BackColor = System.Drawing.SystemColors.Control
        Me.picTask.Location = New System.Drawing.Point(7, 0)
        Me.picTask.Name = "picTask"
        Me.picTask.Size = New System.Drawing.Size(151, 232)
        Me.picTask.TabIndex = 65
        Me.picTask.TabStop = False
        '
        'picTutPic
        '
        Me.picTutPic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picTutPic.BackColor = System.Drawing.Color.Transparent
        Me.picTutPic.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTutPic.Location = New System.Drawing.Point(24, 240)
        Me.picTutPic.Name = "picTutPic"
        Me.picTutPic.Size = New System.Drawing.Size(120, 96)
        Me.picTutPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTutPic.TabIndex = 63
        Me.picTutPic.TabStop = False
        Me.picTutPic.Visible = False
        '
        'pnlClient
        '
        Me.pnlClient.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlClient.Location = New System.Drawing.Point(169, 42)
        Me.pnlClient.Name = "pnlClient"
        Me.pnlClient.Size = New System.Drawing.Size(305, 343)
        Me.pnlClient.TabIndex = 5
        '
        'picFrameSW
        '
        Me.picFrameSW.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.picFrameSW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameSW.Location = New System.Drawing.Point(0, 0)
        Me.picFrameSW.Name = "picFrameSW"
        Me.picFrameSW.Size = New System.Drawing.Size(169, 61)
        Me.picFrameSW.TabIndex = 6
        Me.picFrameSW.TabStop = False
        '
        'picFrameSE
        '
        Me.picFrameSE.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameSE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameSE.Location = New System.Drawing.Point(474, 0)
        Me.picFrameSE.Name = "picFrameSE"
        Me.picFrameSE.Size = New System.Drawing.Size(158, 61)
        Me.picFrameSE.TabIndex = 7
        Me.picFrameSE.TabStop = False
        '
        'picFrameNW
        '
        Me.picFrameNW.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameNW.Location = New System.Drawing.Point(0, 24)
        Me.picFrameNW.Name = "picFrameNW"
        Me.picFrameNW.Size = New System.Drawing.Size(169, 18)
        Me.picFrameNW.TabIndex = 8
        Me.picFrameNW.TabStop = False
        '
        'picFrameNE
        '
        Me.picFrameNE.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameNE.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameNE.Location = New System.Drawing.Point(474, 24)
        Me.picFrameNE.Name = "picFrameNE"
        Me.picFrameNE.Size = New System.Drawing.Size(158, 18)
        Me.picFrameNE.TabIndex = 9
        Me.picFrameNE.TabStop = False
        '
        'picFrameN
        '
        Me.picFrameN.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picFrameN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.picFrameN.Location = New System.Drawing.Point(169, 24)
        Me.picFrameN.Name = "picFrameN"
        Me.picFrameN.Size = New System.Drawing.Size(305, 18)
        Me.picFrameN.TabIndex = 10
        Me.picFrameN.TabStop = False
        '
        'pnlBottom
        '
        Me.pnlBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlBottom.BackColor = System.Drawing.SystemColors.Control
        Me.pnlBottom.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.pnlBottom.Controls.Add(Me.cmdBook)
        Me.pnlBottom.Controls.Add(Me.cmdFullScreen)
        Me.pnlBottom.Controls.Add(Me.cmdUserLevel)
        Me.pnlBottom.Controls.Add(Me.cmdGenBack)
        Me.pnlBottom.Controls.Add(Me.cmdGenPause)
        Me.pnlBottom.Controls.Add(Me.cmdGenIPAQU)
        Me.pnlBottom.Controls.Add(Me.cmdGenTextQU)
        Me.pnlBottom.Controls.Add(Me.cmdGenTextAN)
        Me.pnlBottom.Controls.Add(Me.cmdGenIPAAN)
        Me.pnlBottom.Controls.Add(Me.cmdGenInput)
        Me.pnlBottom.Controls.Add(Me.lblStatus)
        Me.pnlBottom.Controls.Add(Me.cmdInfo)
        Me.pnlBottom.Controls.Add(Me.cmdDict)
        Me.pnlBottom.Controls.Add(Me.picFrameSE)
        Me.pnlBottom.Controls.Add(Me.cmdCorrect)
        Me.pnlBottom.Controls.Add(Me.cmdEdit)
        Me.pnlBottom.Controls.Add(Me.picFrameSW)
        Me.pnlBottom.Controls.Add(Me.cmdGenTranslation)
        Me.pnlBottom.Controls.Add(Me.cmdGenStat)
        Me.pnlBottom.Controls.Add(Me.cmdGenTrazFullScreen)
        Me.pnlBottom.Controls.Add(Me.cmdGenPrint)
        Me.pnlBottom.Controls.Add(Me.cmdGenSolve)
        Me.pnlBottom.Controls.Add(Me.cmdGenTipps)
        Me.pnlBottom.Controls.Add(Me.cmdGenTipp)
        Me.pnlBottom.Controls.Add(Me.cmdGenOK)
        Me.pnlBottom.Controls.Add(Me.cmdGenCont)
        Me.pnlBottom.Controls.Add(Me.cmdGenUpload)
        Me.pnlBottom.Controls.Add(Me.cmdGenRefresh)
        Me.pnlBottom.Controls.Add(Me.picFrameS)
        Me.pnlBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnlBottom.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlBottom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.pnlBottom.Location = New System.Drawing.Point(0, 385)
        Me.pnlBottom.Name = "pnlBottom"
        Me.pnlBottom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlBottom.Size = New System.Drawing.Size(632, 61)
        Me.pnlBottom.TabIndex = 3
        Me.pnlBottom.TabStop = True
        '
        'mmuToolsTestOnTheFly
        '
        Me.mmuToolsTestOnTheFly.Name = "mmuToolsTestOnTheFly"
        Me.mmuToolsTestOnTheFly.Size = New System.Drawing.Size(244, 22)
        Me.mmuToolsTestOnTheFly.Text = "On the fly-Test§§§§"
        '
        'frmFrame
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(632, 446)
        Me.Controls.Add(Me.picFrameN)
        Me.Controls.Add(Me.picFrameNE)
        Me.Controls.Add(Me.pnlBottom)
        Me.Controls.Add(Me.picFrameNW)
        Me.Controls.Add(Me.picTrain)
        Me.Controls.Add(Me.picFile)
        Me.Controls.Add(Me.pnlClient)
        Me.Controls.Add(Me.mnsMain)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(11, 67)
        Me.MainMenuStrip = Me.mnsMain
        Me.MinimumSize = New System.Drawing.Size(344, 240)
        Me.Name = "frmFrame"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.picFile.ResumeLayout(False)
        CType(Me.picTaskNewCont, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFileDir, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnsMain.ResumeLayout(False)
        Me.mnsMain.PerformLayout()
        Me.cmsVPath.ResumeLayout(False)
        Me.cmsVFile.ResumeLayout(False)
        Me.picTrain.ResumeLayout(False)
        CType(Me.picTask, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTutPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameSW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameSE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameNW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameNE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picFrameN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
