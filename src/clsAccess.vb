''' <summary>
''' Holds the feature switches and usage limits of one program edition, set by the constructor from
''' a clsAccessConstructor and the current program version. The constructor first sets per-module
''' defaults, many of them gated by VersionMin on the current version. A Select Case on the edition
''' type then overrides those defaults, and test editions share their overrides through InitTest.
''' Afterwards, plain properties return the fields and some properties combine two flags. The Allows
''' functions compare counts against the limits, where -1 means unlimited, and can show a message
''' box when a limit is reached; a few of them read program-wide state such as gInstallInfo and the
''' user folders on disk.
''' </summary>
Friend Class clsAccess
    ''' <summary>
    ''' The constructor sets this before anything else because VersionMin reads it, and every
    ''' version-gated default depends on that call.
    ''' </summary>
    Private meintCurVersion As genuVersion
    Private meintPublisher As genuPublisher
    ''' <summary>
    ''' The edition type. It picks the override branch in the constructor and chooses the message
    ''' text in RequiresLicence and AllowsVFile.
    ''' </summary>
    Private meintType As menuType
    Private meintSetupCategory As clsAccessConstructor.menuCategory
    Private meintTestProduct As clsLimits.menuProduct
    Private meintToolsLevel As clsAccessConstructor.menuToolsLevel
    Private mintHigherVersionRequired As Int32
    Private mstrSkinFolder As String
    ''' <summary>
    ''' Starts as Vokabeltrainer and is changed only by some edition branches. The ProductGroup
    ''' property can still swap the default group when it is read.
    ''' </summary>
    Private meintProductGroup As clsUserInterface.menuProductGroup

    ''' <summary>
    ''' Set True only by the demo and LanveNexPR branches. AllowsVFile then accepts only files
    ''' marked for demo use and applies the file and entry limits to them.
    ''' </summary>
    Private mblnRestrictToDemoFiles As Boolean
    Private mblnIncludeMediaCollDemo As Boolean
    Private mblnIncludeMediaCollTest As Boolean
    Private mblnIncludeMediaCollLanveNex As Boolean
    ''' <summary>
    ''' These four usage-date fields keep their neutral values unless InitTest runs. In the shown
    ''' code, InitTest is the only method that turns them on.
    ''' </summary>
    Private mblnWriteUsageDateToRegistryOrFile As Boolean
    Private mstrRegistryMode1SubKey As String
    Private mstrRegistryMode2Folder As String
    Private mblnGiveUsageDatePenalty As Boolean
    Private mblnExtractDemoDataPack As Boolean
    Private mblnRedirectRequiresLicence As Boolean
    ''' <summary>
    ''' The count limits. A value of -1 means no limit, and every check returns True at once on a
    ''' negative value. Demo editions set 50 entries, 3 files, 80 styles, 40 systems of each kind
    ''' and 3 users, and VerbTables sets 0 files.
    ''' </summary>
    Private mintMaxEntry As Int32
    Private mintMaxFile As Int32
    Private mintMaxUser As Int32
    Private mintMaxStyle As Int32
    ''' <summary>
    ''' Indexed by the value of clsSystems.menuType. The constructor sizes it to indexes 0 and 1, so
    ''' only those two values can be indexed.
    ''' </summary>
    Private mintMaxSys() As Int32
    ''' <summary>
    ''' Stays -1 unless InitTest stores the number of test days. RestrictUsageTime tests for a value
    ''' above zero.
    ''' </summary>
    Private mintDaysValid As Int32
    Private meintUpdateIndexFile As clsURL.menuUpdateIndexFile
    Private mblnCreateDemoVFOnly As Boolean
    Private meintNewVFAuthorType As clsVF.menuAuthorType
    Private mblnEnableImportWebSumit As Boolean
    ''' <summary>
    ''' Indexed by the source genuVersion value, with indexes 0 to 5. The constructor fills only
    ''' indexes 1 to 5, so index 0 keeps the Boolean default False.
    ''' </summary>
    Private mblnConvert_Allow() As Boolean
    Private mblnListAllDictsInDemoFolder As Boolean
    Private mblnAllowExportVF As Boolean
    Private mblnOrderFull As Boolean
    Private mblnOrderMore As Boolean
    Private mblnOrderSoldezo As Boolean
    Private mblnOrderLanveNex As Boolean
    Private mblnDownloadContAndProf As Boolean
    Private mblnAllowCopyVF As Boolean
    Private mblnSuggestUpdateAtFirstStart As Boolean
    Private mblnOfferConvertAtFirstStart As Boolean
    Private mblnAutoCheckForUpdates As Boolean
    Private mblnImportWeb_Allow As Boolean
    Private mblnImportWeb_Show As Boolean
    Private mblnImportWeb_Preview As Boolean
    Private mblnAllowUpdateLoad As Boolean
    Private mblnUpdateCheckAndLoad As Boolean
    ''' <summary>
    ''' Same index range and fill rule as mblnConvert_Allow, but it drives Convert_Show instead of
    ''' the conversion checks.
    ''' </summary>
    Private mblnConvert_Show() As Boolean
    Private mblnAdopt As Boolean
    Private mblnHelpForum As Boolean
    Private mblnNetLicence_Show As Boolean
    Private meintLimitToLang As clsLicence.menuLicLang
    Private mblnFullVersion As Boolean
    Private mblnFrameLblFullVersion As Boolean
    Private mblnFrameLogo As Boolean
    Private mblnPrgInfo_Logo As Boolean
    Private mstrPrgInfo_CopyrightYearWELRONOR As String
    Private mstrPrgInfo_CopyrightYearHAPI As String
    Private mstrPrgInfo_CopyrightYearBrVR As String
    Private mstrPrgInfo_CopyrightYearSoftware As String
    Private mblnPrgInfo_GruWoCopyright As Boolean
    Private mblnInternet As Boolean
    Private mblnInternet_URLPublisher As Boolean
    Private mblnInternet_URLDeveloper As Boolean
    Private meintTitle As menuTitle
    ''' <summary>
    ''' Both user level arrays are indexed by the clsShow.menuLevel value, with indexes 0 to 3.
    ''' </summary>
    Private mblnUserLevel_Allow() As Boolean
    Private mblnUserLevel_Show() As Boolean
    ''' <summary>
    ''' Indexed by the genuTT value, with indexes 0 to 10. The constructor sets indexes 1 to 10
    ''' only, so index 0 stays False.
    ''' </summary>
    Private mblnTrainType() As Boolean
    Private mblnUnit_Traz As Boolean
    Private mblnFileDirToolTip As Boolean
    Private mblnCreateMediaColls As Boolean
    Private mblnEditMediaColls As Boolean
    Private mblnPicTaskNewCont As Boolean
    Private mblnDBEdit As Boolean
    Private mblnUserLevelForm As Boolean
    Private mblnUserLevelSymbolAndMenu As Boolean
    Private mblnPrintCard As Boolean
    Private mblnPrintCard_Headers As Boolean
    Private mblnPrintList As Boolean
    Private mblnPrintCross As Boolean
    Private mblnPrintSearch As Boolean
    Private mblnPrintDoc_Results As Boolean
    Private mblnSmartAudio As Boolean
    Private mblnSmartAudio_BackgroundMusic As Boolean
    Private mblnSmartAudio_BackgroundTalk As Boolean
    Private mblnSmartAudio_Spell As Boolean
    Private mblnSmartMobile As Boolean
    Private mblnSmartMobileAvi As Boolean
    Private mblnSmartMobile_BackgroundMusic As Boolean
    Private mblnExportVF As Boolean
    Private mblnExportTextFile As Boolean
    Private mblnImportTextFile As Boolean
    Private mblnImportTextFileSep As Boolean
    Private mblnExportTextFileSty As Boolean
    Private mblnImportTextFileSty As Boolean
    Private mblnSymbolInfo As Boolean
    Private mblnSymbolText As Boolean
    Private mblnSymbolTranslation As Boolean
    Private mblnInfoAbbrev As Boolean
    Private mblnFolders As Boolean
    ''' <summary>
    ''' Indexed by the clsChapDirs.menuStatsCol value, with indexes 0 to 6. All are True except Mix
    ''' in the VerbTables and SchoolGrammars editions.
    ''' </summary>
    Private mblnFilter_StatCol() As Boolean
    Private mblnDict As Boolean
    Private mblnStyle As Boolean
    Private mblnHAPIInHelp As Boolean
    Private mblnUnit_Prefs As Boolean
    Private mblnFrame_CmuVPath As Boolean
    Private mblnFrame_CmuVFile As Boolean
    Private mblnInstallPackages As Boolean
    Private mblnCreateStandardURLConfig As Boolean
    Private mblnGrammarInfos As Boolean

    ''' <summary>
    ''' Select Case compares values, not names. Each alias at the end therefore takes the branch of
    ''' the member it equals: BraveZa runs the InMind branch, RallaTra and CoBiPR run the LanveNexPR
    ''' branch, and BablaTest30Days runs the WelretraTest30Days branch.
    ''' </summary>
    Friend Enum menuType As Int32
        Full
        Demo
        Upgrade
        SoldezoTest10Days
        SoldezoTest30Days
        LanveNexPR
        COMTest30Days
        DALMEBEXTest30Days
        Sylavo
        BriteTroTest30Days
        SoldezoTest15Days
        VerbTables
        WelretraTest30Days
        InMind
        InMindPro
        Logisch
        InMindDemo
        InMindProDemo
        SchoolGrammars
        LogischTest10Days
        Logisch_USA
        LogischUSATest10Days
        L0_Fr_Couleurs_A1
        L0_Fr_Couleurs_A2
        L0_Sp_EnVivo_A1
        L0_Sp_EnVivo_A2
        L0_PremGruWo
        ' Further names of the editions above, as some windows name them.
        SoftwareloadTest10Days = SoldezoTest10Days
        SoftwareloadTest30Days = SoldezoTest30Days
        SoftwareloadTest15Days = SoldezoTest15Days
        BablaTest30Days = WelretraTest30Days
        BraveZa = InMind
        BraveZaDemo = InMindDemo
        BraveZaProDemo = InMindProDemo
        CoBiPR = LanveNexPR
        RallaTra = LanveNexPR
    End Enum

    ''' <summary>
    ''' Returned by Title. It stays Normal unless an edition branch picks another value.
    ''' </summary>
    Friend Enum menuTitle As Int32
        Normal
        Wortschatztraining
        Konjugationstrainer
        InMind
        InMindPro
        Wortschatztrainer
    End Enum

    ''' <summary>
    ''' Steps run in a fixed order. Arrays are sized first, then the constructor values are copied.
    ''' Next come the module defaults, partly gated by version, and then the edition branch
    ''' overrides those defaults. A final check reports when no branch set an author type. cblnTemp
    ''' is a constant False, so each flag that ORs it in is unaffected by it.
    ''' </summary>
    Friend Sub New(ByVal vConstructor As clsAccessConstructor, ByVal veintCurVersion As genuVersion)
        Const cblnTemp As Boolean = False

#Region "Lokale Objekte initialisieren"
        Dim i As Int32
        ' The ReDim bounds are upper indexes: mintMaxSys gets indexes 0 and 1, the conversion
        ' arrays 0 to 5, and the user level arrays 0 to 3. Any index past these bounds raises
        ' IndexOutOfRangeException.
        ReDim mintMaxSys(1)
        ReDim mblnConvert_Allow(5)
        ReDim mblnConvert_Show(5)
        ReDim mblnUserLevel_Allow(3)
        ReDim mblnUserLevel_Show(3)
        ReDim mblnTrainType(10)
        ReDim mblnFilter_StatCol(6)

#End Region 'Lokale Objekte initialisieren

#Region "Generelle Eigenschaften abbilden"
        ' Must come before the first VersionMin call further down, which would otherwise compare
        ' against the zero default of the field.
        meintCurVersion = veintCurVersion
        meintPublisher = vConstructor.meintPublisher
        meintSetupCategory = vConstructor.meintSetupCategory
        meintType = vConstructor.meintAccessType
        meintTestProduct = vConstructor.meintTestProduct
        meintToolsLevel = vConstructor.meintToolsLevel
        mintHigherVersionRequired = vConstructor.mintHigherVersionRequired
        mstrSkinFolder = vConstructor.mstrSkinFolder
        meintProductGroup = clsUserInterface.menuProductGroup.Vokabeltrainer
#End Region 'Generelle Eigenschaften abbilden

#Region "Intern"
        'Dateien und Medien
        mblnRestrictToDemoFolder = False
        mblnRestrictToDemoFiles = False
        mblnIncludeMediaCollDemo = False
        mblnIncludeMediaCollTest = False
        mblnIncludeMediaCollLanveNex = False
        'Nutzungsdauer
        mblnWriteUsageDateToRegistryOrFile = False
        mstrRegistryMode1SubKey = ""
        mstrRegistryMode2Folder = ""
        mblnGiveUsageDatePenalty = False
        'Sonstiges
        mblnExtractDemoDataPack = False
        mblnRedirectRequiresLicence = False
        ' -1 marks each count as unlimited. Only the demo and VerbTables branches replace these
        ' values.
        mintMaxEntry = -1
        mintMaxFile = -1
        mintMaxStyle = -1
        mintMaxSys(clsSystems.menuType.Learn) = -1
        mintMaxSys(clsSystems.menuType.Tut) = -1
        mintMaxUser = -1
        'Daten
        mintDaysValid = -1
        meintUpdateIndexFile = clsURL.menuUpdateIndexFile.None
        mblnCreateDemoVFOnly = False
        meintNewVFAuthorType = clsVF.menuAuthorType.Unknown
        mblnEnableImportWebSumit = False
#End Region 'Intern

#Region "FiB-Modul"
        ' The loop compares each index with the numeric value of the current version. For example,
        ' if that value is 4, indexes 1 to 3 become True and indexes 4 and 5 become False, so only
        ' older sources can be converted.
        For i = 1 To 5
            mblnConvert_Allow(i) = (i < meintCurVersion)
        Next
        mblnListAllDictsInDemoFolder = False
        mblnAllowExportVF = True
        mblnOrderFull = False
        mblnOrderMore = False
        mblnOrderSoldezo = False
        mblnOrderLanveNex = False
        mblnDownloadContAndProf = True
        mblnAllowCopyVF = True
        mblnSuggestUpdateAtFirstStart = False
        mblnOfferConvertAtFirstStart = False
        mblnAutoCheckForUpdates = True
        mblnImportWeb_Allow = True
        mblnImportWeb_Show = True
        ' Web import preview depends on the version alone. No edition branch changes it.
        mblnImportWeb_Preview = Me.VersionMin(genuVersion.V5)
        mblnAllowUpdateLoad = True
        mblnUpdateCheckAndLoad = True
#End Region 'FiB-Modul

#Region "Hilfe-Modul"
        For i = 1 To 5
            mblnConvert_Show(i) = (i < meintCurVersion)
        Next
        mblnAdopt = True
        mblnHelpForum = True
        mblnNetLicence_Show = True
#End Region 'Hilfe-Modul

#Region "Info-Modul"
        meintLimitToLang = clsLicence.menuLicLang.None
        mblnFullVersion = False
        mblnFrameLblFullVersion = False
        mblnFrameLogo = True
        mblnPrgInfo_Logo = True
        Dim intCopyrightYear As Int32
        ' V4, V5 and V6 all give 2011. Any other version first reaches UnexpectedCase and then
        ' falls back to 2005 plus the numeric value of the version; a value of 7 would give 2012.
        Select Case vConstructor.meintVersion
            Case genuVersion.V4, genuVersion.V5
                intCopyrightYear = 2011
            Case genuVersion.V6
                intCopyrightYear = 2011
            Case Else : UnexpectedCase("")
                intCopyrightYear = 2005 + vConstructor.meintVersion
        End Select
        mstrPrgInfo_CopyrightYearWELRONOR = DataStr(intCopyrightYear)
        mstrPrgInfo_CopyrightYearHAPI = DataStr(intCopyrightYear)
        mstrPrgInfo_CopyrightYearBrVR = DataStr(intCopyrightYear)
        mstrPrgInfo_CopyrightYearSoftware = DataStr(intCopyrightYear)
        mblnPrgInfo_GruWoCopyright = True
        mblnInternet = True
        mblnInternet_URLPublisher = True
        mblnInternet_URLDeveloper = True
#End Region 'Info-Modul

#Region "Rahmen-Modul"
        meintTitle = menuTitle.Normal
        ' The loop turns every level on. The next lines then take levels 1 to 3 from the
        ' constructor object, while every Show entry stays True until a branch changes it.
        For i = 0 To 3
            mblnUserLevel_Allow(i) = True
            mblnUserLevel_Show(i) = True
        Next
        mblnUserLevel_Allow(0) = True
        mblnUserLevel_Allow(1) = vConstructor.AllowsUserLevel(1)
        mblnUserLevel_Allow(2) = vConstructor.AllowsUserLevel(2)
        mblnUserLevel_Allow(3) = vConstructor.AllowsUserLevel(3)

        ' These three lines must follow the constructor-driven Allow values.
        ' HighestAvailableUserLevel scans from level 3 downward, so it returns L0 only when no
        ' higher level is allowed. In that case level L0 stays allowed and shown and the user
        ' level form is hidden. Otherwise level L0 is switched off and the form is offered.
        mblnUserLevel_Allow(clsShow.menuLevel.L0) = (HighestAvailableUserLevel(3) = clsShow.menuLevel.L0)
        mblnUserLevel_Show(clsShow.menuLevel.L0) = (HighestAvailableUserLevel(3) = clsShow.menuLevel.L0)
        mblnUserLevelForm = (HighestAvailableUserLevel(3) > clsShow.menuLevel.L0)
        mblnUserLevelSymbolAndMenu = True
#End Region 'Rahmen-Modul

#Region "Optionen-Modul"
#Region "Basisdaten"
        ' Every training type from 1 to 10 starts allowed. Type 10 is then limited to V5 and
        ' later, and index 0 is never set.
        For i = 1 To 10
            mblnTrainType(i) = True
        Next
        mblnTrainType(10) = (VersionMin(genuVersion.V5))
        mblnUnit_Traz = (VersionMin(genuVersion.V6))
        mblnFileDirToolTip = True

        'Dateien und Medien
        mblnCreateMediaColls = True
        mblnEditMediaColls = True
        mblnPicTaskNewCont = True
        mblnDBEdit = True
        'Drucken
        mblnPrintCard = True
        mblnPrintCard_Headers = (VersionMin(genuVersion.V6))
        mblnPrintList = True
        mblnPrintCross = True
        mblnPrintSearch = True
        mblnPrintDoc_Results = (VersionMin(genuVersion.V5))
        'Audio und Video
        mblnSmartAudio = True
        mblnSmartAudio_BackgroundMusic = (VersionMin(genuVersion.V6))
        mblnSmartAudio_BackgroundTalk = (VersionMin(genuVersion.V6))
        ' And binds tighter than Or in VB, so this reads as V7, or else V6 with the VR publisher.
        ' For example, V6 with any other publisher gives False.
        mblnSmartAudio_Spell = (VersionMin(genuVersion.V7) Or VersionMin(genuVersion.V6) And vConstructor.meintPublisher = genuPublisher.VR Or cblnTemp)
        'Smart mobile
        mblnSmartMobile = (VersionMin(genuVersion.V5))
        mblnSmartMobileAvi = (VersionMin(genuVersion.V6))
        mblnSmartMobile_BackgroundMusic = (VersionMin(genuVersion.V6))
        'Import-/Export
        mblnExportVF = True
        mblnExportTextFile = True
        mblnImportTextFile = True
        mblnImportTextFileSep = (VersionMin(genuVersion.V7) Or cblnTemp)
        mblnExportTextFileSty = (VersionMin(genuVersion.V7) Or cblnTemp)
        mblnImportTextFileSty = (VersionMin(genuVersion.V7) Or cblnTemp)
        'Steuerzeichen
        mblnSymbolInfo = True
        mblnSymbolText = True
        mblnSymbolTranslation = True
        mblnInfoAbbrev = True
        'Lernblockansicht/-übung
        mblnFolders = True
        For i = 0 To 6
            mblnFilter_StatCol(i) = True
        Next
        mblnDict = True
        mblnHAPIInHelp = True
        mblnUnit_Prefs = True
        '=============================================================================Konfiguration
        'URL
        mblnFrame_CmuVPath = True
        mblnFrame_CmuVFile = True
        'Schriften
        mblnStyle = True
        '======================================================================================Hilfe
        mblnInstallPackages = True
        mblnCreateStandardURLConfig = False
        ' Same precedence as the spelling flag above: V7 or later, or V6 with the VR publisher.
        mblnGrammarInfos = (VersionMin(genuVersion.V7) Or VersionMin(genuVersion.V6) And vConstructor.meintPublisher = genuPublisher.VR Or cblnTemp)
#End Region 'Basisdaten

#Region "Wiki"
        ' All eight wiki flags start from this one version test. No branch changes the Show flags,
        ' but several editions clear all four Allow flags, so the wiki stays visible but unusable
        ' there.
        Dim blnWiki As Boolean = (VersionMin(genuVersion.V5))
        mblnWikiDownload_ShowOfficial = blnWiki
        mblnWikiDownload_ShowOwn = blnWiki

        mblnWikiDownload_AllowOfficial = blnWiki
        mblnWikiDownload_AllowOwn = blnWiki
        mblnWikiUpload_ShowOfficial = blnWiki
        mblnWikiUpload_ShowOwn = blnWiki
        mblnWikiUpload_AllowOfficial = blnWiki
        mblnWikiUpload_AllowOwn = blnWiki
#End Region 'Wiki

#End Region 'Optionen-Modul

#Region "Funktionseinstellungen unterscheiden: Demo Vollversion Updateversion Produktversion"
        ' Each branch overrides only the defaults it needs. Upgrade has no branch, so it keeps
        ' every default, including the Unknown author type that the check after this block
        ' reports.
        Select Case meintType
            Case menuType.Full
                mblnRedirectRequiresLicence = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Full
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                mblnOrderMore = True
                mblnSuggestUpdateAtFirstStart = True
                mblnOfferConvertAtFirstStart = True
                mblnCreateStandardURLConfig = (meintPublisher = genuPublisher.LKG)
            ' The three demo types share these limits and switches. The nested Select Case below
            ' then adds what differs between them.
            Case menuType.InMindDemo, menuType.InMindProDemo, menuType.Demo
                mblnRestrictToDemoFolder = True
                mblnRestrictToDemoFiles = True
                mblnIncludeMediaCollDemo = True
                mblnExtractDemoDataPack = True
                mintMaxEntry = 50
                mintMaxFile = 3
                mintMaxStyle = 80
                mintMaxSys(clsSystems.menuType.Learn) = 40
                mintMaxSys(clsSystems.menuType.Tut) = 40
                mintMaxUser = 3

                mblnCreateDemoVFOnly = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Demo
                meintNewVFAuthorType = clsVF.menuAuthorType.DemoVersionUser
                ' Demo editions may not convert files from any older version, whatever the current
                ' version is.
                For i = 1 To 5
                    mblnConvert_Allow(i) = False
                Next
                mblnListAllDictsInDemoFolder = True
                mblnAllowExportVF = False
                mblnOrderFull = True
                mblnAllowCopyVF = True
                mblnAutoCheckForUpdates = False
                mblnImportWeb_Allow = False
                mblnAllowUpdateLoad = False
                mblnWikiDownload_AllowOfficial = False
                mblnWikiDownload_AllowOwn = False
                mblnWikiUpload_AllowOfficial = False
                mblnWikiUpload_AllowOwn = False
                mblnCreateStandardURLConfig = (meintPublisher = genuPublisher.LKG)
                ' The Demo case is empty, so the plain demo keeps only the shared settings above.
                ' The two InMind demos additionally get their title, level 0, the InMind product
                ' group and the licence redirect.
                Select Case meintType
                    Case menuType.InMindDemo, menuType.InMindProDemo
                        If meintType = menuType.InMindDemo Then
                            meintTitle = menuTitle.InMind
                            mblnUserLevelSymbolAndMenu = False
                        Else
                            meintTitle = menuTitle.InMindPro
                        End If

                        mblnUserLevel_Allow(0) = True
                        mblnUserLevel_Show(0) = True
                        meintProductGroup = clsUserInterface.menuProductGroup.InMind
                        mblnRedirectRequiresLicence = True
                        mblnDownloadContAndProf = False
                    Case menuType.Demo
                End Select
            ' The 10-day and 30-day Soldezo tests pass False, so no full-version label appears.
            ' They add the test media collection and the Soldezo order option.
            Case menuType.SoldezoTest10Days
                Me.InitTest(10, Me.meintTestProduct, False)
                mblnIncludeMediaCollTest = True
                mblnOrderSoldezo = True
            Case menuType.SoldezoTest30Days
                Me.InitTest(30, Me.meintTestProduct, False)
                mblnIncludeMediaCollTest = True
                mblnOrderSoldezo = True

            ' This edition restricts to demo files but not to the demo folder, so AllowsVFile
            ' checks file properties and limits but not the path.
            Case menuType.LanveNexPR
                mblnRestrictToDemoFiles = True
                mblnIncludeMediaCollLanveNex = True
                mblnRedirectRequiresLicence = True
                mblnCreateDemoVFOnly = True
                meintNewVFAuthorType = clsVF.menuAuthorType.DemoVersionUser
                ' Conversion permission is recomputed by the same version rule as the default,
                ' while every conversion entry is hidden in the help module.
                For i = 1 To 5
                    mblnConvert_Allow(i) = (i < meintCurVersion)
                    mblnConvert_Show(i) = False
                Next

                mblnAdopt = False
                mblnOrderLanveNex = True
                mblnAutoCheckForUpdates = False
                mblnImportWeb_Allow = False
                mblnImportWeb_Show = False
                mblnAllowUpdateLoad = False
                mblnUpdateCheckAndLoad = False
                mblnHelpForum = False
                mblnNetLicence_Show = False
                mblnWikiDownload_AllowOfficial = False
                mblnWikiDownload_AllowOwn = False
                mblnWikiUpload_AllowOfficial = False
                mblnWikiUpload_AllowOwn = False
            ' The COMTest30Days, DALMEBEXTest30Days, BriteTroTest30Days and WelretraTest30Days
            ' editions do nothing beyond InitTest with the full-version label.
            Case menuType.COMTest30Days
                Me.InitTest(30, Me.meintTestProduct, True)
            Case menuType.DALMEBEXTest30Days
                Me.InitTest(30, Me.meintTestProduct, True)
            ' Turns off updates, conversion, web import, forum, logos and internet access, and
            ' sets its own title.
            Case menuType.Sylavo
                mblnRedirectRequiresLicence = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.None
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                For i = 1 To 5
                    mblnConvert_Allow(i) = False
                    mblnConvert_Show(i) = False
                Next
                mblnOrderMore = False
                mblnSuggestUpdateAtFirstStart = False
                mblnOfferConvertAtFirstStart = False
                mblnAutoCheckForUpdates = False
                mblnImportWeb_Allow = False
                mblnImportWeb_Show = False
                mblnAllowUpdateLoad = False
                mblnUpdateCheckAndLoad = False
                mblnHelpForum = False
                mblnNetLicence_Show = False
                mblnFrameLogo = False
                mblnPrgInfo_Logo = False
                mstrPrgInfo_CopyrightYearWELRONOR = "2008"
                mstrPrgInfo_CopyrightYearHAPI = "2008"
                mstrPrgInfo_CopyrightYearSoftware = "2008"
                mblnPrgInfo_GruWoCopyright = False
                mblnInternet = False
                meintTitle = menuTitle.Wortschatztraining
                mblnWikiDownload_AllowOfficial = False
                mblnWikiDownload_AllowOwn = False
                mblnWikiUpload_AllowOfficial = False
                mblnWikiUpload_AllowOwn = False
            Case menuType.BriteTroTest30Days
                Me.InitTest(30, Me.meintTestProduct, True)
            Case menuType.SoldezoTest15Days
                ' Unlike the 10 and 30 day Soldezo tests, this one advertises the full version
                ' and adds neither the test media collection nor the Soldezo order.
                InitTest(15, meintTestProduct, True)
            ' The colon puts the product group assignment inside this Case, so VerbTables and
            ' SchoolGrammars share every setting that follows.
            Case menuType.VerbTables, menuType.SchoolGrammars : meintProductGroup = clsUserInterface.menuProductGroup.Konjugationstrainer
                mblnRedirectRequiresLicence = True
                ' A limit of 0 makes AllowsNewFile refuse every new file, because any count is at
                ' least 0. ShowFileCountMsg then shows its message for case 0.
                mintMaxFile = 0
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.VerbTables
                For i = 1 To 5
                    mblnConvert_Allow(i) = False
                Next
                mblnAllowExportVF = False
                mblnAllowCopyVF = False
                mblnAutoCheckForUpdates = False
                mblnImportWeb_Allow = False
                mblnImportWeb_Show = False
                mblnAllowUpdateLoad = True
                mblnUpdateCheckAndLoad = True
                For i = 1 To 5
                    mblnConvert_Show(i) = False
                Next
                mblnAdopt = False
                mblnHelpForum = False
                mblnNetLicence_Show = False
                mblnDownloadContAndProf = False
                mblnPrgInfo_GruWoCopyright = False
                meintTitle = menuTitle.Konjugationstrainer
                mblnInternet_URLDeveloper = False
                ' After clearing all four levels, only level 1 is allowed and shown. This also
                ' makes UserLevelsRestricted True for these editions.
                For i = 0 To 3
                    mblnUserLevel_Allow(i) = False
                    mblnUserLevel_Show(i) = False
                Next
                mblnUserLevel_Allow(1) = True
                mblnUserLevel_Show(1) = True
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                mblnFileDirToolTip = False
                mblnCreateMediaColls = False
                mblnEditMediaColls = False
                mblnPicTaskNewCont = False
                mblnDBEdit = False
                mblnUserLevelForm = False
                mblnUserLevelSymbolAndMenu = False
                mblnPrintList = False
                mblnPrintCross = False
                mblnPrintSearch = False
                mblnSmartAudio = False
                mblnSmartMobile = False
                mblnExportVF = False
                mblnExportTextFile = False
                mblnImportTextFile = False
                mblnSymbolInfo = False
                mblnSymbolText = False
                mblnSymbolTranslation = False
                mblnInfoAbbrev = False
                mblnFolders = False
                ' Only the Mix statistics column is filtered out; the other six columns stay True.
                mblnFilter_StatCol(clsChapDirs.menuStatsCol.Mix) = False
                mblnDict = False
                mblnHAPIInHelp = False
                mblnUnit_Prefs = False
                mblnFrame_CmuVPath = False
                mblnFrame_CmuVFile = False
                mblnStyle = False
                mblnInstallPackages = False
                mblnWikiDownload_AllowOfficial = False
                mblnWikiDownload_AllowOwn = False
                mblnWikiUpload_AllowOfficial = False
                mblnWikiUpload_AllowOwn = False
            Case menuType.WelretraTest30Days
                Me.InitTest(30, Me.meintTestProduct, True)
            ' InMind and InMindPro differ only in title and in whether the user level symbol and
            ' menu are shown.
            Case menuType.InMind, menuType.InMindPro
                mblnRedirectRequiresLicence = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Full
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                mblnDownloadContAndProf = False
                If meintType = menuType.InMind Then
                    meintTitle = menuTitle.InMind
                    mblnUserLevelSymbolAndMenu = False
                Else
                    meintTitle = menuTitle.InMindPro
                End If
                mblnUserLevel_Allow(0) = True
                mblnUserLevel_Show(0) = True
                meintProductGroup = clsUserInterface.menuProductGroup.InMind
                mblnCreateStandardURLConfig = True
            Case menuType.Logisch, menuType.Logisch_USA
                mblnRedirectRequiresLicence = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Full
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                mblnDownloadContAndProf = False
                mblnUserLevelSymbolAndMenu = False
                mblnCreateStandardURLConfig = True
            ' The two Logisch tests take the shared test setup with the full-version label, then
            ' hide content downloads and the user level symbol and menu like the full Logisch
            ' editions.
            Case menuType.LogischTest10Days, menuType.LogischUSATest10Days
                Me.InitTest(10, Me.meintTestProduct, True)
                mblnDownloadContAndProf = False
                mblnUserLevelSymbolAndMenu = False
            ' The four L0 editions share one setup: level 0 forced on, the Vokabeltrainer group
            ' restored, and the standard URL configuration enabled.
            Case menuType.L0_Fr_Couleurs_A1, menuType.L0_Fr_Couleurs_A2, menuType.L0_Sp_EnVivo_A1, menuType.L0_Sp_EnVivo_A2
                mblnRedirectRequiresLicence = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Full
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                mblnSuggestUpdateAtFirstStart = True
                mblnDownloadContAndProf = False
                meintTitle = menuTitle.Normal
                mblnUserLevelSymbolAndMenu = False
                mblnUserLevel_Allow(0) = True
                mblnUserLevel_Show(0) = True
                meintProductGroup = clsUserInterface.menuProductGroup.Vokabeltrainer
                mblnCreateStandardURLConfig = True
            ' Same base as the other L0 editions, but with its own title and product group, and
            ' with printing, audio, mobile and help information turned off.
            Case menuType.L0_PremGruWo
                mblnRedirectRequiresLicence = True
                meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Full
                meintNewVFAuthorType = clsVF.menuAuthorType.FullVersionUser
                mblnSuggestUpdateAtFirstStart = True
                mblnDownloadContAndProf = False
                meintTitle = menuTitle.Wortschatztrainer
                mblnUserLevelSymbolAndMenu = False
                mblnUserLevel_Allow(0) = True
                mblnUserLevel_Show(0) = True
                meintProductGroup = clsUserInterface.menuProductGroup.Wortschatztrainer
                mblnCreateStandardURLConfig = True

                mblnPrintCard = False
                mblnPrintList = False
                mblnPrintCross = False
                mblnPrintSearch = False
                mblnPrintDoc_Results = False
                mblnSmartAudio = False
                mblnSmartMobile = False

                mblnHAPIInHelp = False
        End Select
        ' Every shown branch sets an author type, either directly or through InitTest. A type
        ' without a branch, such as Upgrade, arrives here with Unknown and is reported.
        If meintNewVFAuthorType = clsVF.menuAuthorType.Unknown Then UnexpectedCase("")

#End Region 'Funktionseinstellungen unterscheiden: Demo Vollversion Updateversion Produktversion

    End Sub

    ''' <summary>
    ''' Shared setup of all time-limited editions. The constructor calls it after meintType and
    ''' meintCurVersion are set, because both registry locations are derived from those two values.
    ''' A caller's later assignments in the same branch can still override what it sets.
    ''' </summary>
    Friend Sub InitTest(ByVal vintDaysValid As Int32, ByVal veintTestProduct As clsLimits.menuProduct, ByVal vblnAdvertiseFullVersion As Boolean)
        Me.mblnWriteUsageDateToRegistryOrFile = True
        Me.mstrRegistryMode1SubKey = Tx("Software\Wellerel\~1 Test", clsInstallInfo.FolderNameRegistry_Mode1(meintType, meintCurVersion))
        Me.mstrRegistryMode2Folder = clsInstallInfo.FolderNameRegistry_Mode2(meintType, meintCurVersion)
        Me.mblnGiveUsageDatePenalty = True
        Me.mintDaysValid = vintDaysValid

        ' Test editions use the test update index, create files as test version users, and lose
        ' automatic updates, update loading, the network licence entry and all wiki transfers.
        Me.meintUpdateIndexFile = clsURL.menuUpdateIndexFile.Test
        Me.meintNewVFAuthorType = clsVF.menuAuthorType.TestVersionUser
        Me.mblnAutoCheckForUpdates = False
        Me.mblnAllowUpdateLoad = False
        Me.mblnNetLicence_Show = False
        Me.mblnWikiDownload_AllowOfficial = False
        Me.mblnWikiDownload_AllowOwn = False
        Me.mblnWikiUpload_AllowOfficial = False
        Me.mblnWikiUpload_AllowOwn = False
        ' Limits the licence language to the one that clsLimits reports for the given test
        ' product.
        Me.meintLimitToLang = clsLimits.LicLangOfProduct(veintTestProduct)
        ' Only some test editions show the full-version label. The Soldezo 10 and 30 day tests
        ' pass False.
        If vblnAdvertiseFullVersion Then
            Me.mblnFullVersion = True
            Me.mblnFrameLblFullVersion = True
        End If
    End Sub

#Region "Intern"
    ''' <summary>
    ''' Set only by the demo branch. AllowsVFile then accepts only the three demo vocabulary
    ''' folders.
    ''' </summary>
    Friend ReadOnly Property RestrictToDemoFolder() As Boolean
        Get
            Return mblnRestrictToDemoFolder
        End Get
    End Property

    Friend ReadOnly Property RestrictToDemoFiles() As Boolean
        Get
            Return mblnRestrictToDemoFiles
        End Get
    End Property

    Friend ReadOnly Property IncludeMediaCollDemo() As Boolean
        Get
            Return mblnIncludeMediaCollDemo
        End Get
    End Property

    Friend ReadOnly Property IncludeMediaCollTest() As Boolean
        Get
            Return mblnIncludeMediaCollTest
        End Get
    End Property

    Friend ReadOnly Property IncludeMediaCollLanveNex() As Boolean
        Get
            Return mblnIncludeMediaCollLanveNex
        End Get
    End Property

    Friend ReadOnly Property GiveUsageDatePenalty() As Boolean
        Get
            Return mblnGiveUsageDatePenalty
        End Get
    End Property

    Friend ReadOnly Property ExtractDemoDataPack() As Boolean
        Get
            Return mblnExtractDemoDataPack
        End Get
    End Property

    Friend ReadOnly Property WriteUsageDateToRegistryOrFile() As Boolean
        Get
            Return mblnWriteUsageDateToRegistryOrFile
        End Get
    End Property

    Friend ReadOnly Property RegistryMode1SubKey() As String
        Get
            Return mstrRegistryMode1SubKey
        End Get
    End Property

    Friend ReadOnly Property RegistryMode2Folder() As String
        Get
            Return mstrRegistryMode2Folder
        End Get
    End Property

    Friend ReadOnly Property DaysValid() As Int32
        Get
            Return mintDaysValid
        End Get
    End Property

    Friend ReadOnly Property UpdateIndexFile() As clsURL.menuUpdateIndexFile
        Get
            Return meintUpdateIndexFile
        End Get
    End Property

    Friend ReadOnly Property CreateDemoVFOnly() As Boolean
        Get
            Return mblnCreateDemoVFOnly
        End Get
    End Property

    Friend ReadOnly Property NewVFAuthorType() As clsVF.menuAuthorType
        Get
            Return meintNewVFAuthorType
        End Get
    End Property

    Friend ReadOnly Property EnableImportWebSumit() As Boolean
        Get
            Return mblnEnableImportWebSumit
        End Get
    End Property
#End Region 'Intern

#Region "FiB-Modul"
    Friend ReadOnly Property ListAllDictsInDemoFolder() As Boolean
        Get
            Return mblnListAllDictsInDemoFolder
        End Get
    End Property

    Friend ReadOnly Property OrderFull() As Boolean
        Get
            Return mblnOrderFull
        End Get
    End Property

    Friend ReadOnly Property OrderMore() As Boolean
        Get
            Return mblnOrderMore
        End Get
    End Property

    Friend ReadOnly Property OrderSoldezo() As Boolean
        Get
            Return mblnOrderSoldezo
        End Get
    End Property

    Friend ReadOnly Property OrderLanveNex() As Boolean
        Get
            Return mblnOrderLanveNex
        End Get
    End Property

    ''' <summary>
    ''' As the Default property, this lets callers write access(version). A version value above 5
    ''' falls outside the array and raises IndexOutOfRangeException.
    ''' </summary>
    Default Friend ReadOnly Property Convert_Show(ByVal veintSourceVersion As genuVersion) As Boolean
        Get
            Dim blnShow As Boolean = mblnConvert_Show(veintSourceVersion)
            Return blnShow
        End Get
    End Property

    Friend ReadOnly Property Adopt() As Boolean
        Get
            Return mblnAdopt
        End Get
    End Property

    Friend ReadOnly Property HelpForum() As Boolean
        Get
            Return mblnHelpForum
        End Get
    End Property

    Friend ReadOnly Property SuggestUpdateAtFirstStart() As Boolean
        Get
            Return mblnSuggestUpdateAtFirstStart
        End Get
    End Property

    Friend ReadOnly Property OfferConvertAtFirstStart() As Boolean
        Get
            Return mblnOfferConvertAtFirstStart
        End Get
    End Property

    Friend ReadOnly Property AutoCheckForUpdates() As Boolean
        Get
            Return mblnAutoCheckForUpdates
        End Get
    End Property

    Friend ReadOnly Property ImportWeb_Show() As Boolean
        Get
            Return mblnImportWeb_Show
        End Get
    End Property

    Friend ReadOnly Property ImportWeb_Preview() As Boolean
        Get
            Return mblnImportWeb_Preview
        End Get
    End Property

    Friend ReadOnly Property UpdateCheckAndLoad() As Boolean
        Get
            Return mblnUpdateCheckAndLoad
        End Get
    End Property

    Friend ReadOnly Property NetLicence_Show() As Boolean
        Get
            Return mblnNetLicence_Show
        End Get
    End Property

    ''' <summary>
    ''' Checks a count that already exists, so reaching the limit is still allowed. With a limit of
    ''' 50, a file with 50 entries passes and one with 51 fails.
    ''' </summary>
    Friend Function AllowsNEntry(ByVal vintNEntry As Int32) As Boolean
        If mintMaxEntry < 0 Then Return True
        Return vintNEntry <= mintMaxEntry
    End Function

    ''' <summary>
    ''' Checks room for one more entry, so the row count must stay below the limit. With a limit of
    ''' 50, a table with 49 rows passes and one with 50 fails and can show the message.
    ''' </summary>
    Friend Function AllowsNewEntry(ByVal vdtab As DataTable, ByVal vblnShowMsg As Boolean) As Boolean
        If mintMaxEntry < 0 Then Return True
        If vdtab.Rows.Count < mintMaxEntry Then Return True
        If vblnShowMsg Then
            Dim strMsg As String = Tx(Ty("Mit der Demoversion können Sie nicht mehr als ~1 V+einträge eingeben, übernehmen oder importieren.§04343§"), CultStr(mintMaxEntry))
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Demoversion§04344§"))
        End If
        Return False
    End Function

    ''' <summary>
    ''' Uses the style count stored in the clsStys object. A set of 80 styles blocks another style
    ''' when the limit is 80.
    ''' </summary>
    Friend Function AllowsNewStyle(ByVal vStys As clsStys, ByVal vblnShowMsg As Boolean) As Boolean
        If mintMaxStyle < 0 Then Return True
        If vStys.mintNSty < mintMaxStyle Then Return True
        If vblnShowMsg Then
            Dim strMsg As String = Tx(Ty("Mit der Demoversion können Sie nicht mehr als ~1 Schriftstile eingeben.§04345§"), CultStr(mintMaxStyle))
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Schriftstile bearbeiten§04346§"))
        End If
        Return False
    End Function

    ''' <summary>
    ''' The message text depends on the system type. For a type with no message branch, strMsg would
    ''' stay empty, but mintMaxSys holds only two types anyway.
    ''' </summary>
    Friend Function AllowsNewSys(ByVal veintType As clsSystems.menuType, ByVal vintNSys As Int32, ByVal vstrTitle As String, ByVal vblnShowMsg As Boolean) As Boolean
        Dim strMsg As String = ""
        If mintMaxSys(veintType) < 0 Then Return True
        If vintNSys < mintMaxSys(veintType) Then Return True
        If vblnShowMsg Then
            Select Case veintType
                Case clsSystems.menuType.Learn
                    strMsg = Tx(Ty("Mit der Demoversion können Sie nicht mehr als ~1 Lernsysteme eingeben.§04347§"), CultStr(mintMaxSys(veintType)))
                Case clsSystems.menuType.Tut
                    strMsg = Tx(Ty("Mit der Demoversion können Sie nicht mehr als ~1 Tutorsysteme eingeben.§04348§"), CultStr(mintMaxSys(veintType)))
            End Select
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, vstrTitle)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Checks a count that already exists, so a folder holding exactly the limit passes.
    ''' AllowsVFile uses this check when a file is opened.
    ''' </summary>
    Friend Function AllowsNFile(ByVal vstrNewPath As String, ByVal vblnShowMsg As Boolean) As Boolean
        If mintMaxFile < 0 Then Return True
        Dim intNFile As Int32 = UserFileCount(vstrNewPath)
        If intNFile <= mintMaxFile Then Return True
        If vblnShowMsg Then ShowFileCountMsg()
        Return False
    End Function

    ''' <summary>
    ''' Checks room for one more file. With a limit of 3, three counted files already block a new
    ''' one.
    ''' </summary>
    Friend Function AllowsNewFile(ByVal vstrNewPath As String, ByVal vblnShowMsg As Boolean) As Boolean
        If mintMaxFile < 0 Then Return True
        Dim intNFile As Int32 = UserFileCount(vstrNewPath)
        If intNFile < mintMaxFile Then Return True
        If vblnShowMsg Then ShowFileCountMsg()
        Return False
    End Function

    ''' <summary>
    ''' The wording follows the limit: 0 means own files are not possible at all, 1 uses the
    ''' singular, and any other limit is inserted as a number.
    ''' </summary>
    Private Sub ShowFileCountMsg()
        Dim strMsg As String
        Select Case mintMaxFile
            Case 0
                strMsg = Ty("In dieser Version ist das Anlegen eigener V+dateien nicht möglich!§08320§")
            Case 1
                strMsg = Ty("In der Demoversion ist maximal eine eigene V+datei erlaubt!§04349§")
            Case Else
                strMsg = Tx(Ty("In der Demoversion sind maximal ~1 eigene V+dateien erlaubt!§04350§"), CultStr(mintMaxFile))
        End Select
        MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Demoversion§04351§"))
    End Sub

    ''' <summary>
    ''' Counts the files in the folder that match the current vocabulary file suffix. Not every
    ''' match is counted: files written by unknown authors, the publisher or the developer are free.
    ''' A missing result from SecureGetFiles counts as zero.
    ''' </summary>
    Private Function UserFileCount(ByVal vstrPath As String) As Int32
        Dim intCount As Int32 = 0
        Dim astrFiles() As String = SecureGetFiles(vstrPath, WithSuffixVTCur("*"))
        If astrFiles Is Nothing Then Return intCount
        For Each strFile As String In astrFiles
            Dim VF As clsVF = Nothing
            Try
                VF = New clsVF
                ' A negative result from PeekProp counts the file as the user's own, so files
                ' whose properties cannot be read still use up the allowance.
                If VF.PeekProp(meintCurVersion, strFile) < 0 Then
                    intCount += 1
                ElseIf VF.mblnForDemo Then
                    Select Case VF.meintAuthorType
                        Case clsVF.menuAuthorType.Unknown, clsVF.menuAuthorType.Publisher, clsVF.menuAuthorType.Developer
                        Case Else
                            intCount += 1
                    End Select
                End If
            Catch ex As Exception
                intCount += 1
            Finally
                ' The Finally block clears and disposes the clsVF object on every path, including
                ' after an exception.
                If VF IsNot Nothing Then
                    VF.Clear()
                    VF.Dispose()
                End If
            End Try
        Next
        Return intCount
    End Function

    ''' <summary>
    ''' With a limit of 3 and three named user folders, a fourth user is refused. The message then
    ''' suggests the anonymous short name, which UserCount never counts.
    ''' </summary>
    Friend Function AllowsNewUser(ByVal vblnShowMsg As Boolean) As Boolean
        If mintMaxUser < 0 Then Return True
        If UserCount() < mintMaxUser Then Return True
        If vblnShowMsg Then
            Dim strMsg As String = Tx(Ty("Die Demoversion erlaubt nur maximal ~1 verschiedene Anwender!§04352§"), CultStr(mintMaxUser)) & vbCrLf & vbCrLf
            strMsg = strMsg & Tx(Ty("Da bereits ~1 Anwender eingetragen sind, verwenden Sie bitte das Kürzel '~2'.§04353§"), CultStr(mintMaxUser), "anonym")
            MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.Exclamation)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Counts each subfolder of the user path as one user, except the folder whose name equals
    ''' anonym ignoring case. A missing user path gives zero.
    ''' </summary>
    Private Function UserCount() As Int32
        Dim intCount As Int32 = 0
        If PathExists(gInstallInfo.mstrPathUser) Then
            For Each strDir As String In IO.Directory.GetDirectories(gInstallInfo.mstrPathUser)
                If FileOf(strDir).ToUpper <> "anonym".ToUpper Then
                    intCount += 1
                End If
            Next
        End If
        Return intCount
    End Function

    ''' <summary>
    ''' Convert_Allow and AllowsConvertData read the same flag and differ only in the message they
    ''' show.
    ''' </summary>
    Friend Function Convert_Allow(ByVal veintSourceVersion As genuVersion, ByVal vblnShowMsg As Boolean) As Boolean
        If mblnConvert_Allow(veintSourceVersion) Then Return True
        If vblnShowMsg Then
            MsgBoxWithProgramTitle(Tx(Ty("Mit der Demoversion können keine V+dateien aus Version ~1 importiert werden!§07226§"), clsInstallInfo.MainVersionString(veintSourceVersion)), MsgBoxStyle.OkOnly)
        End If
        Return False
    End Function

    Friend Function AllowsConvertData(ByVal veintSourceVersion As genuVersion, ByVal vblnShowMsg As Boolean) As Boolean
        If mblnConvert_Allow(veintSourceVersion) Then Return True
        If vblnShowMsg Then
            MsgBoxWithProgramTitle(Tx(Ty("Mit der Demoversion können keine Daten aus Version ~1 importiert werden!§07227§"), clsInstallInfo.MainVersionString(veintSourceVersion)), MsgBoxStyle.OkOnly)
        End If
        Return False
    End Function

    Friend Function AllowsExportVF(ByVal vblnShowMsg As Boolean) As Boolean
        If mblnAllowExportVF Then Return True
        If vblnShowMsg Then
            MsgBoxNormal(Ty("Diese Funktion kann mit der Demoversion nicht ausgeführt werden!§01233§"), MsgBoxStyle.Exclamation, Ty("V+einträge exportieren§01234§"))
        End If
        Return False
    End Function

    Friend Function AllowsCopyVF(ByVal vblnShowMsg As Boolean) As Boolean
        If mblnAllowCopyVF Then Return True
        If vblnShowMsg Then
            MsgBoxWithProgramTitle(Ty("Mit der Demoversion ist es nicht möglich, V+dateien zu kopieren.§01797§"), MsgBoxStyle.OkOnly)
        End If
        Return False
    End Function

    Friend Function ImportWeb_Allow(ByVal vblnShowMsg As Boolean) As Boolean
        If mblnImportWeb_Allow Then Return True
        If vblnShowMsg Then
            MsgBoxWithProgramTitle(Ty("Mit der Demoversion können keine V+dateien aus dem Internet geladen werden!§01993§"), MsgBoxStyle.OkOnly)
        End If
        Return False
    End Function

    Friend Function AllowUpdateLoad(ByVal vblnShowMsg As Boolean) As Boolean
        If mblnAllowUpdateLoad Then Return True
        If vblnShowMsg Then
            MsgBoxWithProgramTitle(Ty("Diese Funktion steht in der Demoversion nicht zur Verfügung!§04023§"), MsgBoxStyle.OkOnly)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Both the default of -1 and a value of 0 mean no time limit. Only InitTest stores a positive
    ''' day count.
    ''' </summary>
    Friend ReadOnly Property RestrictUsageTime() As Boolean
        Get
            Return mintDaysValid > 0
        End Get
    End Property

    Friend Function RequiresLicence(ByVal vInstallInfo As clsInstallInfo, ByVal vblnShowMsg As Boolean) As Boolean
        ' With the redirect flag set, a licence is needed exactly when the install paths are
        ' redirected. Without it the answer is always False, and a message appears only for demo
        ' and Soldezo test editions.
        If mblnRedirectRequiresLicence Then Return vInstallInfo.mblnPathsRedirected
        If vblnShowMsg Then
            Select Case meintType
                Case menuType.Demo, menuType.InMindDemo, menuType.InMindProDemo
                    MsgBoxWithProgramTitle(Ty("Das Freischalten von Lizenzen ist nur in der Vollversion nötig; die Demoversion kann von beliebig vielen Netzwerkteilnehmern genutzt werden.§02384§"), MsgBoxStyle.OkOnly)
                Case menuType.SoldezoTest10Days, menuType.SoldezoTest30Days
                    MsgBoxWithProgramTitle(Tx(Ty("Das Freischalten von Lizenzen ist nur in der Vollversion nötig; die ~1-Tage-Lizenz kann von beliebig vielen Netzwerkteilnehmern genutzt werden.§02385§"), CultStr(mintDaysValid)), MsgBoxStyle.OkOnly)
            End Select
        End If
        Return False
    End Function

    ''' <summary>
    ''' Both restrictions can deny the file, and the checks run in order without stopping early.
    ''' Only the final result decides whether the message appears.
    ''' </summary>
    Friend Function AllowsVFile(ByVal vstrPath As String, ByVal vVF As clsVF, ByVal vUser As clsUser, ByVal vblnShowMsg As Boolean) As Boolean
        Dim blnAllow As Boolean = True
        ' Under the demo-file rule, a file not marked for demo is refused. Files from authors
        ' other than Unknown, Publisher or Developer must also fit the file limit for the folder
        ' and the entry limit for their own entry count.
        If RestrictToDemoFiles Then
            If Not vVF.mblnForDemo Then blnAllow = False
            Select Case vVF.meintAuthorType
                Case clsVF.menuAuthorType.Unknown, clsVF.menuAuthorType.Publisher, clsVF.menuAuthorType.Developer
                Case Else
                    If Not AllowsNFile(vstrPath, True) Then blnAllow = False
                    If Not AllowsNEntry(vVF.mintNVoc) Then blnAllow = False
            End Select
        End If
        Dim strMsg As String
        If RestrictToDemoFolder Then
            Dim strPath As String = UCase(vstrPath)
            ' The path must match, ignoring case, one of three demo folders: the user's, the
            ' common one or the installed one. Any other difference, such as a trailing separator,
            ' makes the path fail.
            If strPath <> UCase(vUser.PathVoc(gstrDemoFolder)) AndAlso strPath <> UCase(gInstallInfo.PathCommonVoc(gstrDemoFolder)) AndAlso strPath <> UCase(gInstallInfo.PathInstalledVoc(gstrDemoFolder)) Then
                blnAllow = False
            End If
        End If
        ' Demo editions get the demo-specific text, and every other edition gets a general text.
        If vblnShowMsg And Not blnAllow Then
            Select Case meintType
                Case menuType.Demo, menuType.InMindDemo, menuType.InMindProDemo
                    strMsg = Ty("Diese Datei kann mit der Demoversion nicht geöffnet werden.§04239§")
                Case Else
                    strMsg = Ty("Diese Datei kann mit dieser Programmversion nicht geöffnet werden.§06524§")
            End Select
            MsgBoxNormal(strMsg, MsgBoxStyle.Exclamation, Ty("Datei öffnen§04240§"))
        End If
        Return blnAllow
    End Function
#End Region 'FiB-Modul

#Region "Info-Modul"
    Friend ReadOnly Property LimitToLang() As clsLicence.menuLicLang
        Get
            Return meintLimitToLang
        End Get
    End Property

    Friend ReadOnly Property FullVersion() As Boolean
        Get
            Return mblnFullVersion
        End Get
    End Property

    Friend ReadOnly Property FrameLblFullVersion() As Boolean
        Get
            Return mblnFrameLblFullVersion
        End Get
    End Property

    Friend ReadOnly Property FrameLogo() As Boolean
        Get
            Return mblnFrameLogo
        End Get
    End Property

    Friend ReadOnly Property PrgInfo_Logo() As Boolean
        Get
            Return mblnPrgInfo_Logo
        End Get
    End Property

    Friend ReadOnly Property PrgInfo_CopyrightYearWELRONOR() As String
        Get
            Return mstrPrgInfo_CopyrightYearWELRONOR
        End Get
    End Property

    Friend ReadOnly Property PrgInfo_CopyrightYearHAPI() As String
        Get
            Return mstrPrgInfo_CopyrightYearHAPI
        End Get
    End Property

    Friend ReadOnly Property PrgInfo_CopyrightYearBrVR() As String
        Get
            Return mstrPrgInfo_CopyrightYearBrVR
        End Get
    End Property

    ''' <summary>
    ''' Further name of PrgInfo_CopyrightYearBrVR, as frmPrgInfo names that publisher.
    ''' </summary>
    Friend ReadOnly Property PrgInfo_CopyrightYearFenraRel() As String
        Get
            Return mstrPrgInfo_CopyrightYearBrVR
        End Get
    End Property

    Friend ReadOnly Property PrgInfo_CopyrightYearSoftware() As String
        Get
            Return mstrPrgInfo_CopyrightYearSoftware
        End Get
    End Property

    Friend ReadOnly Property PrgInfo_GruWoCopyright() As Boolean
        Get
            Return mblnPrgInfo_GruWoCopyright
        End Get
    End Property

    Friend ReadOnly Property Internet() As Boolean
        Get
            Return mblnInternet
        End Get
    End Property

    Friend ReadOnly Property Internet_URLPublisher() As Boolean
        Get
            Return mblnInternet_URLPublisher
        End Get
    End Property

    Friend ReadOnly Property Internet_URLDeveloper() As Boolean
        Get
            Return mblnInternet_URLDeveloper
        End Get
    End Property
#End Region 'Info-Modul

#Region "Rahmen-Modul"
    Friend ReadOnly Property Title() As menuTitle
        Get
            Return meintTitle
        End Get
    End Property

    ''' <summary>
    ''' Indexes the array by the level value, so it accepts plain Int32 values as in the count loops
    ''' below.
    ''' </summary>
    Friend Function UserLevel_Allow(ByVal veintLevel As clsShow.menuLevel) As Boolean
        Return mblnUserLevel_Allow(veintLevel)
    End Function

    Friend Function UserLevel_Show(ByVal veintLevel As clsShow.menuLevel) As Boolean
        Return mblnUserLevel_Show(veintLevel)
    End Function

    ''' <summary>
    ''' Counts the allowed levels from 3 down to 0. For the VerbTables edition this gives 1.
    ''' </summary>
    Friend Function UserLevel_AllowCount() As Int32
        Dim intLevel As Int32
        Dim intCount As Int32 = 0
        For intLevel = 3 To 0 Step -1
            If UserLevel_Allow(intLevel) Then intCount += 1
        Next
        Return intCount
    End Function

    Friend Function UserLevel_ShowCount() As Int32
        Dim intLevel As Int32
        Dim intCount As Int32 = 0
        For intLevel = 3 To 0 Step -1
            If UserLevel_Show(intLevel) Then intCount += 1
        Next
        Return intCount
    End Function

    ''' <summary>
    ''' Levels count as restricted when level L3 is not allowed, whatever the lower levels allow.
    ''' </summary>
    Friend Function UserLevelsRestricted() As Boolean
        Return Not UserLevel_Allow(clsShow.menuLevel.L3)
    End Function

    ''' <summary>
    ''' Content and profile downloads need both the flag and restricted levels. A Full edition whose
    ''' constructor allows level 3 therefore gets False.
    ''' </summary>
    Friend Function DownloadContAndProf() As Boolean
        Return mblnDownloadContAndProf And UserLevelsRestricted()
    End Function

    ''' <summary>
    ''' Scans from vintStartFromMax down to 0 and returns the first allowed level. If none is
    ''' allowed, it returns L1 rather than L0.
    ''' </summary>
    Friend Function HighestAvailableUserLevel(Optional ByVal vintStartFromMax As Int32 = 3) As clsShow.menuLevel
        Dim eintLevel As clsShow.menuLevel = clsShow.menuLevel.L1
        For intLevel As Int32 = vintStartFromMax To 0 Step -1
            If UserLevel_Allow(intLevel) Then
                eintLevel = intLevel
                Exit For
            End If
        Next
        Return eintLevel
    End Function
#End Region 'Rahmen-Modul

#Region "Optionen-Modul"
    ''' <summary>
    ''' The order of the entries in this list must match the author type values, because
    ''' CboAuthorType maps list positions to author types directly.
    ''' </summary>
    Friend Sub FillCboAuthorType(ByVal vcboAuthorType As ComboBox)
        CboFill(vcboAuthorType, Ty("(Unbekannt)#Hersteller#Entwickler#Netzwerk-Administrator#Anwender einer Vollversion#Anwender einer Demoversion#Anwender einer Testversion§06393§"), -1)
    End Sub

    ''' <summary>
    ''' Reading turns any index of 0 or less, including -1 for no selection, into Unknown. Other
    ''' indexes become the author type with the same value. Writing Unknown selects position 0, and
    ''' any other type selects its own value.
    ''' </summary>
    Friend Property CboAuthorType(ByVal vcboAuthorType As ComboBox) As clsVF.menuAuthorType
        Get
            Dim intIndex As Int32 = vcboAuthorType.SelectedIndex
            If intIndex <= 0 Then Return clsVF.menuAuthorType.Unknown
            Return intIndex
        End Get
        Set(ByVal value As clsVF.menuAuthorType)
            If value = clsVF.menuAuthorType.Unknown Then
                SetCbo(vcboAuthorType, 0)
            Else
                SetCbo(vcboAuthorType, value)
            End If
        End Set
    End Property

    Friend ReadOnly Property FileDirToolTip() As Boolean
        Get
            Return mblnFileDirToolTip
        End Get
    End Property

    Friend ReadOnly Property CreateMediaColls() As Boolean
        Get
            Return mblnCreateMediaColls
        End Get
    End Property

    Friend ReadOnly Property EditMediaColls() As Boolean
        Get
            Return mblnEditMediaColls
        End Get
    End Property

    Friend ReadOnly Property TrainType(ByVal veintTT As genuTT) As Boolean
        Get
            Return mblnTrainType(veintTT)
        End Get
    End Property

    Friend ReadOnly Property Unit_Traz() As Boolean
        Get
            Return mblnUnit_Traz
        End Get
    End Property

    Friend ReadOnly Property PicTaskNewCont() As Boolean
        Get
            Return mblnPicTaskNewCont
        End Get
    End Property

    Friend ReadOnly Property DBEdit() As Boolean
        Get
            Return mblnDBEdit
        End Get
    End Property

    ''' <summary>
    ''' Media, FileNew and Dict_EnterToVoc_Show have no fields of their own; they all follow DBEdit.
    ''' </summary>
    Friend ReadOnly Property Media() As Boolean
        Get
            Return DBEdit
        End Get
    End Property

    Friend ReadOnly Property FileNew() As Boolean
        Get
            Return DBEdit
        End Get
    End Property

    Friend ReadOnly Property Dict_EnterToVoc_Show() As Boolean
        Get
            Return DBEdit
        End Get
    End Property

    Friend ReadOnly Property UserLevelForm() As Boolean
        Get
            Return mblnUserLevelForm
        End Get
    End Property

    Friend ReadOnly Property UserLevelSymbolAndMenu() As Boolean
        Get
            Return mblnUserLevelSymbolAndMenu
        End Get
    End Property

    Friend ReadOnly Property PrintCard() As Boolean
        Get
            Return mblnPrintCard
        End Get
    End Property

    ''' <summary>
    ''' Headers also need card printing itself, so the L0_PremGruWo edition, which turns off card
    ''' printing, never shows them.
    ''' </summary>
    Friend ReadOnly Property PrintCard_Headers() As Boolean
        Get
            Return mblnPrintCard And mblnPrintCard_Headers
        End Get
    End Property

    Friend ReadOnly Property PrintList() As Boolean
        Get
            Return mblnPrintList
        End Get
    End Property

    Friend ReadOnly Property PrintCross() As Boolean
        Get
            Return mblnPrintCross
        End Get
    End Property

    Friend ReadOnly Property PrintSearch() As Boolean
        Get
            Return mblnPrintSearch
        End Get
    End Property

    Friend ReadOnly Property PrintDoc_Results() As Boolean
        Get
            Return mblnPrintDoc_Results
        End Get
    End Property

    Friend ReadOnly Property SmartAudio() As Boolean
        Get
            Return mblnSmartAudio
        End Get
    End Property

    ''' <summary>
    ''' True only when audio is on and at least one of background music or background talk is also
    ''' on; each of those two already includes the audio check.
    ''' </summary>
    Friend ReadOnly Property SmartAudio_Background() As Boolean
        Get
            Return SmartAudio And (SmartAudio_BackgroundMusic Or SmartAudio_BackgroundTalk)
        End Get
    End Property

    Friend ReadOnly Property SmartAudio_BackgroundMusic() As Boolean
        Get
            Return SmartAudio And mblnSmartAudio_BackgroundMusic
        End Get
    End Property

    Friend ReadOnly Property SmartAudio_BackgroundTalk() As Boolean
        Get
            Return SmartAudio And mblnSmartAudio_BackgroundTalk
        End Get
    End Property

    Friend ReadOnly Property SmartAudio_Spell() As Boolean
        Get
            Return SmartAudio And mblnSmartAudio_Spell
        End Get
    End Property

    Friend ReadOnly Property SmartMobile() As Boolean
        Get
            Return mblnSmartMobile
        End Get
    End Property

    Friend ReadOnly Property SmartMobile_BackgroundMusic() As Boolean
        Get
            Return SmartMobile And mblnSmartMobile_BackgroundMusic
        End Get
    End Property

    Friend ReadOnly Property ExportVF() As Boolean
        Get
            Return mblnExportVF
        End Get
    End Property

    Friend ReadOnly Property ExportTextFile() As Boolean
        Get
            Return mblnExportTextFile
        End Get
    End Property

    Friend ReadOnly Property ImportTextFile() As Boolean
        Get
            Return mblnImportTextFile
        End Get
    End Property

    Friend ReadOnly Property ImportTextFileSep() As Boolean
        Get
            Return mblnImportTextFileSep
        End Get
    End Property

    ''' <summary>
    ''' The style options for text export and import also need the plain export or import.
    ''' VerbTables, which turns those off, therefore never offers them.
    ''' </summary>
    Friend ReadOnly Property ExportTextFileSty() As Boolean
        Get
            Return ExportTextFile And mblnExportTextFileSty
        End Get
    End Property

    Friend ReadOnly Property ImportTextFileSty() As Boolean
        Get
            Return ImportTextFile And mblnImportTextFileSty
        End Get
    End Property

    Friend ReadOnly Property SymbolInfo() As Boolean
        Get
            Return mblnSymbolInfo
        End Get
    End Property

    Friend ReadOnly Property SymbolText() As Boolean
        Get
            Return mblnSymbolText
        End Get
    End Property

    Friend ReadOnly Property SymbolTranslation() As Boolean
        Get
            Return mblnSymbolTranslation
        End Get
    End Property

    Friend ReadOnly Property InfoAbbrev() As Boolean
        Get
            Return mblnInfoAbbrev
        End Get
    End Property

    Friend ReadOnly Property Folders() As Boolean
        Get
            Return mblnFolders
        End Get
    End Property

    Friend ReadOnly Property Filter_StatCol(ByVal veintCol As clsChapDirs.menuStatsCol) As Boolean
        Get
            Return mblnFilter_StatCol(veintCol)
        End Get
    End Property

    Friend ReadOnly Property Dict() As Boolean
        Get
            Return mblnDict
        End Get
    End Property

    Friend ReadOnly Property [Type]() As menuType
        Get
            Return meintType
        End Get
    End Property

    ''' <summary>
    ''' A product group set by an edition branch is returned as it is. The default Vokabeltrainer
    ''' group becomes Wortschatztrainer when the installed product is VocBu, and this is checked on
    ''' every read.
    ''' </summary>
    Friend ReadOnly Property ProductGroup() As clsUserInterface.menuProductGroup
        Get
            If meintProductGroup <> clsUserInterface.menuProductGroup.Vokabeltrainer Then Return meintProductGroup
            If gInstallInfo.ProductInstalled() = clsInstallInfo.menuProduct.VocBu Then
                Return clsUserInterface.menuProductGroup.Wortschatztrainer
            End If
            Return clsUserInterface.menuProductGroup.Vokabeltrainer
        End Get
    End Property

    Friend ReadOnly Property Unit_Prefs() As Boolean
        Get
            Return mblnUnit_Prefs
        End Get
    End Property

    Friend ReadOnly Property Frame_CmuVPath() As Boolean
        Get
            Return mblnFrame_CmuVPath
        End Get
    End Property

    Friend ReadOnly Property Frame_CmuVFile() As Boolean
        Get
            Return mblnFrame_CmuVFile
        End Get
    End Property

    Friend ReadOnly Property Style() As Boolean
        Get
            Return mblnStyle
        End Get
    End Property

    Friend ReadOnly Property InstallPackages() As Boolean
        Get
            Return mblnInstallPackages
        End Get
    End Property

    Friend ReadOnly Property Publisher() As genuPublisher
        Get
            Return meintPublisher
        End Get
    End Property

    Friend ReadOnly Property TestProduct() As clsLimits.menuProduct
        Get
            Return meintTestProduct
        End Get
    End Property

    ''' <summary>
    ''' Any tools level other than T0_None enables the tools.
    ''' </summary>
    Friend ReadOnly Property Tools() As Boolean
        Get
            Return Not (meintToolsLevel = clsAccessConstructor.menuToolsLevel.T0_None)
        End Get
    End Property

    Friend ReadOnly Property ToolsLevel() As clsAccessConstructor.menuToolsLevel
        Get
            Return meintToolsLevel
        End Get
    End Property

    Friend ReadOnly Property HigherVersionRequired() As Int32
        Get
            Return mintHigherVersionRequired
        End Get
    End Property

    Friend ReadOnly Property SkinFolder() As String
        Get
            Return mstrSkinFolder
        End Get
    End Property
#End Region 'Optionen-Modul

#Region "Berechtigungen"
#Region "Wiki"
    Friend ReadOnly Property WikiUpload_ShowOfficial() As Boolean
        Get
            Return mblnWikiUpload_ShowOfficial
        End Get
    End Property
    Friend ReadOnly Property WikiUpload_ShowOwn() As Boolean
        Get
            Return mblnWikiUpload_ShowOwn
        End Get
    End Property
    ''' <summary>
    ''' The ShowAny and AllowAny properties are True when either the official or the own variant is
    ''' on.
    ''' </summary>
    Friend ReadOnly Property WikiUpload_ShowAny() As Boolean
        Get
            Return mblnWikiUpload_ShowOfficial Or mblnWikiUpload_ShowOwn
        End Get
    End Property
    Friend ReadOnly Property WikiUpload_AllowOfficial() As Boolean
        Get
            Return mblnWikiUpload_AllowOfficial
        End Get
    End Property
    Friend ReadOnly Property WikiUpload_AllowOwn() As Boolean
        Get
            Return mblnWikiUpload_AllowOwn
        End Get
    End Property
    Friend ReadOnly Property WikiUpload_AllowAny() As Boolean
        Get
            Return mblnWikiUpload_AllowOfficial Or mblnWikiUpload_AllowOwn
        End Get
    End Property

    Friend ReadOnly Property WikiDownload_ShowOfficial() As Boolean
        Get
            Return mblnWikiDownload_ShowOfficial
        End Get
    End Property
    Friend ReadOnly Property WikiDownload_ShowOwn() As Boolean
        Get
            Return mblnWikiDownload_ShowOwn
        End Get
    End Property
    Friend ReadOnly Property WikiDownload_ShowAny() As Boolean
        Get
            Return mblnWikiDownload_ShowOfficial Or mblnWikiDownload_ShowOwn
        End Get
    End Property
    Friend ReadOnly Property WikiDownload_AllowOfficial() As Boolean
        Get
            Return mblnWikiDownload_AllowOfficial
        End Get
    End Property
    Friend ReadOnly Property WikiDownload_AllowOwn() As Boolean
        Get
            Return mblnWikiDownload_AllowOwn
        End Get
    End Property
    Friend ReadOnly Property WikiDownload_AllowAny() As Boolean
        Get
            Return mblnWikiDownload_AllowOfficial Or mblnWikiDownload_AllowOwn
        End Get
    End Property
    ''' <summary>
    ''' Only the constructor sets these wiki flags, all from the version test, and some edition
    ''' branches and InitTest clear the Allow flags.
    ''' </summary>
    Private mblnWikiDownload_ShowOfficial As Boolean
    Private mblnWikiDownload_ShowOwn As Boolean
    Private mblnWikiUpload_ShowOfficial As Boolean
    Private mblnWikiUpload_ShowOwn As Boolean

    Private mblnWikiDownload_AllowOwn As Boolean
    Private mblnWikiDownload_AllowOfficial As Boolean
    Private mblnWikiUpload_AllowOwn As Boolean
    Private mblnWikiUpload_AllowOfficial As Boolean
#End Region 'Wiki

#Region "Internet"
    ''' <summary>
    ''' Editions such as InMind or the L0 editions set the flag, but the result stays False before
    ''' V5.
    ''' </summary>
    Friend ReadOnly Property CreateStandardURLConfig() As Boolean
        Get
            Return VersionMin(genuVersion.V5) And mblnCreateStandardURLConfig
        End Get
    End Property
#End Region

#Region "Rahmen-Modul"
    ''' <summary>
    ''' Music can be turned off only when level L3 is the highest allowed level, which means level 3
    ''' must be allowed.
    ''' </summary>
    Friend Function UserCanTurnOffMusic() As Boolean
        Return HighestAvailableUserLevel(3) >= clsShow.menuLevel.L3
    End Function
#End Region

#Region "Dateien und Medien"
    ''' <summary>
    ''' Set True only in the demo branch of the constructor.
    ''' </summary>
    Private mblnRestrictToDemoFolder As Boolean

    ''' <summary>
    ''' Has no flag of its own: picture layout needs mobile support and at least V6.
    ''' </summary>
    Friend ReadOnly Property SmartMobilePicLayout() As Boolean
        Get
            Return Me.SmartMobile And VersionMin(genuVersion.V6)
        End Get
    End Property

    Friend ReadOnly Property SmartMobileAvi() As Boolean
        Get
            Return Me.SmartMobile And mblnSmartMobileAvi
        End Get
    End Property

    Friend ReadOnly Property HAPIInHelp() As Boolean
        Get
            Return mblnHAPIInHelp
        End Get
    End Property

    ''' <summary>
    ''' Compares the numeric enum values, so V6 counts as at least V5. Every version-gated default
    ''' in the constructor goes through this method.
    ''' </summary>
    Friend Function VersionMin(ByVal veintVersion As genuVersion) As Boolean
        Return (meintCurVersion >= veintVersion)
    End Function

    Friend ReadOnly Property Version() As genuVersion
        Get
            Return meintCurVersion
        End Get
    End Property

    Friend ReadOnly Property GrammarInfos() As Boolean
        Get
            Return mblnGrammarInfos
        End Get
    End Property
#End Region 'Dateien und Medien

#End Region

End Class
