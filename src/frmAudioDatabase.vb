''' <summary>
''' A form for importing audio into the audio database. The user picks a language, an optional
''' region and add-on, speaker details and metadata, checks collection files found in a
''' language-specific source folder, and the audio those collections reference is added to the
''' language's audio table under the database path. CallShow must run before each showing: it stores
''' the caller's location, language, publisher flag and database path, derives the source and temp
''' folders, fills the list and combos, and then shows the form. cmdStart_Click and
''' cmdConvertAll_Click both take two passes: the first only counts entries for the progress bar,
''' the second adds them to a clsZAudioTable. Each saves that table every mintBACKUP_RATE additions
''' and once more at the end. SetSpeaker rebuilds the speaker choices whenever the language, region,
''' add-on or year changes, so the shared fields from CallShow must be set before it runs.
''' </summary>
Friend Class frmAudioDatabase
    Inherits System.Windows.Forms.Form
    '************************************************************************************************
    ' Sub-modul von frmAudioMain. Wird ausschließlich aus frmAudioMain aufgerufen und gesteuert.
    ' Enthält die Steuerung zur Übertragung aller wav-Dateien von einem Ausgangsordner in die 
    ' Audio-Datenbankordner (d.h. in Data_mp3-Unterordner).
    '************************************************************************************************

    Private Const meintForm As genuForm = genuForm.AudioDatabase    'Formularzuordnung 

    ''' <summary>
    ''' Passed to the overridden Size and ClientSize setters so they know whether construction has
    ''' finished; New first sets it to EarlyInitializeDone's result and forces it to True only as
    ''' its last step.
    ''' </summary>
    Private mblnInitializeDone As Boolean 'Ist .Initialize komplett durchgelaufen? 
    ''' <summary>
    ''' After every 1000th added file, counted by the status object's mintWavCount, both import
    ''' routines save the table in between. Counts of 1000 and 2000 trigger a save, a count of 1500
    ''' does not.
    ''' </summary>
    Private Const mintBACKUP_RATE As Integer = 1000 'Nach x erfolgten Übertragungen Sicherung von Tabelle und XML 
    ''' <summary>
    ''' Set in CallShow from one of the two constants below, depending on mblnCall_WELRONOR, and
    ''' passed to Step123 as the software text for every imported file.
    ''' </summary>
    Private mstrWAV_INFO_SOFTWARE As String   'Verweis auf das Programm, mit dem die Infos aufgenommen wurden
    Private Const mstrWAV_INFO_SOFTWARE_WELRONOR As String = "Wellerel Vokabeltrainer und Wortschatztrainer"
    Private Const mstrWAV_INFO_SOFTWARE_THEO As String = "Vokabeltrainer Hebräisch - Griechisch - Lateinisch"
    Private Const mstrWAV_INFO_COPYRIGHT_PREF_WELRONOR As String = "(c) ~1 Wellerel KG, Berlin und München" 'Präfix
    Private Const mstrWAV_INFO_COPYRIGHT_PREF_THEO As String = "(c) ~1 Max Mustermann, Musterstadt" 'Präfix
    ''' <summary>
    ''' Used together with mCall_Language to ask frmAudioMain.PathOfLang for the folder that holds
    ''' the source collections.
    ''' </summary>
    Private meintCall_Location As clsFile.menuLocation 'Übergabe per CallShow: USER oder SAMPLE
    'Übergabe per CallShow: 
    Private mCall_Language As clsLanguage
    ''' <summary>
    ''' Root of the target database. cmdStart_Click creates the directory tree before opening the
    ''' table, and cmdConvertAll_Click writes its destination tables here.
    ''' </summary>
    Private mstrCall_DatabasePath As String  'Übergeordneter Pfad zur Datenbank.
    Private mblnCall_WELRONOR As Boolean            'TRUE für WELRONOR, FALSE für THEO
    ''' <summary>
    ''' The list only holds bare file names; cmdStart_Click rebuilds full paths by joining them with
    ''' this folder, so the two must stay in step.
    ''' </summary>
    Private mstrSourcePath As String          'Aus Location abgeleiteter Ausgangspfad .wav-Dateien
    ''' <summary>
    ''' GetMed extracts media into this folder. cmdStart_Click deletes any file it finds there once
    ''' that file has been handled.
    ''' </summary>
    Private mstrTempPath As String            'Temporärer Pfad für Konvertierungen
    ''' <summary>
    ''' Created in New and loaded with SetPrefs there; Friend access lets other code of the program
    ''' reach it.
    ''' </summary>
    Friend mOpt As clsWavConvertOpt
    ''' <summary>
    ''' Draws on picProgress; both import routines set it as a percentage of the total counted in
    ''' their first pass.
    ''' </summary>
    Private mProgress As clsProgress

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügt alle Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        clsMonoProblem.InitializeComponent2(Me)
        ' Takes EarlyInitializeDone's value during the rest of setup, so size changes made by the
        ' text and colour routines below see that state instead of True.
        mblnInitializeDone = EarlyInitializeDone() 'Globale Vorarbeiten laufen an

        'Initialize: Texte, Fonts, positions
        mProgress = New clsProgress(picProgress, True, ToolTip1, gColors(clsColors.menuType.SystemControlText), True, False)

        'Einmalig, abhängig von Users Arbeitssprache:
        Ty(Me, ToolTip1, genuForm.AudioDatabase, Ty("Vertonungen in Datenbank aufnehmen§06966§"), clsUserInterface.menuResolveMode.FirstTime)
        ' Colours are applied once here, after the texts, with the FirstTime resolve mode.
        gColors.NewColors(Me, genuForm.AudioDatabase, clsColors.menuResolveMode.FirstTime)

        'Sprachen füllen:
        cboLang.Items.Clear()
        ' Fills cboLang with language items shown in the current display language.
        ' lstSourceColls_ItemCheck later casts these items to clsISOLangCboItem, so the combo must
        ' hold only that type.
        gLangInfos.LangNamesToCbo(cboLang, clsLangInfo.menuDisplayLang.Current, False, False, False, Nothing, Nothing)
        ' Starting with no language selected makes CurISOLang return Nothing until CallShow or the
        ' user picks one.
        SetCbo(cboLang, -1)
        
        'Pro Sprache einmal neu füllen:
        cboRegion.Items.Clear()

        ' Options object built once per form instance, not on every CallShow.
        mOpt = New clsWavConvertOpt
        mOpt.SetPrefs()

        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Entry point from the main form, needed before every showing. All parameters are stored
    ''' first, because the later steps, SetSpeaker included, read these fields.
    ''' </summary>
    Friend Sub CallShow(ByVal veintLocation As clsFile.menuLocation, _
                        ByVal vLanguage As clsLanguage, _
                        ByVal vUser As clsUser, _
                        ByVal vblnForWELRONOR As Boolean, _
                        ByVal vstrDatabasePath As String)
        'Aufruf vom Haupt-Formular. In sein Verzeichnis Daten_wav wird eingelesen

        meintCall_Location = veintLocation
        ' Also drives the file-name pattern below and the language preselected in cboLang.
        mCall_Language = vLanguage
        mblnCall_WELRONOR = vblnForWELRONOR
        mstrCall_DatabasePath = vstrDatabasePath

        ' The source folder follows from the caller's location and language, so a different
        ' language on a later call lists a different folder.
        mstrSourcePath = frmAudioMain.PathOfLang(meintCall_Location, mCall_Language)
        ' Temporary folder of the given user; used as the extraction target and for the temp-file
        ' deletions in cmdStart_Click.
        mstrTempPath = vUser.Path(clsFile.menuFolder.Data_Temp)

        ' Selecting the caller's language by caption comes before the region reset and before
        ' SetSpeaker, so both work with that language.
        SetCbo(cboLang, mCall_Language.Caption, True)

        ' Region is left unselected. cmdStart_Click treats index -1 like a typed value and reads
        ' cboRegion.Text.
        SetCbo(cboRegion, -1)

        Dim strSourceFile As String
        Dim strFileName As String
        ' Only the top folder is searched, for names made of the language's PCM file base, any
        ' text, then the V5 collection suffix.
        Dim strSourceFiles() As String = SecureGetFiles(mstrSourcePath, _
                frmAudioMain.AudioPCMFileBase(mCall_Language) & "*" & _
                gstrSUFFIX_MI(genuVersion.V5), _
                IO.SearchOption.TopDirectoryOnly)


        ' The list is cleared even when the search returns Nothing, so a folder without matches
        ' shows an empty list instead of the previous language's files.
        lstSourceColls.Items.Clear()
        If Not (strSourceFiles Is Nothing) Then
            For Each strSourceFile In strSourceFiles
                ' Only the file name is shown; the folder is dropped here and restored from
                ' mstrSourcePath at import time.
                strFileName = FileOf(strSourceFile)
                lstSourceColls.Items.Add(strFileName)
            Next
        End If

        'M R Speaker
        clsZAudioTableFile.SexFillCbo(cboSex)
        'M R Add1
        With cboAdd1.Items
            ' Cleared before refilling so that repeated CallShow calls do not pile up duplicate
            ' titles.
            .Clear()
            .Add("Berlitz Phrasebook")
            .Add("Couleurs de France 3")
            .Add("GruWo")
            .Add("GruWo 2009")
            .Add("GruWo Deutsch")
            .Add("GruWo Englisch 09/2009")
            .Add("GruWo Französisch 09/2009")
            .Add("GruWo Italienisch 09/2009")
            .Add("GruWo Latein 2009")
            .Add("GruWo Spanisch 09/2009")
            .Add("Wellerel Sprachführer Englisch + Berlitz Phrasebook Englisch")
            .Add("Wellerel Sprachführer Französisch + Berlitz Phrasebook Französisch")
            .Add("Wellerel Sprachführer Italienisch + Berlitz Phrasebook Italienisch")
            .Add("Wellerel Sprachführer Spanisch + Berlitz Phrasebook Spanisch")
            .Add("Logisch! A1")
            .Add("Logisch! A2 2010")
            .Add("Verbtabellen")
        End With
        'M R Year
        txtYear.Text = CultStr(Now.Year, False)
        'M R Copyright
        txtCopyright.Text = Tx(If(mblnCall_WELRONOR, mstrWAV_INFO_COPYRIGHT_PREF_WELRONOR, mstrWAV_INFO_COPYRIGHT_PREF_THEO), CultStr(Now.Year, False))

        ' Chosen here rather than in New because the publisher flag only arrives through CallShow.
        mstrWAV_INFO_SOFTWARE = If(mblnCall_WELRONOR, mstrWAV_INFO_SOFTWARE_WELRONOR, mstrWAV_INFO_SOFTWARE_THEO)

        ' Run after language and year are set, so the speaker list and default match the prefilled
        ' values.
        SetSpeaker()
        ' Applies the stored window options; cmdCancel_Click writes them back through OptionsGet.
        OptionsSet()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.AudioDatabase)
    End Sub

    ''' <summary>
    ''' Shadows the base Size so SetAutoScaleModeOfSize runs before the new size is applied; the
    ''' order matters because the base assignment triggers layout.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.AudioDatabase, False)
            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Size, but for the client area.
    ''' </summary>
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.AudioDatabase, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Activation goes through the shared BTFActivated handler with this form's identifier.
        BTFActivated(Me, genuForm.AudioDatabase)
    End Sub

    ''' <summary>
    ''' Runs once when the form first appears. It resets the mouse pointer, sets the help topic and
    ''' puts the focus on the source list.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        'Form_Shown ist ein Teil der Form_Activated-Prozedur:
        BTFShown(Me, genuForm.AudioDatabase)
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        SecureSetFocus(lstSourceColls)
    End Sub

    ''' <summary>
    ''' The status panels are hidden and the window options are stored before the form is handed to
    ''' FormHide.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        pnlStatus.Visible = False
        pnlStat.Visible = False
        OptionsGet()
        HideForm()
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape is routed through the cancel handler so it does the same cleanup as the button;
        ' marking it handled stops further processing of the key.
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling here keeps the HelpRequested event from firing after the hint has been shown.
        e.Cancel = True 'Don't call HelpRequsted
    End Sub

    Private Sub HideForm()
        FormHide(Me, genuForm.AudioDatabase)
    End Sub

    ''' <summary>
    ''' Counterpart of OptionsGet: this copies the stored options into the form, OptionsGet copies
    ''' them back.
    ''' </summary>
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

    ''' <summary>
    ''' Imports the checked collections into the table of the selected language. It checks the input
    ''' first, makes a backup and loads the table, counts all keys for progress, then adds each
    ''' key's audio that the table does not already hold, and saves periodically and at the end.
    ''' </summary>
    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles cmdStart.Click
        Dim lngCount As Integer
        Dim strFileName As String
        Dim lngCount2 As Integer
        Dim strMusicStyle As String
        Dim strCopyright As String
        Dim intCount As Integer
        Dim strSourceFiles() As String = Nothing
        Dim intYear As Integer
        Dim strSpeaker As String
        Dim intSex As clsZAudioTableFile.menuSex
        Dim strAdd1 As String
        Dim strAdd2 As String
        Dim strAdd3 As String
        Dim blnSaveOldFolderFile As Boolean
        Dim ldbxDummy As clsAudioDatabaseStatus
        Dim strFolderFile As String
        Dim strRegion As String
        Dim objTableFile As clsZAudioTableFile
        Dim objZAudioTable As clsZAudioTable
        Dim strWavFolderFile As String
        Dim ISOLang As clsISOLang
        Dim objTempTableFile As clsZAudioTableFile
        Dim blnIsOneSong As Boolean
        Dim objTempWavFiles() As clsZAudioTableFile
        Dim objMediaColl As clsMediaColl
        Dim objMediaCollKeyRef As clsMediaCollKeyRef
        Dim objMediaCollMedRef As clsMediaCollMedRef
        Dim strEntry As String
        Dim strFolder As String
        Dim intTotalKey As Integer
        Dim intRef As Integer
        Dim blnFirstFolder As Boolean
        Dim strFileWithFolder As String

        'Langcode putzen:
        ISOLang = CurISOLang(True)

        ' Returning before EnableControls(False) leaves the form usable and the database
        ' untouched.
        If ISOLang Is Nothing Then
            MsgBoxWithProgramTitle(Ty("Bitte wählen Sie eine Sprache aus!§06967§"), MsgBoxStyle.OkOnly)
            SecureSetFocus(cboLang)
            Exit Sub
        End If

        ' Index 0 is the "(keine)" entry added in cboLang_SelectedIndexChanged and means no
        ' region; any other state, including no selection, uses the combo's text, which may be
        ' empty or typed by hand.
        If cboRegion.SelectedIndex = 0 Then    'Index 0 = kein Eintrag
            strRegion = ""
        Else
            strRegion = cboRegion.Text
        End If

        ' A non-numeric year becomes 0 and is passed to Step123 as 0.
        intYear = CultInt(Me.txtYear.Text, 0)
        strSpeaker = Me.cboSpeaker.Text
        intSex = clsZAudioTableFile.SexOfCbo(Me.cboSex)
        strCopyright = Me.txtCopyright.Text
        strAdd1 = Me.cboAdd1.Text
        strAdd2 = Me.txtAdd2.Text
        strAdd3 = Me.txtAdd3.Text
        ' Decides below whether the media's folder, relative to the collection, is stored with
        ' each entry.
        blnSaveOldFolderFile = BlnOfChk(Me.chkSaveOldFolderFile)

        intCount = 0
        ' The array grows by one per checked item. With five items and only items 1 and 3 checked,
        ' it ends with two full paths and intCount is 2.
        For lngCount = 0 To lstSourceColls.Items.Count - 1
            If lstSourceColls.GetItemChecked(lngCount) Then
                ReDim Preserve strSourceFiles(intCount)
                strSourceFiles(intCount) = PathAndFile(mstrSourcePath, lstSourceColls.Items(lngCount).ToString)
                intCount = intCount + 1
            End If
        Next

        ' Two messages are kept apart: an empty list means the folder held no matching files,
        ' while a filled list means nothing was checked.
        If strSourceFiles Is Nothing OrElse strSourceFiles.Length = 0 Then
            If lstSourceColls.Items.Count = 0 Then
                MsgBoxWithProgramTitle( _
                    Tx(Ty("Im Ordner '~1' wurden keine Quelldateien vom Typ ~2 gefunden.§06969§"), _
                       mstrSourcePath, _
                       frmAudioMain.AudioPCMFileBase(mCall_Language) & "*" & _
                       gstrSUFFIX_MI(genuVersion.V5)), MsgBoxStyle.OkOnly)
            Else
                MsgBoxWithProgramTitle(Ty("Bitte markieren Sie ein oder mehrere Quelldateien!§06970§"), MsgBoxStyle.OkOnly)
            End If
            Exit Sub
        End If

        ' Locks the buttons, Cancel included, for the whole run; every exit after this point must
        ' call EnableControls(True) again.
        EnableControls(False)
        CreateDirTree(mstrCall_DatabasePath, False)

        objZAudioTable = New clsZAudioTable( _
                        mstrCall_DatabasePath, ISOLang, False, False, genuVersion.V5)
        ' A negative result from CreateBackup stops the run before any data is loaded or written,
        ' and the controls are re-enabled first.
        If objZAudioTable.CreateBackup < 0 Then
            EnableControls(True)
            Exit Sub
        End If
        objZAudioTable.LoadData(genuVersion.V5, False, False)

        lngCount2 = 0
        intTotalKey = 0
        ' First pass: each collection is opened only to add up its key count, then closed, so the
        ' progress bar can show one percentage across all collections. Three collections with 100,
        ' 250 and 50 keys give a total of 400.
        For Each strFileWithFolder In strSourceFiles
            objMediaColl = New clsMediaColl(clsVF.menuAuthorType.Unknown, _
                                            genuVersion.V5, _
                                            NoSuffix(strFileWithFolder, _
                                                     gstrSUFFIX_MI(genuVersion.V5), _
                                                     False), _
                                            False)
            intTotalKey = intTotalKey + objMediaColl.KeyRefCount
            objMediaColl.Close()
            objMediaColl.Dispose()
        Next
        mProgress.Value = 0
        mProgress.AllowPaint = True

        ' The status display is sized with the total from the first pass and is refreshed as each
        ' key is processed.
        ldbxDummy = New clsAudioDatabaseStatus(intTotalKey)
        ldbxDummy.Refresh(Me)
        pnlStatus.Visible = True
        pnlStat.Visible = True
        Me.Refresh()

        For Each strFileWithFolder In strSourceFiles

            strFileName = NoSuffix(FileOf(strFileWithFolder), _
                      gstrSUFFIX_MI(genuVersion.V5), _
                      False)

            strFileName = NoPrefix(strFileName, frmAudioMain.AudioPCMFileBase(mCall_Language), False)
            ' The collection's folder with a trailing separator; its length is used below to cut
            ' the relative part from the media paths.
            strFolder = PathOf(strFileWithFolder)
            AddDirSep(strFolder)

            ' Second pass: the collection is reopened, here with True as the last argument where
            ' the counting pass used False.
            objMediaColl = New clsMediaColl(clsVF.menuAuthorType.Unknown, _
                                            genuVersion.V5, _
                                            NoSuffix(strFileWithFolder, _
                                                     gstrSUFFIX_MI(genuVersion.V5), _
                                                     False), _
                                            True)

            'Eigenbau-Indexierung je Sprache (anstelle der Gesamt-GUID, 
            'die man für die neue Datenbank abschafft: 

            blnIsOneSong = True

            ' Sized KeyRefCount, which gives indexes 0 to KeyRefCount. The loops use 1 to
            ' KeyRefCount in line with the 1-based KeyRef, so index 0 stays empty.
            ReDim objTempWavFiles(objMediaColl.KeyRefCount)

            ' With an empty table the flag stays True; otherwise it is True only when the
            ' collection has more keys than the square root of the table's file count. With 10000
            ' files the threshold is 100: 150 keys give True, 80 give False.
            If objZAudioTable.FileCount > 0 Then
                blnIsOneSong = (objMediaColl.KeyRefCount > Math.Sqrt(objZAudioTable.FileCount))
            End If

            ' Looks up every non-deleted key before anything from this collection is added, so the
            ' results reflect the table as it was before this pass. The search uses the
            ' MustBeDeleted condition.
            For intRef = 1 To objMediaColl.KeyRefCount

                objMediaCollKeyRef = objMediaColl.KeyRef(intRef)

                If objMediaCollKeyRef.Deleted Then Continue For

                objTempWavFiles(intRef) = objZAudioTable.FileOfKey( _
                      Trim(objMediaCollKeyRef.mstrKey), blnIsOneSong, _
                      clsZAudioTableFile.menuStatusCondition.MustBeDeleted, _
                      Nothing)

            Next

            ' The counter rises for every key, deleted or skipped ones too, so progress reaches
            ' exactly 100 percent: key 200 of 400 shows 50.
            For intRef = 1 To objMediaColl.KeyRefCount

                lngCount2 = lngCount2 + 1
                mProgress.Value = CDbl(lngCount2) / CDbl(intTotalKey) * 100

                ldbxDummy.Invalidate(Me)

                objMediaCollKeyRef = objMediaColl.KeyRef(intRef)
                If objMediaCollKeyRef.Deleted Then Continue For

                strEntry = Trim(objMediaCollKeyRef.mstrKey) 'Pflichtfeld !

                ' The key's media reference is found through its mintMedID.
                objMediaCollMedRef = objMediaColl.MedRef(objMediaCollKeyRef.mintMedID)
                With ldbxDummy
                    .mstrEntry = Tx("~1 ~2 / ~3: ~4", Ty("Nr.§06973§"), _
                                    CultStr(lngCount2, True), _
                                    CultStr(intTotalKey, True), _
                                    strEntry)
                End With

                ' An empty path means the media could not be unpacked. The key is skipped
                ' silently: it still counts for progress but not as a file or a duplicate.
                strWavFolderFile = objMediaColl.GetMed(objMediaCollMedRef, mstrTempPath)
                If String.IsNullOrEmpty(strWavFolderFile) Then Continue For 'Aus irgendwelchen Gründen nicht dekomprimierbar

                ' Audio the table already holds for this entry counts as a duplicate and is not
                ' added. Its file is deleted only if it sits in the temp folder, so files outside
                ' the temp folder are left alone.
                If objZAudioTable.HasFile(strEntry, strWavFolderFile) Then
                    ldbxDummy.mintTwinCount += 1
                    If UCase(WithDirSep(PathOf(strWavFolderFile))) = UCase(WithDirSep(mstrTempPath)) Then
                        SecureKill(strWavFolderFile)
                    End If
                Else
                    ' True when GetMed wrote the file into the temp folder. The paths are compared
                    ' without regard to case, each with a trailing separator.
                    blnFirstFolder = (UCase(WithDirSep(PathOf(strWavFolderFile))) _
                                      = UCase(WithDirSep(mstrTempPath)))

                    'Relativen Ordner in referred Software-Datenbank ermitteln: 
                    If Not blnSaveOldFolderFile Then
                        strFolderFile = ""
                    ElseIf blnFirstFolder Then
                        strFolderFile = ""
                    ElseIf StrBeginsWith(strWavFolderFile, PathOf(strFileWithFolder), True) Then
                        strFolderFile = Mid(strWavFolderFile, strFolder.Length + 1)
                    Else
                        UnexpectedCase("") 'Src und Dest sind nicht geordnet vergleichbar: im selben Ordner ?
                        strFolderFile = ""
                    End If

                    ' The status line shows the collection name and, for files outside the temp
                    ' folder, also the relative path of the media.
                    If blnFirstFolder Then
                        ldbxDummy.mstrSourcePathFile = FileOf(strFileWithFolder)
                    Else
                        ldbxDummy.mstrSourcePathFile = FileOf(strFileWithFolder) & _
                              " -> " & Mid(strWavFolderFile, strFolder.Length + 1)
                    End If

                    strMusicStyle = "" 'Pflichtfeld if 2002-Versions
                    ' Adds the audio file with all metadata to the table; a result of Nothing
                    ' means no new entry was made.
                    objTableFile = objZAudioTable.Step123( _
                          ISOLang, strRegion, strWavFolderFile, _
                          strFolderFile, "", strEntry, _
                          mstrWAV_INFO_SOFTWARE, strCopyright, strMusicStyle, _
                          intYear, strSpeaker, intSex, _
                          strAdd1, strAdd2, strAdd3, _
                          True, False, gUser)

                    ' The temp copy is deleted right after Step123, whether or not an entry was
                    ' made, so Step123 must be done with the file when it returns.
                    If blnFirstFolder Then
                        SecureKill(strWavFolderFile)
                    End If

                    If objTableFile Is Nothing Then Continue For 'There is no new sample audio file

                    ' If the lookup before this loop found an existing table file for this key,
                    ' the new entry gets the status OK_CorrectAudio.
                    If Not objTempWavFiles(intRef) Is Nothing Then
                        objTempTableFile = objTempWavFiles(intRef)
                        objTableFile.Status = clsZAudioTableFile.menuStatus.OK_CorrectAudio
                    End If

                    ' Running totals for the status display; only files actually added count here.
                    With ldbxDummy
                        .mstrDestFolderFile = objTableFile.mstrFolderFile
                        .mintWavCount += 1
                        .msngTotalDuration_sec += CSng(objTableFile.mdblDuration)
                        .mlngTotalSizeWAV_By += objTableFile.mlngPCMFileSize
                        .mlngTotalSizeMP3_By += objTableFile.mlngMP3FileSize
                    End With

                    ' Intermediate save every mintBACKUP_RATE added files, so an aborted run keeps
                    ' most of the work done.
                    If ldbxDummy.mintWavCount Mod mintBACKUP_RATE = 0 Then
                        objZAudioTable.Save()
                    End If
                End If

            Next
            objMediaColl.Close()
            objMediaColl.Dispose()
        Next

        ' Final save, then the table file and the XML file in that order, once all collections are
        ' done.
        objZAudioTable.Save()
        'Vokabel als Neueintrag in Master.inf aufnehmen, ohne Endung!!! 
        objZAudioTable.SaveTable()
        'Master.xml abspeichern  
        objZAudioTable.SaveXML()
        ' The bar is set to 100 at the end regardless of how many keys were skipped.
        mProgress.Value = 100
        picProgress.Invalidate()
        ldbxDummy.mstrSourcePathFile = ""
        ldbxDummy.mstrEntry = ""
        ldbxDummy.Refresh(Me)

        EnableControls(True)
        SecureSetFocus(cmdCancel)
    End Sub

    Private Sub EnableControls(ByVal vblnEnabled As Boolean)

        ' The status panel is visible exactly while the buttons are locked.
        pnlStatus.Visible = Not vblnEnabled
        cmdStart.Enabled = vblnEnabled
        cmdConvertAll.Enabled = vblnEnabled
        cmdCancel.Enabled = vblnEnabled

    End Sub

    Private Sub cmdSourceCollAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSourceCollAll.Click
        ' Sets the check state of all list entries at once; each entry that gets checked also
        ' raises lstSourceColls_ItemCheck.
        LstCheck(lstSourceColls, True)
    End Sub

    Private Sub cmdSourceCollNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSourceCollNone.Click
        LstCheck(lstSourceColls, False)
    End Sub

    ''' <summary>
    ''' Returns an empty string when no language is selected, otherwise the upper-case code
    ''' including any add-on.
    ''' </summary>
    Friend Function CurISOLangCode() As String
        Dim ISOLang As clsISOLang = CurISOLang(True)

        If ISOLang Is Nothing Then Return ""
        Return ISOLang.CodeUCase(True)
    End Function

    ''' <summary>
    ''' Builds the current language from cboLang and, when asked, the add-on from cboAddOn. Returns
    ''' Nothing while no language is selected.
    ''' </summary>
    Friend Function CurISOLang(ByVal vblnIncludeAddOn As Boolean) As clsISOLang
        Dim ISOLang As clsISOLang
        Dim strAddOn As String
        Dim intPos As Integer

        If cboLang.SelectedIndex < 0 Then Return Nothing

        ISOLang = gLangInfos.ISOLang(cboLang.Text)

        If vblnIncludeAddOn Then
            ' Index 0 is the "---" placeholder, and -1 means nothing is selected; both mean no
            ' add-on.
            If cboAddOn.SelectedIndex <= 0 Then
                strAddOn = ""
            Else
                strAddOn = UCase(cboAddOn.Text)
                ' Only the text before the first space counts: an add-on text "AB x" gives "AB".
                intPos = InStr(strAddOn, " ")
                If intPos > 0 Then strAddOn = Strings.Left(strAddOn, intPos - 1)
            End If

            If Not ISOLang Is Nothing Then
                ' The add-on is appended to the language code to form a new language object; code
                ' "XY" with add-on "AB" gives "XYAB". Without an add-on a new object is still
                ' built from the code alone.
                ISOLang = New clsISOLang(ISOLang(True) & strAddOn)
            End If
        End If

        Return ISOLang

    End Function

    ''' <summary>
    ''' Rebuilds the add-on and region lists for the newly chosen language, resets both selections
    ''' and updates the speaker choices.
    ''' </summary>
    Private Sub cboLang_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboLang.SelectedIndexChanged
        Dim ISOLang As clsISOLang

        cboAddOn.Items.Clear()
        cboAddOn.Items.Add("---")
        cboRegion.Items.Clear()
        ' This entry becomes index 0, which cmdStart_Click treats as no region.
        cboRegion.Items.Add(Ty("(keine)§06975§"))

        ISOLang = CurISOLang(False)
        If ISOLang Is Nothing Then
            SetSpeaker()
            Exit Sub
        End If

        ' Only English gets extra region entries; every other language offers just the "(keine)"
        ' entry.
        If ISOLang.IsEnglish Then
            With cboRegion.Items
                .Add(Tx(Ty("~1 = American English§§§§"), "-AE"))
                .Add(Tx(Ty("~1 = British English§§§§"), "-BE"))
            End With
        End If

        cboAddOn.SelectedIndex = -1
        cboRegion.SelectedIndex = -1
        SetSpeaker()

    End Sub

    Private Sub lstSourceColls_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) _
    Handles lstSourceColls.ItemCheck
        Dim blnIsFound As Boolean
        Dim intI As Integer
        Dim strItem As String
        Dim objISOLang As clsISOLang
        Dim strAddOn As String
        Dim strParts() As String

        ' Only reacts when an entry is being checked; unchecking changes nothing on the form.
        If e.NewValue <> CheckState.Checked Then Exit Sub

        strItem = lstSourceColls.Items(e.Index).ToString  '2-strift Sprache, danach Zusätze

        ' The file name without suffix is split at underscores: part 1 is the language code, part
        ' 2 the add-on or region. A name "Base_EN_AE" gives language "EN" and add-on "AE".
        strItem = NoSuffix(strItem, gstrSUFFIX_MI(genuVersion.V5), False)

        'Checkboxbezeichnung auf Sprache und Zusatz prüfen: 
        strParts = Split(strItem, "_")
        ' Names without at least two parts have no language part, so the combos are left as they
        ' are.
        If strParts Is Nothing Then Exit Sub
        If strParts.Length < 2 Then Exit Sub
        objISOLang = Nothing : strAddOn = ""
        objISOLang = New clsISOLang(strParts(1))

        If strParts.Length > 2 Then
            strAddOn = strParts(2)
        End If

        'Gef. Sprachenkombofeld setzen: 
        blnIsFound = False
        ' The first cboLang item whose language equals the parsed one is selected; if none
        ' matches, the region is not touched.
        For intI = 0 To cboLang.Items.Count - 1
            If CType(cboLang.Items.Item(intI), clsISOLangCboItem).ISOLang.IsEqual(objISOLang, True) Then
                SetCbo(cboLang, intI)
                blnIsFound = True
                Exit For
            End If
        Next
        If Not blnIsFound Then Exit Sub

        ' The first region entry whose upper-case text begins with the upper-case add-on is
        ' selected.
        For intI = 0 To cboRegion.Items.Count - 1
            If StrBeginsWith(UCase(cboRegion.Items.Item(intI).ToString), UCase(strAddOn), True) Then
                SetCbo(cboRegion, intI)
                blnIsFound = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Copies every entry of the older per-language tables in a fixed source folder into the tables
    ''' under the database path. Pass 1 only counts the files of all languages; pass 2 copies them,
    ''' renames old language prefixes, adjusts regions and saves each language's table.
    ''' </summary>
    Private Sub cmdConvertAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles cmdConvertAll.Click
        Dim strSourceFolderFile As String
        Dim strSourceFolder As String
        Dim ISOLang As clsISOLang
        Dim ldbxDummy As clsAudioDatabaseStatus
        Dim strDest As String
        Dim objZAudioTable0 As clsZAudioTable
        Dim objZAudioTable1 As clsZAudioTable
        Dim objTCS0 As clsZAudioTableFile
        Dim objTCS1 As clsZAudioTableFile
        Dim intMediaCount As Integer
        Dim intCountWELRONOR As Integer
        Dim strOldFileName As String
        Dim strNewFileName As String
        Dim strFolder As String
        Dim ch As Char

        strSourceFolder = "C:\CD\Vok-V3\"
        strDest = mstrCall_DatabasePath
        ' Five languages for one publisher and four for the other, matching the Select Case
        ' branches below.
        intCountWELRONOR = IIfInt(mblnCall_WELRONOR, 5, 4)

        ldbxDummy = Nothing
        EnableControls(False)

        intMediaCount = 0

        For intLTRWCount As Integer = 1 To 2

            ' The status object is created only at the start of pass 2, once pass 1 has produced
            ' the total count.
            If intLTRWCount = 2 Then
                ldbxDummy = New clsAudioDatabaseStatus(intMediaCount)
                ldbxDummy.Refresh(Me)
                pnlStat.Visible = True
            End If

            For intCountWELRONOR2 As Integer = 1 To intCountWELRONOR 'Schleife über Sprachkonstanten

                'Pro Sprache:
                If mblnCall_WELRONOR Then
                    Select Case intCountWELRONOR2
                        Case 1
                            ISOLang = clsISOLang.German
                        Case 2
                            ISOLang = clsISOLang.English
                        Case 3
                            ISOLang = clsISOLang.French
                        Case 4
                            ISOLang = clsISOLang.Italian
                        Case 5
                            ISOLang = clsISOLang.Spanish
                        Case Else
                            UnexpectedCase("")
                            Continue For
                    End Select
                Else
                    Select Case intCountWELRONOR2
                        Case 1
                            ISOLang = clsISOLang.German
                        Case 2
                            ISOLang = clsISOLang.OldHebrew
                        Case 3
                            ISOLang = clsISOLang.OldGreek
                        Case 4
                            ISOLang = clsISOLang.Latin
                        Case Else
                            UnexpectedCase("")
                            Continue For
                    End Select
                End If

                objZAudioTable0 = New clsZAudioTable(strSourceFolder,
                                            ISOLang, False, False, genuVersion.V5)
                objZAudioTable0.LoadData(genuVersion.V5, False, False)

                ' In pass 1 the source table is only counted and then disposed; the destination
                ' table is opened only in pass 2.
                If intLTRWCount = 1 Then
                    intMediaCount = intMediaCount + objZAudioTable0.FileCount
                    objZAudioTable0.Dispose()
                Else
                    objZAudioTable1 = New clsZAudioTable(strDest,
                                                ISOLang, True, False, genuVersion.V5)
                    'Alle Media je Sprache:

                    For intI As Integer = 1 To objZAudioTable0.FileCount
                        ' Separator placed between the new upper-case language code and the rest
                        ' of the file name.
                        ch = "_"c
                        ' Guarded against a total of zero; with 300 files in all and 150 copied,
                        ' the bar shows 50.
                        If intMediaCount > 0 Then mProgress.Value = CDbl(ldbxDummy.mintWavCount) / CDbl(intMediaCount) * 100
                        ldbxDummy.Invalidate(Me)

                        objTCS0 = objZAudioTable0.File(intI)
                        strSourceFolderFile = objTCS0.FolderFile
                        strFolder = PathOf(strSourceFolderFile)
                        strOldFileName = FileOf(strSourceFolderFile)

                        ' The old file name passes through a chain of SReplacePrefix calls, one
                        ' per old two-letter prefix with hyphen, in both spellings, each paired
                        ' with the upper-case code of its language and the separator. The Spanish
                        ' code is also the target of a third prefix.
                        If mblnCall_WELRONOR Then
                            strNewFileName = SReplacePrefix(strOldFileName, "De-", clsISOLang.German().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "En-", clsISOLang.English().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "Fr-", clsISOLang.French().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "It-", clsISOLang.Italian().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "Sp-", clsISOLang.Spanish().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "DE-", clsISOLang.German().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "EN-", clsISOLang.English().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "FR-", clsISOLang.French().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "IT-", clsISOLang.Italian().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "SP-", clsISOLang.Spanish().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "ES-", clsISOLang.Spanish().CodeUCase(True) & ch)
                        Else
                            strNewFileName = SReplacePrefix(strOldFileName, "De-", clsISOLang.German().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "Gr-", clsISOLang.OldGreek().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "He-", clsISOLang.OldHebrew().CodeUCase(True) & ch)
                            strNewFileName = SReplacePrefix(strNewFileName, "La-", clsISOLang.Latin().CodeUCase(True) & ch)
                        End If

                        ' After renaming, the name must start with the current language's code and
                        ' the separator; otherwise UnexpectedCase is reported, but the entry is
                        ' still copied.
                        If Not StrBeginsWith(strNewFileName, ISOLang.CodeUCase(True) & ch, True) Then
                            UnexpectedCase("")
                        End If
                        strSourceFolderFile = PathAndFile(strFolder, strNewFileName)

                        ' Adds a copy of the source entry under the renamed path, keeping its key.
                        objTCS1 = objZAudioTable1.Step123(objTCS0, strSourceFolderFile, objTCS0.Key, gUser)

                        ' The old region "US" becomes "AE"; an empty region stays empty, and any
                        ' other value is reported.
                        Select Case objTCS1.mstrRegion
                            Case "US"
                                objTCS1.mstrRegion = "AE"
                            Case ""
                            Case Else
                                UnexpectedCase("")
                        End Select

                        With ldbxDummy
                            .mstrDestFolderFile = objTCS1.mstrFolderFile
                            .mintWavCount += 1
                            .msngTotalDuration_sec += CSng(objTCS1.mdblDuration)
                            .mlngTotalSizeWAV_By += objTCS1.mlngPCMFileSize
                            .mlngTotalSizeMP3_By += objTCS1.mlngMP3FileSize
                        End With

                        ' Intermediate save every mintBACKUP_RATE files, counted across all
                        ' languages.
                        If ldbxDummy.mintWavCount Mod mintBACKUP_RATE = 0 Then
                            objZAudioTable1.Save()
                        End If

                    Next  'Media in Sprache
                    'Datenbank für Sprache komplett abspeichern:  
                    objZAudioTable1.Save()
                    'Vokabel als Neueintrag in Master.inf aufnehmen, ohne Endung!!! 
                    objZAudioTable1.SaveTable()
                    'Master.xml abspeichern  
                    objZAudioTable1.SaveXML()
                    ' Both tables are disposed after the final saves of each language, before the
                    ' next language is opened.
                    objZAudioTable1.Dispose()
                    objZAudioTable0.Dispose()
                End If

            Next
        Next

        mProgress.Value = 100
        picProgress.Invalidate()
        ldbxDummy.mstrSourcePathFile = ""
        ldbxDummy.mstrEntry = ""
        ldbxDummy.Refresh(Me)
        EnableControls(True)
        SecureSetFocus(cmdCancel)
    End Sub

    Private Sub cboMISC_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
        Handles cboAddOn.SelectedIndexChanged, _
                cboRegion.SelectedIndexChanged
        ' A changed add-on or region changes CurISOLang's result, so the speaker list is rebuilt.
        SetSpeaker()
    End Sub

    Private Sub ctrMISC_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles cboAddOn.TextChanged, _
                    cboLang.TextChanged, _
                    cboRegion.TextChanged, _
                    txtYear.TextChanged
        ' Also reacts to typed text, including the year, which SetSpeaker uses to choose a default
        ' speaker.
        SetSpeaker()
    End Sub

    ''' <summary>
    ''' Rebuilds cboSpeaker from the speakers of the current publisher that match the current
    ''' language (all of the publisher's speakers when none is selected), then sets the default
    ''' speaker and the matching sex.
    ''' </summary>
    Private Sub SetSpeaker()
        Dim ISOLang0 As clsISOLang
        Dim strSpeakerDefault As String
        Dim intYear As Integer
        Dim intPublisher As clsZAudioSpeaker.menuPublisher
        Dim objSPEAKER As clsZAudioSpeaker
        Dim objSPEAKER_DEFAULT As clsZAudioSpeaker

        ISOLang0 = CurISOLang(True)
        intYear = CultInt(Me.txtYear.Text, 0)
        If mblnCall_WELRONOR Then 
            intPublisher = clsZAudioSpeaker.menuPublisher.WELRONOR
        Else
            intPublisher = clsZAudioSpeaker.menuPublisher.GALVAZO
        End If

        'Default-Sprecher vormerken: 
        strSpeakerDefault = Me.cboSpeaker.Text

        Me.cboSpeaker.Items.Clear()
        For Each objSPEAKER In clsZAudioTableFile.mSPEAKERS
            If objSPEAKER.meintPublisher = intPublisher Then
                If ISOLang0 Is Nothing OrElse _
                   objSPEAKER.mISOLang.IsEqual(ISOLang0, False) Then
                    Me.cboSpeaker.Items.Add(objSPEAKER)
                End If
            End If
        Next
        SetCbo(Me.cboSpeaker, strSpeakerDefault, True)

        'Default-Sprecher setzen: 
        If ISOLang0 Is Nothing Then  'erforderlich 
            Me.cboSpeaker.Text = ""
            clsZAudioTableFile.SexSetCbo(cboSex, clsZAudioTableFile.menuSex.Unknown)
        Else

            objSPEAKER_DEFAULT = Nothing

            If mblnCall_WELRONOR Then
                ' For this publisher the default depends on the language and also on the year
                ' typed in txtYear; other years leave no default.
                If ISOLang0.IsGerman And (intYear = 2008 Or intYear = 2010) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_DEU_KLITZING
                ElseIf ISOLang0.IsEnglish And (intYear = 2008) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_ENG_CREEDON
                ElseIf ISOLang0.IsFrench And (intYear = 2008) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_FRA_TOMAZO
                ElseIf ISOLang0.IsItalian And (intYear = 2008) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_ITA_GIUDICE
                ElseIf ISOLang0.IsSpanish And (intYear = 2008) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_SPA_ALVAREZ
                ElseIf ISOLang0.IsLatin And (intYear = 2010) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_LAT_MUHLER_CORTIS
                Else
                    objSPEAKER_DEFAULT = Nothing
                End If

            Else
                ' For the other publisher the default depends only on the language; any language
                ' outside these four is reported and gets no default.
                If ISOLang0.IsGerman Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_DEU_CYVOTOR
                ElseIf ISOLang0.IsEqual(clsISOLang.OldHebrew, False) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_HBO_CYVOTOR
                ElseIf ISOLang0.IsEqual(clsISOLang.OldGreek, False) Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_GRC_CYVOTOR
                ElseIf ISOLang0.IsLatin Then
                    objSPEAKER_DEFAULT = clsZAudioTableFile.mSPEAKER_LAT_CYVOTOR
                Else
                    UnexpectedCase("")
                    objSPEAKER_DEFAULT = Nothing
                End If
            End If

            ' When no default exists, the speaker is cleared and the sex set to Unknown; otherwise
            ' the default's name and sex fill the two combos.
            If objSPEAKER_DEFAULT Is Nothing Then
                Me.cboSpeaker.Text = ""
                clsZAudioTableFile.SexSetCbo(cboSex, clsZAudioTableFile.menuSex.Unknown)
            Else
                Me.cboSpeaker.Text = objSPEAKER_DEFAULT.mstrName
                clsZAudioTableFile.SexSetCbo(cboSex, _
                    CType(objSPEAKER_DEFAULT.meintSex, clsZAudioTableFile.menuSex))
            End If

        End If

    End Sub

    Private Sub cboSpeaker_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) _
            Handles cboSpeaker.SelectedIndexChanged
        Dim objSPEAKER As clsZAudioSpeaker
        Dim intSex As clsZAudioTableFile.menuSex

        ' A selected speaker object puts its sex into cboSex; typed speaker names that are not
        ' list items leave the sex unchanged.
        If TypeOf cboSpeaker.SelectedItem Is clsZAudioSpeaker Then
            objSPEAKER = CType(cboSpeaker.SelectedItem, clsZAudioSpeaker)
            intSex = objSPEAKER.meintSex

            clsZAudioTableFile.SexSetCbo(cboSex, intSex)
        End If

    End Sub
End Class
