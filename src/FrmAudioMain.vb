' Lists the recorded speaker lists (audio list data files) found in the media folder of the chosen
' storage location and language, and opens the windows for cutting, printing, media editing, media
' composing and the audio database. RefreshLang builds the language combo from list file names and
' language subfolders. A change of language or filter then runs RefreshList, which loads each
' matching list, checks for a sibling .wav file and a cut date, and fills the list view. Selection
' changes enable the cut and print buttons, while EnableEditAndConvert enables media editing and
' conversion by probing the language subfolder. Handlers test mblnInitializeDone so that control
' setup in the constructor triggers no refreshes.
Option Explicit On 
Option Strict On

Imports System.IO

Partial Friend Class frmAudioMain
    Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = modForms.genuForm.AudioMain

    ''' <summary>
    ''' Takes the value of EarlyInitializeDone after InitializeComponent and becomes True at the end
    ''' of the constructor; event handlers exit while it is False, and the Size and ClientSize
    ''' setters receive it as well.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' Column 0 of the list view holds the list file name without the data suffix, which
    ''' CurAudioListFileBase reads back.
    ''' </summary>
    Private Const mintLVW_COL_OF_FILE_NAME As Integer = 0
    Private Const mstrSUFFIX_WAV As String = ".wav"

    ''' <summary>
    ''' RefreshLang splits list file names on this separator and takes the second part as the
    ''' language code.
    ''' </summary>
    Friend Const mstrAUDIO_LIST_SEP As String = "_"
    Friend Const mstrAUDIO_LIST_SEP_REPL As String = "-"
    ''' <summary>
    ''' AudioListFileBase builds list names as this prefix, the language code and a trailing
    ''' separator, and RefreshLang searches for files starting with it.
    ''' </summary>
    Private Const mstrAUDIO_LIST_PREFIX As String = "Audio-Rec_"
    Friend Const mstrAUDIO_PCM_PREFIX As String = "Audio-PCM"
    Friend Const mstrAUDIO_MP3_PREFIX As String = "Audio-MP3"

    ''' <summary>
    ''' When True, option button changes don't trigger RefreshLang.
    ''' </summary>
    Friend mblnChangingOpt As Boolean

    Public Sub New()
        ' This call is required By the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        clsMonoProblem.InitializeComponent2(Me)
        ' Holds an interim value while setup runs, so the size setters called during setup see a
        ' defined state.
        mblnInitializeDone = EarlyInitializeDone()

        ' The three filter entries map to indices 0, 1 and 2 in the Select Case of RefreshList, so
        ' their order must stay aligned with that code.
        CboFill(Me.cboFilter, Ty("(Alle Sprecherlisten)#Nur unvertonte Listen#Nur ungeschnittene Listen§06258§"), 0)

        With Me.lvwList.Columns
            .Clear()
            ' Widths are fractions of the client width (0.48 + 0.12 + 0.18 + 0.18 = 0.96). The
            ' column order must match the four strings RefreshList adds: name, entry count, edited
            ' date and cut date.
            .Add(Ty("Name§06259§"), CInt(Me.lvwList.ClientRectangle.Width * 0.48), HorizontalAlignment.Left)
            .Add(Ty("Einträge§06260§"), CInt(Me.lvwList.ClientRectangle.Width * 0.12), HorizontalAlignment.Right)
            .Add(Ty("Vertont§06261§"), CInt(Me.lvwList.ClientRectangle.Width * 0.18), HorizontalAlignment.Center)
            .Add(Ty("Geschnitten§06262§"), CInt(Me.lvwList.ClientRectangle.Width * 0.18), HorizontalAlignment.Center)
        End With

        Me.mmuDevTools.Visible = False

        Ty(Me, Me.ToolTip1, modForms.genuForm.AudioMain, Ty("Vertonungen herstellen§06257§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.AudioMain, clsColors.menuResolveMode.FirstTime)

        ' From here on, combo, option and selection handlers react to changes.
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Rebuilds the language list before the stored window options are applied, then selects the
    ''' first language if none is selected, and shows the form.
    ''' </summary>
    Friend Sub CallShow()
        RefreshLang()
        OptionsSet()
        ' Selecting index 0 raises SelectedIndexChanged, which runs RefreshList once
        ' initialization is done.
        If Me.cboLang.SelectedIndex < 0 And Me.cboLang.Items.Count > 0 Then
            SetCbo(Me.cboLang, 0)
        End If

        ' Setting the text raises txtDatabasePath_TextChanged, which fills the database info box
        ' for this default path.
        If String.IsNullOrEmpty(Me.txtDatabasePath.Text) Then Me.txtDatabasePath.Text = "\\fileserver.example\media\Vertonungen\Vokabeltrainer\"

        gfrmFrame.ShowWithCmdGen(Me, genuForm.AudioMain)
    End Sub
    ''' <summary>
    ''' Routes every size change through SetAutoScaleModeOfSize before the base size is set.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.AudioMain, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.AudioMain, False)
            MyBase.ClientSize = Value
        End Set
    End Property
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.AudioMain)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles MyBase.Shown
        BTFShown(Me, genuForm.AudioMain)

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Escape acts like the Cancel menu: options are saved and the form is hidden.
    ''' </summary>
    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Chr(Keys.Escape) Then
            Me.mmuCancel_Click(Me.mmuCancel, New EventArgs())
            e.Handled = True
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
     Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the default help-button behaviour after the hint is shown.
        e.Cancel = True
    End Sub
    Private Sub HideForm()
        FormHide(Me, genuForm.AudioMain)
    End Sub
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub
    Private Sub cboLang_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cboLang.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        RefreshList()
    End Sub
    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cboFilter.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub
        RefreshList()
    End Sub
    Private Sub cmdAudioList_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cmdAudioList.Click
        ' The language list is rebuilt after the call returns, so list files created there show
        ' up.
        frmAudioList.CallShow(CurLocation, Me.txtDatabasePath.Text)
        RefreshLang()
    End Sub
    Private Sub cmdAudioListPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cmdAudioListPrint.Click
        frmAudioPrint.CallShow()
        RefreshList()
    End Sub
    Private Sub cmdAudioCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cmdAudioCut.Click
        Dim vstrAudioListFileBase As String
        Dim vstrAudioListPath As String

        ' Cutting works on exactly one list; any other selection does nothing.
        If Me.lvwList.SelectedItems.Count <> 1 Then Exit Sub

        vstrAudioListPath = CurAudioListPath()
        vstrAudioListFileBase = CurAudioListFileBase()

        If Not String.IsNullOrEmpty(vstrAudioListFileBase) Then
            ' The wav file and the list data file share the same base name in the same folder.
            frmAudioCut.CallShow(PathAndFile(vstrAudioListPath, vstrAudioListFileBase & mstrSUFFIX_WAV), _
              PathAndFile(vstrAudioListPath, vstrAudioListFileBase & gstrSUFFIX_DT(genuVersion.V5)), _
              CurLocation, CurLang, ForLkg)
            RefreshList()
        End If
    End Sub
    Private Sub cmdMediaEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles cmdMediaEdit.Click
        frmMediaEdit.CallShow(CurLocation, CurLang)
    End Sub
    Friend Function CurAudioListPath() As String
        Return PathMain(CurLocation)
    End Function
    Friend Function CurAudioListFileBase() As String
        ' Returns an empty string unless exactly one row is selected; callers test for empty.
        If Me.lvwList.SelectedItems.Count <> 1 Then Return ""
        Return Me.lvwList.SelectedItems.Item(0).SubItems(0).Text
    End Function
    Private Function CurLocation() As clsFile.menuLocation
        ' Common when optPublic is checked, otherwise Personal.
        If BlnOfOpt(Me.optPublic) Then
            Return clsFile.menuLocation.Common
        Else
            Return clsFile.menuLocation.Personal
        End If
    End Function
    Private Function CurLang() As clsLanguage
        If Me.cboLang.SelectedItem Is Nothing Then Return Nothing

        ' ToCbo in RefreshLang fills the combo with clsLanguage objects, so the cast holds for its
        ' items.
        Return CType(Me.cboLang.SelectedItem, clsLanguage)
    End Function
    ''' <summary>
    ''' Collects languages from two sources, keeps them sorted by text in one array, and restores
    ''' the previously selected caption after refilling the combo.
    ''' </summary>
    Private Sub RefreshLang()
        Dim vstrCurLang As String
        Dim vstrLang As String
        Dim udtLang As clsSortedArray(Of String, clsLanguage)
        Dim vstrPath As String
        Dim vstrFileBase As String
        Dim vstrsFilePaths() As String = Nothing
        Dim vstrSubDirPaths() As String = Nothing
        Dim vstrFile As String

        'this function assumes that the audio tables folder is public

        vstrCurLang = StrOfCbo(Me.cboLang)

        ' After Clear, CurLang returns Nothing until a new item is selected.
        Me.cboLang.Items.Clear()

        udtLang = New clsSortedArray(Of String, clsLanguage)(clsSortedArrayComparer.StrText())

        ' Only top-level files whose names start with the list prefix and end in the data suffix
        ' are read.
        vstrsFilePaths = SecureGetFiles(CurAudioListPath(), mstrAUDIO_LIST_PREFIX & "*" & gstrSUFFIX_DT(genuVersion.V5), SearchOption.TopDirectoryOnly)

        If Not vstrsFilePaths Is Nothing AndAlso vstrsFilePaths.Length > 0 Then
            For Each vstrFile In vstrsFilePaths
                Dim words() As String
                Dim vintCnt1 As Integer = 0
                Dim vstrFileBit As String

                vstrFileBit = NoSuffix(FileOf(vstrFile), gstrSUFFIX_DT(genuVersion.V5), False)
                ' With the prefix ending in the separator, a base name "Audio-Rec_XX_rest" splits
                ' into "Audio-Rec", "XX" and "rest", so words(1) is the code "XX".
                words = Split(vstrFileBit, mstrAUDIO_LIST_SEP)
                vstrLang = ""
                ' Names with no separator after the prefix give no language and are skipped.
                If Not words Is Nothing AndAlso words.Length > 1 Then
                    vstrLang = words(1)
                    udtLang.Add(New clsLanguage(vstrLang, gLangInfos, clsLangInfo.menuDisplayLang.Current, True), False)
                End If
            Next
        End If

        vstrSubDirPaths = Nothing
        ' Any top-level subfolder that holds at least one file with the MI suffix also counts as a
        ' language, with the folder name used as its code.
        If PathExists(CurAudioListPath()) Then vstrSubDirPaths = Directory.GetDirectories(CurAudioListPath(), "*", SearchOption.TopDirectoryOnly)

        If Not vstrSubDirPaths Is Nothing AndAlso vstrSubDirPaths.Length > 0 Then
            For Each vstrPath In vstrSubDirPaths
                If FileExists(vstrPath, "*" & gstrSUFFIX_MI(genuVersion.V5)) Then
                    vstrFileBase = FolderOfPath(vstrPath)
                    udtLang.Add(New clsLanguage(vstrFileBase, gLangInfos, clsLangInfo.menuDisplayLang.Current, True), False)
                End If
            Next
        End If

        ' With no language found, RefreshList runs with no selected item, so the list is emptied
        ' and the edit and convert buttons are disabled before the panel is hidden.
        If udtLang.ItemCount = 0 Then
            RefreshList()
            Me.pnlList.Visible = False
        Else
            udtLang.ToCbo(Me.cboLang, True)
            ' Re-selecting the earlier caption raises SelectedIndexChanged, which refreshes the
            ' list for that language.
            SetCbo(Me.cboLang, vstrCurLang, True)
            Me.pnlList.Visible = True
            SecureSetFocus(Me.cboLang)
        End If
    End Sub
    Private Sub RefreshList()
        Dim vLang As clsLanguage
        Dim vstrFilePath As String
        Dim vstrsFilePaths() As String
        Dim vblnCut As Boolean
        Dim vblnOK As Boolean

        vstrsFilePaths = Nothing

        ' Button states are set first so they match the language even when the method exits early
        ' with an empty list.
        EnableEditAndConvert()

        Me.lvwList.Items.Clear()

        vLang = CurLang()
        If Not vLang Is Nothing Then
            ' The search pattern is the list base of the language, a wildcard and the data suffix,
            ' so only lists of the selected language are found.
            vstrsFilePaths = SecureGetFiles(CurAudioListPath(), AudioListFileBase(vLang) & "*" & gstrSUFFIX_DT(genuVersion.V5))
        End If

        If Not vstrsFilePaths Is Nothing Then
            ' No matching files leaves the list view empty.
            If vstrsFilePaths.Length = 0 Then Exit Sub
            For Each vstrFilePath In vstrsFilePaths
                Dim vAudioList As clsAudioList
                Dim vstrAudioFile As String
                Dim vblnAudioFileExists As Boolean
                Dim vintCountEntries As Integer
                Dim vstrDateEdited As String
                Dim vstrDateCut As String

                vAudioList = New clsAudioList
                vAudioList.Load(genuVersion.V5, vstrFilePath, True)
                ' The entry count shown is the sum of words and phrases in the list.
                vintCountEntries = vAudioList.mintNWrd + vAudioList.mintNPhr


                ' The recording counts as edited when a wav file with the same base name exists,
                ' and its file date is shown.
                vstrAudioFile = ChangeSuffix(vstrFilePath, gstrSUFFIX_DT(genuVersion.V5), mstrSUFFIX_WAV)

                vblnAudioFileExists = FileExists(vstrAudioFile)

                If vblnAudioFileExists Then
                    vstrDateEdited = CultStr(FileDateTime(vstrAudioFile), False)
                Else
                    vstrDateEdited = "---"
                End If

                ' A cut date equal to DtmMinValue means the list has not been cut yet.
                vblnCut = (vAudioList.mdtmDateCut <> DtmMinValue())

                If vblnCut Then
                    vstrDateCut = CultStr(vAudioList.mdtmDateCut, False)
                Else
                    vstrDateCut = "---"
                End If

                Select Case Me.cboFilter.SelectedIndex
                    ' Index -1 (nothing selected) is treated like 0 and shows every list; 1 keeps
                    ' lists without a wav file, 2 keeps lists not yet cut.
                    Case -1, 0
                        vblnOK = True
                    Case 1
                        vblnOK = Not vblnAudioFileExists
                    Case 2
                        vblnOK = Not vblnCut
                    Case Else
                        UnexpectedCase("")
                End Select

                If vblnOK Then
                    Me.lvwList.Items.Add(New System.Windows.Forms.ListViewItem(New String() _
                     {NoSuffix(FileOf(vstrFilePath), gstrSUFFIX_DT(genuVersion.V5), False), CultStr(vintCountEntries, True), vstrDateEdited, vstrDateCut}))
                End If

                ' Each loaded list is disposed after its row is built.
                vAudioList.Dispose()
            Next
        End If
    End Sub
    Private Sub optMISC_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles optPublic.CheckedChanged, optPrivate.CheckedChanged
        ' Either condition skips the refresh. Switching buttons raises CheckedChanged on both, but
        ' only the newly checked one reaches RefreshLang, so it runs once.
        If Not mblnInitializeDone Or mblnChangingOpt Then Exit Sub

        If CType(sender, RadioButton).Checked Then
            RefreshLang()
        End If
    End Sub
    ''' <summary>
    ''' Media editing is enabled when the language subfolder holds any file with the MI suffix.
    ''' Conversion is enabled only when that folder holds such a file whose name starts with the PCM
    ''' prefix.
    ''' </summary>
    Private Sub EnableEditAndConvert()
        Dim vblnConversionEnabled As Boolean = False
        Dim vblnEditingEnabled As Boolean

        If Not CurLang() Is Nothing Then
            ' The language subfolder lies under the media folder and is named by the ISO code of
            ' the selected language.
            Dim udtPath As String = PathAndPath(CurAudioListPath(), CurLang.ISOLangCodeOrEmpty)
            Dim udtFilePath As String = PathAndFile(udtPath, mstrAUDIO_PCM_PREFIX & "_*" & gstrSUFFIX_MI(genuVersion.V5))

            vblnConversionEnabled = FileExists(udtFilePath)

            udtFilePath = PathAndFile(udtPath, "*" & gstrSUFFIX_MI(genuVersion.V5))

            vblnEditingEnabled = FileExists(udtFilePath)

        End If

        ' Enabled is assigned only when it changes.
        If Me.cmdMediaEdit.Enabled <> vblnEditingEnabled Then Me.cmdMediaEdit.Enabled = vblnEditingEnabled
        If Me.cmdAudioDatabase.Enabled <> vblnConversionEnabled Then Me.cmdAudioDatabase.Enabled = vblnConversionEnabled
    End Sub
    Private Sub lvwList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles lvwList.SelectedIndexChanged
        Dim vblnEnable As Boolean

        If Not mblnInitializeDone Then Exit Sub

        ' Cutting needs exactly one selected row whose wav file exists.
        vblnEnable = (Me.lvwList.SelectedItems.Count = 1)

        If vblnEnable Then
            vblnEnable = FileExists(PathAndFile(CurAudioListPath(), CurAudioListFileBase() & mstrSUFFIX_WAV))
        End If

        If Me.cmdAudioCut.Enabled <> vblnEnable Then Me.cmdAudioCut.Enabled = vblnEnable

        ' Printing needs at least one selected row.
        vblnEnable = (Me.lvwList.SelectedItems.Count > 0)

        If Me.cmdAudioListPrint.Enabled <> vblnEnable Then Me.cmdAudioListPrint.Enabled = vblnEnable
    End Sub
    Private Sub cmdOpenFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOpenFolder.Click
        If String.IsNullOrEmpty(CurAudioListPath()) Then Exit Sub
        clsURL.Show(CurAudioListPath())
    End Sub
    Private Sub cmdAudioDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAudioDatabase.Click
        frmAudioDatabase.CallShow(CurLocation, CurLang, gUser, ForLkg, txtDatabasePath.Text)
    End Sub
    ''' <summary>
    ''' Returns True; the value is passed to the cut and database windows.
    ''' </summary>
    Private Function ForLkg() As Boolean
        Dim vblnForLkg As Boolean = True

        vblnForLkg = True

        Return vblnForLkg
    End Function

    Private Sub cmdMediaCompose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMediaCompose.Click
        frmMediaCompose.CallShow(CurLocation, txtDatabasePath.Text, True)
        RefreshLang()
    End Sub
    Friend Shared Function PathMain(ByVal veintLocation As clsFile.menuLocation) As String
        ' Media folder of the given location for the current user; list files and language
        ' subfolders live directly beneath it.
        Return gInstallInfo.Path(veintLocation, clsFile.menuFolder.Media, gUser)
    End Function
    Friend Shared Function PathOfLang(ByVal veintLocation As clsFile.menuLocation, ByVal vLanguage As clsLanguage) As String
        ' Appends the language code from CodeUCase(True) as a subfolder of PathMain.
        Return PathAndPath(PathMain(veintLocation), vLanguage.ISOLang.CodeUCase(True))
    End Function
    Friend Shared Function FileNameBitOfLang(ByVal vLanguage As clsLanguage) As String
        Return vLanguage.ISOLang.CodeUCase(True)
    End Function
    Friend Shared Function AudioPCMFileBase(ByVal vLanguage As clsLanguage) As String
        ' The PCM base ends with a separator, while the MP3 base built below does not.
        Return mstrAUDIO_PCM_PREFIX & "_" & FileNameBitOfLang(vLanguage) & "_" & clsMediaCollInfo.FileNameBitOfSource(clsMediaCollInfo.menuSource.Tools) & "_"
    End Function
    Friend Shared Function AudioMP3FileBase(ByVal vLanguage As clsLanguage) As String
        Return mstrAUDIO_MP3_PREFIX & "_" & FileNameBitOfLang(vLanguage) & "_" & clsMediaCollInfo.FileNameBitOfSource(clsMediaCollInfo.menuSource.Tools)
    End Function
    Friend Shared Function AudioListFileBase(ByVal vLanguage As clsLanguage) As String
        ' For a language code XX this gives "Audio-Rec_XX_", the name start that RefreshList
        ' searches for.
        Return mstrAUDIO_LIST_PREFIX & FileNameBitOfLang(vLanguage) & "_"
    End Function

    Private Sub cmdDatabasePathChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDatabasePathChange.Click
        With fbdSource
            .Description = Ty("Hauptordner der Vertonungs-Datenbank:§07950§")
            ' The dialog opens at the current path.
            .SelectedPath = Me.txtDatabasePath.Text
            .ShowNewFolderButton = True
        End With

        If fbdSource.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' The text is changed only on OK, which raises TextChanged and updates the info box.
            Me.txtDatabasePath.Text = fbdSource.SelectedPath
        End If
    End Sub

    ''' <summary>
    ''' Shows in the info box whether the chosen folder holds audio tables and which languages they
    ''' cover, coloured as wrong text when the path is empty or holds no languages.
    ''' </summary>
    Private Sub txtDatabasePath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatabasePath.TextChanged
        Try

            Dim udtLanguages As clsLanguage()
            Dim vLanguage As clsLanguage
            Dim udtLanguageCaptions As clsSortedStringArray
            Dim udtMessage As String
            Dim udtDatabasePath As String

            udtLanguages = Nothing

            udtDatabasePath = Me.txtDatabasePath.Text
            udtMessage = Ty("Bitte stellen Sie den Hauptordner der Vertonungs-Datenbank ein (lokaler Ordner oder Netzwerkordner), um auf vorhandene Vertonungen zugreifen und neue Vertonungen zur Datenbank hinzufügen zu können!§07951§")

            If String.IsNullOrEmpty(udtDatabasePath) Then
                Me.txtDatabaseInfo.Text = udtMessage
                Me.txtDatabaseInfo.ForeColor = gColors.Item(clsColors.menuType.TextWrong)

                Exit Sub
            End If

            ' The same prompt message is kept so it can be appended below the no-lists notice.
            udtLanguages = clsZAudioTable.AvailableLanguages(udtDatabasePath, gLangInfos, clsLangInfo.menuDisplayLang.Current, True)

            If udtLanguages Is Nothing OrElse udtLanguages.Length = 0 Then
                Me.txtDatabaseInfo.Text = Tx(Ty("Dieser Ordner enthält keine Vertonungs-Listen (~1).§07952§"), clsZAudioTable.FileNameDataAsterisk) & vbNewLine & vbNewLine & udtMessage
                Me.txtDatabaseInfo.ForeColor = gColors.Item(clsColors.menuType.TextWrong)

                Exit Sub
            End If

            udtLanguageCaptions = New clsSortedStringArray(CompareMethod.Text)

            For Each vLanguage In udtLanguages
                ' The caption is preferred, with the ISO code as fallback. Languages with neither
                ' are skipped, so the count shown can be smaller than the number of languages
                ' found.
                If Not String.IsNullOrEmpty(vLanguage.Caption) Then
                    udtLanguageCaptions.Add(vLanguage.Caption, False)
                ElseIf Not String.IsNullOrEmpty(vLanguage.ISOLangCodeOrEmpty) Then
                    udtLanguageCaptions.Add(vLanguage.ISOLangCodeOrEmpty, False)
                End If
            Next

            ' One caption selects the singular message; any other count is inserted into the
            ' plural message.
            If udtLanguageCaptions.ItemCount = 1 Then
                udtMessage = Ty("Die Datenbank enthält Vertonungen in 1 Sprache:§07953§")
            Else
                udtMessage = Tx(Ty("Die Datenbank enthält Vertonungen in ~1 Sprachen:§07954§"), CultStr(udtLanguageCaptions.ItemCount, True))
            End If

            Me.txtDatabaseInfo.Text = udtMessage & " " & udtLanguageCaptions.ToText(", ", False)
            Me.txtDatabaseInfo.ForeColor = gColors.Item(clsColors.menuType.SystemControlText)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub mmuCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuCancel.Click
        ' Saves the window options before the list is cleared and the form is hidden.
        OptionsGet()
        Me.lvwList.Items.Clear()
        HideForm()
    End Sub
End Class
