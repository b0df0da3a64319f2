' Builds and drives the dialog that gathers settings for composing media collections: the
' constructor fills every combo box and layout, CallShow resets the form and hides everything but
' the frame, and Form_Shown then loads the file lists and reveals the language panel. The Cur*
' properties translate combo indices to enums and back, and ShowControls reads them to decide
' which panels and tab pages are visible and whether Start is enabled. Each mblnChanging* flag is
' set while a combo is filled in code, so its change handler exits early instead of reacting to
' half-built state. ShowControls2 handles only the enable and visible links between check boxes
' and their dependent inputs.
Option Strict On
Option Explicit On

Partial Friend Class frmMediaCompose
    Inherits System.Windows.Forms.Form


#Region "[ EVENTS ]"


#Region "[ INITIALIZE ]"

    ''' <summary>
    ''' Order matters: options and the ref-item array exist before InitializeComponent, and every
    ''' combo is filled after it, because the filling needs the designer-created controls.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        mOpt = New clsMediaComposeOpt()
        ' An array with upper bound 0, so it holds one slot that starts as Nothing.
        mRefItem = New clsComposeRefItem(0) {}

        Me.InitializeComponent()

        ' Runs after InitializeComponent because it receives the fully built form.
        clsMonoProblem.InitializeComponent2(Me)

        ' mblnInitializeDone stays at this early value while the combos are filled and becomes
        ' True at the end; the Size and ClientSize setters pass it on to their helpers.
        mblnInitializeDone = EarlyInitializeDone()

        With Me

            .mTxtFilterDateMin = New clsTxtDate( _
                CType(txtFilterDateMin, System.Windows.Forms.Control), _
                True, True, True, DtmMinValue(), Now.Date, 1, 1, Now.Date, True, "", "")

            .mTxtFilterDateMax = New clsTxtDate( _
                CType(txtFilterDateMax, System.Windows.Forms.Control), _
                True, True, True, DtmMinValue(), Now.Date, 1, 1, Now.Date, True, "", "")

            .cboAuthorType.Visible = False

            ' Raised while the items are rebuilt and SelectedIndex is set, so
            ' cboMedType_SelectedIndexChanged returns at once and MedTypeOrLangChanged is not
            ' called during construction.
            .mblnChangingCboMedType = True
            .cboMedType.Items.Clear()
            For i As Integer = 0 To 5
                With gMedType(i)
                    ' Entries whose view is PhoHAPI are skipped, so the combo can end up with
                    ' fewer than six items; each item is the gMedType object itself, which the
                    ' CurMedType getter later casts back to clsMedType.
                    If .MedTypeView <> genuMTView.PhoHAPI Then _
                        cboMedType.Items.Add(gMedType(i))
                End With
            Next i
            .cboMedType.SelectedIndex = 0
            .mblnChangingCboMedType = False

            .txtSourceVFInfo.Text =
                Ty("Wählen Sie hier V+dateien aus, deren V+einträge Sie mit einzelnen Media-Dateien (z.B. WAV-Dateien) verknüpft haben. Wenn Sie auf 'Media-Sammlung erstellen' klicken, werden alle diese Media-Dateien in eine Media-Sammlung kopiert und dort unter dem zugehörigen Stichwort gespeichert.§07814§") & vbNewLine & vbNewLine & _
                Ty("Die V+datei selbst wird in veränderter Fassung gespeichert und enthält dort nicht mehr Dateiverweise auf einzelne Media-Dateien, sondern nutzt stattdessen den Text der V+einträge selbst, um die richtige Media-Datei aus der neu erstellten Media-Sammlung herauszusuchen.§07815§")

            ' Guards cboSource_SelectedIndexChanged so ShowControls does not run before the rest
            ' of the form is filled.
            .mblnChangingCboSource = True
            .cboSource.Items.Clear()
            With .cboSource.Items
                .Add(Ty("V+datei(en) und zugehörige Media-Dateien§07816§"))
                .Add(Ty("Zuordnungstabelle (Text -> Dateiname) und zugehörige Media-Dateien§07817§"))
                .Add(Ty("Bestehende Media-Sammlung(en)§07818§"))
            End With
            ' Without Tools only three sources exist (indices 0 to 2). With Tools, developers get
            ' three database entries at indices 3 to 5 and others get a single one at index 3,
            ' which CurSource reads back as Database_MP3.
            If gAccess.Tools Then
                If gAccess.ToolsLevel >= clsAccessConstructor.menuToolsLevel.Developer Then
                    .cboSource.Items.Add(Ty("Vertonungs-Datenbank (fertige MP3-Dateien)§09917§"))
                    .cboSource.Items.Add(Ty("Vertonungs-Datenbank (normalisierte WAV-Dateien)§09918§"))
                    .cboSource.Items.Add(Ty("Vertonungs-Datenbank (rohe WAV-Dateien)§09919§"))
                Else
                    .cboSource.Items.Add(Ty("Vertonungs-Datenbank§07971§"))
                End If
                SetCbo(.cboSource, 3)
            Else
                SetCbo(.cboSource, 0)
            End If
            .mblnChangingCboSource = False

            ' The start index 4 is the entry that CurFilter maps to menuFilter.VF, so a database
            ' source initially shows the V+file tab.
            CboFill(.cboFilter, _
                Ty("Alle Vertonungen dieser Sprache#Wort-Vertonungen dieser Sprache#Satz-Vertonungen dieser Sprache#Vertonungs-Korrekturen dieser Sprache#Vertonungen für bestimmte V+datei(en):§09548§"), 4)

            ' The selector is the constant V5, so the first Case always matches and the version
            ' combo is always rebuilt.
            Select Case genuVersion.V5
            Case genuVersion.V4, genuVersion.V5, genuVersion.V6
                .cboVersion.Items.Clear()
                For i As Integer = mintCBO_VERSION_START To CInt(genuVersion.V5)
                    .cboVersion.Items.Add(Tx(Ty("Version ~1.0§09246§"), CultStr(i, False)))
                Next i
                SetCbo(.cboVersion, 2)
            Case Else
                UnexpectedCase("")
            End Select

            CboFill(.cboProductType, _
                Ty("Vollversion#Demoversion#X-Tage-Testversion#Download-Inhalte#Anwendergeneriert#Verschiedene Produktarten§07381§"), 3)

            CboFill(.cboProduct, _
                Ty("Business English#Englisch#Französisch#Italienisch#Spanisch#Latein (LKG)#Altsprachen#Verschiedene§08533§"), -1)

            CboFill(.cboFilterText, Ty("(Textart beliebig)#Nur Stichwörter#Nur Sätze§07820§"), 0)
            CboFill(.cboFilterTested, Ty("(Beliebig)#Nur geprüfte Einträge#Nur ungeprüfte Einträge§07821§"), 0)
            CboFill(.cboFilterDeleted, Ty("(Beliebig)#Nur aktive Einträge#Nur gelöschte Einträge§07822§"), 0)
            CboFill(.cboFilterBookmark, Ty("(Beliebig)#Nur mit Lesezeichen#Nur ohne Lesezeichen§07823§"), 0)
            CboFill(.cboDestEntrySetDate, Ty("(Voreinstellung beibehalten)#Aktuelles Datum setzen§07824§"), 0)
            CboFill(.cboDestEntrySetTested, Ty("(Voreinstellung beibehalten)#Auf 'neu = ungeprüft' setzen#Auf 'geprüft' setzen§07825§"), 0)
            CboFill(.cboDestEntrySetDeleted, Ty("(Voreinstellung beibehalten)#Löschmarkierung entfernen#Auf 'LÖSCHEN' setzen§07826§"), 0)
            CboFill(.cboDestEntrySetBookmark, Ty("(Voreinstellung beibehalten)#Lesezeichen entfernen#Lesezeichen setzen§07827§"), 0)
            CboFill(.cboDestFileNewLocation, Ty("Im persönlichen Media-Ordner#Im öffentlichen Media-Ordner§07828§"), 0)
            CboFill(.cboConvertAudioFormat, Ty("Nur WAV-Dateien bearbeiten (PCM-Format)#WAV- und MP3-Dateien nachbearbeiten§07829§"), 0)

            gAccess.FillCboAuthorType(.cboAuthorType)

            ' Both columns share the list width minus the vertical scroll bar; for example, a
            ' client width of 400 with a scroll bar of 20 pixels gives 380, so each column gets
            ' CInt(190.0) = 190.
            With .lvwRefTable
                Dim lngWidth_pix As Integer
                lngWidth_pix = .ClientRectangle.Width - Pix(mintWIDTH_VSB_px)
                With .Columns
                    .Clear()
                    .Add(Ty("Stichwort§07830§"), CInt(lngWidth_pix * 0.5!), HorizontalAlignment.Left)
                    .Add(Ty("Datei§07831§"), CInt(lngWidth_pix * 0.5!), HorizontalAlignment.Left)
                End With
            End With

            ' Default suffix, used only when chkVFNewSuffix is checked (ShowControls2 enables the
            ' box).
            .txtVFNewSuffix.Text = "-m"

        End With

        ' Sets the starting size and passes the controls that the layout helper must position.
        SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, _
            tabCompose, lblStatus, pnlDatabase, tabDest, pnlAudio, _
            cboAuthorType, cmdPrefs, cmdStart, cmdCancel)

        Ty(Me, ToolTip1, genuForm.MediaCompose, _
            Ty("Media-Sammlungen zusammenstellen§07378§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.MediaCompose, clsColors.menuResolveMode.FirstTime)

        ' From here on the Size and ClientSize setters pass True to their scaling helpers.
        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Stores the caller's choices in fields read later by Form_Shown (mblnCall_FromAudioMain) and
    ''' by the destination logic, then resets the form before it is displayed.
    ''' </summary>
    Friend Sub CallShow(Optional ByVal veintDestLocationTools As clsFile.menuLocation = clsFile.menuLocation.Personal, _
            Optional ByVal vstrDatabasePath As String = "", Optional ByVal vblnFromAudioMain As Boolean = False)
        'caller = AudioMain

        meintCall_DestLocationTools = veintDestLocationTools
        txtDatabasePath.Text = vstrDatabasePath
        mblnCall_FromAudioMain = vblnFromAudioMain

        ' Each call starts with the destination file marked as not yet valid.
        mblnDestFileIsValid = False

        gMediaCollManager.CloseAll()

        ' The hidden author-type combo still holds a value: it is set to the author type used for
        ' new V+files.
        gAccess.CboAuthorType(cboAuthorType) = gAccess.NewVFAuthorType

        ' Clearing the language list makes CurISOLang return Nothing, so the next ShowControls
        ' sees no language and hides every dependent panel and disables Start.
        cboLang.Items.Clear()
        lstSourceVF.Items.Clear()

        Me.ShowControls(Nothing, Nothing)

        ' ShowControls never touches pnlLanguage, pnlLinType, cmdPrefs or cmdCancel, so they are
        ' hidden or disabled here by hand; Form_Shown brings them back once the lists are loaded.
        pnlLanguage.Visible = False
        tabCompose.Visible = False
        pnlDatabase.Visible = False
        tabDest.Visible = False
        pnlLinType.Visible = False
        pnlAudio.Visible = False
        cmdStart.Enabled = False
        cmdPrefs.Enabled = False
        cmdCancel.Enabled = False

        ' Displays the form; the slow list loading happens afterwards in Form_Shown.
        gfrmFrame.ShowWithCmdGen(Me, genuForm.MediaCompose)

    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper runs before the base size changes, receiving the new value and the
            ' initialization flag.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.MediaCompose, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.MediaCompose, False)
            MyBase.ClientSize = Value
        End Set
    End Property

#End Region


#Region "[ FORM ]"

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.MediaCompose)
    End Sub

    ''' <summary>
    ''' Runs after the form is on screen: it shows an hourglass, builds the V+file and collection
    ''' lists, fills the languages and only then enables the controls that CallShow switched off.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.MediaCompose)

        MousePointerHourglass()

        ' Refresh repaints the form at once, so it appears fully drawn before the list objects are
        ' built.
        Me.Refresh()

        ' Both lists are built on every showing, report progress through lblStatus and are kept in
        ' fields for the source tabs.
        mVFList = New clsVFList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, _
            lblStatus, "", True, clsVFList.menuCaptionStyle.FolderPrefixFile, "")
        mMediaCollList = New clsMediaCollList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, _
            lblStatus, True)

        ' Fills the language combo; mVFList is passed along, so the list must be built first.
        gLangInfos.LangNamesToCbo(cboLang, clsLangInfo.menuDisplayLang.Current, True, True, False, mVFList, Nothing)

        ShowSummaryInStatus()

        pnlLanguage.Visible = True
        cmdPrefs.Enabled = True
        cmdCancel.Enabled = True

        ' Restores the saved form options; this can change the combos, so ShowControls is called
        ' again below to match the restored state.
        OptionsSet()

        ' A call from AudioMain with Tools always starts on index 3, the first database source,
        ' overriding any restored choice.
        If gAccess.Tools AndAlso mblnCall_FromAudioMain Then
            SetCbo(cboSource, 3)
        End If

        Me.ShowControls(Nothing, Nothing)
        SecureSetFocus(cboMedType)

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape takes the same path as the Cancel button, saving options before hiding; Handled
        ' stops the key from being processed further.
        If e.KeyChar = ChrW(Keys.Escape) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs)
            e.Handled = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event stops the standard help mode after the hint is shown.
        e.Cancel = True
    End Sub

#End Region


#Region "[ SELECTION PROPERTIES ]"

    ''' <summary>
    ''' Unknown stands for no selection in both directions: the getter returns it for index -1, and
    ''' the setter clears the selection when given it.
    ''' </summary>
    Friend Property CurMedType() As genuMT
        Get
            If cboMedType.SelectedIndex < 0 Then
                CurMedType = genuMT.Unknown
            Else
                With DirectCast(cboMedType.SelectedItem, clsMedType)
                    CurMedType = .MedType
                End With
            End If
        End Get
        Set(ByVal Value As genuMT)
            If Value = genuMT.Unknown Then
                SetCbo(cboMedType, -1)
            Else
                ' The enum value is used directly as the combo index.
                SetCbo(cboMedType, CInt(Value))
            End If
        End Set
    End Property

    ''' <summary>
    ''' Each read builds a new clsLanguage from the selected item's display text and ISO language;
    ''' with no selection it returns Nothing.
    ''' </summary>
    Friend ReadOnly Property CurLanguage() As clsLanguage
        Get
            Dim objISOLangItem As clsISOLangCboItem

            If cboLang.SelectedItem Is Nothing Then
                CurLanguage = Nothing
            Else
                objISOLangItem = DirectCast(cboLang.SelectedItem, clsISOLangCboItem)
                With objISOLangItem
                    CurLanguage = New clsLanguage( _
                        objISOLangItem.ToString(), objISOLangItem.ISOLang)
                End With
            End If
        End Get
    End Property

    ''' <summary>
    ''' Nothing here is what ShowControls treats as no language chosen.
    ''' </summary>
    Friend Property CurISOLang() As clsISOLang
        Get
            If cboLang.SelectedItem Is Nothing Then
                Return Nothing
            Else
                Return DirectCast(cboLang.SelectedItem, clsISOLangCboItem).ISOLang
            End If
        End Get
        Set(ByVal value As clsISOLang)
            Dim blnLangFound As Boolean

            ' Nothing or an invalid language selects the Undetermined entry, not an empty
            ' selection.
            If (value Is Nothing) OrElse (Not value.IsValid) Then
                clsISOLangCbo.SetCurrentItem(cboLang, clsISOLang.Undetermined(), False, _
                    clsISOLangCboItem.menuPurpose.Other)
            Else
                blnLangFound = False
                ' Linear search using IsEqual with True as its second argument; the first match
                ' wins.
                For i As Integer = 0 To cboLang.Items.Count - 1
                    With DirectCast(cboLang.Items.Item(i), clsISOLangCboItem)
                        If .ISOLang.IsEqual(value, True) Then
                            SetCbo(cboLang, i)
                            blnLangFound = True
                            Exit For
                        End If
                    End With
                Next i
                ' With no match the selection is cleared, so the getter then returns Nothing and
                ' ShowControls hides the panels.
                If Not blnLangFound Then SetCbo(cboLang, -1)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Index order must follow the items added in the constructor: 0 to 2 always, 3 to 5 only with
    ''' Tools.
    ''' </summary>
    Friend Property CurSource() As menuSource
        Get
            Select Case cboSource.SelectedIndex
            Case -1
                Return menuSource.None
            Case 0
                Return menuSource.VF
            Case 1
                Return menuSource.RefTable
            Case 2
                Return menuSource.MedColl
            Case 3
                Return menuSource.Database_MP3
            Case 4
                Return menuSource.Database_PCM_normalized
            Case 5
                Return menuSource.Database_PCM_raw
            ' An index outside 0 to 5 is reported and treated as None, so ShowControls hides the
            ' dependent panels.
            Case Else
                UnexpectedCase("")
                Return menuSource.None
            End Select
        End Get
        Set(ByVal Value As menuSource)
            Select Case Value
            Case menuSource.None
                SetCbo(cboSource, -1)
            Case menuSource.VF
                SetCbo(cboSource, 0)
            Case menuSource.RefTable
                SetCbo(cboSource, 1)
            Case menuSource.MedColl
                SetCbo(cboSource, 2)
            Case menuSource.Database_MP3
                SetCbo(cboSource, 3)
            Case menuSource.Database_PCM_normalized
                SetCbo(cboSource, 4)
            Case menuSource.Database_PCM_raw
                SetCbo(cboSource, 5)
            Case Else
                UnexpectedCase("")
                SetCbo(cboSource, -1)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Indices follow the order of the '#'-separated filter text in the constructor; index 4 is the
    ''' V+file filter.
    ''' </summary>
    Friend Property CurFilter() As menuFilter
        Get
            Select Case cboFilter.SelectedIndex
            Case -1
                Return menuFilter.Unknown
            Case 0
                Return menuFilter.All
            Case 1
                Return menuFilter.AllTWords
            Case 2
                Return menuFilter.AllTSents
            Case 3
                Return menuFilter.AllCorrections
            Case 4
                Return menuFilter.VF
            Case Else
                UnexpectedCase("")
                Return menuFilter.Unknown
            End Select
        End Get
        Set(ByVal Value As menuFilter)
            Select Case Value
            Case menuFilter.Unknown
                SetCbo(cboFilter, -1)
            Case menuFilter.All
                SetCbo(cboFilter, 0)
            Case menuFilter.AllTWords
                SetCbo(cboFilter, 1)
            Case menuFilter.AllTSents
                SetCbo(cboFilter, 2)
            Case menuFilter.AllCorrections
                SetCbo(cboFilter, 3)
            Case menuFilter.VF
                SetCbo(cboFilter, 4)
            Case Else
                UnexpectedCase("")
                SetCbo(cboFilter, -1)
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Index 0 is WAV only and index 1 is WAV plus MP3, matching the constructor's text; anything
    ''' else reads as Unknown.
    ''' </summary>
    Friend Property CurConvertAudioFormat() As menuConvertAudioFormat
        Get
            Select Case cboConvertAudioFormat.SelectedIndex
            Case -1
                Return menuConvertAudioFormat.Unknown
            Case 0
                Return menuConvertAudioFormat.OnlyWav
            Case 1
                Return menuConvertAudioFormat.MP3AndWav
            Case Else
                UnexpectedCase("")
                Return menuConvertAudioFormat.Unknown
            End Select
        End Get
        Set(ByVal Value As menuConvertAudioFormat)
            Select Case Value
            Case menuConvertAudioFormat.Unknown
                SetCbo(cboConvertAudioFormat, -1)
            Case menuConvertAudioFormat.OnlyWav
                SetCbo(cboConvertAudioFormat, 0)
            Case menuConvertAudioFormat.MP3AndWav
                SetCbo(cboConvertAudioFormat, 1)
            Case Else
                UnexpectedCase("")
                SetCbo(cboConvertAudioFormat, -1)
            End Select
        End Set
    End Property

#End Region


#Region "[ DEST MEDCOLL ]"

    ''' <summary>
    ''' Product type, product and version feed the destination name for database sources, so any
    ''' change rebuilds it, but only for Tools users and only while mblnChangingTpgDestMedCollTools
    ''' is not set.
    ''' </summary>
    Private Sub cboMISC_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProductType.SelectedIndexChanged, cboProduct.SelectedIndexChanged, cboVersion.SelectedIndexChanged

        If mblnChangingTpgDestMedCollTools Then Exit Sub

        If gAccess.Tools Then
            RefreshDestFileBaseTools(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' TextChanged is handled as well, so typing into an editable combo refreshes the name just
    ''' like choosing an item.
    ''' </summary>
    Private Sub cboMISC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProductType.TextChanged, cboProduct.TextChanged, cboVersion.TextChanged

        If mblnChangingTpgDestMedCollTools Then Exit Sub

        If gAccess.Tools Then
            RefreshDestFileBaseTools(Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Changing whether words and sentences are kept separate also changes the destination name.
    ''' </summary>
    Private Sub chkSeparateTWordAndTSent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeparateTWordAndTSent.CheckedChanged

        If mblnChangingTpgDestMedCollTools Then Exit Sub

        If gAccess.Tools Then
            RefreshDestFileBaseTools(Nothing)
        End If

    End Sub

#End Region


#Region "[ '- COMMANDS' - SOURCE MEDIA ]"

    ''' <summary>
    ''' The dialog opens at the current path and cannot create folders; the text box changes only
    ''' when OK is pressed.
    ''' </summary>
    Private Sub cmdMedPathChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMedPathChange.Click
        With fbdSource
            .Description = Ty("Hauptordner der Quell-Media-Dateien:§07832§")
            .SelectedPath = txtMedPath.Text
            .ShowNewFolderButton = False
        End With
        If fbdSource.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtMedPath.Text = fbdSource.SelectedPath
        End If
    End Sub

#End Region


#Region "[ '- COMMANDS' - COMPOSE MEDCOLL ]"

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Options are written back to gWinOpt before hiding, so the next OptionsSet restores them.
        OptionsGet()

        ' Both the active frame object and its mVF are checked for Nothing before its dynamic
        ' sources are refreshed.
        If Not (gfrmFrame.mAct Is Nothing) AndAlso Not (gfrmFrame.mAct.mVF Is Nothing) Then
            gfrmFrame.mAct.mVF.RefreshDynamicSources()
        End If

        HideForm()
    End Sub

    Private Sub HideForm()
        FormHide(Me, genuForm.MediaCompose)
    End Sub

#End Region


#Region "[ '- COMMANDS' - IGNORE AREA ]"

    ''' <summary>
    ''' Re-runs the full layout, which enables lstIgnore only while chkIgnore is checked.
    ''' </summary>
    Private Sub chkIgnore_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIgnore.CheckedChanged
        ShowControls(Nothing, Nothing)
    End Sub

#End Region


#End Region


#Region "[ SUBS AND FUNCTIONS ]"

#Region "[ FORM GENERAL ]"

    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

    ''' <summary>
    ''' The optional ItemCheckEventArgs are passed on to LstCheckedCount because ItemCheck fires
    ''' before a CheckedListBox applies the new state; without them the count would still show the
    ''' old state. Callers outside an ItemCheck event pass Nothing.
    ''' </summary>
    Private Sub ShowControls(Optional ByVal vLstSourceVFItemCheckArgs As ItemCheckEventArgs = Nothing, _
                Optional ByVal vLstSourceMediaCollItemCheckArgs As ItemCheckEventArgs = Nothing)

        ' The check box dependencies are updated first and regardless of whether the main
        ' selections are complete.
        ShowControls2()

        Dim mt As genuMT
        Dim blnMedTypeOK As Boolean
        Dim blnLangOK As Boolean
        Dim blnSourceOK As Boolean
        Dim vSource As menuSource
        Dim blnSourceIsDatabase As Boolean

        mt = CurMedType
        blnMedTypeOK = (mt <> genuMT.Unknown)
        blnLangOK = (Not CurISOLang Is Nothing)
        vSource = CurSource
        blnSourceOK = (vSource <> menuSource.None)
        blnSourceIsDatabase = clsMediaComposeOpt.SourceIsDatabase(vSource)

        If blnSourceIsDatabase Then
            cmdStart.Text = Ty("&Media-Sammlung(en) erstellen§07361§")
        Else
            cmdStart.Text = Ty("&Media-Sammlung erstellen§07833§")
        End If

        ' All three (media type, language and source) must be set; otherwise every downstream
        ' panel is hidden and Start is disabled.
        If Not (blnMedTypeOK And blnLangOK And blnSourceOK) Then

            pnlDatabase.Visible = False
            tabCompose.Visible = False
            tabDest.Visible = False
            pnlAudio.Visible = False
            cmdStart.Enabled = False

        Else

            pnlDatabase.Visible = blnSourceIsDatabase

            Dim tpgSource As TabPage
            Dim tpgIgnore_ As TabPage

            tpgIgnore_ = tpgIgnore

            ' tpgIgnore_ set to Nothing means the ignore page is the only tab. Example: a database
            ' source with filter All shows just tpgIgnore, while the same source with filter VF
            ' shows tpgSourceVF followed by tpgIgnore.
            Select Case vSource
            Case menuSource.VF
                tpgSource = tpgSourceVF
            Case menuSource.RefTable
                tpgSource = tpgSourceRefTable
            Case menuSource.MedColl
                tpgSource = tpgSourceMedColl
            Case menuSource.Database_MP3, menuSource.Database_PCM_normalized, menuSource.Database_PCM_raw
                If gAccess.Tools Then
                    If CurFilter = menuFilter.VF Then
                        tpgSource = tpgSourceVF
                    Else
                        tpgSource = tpgIgnore
                        tpgIgnore_ = Nothing
                    End If
                Else
                    UnexpectedCase("")
                    tpgSource = tpgIgnore
                    tpgIgnore_ = Nothing
                End If
            Case Else
                UnexpectedCase("")
                tpgSource = tpgIgnore
                tpgIgnore_ = Nothing
            End Select

            ' Pages are cleared and re-added only when the current set differs, so repeated calls
            ' leave the tab control and its selected page unchanged.
            If tpgIgnore_ Is Nothing Then
                If tabCompose.TabPages.Count <> 1 OrElse _
                        tabCompose.TabPages(0) IsNot tpgSource Then
                    With tabCompose.TabPages
                        .Clear()
                        .Add(tpgSource)
                    End With
                End If
            Else
                If (tabCompose.TabPages.Count <> 2) OrElse _
                        (tabCompose.TabPages(0) IsNot tpgSource) OrElse _
                        (tabCompose.TabPages(1) IsNot tpgIgnore_) Then
                    With tabCompose.TabPages
                        .Clear()
                        .Add(tpgSource)
                        .Add(tpgIgnore_)
                    End With
                End If
            End If
            tabCompose.Visible = True

            ' The link-type panel appears only once at least one V+file is checked, counting the
            ' pending check from the event args.
            If tpgSource Is tpgSourceVF Then
                pnlLinType.Visible = (LstCheckedCount(lstSourceVF, vLstSourceVFItemCheckArgs) > 0)
            End If

            ' With no existing collection to append to, the New option is forced and the append
            ' controls are hidden.
            If Not blnSourceIsDatabase Then
                If cboDestFileAppend.Items.Count = 0 Then
                    SetOpt(optDestFileNew, True)
                End If
                optDestFileAppend.Visible = (cboDestFileAppend.Items.Count > 0)
                cboDestFileAppend.Visible = (cboDestFileAppend.Items.Count > 0)
            End If

            ' Destination tabs are swapped only when the wrong page is present: database sources
            ' use the Tools destination page, every other source uses the normal one, and the
            ' entry settings page always comes second.
            If blnSourceIsDatabase And tabDest.TabPages.Contains(tpgDestMedColl) Then
                With tabDest.TabPages
                    .Clear()
                    .Add(tpgDestMedCollTools)
                    .Add(tpgDestEntrySettings)
                End With
            ElseIf Not blnSourceIsDatabase And tabDest.TabPages.Contains(tpgDestMedCollTools) Then
                With tabDest.TabPages
                    .Clear()
                    .Add(tpgDestMedColl)
                    .Add(tpgDestEntrySettings)
                End With
            End If
            SetCtrVisible(tabDest, True)

            ' Audio processing options apply only to audio media from non-database sources.
            pnlAudio.Visible = (mt = genuMT.Aud And Not blnSourceIsDatabase)

            cmdRefTableAddFilenames.Enabled = True

            Select Case vSource
            ' Start needs at least one checked V+file and at least one word or phrase field
            ' checked.
            Case menuSource.VF
                cmdStart.Enabled = _
                    LstCheckedCount(lstSourceVF, vLstSourceVFItemCheckArgs) > 0 And _
                    SourceVFWrdOrPhrChecked()

            ' Adding filenames is disabled for Pho media; Start needs at least one reference item.
            Case menuSource.RefTable
                cmdRefTableAddFilenames.Enabled = (mt <> genuMT.Pho)
                cmdStart.Enabled = (mintNRefItem > 0)

            Case menuSource.MedColl
                cmdStart.Enabled = _
                    LstCheckedCount(lstSourceMedColl, vLstSourceMediaCollItemCheckArgs) > 0

            ' Without Tools nothing here changes Start. With the V+file filter the same rule as
            ' the VF source applies; any other filter enables Start at once.
            Case menuSource.Database_MP3, _
                    menuSource.Database_PCM_normalized, menuSource.Database_PCM_raw
                If gAccess.Tools Then
                    If CurFilter = menuFilter.VF Then
                        cmdStart.Enabled = _
                            LstCheckedCount(lstSourceVF, vLstSourceVFItemCheckArgs) > 0 And _
                            SourceVFWrdOrPhrChecked()
                    Else
                        cmdStart.Enabled = True
                    End If
                    ' The separate words-and-sentences option is hidden for the filters that
                    ' already limit the entries to words, sentences or corrections.
                    Select Case CurFilter
                    Case menuFilter.AllTWords, menuFilter.AllTSents, menuFilter.AllCorrections
                        chkSeparateTWordAndTSent.Visible = False
                    Case Else
                        chkSeparateTWordAndTSent.Visible = True
                    End Select
                End If

            Case Else
                UnexpectedCase("")
            End Select


            lstIgnore.Enabled = BlnOfChk(chkIgnore)

            ' The destination base name is rebuilt last, after the checked counts and tabs are
            ' settled, using the Tools variant for database sources.
            If blnSourceIsDatabase Then
                If gAccess.Tools Then
                    RefreshDestFileBaseTools(vLstSourceVFItemCheckArgs)
                End If
            Else
                RefreshDestFileBase(vLstSourceVFItemCheckArgs)
            End If

        End If

    End Sub

    ''' <summary>
    ''' These check box and option handlers only need the dependency updates, not the full
    ''' ShowControls pass.
    ''' </summary>
    Private Sub chkConvertAudio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkConvertAudio.CheckedChanged
        ShowControls2()
    End Sub

    Private Sub chkVFNewSuffix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVFNewSuffix.CheckedChanged
        ShowControls2()
    End Sub

    Private Sub optMISC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDestFileNew.CheckedChanged, optDestFileAppend.CheckedChanged
        ShowControls2()
    End Sub

    Private Sub chkFilterMISC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSourceMedCollFilter.CheckedChanged, chkFilterTextMin.CheckedChanged, chkFilterDateMax.CheckedChanged, chkFilterDateMin.CheckedChanged, chkFilterTextMax.CheckedChanged
        ShowControls2()
    End Sub

    ''' <summary>
    ''' Each dependent input follows its controlling check box or option button: the audio options
    ''' show only with conversion on, and the new and append destination inputs are enabled only by
    ''' their own option.
    ''' </summary>
    Private Sub ShowControls2()

        Dim blnConvertAudio As Boolean

        blnConvertAudio = BlnOfChk(chkConvertAudio)
        cboConvertAudioFormat.Visible = blnConvertAudio
        chkAudioCut.Visible = blnConvertAudio
        chkAudioNormalize.Visible = blnConvertAudio
        chkAudioCompress.Visible = blnConvertAudio

        cboDestFileNewLocation.Enabled = BlnOfOpt(optDestFileNew)
        txtDestFileNew.Enabled = BlnOfOpt(optDestFileNew)
        cboDestFileAppend.Enabled = BlnOfOpt(optDestFileAppend)

        txtVFNewSuffix.Enabled = BlnOfChk(chkVFNewSuffix)

        pnlFilter.Visible = BlnOfChk(chkSourceMedCollFilter)
        txtFilterTextMin.Enabled = BlnOfChk(chkFilterTextMin)
        txtFilterTextMax.Enabled = BlnOfChk(chkFilterTextMax)
        txtFilterDateMin.Enabled = BlnOfChk(chkFilterDateMin)
        txtFilterDateMax.Enabled = BlnOfChk(chkFilterDateMax)

    End Sub

    ''' <summary>
    ''' True when any one of the ten word or phrase check boxes is set; Or evaluates all of them.
    ''' </summary>
    Private Function SourceVFWrdOrPhrChecked() As Boolean

        Dim blnSourceWrd As Boolean
        Dim blnSourcePhr As Boolean

        blnSourceWrd = BlnOfChk(chkWrdLinNormal) Or _
            BlnOfChk(chkWrdGap) Or _
            BlnOfChk(chkWrdLinForm) Or _
            BlnOfChk(chkWrdLinComment) Or _
            BlnOfChk(chkWrdAddInfo)

        blnSourcePhr = BlnOfChk(chkPhrLinNormal) Or _
            BlnOfChk(chkPhrGap) Or _
            BlnOfChk(chkPhrLinForm) Or _
            BlnOfChk(chkPhrLinComment) Or _
            BlnOfChk(chkPhrAddInfo)

        SourceVFWrdOrPhrChecked = (blnSourceWrd Or blnSourcePhr)

    End Function

    ''' <summary>
    ''' Skipped while the flag is set, so filling the combo in code does not trigger
    ''' MedTypeOrLangChanged.
    ''' </summary>
    Private Sub cboMedType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboMedType.SelectedIndexChanged

        If mblnChangingCboMedType Then Exit Sub

        MedTypeOrLangChanged(False)

    End Sub

    Private Sub cboLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLang.SelectedIndexChanged

        If mblnChangingCboLang Then Exit Sub

        MedTypeOrLangChanged(False)

    End Sub

    ''' <summary>
    ''' A source change only re-runs the layout; the guard stops this while the constructor fills
    ''' the combo.
    ''' </summary>
    Private Sub cboSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSource.SelectedIndexChanged

        If mblnChangingCboSource Then Exit Sub

        Me.ShowControls(Nothing, Nothing)

    End Sub

#End Region

#End Region

End Class
