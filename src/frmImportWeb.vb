''' <summary>
''' Shows the files listed in an online download index, lets the user filter, sort and select them,
''' and passes the chosen files to a background download manager. CallShow prepares the controls and
''' shows the form. Form_Shown then downloads the index into a temp file and runs WebDirLoad,
''' WebDirSort and WebDirShow, in that order. Load fills mWebDir and builds the index arrays
''' mintSort and mintDisplay, sort reorders mintSort, and show filters it into mintDisplay, which
''' the virtual list view reads through DisplayItem. A timer drives the download manager and reloads
''' the list when new index or data files arrive, keeping selection and scroll position by file
''' hash. Every close path runs through cmdOK_Click, which cancels downloads, saves options and sets
''' the result that CallShow uses to choose the next menu.
''' </summary>
Friend Class frmImportWeb
    Inherits System.Windows.Forms.Form


    ' *******************************************************************************************
    '   frmImportWeb:     V+dateien aus dem Internet downloaden
    ' *******************************************************************************************

    ' ----------------------------------------------------------------
    '   Allgemeine Eigenschaften des Formulars
    ' ----------------------------------------------------------------

    Private Const meintForm As genuForm = genuForm.ImportWeb

    ''' <summary>
    ''' Starts as the result of EarlyInitializeDone and is set to True at the end of New. Event
    ''' handlers and the layout handler return early while it is False, so they never touch controls
    ''' or arrays that are only half built.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    Private mblnFrmBoundsSet As Boolean


    ' ----------------------------------------------------------------
    '   Formularspezifisch: Deklarationen
    ' ----------------------------------------------------------------

    ' Im Extremfall alle X Sekunden lang das WebDir (also die komplette
    ' Liste aller verfügbaren Downloads) komplett aktualisieren, wenn
    ' der Downloadmanager dauerhaft irgendwas zu downloaden hat.
    Private Const mdblWEB_DIR_REFRESH_RATE_sec As Double = 5

    ''' <summary>
    ''' Starting size in normal mode, passed to SetFrmBounds by SetFrmBoundsLocal.
    ''' </summary>
    Private Const mintSTART_WIDTH_px As Integer = 896       ' diese Werte
    Private Const mintSTART_HEIGHT_px As Integer = 800      ' sind kleiner als
    ' die max. Bildschirmauflösung
    Private Const mintSTART_WIDTH_WIKI_px As Integer = 1024
    ''' <summary>
    ''' Wiki mode starts wider (1024 instead of 896 px) because its list view has two more columns:
    ''' target group and source.
    ''' </summary>
    Private Const mintSTART_HEIGHT_WIKI_px As Integer = 800

    ''' <summary>
    ''' Shares of the flexible list width for the two text columns in normal mode. They add up to
    ''' 1.0 (0.4 + 0.6), so the columns fill whatever is left after the fixed-width columns.
    ''' </summary>
    Private Const msngWIDTH_COL_FOLDER As Single = 0.4
    Private Const msngWIDTH_COL_FILE As Single = 0.6

    ''' <summary>
    ''' The wiki-mode shares also add up to 1.0 (0.1 + 0.25 + 0.4 + 0.25) across target group,
    ''' folder, file and source.
    ''' </summary>
    Private Const msngWIDTH_COL_WIKI_TARGET_GROUP As Single = 0.1
    Private Const msngWIDTH_COL_WIKI_FOLDER As Single = 0.25
    Private Const msngWIDTH_COL_WIKI_FILE As Single = 0.4
    Private Const msngWIDTH_COL_WIKI_SOURCE As Single = 0.25

    ''' <summary>
    ''' Fixed column widths before Pix scaling. Their sum, 52 + 72 + 44 + 20 = 188, is the constant
    ''' subtracted in New and lvwWeb_Layout before the flexible shares are applied.
    ''' </summary>
    Private Const mintWIDTH_COL_NVOC_px As Integer = 52
    Private Const mintWIDTH_COL_DATE_px As Integer = 72
    Private Const mintWIDTH_COL_DPM_px As Integer = 44
    Private Const mintWIDTH_COL_LOADED_px As Integer = 20

    ''' <summary>
    ''' Room kept free for the vertical scroll bar, and the smallest width a flexible column may
    ''' shrink to.
    ''' </summary>
    Private Const mintWIDTH_VSB_px As Integer = 24
    Private Const mintWIDTH_MIN_px As Integer = 40

    ''' <summary>
    ''' Passed as the first constructor argument when mDownloadManager is created in New.
    ''' </summary>
    Private Const mintDOWNLOAD_MANAGER_BWG_COUNT As Integer = 1

    ''' <summary>
    ''' Set only while Form_Shown downloads the index file, and cleared right after. cmdStop_Click
    ''' and cmdOK_Click cancel it only if it is not Nothing.
    ''' </summary>
    Private mDownload As clsDownload

    Private mDownloadManager As clsDownloadManager

    Private mImageButtonDownload As clsImageButton

    ''' <summary>
    ''' Text put in the last list column for files already found on disk; files not found get a
    ''' single space.
    ''' </summary>
    Private Const mstrLOADED_CAPT As String = "X"

    ''' <summary>
    ''' Number of sort combo boxes. The criteria arrays in WebDirSort and the loop in New use
    ''' indexes 1 to this value.
    ''' </summary>
    Friend Const mshoN_SORT_WEB As Short = 2            ' Anzahl der sortierbaren
    ' Spalten


    Friend mdtmDATE_MIN As Date = CultDtm("1.1.2002")
    ''' <summary>
    ''' Lower and upper bounds for the filter date box. NewsShow also uses the lower bound as the
    ''' "show all news" cutoff and as the starting value when it looks for the newest news date.
    ''' </summary>
    Friend mdtmDATE_MAX As Date = CultDtm("31.12.2099")
    ''' <summary>
    ''' Holds 62 characters, twice 31. AddLong takes the last digit of a number from the first 31
    ''' and every leading digit from the second 31.
    ''' </summary>
    Private Const mstrCHARS As String = _
            "f2LZOuwTIUFvDrRzijpKX4yHl5Vhq3S98A1PJkcnmogCBtGxeME67daW0sbQNY"


    Private Const mstrSUBMIT_HELP_IND As String = _
            "15/16/17/18/19/25/26/27/28/29/30/36/37/38/40/41/42/44/45/46/47/49/51/52/53/54/55/56/57/62/63/64/65/66/70/71/72/73/74/75/77/78/79/80/81/82/83/89/90/91/93/94/95/96/97/98/99/106/110/118/119/120/125/126/127/130/131/132/"

    ''' <summary>
    ''' Wraps txtDate and enforces the mdtmDATE_MIN to mdtmDATE_MAX range. Its Validating can throw,
    ''' which txtDate_Validating catches.
    ''' </summary>
    Private mTxtDate As clsTxtDate
    ''' <summary>
    ''' Holds the parsed index. mFile is used 1-based. cmdOK_Click disposes it and puts a fresh
    ''' empty one in its place.
    ''' </summary>
    Private mWebDir As New clsWebDir("")
    ''' <summary>
    ''' Appended to the index URL and to each non-wiki data-pack URL. CalcSubmitCode resets it, and
    ''' AddLong appends encoded numbers to it.
    ''' </summary>
    Private mstrSubmitCode As String
    ''' <summary>
    ''' Taken from the loaded index's location. Relative download and preview paths of non-wiki
    ''' files are appended to it.
    ''' </summary>
    Private mstrMainURL As String           ' HttpHeader und Subfolder des
    ' lokalen Downloads (ohne "Index")
    Friend mdtmWebDirDownloadDateTime As Date

    ''' <summary>
    ''' Set by StartDownload once downloads have been requested. cmdOK_Click uses it to choose
    ''' between the two menu results.
    ''' </summary>
    Private mblnReturnToStep1 As Boolean
    ''' <summary>
    ''' Guard set while code changes controls itself. The change handlers of the sort combos, filter
    ''' boxes and group list return early while it is True, so they don't start nested resort or
    ''' refresh passes.
    ''' </summary>
    Private mblnChanging As Boolean


    ''' <summary>
    ''' mintSort is a 1-based reordering of mFile indexes (slot 0 unused). mintDisplay holds, from
    ''' index 0, the mFile indexes of the visible rows in sorted order. Only its first mintNDisplay
    ''' entries are valid, and list row i shows mFile(mintDisplay(i)).
    ''' </summary>
    Private mintSort() As Integer
    Private mintDisplay() As Integer
    Private mintNDisplay As Integer

    ''' <summary>
    ''' Decided once in New from the wiki access right. It switches the list columns, the
    ''' group/folder lists and the whole index merge in WebDirLoad.
    ''' </summary>
    Private mblnWiki As Boolean

    ''' <summary>
    ''' cboSortWeb is used from index 1, and slot 0 stays empty. In the label arrays, index 0 shows
    ''' totals over all visible rows and index 1 shows the current selection, matching the argument
    ''' of WebDirStat.
    ''' </summary>
    Friend cboSortWeb(2) As ComboBox            ' gedimmt auf [2]
    Friend lblBytesCompr(1) As Label            ' gedimmt auf [1]
    Friend lblFiles(1) As Label                 ' gedimmt auf [1]
    Friend lblFolders(1) As Label               ' gedimmt auf [1]
    Friend lblVocs(1) As Label                  ' gedimmt auf [1]
    Friend optPrivate(1) As RadioButton         ' gedimmt auf [1]

    ''' <summary>
    ''' Folder tree for wiki mode. It is recreated in CallShow, filled in WebDirLoad and drawn into
    ''' lstFolder.
    ''' </summary>
    Private mFolders As clsImportWebFolders
    Friend mstrFolderSelection As String
    Friend mTopFolderItem As clsImportWebFolder = Nothing

    ''' <summary>
    ''' Set while lstFolder is cleared or refilled in code, so lstFolder_SelectedValueChanged does
    ''' not react to its own rebuild.
    ''' </summary>
    Private mblnChangingLstFolder As Boolean

    Private mblnChangingLstWikiRefs As Boolean

    ''' <summary>
    ''' Absolute preview link of the file shown in the info panel. Empty when there is nothing to
    ''' preview, which also hides cmdPreview.
    ''' </summary>
    Private mstrPreviewURL As String
    ''' <summary>
    ''' Starts at DtmMinValue, so the first timer tick always counts as due for an update.
    ''' </summary>
    Private mdtmLastWebDirRefresh As Date

    ''' <summary>
    ''' Set by cmdOK_Click and read by CallShow after the form closes.
    ''' </summary>
    Private meintResult As menuResult

    ''' <summary>
    ''' Chooses which menu step CallShow opens after the form is closed.
    ''' </summary>
    Friend Enum menuResult
        MenuStep_1
        MenuStep_1_4
    End Enum

    ''' <summary>
    ''' The values match the item indexes of the sort combo boxes. Index 0 is the dash placeholder,
    ''' and 1 to 6 follow the order of the entries filled in New, so SelectedIndex can be cast
    ''' straight to this type.
    ''' </summary>
    Private Enum menuSortCrit
        ByFolder = 1
        ByFile = 2
        ByNVoc = 3
        ByDateChanged = 4
        ByDpM = 5
        ByLoaded = 6
    End Enum


    ''' <summary>
    ''' Entry point. It resets the per-call state, applies saved options, prepares the panels and
    ''' shows the form. The index download itself happens later in Form_Shown. After the show call
    ''' returns, it opens the menu chosen by meintResult.
    ''' </summary>
    Friend Sub CallShow()

        ' In wiki mode each call starts with an empty folder tree, so folders from an earlier call
        ' do not carry over.
        If mblnWiki Then
            mFolders = New clsImportWebFolders
        End If

        ' WinOpt in Form übertragen
        OptionsSet()

        ' Downloadmanager löschen / initialisieren:
        mDownloadManager.Initialize()
        ' Placeholder status until the first timer tick writes the real download manager status.
        lblDownloadManagerStatus.Text = Ty("Verzeichnis{{directory}} " & _
                "{{der Download-Dateien}} laden ...§01996§")

        mblnReturnToStep1 = False
        pnlGroupAndNews.Visible = False
        lblWeb.Visible = False
        lvwWeb.Visible = False
        pnlStats.Visible = False
        pnlWebFile.Visible = False

        WebFileInfoShow(Nothing)
        lblNoFiles.Visible = False

        ShowGroupAndNewsPanels()
        ' pnlStats, if visible, is placed at the shared top. pnlWebFile then fills the space from
        ' the resulting top down to pnlInfo.
        Dim intTop_px As Integer = pnlStats.Top ' ist immer desselben Top wie die anderen
        ShowPanel(pnlStats, gShow.ImportWeb_Stats, intTop_px)
        SetBoundsYAndHeight(pnlWebFile, intTop_px, pnlInfo.Top - intTop_px)

        mdtmWebDirDownloadDateTime = Now()

        ' Downloadcode-Zeichenkette ermitteln:
        CalcSubmitCode(False)

        ' Controls vorm Start einstellen:
        ' -------------------------------

        cmdOK.Enabled = False
        ' Download stays off until rows are selected. Stop stays on so the index download started
        ' in Form_Shown can be cancelled.
        SetDownloadState(False)
        cmdStop.Enabled = True

        ' Hidden until the index has loaded, because Form_Shown shows it only on success.
        pnlInfo.Visible = False

        ' Formular anzeigen:
        ' ------------------

        gfrmFrame.ShowWithCmdGen(Me, genuForm.ImportWeb)

        ' Nach dem Schließen das passende Menü anzeigen:
        ' ----------------------------------------------
        Select Case meintResult
            ' meintResult was set by cmdOK_Click, which every close path goes through.
            Case menuResult.MenuStep_1
                gfrmFrame.ShowMenu(1, 1)
            Case menuResult.MenuStep_1_4
                gfrmFrame.ShowMenu(1, 4)
        End Select

    End Sub


    '-------------------------------------------------------------
    '   Bounds von Form und Controls festlegen
    '-------------------------------------------------------------

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' SetAutoScaleModeOfSize is called with the initialization flag before the base size
            ' is assigned.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' Same handling as Size, applied to the client area.
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property


    ''' <summary>
    ''' Sets the starting bounds. Only the start width and height differ between wiki and normal
    ''' mode; the list of controls passed is the same.
    ''' </summary>
    Private Sub SetFrmBoundsLocal(ByVal vblnCallFromSubNew As Boolean)
        If mblnWiki Then
            SetFrmBounds(Me, mintSTART_WIDTH_WIKI_px, mintSTART_HEIGHT_WIKI_px, _
                cmdPreview, _
                cmdAddWikiRef, cmdDownloadLinklessPage, _
                lblInfo, lblInfoTitle, pnlGroupAndNews, pnlStats, _
                lblWeb, lblNoFiles)
        Else
            SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, _
                cmdPreview, _
                cmdAddWikiRef, cmdDownloadLinklessPage, _
                lblInfo, lblInfoTitle, pnlGroupAndNews, pnlStats, _
                lblWeb, lblNoFiles)
        End If

    End Sub


    '-------------------------------------------------------------
    '   Formular-Ereignisse
    '-------------------------------------------------------------

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        BTFActivated(Me, meintForm)
    End Sub

    ''' <summary>
    ''' Runs after the form appears. It downloads the index into WebDirFile, and on success loads,
    ''' sorts and shows it, optionally shows news, starts the timer and shows the list panels. On
    ''' failure it explains the problem and leaves only OK usable.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Dim Result As Long

        ' Anpassung an evtl. neue Sprache:
        BTFShown(Me, meintForm)
        ' Refresh paints the form before the blocking downloads that follow.
        Me.Refresh()


        ' The wiki indexes and the reference list must be ready before WebDirLoad, which reads
        ' lstWikiRefs to merge wiki files into mWebDir.
        If mblnWiki Then
            ' Download Wiki-Index als Download-Dateien:
            clsWikiRefs.Download(True)

            ' Wiki-Refs einlesen:
            RefreshLstWikiRef()
        End If


        ' Verzeichnis der Download-Dateien laden:

        mDownload = New clsDownload
        ' The index URL is the V5 download index followed by mstrSubmitCode. The file goes to the
        ' shared temp path. A negative result means the download failed.
        Result = mDownload.DownloadFile(clsURL.DownloadIndex(genuVersion.V5) & mstrSubmitCode, WebDirFile(), Nothing, Nothing)
        mDownload.Dispose()
        mDownload = Nothing


        ' Failure path: Stop is disabled because nothing is running. The message asks the user to
        ' check the connection and points to the main web page instead. OK is enabled so the form
        ' can be closed, and the list stays hidden.
        If Result < 0 Then
            cmdStop.Enabled = False
            Dim str As String = Ty("Das Verzeichnis{{directory}} der im Internet verfügbaren V+dateien konnte nicht aus dem Internet geladen werden.§01997§")
            str &= ControlChars.NewLine & ControlChars.NewLine & Ty("Bitte überprüfen Sie den Internetzugang und ggf. die Einstellungen der Firewall, um dem+V+trainer den Zugriff auf das Internet zu erlauben.§08294§")
            str &= " " & Ty("Rufen Sie die Download-Funktion anschließend bitte erneut auf.§08295§")
            str &= ControlChars.NewLine & ControlChars.NewLine & _
                Tx(Ty("Statt die Funktion 'V+dateien aus dem Internet laden' zu verwenden, können " & _
                "Sie uns auch direkt unter der Adresse ~1 im Internet besuchen und von dort aus " & _
                "V+dateien herunterladen.§01999§"), clsURL.DeveloperMain)
            MsgBoxWithProgramTitle(str, MsgBoxStyle.OkOnly)
            cmdOK.Enabled = True
            Exit Sub
        End If       ' Download war fehlerhaft

        ' Reached only on success: closing is allowed and the info panel is shown.
        cmdOK.Enabled = True
        pnlInfo.Visible = True

        Me.Refresh()
        ' The order matters: WebDirLoad rebuilds mintSort and mintDisplay to the new file count,
        ' WebDirSort reorders mintSort, and WebDirShow filters that order into the list.
        WebDirLoad()
        WebDirSort()
        WebDirShow()

        ' News is shown automatically only when the related checkbox is checked, and only items
        ' newer than the last stored news date, without a message if there are none.
        If BlnOfChk(chkNewsAuto) Then
            NewsShow(True, False)
        End If

        ' The download manager timer starts only after a successful index load, so its ticks never
        ' see an empty or stale mWebDir.
        timDownloadManager.Enabled = True
        pnlGroupAndNews.Visible = True
        lblWeb.Visible = True
        ' WebDirShow may already have hidden the list when no rows match, so it is made visible
        ' here only if still hidden.
        If Not lvwWeb.Visible Then
            lvwWeb.Visible = True
        End If
        pnlWebFile.Visible = True

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

    ''' <summary>
    ''' Escape (27) and Enter (13) both close through cmdOK_Click, so the same cleanup and result
    ''' handling apply as with the OK button.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Select Case e.KeyChar
            Case Chr(27), Chr(13)
                ' Formular schließen
                cmdOK_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Form_FormClosing(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close started by the user is cancelled here and sent through cmdOK_Click instead,
        ' which does the cleanup and then closes the form itself.
        If UserIsClosing(Me, e) Then
            cmdOK_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    '-------------------------------------------------------------
    '   Hilfe
    '-------------------------------------------------------------

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked

        ' "Was ist das?"-Fragezeichen beantworten:
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the default help behavior after the program's own hint is shown.
        e.Cancel = True

    End Sub


    '-------------------------------------------------------------
    '   Andere Subs
    '-------------------------------------------------------------

    Private Sub ShowPanel(ByVal vpnlNN As Panel, ByVal vblnVisible As Boolean, _
            ByRef rintTop_px As Integer)

        ' Stacks panels from the top: a visible panel moves to rintTop_px, and the value then
        ' moves to its bottom. Example: top 10 and a 50 px panel give Top = 10, and 60 is returned
        ' for the next panel. Hidden panels keep no space.
        If vblnVisible Then
            vpnlNN.Top = rintTop_px
            vpnlNN.Visible = True
            rintTop_px = vpnlNN.Bottom
        Else
            vpnlNN.Visible = False
        End If

    End Sub

    Private Sub ShowPanelRev(ByVal vpnlNN As Panel, ByVal vblnVisible As Boolean, _
            ByRef rintBottom_px As Integer)

        ' Mirror of ShowPanel, stacking from the bottom: the panel height is subtracted first and
        ' becomes the panel's top. Example: bottom 400 and a 60 px panel give Top = 340, and 340
        ' is returned.
        If vblnVisible Then
            rintBottom_px -= vpnlNN.Height
            vpnlNN.Top = rintBottom_px
            vpnlNN.Visible = True
        Else
            vpnlNN.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Applies the filter panel rules to one file. With filtering shown, a file passes if it is not
    ''' excluded by "new only", its change date is on or after the filter date, and its audience
    ''' matches. With filtering hidden, every file passes.
    ''' </summary>
    Private Function WebDirShowCalcShowFile(ByVal vWebDirFile As clsWebDirFile, _
            ByVal vdtmFilterDate As Date) As Boolean
        Dim blnShow As Boolean
        blnShow = False
        If gShow.ImportWeb_Filter Then
            ' With "new only" checked, files already on disk are dropped. With it unchecked,
            ' loaded and not-loaded files both go on to the date test.
            If Not vWebDirFile.mblnLoaded Or Not BlnOfChk(chkFilterNew) Then
                ' Only the date part is compared. When date filtering is off, WebDirShow passes
                ' DtmMinValue, so every date passes.
                If vWebDirFile.mdtmDateChanged.Date >= vdtmFilterDate Then
                    blnShow = vWebDirFile.AudienceMatchesCompilation()
                End If           ' Datum groß genug für aktuelles Filter
            End If
        Else
            blnShow = True
        End If
        WebDirShowCalcShowFile = blnShow
    End Function

    ''' <summary>
    ''' Either sort combo triggers a full resort and redisplay, but not during construction or while
    ''' the code fills the combos itself.
    ''' </summary>
    Private Sub cboSortWeb_SelectedIndexChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles _
            cboSortWeb_1.SelectedIndexChanged, cboSortWeb_2.SelectedIndexChanged

        Dim shoInd As Short

        If Not mblnInitializeDone Then Exit Sub
        shoInd = IndexOfName(CType(sender, ComboBox).Name)
        If mblnChanging Then Exit Sub

        ' Sortierung revidieren
        WebDirSort()
        WebDirShow()

    End Sub


    '-------------------------------------------------------------
    '   Dateiliste filtern nach...
    '-------------------------------------------------------------

    Private Sub chkFilterDate_CheckStateChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles chkFilterDate.CheckStateChanged

        ' Checking or unchecking the date filter only changes which rows pass, so the list is
        ' refiltered without resorting.
        If Not mblnInitializeDone Then Exit Sub

        If mblnChanging Then Exit Sub

        WebDirShow()

    End Sub

    Private Sub chkFilterNew_CheckStateChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles chkFilterNew.CheckStateChanged

        ' Same as the date filter: refilter only, the sort order does not change.
        If Not mblnInitializeDone Then Exit Sub

        If mblnChanging Then Exit Sub

        WebDirShow()

    End Sub


    '-------------------------------------------------------------
    '   Neuigkeits-Button gedrückt
    '-------------------------------------------------------------

    Private Sub cmdNewsAll_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cmdNewsAll.Click

        NewsShow(False, True)

    End Sub

    Private Sub cmdNewsNew_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cmdNewsNew.Click

        NewsShow(True, True)

    End Sub


    '-------------------------------------------------------------
    '   Aktuelle Aktionen beenden
    '-------------------------------------------------------------

    Private Sub cmdStop_Click(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cmdStop.Click

        ' Cancels both the single index download, if still running, and every queued
        ' download-manager task, then greys out the button.
        If Not mDownload Is Nothing Then mDownload.Cancel()
        If Not mDownloadManager Is Nothing Then mDownloadManager.Cancel()
        cmdStop.Enabled = False

    End Sub


    '-------------------------------------------------------------
    '   Web-Directory aus Datei laden
    '-------------------------------------------------------------

    Private Sub WebDirLoad()
        ' Rebuilds mWebDir from the index file. It collects groups (normal mode) or folders (wiki
        ' mode), merges files from the loaded wiki indexes in wiki mode, resets the sort and
        ' display arrays, restores the checked groups or folders and marks files already on disk.
        ' Any failure closes the form.
        Dim i As Integer, j As Integer, k As Integer, l As Integer
        Dim strGroup As String

        strGroup = ""
        ' The folder selection is saved before lstFolder is cleared, so it can be restored after
        ' the tree is rebuilt further down.
        If mblnWiki Then
            mstrFolderSelection = mFolders.Selection(mstrFolderSelection, lstFolder, mTopFolderItem)
            mblnChangingLstFolder = True
            lstFolder.Items.Clear()
            mblnChangingLstFolder = False
        Else
            ' Seeds the "*"-delimited string used to spot duplicate groups.
            strGroup = "*"
            lstGroup.Items.Clear()
        End If

        Try

            ' Web-Dir-Datei lesen:
            '---------------------

            If Not FileExists(WebDirFile()) Then
                MsgBoxWithProgramTitle(Ty("Das Verzeichnis{{directory}} der im Internet " & _
                    "verfügbaren V+dateien konnte nicht geöffnet werden!§02000§"), MsgBoxStyle.OkOnly)
                ' Closing here means the form is closed without WebDirSort or WebDirShow ever
                ' running on missing data.
                cmdOK_Click(Nothing, Nothing)
                Exit Sub
            End If
            ' A failed Load also closes the form; any message is left to Load.
            If Not mWebDir.Load(genuVersion.V5, WebDirFile()) Then
                cmdOK_Click(Nothing, Nothing)
                Exit Sub
            End If

            mstrMainURL = mWebDir.mstrLocation

            ' Bei dieser Gelegenheit gleich die Gruppen zusammenstellen:
            ' -----------------------------------------------------------

            Dim vWebDirFile As clsWebDirFile
            Dim WikiIndex1File As clsWikiIndex1
            Dim WikiRef As clsWikiRef
            Dim WikiIndex1Item As clsWikiIndex1Item
            Dim WikiIndex2 As clsWikiIndex2
            Dim WikiIndex2Item As clsWikiIndex2Item
            Dim WikiIndex3 As clsWikiIndex3
            Dim vWebDirTempFile As clsWebDirFile

            ' WebDir-Gruppen bzw. -Ordner sammeln:
            ' ------------------------------------
            For i = 1 To mWebDir.FileCount
                vWebDirFile = mWebDir.mFile(i)
                If mblnWiki Then
                    mFolders.Add(vWebDirFile.mTargetGroup, vWebDirFile.mstrFolder)
                Else
                    ' A group is listed once. The delimited string grows as "*", "*A*", "*A*B*",
                    ' so testing for "*" & name & "*" matches whole names only; "B" is not found
                    ' inside "*AB*".
                    If InStr(strGroup, "*" & vWebDirFile.mstrGroup & "*") = 0 Then
                        ' Die Gruppe ist noch nicht in lstGroup:
                        strGroup = strGroup & vWebDirFile.mstrGroup & "*"
                        lstGroup.Items.Add(vWebDirFile.mstrGroup)
                    End If
                End If
            Next i

            ' Wiki mode only: every wiki reference with a loaded index adds its target groups and
            ' folders to the tree, and its files to mWebDir.
            If mblnWiki And Not gWikiRefs Is Nothing Then

                ' Index 0 of lstWikiRefs is the main download root added by RefreshLstWikiRef, so
                ' the loop starts at 1 to visit only real wiki references.
                For j = 1 To lstWikiRefs.Items.Count - 1

                    WikiRef = CType(lstWikiRefs.Items(j), clsWikiRef)
                    ' References of the CreateNew type have no index, so they are skipped.
                    If WikiRef.meintType <> clsWikiRef.menuType.CreateNew Then

                        WikiIndex1File = WikiRef.mIndex1
                        If Not WikiIndex1File Is Nothing Then

                            ' Alle Sprachen dieser WikiRef als Ordner in lstFolder eintragen:

                            For i = 0 To WikiIndex1File.ItemCount - 1

                                ' Der Downloadindex für die Zielsprache dieser Wiki-Referenz
                                WikiIndex1Item = WikiIndex1File.Item(i)
                                ' Each target group gets its own top-level entry in the folder
                                ' tree, even if no folders follow.
                                mFolders.Add(WikiIndex1Item.TargetGroup)

                                WikiIndex2 = WikiIndex1Item.mIndex2
                                If Not WikiIndex2 Is Nothing Then

                                    ' Alle Verzeichnisse in dieser Sprache eintragen:
                                    ' -----------------------------------------------
                                    For k = 0 To WikiIndex2.ItemCount - 1

                                        WikiIndex2Item = WikiIndex2.Item(k)
                                        mFolders.Add(WikiIndex1Item.TargetGroup, WikiIndex2Item.mstrFolder)

                                        ' Den Index der Dateien in diesem Verzeichnis abarbeiten,
                                        ' jede gefundene Datei in das Web-Verzeichnis übertragen:
                                        WikiIndex3 = WikiIndex2Item.mIndex3
                                        If Not WikiIndex3 Is Nothing Then

                                            For l = 0 To WikiIndex3.ItemCount - 1

                                                ' Each file from the third-level index is completed
                                                ' before it is added to mWebDir: folder, a fixed
                                                ' audience, the preview link, the owning reference
                                                ' and the local file name.
                                                vWebDirTempFile = WikiIndex3.Item(l)
                                                With vWebDirTempFile
                                                    .mstrFolder = WikiIndex3.mstrFolder

                                                    ' Für Wiki-Downloads
                                                    .meintAudience = clsWebDir.menuAudience.LKGAndTheo

                                                    ' The preview link comes from the reference's
                                                    ' default member applied to the download path. It is
                                                    ' already absolute, which is why WebFileInfoShow
                                                    ' does not prefix mstrMainURL for wiki files.
                                                    .mstrURLPreview = WikiRef(.mstrURLDownload)
                                                    .mWikiRef = WikiRef
                                                    ' The local name combines the file base with the
                                                    ' reference and adds the V5 suffix. CalcLoaded then
                                                    ' looks for this name on disk.
                                                    .mstrNewFile = clsWiki.VFFileBaseWithWikiRef(vWebDirTempFile.mstrFile, WikiRef) & gstrSUFFIX_VT(genuVersion.V5)
                                                End With
                                                mWebDir.AddFile(vWebDirTempFile)

                                            Next l

                                        End If


                                    Next k

                                End If

                            Next i

                        End If
                    End If      ' Create-New WikiRef?

                Next j

            End If

            ' Sortier- und Anzeige-Variablen
            ' ------------------------------

            ReDim mintDisplay(mWebDir.FileCount - 1)
            ' Both arrays are sized to the new file count. Example with 3 files: mintSort =
            ' {unused, 1, 2, 3} and mintDisplay = {1, 2, 3}. With 0 files mintDisplay gets no
            ' elements, and WebDirSort and WebDirShow both skip work.
            ReDim mintSort(mWebDir.FileCount)
            For i = 1 To mWebDir.FileCount
                mintSort(i) = i
                mintDisplay(i - 1) = i
            Next i
            mintNDisplay = mWebDir.FileCount

            ' lstGroup bzw. lstFolder füllen, die gewählten Gruppen anhaken
            ' ------------------------------------------------------------

            If mblnWiki Then
                ' Redraws the folder tree with the saved selection. The flag keeps the rebuild
                ' from triggering a refresh.
                mblnChangingLstFolder = True
                mFolders.ToLst(lstFolder, mstrFolderSelection, gInstallInfo, mTopFolderItem)
                mblnChangingLstFolder = False
            Else
                If lstGroup.Items.Count > 0 Then
                    mblnChanging = True
                    ' Restores the checked groups from the saved options. An empty or "*" option
                    ' checks every group; otherwise only groups whose "*"-enclosed name appears in
                    ' the saved string are checked.
                    For j = 0 To lstGroup.Items.Count - 1
                        ' In den Optionen waren bei vorhergehender Verwendung bestimmte angeklickt:
                        If gWinOpt.mstrIWebGroup = "" Or gWinOpt.mstrIWebGroup = "*" Then
                            lstGroup.SetItemChecked(j, True)
                        Else
                            lstGroup.SetItemChecked(j, InStr(gWinOpt.mstrIWebGroup, "*" & ObjStr(lstGroup.Items(j), "", "") & "*") > 0)
                        End If
                    Next j
                    mblnChanging = False
                End If
                ' Marks no group as selected after the refill.
                SetLst(lstGroup, -1)
            End If

            ' Runs after the wiki merge, so files added from wiki indexes are also checked against
            ' the disk.
            CalcLoaded(False)


        Catch e As Exception
            ' The error is reported against the index file, and the form is closed.
            ErrorMsg(genuErrorLevel.High, e, WebDirFile(), "")
            cmdOK_Click(Nothing, Nothing)
        End Try
    End Sub


    '-------------------------------------------------------------
    '   Web-Verzeichnis für die Anzeige aufbereiten / sortieren:
    '-------------------------------------------------------------

    Private Sub WebDirSort()
        ' Builds up to mshoN_SORT_WEB criteria, either from the sort combos (when the sort panel
        ' is shown) or as folder then file name, and reorders mintSort from 1 to FileCount with
        ' the criteria comparer. mFile itself is left in place.
        Dim shoIDummy As Integer, shoDummy As Short
        Dim inds(mshoN_SORT_WEB) As menuSortCrit
        Dim blnDesc(mshoN_SORT_WEB) As Boolean

        ' Ohne eingetragene Dateien gibt es nichts zu sortieren:
        If mWebDir.FileCount = 0 Then Exit Sub

        shoIDummy = 0
        If gShow.ImportWeb_Sort Then


            '   Nach dem, was in der Sort-Combobox gerade steht sortieren:
            '   -----------------------------------------------------------

            For shoDummy = 1 To mshoN_SORT_WEB
                ' Index 0 is the dash placeholder and adds no criterion. The chosen criteria are
                ' packed from slot 1, so combo 2 alone becomes criterion 1.
                If Not cboSortWeb(shoDummy).SelectedIndex <= 0 Then
                    shoIDummy += 1
                    inds(shoIDummy) = CType(cboSortWeb(shoDummy).SelectedIndex, menuSortCrit)
                    Select Case inds(shoIDummy)
                        ' Counts, dates, popularity and the loaded flag sort largest first; folder
                        ' and file sort A to Z.
                        Case menuSortCrit.ByNVoc, menuSortCrit.ByDateChanged, menuSortCrit.ByDpM, menuSortCrit.ByLoaded
                            ' Nur diese werden absteigend sortiert
                            blnDesc(shoIDummy) = True
                        Case Else
                            blnDesc(shoIDummy) = False
                    End Select
                End If
            Next shoDummy

        Else

            ' Ohne Sortier-Auswahl: Nach Ordner, Dateiname sortieren
            ' ------------------------------------------------------

            shoIDummy = 2
            inds(1) = menuSortCrit.ByFolder
            blnDesc(1) = False
            inds(2) = menuSortCrit.ByFile
            blnDesc(2) = False

        End If

        ' When both combos show the placeholder, folder then file ascending is used. Example:
        ' combo 1 on the date entry (4) and combo 2 on the placeholder give one criterion, date
        ' descending; both placeholders fall back to folder, file.
        If shoIDummy = 0 Then
            inds(1) = menuSortCrit.ByFolder
            blnDesc(1) = False
            inds(2) = menuSortCrit.ByFile
            blnDesc(2) = False
            shoIDummy = 2
        End If

        ' Sortieroutine der Arrays aufrufen
        ' --------------------------------

        clsSort(Of clsWebDirFile).Sort(mintSort, 1, mWebDir.mFile, 1, mWebDir.FileCount, _
                New clsCompareByCrit(inds, blnDesc, shoIDummy), True, Nothing, 0, 100)

    End Sub

    ''' <summary>
    ''' Compares two files by an ordered list of criteria. The first criterion that gives a
    ''' difference decides, and later criteria only break ties.
    ''' </summary>
    Private Class clsCompareByCrit
        Implements System.Collections.Generic.IComparer(Of clsWebDirFile)
        Friend meintSortCrit() As menuSortCrit
        Friend mblnSortCritDesc() As Boolean
        Friend mintNSortCrit As Integer
        ''' <summary>
        ''' The arrays are kept by reference and read from index 1 up to vintNSortCrit; slot 0 is
        ''' never used.
        ''' </summary>
        Friend Sub New(ByVal veintSortCrit() As menuSortCrit, ByVal vblnSortCritDesc() As Boolean, ByVal vintNSortCrit As Integer)
            meintSortCrit = veintSortCrit
            mblnSortCritDesc = vblnSortCritDesc
            mintNSortCrit = vintNSortCrit
        End Sub
        Public Function Compare(ByVal x As clsWebDirFile, ByVal y As clsWebDirFile) As Integer _
                Implements System.Collections.Generic.IComparer(Of clsWebDirFile).Compare
            Dim i As Integer, intDummy As Integer
            For i = 1 To mintNSortCrit
                Select Case meintSortCrit(i)
                    Case menuSortCrit.ByFolder
                        ' Text comparison ignores case, so "abc" and "ABC" count as equal for
                        ' folders and file names.
                        intDummy = StrComp(x.mstrFolder, y.mstrFolder, CompareMethod.Text)
                    Case menuSortCrit.ByFile
                        intDummy = StrComp(x.mstrFile, y.mstrFile, CompareMethod.Text)
                    Case menuSortCrit.ByNVoc
                        intDummy = NumComp(x.mintNVoc, y.mintNVoc)
                    Case menuSortCrit.ByDateChanged
                        intDummy = NumComp(x.mdtmDateChanged, y.mdtmDateChanged)
                    Case menuSortCrit.ByDpM
                        intDummy = NumComp(x.msngDpM, y.msngDpM)
                    Case menuSortCrit.ByLoaded
                        intDummy = NumComp(x.mblnLoaded, y.mblnLoaded)
                End Select
                ' A descending criterion flips the sign, so a larger date or count sorts first. It
                ' applies before the tie test, so a zero result stays zero.
                If mblnSortCritDesc(i) Then intDummy = -intDummy
                If intDummy <> 0 Then Exit For
            Next i
            Compare = intDummy
        End Function

    End Class

    '-------------------------------------------------------------
    '   Gefilterte und sortierte Dateiliste anzeigen
    '-------------------------------------------------------------

    Private Sub WebDirShow()
        ' Refills mintDisplay from the sorted mintSort, keeping only files that pass the group (or
        ' folder and source) test and the filter test. It then updates the virtual list size, the
        ' "no files" label and the statistics. On any error it empties and hides the list.
        Dim vdtmFilterDate As Date
        Dim i As Integer, iD As Integer
        Dim strGroup As String
        Dim blnShow As Boolean
        Dim slstDummyFolder As clsSortedStringArray
        Dim WebDirFile As clsWebDirFile
        Dim j As Integer

        strGroup = ""
        slstDummyFolder = Nothing
        Try

            ' Filter-Datum einmal ermitteln
            ' -----------------------------

            If gShow.ImportWeb_Filter And BlnOfChk(chkFilterDate) Then
                ' The date is read once here. Parsing throws if the text is not a date, which the
                ' Catch below handles by hiding the list.
                vdtmFilterDate = CultDtm(txtDate.Text)
            Else
                vdtmFilterDate = DtmMinValue()
            End If

            ' Showing the list in wiki mode also queues any wiki index files still missing for the
            ' checked folders.
            If mblnWiki And Not gWikiRefs Is Nothing Then
                AddWikiDownloadTasks()
            End If

            If mblnWiki Then
                ' Holds the active folder names and is disposed after the loop.
                slstDummyFolder = mFolders.ActiveFolders(lstFolder)
            ElseIf lstGroup.Items.Count > 0 Then
                strGroup = "*"
                For i = 0 To lstGroup.Items.Count - 1
                    ' When the group panel is hidden, every group counts as checked. Example:
                    ' "English" and "French" checked give "*English*French*", and a file of group
                    ' "French" passes because "*French*" is found.
                    If (lstGroup.GetItemChecked(i) Or Not gShow.ImportWeb_Group) AndAlso InStr(strGroup, "*" & ObjStr(lstGroup.Items(i), "", "") & "*") = 0 Then
                        ' Gewählte Gruppe in strGroup einfügen, ohne Doppelte:
                        strGroup = strGroup & ObjStr(lstGroup.Items(i), "", "") & "*"
                    End If
                Next i
            End If

            ' The count restarts at 0, and the loop writes the visible mFile indexes from
            ' mintDisplay(0) onward in the order given by mintSort.
            mintNDisplay = 0
            If mWebDir.FileCount > 0 Then
                For j = 1 To mWebDir.FileCount
                    iD = mintSort(j)
                    WebDirFile = mWebDir.mFile(iD)
                    blnShow = False

                    If mblnWiki Then

                        ' In wiki mode a file must first be in an active folder. With the filter
                        ' panel shown, its source must also be checked in lstWikiRefs.
                        blnShow = clsImportWebFolders.ShowFile(slstDummyFolder, WebDirFile)

                        If blnShow AndAlso lstWikiRefs.Items.Count > 0 Then
                            If gShow.ImportWeb_Filter Then
                                If WebDirFile.mWikiRef Is Nothing Then
                                    ' Files without a wiki reference come from the main download
                                    ' root, which is item 0 of lstWikiRefs.
                                    If Not lstWikiRefs.GetItemChecked(0) Then
                                        blnShow = False
                                    End If
                                Else
                                    For i = 1 To lstWikiRefs.Items.Count - 1

                                        ' Items are matched by object identity with the file's
                                        ' reference, so only the exact reference object added to
                                        ' the list counts.
                                        If lstWikiRefs.Items(i) Is WebDirFile.mWikiRef Then
                                            If Not lstWikiRefs.GetItemChecked(i) Then
                                                ' In lstWikiRefs ist die Quelle abgewählt:
                                                blnShow = False
                                            End If
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        End If

                    Else

                        ' Normal mode: the file is shown only when its group appears in the
                        ' delimited string of checked groups.
                        blnShow = InStr(strGroup, "*" & WebDirFile.mstrGroup & "*") > 0

                    End If


                    If blnShow Then

                        If WebDirShowCalcShowFile(WebDirFile, vdtmFilterDate) Then

                            mintDisplay(mintNDisplay) = iD
                            mintNDisplay += 1

                        End If           ' Datum groß genug für aktuelles Filter
                    End If
                Next j
            End If
            ' The folder list built for the wiki test is released once the loop is done.
            If Not slstDummyFolder Is Nothing Then slstDummyFolder.Dispose()

            ' lvwWeb die Anzahl der anzuzeigenden Einträge zuweisen:
            ' ******************************************************

            If mintNDisplay = 0 Then
                lvwWeb.Visible = False
                ' The "no files" hint appears only if the index has files and filters hid all of
                ' them. An empty index shows neither the list nor the hint.
                lblNoFiles.Visible = (mWebDir.FileCount > 0)

            Else

                lblNoFiles.Visible = False
                SetDownloadState(False)
                lvwWeb.Visible = True
                ' The virtual list asks DisplayItem only for rows below this size, and each row
                ' maps through mintDisplay.
                lvwWeb.VirtualListSize = mintNDisplay
                lvwWeb.Scrollable = False
                lvwWeb.Scrollable = True
                lvwWeb.Refresh()
                SetCtrVisible(lvwWeb, True)
                ' Statistik aktualisieren:
                ' ------------------------
                WebDirStat(0)
                ' Called with Nothing to update the selection statistics, the Download button and
                ' the info panel after the rows have changed.
                lvwWeb_ItemSelectionChanged(lvwWeb, Nothing)

            End If
        Catch e As Exception
            ' On failure the list gets no rows and is hidden, so no stale rows are fetched.
            lvwWeb.VirtualListSize = 0
            lvwWeb.Visible = False
        End Try
    End Sub


    '-------------------------------------------------------------
    '   Wenn andere Gruppe ausgewählt: Anzeige refreshen
    '-------------------------------------------------------------

    Private Sub lstGroup_SelectedIndexChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles lstGroup.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub

        ' Groups only exist in normal mode; in wiki mode lstFolder and lstWikiRefs drive the
        ' refresh.
        If mblnWiki Then Exit Sub

        WebDirShow()

    End Sub


    '-------------------------------------------------------------
    '   Temporäre Dateien
    '-------------------------------------------------------------
    Private Shared Function WebDirFile() As String
        ' Fixed temp file for the downloaded index, shared by Form_Shown (write) and WebDirLoad
        ' (read).
        WebDirFile = PathAndFile(gUser.TempPath, "DownloadIndex.tmp")
    End Function

    Private Shared Function WebFileCompressedTemp() As String
        ' Temp target for compressed data packs, handed to the download manager for each non-wiki
        ' download.
        WebFileCompressedTemp = PathAndFile(gUser.TempPath, "DownloadComp.tmp")
    End Function

    ''' <summary>
    ''' Sets mblnLoaded on every file by looking for its local name first in the common folder, then
    ''' in the user's folder. The wait cursor is shown during the disk checks and restored
    ''' afterwards; errors are silently ignored.
    ''' </summary>
    Private Sub CalcLoaded(ByVal vblnShowInGrd As Boolean)
        ' Die Flag mblnLoaded in allen WebDirFiles setzen, wenn die Datei lokal vorhanden ist

        If mWebDir.FileCount = 0 Then Exit Sub

        Dim crsPrevious As System.Windows.Forms.Cursor
        Dim blnExists As Boolean
        Dim j As Integer

        Try

            crsPrevious = MousePointerCurrent
            MousePointerHourglass()

            For j = 1 To mWebDir.FileCount

                Dim vFile As clsWebDirFile = mWebDir.mFile(j)

                blnExists = FileExists(gInstallInfo.PathCommonVoc(vFile.mstrFolder), vFile.mstrNewFile)
                ' The user path is joined by plain concatenation, while the common path is passed
                ' to FileExists as a separate argument.
                If Not blnExists Then blnExists = FileExists(gUser.PathVoc(vFile.mstrFolder) & vFile.mstrNewFile)
                vFile.mblnLoaded = blnExists

            Next

            ' Repaints the list so the loaded column shows the new flags.
            lvwWeb.Refresh()

            MousePointerCurrent = crsPrevious

        Catch e As Exception

        End Try

    End Sub

    '-------------------------------------------------------------
    '   Filter-Datum
    '-------------------------------------------------------------

    Private Sub txtDate_KeyPress(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDate.KeyPress
        ' Enter validates the date at once and moves focus to the list, so the filter applies
        ' without leaving the box by hand.
        If e.KeyChar = Chr(13) Then
            e.Handled = True
            txtDate_Validating(txtDate, New System.ComponentModel.CancelEventArgs(False))
            SecureSetFocus(lvwWeb)
        End If
    End Sub

    Private Sub txtDate_Validating(ByVal sender As Object, _
            ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDate.Validating
        Dim ErrE As Exception
        Try
            ' If the wrapper rejects the input and throws, the list is not refiltered and a date
            ' hint is shown instead.
            mTxtDate.Validating(sender, e)
            WebDirShow()
        Catch ErrE
            clsHelp.ShowDateErrorHint()
        End Try
    End Sub


    '-----------------------------------------------------------------------------
    '   Stellt alle Besonderheiten des Formulars ein:
    '-----------------------------------------------------------------------------

    Private Sub OptionsSet()
        ' Writing saved options into the controls fires change events; the flag stops those from
        ' resorting or refiltering half-set state.
        mblnChanging = True
        gWinOpt.SetToFrm(Me)
        mblnChanging = False
    End Sub


    '-------------------------------------------------------------
    '   WinOpt aus Form übernehmen
    '-------------------------------------------------------------

    Private Sub OptionsGet()
        ' Copies the control states back into the saved options. cmdOK_Click calls it before the
        ' form is hidden and closed.
        gWinOpt.GetFromFrm(Me)

    End Sub


    '-------------------------------------------------------------
    '   Info über eine Datei anzeigen:
    '-------------------------------------------------------------

    Private Sub WebFileInfoShow(ByVal vFile As clsWebDirFile)

        ' [vFile = Nothing] => löschen und fertig
        ' ---------------------------------------

        If vFile Is Nothing Then
            ' Nothing clears the info panel and hides the preview button; it is used whenever zero
            ' or several rows are selected.
            lblFolder.Text = ""
            lblFileName.Text = ""
            txtFileInfo.Text = ""
            mstrPreviewURL = ""
            cmdPreview.Visible = False
            Exit Sub
        End If


        ' Anzuzeigende Datei abarbeiten
        ' -----------------------------

        lblFolder.Text = vFile.mstrFolder
        lblFileName.Text = NoSuffixVTCur(vFile.mstrFile)
        txtFileInfo.Text = vFile.Info(mblnWiki)
        ' An empty preview path means no preview. Otherwise non-wiki paths are relative to
        ' mstrMainURL, while wiki paths are already complete.
        If String.IsNullOrEmpty(vFile.mstrURLPreview) Then
            mstrPreviewURL = ""
        Else
            If vFile.mWikiRef Is Nothing Then
                mstrPreviewURL = mstrMainURL & vFile.mstrURLPreview
            Else
                mstrPreviewURL = vFile.mstrURLPreview
            End If
        End If
        ' The preview button needs both the preview option turned on and a preview link.
        cmdPreview.Visible = gShow.ImportWeb_Preview And Not String.IsNullOrEmpty(mstrPreviewURL)


    End Sub


    '-------------------------------------------------------------
    '   Statistik anzeigen:
    '-------------------------------------------------------------

    Private Sub WebDirStat(ByVal vshoInd As Short)
        ' Totals folders, files, entries and compressed size over the displayed rows. With vshoInd
        ' 0 it counts all of them; with 1 it counts only the selected ones. The results go to the
        ' label pair at that index.
        Dim strGroup As String
        Dim lngBytesCompr As Long, i As Integer
        Dim iD As Integer
        Dim intNVoc As Integer
        Dim WebDirFile As clsWebDirFile
        Dim shoGroup As Integer, shoVoc As Integer

        shoGroup = 0
        shoVoc = 0
        intNVoc = 0
        lngBytesCompr = 0

        strGroup = "*"
        For i = 0 To mintNDisplay - 1
            ' Loops over display positions, not mFile indexes, so selection indexes from the list
            ' view can be tested directly.
            If vshoInd = 0 OrElse lvwWeb.SelectedIndices.Contains(i) Then
                iD = mintDisplay(i)
                WebDirFile = mWebDir.mFile(iD)
                ' Folders are counted once each, with the same "*"-delimited string trick used for
                ' groups.
                If InStr(strGroup, "*" & WebDirFile.mstrFolder & "*") = 0 Then
                    strGroup = strGroup & WebDirFile.mstrFolder & "*"
                    shoGroup += 1
                End If
                shoVoc += 1
                intNVoc += WebDirFile.mintNVoc
                lngBytesCompr += WebDirFile.mlngSizeCompr
            End If
        Next i
        lblFolders(vshoInd).Text = CultStr(shoGroup, True)
        lblFiles(vshoInd).Text = CultStr(shoVoc, True)
        lblVocs(vshoInd).Text = CultStr(intNVoc, True)
        ' Bytes become kilobytes, and CLng rounds halves to even: 1536 bytes give 1.5 and show 2,
        ' 2560 bytes give 2.5 and also show 2.
        lblBytesCompr(vshoInd).Text = CultStr(CLng(lngBytesCompr / 1024), True)


    End Sub


    '-------------------------------------------------------------
    '   Neuigkeiten:
    '-------------------------------------------------------------

    Private Sub NewsShow(ByVal vblnSinceLastNewsDate As Boolean, ByVal vblnShowMsgIfNone As Boolean)
        ' ----------------------------------------------
        '   vblnSinceLastNewsDate:
        '     true: zeige alle Neuigkeiten seit dem letzten
        '           gespeicherten Nachrichtendatum
        '     false: zeige alle Neuigkeiten
        '   vblnShowMsgIfNone:
        '     true: Meldung anzeigen, wenn keine Neuigkeiten
        '           verfügbar sind
        '     false: wenn keine Neuigkeiten anzuzeigen -> keine MsgBox
        ' ----------------------------------------------
        Dim j As Integer
        ' Gathers news items that match the audience and are on or after the cutoff, working from
        ' the highest news index down. It stops with "[...]" once adding an item would pass 32000
        ' characters, then shows the text or, if empty and asked to, a "no news since" message.
        Dim dtmMax As Date, dtmNews As Date
        Dim blnShowNews As Boolean

        Dim stb As New System.Text.StringBuilder
        Dim strNews As String, strHead As String, strHeadCaption As String

        Try
            ' Passende News in den String sammeln:
            ' ------------------------------------

            If vblnSinceLastNewsDate Then
                ' The cutoff is either the saved last news date or the earliest allowed date,
                ' which lets every item through.
                dtmNews = gWinOpt.mdtmIWebNewsDate
            Else
                dtmNews = mdtmDATE_MIN
            End If
            dtmMax = mdtmDATE_MIN

            If mWebDir.NewsCount > 0 Then
                For j = mWebDir.NewsCount To 1 Step -1
                    Dim objNews As clsWebDirNews = mWebDir.mNews(j)
                    blnShowNews = objNews.AudienceMatchesCompilation()
                    If blnShowNews Then
                        ' The newest matching date is tracked even for items before the cutoff, so
                        ' the "no news since" message can name it.
                        dtmMax = MaxDtm(dtmMax, objNews.mdtmDate)
                        If objNews.mdtmDate >= dtmNews Then
                            strHead = Tx(Ty("Nachricht vom ~1§02007§"), CultStr(objNews.mdtmDate, False))
                            ' The dash line under each heading is 1.6 times the heading length, so
                            ' a 20-character heading gets 32 dashes.
                            strHead &= vbNewLine & New String("-"c, CInt(Len(strHead) * 1.6)) & vbNewLine
                            If stb.Length > 0 Then stb.Append(vbNewLine & vbNewLine & vbNewLine)
                            ' The check runs before appending, so the text stays within the limit
                            ' and a "[...]" marks that older items were left out.
                            If stb.Length + Len(strHead) + Len(objNews.mstrMsg) > 32000 Then
                                stb.Append("[...]" & vbNewLine & vbNewLine)
                                Exit For
                            End If
                            stb.Append(strHead & objNews.mstrMsg)
                        End If
                    End If
                Next j
            End If

            If stb.Length = 0 Then
                ' Keine neuere Meldung!
                If vblnShowMsgIfNone Then
                    MsgBoxWithProgramTitle(Tx(Ty("Seit dem ~1 liegen keine neuen Nachrichten vor!§02008§"), _
                        CultStr(dtmMax, False)), MsgBoxStyle.OkOnly)
                End If         ' Keine Meldung anzeigen, wenn nicht explizit gewünscht
            Else
                ' Es liegt was Neues vor.
                If vblnSinceLastNewsDate And dtmNews > mdtmDATE_MIN Then
                    ' The "since last visit" heading is used only when a real earlier date is
                    ' known, not the minimum placeholder.
                    strHeadCaption = Tx(Ty("V+trainer-Nachrichten seit dem letzten " & _
                        "Aufruf am ~1:§02009§"), CultStr(dtmNews, False))
                Else
                    strHeadCaption = Ty("V+trainer-Nachrichten§02010§")
                End If
                strHeadCaption &= vbNewLine & Ty("(aktuellste Nachricht zuerst)§02011§")
                strNews = Ty("V+trainer-News§02012§")

                frmMedShow.CallShowText(strHeadCaption & ControlChars.NewLine & ControlChars.NewLine & stb.ToString, _
                    strNews, TriState.True, True, 0, 0)
            End If
        Catch e As Exception
        End Try
    End Sub


    '-------------------------------------------------------------
    '   Submit-Code für den Server berechnen:
    '-------------------------------------------------------------

    Private Sub CalcSubmitCode(ByVal vblnOnlyID As Boolean)

        ' Resets the code that gets appended to download URLs.
        mstrSubmitCode = ""

    End Sub


    '-------------------------------------------------------------
    '   Einen long-int-Wert an Zeichencode hängen:
    '-------------------------------------------------------------

    Private Sub AddLong(ByVal vintILong As Integer)
        ' Appends a non-negative integer in base 31, with negatives treated as 0. The lowest digit
        ' is found first and uses the first 31 table characters; each higher digit is put in front
        ' with offset 31. Example: 100 = 3·31 + 7 gives the character at position 35 followed by
        ' the one at position 8.
        Dim i As Integer, strT As String
        If vintILong < 0 Then vintILong = 0
        strT = ""
        Do
            i = vintILong Mod 31
            vintILong \= 31
            ' Only the first digit found, which ends up last, stays in the lower half, so the end
            ' of each number can be recognized.
            If Len(strT) > 0 Then i += 31
            strT = Mid(mstrCHARS, i + 1, 1) & strT
        Loop While vintILong <> 0
        mstrSubmitCode &= strT

    End Sub


    ''' <summary>
    ''' The one shutdown path, used by the OK button, the keys and the close box. It stops all
    ''' downloads and the timer, releases wiki index data, saves options, hides and closes the form,
    ''' and then records which menu to open next.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOK.Click


        ' Pending control validation, such as the date box, runs before anything is torn down.
        ValidateControls(Me)
        If Not mDownload Is Nothing Then mDownload.Cancel()
        timDownloadManager.Enabled = False
        If Not mDownloadManager Is Nothing Then mDownloadManager.Cancel()
        If Not gWikiRefs Is Nothing Then gWikiRefs.DisposeIndex1()


        ' Lets queued events run so that cancelled downloads can react before the data they use is
        ' disposed.
        DoEvents(genuDoEventsReason.CancelRunningProgress)

        ' WinOpt aktualisieren
        OptionsGet()

        FormHide(Me, genuForm.ImportWeb)
        ' The virtual list is emptied before mWebDir is disposed, so no row request reaches the
        ' released data.
        lvwWeb.VirtualListSize = 0
        mWebDir.Dispose()
        mWebDir = New clsWebDir("")
        FormClose(Me)

        ' After at least one download request the caller goes to menu step 1; otherwise it goes to
        ' step 1, item 4.
        If mblnReturnToStep1 Then
            meintResult = menuResult.MenuStep_1
        Else
            meintResult = menuResult.MenuStep_1_4
        End If

    End Sub


    Private Sub txtFileInfo_TextChanged(ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles txtFileInfo.TextChanged
    End Sub


    '-------------------------------------------------------------
    '   Listview: Spaltenköpfe...
    '-------------------------------------------------------------

    Private Sub lvwWeb_DrawColumnHeader(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvwWeb.DrawColumnHeader
        ' Column headers are drawn by the system.
        e.DrawDefault = True
    End Sub

    '-------------------------------------------------------------
    '   Virtuelles Item liefern
    '-------------------------------------------------------------

    Private Sub lvwWeb_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lvwWeb.RetrieveVirtualItem
        ' Virtual list callback. It builds the row on demand; when DisplayItem returns Nothing for
        ' an out-of-range index, the item is left unset.
        Dim ItemDummy As System.Windows.Forms.ListViewItem

        ItemDummy = DisplayItem(e.ItemIndex)
        If Not ItemDummy Is Nothing Then
            e.Item = ItemDummy
        End If
    End Sub


    '-------------------------------------------------------------
    '   ItemSelectionChanged: Statistik nachtragen...
    '-------------------------------------------------------------

    Private Sub lvwWeb_ItemSelectionChanged(ByVal sender As Object, _
            ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwWeb.ItemSelectionChanged
        ' Updates the selection statistics and the Download button. With exactly one row selected
        ' it shows that file's details, otherwise it clears them.
        Dim shoSel As Integer, intDis As Integer

        WebDirStat(1)
        SetDownloadState(lvwWeb.SelectedIndices.Count > 0)

        If lvwWeb.SelectedIndices.Count = 1 Then
            shoSel = lvwWeb.SelectedIndices(0)
            ' Über das Array mintDisplay den eigentlichen 
            ' WebDir-Index besorgen
            If shoSel < 0 Or shoSel >= mintNDisplay Then Exit Sub
            intDis = mintDisplay(shoSel)
            WebFileInfoShow(mWebDir.mFile(intDis))
        Else
            WebFileInfoShow(Nothing)
        End If
    End Sub

    Private Sub lvwWeb_VirtualItemsSelectionRangeChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewVirtualItemsSelectionRangeChangedEventArgs) Handles lvwWeb.VirtualItemsSelectionRangeChanged
        ' Range selection in virtual mode does not raise the per-item event, so it goes to the
        ' same handler.
        lvwWeb_ItemSelectionChanged(sender, Nothing)
    End Sub


    '-------------------------------------------------------------
    '   lvwWeb: Layout = Spaltenbreiten eingestellt:
    '-------------------------------------------------------------

    Private Sub lvwWeb_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwWeb.Layout
        ' Resizes the columns whenever the list is laid out. The fixed columns keep their widths
        ' and the flexible ones share the rest by the width fractions, never going below the
        ' minimum.
        Dim intW As Integer        ' WebDir width
        ' Während der Initialisierung abbrechen:
        If Not mblnInitializeDone Or lvwWeb.Columns.Count < 6 Then Exit Sub

        ' Ansonsten die Breiten anpassen!

        intW = lvwWeb.Width - Pix(mintWIDTH_VSB_px)
        ' 188 is the sum of the four fixed widths. Example, taking Pix as unscaled: width 860
        ' minus 24 minus 188 leaves 648, so in normal mode folder gets 259 and file 389.
        intW -= 188

        If mblnWiki Then

            With lvwWeb
                ' Wiki mode has eight columns; source (column 5) sits between date and popularity,
                ' matching the order built in New and DisplayItem.
                .Columns(0).Width = MaxInt(CInt(intW * msngWIDTH_COL_WIKI_TARGET_GROUP), Pix(mintWIDTH_MIN_px))
                .Columns(1).Width = MaxInt(CInt(intW * msngWIDTH_COL_WIKI_FOLDER), Pix(mintWIDTH_MIN_px))
                .Columns(2).Width = MaxInt(CInt(intW * msngWIDTH_COL_WIKI_FILE), Pix(mintWIDTH_MIN_px))
                .Columns(3).Width = Pix(mintWIDTH_COL_NVOC_px)
                .Columns(4).Width = Pix(mintWIDTH_COL_DATE_px)
                .Columns(5).Width = MaxInt(CInt(intW * msngWIDTH_COL_WIKI_SOURCE), Pix(mintWIDTH_MIN_px))

                .Columns(6).Width = Pix(mintWIDTH_COL_DPM_px)
                .Columns(7).Width = Pix(mintWIDTH_COL_LOADED_px)

            End With

        Else

            With lvwWeb
                .Columns(0).Width = MaxInt(CInt(intW * msngWIDTH_COL_FOLDER), Pix(mintWIDTH_MIN_px))
                .Columns(1).Width = MaxInt(CInt(intW * msngWIDTH_COL_FILE), Pix(mintWIDTH_MIN_px))
                .Columns(2).Width = Pix(mintWIDTH_COL_NVOC_px)
                .Columns(3).Width = Pix(mintWIDTH_COL_DATE_px)
                .Columns(4).Width = Pix(mintWIDTH_COL_DPM_px)
                .Columns(5).Width = Pix(mintWIDTH_COL_LOADED_px)
            End With

        End If


    End Sub


    '-------------------------------------------------------------
    '   DisplayItem abrufen:
    '-------------------------------------------------------------

    Private Function DisplayItem(ByVal vintIDisplay As Integer) As System.Windows.Forms.ListViewItem
        ' Builds one list row from the display position. It maps through mintDisplay to the file
        ' and formats target language, folder, name, count, date, source, popularity and the
        ' loaded mark. Wiki mode returns eight cells, normal mode six.
        Dim strLanguage As String, strFolder As String, strFile As String
        Dim strNVoc As String, strDate As String, strDpM As String, strLoaded As String, strSource As String
        Dim ItemDummy As System.Windows.Forms.ListViewItem

        ' Out-of-range positions end the function with no row, which the virtual item handler
        ' treats as nothing to set.
        If vintIDisplay < 0 Or vintIDisplay >= mintNDisplay Then Exit Function

        Dim vFile As clsWebDirFile = mWebDir.mFile(mintDisplay(vintIDisplay))

        strLanguage = UCase(vFile.mTargetGroup.ISOLang(True))
        strFolder = vFile.mstrFolder
        strFile = NoSuffixVTCur(vFile.mstrFile)
        strNVoc = CultStr(vFile.mintNVoc, True)
        strDate = CultStr(vFile.mdtmDateChanged.Date, False)

        If vFile.mWikiRef Is Nothing Then
            strSource = DownloadRootCaption(True)
        Else
            strSource = vFile.mWikiRef.mstrCaption
        End If
        ' And binds tighter than Or, so the last part is "has a wiki reference and value is 0".
        ' Example: popularity 0 shows "0" for a root file but the "new" marker for a wiki file.
        ' Values below 0 or above 1000000 always show the marker.
        If vFile.msngDpM > 1000000 Or vFile.msngDpM < 0 Or Not vFile.mWikiRef Is Nothing And vFile.msngDpM = 0 Then
            strDpM = UCase(Ty("Neu§02006§")) & "  "
        Else
            strDpM = CultStr(CInt(vFile.msngDpM), True)
        End If
        strLoaded = IIfStr(vFile.mblnLoaded, mstrLOADED_CAPT, " ")

        If mblnWiki Then
            ' The cell order must match the column order created in New, or values land under the
            ' wrong headers.
            ItemDummy = New System.Windows.Forms.ListViewItem(New String() {strLanguage, strFolder, strFile, strNVoc, strDate, strSource, strDpM, strLoaded})
        Else
            ItemDummy = New System.Windows.Forms.ListViewItem(New String() {strFolder, strFile, strNVoc, strDate, strDpM, strLoaded})
        End If

        Return ItemDummy
    End Function


    '-------------------------------------------------------------
    '   lstFolder geändert:
    '-------------------------------------------------------------

    Private Sub lstFolder_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFolder.SelectedValueChanged

        ' Ignored during construction, before the form is visible, and while the folder list is
        ' being refilled in code.
        If Not mblnInitializeDone Then Exit Sub
        If Not Me.Visible Then Exit Sub
        If mblnChangingLstFolder Then Exit Sub

        Dim blnReselect As Boolean = False

        ' The selection string is saved on every change so that later rebuilds of the tree can
        ' restore it.
        mstrFolderSelection = mFolders.Selection(mstrFolderSelection, lstFolder, mTopFolderItem)

        ' blnReselect stays False here, so the tree is rebuilt only when a target group header is
        ' selected, which expands or collapses that group.
        If Not lstFolder.SelectedItem Is Nothing AndAlso _
            (CType(lstFolder.SelectedItem, clsImportWebFolder).IsTargetGroupHeader Or _
            blnReselect) Then
            ' Ordner-Liste neu aufbauen (Auf- bzw. Zuklappen der Zielgruppe)
            mblnChangingLstFolder = True
            mFolders.ToLst(lstFolder, mstrFolderSelection, gInstallInfo, mTopFolderItem)
            mblnChangingLstFolder = False
        End If

        WebDirShow()

    End Sub


    '-------------------------------------------------------------
    '   Status-Label im Tick aktualisieren:
    '-------------------------------------------------------------

    Private Sub timDownloadManager_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timDownloadManager.Tick

        ' Each tick advances the download manager and shows its status. At most about every 5
        ' seconds, or once the manager is done, it reloads the index after new wiki index files
        ' arrive, or refreshes the loaded marks after new data files arrive, keeping the selection
        ' and the top visible row.
        If Not mblnInitializeDone Then Exit Sub
        If Not Me.Visible Then Exit Sub

        If mDownloadManager Is Nothing Then Exit Sub
        mDownloadManager.Tick()
        lblDownloadManagerStatus.Text = mDownloadManager.Status
        ' New wiki index files may open up further index levels, so the next download steps are
        ' queued at once.
        If mDownloadManager.HasNewWikiIndexFiles Then
            AddWikiDownloadTasks()
        End If
        ' An update is due when the manager is done, when no refresh has happened yet, or when
        ' more than 5 seconds have passed since the last one. Example: 4 seconds since the last
        ' refresh and still busy gives no update.
        Dim blnUpdate As Boolean = _
            (mDownloadManager.Done _
                Or (mdtmLastWebDirRefresh = DtmMinValue() _
                        OrElse Now.Subtract(mdtmLastWebDirRefresh).TotalSeconds > _
                        mdblWEB_DIR_REFRESH_RATE_sec))
        If blnUpdate Then

            ' Web-Dir-Liste aktualisieren, wenn Neues verfügbar
            ' -------------------------------------------------

            Dim c As clsHashItems(Of clsWebDirFileHashItem) = Nothing
            Dim blnReload As Boolean = False
            Dim hshTopIndex As Integer = 0
            ' The top row is remembered by file hash, since reload and resort can move the file to
            ' another position.
            If lvwWeb.Visible AndAlso Not lvwWeb.TopItem Is Nothing Then

                ' File Hash-ID für Index des obersten Listitems ermitteln:
                ' -------------------------------------------------------
                Dim intTopIndex As Integer = lvwWeb.TopItem.Index
                If intTopIndex < mintNDisplay Then hshTopIndex = mWebDir.mFile(mintDisplay(intTopIndex)).HashCode

            End If

            ' A full reload is needed because new wiki files enter mWebDir only in WebDirLoad. The
            ' flag is cleared first and the selection saved before the arrays are rebuilt.
            If mDownloadManager.HasNewWikiIndexFiles Then

                ' Neue Wiki-Index-Dateien wurden geladen:
                ' Verzeichnis neu einlesen / aktualisieren:

                mDownloadManager.HasNewWikiIndexFiles = False

                mdtmLastWebDirRefresh = Now

                c = CurLvwWebSelection
                WebDirLoad()
                WebDirSort()
                blnReload = True

            End If

            ' New data files only change the loaded marks, so the loaded flags are recomputed
            ' without reloading the index.
            If mDownloadManager.HasNewVFFiles Then

                ' Neue V+dateien befinden sich im Ziel-Pfad.
                ' Anzeige "bereits geladen" aktualisieren:

                mDownloadManager.HasNewVFFiles = False

                mdtmLastWebDirRefresh = Now

                c = CurLvwWebSelection
                CalcLoaded(False)
                blnReload = True

            End If

            ' The selection is restored by hash after the refilter, then the list scrolls back to
            ' the row holding the remembered top file, if that file is still shown.
            If blnReload Then
                WebDirShow()
                CurLvwWebSelection = c
                If hshTopIndex <> 0 Then
                    ' Vorhergehende Position der Scrollbar wieder herstellen:
                    For i As Integer = 0 To mintNDisplay - 1
                        If mWebDir.mFile(mintDisplay(i)).HashCode = hshTopIndex Then
                            lvwWeb.TopItem = lvwWeb.Items(i)
                            Exit For
                        End If
                    Next
                End If
            End If

        End If

        ' Once the manager reports done there is nothing left to stop.
        If mDownloadManager.Done Then cmdStop.Enabled = False

    End Sub

    ''' <summary>
    ''' Reads or applies the list selection as a set of file hashes, so the selection survives
    ''' reloads that change row positions.
    ''' </summary>
    Private Property CurLvwWebSelection() As clsHashItems(Of clsWebDirFileHashItem)
        ' Auswahl als Hash-Items lesen bzw. setzen:
        Get

            Dim i As Integer
            Dim c As New clsHashItems(Of clsWebDirFileHashItem)
            Dim d As clsWebDirFileHashItem
            Dim webdirfile As clsWebDirFile

            ' Each selected row is mapped through mintDisplay to its file, and the file's hash is
            ' added to the set.
            For Each i In lvwWeb.SelectedIndices
                webdirfile = mWebDir.mFile(mintDisplay(i))
                d = c.ItemOfHash(webdirfile.HashCode, True)
            Next

            Return c

        End Get
        Set(ByVal value As clsHashItems(Of clsWebDirFileHashItem))

            Dim i As Integer
            Dim webdirfile As clsWebDirFile

            ' Goes through every current row and selects those whose file hash is in the given
            ' set. Rows not in the set are left as they are.
            For i = 0 To lvwWeb.Items.Count - 1
                webdirfile = mWebDir.mFile(mintDisplay(i))
                If value.HasItemOfHash(webdirfile.HashCode) Then
                    lvwWeb.Items(i).Selected = True
                End If
            Next

        End Set
    End Property

    '-------------------------------------------------------------
    '   Wiki-Index-Dateien für die angehakten Ordner 
    '   zusätzlich downloaden:
    '-------------------------------------------------------------

    Private Sub AddWikiDownloadTasks()

        ' For each checked folder and each real wiki reference, queues the next missing index
        ' level: the first-level index, then the one for the folder's target group, then the one
        ' for the folder itself. Repeated calls move one level further as the downloads finish.
        If Not mblnInitializeDone Then Exit Sub
        If Not Me.Visible Then Exit Sub

        If lstFolder.Items.Count = 0 Then Exit Sub

        For i As Integer = 0 To lstFolder.Items.Count - 1
            If lstFolder.GetItemChecked(i) Then

                Dim lstfolderitem As clsImportWebFolder = CType(lstFolder.Items(i), clsImportWebFolder)

                ' Starts at 1 to skip the download root item at index 0 of lstWikiRefs.
                For j As Integer = 1 To lstWikiRefs.Items.Count - 1
                    Dim WikiRef As clsWikiRef = _
                        CType(lstWikiRefs.Items(j), clsWikiRef)
                    If WikiRef.meintType <> clsWikiRef.menuType.CreateNew Then

                        ' Until a reference's first-level index is queued, nothing deeper can be
                        ' looked up, so only that download is queued.
                        If Not WikiRef.mblnAddedToDownloadManager Then

                            ' Index 1 downloaden:
                            mDownloadManager.AddWikiIndex1(WikiRef, 0)

                        Else

                            Dim WikiIndex1File As clsWikiIndex1 = WikiRef.mIndex1
                            If WikiIndex1File Is Nothing Then
                                ' Hier kommen wir nie hin.
                            Else
                                Dim sel As clsWikiIndex1Item = WikiIndex1File.Item(lstfolderitem.mTargetGroup)
                                If sel Is Nothing Then
                                    ' Hier kommen wir nicht hin.

                                Else

                                    ' The second-level index is queued once per target group of
                                    ' this reference.
                                    If Not sel.mblnAddedToDownloadManager Then
                                        mDownloadManager.AddWikiIndex2(WikiRef, sel, 0)
                                    Else
                                        ' Target group headers stand for a whole tree, so no
                                        ' folder-level index is fetched for them.
                                        If sel.mIndex2 Is Nothing Then
                                            ' Hier kommen wir nie hin.
                                        ElseIf lstfolderitem.IsTargetGroupHeader Then
                                            ' kein Download eines ganzen Baumes
                                        Else
                                            ' The third-level index, which lists a folder's files,
                                            ' is queued once per folder.
                                            Dim selItem2 As clsWikiIndex2Item = sel.mIndex2.Item(False, lstfolderitem.mstrFolder)
                                            If selItem2 Is Nothing Then
                                                ' Hier kommen wir nicht hin.
                                            ElseIf Not selItem2.mblnAddedToDownloadManager Then
                                                mDownloadManager.AddWikiIndex3(WikiRef, selItem2, 0)
                                            ElseIf selItem2.mIndex3 Is Nothing Then
                                                ' Hier kommen wir nicht hin.
                                            End If
                                        End If
                                    End If

                                End If
                            End If


                        End If
                    End If      ' Create-New WikiRef?
                Next
            End If


        Next


    End Sub

    '-------------------------------------------------------------
    '   Download-Vorschau starten:
    '-------------------------------------------------------------

    Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdPreview.Click
        ' Opens the preview link of the file shown in the info panel, then puts focus back on the
        ' list.
        clsURL.Show(mstrPreviewURL)
        SecureSetFocus(lvwWeb)
    End Sub


    '-------------------------------------------------------------
    '   Download der ausgewählten Dateien starten:
    '-------------------------------------------------------------

    Private Sub cmdDownload_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDownload.Click
        StartDownload()
    End Sub

    ''' <summary>
    ''' Queues every selected row for download. Root files become compressed data packs and wiki
    ''' files become wiki downloads, and rows already queued are skipped. Files refused by access,
    ''' version or availability checks are collected and reported in one message at the end.
    ''' </summary>
    Private Sub StartDownload()
        Dim i As Integer
        Dim strPathAndFileVT As String

        ' The access check may refuse the whole operation before anything is queued.
        If Not gAccess.ImportWeb_Allow(True) Then Exit Sub

        If lvwWeb.SelectedIndices.Count = 0 Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie eine oder mehrere Dateien " & _
                "in der Tabelle!§01994§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' Collects refusal messages in sorted, case-insensitive order for the summary at the end.
        Dim denied As clsSortedStringArray = New clsSortedStringArray(CompareMethod.Text)

        ' Alle ausgewählten Dateien dem Downloadmanager übergeben:
        ' --------------------------------------------------------

        For Each i In lvwWeb.SelectedIndices

            ' The target folder follows the second option button: the user's own folder when it is
            ' checked, otherwise the common folder.
            strPathAndFileVT = IIfStr(BlnOfOpt(optPrivate(1)), gUser.mstrPathVoc, _
                gInstallInfo.PathCommon(clsFile.menuFolder.Voc))

            Dim vFile As clsWebDirFile = mWebDir.mFile(mintDisplay(i))
            Dim WikiRef As clsWikiRef = vFile.mWikiRef

            If WikiRef Is Nothing Then

                ' The URL is the index location, the file's relative path and the submit code; the
                ' same URL is how duplicates are found.
                CalcSubmitCode(True)

                Dim strURL As String = (mstrMainURL & _
                    vFile.mstrURLDownload & mstrSubmitCode)
                If mDownloadManager.ContainsVFDataPack(strURL) Then
                    ' Bereits eingetragen
                    Continue For
                End If

                Dim strNameVF As String = Tx("~1 - ~2", vFile.mstrFolder, vFile.mstrFile)

                ' The compressed data goes to the shared temp file, and the final folder and
                ' display name are passed along, with the size used for progress.
                mDownloadManager.AddVFDataPack(strURL, WebFileCompressedTemp(), _
                    strPathAndFileVT, strNameVF, vFile.mlngSizeCompr)

                cmdStop.Enabled = True

            Else

                If mDownloadManager.ContainsWikiVF(WikiRef, vFile) Then
                    ' Bereits eingetragen
                    Continue For
                ElseIf WikiRef.meintType <> clsWikiRef.menuType.Official Then
                    ' References that are not of the Official type need the "own" wiki right, and
                    ' official ones need the "official" right; either refusal is reported instead
                    ' of queued.
                    If Not gAccess.WikiDownload_AllowOwn Then
                        denied.Add(WikiRef.MsgDownloadNotAllowed, False)
                        Continue For
                    End If
                ElseIf Not gAccess.WikiDownload_AllowOfficial Then
                    denied.Add(WikiRef.MsgDownloadNotAllowed, False)
                    Continue For
                End If

                ' A reference whose required download version is above 40050 is refused with its
                ' update message, and one marked as down is refused with its down message.
                If WikiRef.mintReqVersionDownload > 40050 Then

                    denied.Add(WikiRef.MsgUpdateRequiredForDownload, False)

                ElseIf WikiRef.mblnIsDown Then

                    denied.Add(WikiRef.MsgIsDown, False)

                Else

                    If WikiRef.mblnLoginRequiredForRead Then UnexpectedCase("")

                    ' Passes the reference, the file, the target folder and the compressed size,
                    ' matching the root path.
                    mDownloadManager.AddWikiVF(vFile.mWikiRef, vFile, strPathAndFileVT, vFile.mlngSizeCompr)
                    cmdStop.Enabled = True

                End If
            End If

        Next

        ' Refusals are joined with blank lines between them into one message box.
        If denied.ItemCount > 0 Then
            MsgBoxWithProgramTitle(denied.ToText(ControlChars.NewLine & _
                ControlChars.NewLine, False), MsgBoxStyle.OkOnly)
        End If

        ' The frame's file list is marked stale because new files may arrive, and closing will
        ' then return to menu step 1.
        gfrmFrame.InvalidateFileList()
        mblnReturnToStep1 = True
        SecureSetFocus(lvwWeb)

    End Sub

    Friend Sub SetDownloadState(ByVal vblnEnabled As Boolean)

        ' Download is enabled only when rows are selected; the selection and show handlers call
        ' this.
        cmdDownload.Enabled = vblnEnabled

    End Sub


    '-------------------------------------------------------------
    '   Controls in pnlGroupAndNews layouten:
    '-------------------------------------------------------------

    Private Sub pnlGroupAndNews_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles pnlGroupAndNews.Layout
        ' Each layout pass of the panel re-stacks its child panels, so a changed panel height is
        ' picked up.
        ShowGroupAndNewsPanels()
    End Sub

    ''' <summary>
    ''' Stacks sort and filter from the top, and location, news and submit from the bottom, then
    ''' lets the group panel fill the gap. In wiki mode the group panel holds lstFolder, so it is
    ''' always shown there.
    ''' </summary>
    Private Sub ShowGroupAndNewsPanels()
        Dim intTop_px As Integer        ' Unterkante der oberen sichtbaren Panels

        Dim intBottom_px As Integer

        ' Visible top panels start at pnlSort's current top.
        intTop_px = pnlSort.Top
        ShowPanel(pnlSort, gShow.ImportWeb_Sort, intTop_px)
        ShowPanel(pnlFilter, gShow.ImportWeb_Filter, intTop_px)

        ' The location panel is always placed, news only when enabled, and submit is always
        ' hidden.
        intBottom_px = pnlGroupAndNews.Height
        ShowPanelRev(pnlLocation, True, intBottom_px)
        ShowPanelRev(pnlNews, gShow.ImportWeb_News, intBottom_px)
        ShowPanelRev(pnlSubmit, False, intBottom_px)

        If mblnWiki Or gShow.ImportWeb_Group Then
            ' Gruppen-Panel in den verbleibenden Platz einpassen:
            If intTop_px < intBottom_px Then
                ' The gap becomes the group panel. Example: top 120 and bottom 400 give Top 120
                ' and Height 280. Both lists are sized to it with an 8 px margin and are never
                ' narrower or shorter than 8 px.
                SetBoundsYAndHeight(pnlGroup, intTop_px, intBottom_px - intTop_px)
                SetBoundsSize(lstGroup, MaxInt(pnlGroup.Width - Pix(8) - lstGroup.Left, Pix(8)), MaxInt(pnlGroup.Height - Pix(8) - lstGroup.Top, Pix(8)))
                SetBoundsSize(lstFolder, MaxInt(pnlGroup.Width - Pix(8) - lstFolder.Left, Pix(8)), MaxInt(pnlGroup.Height - Pix(8) - lstFolder.Top, Pix(8)))
            Else
                UnexpectedCase("")
            End If
        End If
        ' Visibility is set even when the gap is empty, so a hidden group option in normal mode
        ' hides the panel.
        pnlGroup.Visible = mblnWiki Or gShow.ImportWeb_Group

    End Sub

    Private Sub cmdAddWikiRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddWikiRef.Click

        ' Only reachable once the form is fully built and shown, and only in wiki mode.
        If Not mblnInitializeDone Then Exit Sub
        If Not Me.Visible Then Exit Sub

        If Not mblnWiki Then UnexpectedCase("") : Exit Sub

        Dim WikiRef As New clsWikiRef(gWikiRefs)

        ' When the dialog is confirmed, the reference list, lstWikiRefs and the whole list are
        ' rebuilt in load, sort, show order, so the new reference's files appear.
        If frmWikiRef.CallShow(WikiRef) Then
            gWikiRefs.LoadOrRefreshUserRefs()
            RefreshLstWikiRef()
            WebDirLoad()
            WebDirSort()
            WebDirShow()
        End If
    End Sub


    Private Function DownloadRootCaption(ByVal vblnRemoveWWW As Boolean) As String

        DownloadRootCaption = clsURL.DownloadRoot
        DownloadRootCaption = clsURL.NoHttp(DownloadRootCaption)
        DownloadRootCaption = NoSuffix(DownloadRootCaption, "/", False)
        If vblnRemoveWWW Then DownloadRootCaption = NoPrefix(DownloadRootCaption, "www.", False)

    End Function

    Private Sub RefreshLstWikiRef()

        ' The flag keeps lstWikiRefs_SelectedValueChanged quiet while the list is rebuilt.
        mblnChangingLstWikiRefs = True
        lstWikiRefs.Items.Clear()
        ' Item 0 is always the download root and starts checked; WebDirShow uses it as the filter
        ' for files without a wiki reference.
        lstWikiRefs.Items.Add(DownloadRootCaption(False), True)
        ' References follow from index 1, which is why the loops elsewhere start there.
        If Not gWikiRefs Is Nothing Then gWikiRefs.ToLst(False, lstWikiRefs, False)
        mblnChangingLstWikiRefs = False

    End Sub

    Private Sub lstWikiRefs_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWikiRefs.SelectedValueChanged

        If Not mblnInitializeDone Then Exit Sub
        If Not Me.Visible Then Exit Sub
        ' A change of the checked sources refilters the list without reloading.
        If mblnChangingLstWikiRefs Then Exit Sub
        WebDirShow()

    End Sub

    Public Sub New()
        ' Builds the form: picks wiki or normal mode, shows the matching lists, fills the control
        ' arrays, creates the date wrapper and download manager, sets texts and colors, fills the
        ' sort combos and creates the list columns. mblnInitializeDone becomes True only at the
        ' end.
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        ' Mode is fixed for the life of the form instance.
        mblnWiki = gAccess.WikiDownload_ShowAny

        ' Startgrößen einiger Controls festlegen:
        If mblnWiki Then
            ' The filter panel ends 8 px below its last visible control: the source list in wiki
            ' mode, the date box otherwise.
            pnlFilter.Height = lstWikiRefs.Bottom + Pix(8)
        Else
            pnlFilter.Height = txtDate.Bottom + Pix(8)
        End If
        lstWikiRefs.Visible = mblnWiki
        cmdAddWikiRef.Visible = mblnWiki And gAccess.WikiDownload_ShowOwn
        lstFolder.Visible = mblnWiki
        lstGroup.Visible = Not mblnWiki


        ' Controls in Arrays ablegen:
        ' ---------------------------

        ' Index range wg. entspr. System.Array-Funktionen: 1 ... X

        cboSortWeb(1) = cboSortWeb_1
        ' Slot 0 of cboSortWeb stays empty so that sort loops can run from 1.
        cboSortWeb(2) = cboSortWeb_2

        ' Label index 0 is the totals row and index 1 the selection row, as used by WebDirStat.
        lblBytesCompr(0) = Me.lblBytesCompr_0
        lblBytesCompr(1) = lblBytesCompr_1

        lblFiles(0) = lblFiles_0
        lblFiles(1) = lblFiles_1

        lblFolders(0) = lblFolders_0
        lblFolders(1) = lblFolders_1

        lblVocs(0) = lblVocs_0
        lblVocs(1) = lblVocs_1

        optPrivate(0) = optPrivate_0
        optPrivate(1) = optPrivate_1


        ' The date box is bounded by mdtmDATE_MIN and mdtmDATE_MAX and defaults to the minimum, so
        ' an untouched filter lets every date through.
        mTxtDate = New clsTxtDate(Me.txtDate, True, True, False, mdtmDATE_MIN, mdtmDATE_MAX, 1, 1, mdtmDATE_MIN, True, "", "")
        ' Starting at the minimum makes the first timer tick count as due for a refresh.
        mdtmLastWebDirRefresh = DtmMinValue()

        mblnInitializeDone = EarlyInitializeDone()

        mImageButtonDownload = New clsImageButton(gfrmFrame.imlGen, Me.cmdDownload, Nothing, ToolTip1, "Download.bmp", True)
        ' A single download manager serves the form's whole lifetime; CallShow only reinitializes
        ' it.
        mDownloadManager = New clsDownloadManager(mintDOWNLOAD_MANAGER_BWG_COUNT, Nothing, False, False, 60)


        Ty(Me, ToolTip1, meintForm, Ty("V+dateien von anderen Anwendern aus " & _
            "dem Internet laden§09164§"), clsUserInterface.menuResolveMode.FirstTime)

        '--------------------------
        '   Hinweistext:
        '--------------------------

        Me.lblInfo.Text = Ty("Die hier angebotenen V+dateien wurden von " & _
            "Anwendern für Anwender erstellt. Es kann daher keine Gewähr dafür " & _
            "übernommen werden, dass die darin enthaltenen V+n{{vocabulary}} " & _
            "fehlerfrei sind.§01988§")

        Me.ToolTip1.SetToolTip(chkSubmitAllow, Ty("Aktivieren Sie diese Option, " & _
            "wenn Sie einverstanden sind, dass statistische Informationen zur " & _
            "Nutzung des+V+trainers an das Entwicklerteam übermittelt werden.§01989§"))

        Me.ToolTip1.SetToolTip(chkNewsAuto, Ty("Aktivieren Sie diese Option, " & _
            "um beim Starten dieser Importfunktion automatisch die letzten " & _
            "V+trainer-Nachrichten angezeigt zu bekommen.§01990§"))

        ' Keine Dateien:
        Me.lblNoFiles.Text = Ty("Zu den aktuellen Einstellungen sind keine " & _
            "Dateien vorhanden. Wählen Sie bitte die gewünschten Kategorien aus " & _
            "bzw. deaktivieren Sie den Filter, um V+dateien anzeigen zu lassen.§01991§")


        ' Neuigkeiten:
        Me.ToolTip1.SetToolTip(cmdNewsAll, Ty("Zeigt Nachrichten zum+V+trainer an§01954§"))
        Me.ToolTip1.SetToolTip(cmdNewsNew, Ty("Zeigt Nachrichten zum+V+trainer an§01956§"))

        ' Farben setzen:
        ' --------------

        gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

        ' Sortier-Comboboxen füllen
        ' -------------------------

        mblnChanging = True

        Dim iD As Short
        ' Both combos get the same list: a dash placeholder at index 0, followed by the criteria
        ' in the order of menuSortCrit.
        For iD = 1 To mshoN_SORT_WEB
            CboFill(cboSortWeb(iD), "----------#" & Ty("S+ordner#Dateiname#V+einträge#Datum#DpM " & _
                "(Beliebtheit)#Bereits geladen§01992§"), -1)
        Next iD

        ' Defaults to folder in the first combo and file name in the second, the same order
        ' WebDirSort falls back to. mblnChanging keeps the change handlers from sorting data that
        ' is not loaded yet.
        SetCbo(cboSortWeb(1), 1)
        SetCbo(cboSortWeb(2), 2)

        mblnChanging = False

        ' Größe & Spaltenbreite setzen:
        ' -----------------------------

        Call SetFrmBoundsLocal(True)
        Dim mintSpace As Integer
        ' Same width maths as lvwWeb_Layout: the list width minus scroll bar space and the 188 px
        ' of fixed columns, shared by the fractions.
        mintSpace = lvwWeb.Width - Pix(mintWIDTH_VSB_px)
        mintSpace -= 188
        With lvwWeb.Columns
            ' Column order must match the cell order in DisplayItem: wiki mode starts with target
            ' group, folder, file; normal mode with folder, file.
            If mblnWiki Then
                .Add(Ty("Muttersprache§08824§"), MaxInt(CInt(mintSpace * msngWIDTH_COL_WIKI_TARGET_GROUP), Pix(mintWIDTH_MIN_px)), HorizontalAlignment.Left)
                .Add(Ty("S+ordner§08825§"), MaxInt(CInt(mintSpace * msngWIDTH_COL_WIKI_FOLDER), Pix(mintWIDTH_MIN_px)), HorizontalAlignment.Left)
                .Add(Ty("Dateiname§08826§"), MaxInt(CInt(mintSpace * msngWIDTH_COL_WIKI_FILE), Pix(mintWIDTH_MIN_px)), HorizontalAlignment.Left)
            Else
                .Add(Ty("S+ordner§02001§"), MaxInt(CInt(mintSpace * msngWIDTH_COL_FOLDER), Pix(mintWIDTH_MIN_px)), HorizontalAlignment.Left)
                .Add(Ty("Dateiname§02002§"), MaxInt(CInt(mintSpace * msngWIDTH_COL_FILE), Pix(mintWIDTH_MIN_px)), HorizontalAlignment.Left)
            End If
            .Add(Ty("V+einträge§02003§"), Pix(mintWIDTH_COL_NVOC_px), HorizontalAlignment.Right)
            .Add(Ty("Datum§02004§"), Pix(mintWIDTH_COL_DATE_px), HorizontalAlignment.Right)
            If mblnWiki Then
                .Add(Ty("Quelle§08827§"), MaxInt(CInt(mintSpace * msngWIDTH_COL_WIKI_SOURCE), Pix(mintWIDTH_MIN_px)), HorizontalAlignment.Left)
            End If
            ' Popularity and the unlabeled loaded-mark column always come last.
            .Add(Ty("DpM§02005§"), Pix(mintWIDTH_COL_DPM_px), HorizontalAlignment.Right)
            .Add("", Pix(mintWIDTH_COL_LOADED_px), HorizontalAlignment.Center)
        End With

        ' From here on the event handlers and the layout handler do their work.
        mblnInitializeDone = True

    End Sub


End Class
