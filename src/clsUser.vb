Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Security.Permissions
Imports System.IO
Imports System.Text
Imports Vokabeltrainer.BreakOut

''' <summary>
''' Holds one user's profile: identity, password hashes, login dates, usage counters, training
''' statistics, recent-file list, option sets and the folder paths derived from the shortcut. It
''' reads this profile from the legacy line-by-line format (LoadVT2) or the current text format
''' (Load), and writes it in the current format (Save). Save and Load must handle the same fields in
''' the same order. The integrity check string is computed from the session count, the overall
''' statistics and the edit counters. When that check fails, the same counters are reset so that the
''' next check passes.
''' </summary>
Friend Class clsUser
    ''' <summary>
    ''' Install-wide settings, set by Initialize. They supply the user root path, the program
    ''' version for folder names and the default interface language.
    ''' </summary>
    Friend mInstallInfo As clsInstallInfo
    ''' <summary>
    ''' Highest index of mStatOfMode. AddToStat maps indexes 0 to 4 to the overall, context-1, exam,
    ''' HAPI and tutorial flags, so the array needs all five slots.
    ''' </summary>
    Friend Const mintM_MODE As Integer = 4
    ''' <summary>
    ''' Highest statistics index in legacy files. LoadVT2 sizes mStatOfMode to the larger of this
    ''' value and mintM_MODE before reading.
    ''' </summary>
    Friend Const mintM_MODE_VT2 As Integer = 4
    ''' <summary>
    ''' Shared upper bound for the recent-file list, the per-train-type statistics and the first
    ''' dimension of mUnitOptSpecific. CryptPasswordVT2 also uses it as a multiplier, so changing it
    ''' changes every legacy password hash and check string that method produces.
    ''' </summary>
    Friend Const mintM_LOAD_LAST As Integer = 10
    ''' <summary>
    ''' Size of the fixed ring of daily history records in legacy files. LoadVT2 always reads
    ''' exactly this many records.
    ''' </summary>
    Friend Const mintUSER_STAT_DAYS_VT2 As Integer = 400
    ''' <summary>
    ''' Identifier stored with the profile. New users get it from RndInt, and Load takes it from the
    ''' file.
    ''' </summary>
    Friend mintID As Integer
    ''' <summary>
    ''' Folder name of the user. It is written only through the Shortcut property, which recomputes
    ''' every mstrPath* field from it.
    ''' </summary>
    Private mstrShortcut As String
    Friend mstrFirstShortcut As String
    Friend mstrName As String
    ''' <summary>
    ''' Hash from CryptPasswordVT2. It is kept so profiles that have only this hash can still log
    ''' in, and it is written to the file beside the VT3 value.
    ''' </summary>
    Private mstrCodedPassword_VT2 As String
    ''' <summary>
    ''' Password as encoded by clsCrypt. When it is non-empty, PasswordMatch checks only this value
    ''' and ignores mstrCodedPassword_VT2.
    ''' </summary>
    Private mstrCodedPassword_VT3 As String
    ''' <summary>
    ''' DtmMinValue() in these date fields means "never". Load, CorrectFirstLogin and SavePrepare
    ''' compare against it to tell unset dates from real ones.
    ''' </summary>
    Friend mdtmFirstLogin As Date
    Friend mdtmLastLogin As Date
    Friend mdtmLastLoginFail As Date
    Friend mdtmLastLogout As Date
    Friend mintLastCongratSession As Integer
    ''' <summary>
    ''' Folder paths built by CalcPaths from the install's user path and mstrShortcut. Each ends
    ''' with DirSep, so callers append file names directly.
    ''' </summary>
    Friend mstrPathMain As String
    Friend mstrPathData As String
    Friend mstrPathDataCfg As String
    Friend mstrPathDataDef As String
    Friend mstrPathDataHapi As String
    Friend mstrPathDataIdx As String
    Friend mstrPathDataMid As String
    Friend mstrPathDataPic As String
    Friend mstrPathDataSet As String
    Friend mstrPathDataSty As String
    ''' <summary>
    ''' Temporary folder. It normally sits under the system temp directory and is only reachable
    ''' through TempPath, Path(Data_Temp) and the *PathFile helpers.
    ''' </summary>
    Private mstrPathDataTmp As String
    Friend mstrPathDataWav As String
    Friend mstrPathMedia As String
    Friend mstrPathTrain As String
    Friend mstrPathVoc As String
    ''' <summary>
    ''' Number of training sessions. It feeds the integrity check string, the level suggestions and
    ''' the history records, and Login copies it into mintSessionAtLogin.
    ''' </summary>
    Friend mintSession As Integer
    Friend mintSessionAtLogin As Integer
    ''' <summary>
    ''' Aggregated statistics per counting mode, indexed 0 to mintM_MODE. Slot 0 feeds the check
    ''' string and the hall-of-fame entry.
    ''' </summary>
    Friend mStatOfMode(clsUser.mintM_MODE) As clsUserStatSum
    ''' <summary>
    ''' Statistics per training type, indexed by the integer value of genuTT from 1 up. Slot 0 is
    ''' never filled or saved.
    ''' </summary>
    Friend mStatOfTrain(clsUser.mintM_LOAD_LAST) As clsUserStatSum
    Friend mintVocLearn As Integer
    Friend mintEditVoc As Integer
    Friend mintEditPoints As Integer
    Friend mblnConvertedV1 As Boolean 'wurde in einer Version aufVoc. Trainer 1 umgestellt
    Friend mintDictSearch As Integer
    Friend mintDictScroll As Integer
    Friend mintDictEnter As Integer
    Friend mintHelpOpen As Integer
    Friend mintConvertFiles As Integer
    Friend mintConvertVocs As Integer
    ''' <summary>
    ''' Per-function usage data for help topics 1 to 169. FuncUseEvent fills them, and Save and Load
    ''' transfer indexes 1 to 169 only.
    ''' </summary>
    Friend mdtmFuncUseFirst(169) As Date
    Friend mintFuncUseCount(169) As Integer
    Friend mintFuncUseTime(169) As Integer
    ''' <summary>
    ''' Daily history records, 1-based. mHistory(0) is unused, and SavePrepare keeps at most one
    ''' record per calendar day.
    ''' </summary>
    Friend mHistory() As clsUserHistory
    Friend mintNHistory As Integer 'Anzahl der Historieneinträge (letzter Eintrag hat Index mintNHistory)
    ''' <summary>
    ''' Recent vocabulary files as "location prefix$folder$file with current suffix", 1-based, with
    ''' slot 1 the most recent. An empty string marks a free slot.
    ''' </summary>
    Private mstrLoadLast(clsUser.mintM_LOAD_LAST) As String
    Friend mstrInsert(12) As String
    ''' <summary>
    ''' Five stored window values. A new user gets a centred default, and Save and Load pass all
    ''' five through unchanged.
    ''' </summary>
    Private mintPosit(4) As Integer
    Friend mstrTemplates As String
    Friend meintCurTrainType As genuTT
    Friend mUnitOptCommon As clsUnitOptCommon
    ''' <summary>
    ''' Option sets per training type (1 to mintM_LOAD_LAST) and per context (0 or 1). Initialize
    ''' creates all of them, and Load only overwrites their contents.
    ''' </summary>
    Friend mUnitOptSpecific(clsUser.mintM_LOAD_LAST, 1) As clsUnitOptSpecific
    ''' <summary>
    ''' Sixteen values, indexes 0 to 15. Both loaders clear them first and then take as many as the
    ''' file provides.
    ''' </summary>
    Friend mintLicLastPos(15) As Integer
    Friend mintIPARemarkSession As Integer
    ''' <summary>
    ''' Earliest and latest dates on which the profile was saved. SavePrepare widens this range on
    ''' each save.
    ''' </summary>
    Private mdtmUsageDateEarliest_OLD As Date
    Private mdtmUsageDateLatest_OLD As Date
    ''' <summary>
    ''' Usage limits of this user. They are saved and loaded as one block, and a test-product limit
    ''' also refreshes the install's usage date.
    ''' </summary>
    Friend mLimits As New clsLimits(clsLimits.menuType.User)
    Friend mUserInterfaceISOLang As clsISOLang
    Friend mstrKeyboardLang As String
    Friend mstrColorsFileCapt As String
    Friend meintProgramLevel As clsShow.menuLevel
    ' bis hier zu speichern

    Friend mWikiAccount() As clsWikiAccount
    ''' <summary>
    ''' Number of wiki accounts. The array mWikiAccount is 1-based and Nothing while the count is 0.
    ''' </summary>
    Friend mintNWikiAccount As Integer

    ''' <summary>
    ''' Last number used by NewTempPathFile. It only grows during the object's lifetime and is not
    ''' saved.
    ''' </summary>
    Friend mintTempFileNum As Integer

    ''' <summary>
    ''' High-score table. Save writes it only when set, and Load reads it for versions from 40035 on
    ''' and otherwise creates an empty one.
    ''' </summary>
    Friend mTrazHighscore As BreakOut.clsHighscore

    ''' <summary>
    ''' Training results. They are kept in a separate file through LoadTrainResults and
    ''' SaveTrainResults, not in the user file.
    ''' </summary>
    Friend mTrainResults As New clsHashItems(Of clsTrainResult)

    ''' <summary>
    ''' Creates a user object with default values only: no shortcut, so every path stays empty, and
    ''' nothing is loaded.
    ''' </summary>
    Friend Sub New(ByVal vInstallInfo As clsInstallInfo)
        Call Initialize(vInstallInfo)
    End Sub

    ''' <summary>
    ''' Opens an existing user: the shortcut sets the paths, the current-format file is loaded from
    ''' them, and then vocabulary files are optionally installed. The load result is not checked, so
    ''' the object keeps defaults for any field a failed load did not reach.
    ''' </summary>
    Friend Sub New(ByVal vInstallInfo As clsInstallInfo, ByVal vstrShortcut As String, ByVal vblnCheckIntegrity As Boolean, ByVal vblnInstallVocFiles As Boolean)
        Call Initialize(vInstallInfo)

        Shortcut = vstrShortcut

        Call Load(genuVersion.V5, vblnCheckIntegrity)

        If vblnInstallVocFiles Then
            ' This runs after Load because the install step receives this user object and needs
            ' its loaded data.
            Call vInstallInfo.InstallVocFiles(clsFile.menuLocation.Personal, Path(clsFile.menuFolder.Voc), clsFile.menuLocation.Personal, Me, mstrPathDataTmp)
            'Wurde bereits vor dem Laden probiert, aber wenn inzwischen z.B. die Voc-Infodatei fehlerhaft war, ist der Anwendername nicht richtig gesetzt.
        End If
    End Sub

    ''' <summary>
    ''' Creates a new user: defaults first, then first-login date, window values, a random ID, name,
    ''' password hashes and language settings. Nothing is written to disk here.
    ''' </summary>
    Friend Sub New(ByVal vInstallInfo As clsInstallInfo, ByVal vstrShortcut As String, ByVal vstrName As String, ByVal vstrPassword As String, ByVal vUserInterfaceISOLang As clsISOLang, ByVal veintProgramLevel As clsShow.menuLevel, ByVal vstrKeyboardLang As String)
        Call Initialize(vInstallInfo)

        mdtmFirstLogin = Now
        mintPosit(0) = 0
        ' Centres a 12120 by 9120 area on the primary screen by halving the difference between the
        ' screen size and that area, using integer division.
        mintPosit(1) = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width - 12120) \ 2
        mintPosit(2) = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height - 9120) \ 2
        mintPosit(3) = 12120
        mintPosit(4) = 9120

        mintID = RndInt() 'so was ähnliches wie eine eindeutige ID

        Shortcut = vstrShortcut
        mstrName = vstrName

        ' The first shortcut is kept apart from Shortcut, which may be changed later. It is this
        ' value that Save writes.
        mstrFirstShortcut = vstrShortcut

        Call PasswordSet(vstrPassword)

        mLimits.Reset()

        mUserInterfaceISOLang = vUserInterfaceISOLang
        mstrKeyboardLang = vstrKeyboardLang

        ' The requested level is lowered to one the access rules allow, in the same way as for
        ' loaded profiles.
        meintProgramLevel = AllowedUserLevel(veintProgramLevel)
    End Sub

    ''' <summary>
    ''' Resets every field to its empty state and creates all statistic and option objects. The
    ''' constructors and the loaders rely on each slot being non-Nothing before they read into or
    ''' modify it.
    ''' </summary>
    Private Sub Initialize(ByVal vInstallInfo As clsInstallInfo)
        Dim intModeDB As Integer
        Dim intTrainDB As Integer
        Dim intPos As Integer
        Dim intHelpTopics As Integer
        Dim i As Integer
        Dim intUOContext As Integer
        Dim intUOSpecificT As Integer

        mInstallInfo = vInstallInfo

        mUnitOptCommon = New clsUnitOptCommon
        ' Each specific option set is created with its training type and context, so the later
        ' loaders only overwrite existing objects.
        For intUOSpecificT = 1 To mintM_LOAD_LAST
            For intUOContext = 0 To 1
                mUnitOptSpecific(intUOSpecificT, intUOContext) = New clsUnitOptSpecific(CType(intUOSpecificT, genuTT), CType(intUOContext, clsAbf.menuCont))
            Next
        Next

        mintID = 0
        mstrShortcut = ""
        mstrFirstShortcut = ""
        mstrName = ""
        mstrCodedPassword_VT2 = ""
        mstrCodedPassword_VT3 = ""

        mdtmFirstLogin = DtmMinValue()
        mdtmLastLogin = DtmMinValue()
        mdtmLastLoginFail = DtmMinValue()
        mdtmLastLogout = DtmMinValue()

        mstrPathData = ""
        mstrPathDataCfg = ""
        mstrPathDataDef = ""
        mstrPathDataHapi = ""
        mstrPathDataIdx = ""
        mstrPathDataMid = ""
        mstrPathDataPic = ""
        mstrPathDataSet = ""
        mstrPathDataSty = ""
        mstrPathDataTmp = "" 'damit sich das Programm nicht beim Starten beendet
        mstrPathDataWav = ""
        mstrPathTrain = ""
        mstrPathVoc = ""
        mstrPathMedia = ""

        mstrTemplates = ""
        meintCurTrainType = genuTT.None

        For intModeDB = 0 To clsUser.mintM_MODE
            mStatOfMode(intModeDB) = New clsUserStatSum
        Next intModeDB
        For intTrainDB = 1 To clsUser.mintM_LOAD_LAST
            mStatOfTrain(intTrainDB) = New clsUserStatSum
        Next intTrainDB

        ' New option objects start inactive. A loaded option string may change this.
        mUnitOptCommon.IsActive = False
        For intUOSpecificT = 1 To clsUser.mintM_LOAD_LAST
            For intUOContext = 0 To 1
                mUnitOptSpecific(intUOSpecificT, intUOContext).IsActive = False
            Next intUOContext
        Next intUOSpecificT

        ' Only the first-use dates need explicit resetting: the count and time arrays are already
        ' zero on a new object.
        For intHelpTopics = 0 To 169
            mdtmFuncUseFirst(intHelpTopics) = DtmMinValue()
        Next intHelpTopics
        For i = 0 To clsUser.mintM_LOAD_LAST
            mstrLoadLast(i) = ""
        Next i
        For intPos = 0 To 12
            mstrInsert(intPos) = ""
        Next intPos
        ' Both usage dates start at the current time, so a profile that was never loaded has a
        ' one-point range.
        mdtmUsageDateEarliest_OLD = Now
        mdtmUsageDateLatest_OLD = Now

        mUserInterfaceISOLang = mInstallInfo.mUIDefaultISOLang
        mstrKeyboardLang = ""
        mstrColorsFileCapt = ""
        ' Starts at the highest level the access rules permit up to L3.
        meintProgramLevel = AllowedUserLevel(clsShow.menuLevel.L3)

        mWikiAccount = Nothing
        mintNWikiAccount = 0
    End Sub

    ''' <summary>
    ''' Releases the large arrays and the train results. The object must not be saved or used
    ''' afterwards, because mHistory and mUnitOptSpecific are then Nothing.
    ''' </summary>
    Friend Sub Dispose()
        mdtmFuncUseFirst = Nothing
        mintFuncUseCount = Nothing
        mintFuncUseTime = Nothing
        mHistory = Nothing
        mUnitOptSpecific = Nothing
        mTrainResults.Dispose()
    End Sub

    ''' <summary>
    ''' Updates derived data just before writing. Today's history record is appended on the first
    ''' save of a day and overwritten on later saves the same day.
    ''' </summary>
    Private Sub SavePrepare()
        ' OrElse keeps mHistory(0) from being read when there is no record yet. Example: with 3
        ' records and the last dated yesterday, the count becomes 4 and slot 4 receives today's
        ' totals.
        If (mintNHistory = 0) OrElse (IntOfDtm(Now) <> mHistory(mintNHistory).mintDate) Then
            mintNHistory = mintNHistory + 1
            ReDim Preserve mHistory(mintNHistory)
        End If
        mHistory(mintNHistory) = New clsUserHistory(IntOfDtm(Now), mintSession, mStatOfMode(0), mintVocLearn, mintEditVoc, mintEditPoints)

        ' An unset earliest date is replaced by the current time instead of being kept by MinDtm
        ' as the minimum.
        If mdtmUsageDateEarliest_OLD > DtmMinValue() Then
            mdtmUsageDateEarliest_OLD = MinDtm(mdtmUsageDateEarliest_OLD, Now)
        Else
            mdtmUsageDateEarliest_OLD = Now
        End If
        mdtmUsageDateLatest_OLD = MaxDtm(mdtmUsageDateLatest_OLD, Now)

        ' When a test-product limit exists, its usage date is refreshed both on the limit and in
        ' the install-wide information.
        If mLimits.LimitOfTestProduct IsNot Nothing Then
            mLimits.LimitOfTestProduct.RefreshUsageDate(False)
            gInstallInfo.RefreshUsageDate(mLimits.LimitOfTestProduct)
        End If
    End Sub

    ''' <summary>
    ''' Saves to the current-format user file in the data folder derived from the shortcut.
    ''' </summary>
    Friend Sub Save()
        Save(PathAndFile(mstrPathData, clsFile.FileName(genuVersion.V5, clsFile.menuType.User)))
    End Sub

    ''' <summary>
    ''' Writes the profile line by line in the order Load reads it and returns 0 on success or -1 on
    ''' failure. Counts come before each variable-length block so the reader can adapt to files with
    ''' fewer or more entries.
    ''' </summary>
    Friend Function Save(ByVal vstrPathFile As String) As Integer
        'Speichert neue Daten. Die alten werden vorher überschrieben.
        Dim fs As FileStream = Nothing
        Dim intReturn As Integer
        Dim SecSave As clsSecureSave
        Dim sw As StreamWriter = Nothing
        Dim intTr As Integer
        Dim intHistoryDB As Integer
        Dim intHelpTopics As Integer
        Dim intLoad As Integer
        Dim intMode As Integer
        Dim intIn As Integer
        Dim intLic As Integer
        Dim intPos As Integer
        Dim intUOSpecificT As Integer
        Dim intUOContext As Integer
        Dim mWA As Integer

        ' Stays -1 unless the whole write block completes.
        intReturn = -1

        Call SavePrepare()

        ' Output goes to SecSave.SavePathFile, not straight to vstrPathFile. FinishAndDispose runs
        ' afterwards whether or not the write succeeded.
        SecSave = New clsSecureSave(vstrPathFile)

        Try
            fs = New FileStream(SecSave.SavePathFile, FileMode.Create, FileAccess.Write, FileShare.None)
            sw = New StreamWriter(fs, gencIO)
            ' Two header values: Load treats the first as the upgrade version and rejects files
            ' where it exceeds 40050, and gates optional blocks on the second. At 40050 the second
            ' is at or above every gate in Load, so all optional blocks are expected.
            sw.WriteLine(DataStr(40035))
            sw.WriteLine(DataStr(40050))
            sw.WriteLine(DataStr(mintID))
            sw.WriteLine(IOText(mstrFirstShortcut))
            sw.WriteLine(IOText(mstrName))
            sw.WriteLine(IOText(mstrCodedPassword_VT2))
            sw.WriteLine(DataStr(mdtmFirstLogin))
            sw.WriteLine(DataStr(mdtmLastLogin))
            sw.WriteLine(DataStr(mdtmLastLoginFail))
            sw.WriteLine(DataStr(mdtmLastLogout))
            sw.WriteLine(DataStr(mintLastCongratSession))
            sw.WriteLine(DataStr(mintSession))
            ' The highest mode index is written first so Load can read that many records and fill
            ' the rest with empty statistics.
            sw.WriteLine(DataStr(mintM_MODE))
            For intMode = 0 To clsUser.mintM_MODE
                mStatOfMode(intMode).Save(sw)
            Next intMode
            sw.WriteLine(DataStr(clsUser.mintM_LOAD_LAST))
            For intTr = 1 To clsUser.mintM_LOAD_LAST
                mStatOfTrain(intTr).Save(sw)
            Next intTr
            sw.WriteLine(DataStr(mintVocLearn))
            sw.WriteLine(DataStr(mintEditVoc))
            sw.WriteLine(DataStr(mintEditPoints))
            sw.WriteLine(DataStr(mblnConvertedV1))
            ' Written at the position where Load reads its old check string.
            sw.WriteLine(IOText(Me.CheckStringVT3a))
            sw.WriteLine(DataStr(mintDictSearch))
            sw.WriteLine(DataStr(mintDictScroll))
            sw.WriteLine(DataStr(mintDictEnter))
            sw.WriteLine(DataStr(mintConvertFiles))
            sw.WriteLine(DataStr(mintConvertVocs))
            ' 169 is the highest topic index. Each topic then takes three lines, so Load reads 507
            ' lines for this block.
            sw.WriteLine(DataStr(169))
            For intHelpTopics = 1 To 169
                sw.WriteLine(DataStr(mdtmFuncUseFirst(intHelpTopics)))
                sw.WriteLine(DataStr(mintFuncUseCount(intHelpTopics)))
                sw.WriteLine(DataStr(mintFuncUseTime(intHelpTopics)))
            Next intHelpTopics
            sw.WriteLine(DataStr(mintHelpOpen))
            sw.WriteLine(DataStr(mintNHistory))
            For intHistoryDB = 1 To mintNHistory
                mHistory(intHistoryDB).Save(sw)
            Next intHistoryDB
            ' Slots 1 to 8 are written here, and Load reads the same eight.
            For intLoad = 1 To 8
                sw.WriteLine(IOText(mstrLoadLast(intLoad)))
            Next intLoad
            For intIn = 0 To 12
                sw.WriteLine(IOText(mstrInsert(intIn)))
            Next intIn
            For intPos = 0 To 4
                sw.WriteLine(DataStr(mintPosit(intPos)))
            Next intPos
            sw.WriteLine(IOText(mstrTemplates))
            sw.WriteLine(DataStr(CType(meintCurTrainType, Integer)))

            ' Number of option types, followed by the common option string and two context strings
            ' per type.
            sw.WriteLine(DataStr(mintM_LOAD_LAST))
            sw.WriteLine(IOText(mUnitOptCommon.ToStringV))
            For intUOSpecificT = 1 To clsUser.mintM_LOAD_LAST
                For intUOContext = 0 To 1
                    sw.WriteLine(IOText(mUnitOptSpecific(intUOSpecificT, intUOContext).ToStringV))
                Next
            Next
            ' Written as the highest index, not as a count: Load reads values 0 to this number
            ' inclusive, which is 16 values here.
            sw.WriteLine(DataStr(15))
            For intLic = 0 To 15
                sw.WriteLine(DataStr(mintLicLastPos(intLic)))
            Next intLic
            sw.WriteLine(DataStr(mintIPARemarkSession))
            ' The VT3 password and the check string come after the remarks session, where Load
            ' reads them only for versions above 30003.
            sw.WriteLine(IOText(mstrCodedPassword_VT3))
            sw.WriteLine(IOText(CheckStringVT3b))
            sw.WriteLine(DataStr(mdtmUsageDateEarliest_OLD))
            sw.WriteLine(DataStr(mdtmUsageDateLatest_OLD))
            sw.WriteLine(IOText(mUserInterfaceISOLang(True)))
            sw.WriteLine(IOText(mstrKeyboardLang))
            sw.WriteLine(IOText(mstrColorsFileCapt))
            ' mLimits writes its own lines, and mLimits.Load reads them back at the same position.
            Call mLimits.Save(sw)
            sw.WriteLine(DataStr(CType(meintProgramLevel, Integer)))

            sw.WriteLine(DataStr(mintNWikiAccount))
            If mintNWikiAccount > 0 Then
                For mWA = 1 To mintNWikiAccount
                    mWikiAccount(mWA).Save(sw)
                Next
            End If

            ' Written only when a table exists. Load reads a table at this position for versions
            ' from 40035 on.
            If Me.mTrazHighscore IsNot Nothing Then
                mTrazHighscore.Save(sw)
            End If

            intReturn = 0
        Catch ex As Exception
            ' Any exception is passed to SecSave, and the Finally block still closes writer and
            ' stream before FinishAndDispose.
            Call SecSave.Exception(ex)
        Finally
            Call SecureClose(sw, fs)
        End Try

        Call SecSave.FinishAndDispose(False)

        Save = intReturn
    End Function

    ''' <summary>
    ''' Reads the legacy user file from the data folder, under the file name genuVersion.V2 gives.
    ''' </summary>
    Friend Function LoadVT2(ByVal vblnCheckIntegrity As Boolean) As Integer
        LoadVT2 = LoadVT2(PathAndFile(mstrPathData, clsFile.FileName(genuVersion.V2, clsFile.menuType.User)), vblnCheckIntegrity)
    End Function
    ''' <summary>
    ''' Reads a legacy file with the sequential Input statements. Fields that file does not carry
    ''' are set to defaults, and the result is 0 on success or -1 after an error message.
    ''' </summary>
    Friend Function LoadVT2(ByVal vstrPathFile As String, ByVal vblnCheckIntegrity As Boolean) As Integer
        Dim dblVocLearn As Double
        Dim intLastHelpTopic As Integer
        Dim intPos As Integer
        Dim intHelpTopic As Integer
        Dim intLicPos As Integer
        Dim intContext As Integer
        Dim intReturnErrorLevel As Integer
        Dim intUpgradeVersion As Integer
        Dim intVersion As Integer
        Dim intFile As Integer
        Dim strCheckString As String = ""
        Dim strLine As String
        Dim intHistoryVT2 As Integer
        Dim abytHistory() As clsUserHistory
        Dim intLoad As Short
        Dim blnConvertedV1 As Short
        Dim intTrainType As Short
        Dim intI As Integer
        Dim intValue As Integer
        Dim intSpecificT As Integer
        Dim intNHelpTopics As Integer
        Dim intFuncUseFirst As Integer
        Dim intNTr As Integer
        Dim arrlngFile() As Integer
        Dim intIn As Integer

        Try
            intFile = FreeFile()
            Call FileOpen(intFile, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)

            'Daten einlesen
            Call Input(intFile, intUpgradeVersion)
            ' The upgrade version read just before this decides whether the function-use block is
            ' present. This version decides whether license positions are present.
            Call Input(intFile, intVersion)
            Call Input(intFile, mintID)
            Call Input(intFile, strLine)
            mstrFirstShortcut = IOTextVT2Restore(strLine)
            Call Input(intFile, strLine)
            mstrName = IOTextVT2Restore(strLine)
            Call Input(intFile, strLine)
            mstrCodedPassword_VT2 = IOTextVT2Restore(strLine)
            ' Dates are stored as doubles. A stored 0 means unset and becomes DtmMinValue()
            ' instead of the date DtmOfDbl would give for 0.
            Call Input(intFile, dblVocLearn)
            If dblVocLearn = 0 Then
                mdtmFirstLogin = DtmMinValue()
            Else
                mdtmFirstLogin = DtmOfDbl(dblVocLearn)
            End If
            Call Input(intFile, dblVocLearn)
            If dblVocLearn = 0 Then
                mdtmLastLogin = DtmMinValue()
            Else
                mdtmLastLogin = DtmOfDbl(dblVocLearn)
            End If
            Call Input(intFile, dblVocLearn)
            If dblVocLearn = 0 Then
                mdtmLastLoginFail = DtmMinValue()
            Else
                mdtmLastLoginFail = DtmOfDbl(dblVocLearn)
            End If
            Call Input(intFile, dblVocLearn)
            If dblVocLearn = 0 Then
                mdtmLastLogout = DtmMinValue()
            Else
                mdtmLastLogout = DtmOfDbl(dblVocLearn)
            End If
            Call Input(intFile, mintLastCongratSession)
            Call Input(intFile, mintSession)
            ' The array is rebuilt before reading, so statistic objects from the constructor are
            ' replaced.
            ReDim mStatOfMode(MaxInt(clsUser.mintM_MODE, clsUser.mintM_MODE_VT2))
            For intI = 0 To clsUser.mintM_MODE
                mStatOfMode(intI) = New clsUserStatSum(intFile)
            Next intI
            ' Legacy files hold 20 train-type records. The array is enlarged to 20 so that all of
            ' them can be read, although Save writes only 1 to mintM_LOAD_LAST.
            ReDim mStatOfTrain(MaxInt(20, clsUser.mintM_LOAD_LAST))
            For intI = 1 To 20
                mStatOfTrain(intI) = New clsUserStatSum(intFile)
            Next intI

            Call Input(intFile, mintVocLearn)
            Call Input(intFile, mintEditVoc)
            Call Input(intFile, mintEditPoints)
            Call Input(intFile, blnConvertedV1)
            mblnConvertedV1 = BlnOfShoVT2(blnConvertedV1)

            Call Input(intFile, strCheckString)
            Call Input(intFile, mintDictSearch)
            Call Input(intFile, mintDictScroll)
            Call Input(intFile, mintDictEnter)

            ' Files with an upgrade version below 200 have no conversion counters and no
            ' function-use block.
            If intUpgradeVersion >= 200 Then
                Call Input(intFile, mintConvertFiles)
                Call Input(intFile, mintConvertVocs)
                Call Input(intFile, intNHelpTopics)
                For intFuncUseFirst = 1 To intNHelpTopics
                    ' Topics beyond 169 are read into a scratch variable so the file position
                    ' stays aligned with the following fields.
                    If intFuncUseFirst <= 169 Then
                        Call Input(intFile, intHelpTopic)
                        If intHelpTopic = 0 Then
                            mdtmFuncUseFirst(intFuncUseFirst) = DtmMinValue()
                        Else
                            ' The stored value is divided by 8640 and the result is passed to
                            ' DtmOfDbl to get the date.
                            mdtmFuncUseFirst(intFuncUseFirst) = DtmOfDbl(intHelpTopic / 8640)
                        End If
                        Call Input(intFile, mintFuncUseCount(intFuncUseFirst))
                        Call Input(intFile, mintFuncUseTime(intFuncUseFirst))
                    Else
                        Call Input(intFile, intValue)
                        Call Input(intFile, intValue)
                        Call Input(intFile, intValue)
                    End If
                Next intFuncUseFirst
            End If
            Call Input(intFile, mintHelpOpen)

            ' History in legacy files is a ring of 400 slots. The value read next is the last
            ' written position, and the first pass only counts slots that have a date.
            ReDim abytHistory(mintUSER_STAT_DAYS_VT2)
            mintNHistory = 0
            Call Input(intFile, intLastHelpTopic)
            For intHistoryVT2 = 1 To clsUser.mintUSER_STAT_DAYS_VT2
                abytHistory(intHistoryVT2) = New clsUserHistory(intFile)
                If abytHistory(intHistoryVT2).mintDate > 0 Then mintNHistory = mintNHistory + 1
            Next intHistoryVT2
            ' mHistory is sized to the number of dated slots found, keeping its 1-based layout.
            ReDim mHistory(mintNHistory)
            'chronologisch sortieren
            mintNHistory = 0
            ' Walks the ring starting after the stored position, so records come out oldest first.
            ' Example: stored position 398 gives slots 399, 400, 1, 2 … 398, and undated slots are
            ' skipped.
            For intHistoryVT2 = 1 To clsUser.mintUSER_STAT_DAYS_VT2
                intLastHelpTopic = intLastHelpTopic + 1
                If intLastHelpTopic > mintUSER_STAT_DAYS_VT2 Then intLastHelpTopic = 1
                If abytHistory(intLastHelpTopic).mintDate > 0 Then
                    mintNHistory = mintNHistory + 1
                    mHistory(mintNHistory) = abytHistory(intLastHelpTopic)
                End If
            Next intHistoryVT2

            ' Each recent entry loses its legacy suffix and gets the current one, so LoadLastAdd
            ' and LoadLastDel find it under the current naming.
            For intLoad = 1 To 8
                Call Input(intFile, mstrLoadLast(intLoad))

                'wenn es die neue Folgennummer hat (*VT1), dann in *VTcur wandeln
                If Not String.IsNullOrEmpty(mstrLoadLast(intLoad)) Then mstrLoadLast(intLoad) = WithSuffixVTCur(NoSuffix(mstrLoadLast(intLoad), gstrSUFFIX_VT(genuVersion.V2), False))
            Next intLoad
            For intIn = 0 To 12
                Call Input(intFile, strLine)
                mstrInsert(intIn) = IOTextVT2Restore(strLine)
            Next intIn
            For intPos = 0 To 4
                Call Input(intFile, mintPosit(intPos))
            Next intPos
            Call Input(intFile, strLine)
            mstrTemplates = IOTextVT2Restore(strLine)
            Call Input(intFile, intTrainType)
            ' The stored train type is validated before use, because it later selects a statistics
            ' slot.
            meintCurTrainType = ValidTrainType(intTrainType, True)

            Call Input(intFile, strLine)
            mUnitOptCommon.FromStringVT2(IOTextVT2Restore(strLine))
            ' Legacy files hold option strings for 20 types and two contexts. All are read to keep
            ' the file position, but only types up to mintM_LOAD_LAST are applied.
            For intSpecificT = 1 To 20
                For intContext = 0 To 1
                    Call Input(intFile, strLine)
                    If intSpecificT <= clsUser.mintM_LOAD_LAST Then
                        mUnitOptSpecific(intSpecificT, intContext).FromStringVT2(IOTextVT2Restore(strLine))
                    End If
                Next
            Next
            For intI = 0 To 15
                mintLicLastPos(intI) = 0
            Next intI
            ' License positions exist only from version 20023 on. The stored number is a highest
            ' index, and values beyond index 15 are read and dropped.
            If intVersion >= 20023 Then
                Call Input(intFile, intNTr)
                For intI = 0 To intNTr
                    Call Input(intFile, intLicPos)
                    If intI <= 15 Then mintLicLastPos(intI) = intLicPos
                Next intI
            End If
            ' Fields the legacy format lacks are set to defaults here: no VT3 password, usage
            ' dates of now, reset limits, default level, no wiki accounts and an empty high-score
            ' table.
            mintIPARemarkSession = 0

            mstrCodedPassword_VT3 = ""
            mdtmUsageDateEarliest_OLD = Now
            mdtmUsageDateLatest_OLD = Now
            Call mLimits.Reset()
            meintProgramLevel = AllowedUserLevel(clsShow.menuLevel.L3)
            Call CorrectFirstLogin()

            mWikiAccount = Nothing
            mintNWikiAccount = 0

            mTrazHighscore = New BreakOut.clsHighscore

            ' FileClose takes an array of file numbers, so the single number is wrapped.
            ReDim arrlngFile(0)
            arrlngFile(0) = intFile
            Call FileClose(arrlngFile)
            ' The check runs after the file is closed. A mismatch with CheckStringVT2 resets the
            ' counters through BadIntegrity but still returns 0.
            If vblnCheckIntegrity Then
                If strCheckString <> CheckStringVT2() Then Call Me.BadIntegrity()
            End If

            intReturnErrorLevel = 0
        Catch ex As Exception
            Call ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
            ' Falls Datei noch nicht geschlossen worden ist
            ReDim arrlngFile(0)
            arrlngFile(0) = intFile
            Call FileClose(arrlngFile)

            intReturnErrorLevel = -1
        End Try

        LoadVT2 = intReturnErrorLevel
    End Function

    ''' <summary>
    ''' Loads the user file for the given format from the data folder.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnCheckIntegrity As Boolean) As Integer
        Load = Load(veintVersion, PathAndFile(mstrPathData, clsFile.FileName(veintVersion, clsFile.menuType.User)), vblnCheckIntegrity)
    End Function
    ''' <summary>
    ''' Reads the current text format field by field in the order Save writes it. Blocks are gated
    ''' by the version in the second line, and missing values fall back to DataInt defaults or empty
    ''' objects. Returns 0 on success and -1 on error or on a too-new upgrade version.
    ''' </summary>
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, ByVal vblnCheckIntegrity As Boolean) As Integer
        'Lädt die Daten des Benutzers aus der Datei, deren Namen übergeben wird.

        Dim dblValue As Double
        Dim intModeDB As Integer
        Dim intTrainDBLastLoaded As Integer

        Dim intI As Integer
        Dim intUnitOptContext As Integer
        Dim intUnitOptSpecificT As Integer
        Dim intPos As Integer
        Dim intLicPos As Integer
        Dim intLic As Integer
        Dim intLastHelpTopic As Integer
        Dim intHelpTopic As Integer
        Dim intHistory As Integer
        Dim intLoadLast As Integer
        Dim mWA As Integer

        Dim intInsertNo As Integer

        Dim intUnitOptSpecific As Integer
        Dim strUnitOptSpecific As String

        Dim strUnitOptCommon As String

        Dim intUpgradeVersion As Integer
        Dim intVersion As Integer

        ' Legacy formats are not handled here. Those files must be read with LoadVT2.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Dim fs1 As FileStream = Nothing
                Dim Rs1 As StreamReader = Nothing
                Dim strUCS As String = ""
                Dim strToCheck As String = ""
                Dim blnSaveAfterLoad As Boolean = False
                Dim intReturnErrorLevel As Integer

                intReturnErrorLevel = 0

                Try
                    fs1 = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Rs1 = New StreamReader(fs1, gencIO)

                    'Einlesen
                    intUpgradeVersion = DataInt(Rs1.ReadLine(), 0)

                    intVersion = DataInt(Rs1.ReadLine(), 0)

                    ' Files written by a newer upgrade version are rejected. Exit Select still
                    ' passes through the Finally block, and it skips the save-after-load step.
                    If 40050 < intUpgradeVersion Then
                        Call VersionError(vstrPathFile, intUpgradeVersion)
                        Load = -1

                        Exit Select
                    End If

                    mintID = DataInt(Rs1.ReadLine(), 0)
                    mstrFirstShortcut = IOTextRestore(Rs1.ReadLine())
                    mstrName = IOTextRestore(Rs1.ReadLine())
                    mstrCodedPassword_VT2 = IOTextRestore(Rs1.ReadLine())
                    mdtmFirstLogin = DataDtm(Rs1.ReadLine())
                    mdtmLastLogin = DataDtm(Rs1.ReadLine())
                    mdtmLastLoginFail = DataDtm(Rs1.ReadLine())
                    mdtmLastLogout = DataDtm(Rs1.ReadLine())
                    mintLastCongratSession = DataInt(Rs1.ReadLine(), 0)
                    mintSession = DataInt(Rs1.ReadLine(), 0)
                    ' The file states its highest mode index. Fewer modes than mintM_MODE are
                    ' padded with empty statistics. More modes than this are still read into slots
                    ' the array may not have.
                    intModeDB = DataInt(Rs1.ReadLine(), 0)
                    For intI = 0 To intModeDB
                        mStatOfMode(intI) = New clsUserStatSum(veintVersion, Rs1)
                    Next intI
                    If intModeDB < clsUser.mintM_MODE Then
                        For intI = (intModeDB + 1) To clsUser.mintM_MODE
                            mStatOfMode(intI) = New clsUserStatSum
                        Next intI
                    End If
                    ' Train statistics follow the same pattern, starting at index 1.
                    intTrainDBLastLoaded = DataInt(Rs1.ReadLine(), 0)
                    For intI = 1 To intTrainDBLastLoaded
                        mStatOfTrain(intI) = New clsUserStatSum(veintVersion, Rs1)
                    Next intI
                    If intTrainDBLastLoaded < clsUser.mintM_LOAD_LAST Then
                        For intI = (intTrainDBLastLoaded + 1) To clsUser.mintM_LOAD_LAST
                            mStatOfTrain(intI) = New clsUserStatSum
                        Next intI
                    End If
                    mintVocLearn = DataInt(Rs1.ReadLine(), 0)
                    mintEditVoc = DataInt(Rs1.ReadLine(), 0)
                    mintEditPoints = DataInt(Rs1.ReadLine(), 0)
                    mblnConvertedV1 = DataBln(Rs1.ReadLine())
                    ' Read only to keep the file position. Integrity is checked later against the
                    ' VT3 check string.
                    strUCS = IOTextRestore(Rs1.ReadLine()) 'uralter Check-String
                    mintDictSearch = DataInt(Rs1.ReadLine(), 0)
                    mintDictScroll = DataInt(Rs1.ReadLine(), 0)
                    mintDictEnter = DataInt(Rs1.ReadLine(), 0)
                    mintConvertFiles = DataInt(Rs1.ReadLine(), 0)
                    mintConvertVocs = DataInt(Rs1.ReadLine(), 0)
                    ' More than 169 topics are read and dropped. Fewer are completed with unset
                    ' dates and zero counts, so all 169 slots are always defined after loading.
                    intLastHelpTopic = DataInt(Rs1.ReadLine(), 0)
                    For intHelpTopic = 1 To intLastHelpTopic
                        If intHelpTopic <= 169 Then
                            mdtmFuncUseFirst(intHelpTopic) = DataDtm(Rs1.ReadLine())
                            mintFuncUseCount(intHelpTopic) = DataInt(Rs1.ReadLine(), 0)
                            mintFuncUseTime(intHelpTopic) = DataInt(Rs1.ReadLine(), 0)
                        Else
                            'Wird nicht mehr weiter benötigt, wenn irgendwann die Funktionen geändert oder gelöscht worden sind.
                            dblValue = DataDbl(Rs1.ReadLine(), 0)
                            intI = DataInt(Rs1.ReadLine(), 0)
                            intI = DataInt(Rs1.ReadLine(), 0)
                        End If
                    Next intHelpTopic
                    If intLastHelpTopic < 169 Then
                        For intHelpTopic = intLastHelpTopic + 1 To 169
                            mdtmFuncUseFirst(intHelpTopic) = DtmMinValue()
                            mintFuncUseCount(intHelpTopic) = 0
                            mintFuncUseTime(intHelpTopic) = 0
                        Next intHelpTopic
                    End If

                    mintHelpOpen = DataInt(Rs1.ReadLine(), 0)
                    ' The history array is rebuilt to exactly the stored count, with index 0
                    ' unused.
                    mintNHistory = DataInt(Rs1.ReadLine(), 0)
                    ReDim mHistory(mintNHistory)
                    For intHistory = 1 To mintNHistory
                        mHistory(intHistory) = New clsUserHistory(veintVersion, Rs1)
                    Next intHistory
                    For intLoadLast = 1 To 8
                        mstrLoadLast(intLoadLast) = IOTextRestore(Rs1.ReadLine())
                        ' Entries that still end with the legacy suffix (matched
                        ' case-insensitively) are converted to the current suffix, as in LoadVT2.
                        If Not String.IsNullOrEmpty(mstrLoadLast(intLoadLast)) AndAlso StrEndsWith(mstrLoadLast(intLoadLast).ToUpper, gstrSUFFIX_VT(genuVersion.V2).ToUpper, True) Then
                            mstrLoadLast(intLoadLast) = WithSuffixVTCur(NoSuffix(mstrLoadLast(intLoadLast), gstrSUFFIX_VT(genuVersion.V2), False))
                        End If
                    Next intLoadLast
                    For intInsertNo = 0 To 12
                        mstrInsert(intInsertNo) = IOTextRestore(Rs1.ReadLine())
                    Next intInsertNo
                    For intPos = 0 To 4
                        mintPosit(intPos) = DataInt(Rs1.ReadLine(), 0)
                    Next intPos
                    mstrTemplates = IOTextRestore(Rs1.ReadLine())
                    intI = DataInt(Rs1.ReadLine(), 0)
                    meintCurTrainType = ValidTrainType(intI, True)

                    ' Number of option types written in the file. Types beyond mintM_LOAD_LAST are
                    ' read but not applied, which keeps the reader aligned.
                    intUnitOptSpecificT = DataInt(Rs1.ReadLine(), 0)
                    strUnitOptCommon = IOTextRestore(Rs1.ReadLine())
                    mUnitOptCommon.FromStringV(veintVersion, strUnitOptCommon)

                    For intUnitOptSpecific = 1 To intUnitOptSpecificT
                        For intUnitOptContext = 0 To 1
                            strUnitOptSpecific = IOTextRestore(Rs1.ReadLine())
                            If intUnitOptSpecific <= clsUser.mintM_LOAD_LAST Then
                                mUnitOptSpecific(intUnitOptSpecific, intUnitOptContext).FromStringV(veintVersion, strUnitOptSpecific)
                            End If
                        Next intUnitOptContext
                    Next intUnitOptSpecific

                    ' The license positions are cleared first, so positions not present in the
                    ' file stay 0.
                    For intLic = 0 To 15
                        mintLicLastPos(intLic) = 0
                    Next intLic
                    intPos = DataInt(Rs1.ReadLine(), 0)
                    For intLic = 0 To intPos
                        intLicPos = DataInt(Rs1.ReadLine(), 0)
                        If intLic <= 15 Then mintLicLastPos(intLic) = intLicPos
                    Next intLic
                    mintIPARemarkSession = DataInt(Rs1.ReadLine(), 0)

                    ' Only files above version 30003 carry the VT3 password and check string. If
                    ' the check string does not decode to the current counters, the counters are
                    ' reset and a save is scheduled so the reset data goes to disk.
                    If intVersion > 30003 Then
                        mstrCodedPassword_VT3 = IOTextRestore(Rs1.ReadLine())

                        strToCheck = IOTextRestore(Rs1.ReadLine())
                        If vblnCheckIntegrity Then
                            If Not Me.CheckStringMatchVT3b(strToCheck) Then
                                Call Me.BadIntegrity()
                                blnSaveAfterLoad = True
                            End If
                        End If
                    Else
                        mstrCodedPassword_VT3 = ""
                        strToCheck = ""
                    End If

                    ' Files older than 30007 have no usage dates. Their settings are moved from
                    ' five older per-kind folders into the settings folder, each kind keeping its
                    ' file prefix.
                    If intVersion < 30007 Then
                        mdtmUsageDateEarliest_OLD = Now
                        mdtmUsageDateLatest_OLD = Now

                        Call clsInstallInfo.MoveSettings(mstrPathData & clsInstallInfo.FolderNamePrc_OLD(genuVersion.V3) & DirSep, mstrPathDataSet, clsInstallInfo.FilePrefix(clsFileList.menuType.PrintCard))
                        Call clsInstallInfo.MoveSettings(mstrPathData & clsInstallInfo.FolderNamePrl_OLD(genuVersion.V3) & DirSep, mstrPathDataSet, clsInstallInfo.FilePrefix(clsFileList.menuType.PrintList))
                        Call clsInstallInfo.MoveSettings(mstrPathData & clsInstallInfo.FolderNameTxE_OLD(genuVersion.V3) & DirSep, mstrPathDataSet, clsInstallInfo.FilePrefix(clsFileList.menuType.ExportText))
                        Call clsInstallInfo.MoveSettings(mstrPathData & clsInstallInfo.FolderNameTxI_OLD(genuVersion.V3) & DirSep, mstrPathDataSet, clsInstallInfo.FilePrefix(clsFileList.menuType.ImportText))
                        Call clsInstallInfo.MoveSettings(mstrPathData & clsInstallInfo.FolderNameSma_OLD(genuVersion.V3) & DirSep, mstrPathDataSet, clsInstallInfo.FilePrefix(clsFileList.menuType.ExportAudio))
                    Else
                        mdtmUsageDateEarliest_OLD = DataDtm(Rs1.ReadLine())
                        mdtmUsageDateLatest_OLD = DataDtm(Rs1.ReadLine())
                    End If

                    ' The interface language is stored as an ISO string from 30905 on and as an
                    ' old enum value from 30013 on. Older files keep the install default.
                    mUserInterfaceISOLang = mInstallInfo.mUIDefaultISOLang
                    If intVersion >= 30905 Then
                        mUserInterfaceISOLang = New clsISOLang(IOTextRestore(Rs1.ReadLine()))
                    ElseIf intVersion >= 30013 Then
                        intI = DataInt(Rs1.ReadLine(), 0)
                        Try
                            mUserInterfaceISOLang = clsISOLang.FromUILang_OLD(CType(intI, clsISOLang.menuUILang_OLD))
                        Catch ex As Exception
                            Call UnexpectedCase("")
                        End Try
                    End If
                    mstrKeyboardLang = IOTextRestore(Rs1.ReadLine())
                    mstrColorsFileCapt = ""
                    ' The colours entry is optional: it is read only from 30016 on and only if the
                    ' stream has not ended.
                    If intVersion >= 30016 And Not Rs1.EndOfStream Then mstrColorsFileCapt = IOTextRestore(Rs1.ReadLine())
                    Call mLimits.Load(Rs1, intVersion)
                    If mLimits.LimitOfTestProduct IsNot Nothing Then
                        gInstallInfo.RefreshUsageDate(mLimits.LimitOfTestProduct)
                    End If
                    ' The program level is stored from 30900 on. A missing or invalid value falls
                    ' back to L3, and every result passes through AllowedUserLevel.
                    If intVersion < 30900 Then
                        meintProgramLevel = AllowedUserLevel(clsShow.menuLevel.L3)
                    Else
                        If Rs1.EndOfStream Then
                            meintProgramLevel = AllowedUserLevel(clsShow.menuLevel.L3)
                        Else
                            intI = DataInt(Rs1.ReadLine(), 0)
                            Try
                                meintProgramLevel = AllowedUserLevel(CType(intI, clsShow.menuLevel))
                            Catch ex As Exception
                                meintProgramLevel = AllowedUserLevel(clsShow.menuLevel.L3)
                            End Try
                        End If
                    End If
                    ' Runs after the function-use dates are loaded, because it may derive the
                    ' first login from them.
                    Call CorrectFirstLogin()
                    ' Wiki accounts exist from version 40021 on. Their array is 1-based like
                    ' mHistory.
                    If intVersion < 40021 Then
                        mintNWikiAccount = 0
                        mWikiAccount = Nothing
                    Else
                        mintNWikiAccount = DataInt(Rs1.ReadLine(), 0)
                        If mintNWikiAccount > 0 Then
                            ReDim mWikiAccount(mintNWikiAccount)
                            For mWA = 1 To mintNWikiAccount
                                mWikiAccount(mWA) = New clsWikiAccount(Rs1, intVersion)
                            Next
                        End If
                    End If

                    If intVersion < 40035 Then
                        mTrazHighscore = New BreakOut.clsHighscore
                    Else
                        mTrazHighscore = New BreakOut.clsHighscore(Rs1, intVersion)
                    End If
                    intReturnErrorLevel = 0
                Catch ex As Exception
                    Call ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")

                    intReturnErrorLevel = -1
                Finally
                    Call SecureClose(Rs1, fs1)
                End Try

                ' Runs only when the integrity reset happened and loading succeeded. Save() writes
                ' to the default user file in mstrPathData, not to vstrPathFile.
                If blnSaveAfterLoad AndAlso intReturnErrorLevel = 0 Then Call Save()

                Load = intReturnErrorLevel
        End Select
    End Function

    ''' <summary>
    ''' Returns the requested level if access allows it, and otherwise whatever
    ''' gAccess.HighestAvailableUserLevel returns for that level.
    ''' </summary>
    Friend Shared Function AllowedUserLevel(ByVal veintUserLevel As clsShow.menuLevel) As clsShow.menuLevel
        If gAccess.UserLevel_Allow(veintUserLevel) Then
            AllowedUserLevel = veintUserLevel
        Else
            AllowedUserLevel = gAccess.HighestAvailableUserLevel(veintUserLevel)
        End If
    End Function

    ''' <summary>
    ''' Fills in a missing first-login date with the earliest recorded first use of any function,
    ''' never later than now. Example: uses on day 5 and day 2 with no login date give day 2. With
    ''' no recorded use, the result is now.
    ''' </summary>
    Private Sub CorrectFirstLogin()
        Dim dtmMin As Date
        Dim intFuncUseFirst As Integer

        If mdtmFirstLogin > DtmMinValue() Then Exit Sub

        dtmMin = DtmMinValue()

        ' Starts at Date.MaxValue so the first real date always wins the MinDtm comparison.
        mdtmFirstLogin = Date.MaxValue
        For intFuncUseFirst = 1 To 169
            If mdtmFuncUseFirst(intFuncUseFirst) > dtmMin Then
                mdtmFirstLogin = MinDtm(mdtmFirstLogin, mdtmFuncUseFirst(intFuncUseFirst))
            End If
        Next
        mdtmFirstLogin = MinDtm(mdtmFirstLogin, Now)
    End Sub

    ''' <summary>
    ''' Copies the name, the overall statistics (slot 0) and the edit counters into a new
    ''' hall-of-fame entry. Later changes to this user do not affect it.
    ''' </summary>
    Friend Function ToHallOfFameUser() As clsHallOfFameUser
        Dim hfNew As New clsHallOfFameUser

        With hfNew
            .mstrName = mstrName
            .mintUnit = mStatOfMode(0).mintUnit
            .mintTime = mStatOfMode(0).mintTime
            .mintUnitVoc = mStatOfMode(0).mintUnitVoc
            .mintValue = mStatOfMode(0).mintValue
            .mintPoints = mStatOfMode(0).mintPoints

            .mintVocLearn = mintVocLearn
            .mintEditVoc = mintEditVoc
            .mintEditPoints = mintEditPoints
        End With

        Return hfNew
    End Function

    ''' <summary>
    ''' Shows a warning and zeroes exactly the fields CheckStringUncoded reads: session count, all
    ''' statistics and the edit counters. A check string computed after the reset therefore matches
    ''' the data again.
    ''' </summary>
    Private Sub BadIntegrity()
        Dim intModeDB As Integer
        Dim intTrainDB As Integer

        Call MsgBoxWithProgramTitle(Ty("Die Daten dieses Anwenders wurden durch einen unerlaubten Eingriff verändert. Sie werden auf 0 zurückgesetzt.§05762§"), MsgBoxStyle.Exclamation)

        mintSession = 0
        For intModeDB = 0 To clsUser.mintM_MODE
            mStatOfMode(intModeDB) = New clsUserStatSum
        Next intModeDB
        For intTrainDB = 1 To clsUser.mintM_LOAD_LAST
            mStatOfTrain(intTrainDB) = New clsUserStatSum
        Next intTrainDB
        mintVocLearn = 0
        mintEditVoc = 0
        mintEditPoints = 0
    End Sub

    ''' <summary>
    ''' Builds the current user-file path for a shortcut without creating a user object, using the
    ''' same folder rule as CalcPaths.
    ''' </summary>
    Friend Shared Function DataPathFile(ByVal vInstallInfo As clsInstallInfo, ByVal vstrShortcut As String) As String
        Dim strPathData As String

        strPathData = PathAndPath(vInstallInfo.mstrPathUser, vstrShortcut, clsInstallInfo.FolderNameData(vInstallInfo.meintVersion))

        DataPathFile = PathAndFile(strPathData, clsFile.FileName(vInstallInfo.meintVersion, clsFile.menuType.User))
    End Function

    ''' <summary>
    ''' Recomputes every folder path from the install user path and the shortcut. It must run
    ''' whenever the shortcut changes, because Load, Save and the file helpers all read these
    ''' fields.
    ''' </summary>
    Private Sub CalcPaths()
        'Setzt die Pfade zu den Unterverzeichnissen der Benutzerdaten

        Dim intVersion As genuVersion = mInstallInfo.meintVersion

        mstrPathMain = mInstallInfo.mstrPathUser & mstrShortcut & DirSep
        mstrPathData = mstrPathMain & clsInstallInfo.FolderNameData(intVersion) & DirSep
        mstrPathDataCfg = mstrPathData & clsInstallInfo.FolderNameCfg(intVersion) & DirSep
        mstrPathDataDef = mstrPathData & clsInstallInfo.FolderNameDef(intVersion) & DirSep
        mstrPathDataHapi = mstrPathData & clsInstallInfo.FolderNameHAPI(intVersion) & DirSep
        mstrPathDataIdx = mstrPathData & clsInstallInfo.FolderNameIdx(intVersion) & DirSep
        mstrPathDataMid = mstrPathData & clsInstallInfo.FolderNameMid(intVersion) & DirSep
        mstrPathDataPic = mstrPathData & clsInstallInfo.FolderNamePic(intVersion) & DirSep
        mstrPathDataSet = mstrPathData & clsInstallInfo.FolderNameSet(intVersion) & DirSep
        mstrPathDataSty = mstrPathData & clsInstallInfo.FolderNameSty(intVersion) & DirSep

        ' The temp folder goes under the system temp directory, per program and shortcut. If that
        ' directory cannot be determined, a Tmp folder inside the data folder is used instead.
        Try
            mstrPathDataTmp = PathAndPath(My.Computer.FileSystem.SpecialDirectories.Temp, clsInstallInfo.TempFolderMain(genuVersion.V5), mstrShortcut)
        Catch ex As Exception
            mstrPathDataTmp = mstrPathData & clsInstallInfo.FolderNameTmp(intVersion) & DirSep
        End Try

        mstrPathDataWav = mstrPathData & clsInstallInfo.FolderNameWav(intVersion) & DirSep
        mstrPathVoc = mstrPathMain & clsInstallInfo.FolderNameVoc(intVersion) & DirSep
        mstrPathTrain = mstrPathMain & clsInstallInfo.FolderNameTrain(intVersion) & DirSep
        mstrPathMedia = mstrPathMain & clsInstallInfo.FolderNameMedia(intVersion) & DirSep
    End Sub

    ''' <summary>
    ''' Setting the shortcut also recomputes all paths, so mstrShortcut must not be assigned
    ''' directly elsewhere.
    ''' </summary>
    Friend Property Shortcut() As String
        Get
            Shortcut = mstrShortcut
        End Get
        Set(ByVal vstrNew As String)
            mstrShortcut = vstrNew
            Call CalcPaths()
        End Set
    End Property

    ''' <summary>
    ''' Deterministic one-way digit mangling used for legacy passwords and check strings. It works
    ''' in three passes: character sums, sums of 5-digit groups multiplied pairwise, then 3-digit
    ''' groups mapped to two table letters. The same input and flag always give the same output.
    ''' vblnAddSpace pads the digit windows with a leading space, which changes the result when a
    ''' running sum is shorter than its window.
    ''' </summary>
    Private Shared Function CryptPasswordVT2(ByVal vstrPassword As String, ByVal vblnAddSpace As Boolean) As String
        'Liefert verschlüsseltes Passwort zurück.
        'Wird nur noch für die Umwandlung der älteren Versionen
        ' und die HASP-Codes benötigt (Einstellung damit für Kompatibilität).

        Const strCODE_TABLE As String = "gu9jhn7zb6tm4ploik8srd13ecx2way5q"
        Dim i As Integer
        Dim intSum1 As Integer
        Dim intLen1 As Integer
        Dim intLen2 As Integer
        Dim strPasswordStep6 As String
        Dim strPasswordStep7 As String
        Dim intStart As Integer
        Dim intUpper As Integer
        Dim strString1 As String

        ' An empty input gives an empty hash. PasswordMatch relies on this to treat an empty VT2
        ' hash as "no password".
        If vstrPassword = "" Then
            CryptPasswordVT2 = ""
            Exit Function
        End If

        strPasswordStep6 = ""

        ' 1. Zeichen in Zahlen kodieren und addieren
        'Teil 1: Alle Zeichen in Zahlen wandeln und addieren
        intSum1 = 0
        ' For each character, the term is the last four digits of "8359", the position, and the
        ' character code times 7 plus the position. Example: position 1, code 97 gives "83591680",
        ' so 1680 is added. The running sum is then cut to its last four digits and appended.
        For i = 1 To Len(vstrPassword)
            intSum1 = intSum1 +
                      DataInt(Right("8359" + DataStr(i) + DataStr(AscO(Mid(vstrPassword, i, 1)) * 7 + i), 4), 0)
            intSum1 = DataInt(Right(IIfStr(vblnAddSpace, " ", "") + DataStr(intSum1), 4), 0)
            strPasswordStep6 = strPasswordStep6 & DataStr(intSum1)
        Next
        'Da das Kodieren sonst nur in sehr seltenen Fällen rückgängig gemacht werden kann,
        'wird der Code verdoppelt (als externes Feststell-Utility):
        strPasswordStep7 = Left(strPasswordStep6 & strPasswordStep6, 5 * (Int(Len(strPasswordStep6) / 5) + 1))

        'Teil 2: Paarweise Zahlen addieren und multiplizieren
        strPasswordStep6 = ""
        intSum1 = 0
        ' Walks the 5-digit groups from last to first, keeping a running sum cut to five
        ' characters. From the digits d1 to d5 of that window it appends (d3 + 10·d5 + 100·d1) ×
        ' (d4 + 10·d2), where 10 comes from mintM_LOAD_LAST.
        For i = CInt(Len(strPasswordStep7) / 5) To 1 Step -1
            intSum1 = intSum1 + DataInt(Mid(strPasswordStep7, 5 * (i - 1) + 1, 5), 0)

            strString1 = Right(IIfStr(vblnAddSpace, " ", "") + DataStr(intSum1), 5)
            intSum1 = DataInt(strString1, 0)

            strPasswordStep6 = strPasswordStep6 & DataStr((DataInt(Mid(strString1, 3, 1), 0) + clsUser.mintM_LOAD_LAST * DataInt(Mid(strString1, 5, 1), 0) + 100 * DataInt(Mid(strString1, 1, 1), 0)) * (DataInt(Mid(strString1, 4, 1), 0) + clsUser.mintM_LOAD_LAST * DataInt(Mid(strString1, 2, 1), 0)))
        Next i
        'fOld: nicht mehr verdoppeln

        'Auf Einer-Gruppen der Paarweise Multiplikationen
        intStart = Int((0.42) * Len(strPasswordStep6))
        intUpper = Len(strPasswordStep6)
        strPasswordStep7 = Mid(strPasswordStep6 & strPasswordStep6, intStart, intUpper)
        Dim intLenTmp As Integer = 3
        Dim intLen As Integer = intLenTmp
        strPasswordStep7 = Left(strPasswordStep7 & strPasswordStep7, intLen * (Int(Len(strPasswordStep7) / intLen) + 1))
        strPasswordStep6 = ""
        For i = 1 To CInt(Len(strPasswordStep7) / intLen)
            strString1 = Mid(strPasswordStep7, intLen * (i - 1) + 1, intLen)
            ' Each 3-digit group is split into quotient and remainder by 31, and each part picks a
            ' 1-based character from the code table. Example: "500" gives 16 and 4, so table
            ' characters 17 and 5.
            intLen1 = Int(DataDbl(strString1, 0) / 31)
            intLen2 = DataInt(strString1, 0) - 31 * intLen1
            strPasswordStep6 = strPasswordStep6 & Mid(strCODE_TABLE, intLen1 + 1, 1) & Mid(strCODE_TABLE, intLen2 + 1, 1)
        Next i

        CryptPasswordVT2 = strPasswordStep6
    End Function

    ''' <summary>
    ''' The comparison ignores case. When a profile has only the legacy hash and the password
    ''' matches either flag variant, the VT3 form is created in memory, so the next save stores it.
    ''' </summary>
    Friend Function PasswordMatch(ByVal vstrPassword As String) As Boolean
        'Prüft, ob vstrPassword mit dem Passwort des Anwenders übereinstimmt.
        'Returns: False, wenn das Passwort nicht übereinstimmt oder
        '               der Anwender kein Passwort besitzt.
        '         True, wenn das Passwort mit dem Kennwort übereinstimmt.

        Dim strPasswordVT3 As String

        If mstrCodedPassword_VT3 <> "" Then
            'Ab Version 3
            strPasswordVT3 = clsCrypt.DeCrypt(clsCrypt.menuType.UserPassword, mstrCodedPassword_VT3)
            ' An empty decoded password never matches, even against empty input.
            Return Not (strPasswordVT3 = "") And (LCase(strPasswordVT3) = LCase(vstrPassword))
        Else
            'Bis Version 2.3
            If mstrCodedPassword_VT2 <> "" Then
                If mstrCodedPassword_VT2 = CryptPasswordVT2(LCase(vstrPassword), False) Or mstrCodedPassword_VT2 = CryptPasswordVT2(LCase(vstrPassword), True) Then
                    mstrCodedPassword_VT3 = clsCrypt.Crypt(clsCrypt.menuType.UserPassword, vstrPassword)
                    Return True
                Else
                    Return False
                End If
            Else
                ' A user with no stored password is accepted only with empty input.
                Return (vstrPassword = "")
            End If
        End If
    End Function

    ''' <summary>
    ''' Stores both the legacy hash of the lower-cased password and the VT3 encoding, or clears both
    ''' for an empty password.
    ''' </summary>
    Friend Sub PasswordSet(ByVal vstrPassword As String)
        If String.IsNullOrEmpty(vstrPassword) Then
            mstrCodedPassword_VT2 = ""
            mstrCodedPassword_VT3 = ""
        Else
            mstrCodedPassword_VT2 = CryptPasswordVT2(LCase(vstrPassword), True)
            mstrCodedPassword_VT3 = clsCrypt.Crypt(clsCrypt.menuType.UserPassword, vstrPassword)
        End If
    End Sub

    Friend Function PasswordExists() As Boolean
        If Not String.IsNullOrEmpty(mstrCodedPassword_VT3) Then Return True
        If Not String.IsNullOrEmpty(mstrCodedPassword_VT2) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Accepts a legacy check string made with either setting of the space flag, since
    ''' CheckStringVT2 and CheckStringVT3a differ only there.
    ''' </summary>
    Private Function CheckStringMatchVT2(ByVal vstrUCS As String) As Boolean
        Return (vstrUCS = CheckStringVT2() Or vstrUCS = CheckStringVT3a())
    End Function

    ''' <summary>
    ''' Decodes the stored string and compares it with the current counters. Any change to those
    ''' counters after saving makes the check fail.
    ''' </summary>
    Private Function CheckStringMatchVT3b(ByVal vstrUCS As String) As Boolean
        Dim strReverse As String = clsCrypt.DeCrypt(clsCrypt.menuType.UserCheckString, vstrUCS)

        Return strReverse = CheckStringUncoded()
    End Function

    ''' <summary>
    ''' Joins session count, overall statistics and edit counters without separators. Example:
    ''' sessions 3, units 12 and zeros elsewhere give "312" followed by seven zeros.
    ''' </summary>
    Private Function CheckStringUncoded() As String
        Dim strUnCoded As New StringBuilder

        strUnCoded.Append(DataStr(mintSession))
        strUnCoded.Append(DataStr(mStatOfMode(0).mintUnit))
        strUnCoded.Append(DataStr(mStatOfMode(0).mintTime))
        strUnCoded.Append(DataStr(mStatOfMode(0).mintUnitVoc))
        strUnCoded.Append(DataStr(mStatOfMode(0).mintValue))
        strUnCoded.Append(DataStr(mStatOfMode(0).mintPoints))
        strUnCoded.Append(DataStr(mintVocLearn))
        strUnCoded.Append(DataStr(mintEditVoc))
        strUnCoded.Append(DataStr(mintEditPoints))

        Return strUnCoded.ToString
    End Function

    Private Function CheckStringVT2() As String
        'Gibt einen String zurück, der als Prüfmechanismus benutzt wird.
        CheckStringVT2 = CryptPasswordVT2(CheckStringUncoded(), True)
    End Function

    Private Function CheckStringVT3a() As String
        CheckStringVT3a = CryptPasswordVT2(CheckStringUncoded(), False)
    End Function

    ''' <summary>
    ''' Encoded with clsCrypt. Save writes this value, and CheckStringMatchVT3b decodes it on load.
    ''' </summary>
    Private Function CheckStringVT3b() As String
        Return clsCrypt.Crypt(clsCrypt.menuType.UserCheckString, CheckStringUncoded)
    End Function

    ''' <summary>
    ''' These fixed names all live in the temp folder, so KillTempFiles removes them with the rest
    ''' of that folder's files.
    ''' </summary>
    Friend Function MergeTempPathFile() As String
        MergeTempPathFile = PathAndFile(mstrPathDataTmp, "Merge.tmp")
    End Function

    Friend Function RecNoisePathFile() As String
        RecNoisePathFile = PathAndFile(mstrPathDataTmp, "RecNoise.wav")
    End Function
    Friend Function RecRawPathFile() As String
        RecRawPathFile = PathAndFile(mstrPathDataTmp, "RecRaw.wav")
    End Function
    Friend Function RecNormPathFile() As String
        RecNormPathFile = PathAndFile(mstrPathDataTmp, "RecNorm.wav")
    End Function
    Friend Function RecHapiPathFile() As String
        RecHapiPathFile = PathAndFile(mstrPathDataTmp, "RecHapi.wav")
    End Function

    ''' <summary>
    ''' Report path in the personal documents folder. With the flag set, a date from ReverseDate is
    ''' added to the name so that reports from different days do not collide.
    ''' </summary>
    Friend Function HapiTestPathFile(ByVal vblnIncludeDate As Boolean) As String
        Dim strFile As String = Ty("Spracherkenner-Testbericht§08019§")
        If vblnIncludeDate Then
            strFile = strFile & " " & ReverseDate(Now, True, False, False)
        End If
        Return PathAndFile(Environment.GetFolderPath(Environment.SpecialFolder.Personal), WithSuffix(strFile, ".txt"))
    End Function

    ''' <summary>
    ''' Single-character location codes at the front of recent-file entries. LoadLastGet parses them
    ''' back by comparing with the same function.
    ''' </summary>
    Private Function LoadLastPrefix(ByVal veintLocation As clsFile.menuLocation) As String
        Select Case veintLocation
            Case clsFile.menuLocation.Installed
                LoadLastPrefix = "0"
            Case clsFile.menuLocation.Common
                LoadLastPrefix = "2"
            Case clsFile.menuLocation.Personal
                LoadLastPrefix = "1"
            Case Else
                Call UnexpectedCase("")
                LoadLastPrefix = ""
        End Select
    End Function

    ''' <summary>
    ''' Moves or inserts a file at position 1. If the entry is found at position k, slots 1 to k-1
    ''' shift down by one. If it is not found, the search stops at the last slot and that entry is
    ''' dropped. Example: adding C to A,B,C gives C,A,B.
    ''' </summary>
    Friend Sub LoadLastAdd(ByVal veintLocation As clsFile.menuLocation, ByVal vstrIFolder As String, ByVal vstrIFileWithoutSuffix As String) 'stellt eine Vok.datei 'nach oben' in der Liste von zuletzt geöffneten Dateien
        Dim strLoadLast As String
        Dim strLoadLastNew As String
        Dim intLoadLast As Integer
        Dim intLoadLastI As Integer

        If vstrIFileWithoutSuffix = "" Then Exit Sub
        strLoadLastNew = LoadLastPrefix(veintLocation) & "$" & vstrIFolder & "$" & WithSuffixVTCur(vstrIFileWithoutSuffix)

        If mstrLoadLast(1) = strLoadLastNew Then
            'Zuletzt geladene Datei bleibt oben
        Else
            'An 1. Stelle einsortieren
            intLoadLast = 1
            Do
                intLoadLast = intLoadLast + 1
                strLoadLast = mstrLoadLast(intLoadLast)
            Loop Until strLoadLast = strLoadLastNew Or intLoadLast = (clsUser.mintM_LOAD_LAST)
            For intLoadLastI = (intLoadLast - 1) To 1 Step -1
                mstrLoadLast(intLoadLastI + 1) = mstrLoadLast(intLoadLastI)
            Next intLoadLastI
            mstrLoadLast(1) = strLoadLastNew

            Call LoadLastToMenu()
        End If
    End Sub
    ''' <summary>
    ''' Removes every entry matching the file under either the legacy or the current suffix,
    ''' ignoring case. Later entries move up and the last slot is cleared, then the menu is rebuilt.
    ''' </summary>
    Friend Sub LoadLastDel(ByVal veintLocation As clsFile.menuLocation, ByVal vstrIFolder As String, ByVal vstrIFile As String)
        'Löscht eine Vok.Datei aus der Liste von zuletzt geöffneten Dateien
        Dim intNewI As Integer
        Dim intI As Integer
        Dim strLoadLastOld As String
        Dim strLoadLastNew As String

        'Alte Suffix-Version
        strLoadLastOld = UCase(LoadLastPrefix(veintLocation) & "$" & vstrIFolder & "$" & WithSuffix(vstrIFile, gstrSUFFIX_VT(genuVersion.V2)))

        'Neue Suffix-Version
        strLoadLastNew = UCase(LoadLastPrefix(veintLocation) & "$" & vstrIFolder & "$" & WithSuffixVTCur(vstrIFile))
        If strLoadLastOld = "" And strLoadLastNew = "" Then Exit Sub
        intI = 1
        Do
            If UCase(mstrLoadLast(intI)) = strLoadLastOld Or UCase(mstrLoadLast(intI)) = strLoadLastNew Then
                If intI < clsUser.mintM_LOAD_LAST Then
                    For intNewI = intI To (clsUser.mintM_LOAD_LAST - 1)
                        mstrLoadLast(intNewI) = mstrLoadLast(intNewI + 1)
                    Next intNewI
                End If
                mstrLoadLast(clsUser.mintM_LOAD_LAST) = ""
            End If
            intI = intI + 1
        Loop Until intI > clsUser.mintM_LOAD_LAST

        Call LoadLastToMenu()
    End Sub

    ''' <summary>
    ''' Splits entry vintILoadLast at the two "$" signs into location, folder and file. An
    ''' out-of-range index, an empty slot or a malformed entry leaves the Installed, empty-folder
    ''' and empty-file defaults.
    ''' </summary>
    Friend Sub LoadLastGet(ByVal vintILoadLast As Integer, ByRef reintLocation As clsFile.menuLocation, ByRef rstrIFolder As String, ByRef rstrIFile As String)
        'Holt aus der Listen von zuletzt geöffneten Dateien den Eintrag Nr. intILoadLast
        Dim intI As Integer
        Dim strLoadLast As String
        Dim strLoadLastPrefix As String

        reintLocation = clsFile.menuLocation.Installed
        rstrIFolder = ""
        rstrIFile = ""
        If vintILoadLast < 1 Or vintILoadLast > clsUser.mintM_LOAD_LAST Then Exit Sub
        strLoadLast = mstrLoadLast(vintILoadLast)
        If Not String.IsNullOrEmpty(strLoadLast) Then
            intI = InStr(strLoadLast, "$")
            If intI > 0 Then
                strLoadLastPrefix = Left(strLoadLast, intI - 1)
                If strLoadLastPrefix = LoadLastPrefix(clsFile.menuLocation.Installed) Then
                    reintLocation = clsFile.menuLocation.Installed
                ElseIf strLoadLastPrefix = LoadLastPrefix(clsFile.menuLocation.Common) Then
                    reintLocation = clsFile.menuLocation.Common
                ElseIf strLoadLastPrefix = LoadLastPrefix(clsFile.menuLocation.Personal) Then
                    reintLocation = clsFile.menuLocation.Personal
                Else
                    Call UnexpectedCase("")
                End If
                strLoadLast = Mid(strLoadLast, intI + Len("$"))
                intI = InStr(strLoadLast, "$")
                If intI > 0 Then
                    rstrIFolder = Left(strLoadLast, intI - 1)
                    rstrIFile = Mid(strLoadLast, intI + Len("$"))
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the recent-file menu from the list. Slots with a file become visible items, the
    ''' others are hidden, and the separator shows only if at least one item is visible.
    ''' </summary>
    Friend Sub LoadLastToMenu()
        Dim blnVisible As Boolean
        Dim blnVisibleFound As Boolean
        Dim eintLocation As clsFile.menuLocation
        Dim strIFileWithoutSuffix As String
        Dim strIFolder As String
        Dim strMnuTt As String
        Dim intLoadLast As Integer

        'Vok.-Dateien, die zuletzt geöffnet worden sind, anzeigen-----
        strIFileWithoutSuffix = ""
        strIFolder = ""
        blnVisibleFound = False
        For intLoadLast = 1 To clsUser.mintM_LOAD_LAST
            blnVisible = False
            Call LoadLastGet(intLoadLast, eintLocation, strIFolder, strIFileWithoutSuffix)
            strIFileWithoutSuffix = NoSuffixVTCur(strIFileWithoutSuffix)
            If strIFileWithoutSuffix <> "" Then
                strIFileWithoutSuffix = clsFile.Prefix(eintLocation) & strIFileWithoutSuffix
                If intLoadLast <= clsUser.mintM_LOAD_LAST Then
                    ' Gives items 1 to 10 the accelerators &1 … &9 and &0, because item 10 takes
                    ' character 10 of "1234567890".
                    strMnuTt = "&" & Mid("1234567890", intLoadLast, 1) & " "
                Else
                    strMnuTt = ""
                End If
                gfrmFrame.mmuLoadLast(intLoadLast).Text = strMnuTt & strIFolder & ": " & strIFileWithoutSuffix
                blnVisible = True
                blnVisibleFound = True
            End If
            gfrmFrame.mmuLoadLast(intLoadLast).Visible = blnVisible
        Next intLoadLast
        gfrmFrame.mmuSepLoadLast.Visible = blnVisibleFound
    End Sub

    ''' <summary>
    ''' Called when the active help topic changes. The time since the last call is credited to the
    ''' previous topic in hundredths of a second, capped at 10800 seconds. Example: 90.5 s adds
    ''' 9050. The static state belongs to this user object, so the first call only starts timing.
    ''' </summary>
    Friend Sub FuncUseEvent(ByVal vintNewHelpTopic As Integer)
        'Zählt Nutzungsdauer und -anzahl der zuletzt aktiven Funktion
        Static sdtmLastTopicStart As Date
        Static sintLastTopic As Integer
        Dim dblSeconds As Double
        Dim intAddTime As Integer

        If sintLastTopic > 0 And sintLastTopic <= 169 Then
            dblSeconds = MinMaxDbl(Now.Subtract(sdtmLastTopicStart).TotalSeconds, 0, 10800)
            intAddTime = CInt(100 * dblSeconds)
            ' Adding stops at 2,000,000,000. One addition is at most 1,080,000, so the value stays
            ' below Integer.MaxValue.
            If mintFuncUseTime(sintLastTopic) < 2000000000 Then
                mintFuncUseTime(sintLastTopic) += intAddTime
            End If
            If mdtmFuncUseFirst(sintLastTopic) = DtmMinValue() Then
                mdtmFuncUseFirst(sintLastTopic) = Now
            End If
            ' Calls with the same topic again only add time. The use count rises only when the
            ' topic changes.
            If sintLastTopic <> vintNewHelpTopic AndAlso mintFuncUseCount(sintLastTopic) < Integer.MaxValue Then
                mintFuncUseCount(sintLastTopic) += 1
            End If
        End If
        sintLastTopic = vintNewHelpTopic
        sdtmLastTopicStart = Now
    End Sub

    ''' <summary>
    ''' Deletes the files at the top level of the temp folder. It does nothing unless a shortcut is
    ''' set and the folder lies under the system temp directory or the user root, and it ignores any
    ''' errors.
    ''' </summary>
    Friend Sub KillTempFiles()
        'Löscht die Dateien im Temp-Unterverzeichnis
        'Das Unterverzeichnis selbst bleibt dabei erhalten.

        Dim strPathFile As String
        Dim astrPathFile() As String

        Const strSEARCH_PATTERN_ANY As String = "*.*"

        If String.IsNullOrEmpty(mstrPathDataTmp) Or String.IsNullOrEmpty(Shortcut) Then Exit Sub
        If StrBeginsWith(mstrPathDataTmp.ToUpper, My.Computer.FileSystem.SpecialDirectories.Temp.ToUpper, True) Then
            'ok
        ElseIf StrBeginsWith(mstrPathDataTmp.ToUpper, mInstallInfo.mstrPathUser.ToUpper, True) Then
            'ok
        Else
            Exit Sub
        End If

        Try
            astrPathFile = SecureGetFiles(mstrPathDataTmp, strSEARCH_PATTERN_ANY, SearchOption.TopDirectoryOnly)
            If astrPathFile IsNot Nothing Then
                For Each strPathFile In astrPathFile
                    Call SecureKill(strPathFile)
                Next
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns a path in the training folder, creating the folder. A tutorial unit gets a fixed
    ''' name. Other units get the first free name with a numbered suffix from 1 to 1000. If all are
    ''' taken, the name with 1000 is returned even though it exists.
    ''' </summary>
    Friend Function SaveUnitFreeFile(ByVal vstrTrainFile As String, ByVal vblnThisIsTutUnit As Boolean) As String
        Dim strPathData As String
        Dim intI As Integer
        Dim strTrainFile As String

        strPathData = mstrPathTrain
        Call CreateDirTree(strPathData, False)

        If vblnThisIsTutUnit Then
            strTrainFile = WithSuffix(vstrTrainFile, gstrSUFFIX_TV(genuVersion.V5))
        Else
            intI = 0
            Do
                intI = intI + 1
                strTrainFile = WithSuffix(vstrTrainFile & "_" & DataStrDigits(intI, 3, True), gstrSUFFIX_TU(genuVersion.V5))
            Loop Until intI >= 1000 Or Not FileExists(strPathData, strTrainFile)
        End If
        SaveUnitFreeFile = PathAndFile(strPathData, strTrainFile)
    End Function

    ''' <summary>
    ''' Adds the values to every mode slot whose flag is set and to the slot of the given train
    ''' type. The train type's integer value is used directly as the mStatOfTrain index.
    ''' </summary>
    Friend Sub AddToStat(ByVal vintAddUnit As Integer, ByVal vintAddTime As Integer, ByVal vintAddUnitVoc As Integer, ByVal vintAddValue As Integer, ByVal vintAddPoints As Integer, ByVal vblnTo0 As Boolean, ByVal vblnToCont1 As Boolean, ByVal vblnToExam As Boolean, ByVal vblnToHAPI As Boolean, ByVal vblnToTut As Boolean, ByVal veintToTrainType As genuTT)
        Dim blnToMode As Boolean
        Dim intI As Integer
        Dim intT As Integer

        Select Case veintToTrainType
            ' These training types never count towards the exam statistics, whatever the caller
            ' passes.
            Case genuTT.View, genuTT.Super, genuTT.Memo, genuTT.Search, genuTT.Cross
                vblnToExam = False
        End Select

        'Geändert..., Erwischt..., Ausgewertet... melden
        For intI = 0 To clsUser.mintM_MODE
            Select Case intI
                Case 0
                    blnToMode = vblnTo0
                Case 1
                    blnToMode = vblnToCont1
                Case 2
                    blnToMode = vblnToExam
                Case 3
                    blnToMode = vblnToHAPI
                Case 4
                    blnToMode = vblnToTut
                Case Else
                    Call UnexpectedCase("")
                    blnToMode = False
            End Select
            If blnToMode Then
                mStatOfMode(intI).AddToStat(vintAddUnit, vintAddTime, vintAddUnitVoc, vintAddValue, vintAddPoints)
            End If
        Next intI

        'Training-Statistik aktuallisieren
        'Wenn nicht None:
        If veintToTrainType <> genuTT.None Then
            intT = CType(veintToTrainType, Integer)
            mStatOfTrain(intT).AddToStat(vintAddUnit, vintAddTime, vintAddUnitVoc, vintAddValue, vintAddPoints)
        End If
    End Sub

    ''' <summary>
    ''' Tests whether the path starts with the user's vocabulary folder, ignoring case. Because that
    ''' folder ends with DirSep, a sibling folder with a longer name does not match.
    ''' </summary>
    Friend Function PathIsPrivate(ByVal vstrIPath As String) As Boolean
        Dim blnPathIsPrivate As Boolean

        blnPathIsPrivate = (UCase(Left(vstrIPath, Len(mstrPathVoc))) = UCase(mstrPathVoc))
        PathIsPrivate = blnPathIsPrivate
    End Function
    ''' <summary>
    ''' Records the session count at login, fills the recent-file menu, loads the user's media
    ''' collections, stamps the login time and asks each export kind to load its standard settings.
    ''' </summary>
    Friend Sub Login(ByVal vNotify As clsNotify)
        mintSessionAtLogin = mintSession
        Call LoadLastToMenu()
        Call gInstallInfo.LoadMediaCollsUser(Me)

        mdtmLastLogin = Now

        With vNotify
            .PrintCard_mblnLoadStandard = True
            .PrintList_mblnLoadStandard = True
            .TextFile_mblnLoadStandardTx = True
            .SmartAudio_mblnLoadStandard = True
            .SmartMobile_mblnLoadStandard = True
            .PrintCross_mblnLoadStandardCross = True
            .PrintCross_mblnLoadStandardSearch = True
            .PrintDoc_mblnLoadStandard = True
            .ExportDB_mblnLoadStandard = True
            .CompileMedia_mblnLoadStandard = True
            .ExportSwap_mblnLoadStandard = True
        End With
    End Sub

    ''' <summary>
    ''' Returns the next unused temp file name of the form Temp- plus an 8-digit counter value plus
    ''' the suffix. The counter is not reset, so names are not reused while the object lives.
    ''' </summary>
    Friend Function NewTempPathFile(ByVal vstrSuffixWithDot As String) As String
        Dim strPathFile As String

        Do
            mintTempFileNum = mintTempFileNum + 1
            strPathFile = PathAndFile(mstrPathDataTmp, "Temp" & "-" & DataStrDigits(mintTempFileNum, 8, True) & vstrSuffixWithDot)
        Loop While FileExists(strPathFile)

        NewTempPathFile = strPathFile
    End Function

    ''' <summary>
    ''' Maps a folder kind to the path computed by CalcPaths. The dictionary and merge kinds have no
    ''' per-user folder and give an empty string.
    ''' </summary>
    Friend Function Path(ByVal veintFolder As clsFile.menuFolder) As String
        Select Case veintFolder
            Case clsFile.menuFolder.Main : Path = mstrPathMain
            Case clsFile.menuFolder.Data : Path = mstrPathData
            Case clsFile.menuFolder.Data_Cfg : Path = mstrPathDataCfg
            Case clsFile.menuFolder.Data_Def : Path = mstrPathDataDef
            Case clsFile.menuFolder.Data_Hapi : Path = mstrPathDataHapi
            Case clsFile.menuFolder.Data_Idx : Path = mstrPathDataIdx
            Case clsFile.menuFolder.Data_Mid : Path = mstrPathDataMid
            Case clsFile.menuFolder.Data_Pic : Path = mstrPathDataPic
            Case clsFile.menuFolder.Data_Set : Path = mstrPathDataSet
            Case clsFile.menuFolder.Data_Sty : Path = mstrPathDataSty
            Case clsFile.menuFolder.Data_Temp : Path = mstrPathDataTmp
            Case clsFile.menuFolder.Data_Wav : Path = mstrPathDataWav
            Case clsFile.menuFolder.Media : Path = mstrPathMedia
            Case clsFile.menuFolder.Train : Path = mstrPathTrain
            Case clsFile.menuFolder.Voc : Path = mstrPathVoc

            Case clsFile.menuFolder.Data_Dic, clsFile.menuFolder.Data_Mrg
                Path = ""

            Case Else
                Call UnexpectedCase("")
                Path = ""
        End Select
    End Function

    Friend Function PathVoc(ByVal vstrLanguage As String) As String
        PathVoc = PathAndPath(mstrPathVoc, vstrLanguage) & DirSep
    End Function

    ''' <summary>
    ''' Replaces any results in memory with the contents of the user's results file, or a new
    ''' collection if that file does not exist, as LoadOrCreate handles it.
    ''' </summary>
    Friend Sub LoadTrainResults()
        mTrainResults = New clsHashItems(Of clsTrainResult)
        Call mTrainResults.LoadOrCreate(genuVersion.V5, gInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Results, Me, True).PathFile)
    End Sub

    ''' <summary>
    ''' Returns -1 if nothing was loaded, and otherwise the result of saving to the user's results
    ''' file.
    ''' </summary>
    Friend Function SaveTrainResults() As Integer
        If mTrainResults Is Nothing Then Return -1
        Dim fil As clsFile = mInstallInfo.File(clsFile.menuLocation.Personal, clsFile.menuType.Results, Me, True)
        Return mTrainResults.Save(fil.PathFile)
    End Function

    ''' <summary>
    ''' Creates the temp folder the first time it is needed, so callers can write into the returned
    ''' path at once.
    ''' </summary>
    Friend ReadOnly Property TempPath() As String
        Get
            If Not PathExists(mstrPathDataTmp) Then
                CreateDirTree(mstrPathDataTmp, False)
            End If
            Return mstrPathDataTmp
        End Get
    End Property

    ''' <summary>
    ''' Suggests the next user level at fixed session counts: 5 and 10 from L0, 10 and 20 from L1,
    ''' 25 from L2. Each step requires that a higher level is allowed and that enough sessions have
    ''' passed since the last hint. Example at L0: last hint at 5, session 10 shows the hint,
    ''' session 7 does not.
    ''' </summary>
    Friend Sub SuggestHigherUserLevel(ByVal vWinOpt As clsWinOpt)

        Dim strMsg As String = Tx(Ty("Sie haben jetzt ~1-mal mit dem+V+trainer trainiert.§01518§"), CultStr(mintSession))
        Dim strTitle As String

        strMsg = strMsg & " "

        Select Case meintProgramLevel

            Case clsShow.menuLevel.L0
                If (mintSession < 5 Or vWinOpt.mintUserLevelHintShown >= 5) And (mintSession < 10 Or vWinOpt.mintUserLevelHintShown >= 10) Then Exit Sub
                If Not gAccess.UserLevel_Allow(clsShow.menuLevel.L1) Or mintSession < vWinOpt.mintUserLevelHintShown + 5 Then Exit Sub
                strMsg = strMsg & Ty("Wenn Sie sich mit den Grundfunktionen des Programms vertraut gemacht haben, ist es empfehlenswert, nun vom 'Basis-Modus' auf den 'Einsteigermodus' umzuschalten, damit Sie weitere Funktionen nutzen können.§08455§") & " "
                strMsg = strMsg & Ty("Mit Hilfe des 3-Stufen-Symbols unten rechts in der Symbolleiste können Sie den Anwendermodus jederzeit ändern.§08456§")
                strMsg = strMsg & vbNewLine & vbNewLine & Ty("Möchten Sie jetzt in den 'Einsteigermodus' wechseln?§08457§")
                strTitle = Ty("Empfehlung: Einsteigermodus§08458§")

            Case clsShow.menuLevel.L1
                If (mintSession < 10 Or vWinOpt.mintUserLevelHintShown >= 10) And (mintSession < 20 Or vWinOpt.mintUserLevelHintShown >= 20) Then Exit Sub
                If Not gAccess.UserLevel_Allow(clsShow.menuLevel.L2) Or mintSession < vWinOpt.mintUserLevelHintShown + 10 Then Exit Sub
                strMsg = strMsg & Ty("Wenn Sie sich mit den Grundfunktionen des Programms vertraut gemacht haben, ist es empfehlenswert, nun vom 'Einsteigermodus' auf den 'Normalmodus' umzuschalten, damit Sie weitere Funktionen nutzen können.§07444§") & " "
                strMsg = strMsg & Ty("Mit Hilfe des 3-Stufen-Symbols unten rechts in der Symbolleiste können Sie den Anwendermodus jederzeit ändern.§07445§")
                strMsg = strMsg & vbNewLine & vbNewLine & Ty("Möchten Sie jetzt in den 'Normalmodus' wechseln?§01521§")
                strTitle = Ty("Empfehlung: Normalmodus§01522§")

            Case clsShow.menuLevel.L2
                If mintSession < 25 Or vWinOpt.mintUserLevelHintShown >= 25 Then Exit Sub
                If Not gAccess.UserLevel_Allow(clsShow.menuLevel.L3) Or mintSession < vWinOpt.mintUserLevelHintShown + 10 Then Exit Sub
                strMsg = strMsg & Ty("Wenn Sie noch weitere Funktionen des Programms nutzen möchten, können Sie vom 'Normalmodus' in den 'Expertenmodus' umschalten.§07446§") & " "
                strMsg = strMsg & Ty("Mit Hilfe des 3-Stufen-Symbols unten rechts in der Symbolleiste können Sie den Anwendermodus jederzeit ändern.§07447§")
                strMsg = strMsg & vbNewLine & vbNewLine & Ty("Möchten Sie jetzt in den 'Expertenmodus' wechseln?§01526§")
                strTitle = Ty("Vorschlag: Expertenmodus§01527§")

            Case clsShow.menuLevel.L3
                Exit Sub

            Case Else
                Call UnexpectedCase("")
                Exit Sub
        End Select

        ' Only Yes changes the level, through the toolbar handler. Every shown hint records the
        ' session and saves the user, whatever the answer.
        If MsgBoxNormal(strMsg, MsgBoxStyle.YesNoCancel, strTitle) = MsgBoxResult.Yes Then Call gfrmFrame.cmdUserLevel_Click(gfrmFrame.cmdUserLevel, New EventArgs)

        vWinOpt.mintUserLevelHintShown = mintSession
        Call SaveUser(Me)
    End Sub

    ''' <summary>
    ''' Grows the 1-based array by one slot. No check is made for an existing account with the same
    ''' base URL.
    ''' </summary>
    Friend Sub AddWikiAccount(ByVal vNewAccount As clsWikiAccount)
        mintNWikiAccount = mintNWikiAccount + 1

        ReDim Preserve mWikiAccount(mintNWikiAccount)
        mWikiAccount(mintNWikiAccount) = vNewAccount
    End Sub

    Friend Function WikiAccount(ByVal vWikiRef As clsWikiRef) As clsWikiAccount
        Return WikiAccount(vWikiRef.mstrBaseURL)
    End Function

    ''' <summary>
    ''' Returns the first account whose Matches accepts the base URL, or Nothing when there is none.
    ''' </summary>
    Friend Function WikiAccount(ByVal vstrBaseURL As String) As clsWikiAccount
        Dim intAcc As Integer
        Dim Account As clsWikiAccount

        If mintNWikiAccount = 0 Or mWikiAccount Is Nothing Then Return Nothing

        Account = Nothing
        For intAcc = 1 To mintNWikiAccount
            If mWikiAccount(intAcc).Matches(vstrBaseURL) Then
                Account = mWikiAccount(intAcc)
                Exit For
            End If
        Next

        Return Account
    End Function

End Class
