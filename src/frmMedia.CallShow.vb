' Drives the dialog that links a text entry to audio, picture, video, text and phonetic media
' files. The constructor wires designer controls into helper objects, including five clsMediaRef
' groups indexed 0 to 4 as Aud, Pic, Vid, Txt and Pho, and a recording control block. CallShow
' takes the act, the selection, the entry index, the language part, the media signature and the
' media type. It makes sure each language and media type has a destination for new files, fills
' the combos, selects entry and tab, and shows the form through the frame. Escape, the window's
' close box and OK all run cmdOK_Click. That method finishes the media edits, saves options and
' hides the form instead of closing it.
Option Strict On
Option Explicit On

Partial Friend Class frmMedia
    Inherits System.Windows.Forms.Form

    '    ... Lang, zurZeit editierte Sprache

    Public WithEvents cmdAddSourcePho As System.Windows.Forms.Button
    '  ... Hinzufügen-Button verweist auf dieses neu einzufügende Feld
    Public WithEvents cmdAddSourceTxt As System.Windows.Forms.Button
    '  ... Hinzufügen-Button verweist auf dieses neu einzufügende Feld
    Public WithEvents cmdAddSourceVid As System.Windows.Forms.Button
    '  ... Hinzufügen-Button verweist auf dieses neu einzufügende Feld
    Public WithEvents cmdAddSourcePic As System.Windows.Forms.Button
    '  ... Hinzufügen-Button verweist auf dieses neu einzufügende Feld
    Public WithEvents cmdAddSourceAud As System.Windows.Forms.Button
    '  ... Hinzufügen-Button verweist auf dieses neu einzufügende Feld
    Public WithEvents txtRefKeyPho As System.Windows.Forms.TextBox
    '  ... Referenz-Schlüssel-Feld für Link
    Public WithEvents txtRefSourcePho As System.Windows.Forms.TextBox
    '  ... Referenz-Quelldatei-Feld für Link
    Public WithEvents lblRefSourcePho As System.Windows.Forms.Label
    '  ... Referenz-Überschrift für Quelldatei
    Public WithEvents txtRefKeyTxt As System.Windows.Forms.TextBox
    '  ... Referenz-Schlüssel-Feld für Link
    Public WithEvents txtRefSourceTxt As System.Windows.Forms.TextBox
    '  ... Referenz-Quelldatei-Feld für Link
    Public WithEvents lblRefSourceTxt As System.Windows.Forms.Label
    '  ... Referenz-Überschrift für Quelldatei
    Public WithEvents txtRefKeyVid As System.Windows.Forms.TextBox
    '  ... Referenz-Schlüssel-Feld für Link
    Public WithEvents txtRefSourceVid As System.Windows.Forms.TextBox
    '  ... Referenz-Quelldatei-Feld für Link
    Public WithEvents lblRefSourceVid As System.Windows.Forms.Label
    '  ... Referenz-Überschrift für Quelldatei
    Public WithEvents txtRefKeyPic As System.Windows.Forms.TextBox
    '  ... Referenz-Schlüssel-Feld für Link
    Public WithEvents txtRefSourcePic As System.Windows.Forms.TextBox
    '  ... Referenz-Quelldatei-Feld für Link
    Public WithEvents lblRefSourcePic As System.Windows.Forms.Label
    '  ... Referenz-Überschrift für Quelldatei
    Public WithEvents txtRefKeyAud As System.Windows.Forms.TextBox
    '  ... Referenz-Schlüssel-Feld für Link
    Public WithEvents txtRefSourceAud As System.Windows.Forms.TextBox
    '  ... Referenz-Quelldatei-Feld für Link
    Public WithEvents lblRefSourceAud As System.Windows.Forms.Label
    '  ... Referenz-Überschrift für Quelldatei
    Public WithEvents optNoPho As System.Windows.Forms.RadioButton
    '  ... None Lautschriftdatei
    Public WithEvents optNoTxt As System.Windows.Forms.RadioButton
    '  ... None Textdatei
    Public WithEvents optNoVid As System.Windows.Forms.RadioButton
    '  ... None Videodatei
    Public WithEvents optNoPic As System.Windows.Forms.RadioButton
    '  ... None Bilddatei
    Public WithEvents optNoAud As System.Windows.Forms.RadioButton
    '  ... None Audiodatei
    Public WithEvents cmdRestorePho As System.Windows.Forms.Button
    '  ... Restore Lautschriftdatei
    Public WithEvents cmdRestoreTxt As System.Windows.Forms.Button
    '  ... Restore Textdatei
    Public WithEvents cmdRestoreAud As System.Windows.Forms.Button
    '  ... Restore Audiodatei

    Public WithEvents cmdCount As System.Windows.Forms.Button
    ''' <summary>
    ''' Passed together with txtMedPath and lstMed to the clsFileListBox built in New, which fills
    ''' the media file list from the chosen folder.
    ''' </summary>
    Public WithEvents cmdMedPath As System.Windows.Forms.Button
    '  ... ListBox mit Dateien des angewählten Ordners
    Public WithEvents cmdOptions As System.Windows.Forms.Button
    ''' <summary>
    ''' The constructor hides this box and leaves it unchecked.
    ''' </summary>
    Public WithEvents chkRecordForPublisher As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' cmdReplay and cmdRecord are handed to mControlBlock.InitRecord in New, which then runs the
    ''' recording and playback buttons.
    ''' </summary>
    Public WithEvents cmdReplay As System.Windows.Forms.Button
    Public WithEvents cmdRecord As System.Windows.Forms.Button
    Public WithEvents cmdPasteImage As System.Windows.Forms.Button


    ''' <summary>
    ''' Created in New with the global gFontSizes minimum and maximum as its bounds.
    ''' </summary>
    Friend mTxtSize As clsTxtFontSize
    '  ... für Entgegennahme der vom Benutzer eingetragenen Schriftgröße bzw. Verkleinern/Vergrößern per Button
    '  ... grafisch abgestuzte Liste mit Media-Dateien

    Friend mMedRef(4) As clsMediaRef
    '  ... enthält zu jedem Media-Typ alle notwendigen Informationen für Anzeigen und Editieren einer einzelnen Gruppe

    Private mControlBlock As New clsControlBlock
    '  ... zum Einstellen und Abfragen der Aufnahme (Record, Replay) für die Audio-Aufnahme

    '  ... Liste der zurzeit im Steuerbereich editierten Media-Infos und -Dateien

    Private meintRtfPhoIPALang(1) As clsIPA.menuLang

    '  ... stellt die Vokabel graphisch dar

    '  ... nur für intern benötigte Messungen

    '  ... Parameter von CallShow
    Private mblnCall_NewEntry As Boolean

    Private mintStartMedia As Integer

    ''' <summary>
    ''' Five slots, indices 0 to 4, the same range as mMedRef.
    ''' </summary>
    Friend mstrImportPath(4) As String
    Private mintMedImportAct As Integer

    Private mAt As ArrayList
    '  ... gefilterte Teilmenge der V+datei
    '  ... erspart uns das fortwährende Schreiben von mAct.mVF

    Private mblnFNmusttext As Boolean

    Private mstrCrossCBP As String
    Private mstrCrossCBD As String
    Private mstrCrossCBL As String
    Private mblnGetcut As Boolean
    Private mstrCrossNam1 As String
    Private mstrCrossNum1 As String

    Private mstrMedPathFile As String

    ''' <summary>
    ''' Order matters: InitializeComponent must run first because every helper below wraps designer
    ''' controls. mblnInitializeDone takes the EarlyInitializeDone result here and is forced to True
    ''' only at the end. The selection handlers return early while it is False.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        mFilMed = New clsFileListBox(txtMedPath, cmdMedPath, lstMed, "*.*", True)
        mTxtSize = New clsTxtFontSize(txtSize, True, True, True, modMain.gFontSizes.SizeMin, modMain.gFontSizes.SizeMax, 1.0F, 3.0F, 10.0F, "", "", False, -1, False)
        mEntryViewer = New clsEntryViewer(picView_1, vsbView_1, picView_2, vsbView_2, modMain.gSpellWrong)
        mblnInitializeDone = modMain.EarlyInitializeDone()
        mTextRendererML = New clsTextRendererMultiLine(1.0F, 1.0F)
        mTextRendererML.Font = modCommonVar.NewSecureFont("Arial", 10.0F, System.Drawing.FontStyle.Regular)
        ' The txtPho array is filled from the individual designer text boxes so the two language
        ' parts can be addressed by index.
        txtPho(0) = txtPho_0
        txtPho(1) = txtPho_1
        ' Index order is Aud 0, Pic 1, Vid 2, Txt 3, Pho 4. The cut handlers rely on index 0 being
        ' the audio group. Each group gets its None/Old/New/Ref option buttons, key and source
        ' fields, restore button and add button.
        mMedRef(0) = New clsMediaRef(modMain.genuMT.Aud, optNoAud, optOldAud, optNewAud, optRefAud, txtOldKeyAud, lblOldSourceAud, txtOldSourceAud, txtNewKeyAud, lblNewSourceAud, cboNewSourceAud, txtRefKeyAud, lblRefSourceAud, txtRefSourceAud, cmdRestoreAud, cmdAddSourceAud)
        mMedRef(1) = New clsMediaRef(modMain.genuMT.Pic, optNoPic, optOldPic, optNewPic, optRefPic, txtOldKeyPic, lblOldSourcePic, txtOldSourcePic, txtNewKeyPic, lblNewSourcePic, cboNewSourcePic, txtRefKeyPic, lblRefSourcePic, txtRefSourcePic, cmdRestorePic, cmdAddSourcePic)
        mMedRef(2) = New clsMediaRef(modMain.genuMT.Vid, optNoVid, optOldVid, optNewVid, optRefVid, txtOldKeyVid, lblOldSourceVid, txtOldSourceVid, txtNewKeyVid, lblNewSourceVid, cboNewSourceVid, txtRefKeyVid, lblRefSourceVid, txtRefSourceVid, cmdRestoreVid, cmdAddSourceVid)
        mMedRef(3) = New clsMediaRef(modMain.genuMT.Txt, optNoTxt, optOldTxt, optNewTxt, optRefTxt, txtOldKeyTxt, lblOldSourceTxt, txtOldSourceTxt, txtNewKeyTxt, lblNewSourceTxt, cboNewSourceTxt, txtRefKeyTxt, lblRefSourceTxt, txtRefSourceTxt, cmdRestoreTxt, cmdAddSourceTxt)
        mMedRef(4) = New clsMediaRef(modMain.genuMT.Pho, optNoPho, optOldPho, optNewPho, optRefPho, txtOldKeyPho, lblOldSourcePho, txtOldSourcePho, txtNewKeyPho, lblNewSourcePho, cboNewSourcePho, txtRefKeyPho, lblRefSourcePho, txtRefSourcePho, cmdRestorePho, cmdAddSourcePho)
        Dim fam As System.Drawing.FontFamily
        With mControlBlock
            ' Sets up tooltips and the large record and replay buttons. Other recording controls
            ' are passed as Nothing.
            .Init0(ToolTip1, Nothing)
            .InitRecord(cmdRecord, cmdReplay, Nothing, Nothing, Nothing, Nothing, Nothing, clsControlBlock.menuRecordSize.Large)
        End With
        ' If the audio queue cannot be created, mAudioQueue stays Nothing and the form still
        ' opens. Callers such as the cut handlers test it for Nothing before use.
        Try
            mAudioQueue = New clsAudioQueue(clsAudioQueue.menuPlaybackMode.Normal)
        Catch ex As Exception
            mAudioQueue = Nothing
        End Try
        ' The video player gets the same treatment: any exception leaves mVideo as Nothing.
        Try
            mVideo = New clsVideo()
        Catch ex As Exception
            mVideo = Nothing
        End Try
        ' Applies the translated form texts, tooltips and colours for this form on the first
        ' resolve.
        modMain.Ty(Me, ToolTip1, modForms.genuForm.Media, modMain.Ty("Text mit Media-Dateien verknüpfen§02269§"), clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.Media, clsColors.menuResolveMode.FirstTime)
        chkRecordForPublisher.Visible = False
        modCommonControl.SetChk(chkRecordForPublisher, False)
        cboFont.Items.Clear()
        mblnChangingCbo = True
        mblnChangingCbo = False
        ' Lists every installed font family by name. SetCbo with -1 then leaves the font combo
        ' without a selection.
        For Each fam In System.Drawing.FontFamily.Families
            cboFont.Items.Add(fam.Name)
        Next
        modCommonControl.SetCbo(cboFont, -1)
        ' Both combos are filled from '#'-separated lists. The mark filter starts at entry 0, and
        ' the pattern combo at entry 2, which filters by the current media type.
        modCommonControl.CboFill(cboMarkFilter, modMain.Ty("(Media beliebig)#Ohne Audio#Ohne Bild#Ohne Video#Ohne Text#Ohne Lautschrift#Mit Audio#Mit Bild#Mit Video#Mit Text#Mit Lautschrift§02270§"), 0)
        modCommonControl.CboFill(cboPattern, modMain.Ty("Alle Dateien (*.*)#Alle Media-Dateien#Dieser Media-Typ§02271§"), 2)
        ' Empties the temporary WAV list and resets its counter, so NextWavTempPathFile starts
        ' again for this form instance.
        WavTempListClear()
        mintCurWavTemp = 0
        ' Applies the stored form bounds, falling back to the start width and height.
        modForms.SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, New System.Windows.Forms.Control() {})
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Out-of-range arguments are clamped rather than rejected. vintISelection is clamped to
    ''' 1..mSelection.Count, vintPart to 1..2 for the current language, and veintMedType to tab
    ''' index 0..4. For example, vintPart = 3 yields language 2. mintCall_Part keeps the raw value.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vSelection As clsSelection, Optional ByVal vintISelection As Integer = 1, Optional ByVal vintPart As Integer = 1, Optional ByVal vVMedsSignature As clsVMedsSignature = Nothing, Optional ByVal veintMedType As modMain.genuMT = modMain.genuMT.Aud)
        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection
        mintCall_Part = vintPart
        Dim blnShow As Boolean
        Dim intPass As Integer, intLang As Integer, i As Integer
        Try
            ' Setting split-container minimum sizes can throw when the container is too small for
            ' them. The exception is swallowed so the dialog still opens.
            spcMedia.Panel1MinSize = chkMarkInf.Bottom + modCommonControl.Pix(4)
            spcMedia.Panel2MinSize = 280
        Catch ex As Exception
        End Try
        ' The four marking check boxes are shown only when the global Media_MarkGapAndAdd option
        ' is set.
        blnShow = modMain.gShow.Media_MarkGapAndAdd
        chkMarkGap.Visible = blnShow
        chkMarkRig.Visible = blnShow
        chkMarkWro.Visible = blnShow
        chkMarkInf.Visible = blnShow
        ' Both languages' media sources get the user's media folder for the act's location as
        ' their base path.
        For intLang = 1 To 2
            mVF.mMediaSources(intLang).BasePath = modMain.gInstallInfo.Path(mAct.meintLocation, clsFile.menuFolder.Media, modMain.gUser)
        Next
        ' Runs in two passes. Pass 1 creates a destination only where none exists. Pass 2 also
        ' replaces destinations that are not media collections, but only after the user agreed.
        ' For example, if audio saves to single files, pass 1 leaves it, marks blnNotAllMedColl
        ' and asks the user; on Yes, pass 2 switches audio to a collection.
        For intPass = 1 To 2
            Dim blnNotAllMedColl As Boolean = False
            For intLang = 1 To 2
                Dim eintMT As modMain.genuMT
                For intMT As Integer = 0 To 4
                    eintMT = CType(intMT, modMain.genuMT)
                    Dim blnNewDest As Boolean
                    Dim mts As clsMediaTypeSource
                    Dim mtss As clsMediaTypeSources = mVF.mMediaSources(intLang)(eintMT)
                    mts = mtss.DestForNewFiles
                    If mts Is Nothing Then
                        blnNewDest = True
                    ElseIf intPass = 2 And Not (mts.meintSourceType = clsMediaTypeSource.menuType.MediaColl) Then
                        blnNewDest = True
                    Else
                        blnNewDest = False
                    End If
                    If blnNewDest Then
                        Dim mci As clsMediaCollInfo
                        Dim strName As String
                        Dim strPath As String = modMain.gInstallInfo.Path(mAct.meintLocation, clsFile.menuFolder.Media, modMain.gUser)
                        ' The collection name is the suggested user name for this media type and
                        ' the language's ISO code with "Main" appended. The path file adds the V5
                        ' media-info suffix.
                        strName = clsMediaCollInfo.SuggestNameUser(eintMT, mVF.Lang(intLang).ISOLang) & "Main"
                        mci = New clsMediaCollInfo(modMain.genuVersion.V5, strPath, strName, mAct.meintLocation)
                        Dim strPathFile As String = modCommonFile.PathAndFile(strPath, modCommonFile.WithSuffix(strName, modMain.gstrSUFFIX_MI(modMain.genuVersion.V5)))
                        ' An existing collection source with the same path file is reused as
                        ' destination and marked non-dynamic. Otherwise a new collection source is
                        ' added.
                        mts = mtss.GetSource(clsMediaTypeSource.menuType.MediaColl, strPathFile)
                        If mts IsNot Nothing Then
                            mtss.DestForNewFiles = mts
                            mts.mblnIsDynamic = False
                        Else
                            mtss.AddSource(clsMediaTypeSource.menuType.MediaColl, False, strPathFile, True)
                        End If
                    End If
                    ' The destination is checked again after either branch. Any type still lacking
                    ' a collection destination keeps the question open.
                    If mtss.DestForNewFiles Is Nothing OrElse mtss.DestForNewFiles.meintSourceType <> clsMediaTypeSource.menuType.MediaColl Then
                        blnNotAllMedColl = True
                    End If
                Next
            Next
            ' The question is asked at most once per file, because mblnMediDestMedCollAsked lives
            ' in the act's options. Once it is set, pass 2 never runs for files that still mix
            ' destinations.
            If blnNotAllMedColl And intPass = 1 Then
                If mAct.mOpt.mblnMediDestMedCollAsked Then
                    Exit For
                End If
                mAct.mOpt.mblnMediDestMedCollAsked = True
                ' Only Yes leads to pass 2. No and Cancel both leave the existing destinations
                ' untouched.
                If modMain.MsgBoxNormal(modMain.Ty("Das Programm empfiehlt Ihnen, neue Media-Dateien in Zukunft nicht mehr als Einzeldateien, sondern in Media-Sammlungen zu speichern. Dadurch stehen z.B. Vertonungen, die Sie einmal für eine V+{{keyword}} aufgenommen haben, automatisch in allen V+dateien zur Verfügung, in denen diese V+{{keyword}} vorkommt.§07749§") & vbCrLf & vbCrLf & modMain.Ty("Sollen die Standard-Einstellungen für diese V+datei umgeändert werden, so dass neue Media-Dateien in Zukunft in Media-Sammlungen gespeichert werden?§07750§"), MsgBoxStyle.YesNoCancel, modMain.Ty("Media-Sammlungen als Standard einstellen?§07751§")) <> MsgBoxResult.Yes Then
                    Exit For
                End If
            End If
        Next
        ' The two language filter boxes are captioned with the languages' own captions.
        chkMarkLang1.Text = mVF.Lang(1).Caption
        chkMarkLang2.Text = mVF.Lang(2).Caption
        cboStyle.Items.Clear()
        ' Style names are translated for display. Their order matches the style index used by
        ' cboStyle_SelectedIndexChanged.
        For i = 0 To mVF.Stys.mintStyAdd1 - 1
            cboStyle.Items.Add(modMain.gUserInterface.Translate(mVF.Stys.mSty(i).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName))
        Next
        ' Because Items.Clear resets the selection to -1, this selects the first style whenever at
        ' least one exists.
        If cboStyle.Items.Count > 0 And cboStyle.SelectedIndex < 0 Then
            modCommonControl.SetCbo(cboStyle, 0)
        Else
            modCommonControl.SetCbo(cboStyle, -1)
        End If
        ' OptionsSet loads the saved options into the controls. OptionsGet in cmdOK_Click writes
        ' them back.
        OptionsSet()
        ' The flag lets the scroll bar's handler ignore the range change, which runs from 1 to the
        ' selection count.
        mblnChangingVsbNum = True
        modCommonControl.ScrollBarMinMaxLarge(vsbNum, 1, mSelection.Count, 1)
        mblnChangingVsbNum = False
        ' The entry viewer must be ready before SetCurEntry. mCurVMeds is then taken from the
        ' current language's entry by signature, and BeginVMeds starts the edit that FinishVMeds
        ' closes in cmdOK_Click.
        InitializeEntryViewer()
        SetCurEntry(modCommonVar.MinMaxInt(vintISelection, 1, mSelection.Count))
        mintCurLang = modCommonVar.MinMaxInt(vintPart, 1, 2)
        mCurVMeds = mEntryViewer.VP(mintCurLang).VEntry.VMedsOfSignature(vVMedsSignature)
        BeginVMeds()
        ' The tab handler is called directly because SelectedIndexChanged does not fire when the
        ' tab already has that index. Without this, the tab-dependent state would stay stale.
        modCommonControl.SetTab(tabMedia, modCommonVar.MinMaxInt(CInt(veintMedType), 0, 4))
        tabMedia_SelectedIndexChanged(Nothing, Nothing)
        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.Media)
    End Sub

    ''' <summary>
    ''' Shadows means only calls made through a frmMedia reference reach this setter. It reports the
    ''' new size for auto-scaling before the base size is set.
    ''' </summary>
    Public Shadows Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, modForms.genuForm.Media, False)
            MyBase.Size = value
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as Size, for the client area.
    ''' </summary>
    Public Shadows Property ClientSize As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, modForms.genuForm.Media, False)
            MyBase.ClientSize = value
        End Set
    End Property

    ''' <summary>
    ''' Refreshes the file list on every activation, so files changed while another window had focus
    ''' appear.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        modForms.BTFActivated(Me, modForms.genuForm.Media)
        mFilMed.Refresh()
    End Sub

    ''' <summary>
    ''' Resets the mouse pointer and selects the help topic once the form is visible.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        modForms.BTFShown(Me, modForms.genuForm.Media)
        modCommonControl.MousePointerDefault()
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    ''' <summary>
    ''' Escape (character 27) acts like OK: edits are finished and kept, not discarded.
    ''' </summary>
    Private Sub frmMedia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If e.KeyChar = ChrW(27) Then
            cmdOK_Click(cmdOK, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' A user close goes through OK and then cancels the close. The form is only hidden and stays
    ''' available for the next CallShow.
    ''' </summary>
    Private Sub frmMedia_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If modCommonControl.UserIsClosing(Me, e) Then
            cmdOK_Click(cmdOK, New System.EventArgs())
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the program's hint instead of entering the standard context-help mode, which Cancel
    ''' suppresses.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' SelectionFont is Nothing when the selection mixes fonts, so the box's own font supplies size
    ''' and style. For example, a 12-point bold selection switched to another family stays 12-point
    ''' bold.
    ''' </summary>
    Private Sub cboFont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFont.SelectedIndexChanged
        If Not mblnInitializeDone Then
            Exit Sub
        End If
        If mblnChangingCbo Then
            Exit Sub
        End If
        If cboFont.Text <> "" Then
            Dim fntSel As System.Drawing.Font = If(rtfInput.SelectionFont, rtfInput.Font)
            rtfInput.SelectionFont = modCommonVar.NewSecureFont(cboFont.Text, fntSel.SizeInPoints, fntSel.Style)
        End If
        SetFocusToRtfInput(True)
    End Sub

    ''' <summary>
    ''' Index 0 shows all files, and index 2 the current media type's pattern. Index 1 joins the
    ''' patterns of types 0 to 3, leaving out Pho (4). A ";" is added only when both the text so far
    ''' and the next pattern are non-empty, so patterns A, empty, B give "A;B".
    ''' </summary>
    Private Sub cboPattern_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPattern.SelectedIndexChanged
        If Not mblnInitializeDone Then
            Exit Sub
        End If
        Select Case cboPattern.SelectedIndex
            Case 0
                mFilMed.Pattern = "*.*"
            Case 1
                Dim intMT As Short
                Dim strPattern As String = ""
                For intMT = 0 To 4
                    If intMT <> 4 Then
                        If Not (strPattern = "") And Not (modMain.gMedType(intMT).mstrPattern = "") Then
                            strPattern &= ";"
                        End If
                        strPattern &= modMain.gMedType(intMT).mstrPattern
                    End If
                Next
                mFilMed.Pattern = strPattern
            Case 2
                mFilMed.Pattern = modMain.gMedType(CInt(meintCurMT)).mstrPattern
        End Select
    End Sub

    ''' <summary>
    ''' Applies the chosen style's font and colour to the selection and removes bullets. Index -1,
    ''' from a cleared combo, is ignored.
    ''' </summary>
    Private Sub cboStyle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboStyle.SelectedIndexChanged
        If Not mblnInitializeDone Then
            Exit Sub
        End If
        If mblnChangingCboStyle Then
            Exit Sub
        End If
        Dim intSty As Integer = cboStyle.SelectedIndex
        If intSty < 0 Then
            Exit Sub
        End If
        rtfInput.SelectionFont = mVF.Stys.StyToFontForControl(intSty, 0, True, 0)
        clsMonoProblem.RTF_SelectionColor_set(rtfInput, mVF.Stys.mSty(intSty)(modMain.gColors))
        clsMonoProblem.RTF_SelectionBullet_set(rtfInput, False)
        SetFocusToRtfInput(False)
    End Sub

    ''' <summary>
    ''' Playback is cleared first so the audio is free for editing. A new temporary WAV path
    ''' receives the result. An empty return means failure; otherwise the audio group (index 0) is
    ''' switched to the new file.
    ''' </summary>
    Private Sub cmdCutNotSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCutNotSel.Click
        If mAudioQueue IsNot Nothing Then
            mAudioQueue.Clear(True)
        End If
        Dim strPathFile As String = NextWavTempPathFile()
        strPathFile = AudioFileRemoveFrame(strPathFile)
        If strPathFile = "" Then
            modMain.MsgBoxWithProgramTitle(modMain.Ty("Schneiden fehlgeschlagen!§02278§"), MsgBoxStyle.OkOnly)
        Else
            mMedRef(0).SetOptNewOrReplace(strPathFile, True)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as cmdCutNotSel_Click, but removes the middle part through AudioFileRemoveMid.
    ''' </summary>
    Private Sub cmdCutSel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCutSel.Click
        If mAudioQueue IsNot Nothing Then
            mAudioQueue.Clear(True)
        End If
        Dim strPathFile As String = NextWavTempPathFile()
        strPathFile = AudioFileRemoveMid(strPathFile)
        If strPathFile = "" Then
            modMain.MsgBoxWithProgramTitle(modMain.Ty("Schneiden fehlgeschlagen!§02279§"), MsgBoxStyle.OkOnly)
        Else
            mMedRef(0).SetOptNewOrReplace(strPathFile, True)
        End If
    End Sub

    ''' <summary>
    ''' If FinishVMeds returns False, the form stays open with nothing stopped. Otherwise playback,
    ''' the recording loop and the auto-record timer stop, and the last vocabulary id is stored only
    ''' for an index within 1..Count. The viewers are cleared, the options saved and the form
    ''' hidden.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Not FinishVMeds() Then
            Exit Sub
        End If
        StopPlayback()
        mblnStopRecordLoop = True
        timAutoRec.Enabled = False
        If mintISelItem > 0 And mintISelItem <= mSelection.Count Then
            mAct.mOpt.mintEditLastVocId = mSelection.mItem(mintISelItem).mintVocID
        End If
        mEntryViewer.ClearView()
        mEntryViewer.VP(1).Clear()
        mEntryViewer.VP(2).Clear()
        mCurVMeds = Nothing
        OptionsGet()
        modForms.FormHide(Me, modForms.genuForm.Media)
    End Sub

End Class
