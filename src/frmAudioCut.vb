' Splits a long PCM WAV recording into sound units with a noise gate, lists them in dgvWavBit
' beside the text items of an audio list in dgvItem, and lets the user link a contiguous range of
' units to each item. CallShow stores the call parameters, prepares a temporary folder next to the
' recording and shows the form. Becoming visible triggers Form_Shown, which reads the recording,
' computes the units, loads the list and vocabulary files and fills both grids. Selecting units
' extracts them through ExtractBit into a temporary WAV, which is queued for playback and drawn as
' oscillation and peak. Link commands write the unit range into the item and the item index into
' each unit, patch the captions in both DataTables and mark the list changed; Save goes through
' frmAudioCutInfo, and Cancel discards, deletes temporary files and hides the form.
Option Strict On
Option Explicit On

Imports Microsoft.DirectX.AudioVideoPlayback
Imports VB = Microsoft.VisualBasic

Friend Class frmAudioCut
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Form identifier handed to the shared frame, title, color and auto-scale helpers.
    ''' </summary>
    Private Const meintForm As genuForm = genuForm.AudioCut

    ''' <summary>
    ''' False until the constructor's last step; the guarded handlers (view menus, scroll bars, item
    ''' checkbox) ignore events raised during designer setup, and the Size setters pass the flag to
    ''' the auto-scale helpers.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private Const mstrSUFFIX_TXT As String = ".txt"
    ''' <summary>
    ''' Used both to strip the recording's extension for the window title and to name the extracted
    ''' unit files in the temporary folder.
    ''' </summary>
    Private Const mstrSUFFIX_WAV As String = ".wav"

    '-- Spaltennamen für die Tabelle zum Anzeigen der WavBits:
    Private Const mstrCOL_INT_WAV_BITS_ID As String = "ID"
    ''' <summary>
    ''' Column names of mdtabWavBits; ShowWavBits adds unit i as row i-1, so the link commands
    ''' address unit i through Rows.Item(i - 1).
    ''' </summary>
    Private Const mstrCOL_SNG_WAV_BITS_SEC_MIN As String = "SecMin"
    Private Const mstrCOL_SNG_WAV_BITS_SEC_LEN As String = "SecLen"
    Private Const mstrCOL_SNG_WAV_BITS_MAIN_RMS As String = "MainRMS"
    Private Const mstrCOL_STR_WAV_BITS_TEXT As String = "Text"

    '-- Spaltennamen für die Tabelle zum Anzeigen der Text-Items:
    Private Const mstrCOL_INT_WAV_TEXTS_ID As String = "ID"
    ''' <summary>
    ''' Column names of mdtabItems; the ID column holds the index into mAudioList.mItem and is
    ''' hidden by RefreshDgvItem, while the row of an item is its mintCurRow - 1.
    ''' </summary>
    Private Const mstrCOL_STR_WAV_TEXTS_SOURCE_ID As String = "SourceID"
    Private Const mstrCOL_STR_WAV_TEXTS_TEXT As String = "Text"
    Private Const mstrCOL_STR_WAV_TEXTS_BIT_IDS As String = "BitIDs"

    ''' <summary>
    ''' Noise-gate settings; Form_Shown reads them through clsWavNoiseGate.GetFromOpt before the
    ''' recording is cut into units.
    ''' </summary>
    Friend mOpt As New clsWavCutOpt

    '-- Tabellen zum Anzeigen der WavBits und der Text-Items:
    Private mdtabWavBits As DataTable
    ''' <summary>
    ''' Both tables are the DataSource of their grid; the link commands rewrite single cells in them
    ''' instead of rebuilding the tables.
    ''' </summary>
    Private mdtabItems As DataTable

    '-- Ist eine Wav- und/oder Text-Datei geladen?
    Private mblnWavFileLoaded As Boolean
    ''' <summary>
    ''' Set by Form_Shown after each successful load and cleared by the cancel path;
    ''' MoveAndShowElements derives visibility from them, and the RefreshDgv methods return early
    ''' while they are false.
    ''' </summary>
    Private mblnTextFileLoaded As Boolean

    ''' <summary>
    ''' Call parameters saved by CallShow; Form_Shown, the title, the temporary path and the save
    ''' dialog all read them later.
    ''' </summary>
    Private mstrCall_WavPathFile As String
    Private mstrCall_AudioListPathFile As String
    Private meintCall_Location As clsFile.menuLocation
    Private mCall_Language As clsLanguage
    Private mblnCall_ForLKG As Boolean

    ''' <summary>
    ''' Audio list read from the list file in Form_Shown; its items carry the unit ranges that the
    ''' link commands edit.
    ''' </summary>
    Friend mAudioList As clsAudioList = Nothing
    ''' <summary>
    ''' Vocabulary files indexed by the source file numbers of the list; slot 0 is a blank file with
    ''' common styles used as text-only fallback, and a slot is Nothing when its file is missing or
    ''' fails to load.
    ''' </summary>
    Private mVF As clsVF()

    ''' <summary>
    ''' The recording; its header flag is checked by ExtractBit before any extraction.
    ''' </summary>
    Private mWavFileMain As clsWavFile
    ''' <summary>
    ''' Units of the recording, addressed 1-based through mBit; each unit's mintItemID records the
    ''' linked item.
    ''' </summary>
    Private mWavBits As New clsWavBits
    ''' <summary>
    ''' Peak display of the last extracted file, painted in picPeak.
    ''' </summary>
    Private mWavPeak As New clsWavPeak
    Private mEntryViewer As clsEntryViewer
    ''' <summary>
    ''' Oscillation curve of the last extracted file, painted in picOscillation.
    ''' </summary>
    Private mOscillation As New clsOscillation

    ''' <summary>
    ''' Folder "Temporary Wav Files" beside the recording; it receives every extracted unit file and
    ''' is emptied on each CallShow and on cancel.
    ''' </summary>
    Private mstrTempPath As String

    '-- WIRD AUF TRUE GESETZT, WANN IMMER DIE ANORDNUNG VON TEXT-ITEMS UND/ODER VERTONUNGS-EINHEITEN GEÄNDERT WIRD (DANN MUSS ANSCHLIESSEND ZU TEXT-DATEI ZURÜCK GESPEICHERT WERDEN):
    Private mblnAudioListChanged As Boolean

    ''' <summary>
    ''' Media items to highlight per language pane; picText_0 paints with slot 1 and picText_1 with
    ''' slot 2, and dgvItem_RowEnter fills the slot given by the instance's language.
    ''' </summary>
    Private mVMedsToHighlight(2) As clsVMeds

    'Actual Number of Rows of the Dgv's:
    Private mintNRow As Integer
    'For each actual row of the 2 Dgv's: Point to the sorted arrays of DataGridViewRows of the DataGridViews dgvWavBit & dgvItem
    Private mintItemOfRow() As Integer
    'Actual Number of Rows of the Text-Items:
    Private mintNItemOfRow As Integer
    '(Historically) Maximum Number of Rows of the Text-Items:
    Private mintMItemOfRow As Integer

    ''' <summary>
    ''' Horizontal spacings measured from the designer layout in the constructor and reapplied by
    ''' MoveAndShowElements when controls are moved.
    ''' </summary>
    Private mintGapHorPeak As Integer
    Private mintGapHorSpcRight As Integer

    ''' <summary>
    ''' Vertical spacings between the stacked controls at the bottom of spcAll.Panel2, also measured
    ''' once from the designer layout.
    ''' </summary>
    Private mintGapVertKeys As Integer
    Private mintGapVertOscillation As Integer
    Private mintGapVertWavBits As Integer
    Private mintGapVertSpcBottom As Integer

    ''' <summary>
    ''' Arrays wrapping the designer's paired controls, filled in the constructor.
    ''' </summary>
    Private picText(1) As PictureBox
    Private vsbText(1) As VScrollBar
    ''' <summary>
    ''' Playback queue; it is cleared before each extraction so the next temporary file can replace
    ''' the current one.
    ''' </summary>
    Private mAudioQueue As clsAudioQueue

    Public Sub New()
        Call MyBase.New()

        'This call is required by the Windows Form Designer.
        Call InitializeComponent()

        '-- Make VbMonoSample-specific changes to the form:
        Call clsMonoProblem.InitializeComponent2(Me)
        ' Splitter of the grid area moves in steps of 8.
        Call clsMonoProblem.SPC_SplitterIncrement_set(spcDgv, 8)

        '-- Jedes PictureBox-Array bei der Initialisierung auffüllen:
        picText(0) = Me.picText_0
        picText(1) = Me.picText_1

        vsbText(0) = Me.vsbText_0
        vsbText(1) = Me.vsbText_1

        '-- Gap-Werte zwischen den grafischen Übersichten:
        mintGapHorPeak = picOscillation.Left - picPeak.Right
        ' All gaps are measured here, before any re-layout, so MoveAndShowElements keeps the
        ' designer's spacing whatever the form size.
        mintGapHorSpcRight = spcAll.Panel2.Width - picOscillation.Right

        mintGapVertSpcBottom = spcAll.Panel2.Height - picWavBits.Bottom

        mintGapVertWavBits = picWavBits.Top - picOscillation.Bottom
        mintGapVertOscillation = picOscillation.Top - pnlKeysWavBit.Bottom
        mintGapVertKeys = pnlKeysWavBit.Top - spcDgv.Bottom

        ' Interim value only; the flag is set to True at the end of the constructor.
        mblnInitializeDone = EarlyInitializeDone()

        Call gColors.NewColors(Me, genuForm.AudioCut, clsColors.menuResolveMode.FirstTime)
        Call Ty(Me, Me.ToolTip1, genuForm.AudioCut, Ty("Vertonungen schneiden§04175§"), clsUserInterface.menuResolveMode.FirstTime)

        ' The form shares the main frame's icon.
        Me.Icon = gfrmFrame.Icon

        '-- Objekt zur Darstellung eines Texteintrags (eine Seite):
        mEntryViewer = New clsEntryViewer(Me.picText_0, Me.vsbText_0, Me.picText_1, Me.vsbText_1, gSpellWrong)
        '-- (FILQUELLE) Erst einmal keine Vokabeln vertonen!:
        mAudioQueue = New clsAudioQueue(clsAudioQueue.menuPlaybackMode.Normal)

        ' Starts with no changes: cancel enabled, save disabled.
        Call AudioListIsUnchanged(True)

        '-- Tabellen erzeugen:
        Me.mdtabWavBits = New Data.DataTable
        ' Column types must match what ShowWavBits writes: Int32 index, Single seconds and RMS,
        ' String caption.
        With Me.mdtabWavBits
            .Columns.Add(New Data.DataColumn(mstrCOL_INT_WAV_BITS_ID, System.Type.GetType("System.Int32")))
            .Columns.Add(New Data.DataColumn(mstrCOL_SNG_WAV_BITS_SEC_MIN, System.Type.GetType("System.Single")))
            .Columns.Add(New Data.DataColumn(mstrCOL_SNG_WAV_BITS_SEC_LEN, System.Type.GetType("System.Single")))
            .Columns.Add(New Data.DataColumn(mstrCOL_SNG_WAV_BITS_MAIN_RMS, System.Type.GetType("System.Single")))
            .Columns.Add(New Data.DataColumn(mstrCOL_STR_WAV_BITS_TEXT, System.Type.GetType("System.String")))
        End With
        ' Binding creates grid columns named after the DataTable columns, which is why the header
        ' texts below can look them up by these names.
        Me.dgvWavBit.DataSource = Me.mdtabWavBits
        ' Cells are never edited directly; links change only through the commands and shortcut
        ' keys.
        Me.dgvWavBit.ReadOnly = True
        With Me.dgvWavBit
            .Columns.Item(mstrCOL_INT_WAV_BITS_ID).HeaderText = Ty("Nr§04185§")
            .Columns.Item(mstrCOL_SNG_WAV_BITS_SEC_MIN).HeaderText = Ty("Beginn§04186§")
            .Columns.Item(mstrCOL_SNG_WAV_BITS_SEC_LEN).HeaderText = Ty("Länge§04187§")
            .Columns.Item(mstrCOL_SNG_WAV_BITS_MAIN_RMS).HeaderText = Ty("RMS§04188§")
            .Columns.Item(mstrCOL_STR_WAV_BITS_TEXT).HeaderText = Ty("Vertonter Text§04189§")
        End With

        Me.mdtabItems = New Data.DataTable
        With Me.mdtabItems
            .Columns.Add(New Data.DataColumn(mstrCOL_INT_WAV_TEXTS_ID, System.Type.GetType("System.Int32")))
            .Columns.Add(New Data.DataColumn(mstrCOL_STR_WAV_TEXTS_SOURCE_ID, System.Type.GetType("System.String")))
            .Columns.Add(New Data.DataColumn(mstrCOL_STR_WAV_TEXTS_TEXT, System.Type.GetType("System.String")))
            .Columns.Add(New Data.DataColumn(mstrCOL_STR_WAV_TEXTS_BIT_IDS, System.Type.GetType("System.String")))
        End With
        ' Same binding scheme as the unit grid, with columns named after mdtabItems.
        Me.dgvItem.DataSource = Me.mdtabItems
        Me.dgvItem.ReadOnly = True
        With Me.dgvItem
            .Columns.Item(mstrCOL_INT_WAV_TEXTS_ID).HeaderText = Ty("Text-Nr§04190§")
            .Columns.Item(mstrCOL_STR_WAV_TEXTS_SOURCE_ID).HeaderText = Ty("Nr§04191§")
            .Columns.Item(mstrCOL_STR_WAV_TEXTS_TEXT).HeaderText = Ty("Text§04192§")
            .Columns.Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS).HeaderText = Ty("Vertonung§04193§")
        End With

        ' Loads the noise-gate preferences before the first recording is cut.
        Call mOpt.SetPrefs()

        '-- Erst einmal alle sichtbaren Elemente verstecken und wichtige verschieben:
        Call MoveAndShowElements()

        ' Set last so the guarded handlers start reacting only once tables, viewer and layout
        ' exist.
        mblnInitializeDone = True
    End Sub

    '-- Für den eigentlichen Aufruf:
    Friend Sub CallShow(ByVal vstrWavPathFile As String, ByVal vstrAudioListPathFile As String, ByVal veintLocation As clsFile.menuLocation, ByVal vLanguage As clsLanguage, ByVal vblnForLKG As Boolean)
        ' Parameters must be stored before ShowWithCmdGen, because showing the form raises
        ' VisibleChanged and Form_Shown reads them.
        mstrCall_WavPathFile = vstrWavPathFile
        mstrCall_AudioListPathFile = vstrAudioListPathFile
        meintCall_Location = veintLocation
        mCall_Language = vLanguage
        mblnCall_ForLKG = vblnForLKG

        ' Restores the saved window options; the cancel path stores them again with OptionsGet.
        Call OptionsSet()

        '-- Name des temporären Verzeichnisses für die Wav-Dateien:
        mstrTempPath = PathAndPath(PathOf(mstrCall_WavPathFile), "Temporary Wav Files")

        '-- Temporäres Unterverzeichnis erstellen, falls es noch nicht existiert, sonst leeren:
        If Not PathExists(mstrTempPath) Then
            ' A new folder is created empty; an existing one is cleared of its .wav files by
            ' DeleteTempFiles.
            Call CreateDir(mstrTempPath)
        Else
            Call DeleteTempFiles()
        End If

        ' Title shows the recording's file name with the .wav suffix removed.
        Call SetFrmTitle(Me, meintForm, Tx(Ty("Vertonungen schneiden: ~1§06117§"), NoSuffix(FileOf(mstrCall_WavPathFile), mstrSUFFIX_WAV, False)))

        dgvWavBit.Enabled = True
        dgvItem.Enabled = True

        ' Showing the form triggers Form_Shown, which does the actual loading.
        Call gfrmFrame.ShowWithCmdGen(Me, genuForm.AudioCut)
    End Sub

    ''' <summary>
    ''' Size setter passes through the auto-scale helper before the base property is set.
    ''' </summary>
    Public Overloads Property Size() As Drawing.Size
        Get
            Size = MyBase.Size()
        End Get
        Set(ByVal Value As Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.AudioCut, False)

            MyBase.Size() = Value
        End Set
    End Property
    ''' <summary>
    ''' Same routing for ClientSize.
    ''' </summary>
    Public Overloads Property ClientSize() As Drawing.Size
        Get
            ClientSize = MyBase.ClientSize()
        End Get
        Set(ByVal Value As Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.AudioCut, False)

            MyBase.ClientSize() = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.AudioCut)
    End Sub

    ' Shown is not raised again when the hidden form is shown anew (.NET raises it at the first
    ' showing only, Mono not after a close by the close box), so the recording is read whenever
    ' the form becomes visible, as each CallShow makes it.
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged also fires when the cancel path hides the form; loading runs only on
        ' becoming visible.
        If Not Me.Visible Then Exit Sub
        Call BTFShown(Me, genuForm.AudioCut)

        ' Any exception while loading ends in the cancel path, which hides the form again.
        Try
            Call MousePointerHourglass()

            '-- Datei einlesen:
            Me.mWavFileMain = New clsWavFile(mstrCall_WavPathFile, False, False)
            ' Without a readable header, the loader's error message is shown and the cancel path
            ' runs; both loaded flags stay false.
            If Not Me.mWavFileMain.mblnHeaderLoaded Then
                Call MsgBoxWithProgramTitle(Me.mWavFileMain.mstrErrorMsg, MsgBoxStyle.OkOnly)

                '-- Fehlerbehandlung:
                Call mmuFileCancel_Click(mmuFileCancel, New System.EventArgs())
                Return
            End If

            '-- Default-Einstellungen übernehmen (evt. später noch ändern):
            '-- Hier: Reine Datei die WavBits ermitteln:
            Dim vNoiseGate As New clsWavNoiseGate
            ' Gate parameters come from mOpt combined with the recording's own properties.
            Call vNoiseGate.GetFromOpt(mOpt, Me.mWavFileMain)

            '-- Anyway: Make graphical Overview visible:
            Call MoveAndShowElements(True)

            ' Cutting runs after the forced re-layout, so picWavBits already stands at its final
            ' position when GetFromWavFile receives it.
            Call mWavBits.GetFromWavFile(Me.mWavFileMain, vNoiseGate, Nothing, Me.picWavBits)

            If Me.mWavBits Is Nothing Then
                Call MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Schneiden!§06118§"), MsgBoxStyle.OkOnly)

                Return
            End If

            Call mWavBits.ClearItemIDs()

            ' From here the unit grid and the view menus become usable.
            mblnWavFileLoaded = True
            ' The unit overview's tooltip shows the result caption of the cutting.
            Call ToolTip1.SetToolTip(Me.picWavBits, mWavBits.ResultCaption)

            ' A list is read only when its file exists; no new list is created otherwise.
            If FileExists(mstrCall_AudioListPathFile) Then
                mAudioList = New clsAudioList()

                ' Reads the list in the V5 format.
                Call mAudioList.Load(genuVersion.V5, mstrCall_AudioListPathFile, False)
                ' Loading is not a change, so save stays disabled.
                Call AudioListIsUnchanged(True)

                ' Records the recording file's date in the list.
                mAudioList.mdtmDateWavFile = SecureFileDateTime(mstrCall_WavPathFile, Nothing)
            End If

            If mAudioList Is Nothing Then
                Call mmuFileCancel_Click(mmuFileCancel, New System.EventArgs())

                Return
            End If

            ' Item grid and text panes become visible only after a list is present.
            mblnTextFileLoaded = True

            Call mEntryViewer.ClearView()

            '-- Jetzt wird die Liste sichtbar gemacht (Text-Items): Wegen invisibility of Grids
            Call MoveAndShowElements()

            '-- Jetzt kann die Vertikal-Ausrichtung erfolgen:
            Call ShowItems()
            ' Items are filled first, because ShowWavBits builds each unit's caption from
            ' mAudioList and ends by playing the selected unit and focusing the unit grid.
            Call ShowWavBits()

            ' One slot per source vocabulary file plus slot 0 for the fallback.
            ReDim mVF(mAudioList.mintNSourceVFile)
            mVF(0) = New clsVF
            Call mVF(0).StysCommon.SetPrefs()
            ' The fallback has common styles only, no user styles.
            mVF(0).StysUser = Nothing

            Dim i As Integer
            ' Each source file is loaded when it exists; missing or failing files are disposed and
            ' left as Nothing, which dgvItem_RowEnter skips.
            If mAudioList.mintNSourceVFile > 0 Then
                For i = 1 To mAudioList.mintNSourceVFile
                    mVF(i) = New clsVF
                    If Not FileExists(mAudioList.mSourceVFile(i).mstrPathFile) Then
                        mVF(i).Dispose()
                        mVF(i) = Nothing
                    ElseIf mVF(i).LoadFile(mAudioList.mSourceVFile(i).mstrPathFile, False, False, gUser) <> genuVFOpenError.None Then
                        mVF(i).Dispose()
                        mVF(i) = Nothing
                    End If
                Next
            End If
        Catch ex As Exception
            '-- Fehlerbehandlung:
            Call mmuFileCancel_Click(mmuFileCancel, New System.EventArgs())
        Finally
            ' Runs on success, error and early return alike.
            Call MousePointerDefault()
        End Try
    End Sub

    Private Sub OptionsSet()
        ' Applies the stored window options to this form.
        Call gWinOpt.SetToFrm(Me)
    End Sub
    Private Sub OptionsGet()
        ' Stores this form's window options back.
        Call gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub chkMISCELLANEOUS_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Ignored while the constructor is still running.
        If Not mblnInitializeDone Then Exit Sub

        Call ShowItems()
    End Sub

    ''' <summary>
    ''' Returns the name of the file written for units vintWavBitMin..vintWavBitMax, or "" when a
    ''' check fails or the user declines; a reversed range is swapped first.
    ''' </summary>
    Friend Function ExtractBit(ByVal vintWavBitMin As Integer, ByVal vintWavBitMax As Integer, Optional ByVal vWavInfo As clsWavInfo = Nothing, Optional ByVal vstrItemCapt As String = "", Optional ByVal vStoreToItem As clsAudioListItem = Nothing) As String
        '-- Gibt den Dateinamen zurück, den die extrahierte Bit-Datei erhalten hat.

        If vintWavBitMin > vintWavBitMax Then
            Call SwapInt(vintWavBitMin, vintWavBitMax)
        End If

        ' Refuses extraction without a loaded recording header.
        If Not mWavFileMain.mblnHeaderLoaded Then
            Call MsgBoxWithProgramTitle(Ty("Bitte öffnen Sie zuerst eine Vertonungsdatei!§04199§"), MsgBoxStyle.OkOnly)
            Return ""
        End If

        ' No units means the gate settings found nothing to cut.
        If mWavBits.Count <= 0 Then
            Call MsgBoxWithProgramTitle(Ty("Mit den aktuellen Noise-Gate-Einstellungen konnten keine Vertonungsstücke identifiziert werden!§04200§"), MsgBoxStyle.OkOnly)
            Return ""
        End If

        ' A difference of 10 or more, e.g. units 3 to 13 (11 units), needs a Yes; No or Cancel
        ' returns "".
        If CInt(vintWavBitMax - vintWavBitMin) >= 10 Then
            If MsgBoxWithProgramTitle(Ty("Sind Sie sicher, dass Sie mehr als 10 Vertonungseinheiten zusammenfassen möchten?§04201§"), VB.MsgBoxStyle.YesNoCancel) <> VB.MsgBoxResult.Yes Then
                Return ""
            End If
        End If

        Dim strExtractedFile1 As String
        ' A single unit gets a name with one number; a range gets both numbers joined by a hyphen,
        ' each formatted by DataStrDigits with 4 digits.
        If vintWavBitMin >= vintWavBitMax Then
            strExtractedFile1 = "Bit_" & DataStrDigits(vintWavBitMin, 4, True) & mstrSUFFIX_WAV
        Else
            strExtractedFile1 = "Bit_" & DataStrDigits(vintWavBitMin, 4, True) & "-" & DataStrDigits(vintWavBitMax, 4, True) & mstrSUFFIX_WAV
        End If
        strExtractedFile1 = PathAndFile(mstrTempPath, strExtractedFile1)

        ' Any earlier file with the same name is removed before writing.
        Call SecureKill(strExtractedFile1)

        ' Playback and curve are reset before the file is rewritten.
        Call mAudioQueue.Clear(True)
        Call mOscillation.Clear()

        ' The peak display is reinitialised for picPeak before ExtractBitToNewFile fills it.
        Call mWavPeak.Initialize(picPeak)

        ' The optional info, caption and target item are passed through to the recording's
        ' extraction.
        ExtractBit = mWavFileMain.ExtractBitToNewFile(strExtractedFile1, mWavBits, vintWavBitMin, vintWavBitMax, vstrItemCapt, vWavInfo, mWavPeak, vStoreToItem)
    End Function

    ''' <summary>
    ''' Stops playback and clears the curve, then deletes every .wav file in the temporary folder.
    ''' </summary>
    Private Sub DeleteTempFiles()
        Call mAudioQueue.Clear(True)
        Call mOscillation.Clear()

        ' Skipped while no temporary path has been set, as before the first CallShow.
        If Not mstrTempPath = "" Then
            Dim strWav As String
            Dim strWavFiles() As String = SecureGetFiles(mstrTempPath, "*.wav")
            ' A Nothing result from SecureGetFiles is skipped.
            If strWavFiles IsNot Nothing Then
                For Each strWav In strWavFiles
                    Call SecureKill(strWav)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' A close by the user is turned into the cancel path, and the close is cancelled because that
    ''' path hides the form instead, keeping it for the next CallShow.
    ''' </summary>
    Private Sub frmZWavCut_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '-- When the user wants to close the window, then cancel the operation
        If UserIsClosing(Me, e) Then
            Call mmuFileCancel_Click(mmuFileCancel, New System.EventArgs())

            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shortcut keys of the form: A, S, D or space play units, Backspace deletes the current link,
    ''' Return links, "-" links to the previous item and "+" extends the previous item.
    ''' </summary>
    Private Sub frmZWavCut_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case "a"c, "A"c 'vorige Vertonung abspielen
                Call cmdPlayBitPrevious_Click(Nothing, Nothing)
                e.Handled = True
            Case "s"c, "S"c 'aktuelle Vertonung abspielen
                Call cmdPlayBitCur_Click(Nothing, Nothing)
                e.Handled = True
            Case " "c, "d"c, "D"c 'nächste Vertonung abspielen
                Call cmdPlayBitNext_Click(Nothing, Nothing)
                e.Handled = True
            ' Backspace removes the link of the current item.
            Case ChrW(Keys.Back) 'aktuelle Verknüpfung löschen
                Call cmdLinkCurDelete_Click(Nothing, Nothing)
                e.Handled = True
            ' Return also arrives from both grids, whose KeyDown handlers redirect Enter here.
            Case ChrW(Keys.Return) 'mit aktuellem Texteintrag neu verknüpfen
                Call cmdLinkCur_Click(Nothing, Nothing)
                e.Handled = True
            Case "-"c 'mit vorigem Texteintrag neu verknüpfen
                Call cmdLinkPrevious_Click(Nothing, Nothing)
                e.Handled = True
            Case "+"c 'mit vorigem Texteintrag erweitern
                Call cmdLinkPreviousAdd_Click(Nothing, Nothing)
                e.Handled = True
        End Select
    End Sub

    ''' <summary>
    ''' Any link edit enables save and disables the cancel menu until the list is saved or
    ''' discarded.
    ''' </summary>
    Friend Sub AudioListChanged()
        mblnAudioListChanged = True

        Me.mmuFileSave.Enabled = True
        Me.mmuFileCancel.Enabled = False
    End Sub
    ''' <summary>
    ''' Resets the change flag and re-enables cancel; save is disabled only when vblnDisableSave is
    ''' True.
    ''' </summary>
    Friend Sub AudioListIsUnchanged(ByVal vblnDisableSave As Boolean)
        '-- DIESE ROUTINE WIRD IMMER AUFGERUFEN, WENN
        '-- DIE KURS-DATEI ANGESCHAUT WIRD (STATT VERÄNDERT),
        '-- SEI ES MANUELL ODER ZUFÄLLIG!

        mblnAudioListChanged = False ' SPRECHERLISTE NICHT GEÄNDERT, EGAL OB ZUFÄLLIG ODER MANUELL

        Me.mmuFileCancel.Enabled = True
        If vblnDisableSave Then Me.mmuFileSave.Enabled = False
    End Sub

    Private Sub dgvItem_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvItem.CellMouseDown
        ' A row index below zero is the header row; the code elsewhere treats grid row order as
        ' list order, e.g. cmdLinkPrevious takes the row above as the previous item.
        If e.RowIndex < 0 Then
            '-- User clicked onto the header row:
            Call MsgBoxWithProgramTitle(Ty("Diese Tabelle kann nicht sortiert werden!§04205§"), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub dgvItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvItem.KeyDown
        ' Enter is handed to the form's key handler as Return, so it links instead of moving the
        ' grid.
        If e.KeyCode = Keys.Enter Then
            '-- Key "Enter" was pressed to change to the current link:
            Call frmZWavCut_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))

            ' SuppressKeyPress stops the grid's own Enter handling from moving to the next row.
            e.SuppressKeyPress = True
            e.Handled = True
        End If
    End Sub

    Private Sub dgvItem_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles dgvItem.Layout
        ' Column widths are recalculated only when the layout change concerns this grid.
        If Not LayoutAffectsControl(e, dgvItem) Then Exit Sub

        Call RefreshDgvItem()
    End Sub

    ''' <summary>
    ''' Shows the entry of the entered item in the text panes and selects the media items to
    ''' highlight.
    ''' </summary>
    Private Sub dgvItem_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvItem.RowEnter
        Try
            Dim vInstance As clsAudioListInstance = Nothing
            Dim intItem As Integer
            Dim vItem As clsAudioListItem
            Dim VF As clsVF = Nothing
            Dim blnFound As Boolean

            Dim i As Integer

            '-- Alle Vertonungseinheiten normal darstellen:
            mVMedsToHighlight(1) = Nothing
            mVMedsToHighlight(2) = Nothing

            ' The hidden ID cell gives the index into mAudioList.mItem; a missing value becomes 0.
            intItem = ObjInt(Me.dgvItem.Rows.Item(e.RowIndex).Cells.Item("ID").Value, 0, 0)
            vItem = mAudioList.mItem(intItem)

            blnFound = False
            ' Takes the first instance whose file index lies inside mVF and whose file is loaded.
            For i = 0 To vItem.mintNInstance - 1
                vInstance = vItem.mInstance(i)
                ' The index check guards instances that refer to a file number beyond the loaded
                ' array.
                If vInstance.mintFile < mVF.Length Then
                    If Not mVF(vInstance.mintFile) Is Nothing Then
                        blnFound = True
                        VF = mVF(vInstance.mintFile)
                        Exit For
                    End If
                End If
            Next

            If blnFound Then
                '-- Passende Vokabeldatei konnte geladen werden, also kann ein Eintrag (inklusive Multimedia-Infos) in den Entry-Viewer geladen werden:
                Call mEntryViewer.CallSplit(VF, vInstance.mintVocID, True, False, False, False, True)
                Call mEntryViewer.SetVisibility(True, True, True, False, False, True, False, True, True, True, False, False, True, False)
                Call mEntryViewer.CalcLayout(VF)

                ' The matching media items of the instance's signature are highlighted in the pane
                ' of its language.
                mVMedsToHighlight(vInstance.mintLang) = mEntryViewer.VP(vInstance.mintLang).VEntry.VMedsOfSignature(vInstance.mVMedsSignature)
            Else
                '-- Laden des Eintrags nicht erfolgreich, also wird nur die Text-Ebene angezeigt:
                Call mEntryViewer.CallSplit(mVF(0), mAudioList.mItem(intItem).mstrText, "")
                Call mEntryViewer.SetVisibility(True, False, False, False, False, False, False, True, False, False, False, False, False, False)
                Call mEntryViewer.CalcLayout(mVF(0))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvWavBit_CellMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvWavBit.CellMouseDown
        ' Header clicks only show the message; the unit grid's row order matches the unit
        ' numbering.
        If e.RowIndex < 0 Then
            '-- User clicked onto the header row:
            Call MsgBoxWithProgramTitle(Ty("Diese Tabelle kann nicht sortiert werden!§04206§"), MsgBoxStyle.OkOnly)
        End If
    End Sub

    Private Sub dgvWavBit_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dgvWavBit.KeyDown
        If e.KeyCode = Keys.Enter Then
            '-- Key "Enter" was pressed to change to the current link:
            e.SuppressKeyPress = True
            ' Enter is consumed before the link runs, as in the item grid.
            e.Handled = True
            Call frmZWavCut_KeyPress(sender, New System.Windows.Forms.KeyPressEventArgs(ChrW(Keys.Enter)))
        End If
    End Sub

    Private Sub dgvWavBit_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles dgvWavBit.Layout
        ' Recalculates widths only when this grid's layout is affected.
        If Not LayoutAffectsControl(e, dgvWavBit) Then Exit Sub

        Call RefreshDgvWavBit()
    End Sub

    ''' <summary>
    ''' Plays the units spanned by the current selection.
    ''' </summary>
    Private Sub dgvWavBit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvWavBit.MouseUp
        Dim intWavBitMin As Integer
        Dim intWavBitMax As Integer

        Call GetSelectedWavBits(intWavBitMin, intWavBitMax)

        Call PlayWavBits(intWavBitMin, intWavBitMax)
    End Sub

    ''' <summary>
    ''' Plays the unit range linked to the single selected item; items without a link are skipped,
    ''' and errors are swallowed.
    ''' </summary>
    Private Sub dgvItem_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgvItem.MouseUp
        Dim intNews As Integer
        Dim intWavBitMin As Integer
        Dim intWavBitMax As Integer

        Try
            If Me.dgvItem.SelectedRows.Count <> 1 Then Exit Sub

            intNews = ObjInt(Me.dgvItem.SelectedRows.Item(0).Cells.Item("ID").Value, 0, 0)
            intWavBitMin = mAudioList.mItem(intNews).mintWavBitMin
            intWavBitMax = mAudioList.mItem(intNews).mintWavBitMax

            ' A value of 0 in either bound means the item has no link.
            If intWavBitMin > 0 And intWavBitMax > 0 Then
                Call PlayWavBits(intWavBitMin, intWavBitMax)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Extracts the given units to a temporary file, queues it for playback, draws its curve and
    ''' updates the tooltip.
    ''' </summary>
    Private Sub PlayWavBits(ByVal vintWavBitMin As Integer, ByVal vintWavBitMax As Integer)
        '-- Bit-Datei herausschneiden:

        Call mAudioQueue.Clear(True)
        Call mOscillation.Clear()

        Dim strWavTemp As String
        ' ExtractBit again clears the queue and curve and returns the written file name.
        strWavTemp = ExtractBit(vintWavBitMin, vintWavBitMax, Nothing, "", Nothing)

        '-- Peak-Visibility analog zu Oszillations-Kurve:
        picPeak.Visible = True
        ' The peak display is shown together with the oscillation curve.
        Call picPeak.Invalidate()

        ' Whether DirectX plays the file follows the global options.
        Call mAudioQueue.AddFile(strWavTemp, True, 0, gOptionsOpt.mblnUseDirectXForWav, "", -1, -1)

        ' The curve is read from the PCM data of the extracted file.
        Call mOscillation.ReadFromWavFilePCM(strWavTemp, picOscillation)

        '-- Tooltext für die Oszillationskurve ändern:
        Dim strTooltext As String
        ' One number for a single unit, a range otherwise.
        If vintWavBitMin = vintWavBitMax Then
            strTooltext = Tx(Ty("Schwingungskurve der markierten Vertonung Nr. ~1§04207§"), CultStr(vintWavBitMin))
        Else
            strTooltext = Tx(Ty("Schwingungskurve der markierten Vertonungen Nr. ~1 bis ~2§04208§"), CultStr(vintWavBitMin), CultStr(vintWavBitMax))
        End If
        ' Duration runs from the start of the first unit to the end of the last; e.g. start 1.2 s
        ' and end 3.5 s gives 2.3, formatted with 3 decimals.
        strTooltext &= Tx(" " & Ty("(~1 Sek.)§04209§"), CultStr(mWavBits.mBit(vintWavBitMax).msngSecMax - mWavBits.mBit(vintWavBitMin).msngSecMin, 3, True))
        Call ToolTip1.SetToolTip(picOscillation, strTooltext)

        picOscillation.Visible = True
        Call picOscillation.Invalidate()

        ' The overview is redrawn so the new selection is highlighted.
        picWavBits.Visible = True
        Call picWavBits.Invalidate()
    End Sub

    Private Sub picText_0_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picText_0.Paint
        ' Pane 1 is drawn with the highlights of slot 1.
        Call mEntryViewer.Paint(1, e.Graphics, Me.mVMedsToHighlight(1))
    End Sub

    Private Sub picText_1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picText_1.Paint
        ' Pane 2 is drawn with the highlights of slot 2.
        Call mEntryViewer.Paint(2, e.Graphics, Me.mVMedsToHighlight(2))
    End Sub

    ''' <summary>
    ''' Rebuilds the unit table from mWavBits, selects the first row, plays the selection and
    ''' focuses the unit grid.
    ''' </summary>
    Friend Sub ShowWavBits()
        Dim intWavBit As Integer
        Dim i As Integer
        Dim vWavBit As clsWavBit

        Call RefreshDgvWavBit()

        '-- Damit mit folgender Anweisung die Ränderung erkannt wird:
        Me.dgvWavBit.ScrollBars = ScrollBars.None

        ' mintNRow is shared with ShowItems, which overwrites it with the item count.
        Me.mintNRow = mWavBits.Count
        mdtabWavBits.Rows.Clear()
        If Me.mintNRow > 0 Then
            Dim qrow As Data.DataRow
            For i = 1 To Me.mintNRow
                ' Unit i goes into row i-1, the order the link commands rely on.
                intWavBit = i

                vWavBit = mWavBits.mBit(intWavBit)
                qrow = mdtabWavBits.NewRow

                qrow.Item("ID") = intWavBit
                ' Truncates to 3 decimals: 12.34567 becomes Int(12345.67) / 1000 = 12.345.
                qrow.Item(mstrCOL_SNG_WAV_BITS_SEC_MIN) = CSng(Int(vWavBit.msngSecMin * 1000) / 1000)
                qrow.Item(mstrCOL_SNG_WAV_BITS_SEC_LEN) = CSng(Int(vWavBit.msngSecLen * 1000) / 1000)
                qrow.Item(mstrCOL_SNG_WAV_BITS_MAIN_RMS) = CSng(Int(vWavBit.mdblMainRMS * 1000) / 1000)
                ' The caption names the linked text, so it is built from the audio list.
                qrow.Item(mstrCOL_STR_WAV_BITS_TEXT) = vWavBit.Caption(mAudioList)
                mdtabWavBits.Rows.Add(qrow)

            Next

            ' Sets the first row's caption cell as current once rows exist.
            Me.dgvWavBit.CurrentCell = Me.dgvWavBit.Rows(0).Cells.Item(mstrCOL_STR_WAV_BITS_TEXT)
        End If

        ' Scroll bars return after filling; hiding them first makes the grid notice the change.
        Me.dgvWavBit.ScrollBars = ScrollBars.Vertical

        ' A simulated left click plays the initial selection.
        Call dgvWavBit_MouseUp(Me.dgvWavBit, New System.Windows.Forms.MouseEventArgs(System.Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))

        '-- Welcher Dgv hat den Fokus?
        Call SecureSetFocus(Me.dgvWavBit)
    End Sub
    ''' <summary>
    ''' Rebuilds the item table in list order, refreshes the row mapping and focuses the item grid.
    ''' </summary>
    Friend Sub ShowItems()
        Dim intNews As Integer
        Dim i As Integer
        Dim vItem As clsAudioListItem

        Call RefreshDgvItem()

        '-- Um die Fonts untereinander konsistent zu halten:
        Me.dgvItem.DefaultCellStyle.Font = NewSecureFont("Arial", Me.dgvItem.DefaultCellStyle.Font.Size, Me.dgvItem.DefaultCellStyle.Font.Style, Drawing.GraphicsUnit.Point)
        ' Both grids get Arial in the item grid's size and style, keeping their fonts alike.
        Me.dgvWavBit.DefaultCellStyle.Font = NewSecureFont("Arial", Me.dgvItem.DefaultCellStyle.Font.Size, Me.dgvItem.DefaultCellStyle.Font.Style, Drawing.GraphicsUnit.Point)

        ' Each item gets a 1-based row number equal to its list position; three items get rows 1,
        ' 2 and 3.
        Me.mintNRow = 0
        If mAudioList.Count > 0 Then
            For i = 1 To mAudioList.Count
                vItem = mAudioList.mItem(i)
                mintNRow = mintNRow + 1
                vItem.mintCurRow = mintNRow
            Next i
        End If
        Me.mintNItemOfRow = Me.mintNRow
        ' The mapping array only grows: a larger list enlarges it, a smaller one keeps the old
        ' size; slot 0 stays unused.
        If Me.mintNItemOfRow > Me.mintMItemOfRow Then
            Me.mintMItemOfRow = Me.mintNItemOfRow
            ReDim Me.mintItemOfRow(Me.mintMItemOfRow)
        End If
        If mAudioList.Count > 0 Then
            For i = 1 To mAudioList.Count
                ' Items with a row number are written into the mapping from row to item index.
                If mAudioList.mItem(i).mintCurRow > 0 Then
                    Me.mintItemOfRow(mAudioList.mItem(i).mintCurRow) = i
                End If
            Next i
        End If

        '-- Damit mit folgender Anweisung die Ränderung erkannt wird:
        Me.dgvItem.ScrollBars = ScrollBars.None

        mdtabItems.Rows.Clear()
        If Me.mintNRow > 0 Then
            Dim qrow As Data.DataRow
            For i = 1 To Me.mintNRow
                ' Rows are filled through the mapping, so row r-1 holds the item mapped to row r.
                intNews = Me.mintItemOfRow(i)
                vItem = mAudioList.mItem(intNews)
                qrow = mdtabItems.NewRow

                qrow.Item(mstrCOL_STR_WAV_TEXTS_SOURCE_ID) = vItem.SourceID
                qrow.Item(mstrCOL_STR_WAV_TEXTS_TEXT) = vItem.mstrText
                qrow.Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS) = vItem.WavBitCaption
                ' The hidden ID stores the item index the link commands read back.
                qrow.Item(mstrCOL_INT_WAV_TEXTS_ID) = intNews

                mdtabItems.Rows.Add(qrow)
            Next

            '-- Muss nach Erstbefüllung stattfinden, da sonst bei noch keiner existierender Spalte SecureItem != 0 (previously, s.u.) einen Error wirft:
            Me.dgvItem.CurrentCell = Me.dgvItem.Rows(0).Cells(mstrCOL_STR_WAV_TEXTS_BIT_IDS)
        End If

        ' Restoring the scroll bars after filling lets the grid update them.
        Me.dgvItem.ScrollBars = ScrollBars.Vertical

        '-- Welcher Dgv hat den Fokus?
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    ''' <summary>
    ''' Sizes and aligns the unit columns; with the info menu checked the caption gets what remains,
    ''' e.g. width 400 leaves 400-20-40-64-48-48 = 180 (in Pix units).
    ''' </summary>
    Private Sub RefreshDgvWavBit()
        If Not mblnWavFileLoaded Then Exit Sub

        Dim intWidthID As Integer
        Dim intWidthSecTotal As Integer
        Dim intWidthSecLen As Integer
        Dim intWidthRMS As Integer
        Dim intWidthCapt As Integer

        intWidthID = Pix(40)

        intWidthSecTotal = Pix(64)
        intWidthSecLen = Pix(48)
        intWidthRMS = Pix(48)

        ' With the info menu unchecked, the time and RMS columns are hidden and the caption takes
        ' their width.
        If mmuViewWavBitsInfo.Checked Then
            intWidthCapt = Me.dgvWavBit.Width - Pix(20) - intWidthID - intWidthSecTotal - intWidthSecLen - intWidthRMS
        Else
            intWidthCapt = Me.dgvWavBit.Width - Pix(20) - intWidthID
        End If

        Me.dgvWavBit.Visible = True

        With Me.dgvWavBit.Columns.Item(mstrCOL_INT_WAV_BITS_ID)
            .Width = intWidthID
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Visible = True
        End With
        With Me.dgvWavBit.Columns.Item(mstrCOL_SNG_WAV_BITS_SEC_MIN)
            .Width = intWidthSecTotal
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Visible = mmuViewWavBitsInfo.Checked
        End With
        With Me.dgvWavBit.Columns.Item(mstrCOL_SNG_WAV_BITS_SEC_LEN)
            .Width = intWidthSecLen
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Visible = mmuViewWavBitsInfo.Checked
        End With
        With Me.dgvWavBit.Columns.Item(mstrCOL_SNG_WAV_BITS_MAIN_RMS)
            .Width = intWidthRMS
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Visible = mmuViewWavBitsInfo.Checked
        End With
        With Me.dgvWavBit.Columns.Item(mstrCOL_STR_WAV_BITS_TEXT)
            .Width = intWidthCapt
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            .Visible = True
        End With

        ' Row headers stay hidden.
        Me.dgvWavBit.RowHeadersVisible = False
    End Sub
    ''' <summary>
    ''' Sizes the item columns: text width = grid width - 20 - 40 - 60 (in Pix units); the index
    ''' column is hidden, so its computed width is not applied.
    ''' </summary>
    Private Sub RefreshDgvItem()
        If Not mblnTextFileLoaded Then Exit Sub

        Dim intWidthTextID As Integer
        Dim intWidthSourceID As Integer
        Dim intWidthText As Integer
        Dim intWidthWavBits As Integer

        intWidthTextID = Pix(16)
        intWidthSourceID = Pix(40)
        intWidthWavBits = Pix(60)
        intWidthText = Me.dgvItem.Width - Pix(20) - intWidthSourceID - intWidthWavBits

        Me.dgvItem.Visible = True
        With Me.dgvItem.Columns.Item(mstrCOL_STR_WAV_TEXTS_SOURCE_ID)
            .Width = intWidthSourceID
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        With Me.dgvItem.Columns.Item(mstrCOL_STR_WAV_TEXTS_TEXT)
            .Width = intWidthText
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
        ' Right-to-left languages get right-aligned text.
        If mCall_Language.ISOLang.IsRightToLeft Then
            Me.dgvItem.Columns.Item(mstrCOL_STR_WAV_TEXTS_TEXT).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        Me.dgvItem.Columns.Item(mstrCOL_INT_WAV_TEXTS_ID).Visible = False
        With Me.dgvItem.Columns.Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS)
            .Width = intWidthWavBits
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        Me.dgvItem.RowHeadersVisible = False
    End Sub

    Private Sub picOscillation_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picOscillation.Paint
        ' Nothing is painted without a curve object.
        If Me.mOscillation Is Nothing Then Exit Sub

        Call mOscillation.Paint(e.Graphics, picOscillation, 2, True, True)
    End Sub

    Private Sub picPeak_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPeak.Paint
        ' Draws the peak display of the last extracted file.
        Call mWavPeak.Paint(e.Graphics)
    End Sub

    Private Sub picWavBits_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picWavBits.Paint
        Dim intIWESBinMin As Integer
        Dim intIWESBinMax As Integer

        ' Nothing is painted without a units object.
        If mWavBits Is Nothing Then Exit Sub

        Try
            '-- Make a Paint, if an EndSubbin is selected:
            If dgvWavBit.SelectedRows.Count > 0 Then
                ' The selected units are highlighted in the overview; -1 for both bounds means no
                ' highlight.
                Call GetSelectedWavBits(intIWESBinMin, intIWESBinMax)
            Else
                intIWESBinMin = -1
                intIWESBinMax = -1
            End If

            ' Paint errors are swallowed so a redraw never raises.
            Call mWavBits.Paint(e.Graphics, picWavBits, intIWESBinMin, intIWESBinMax)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Not bound to FormClosing: frmZWavCut_FormClosing alone answers a user's close, so the
    ''' cancel path runs once.
    ''' </summary>
    Private Sub frmHint_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' Same close handling as frmZWavCut_FormClosing.
        If UserIsClosing(Me, e) Then
            Call mmuFileCancel_Click(mmuFileCancel, New System.EventArgs())

            e.Cancel = True
        End If
    End Sub

    Private Sub mmuInfoWavCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuInfoWavCut.Click
        ' Info box describing the function and the accepted WAV formats.
        Call MsgBoxNormal(Ty("Dieses Programm zerschneidet eine längere Sprachaufnahme mit Hilfe eines Noise Gates in einzelne Vertonungseinheiten.§04210§") & vbNewLine & _
                          Ty("Die Aufnahme muss als WAV-Datei im PCM-Format vorliegen, mit beliebiger Frequenz, 8 Bit oder 16 Bit, Mono oder Stereo.§04211§") & vbNewLine & _
                          Ty("Die Tabelle der Vertonungseinheiten kann dann mit den Texteinheiten der zugehörigen Sprecherliste abgeglichen werden.§06119§"), _
                          MsgBoxStyle.OkOnly, Ty("Info zur Funktion 'Vertonungen schneiden'§04217§"))
    End Sub

    ''' <summary>
    ''' Stacks the optional controls upward from the bottom of spcAll.Panel2 (unit overview, curve
    ''' and peak, shortcut panels) and gives the grid splitter the rest, then sets menu enabling and
    ''' visibility from the loaded flags and view menus.
    ''' </summary>
    Private Sub MoveAndShowElements(Optional ByVal vblnEnforcePicWavBits As Boolean = False)
        '-- VALID ONLY IF NO WAV FILE LOADED OR ANY VISIBILITY IS CHANGED.
        Dim intTop As Integer

        '-- New Style:

        intTop = spcDgv.Top

        Dim YBottom As Integer
        ' YBottom starts at the panel bottom minus the bottom gap and moves up by each shown block
        ' and its gap.
        YBottom = Me.spcAll.Panel2.Height - Me.mintGapVertSpcBottom

        '--- Grafische Übersicht:
        If mblnWavFileLoaded And mmuViewWavBitsOverview.Checked Or vblnEnforcePicWavBits Then
            ' The guarding condition reads (loaded And overview checked) Or enforce, because And
            ' binds tighter than Or; Form_Shown forces the overview before loading is complete.
            YBottom = YBottom - Me.picWavBits.Height

            Me.picWavBits.Top = YBottom

            YBottom = YBottom - Me.mintGapVertWavBits
        End If

        '--- Schwingungskurve + Peak:
        If mmuViewPeak.Checked Or mmuViewOscillation.Checked Then
            ' Curve and peak share one row, reserved when either view is checked.
            YBottom = YBottom - Me.picOscillation.Height

            picOscillation.Top = YBottom
            picPeak.Top = YBottom

            YBottom = YBottom - Me.mintGapVertOscillation
        End If
        '--- Schwingungskurve:
        If mmuViewPeak.Checked Then
            ' With the peak shown, the curve starts right of it after the measured gap; otherwise
            ' it takes the peak's position.
            Me.picOscillation.Left = Me.picPeak.Right + Me.mintGapHorPeak
        Else
            Me.picOscillation.Left = Me.picPeak.Left
        End If
        ' The curve stretches to the right gap of the panel.
        Me.picOscillation.Width = Me.spcAll.Panel2.Width - Me.mintGapHorSpcRight - Me.picOscillation.Left
        '--- Schaltflächen:
        If mmuViewShortcuts.Checked Then
            ' Both shortcut panels share one row above the curve.
            YBottom = YBottom - Me.pnlKeysWavBit.Height

            Me.pnlKeysWavBit.Top = YBottom
            Me.pnlKeysItem.Top = YBottom

            YBottom = YBottom - Me.mintGapVertKeys
        End If

        '-- TEXTFELDER:
        Call SetBoundsYAndHeight(spcDgv, intTop, YBottom - intTop)

        '-- All-Mmus:
        Me.mmuViewShortcuts.Enabled = mblnWavFileLoaded
        ' View menus work only with a loaded recording.
        Me.mmuViewWavBitsInfo.Enabled = mblnWavFileLoaded
        Me.mmuViewPeak.Enabled = mblnWavFileLoaded
        Me.mmuViewOscillation.Enabled = mblnWavFileLoaded
        Me.mmuViewWavBitsOverview.Enabled = mblnWavFileLoaded

        '-- Text überhaupt sichtbar?
        Me.picText_0.Visible = mblnTextFileLoaded
        ' Text panes appear only with a loaded list; scroll bars are hidden otherwise.
        Me.picText_1.Visible = mblnTextFileLoaded
        If Not mblnTextFileLoaded Then
            Me.vsbText_0.Visible = False
            Me.vsbText_1.Visible = False
        End If

        ' The splitter is shown if either grid has content.
        Me.spcDgv.Visible = mblnWavFileLoaded Or mblnTextFileLoaded
        Me.dgvWavBit.Visible = mblnWavFileLoaded
        Me.dgvItem.Visible = mblnTextFileLoaded
        Me.pnlKeysWavBit.Visible = mblnWavFileLoaded And mmuViewShortcuts.Checked
        ' Item shortcuts need both recording and list.
        Me.pnlKeysItem.Visible = mblnWavFileLoaded And mblnTextFileLoaded And mmuViewShortcuts.Checked
        ' Same grouping as above: the enforce flag shows the overview even when not loaded.
        Me.picWavBits.Visible = mblnWavFileLoaded And mmuViewWavBitsOverview.Checked Or vblnEnforcePicWavBits
        Me.picPeak.Visible = mblnWavFileLoaded And mmuViewPeak.Checked
        Me.picOscillation.Visible = mblnWavFileLoaded And mmuViewOscillation.Checked
    End Sub

    Private Sub mmuViewVARIOUS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuViewShortcuts.CheckedChanged, mmuViewWavBitsOverview.CheckedChanged, mmuViewOscillation.CheckedChanged, mmuViewPeak.CheckedChanged
        ' Menu changes during construction are ignored.
        If Not mblnInitializeDone Then Exit Sub

        Call MoveAndShowElements()
    End Sub

    Private Sub mmuViewWavBitsInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuViewWavBitsInfo.Click
        ' Toggling info columns only recalculates column widths and visibility.
        Call RefreshDgvWavBit()
    End Sub

    Private Sub mmuFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuFileCancel.Click
        ' Unsaved link changes need a Yes before they are discarded.
        If mblnAudioListChanged Then
            '-- fragen, ob man wirklich rückgängig machen will:
            If MsgBoxNormal(Ty("Sind Sie sicher, dass Sie die Funktion beenden möchten? Alle Zuordnungen von Vertonungen und Texten gehen dabei verloren!§06120§"), vbYesNoCancel, Ty("Warnung§04231§")) <> vbYes Then
                Exit Sub
            End If
        End If

        ' Window options are stored before the form is hidden.
        Call OptionsGet()

        ' Clearing the flags makes the next layout hide grids and panes.
        mblnWavFileLoaded = False
        mblnTextFileLoaded = False

        ' The list is disposed; Form_Shown reads a new one on the next showing.
        If mAudioList IsNot Nothing Then Call mAudioList.Dispose()
        ' Disabled save and cleared change flag mark the state as discarded.
        Call AudioListIsUnchanged(True)

        '-- Initialisieren (Dgv unsichtbar machen)
        Call MoveAndShowElements()

        '-- Inhalte des Entry-Viewers entfernen:
        Call mEntryViewer.ClearView()

        Call MousePointerHourglass()

        ' Temporary unit files are removed under an hourglass pointer.
        Call DeleteTempFiles()

        Call MousePointerDefault()

        ' The form is hidden, not closed, so CallShow can reuse it.
        Call FormHide(Me, genuForm.AudioCut)
    End Sub

    ''' <summary>
    ''' Moves the selection one row up from the topmost selected row and plays it.
    ''' </summary>
    Private Sub cmdPlayBitPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlayBitPrevious.Click
        Dim intWavBit As Integer

        If Me.dgvWavBit.SelectedRows.Count <= 0 Then Exit Sub

        ' The smaller index of the first and last selected rows is the topmost row of the
        ' selection.
        intWavBit = MinInt(Me.dgvWavBit.SelectedRows.Item(0).Index, Me.dgvWavBit.SelectedRows.Item(Me.dgvWavBit.SelectedRows.Count - 1).Index)
        If intWavBit > 0 Then
            Me.dgvWavBit.CurrentCell = Me.dgvWavBit.Rows.Item(intWavBit - 1).Cells.Item(mstrCOL_STR_WAV_BITS_TEXT)

            ' Cell 4 is the caption column (ID, SecMin, SecLen, MainRMS, Text); when it is not
            ' visible, the header cell of the current row is assigned.
            If Not Me.dgvWavBit.CurrentRow.Cells(4).Visible Then
                Me.dgvWavBit.TopLeftHeaderCell = CType(Me.dgvWavBit.CurrentRow.HeaderCell, DataGridViewHeaderCell)
            End If

            Call dgvWavBit_MouseUp(Me.dgvWavBit, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
        ' Focus returns to the item grid so the next shortcut acts on the items.
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    Private Sub cmdPlayBitCur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlayBitCur.Click
        ' Replays the current selection.
        If Me.dgvWavBit.SelectedRows.Count <= 0 Then Exit Sub

        '-- Play current bit-range again once more
        Call dgvWavBit_MouseUp(Me.dgvWavBit, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    Private Sub cmdPlayBitNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPlayBitNext.Click
        ' Moves to the next unit and plays it.
        If Me.dgvWavBit.SelectedRows.Count <= 0 Then Exit Sub

        Call AdvanceToNextWavBit()
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    ''' <summary>
    ''' Reads the ID of the first and last selected rows and orders them; rows in between are not
    ''' checked, so selecting units 2 and 6 gives 2 to 6.
    ''' </summary>
    Private Sub GetSelectedWavBits(ByRef rintWavBitMin As Integer, ByRef rintWavBitMax As Integer)
        rintWavBitMin = ObjInt(Me.dgvWavBit.SelectedRows.Item(0).Cells("ID").Value, 0, 0)
        rintWavBitMax = ObjInt(Me.dgvWavBit.SelectedRows.Item(Me.dgvWavBit.SelectedRows.Count - 1).Cells("ID").Value, 0, 0)

        If rintWavBitMin > rintWavBitMax Then Call SwapInt(rintWavBitMin, rintWavBitMax)
    End Sub

    ''' <summary>
    ''' Moves the current cell to the row after the bottom selected row and plays it; nothing
    ''' happens on the last row.
    ''' </summary>
    Private Sub AdvanceToNextWavBit()
        Dim intWavBit As Integer
        Dim blnScroll As Boolean

        intWavBit = MaxInt(Me.dgvWavBit.SelectedRows.Item(0).Index, Me.dgvWavBit.SelectedRows.Item(Me.dgvWavBit.SelectedRows.Count - 1).Index)
        If intWavBit + 1 >= Me.dgvWavBit.Rows.Count Then Exit Sub

        blnScroll = False
        ' When the row two below the target is not displayed, the grid is scrolled.
        If (intWavBit + 2) < Me.dgvWavBit.Rows.Count Then
            blnScroll = Not Me.dgvWavBit.Rows(intWavBit + 2).Displayed
        End If

        Me.dgvWavBit.CurrentCell = Me.dgvWavBit.Rows.Item(intWavBit + 1).Cells.Item(mstrCOL_STR_WAV_BITS_TEXT)
        If blnScroll Then
            ' The row before the new current one, clamped to the grid, gives the header cell
            ' assigned for scrolling.
            Me.dgvWavBit.TopLeftHeaderCell = CType(Me.dgvWavBit.Rows.Item(MinMaxInt(Me.dgvWavBit.CurrentRow.Index - 1, 0, Me.dgvWavBit.Rows.Count - 1)).HeaderCell, DataGridViewHeaderCell)
        End If

        Call dgvWavBit_MouseUp(Me.dgvWavBit, New System.Windows.Forms.MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
    End Sub
    ''' <summary>
    ''' Moves the item grid one row past the current or bottom selected row, without playback.
    ''' </summary>
    Private Sub AdvanceToNextItem()
        Dim intItem As Integer
        Dim blnScroll As Boolean

        ' Without a selection, the current row is the starting point.
        intItem = Me.dgvItem.CurrentRow.Index
        If Me.dgvItem.SelectedRows.Count > 0 Then
            intItem = MaxInt(Me.dgvItem.SelectedRows.Item(0).Index, Me.dgvItem.SelectedRows.Item(Me.dgvItem.SelectedRows.Count - 1).Index)
        End If
        If intItem + 1 >= Me.dgvItem.Rows.Count Then Exit Sub

        blnScroll = False
        If (intItem + 2) < Me.dgvItem.Rows.Count Then
            blnScroll = Not Me.dgvItem.Rows(intItem + 2).Displayed
        End If

        Me.dgvItem.CurrentCell = Me.dgvItem.Rows.Item(intItem + 1).Cells.Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS)
        If blnScroll Then
            Me.dgvItem.TopLeftHeaderCell = CType(Me.dgvItem.Rows.Item(intItem).HeaderCell, DataGridViewHeaderCell)
        End If
    End Sub

    Private Sub cmdLinkCurDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLinkCurDelete.Click
        Dim intNewsWavBits As Integer
        Dim i As Integer

        If Me.dgvItem.SelectedRows.Count <= 0 Then Exit Sub

        ' The current row's item is unlinked, even if other rows are selected.
        intNewsWavBits = ObjInt(Me.dgvItem.CurrentRow.Cells("ID").Value, 0, 0)

        With mAudioList.mItem(intNewsWavBits)

            '-- Betroffene WavBits freigeben (nach Hin-Verbindung des WavBits zu Text-Items erfragen)
            If .mintWavBitMin > 0 And .mintWavBitMax > 0 Then

                ' Every unit of the old range is freed with item index 0 and gets a new caption.
                For i = .mintWavBitMin To .mintWavBitMax
                    mWavBits.mBit(i).mintItemID = 0
                    mdtabWavBits.Rows.Item(i - 1).Item(mstrCOL_STR_WAV_BITS_TEXT) = mWavBits.mBit(i).Caption(mAudioList)
                Next

            End If

            ' Zero bounds mark the item as unlinked.
            .mintWavBitMin = 0
            .mintWavBitMax = 0
        End With

        ' The item's row is addressed through its row number, mintCurRow - 1.
        mdtabItems.Rows.Item(mAudioList.mItem(intNewsWavBits).mintCurRow - 1).Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS) = mAudioList.mItem(intNewsWavBits).WavBitCaption()

        '-- VerknüpfungsChanged per Speichern/Sicherung setzen:
        Call AudioListChanged()

        Call SecureSetFocus(Me.dgvItem)
    End Sub

    ''' <summary>
    ''' Links the selected units to item vintIItem; units of the item's old range outside the new
    ''' one get a negated item index, e.g. old 4..7, new 6..8: units 4 and 5 become negative, 6 to 8
    ''' take the item.
    ''' </summary>
    Private Sub SetItemLink(ByVal vintIItem As Integer)
        Dim i As Integer
        Dim intIWESBinMin As Integer
        Dim intIWESBinMax As Integer
        Dim intNewsWavBits As Integer

        With mAudioList.mItem(vintIItem)
            Call GetSelectedWavBits(intIWESBinMin, intIWESBinMax)

            intNewsWavBits = .mintWavBitMin
            If intNewsWavBits > 0 And .mintWavBitMax > 0 Then

                '-- Alte Verknüpfung löschen:
                For i = intNewsWavBits To .mintWavBitMax
                    ' Only units outside the new selection are marked; -Abs keeps a negative value
                    ' negative when applied twice.
                    If i < intIWESBinMin Or i > intIWESBinMax Then
                        mWavBits.mBit(i).mintItemID = -Math.Abs(mWavBits.mBit(i).mintItemID)
                        mdtabWavBits.Rows.Item(i - 1).Item(mstrCOL_STR_WAV_BITS_TEXT) = mWavBits.mBit(i).Caption(mAudioList)
                    End If
                Next

            End If

            ' The item's range becomes the selection.
            .mintWavBitMin = intIWESBinMin
            .mintWavBitMax = intIWESBinMax

            mdtabItems.Rows.Item(mAudioList.mItem(vintIItem).mintCurRow - 1).Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS) = mAudioList.mItem(vintIItem).WavBitCaption
        End With

        ' Every selected unit now refers to the item and gets a new caption.
        For i = intIWESBinMin To intIWESBinMax
            With mWavBits.mBit(i)
                .mintItemID = vintIItem
                mdtabWavBits.Rows.Item(i - 1).Item(mstrCOL_STR_WAV_BITS_TEXT) = mWavBits.mBit(i).Caption(mAudioList)
            End With

        Next

        '-- VerknüpfungsChanged per Speichern/Sicherung setzen:
        Call AudioListChanged()
    End Sub

    ''' <summary>
    ''' Links the selection to the current item, then advances both the item and the unit grid.
    ''' </summary>
    Private Sub cmdLinkCur_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLinkCur.Click
        If Me.dgvItem.SelectedRows.Count <= 0 Then Exit Sub

        Call SetItemLink(ObjInt(dgvItem.CurrentRow.Cells(mstrCOL_INT_WAV_TEXTS_ID).Value, 0, 0))
        Call AdvanceToNextItem()
        Call AdvanceToNextWavBit()    'dgvWavBit.KeyPress aufrufen

        '-- Welcher Dgv hat den Fokus?
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    Private Sub cmdLinkPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLinkPrevious.Click
        If Me.dgvItem.SelectedRows.Count <= 0 Then Exit Sub

        ' The first row has no previous item; an error sound is played.
        If Not Me.dgvItem.CurrentRow.Index > 0 Then
            '-- Es gibt keinen vorigen Text-Eintrag!
            Call clsAudio.PlayErrorSound()

            Exit Sub
        End If

        ' The row above the current one holds the previous item.
        Call SetItemLink(ObjInt(dgvItem.Rows.Item(dgvItem.CurrentRow.Index - 1).Cells(mstrCOL_INT_WAV_TEXTS_ID).Value, 0, 0))
        ' Only the unit grid advances; the current item stays.
        Call AdvanceToNextWavBit()    'dgvWavBit.KeyPress aufrufen

        '-- Welcher Dgv hat den Fokus?
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    ''' <summary>
    ''' Extends an item's range to the end of the selection instead of replacing it.
    ''' </summary>
    Private Sub cmdLinkPreviousAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLinkPreviousAdd.Click
        If Me.dgvItem.SelectedRows.Count <= 0 Then Exit Sub

        Dim i As Integer
        Dim intIItem As Integer
        Dim intIWESBinMin As Integer
        Dim intIWESBinMax As Integer

        Call GetSelectedWavBits(intIWESBinMin, intIWESBinMax)

        If Not Me.dgvItem.CurrentRow.Index > 0 Then
            '-- Es gibt keinen vorigen Text-Eintrag!
            Call clsAudio.PlayErrorSound()

            Exit Sub
        End If

        ' On the last row, when the list's last item already starts a link, the current row's item
        ' is extended instead of the one above.
        If Me.dgvItem.CurrentRow.Index = Me.dgvItem.Rows.Count - 1 And mAudioList.mItem(mAudioList.mintNItem).mintWavBitMin > 0 Then
            intIItem = ObjInt(Me.dgvItem.CurrentRow.Cells(mstrCOL_INT_WAV_TEXTS_ID).Value, 0, 0)
        Else
            intIItem = ObjInt(Me.dgvItem.Rows.Item(Me.dgvItem.CurrentRow.Index - 1).Cells(mstrCOL_INT_WAV_TEXTS_ID).Value, 0, 0)
        End If

        With mAudioList.mItem(intIItem)

            ' An existing start is kept; only an unlinked item takes the selection's start.
            .mintWavBitMin = IIfInt(.mintWavBitMin = 0, intIWESBinMin, .mintWavBitMin)
            ' The end jumps to the selection's end; e.g. range 4..5 and selection 6 give 4..6.
            .mintWavBitMax = intIWESBinMax

            mdtabItems.Rows.Item(.mintCurRow - 1).Item(mstrCOL_STR_WAV_TEXTS_BIT_IDS) = mAudioList.mItem(intIItem).WavBitCaption()

            For i = .mintWavBitMin To .mintWavBitMax
                mWavBits.mBit(i).mintItemID = intIItem

                ' Each unit gets its part number in the range, 1 for the first; units 4..6 become
                ' parts 1 to 3.
                mdtabWavBits.Rows.Item(i - 1).Item(mstrCOL_STR_WAV_BITS_TEXT) = mWavBits.mBit(i).Caption(mAudioList) & " " & Tx(Ty("[~1. Teil]§04228§"), CultStr(i - .mintWavBitMin + 1))
            Next

        End With

        '-- VerknüpfungsChanged per Speichern/Sicherung setzen:
        Call AudioListChanged()

        ' Advances to the next unit to continue linking.
        Call AdvanceToNextWavBit()    'dgvWavBit.KeyPress aufrufen

        '-- Welcher Dgv hat den Fokus?
        Call SecureSetFocus(Me.dgvItem)
    End Sub

    Private Sub _vsbText_0_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbText_0.ValueChanged
        ' Scroll events during construction are ignored.
        If Not mblnInitializeDone Then Exit Sub

        ' No redraw while the shared flag reports a scroll bar change in progress.
        If gNotify.All_mblnChangingVsb Then Exit Sub

        Me.picText_0.Invalidate()
    End Sub
    Private Sub _vsbText_1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbText_1.ValueChanged
        If Not mblnInitializeDone Then Exit Sub

        If gNotify.All_mblnChangingVsb Then Exit Sub

        Me.picText_1.Invalidate()
    End Sub

    Private Sub mmuSettingsNoiseGate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuSettingsNoiseGate.Click
        ' Opens the noise-gate settings.
        frmAudioCutOpt.CallShow()
    End Sub

    Private Sub mmuFileSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mmuFileSave.Click
        ' The save dialog receives location, language and the LKG flag of the call.
        Select Case frmAudioCutInfo.CallShow(Me.meintCall_Location, Me.mCall_Language, Me.mblnCall_ForLKG)
            Case frmAudioCutInfo.menuResult.Cancel
                ' NICHTS MACHEN

            Case frmAudioCutInfo.menuResult.Saved
                ' After saving, the cancel path hides the form and deletes the temporary files.
                Call mmuFileCancel_Click(mmuFileCancel, New System.EventArgs())

        End Select
    End Sub

End Class
