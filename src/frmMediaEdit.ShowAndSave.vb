' Lets the user review, rename or delete entries in media collections and then save or discard
' those changes. The constructor builds the controls. CallShow picks a collection list, and
' CallShowCommon fills the language combo and triggers MedTypeOrLangChanged. That method settles
' any open collections, refills lstMediaColls for the current medium type and language, and sizes
' the parallel arrays, which are indexed from 1. RefreshItems then opens the checked collections
' on demand and flattens their key refs into mItem for display. Edits are tracked per collection
' in mblnMediaCollChanged. OK ends in SaveAndDisposeMediaColls, and Cancel disposes without saving
' after a confirmation.
Option Explicit On
Option Strict On
Option Infer Off


Imports System.Math
Imports Vokabeltrainer.Audio.Playback
Imports Vokabeltrainer.Audio.DirectSound
Imports Vokabeltrainer.clsMP3Info
Imports Vokabeltrainer.frmMediaEdit.mudtMediaEditItem
Imports Vokabeltrainer.clsFileLow

Partial Friend Class frmMediaEdit
    Inherits System.Windows.Forms.Form

#Region "Declarations"


    Public WithEvents lblSelectionFindReplace As System.Windows.Forms.Label
    Public WithEvents lblSelectionStatus As System.Windows.Forms.Label

    Public WithEvents lblTranscription As System.Windows.Forms.Label
    Public WithEvents lblFormat2 As System.Windows.Forms.Label

    Private mstrCurPFOrPhon As String = ""
    Private mstrCurPFOrPhonOriginal As String = ""
    ''' <summary>
    ''' Slot 0 is unused; the constructor binds slots 1 to 3 to the three sort combos so that loops
    ''' can run from 1 to 3.
    ''' </summary>
    Private cboSort(3) As System.Windows.Forms.ComboBox
#End Region

    ''' <summary>
    ''' A failure while constructing the video helper is swallowed and leaves mVideo as Nothing, so
    ''' any code that uses it has to allow for Nothing.
    ''' </summary>
    Shared Sub New()
        Try
            mVideo = New clsVideo()
        Catch ex As Exception
            mVideo = Nothing
        End Try
    End Sub

    Public Sub New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        ' The flag starts from the early-initialization state and becomes True only at the end of
        ' the constructor. Until then the Size and ClientSize setters pass the unfinished state to
        ' modForms.
        mblnInitializeDone = modMain.EarlyInitializeDone()
        cboSort(1) = cboSort_1
        cboSort(2) = cboSort_2
        cboSort(3) = cboSort_3
        modMain.Ty(Me, ToolTip1, modForms.genuForm.MediaEdit, modMain.Ty("Inhalt von Media-Sammlungen überprüfen, umbenennen oder löschen§07876§"), clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.MediaEdit, clsColors.menuResolveMode.FirstTime)

        Dim intSort, intMT As Integer
        Try
            ' The installed font families are scanned for LSPhonetic, and the phonetic text box
            ' switches to it only when it is found. Any exception during the scan leaves the flag
            ' False and the default font in place.
            mblnUseLSPhonetic = False
            For Each oFontFamily As System.Drawing.FontFamily In System.Drawing.FontFamily.Families
                If oFontFamily.Name = "LSPhonetic" Then
                    mblnUseLSPhonetic = True
                    txtMTPho.Font = modCommonVar.NewSecureFont("LSPhonetic", txtMTPho.Font.Size, txtMTPho.Font.Style)
                    Exit For
                End If
            Next
        Catch ex As Exception
            mblnUseLSPhonetic = False
        End Try

        ' The flag makes cboMedType_SelectedIndexChanged return at once while the combo is filled
        ' and preselected. The collection list that MedTypeOrLangChanged needs is only created
        ' later by CallShow.
        mblnChangingCboMedType = True
        cboMedType.Items.Clear()
        ' Types whose view is PhoHAPI are left out, so combo positions can differ from the type
        ' numbers. The CurMedType getter therefore reads the type from the selected item rather
        ' than from the index.
        For intMT = 0 To 5
            If modMain.gMedType(intMT).MedTypeView <> modMain.genuMTView.PhoHAPI Then
                cboMedType.Items.Add(modMain.gMedType(intMT))
            End If
        Next
        cboMedType.SelectedIndex = 0
        mblnChangingCboMedType = False

        mstrSTATUS_CUT = modMain.Ty("neu§06170§")
        mstrSTATUS_DELETED = modCommonVar.Tx("- ~1 -", UCase(modMain.Ty("löschen§06171§")))
        mstrSTATUS_CORRECTED = modMain.Ty("geprüft§06172§")

        With lvwKey.Columns
            .Clear()
            ' The text column takes whatever width the fixed columns leave. For example, a client
            ' width of 600 with date and status at 80 each and bookmark plus blank at 100 leaves
            ' 340; never below 0, which Mono would size from the items a virtual list does not hold.
            .Add(modMain.Ty("Text§06173§"), MaxInt(lvwKey.ClientRectangle.Width - mintCOL_WIDTH_DATE_PX - mintCOL_WIDTH_STATUS_PX - mintCOL_WIDTH_BOOKMARK_PX - mintCOL_WIDTH_BLANK_PX, 0), HorizontalAlignment.Left)
            .Add(modMain.Ty("Datum§06174§"), mintCOL_WIDTH_DATE_PX, HorizontalAlignment.Right)
            .Add(modMain.Ty("Status§06175§"), mintCOL_WIDTH_STATUS_PX, HorizontalAlignment.Center)
            .Add(modMain.Ty("Lesezeichen§06176§"), mintCOL_WIDTH_BOOKMARK_PX, HorizontalAlignment.Center)
        End With

        ' Each list is given as one translated string of '#'-separated entries, and entry 0 is the
        ' neutral "any" or "none" choice.
        modCommonControl.CboFill(cboFilterStatus, modMain.Ty("(Status beliebig)#Nur neu erstellte#Nur geprüfte#Nur gelöschte§06177§"), 0)
        modCommonControl.CboFill(cboFilterBookmark, modMain.Ty("(Lesezeichen beliebig)#Nur mit Lesezeichen#Nur ohne Lesezeichen§06178§"), 0)
        For intSort = 1 To 3
            modCommonControl.CboFill(cboSort(intSort), modMain.Ty("(Keine)#Text#Datum#Status#Lesezeichen§06179§"), 0)
        Next

        modForms.SetFrmBounds(Me, mintSTART_WIDTH_px, mintSTART_HEIGHT_px, lstMediaColls, cmdMediaCollAll, cmdMediaCollNone, pnlStats, cmdListToClipboard, lvwKey, picMTPic, picMTVid, rtfMTTxt, txtMTPho, tabMediaEdit, pnlEntry, pnlSelection, cmdExtractFiles)
        mblnInitializeDone = True
    End Sub

    ''' <summary>
    ''' Without a language, the list is built from the install, language and user information.
    ''' </summary>
    Friend Sub CallShow()
        mMediaCollList = New clsMediaCollList(modMain.gInstallInfo, modMain.gLangInfos, modMain.gUser, modMain.genuVersion.V5, Nothing, False)
        CallShowCommon()
    End Sub

    ''' <summary>
    ''' With a language, the list covers only that language's folder at the given location. A
    ''' Nothing language falls back to the same list as the parameterless overload.
    ''' </summary>
    Friend Sub CallShow(ByVal veintLocation As clsFile.menuLocation, ByVal vLanguage As clsLanguage)
        If vLanguage IsNot Nothing Then
            Dim strPath As String = frmAudioMain.PathOfLang(veintLocation, vLanguage)
            mMediaCollList = New clsMediaCollList(modMain.gLangInfos, veintLocation, strPath, modMain.genuVersion.V5, Nothing)
        Else
            mMediaCollList = New clsMediaCollList(modMain.gInstallInfo, modMain.gLangInfos, modMain.gUser, modMain.genuVersion.V5, Nothing, False)
        End If
        CallShowCommon()
    End Sub

    ''' <summary>
    ''' Every collection held by the global manager is closed before this form opens its own. The
    ''' combos are cleared before being refilled. Window options are restored before
    ''' MedTypeOrLangChanged(True) builds the list and keeps checked entries, and the form is shown
    ''' last.
    ''' </summary>
    Private Sub CallShowCommon()
        mblnAllowEvents = True
        modMain.gMediaCollManager.CloseAll()
        cboLang.Items.Clear()
        lstMediaColls.Items.Clear()
        mMediaCollList.FillCboLangISO(cboLang)
        OptionsSet()
        MedTypeOrLangChanged(True)
        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.MediaEdit)
    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' The new size is reported to modForms together with the initialization flag before
            ' the base size is changed.
            modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, modForms.genuForm.MediaEdit, False)
            MyBase.Size = value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, modForms.genuForm.MediaEdit, False)
            MyBase.ClientSize = value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        modForms.BTFActivated(Me, modForms.genuForm.MediaEdit)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        modForms.BTFShown(Me, modForms.genuForm.MediaEdit)
        modCommonControl.MousePointerDefault()
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub MedTypeOrLangChanged(ByVal vblnKeepCheckedEntries As Boolean)
        ' False means the save prompt offers only Yes or No, so changing the type or language can
        ' never be cancelled here; collections are always saved or discarded.
        SaveAndDisposeMediaColls(False)
        mintNItemChanged = 0
        mintNMediaColl = 0
        mblnChangingLst = True
        If mMediaCollList IsNot Nothing Then
            If modMain.gAccess.Tools Then
                mMediaCollList.RefreshLstMediaColl(lstMediaColls, CurMedType, cboLang, False, False, vblnKeepCheckedEntries)
            Else
                mMediaCollList.RefreshLstMediaColl(lstMediaColls, CurMedType, cboLang, False, True, vblnKeepCheckedEntries)
            End If
        End If
        mintNMediaColl = lstMediaColls.Items.Count
        ' Each array gets mintNMediaColl + 1 slots. Index intMC maps to list item intMC - 1, and
        ' slot 0 stays unused.
        ReDim mblnDisplayMediaColl(mintNMediaColl)
        ReDim mblnMediaCollChanged(mintNMediaColl)
        ReDim mMediaColl(mintNMediaColl)
        ' When there is exactly one collection, it is checked automatically so that its entries
        ' appear without a click.
        If mintNMediaColl = 1 Then
            modCommonControl.LstCheck(lstMediaColls, True)
        End If
        mblnChangingLst = False

        lvwKey.Height = picMTPic.Bottom - lvwKey.Top
        ' Languages that gLangInfos marks for mirrored alignment get right-aligned key text in
        ' both the list column and the edit box.
        If modMain.gLangInfos.AlignMirror(CurISOLang) Then
            lvwKey.Columns(0).TextAlign = HorizontalAlignment.Right
            txtKey.TextAlign = HorizontalAlignment.Right
        Else
            lvwKey.Columns(0).TextAlign = HorizontalAlignment.Left
            txtKey.TextAlign = HorizontalAlignment.Left
        End If
        txtKey.Font = modCommonVar.NewSecureFont(txtKey.Font, modMain.gLangInfos.SuggestFontSize(CurISOLang, 8.25F, 2.4F))
        txtSelectionFind.Font = modCommonVar.NewSecureFont(txtSelectionFind.Font, modMain.gLangInfos.SuggestFontSize(CurISOLang, 8.25F, 1.8F))
        txtSelectionReplace.Font = txtSelectionFind.Font
        txtSearch.Font = txtSelectionFind.Font
        lvwKey.Font = modCommonVar.NewSecureFont(lvwKey.Font, modMain.gLangInfos.SuggestFontSize(CurISOLang, 8.25F, 1.8F))
        ' With no language selected, comparisons use the invariant culture; otherwise they use the
        ' selected language's rules.
        If CurISOLang Is Nothing Then
            mCompareInfo = clsCompareInfo.FromInvariantCulture()
        Else
            mCompareInfo = New clsCompareInfo(CurISOLang)
        End If
        RefreshItems()
    End Sub

    Private Sub cboMedType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboMedType.SelectedIndexChanged
        If mblnChangingCboMedType Then
            Exit Sub
        End If
        MedTypeOrLangChanged(False)
    End Sub

    Private Sub cboLang_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLang.SelectedIndexChanged
        If mblnChangingCboLang Then
            Exit Sub
        End If
        MedTypeOrLangChanged(False)
    End Sub

    Friend Property CurMedType() As modMain.genuMT
        Get
            ' With nothing selected, Unknown is returned instead of casting a missing item.
            If cboMedType.SelectedIndex < 0 Then
                Return modMain.genuMT.Unknown
            End If
            Return CType(cboMedType.SelectedItem, clsMedType).MedType
        End Get
        Set(ByVal value As modMain.genuMT)
            ' Unknown clears the selection; any other value is passed to SetCbo as a position.
            If value = modMain.genuMT.Unknown Then
                modCommonControl.SetCbo(cboMedType, -1)
            Else
                modCommonControl.SetCbo(cboMedType, CInt(value))
            End If
        End Set
    End Property

    Friend ReadOnly Property CurLanguage() As clsLanguage
        Get
            If cboLang.SelectedItem Is Nothing Then
                Return Nothing
            End If
            Dim oItem As clsISOLangCboItem = CType(cboLang.SelectedItem, clsISOLangCboItem)
            ' A new clsLanguage is built on each read from the selected item's display text and
            ' ISO language.
            Return New clsLanguage(oItem.ToString(), oItem.ISOLang)
        End Get
    End Property

    Friend Property CurISOLang() As clsISOLang
        Get
            If cboLang.SelectedItem Is Nothing Then
                Return Nothing
            End If
            Dim oISOLang As clsISOLang = CType(cboLang.SelectedItem, clsISOLangCboItem).ISOLang
            Return oISOLang
        End Get
        Set(ByVal value As clsISOLang)
            ' A Nothing or invalid value selects the "undetermined" entry instead of searching.
            If value Is Nothing OrElse Not value.IsValid Then
                clsISOLangCbo.SetCurrentItem(cboLang, clsISOLang.Undetermined(), False, clsISOLangCboItem.menuPurpose.Other)
                Exit Property
            End If
            Dim blnFound As Boolean = False
            Dim intIndex As Integer
            ' The search is linear over the combo items using IsEqual(value, True). If no item
            ' matches, the selection is cleared to -1.
            For intIndex = 0 To cboLang.Items.Count - 1
                If CType(cboLang.Items(intIndex), clsISOLangCboItem).ISOLang.IsEqual(value, True) Then
                    modCommonControl.SetCbo(cboLang, intIndex)
                    blnFound = True
                    Exit For
                End If
            Next
            If Not blnFound Then
                modCommonControl.SetCbo(cboLang, -1)
            End If
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The number of changed collections decides whether to warn and picks the singular or
        ' plural text, while the entry count comes from mintNItemChanged.
        Dim intNChanged As Integer = MediaCollChangedCount()
        If intNChanged > 0 Then
            Dim strMsg As String
            If intNChanged = 1 Then
                strMsg = modCommonVar.Tx(modMain.Ty("Warnung: Sie haben ca. ~1 Einträge in 1 Media-Sammlung verändert.§06180§"), modCommonVar.CultStr(mintNItemChanged, True))
            Else
                strMsg = modCommonVar.Tx(modMain.Ty("Warnung: Sie haben ca. ~1 Einträge in ~2 Media-Sammlungen verändert.§06181§"), modCommonVar.CultStr(mintNItemChanged, True), modCommonVar.CultStr(intNChanged, True))
            End If
            strMsg = strMsg & vbCrLf & vbCrLf & modMain.Ty("Sind Sie sicher, dass Sie alle Änderungen verwerfen und die Funktion verlassen wollen?§06182§")
            ' The default button is Cancel, and both No and Cancel keep the form open with every
            ' edit intact.
            If modMain.MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3) <> MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        ' Collections are closed without saving. The display is refreshed after the collection
        ' count has been reset.
        DisposeMediaColls()
        RefreshDisplay()
        HideForm()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Window options are stored before saving, so they are kept even if the user then cancels
        ' the save prompt.
        OptionsGet()
        ' A negative result means the user chose Cancel, and the form stays open.
        If SaveAndDisposeMediaColls(True) < 0 Then
            Exit Sub
        End If
        HideForm()
    End Sub

    ''' <summary>
    ''' Returns -1 only when the user cancels the save prompt and 0 otherwise. In every case that
    ''' does not return -1, all open collections are disposed at the end. The Cancel button is
    ''' offered only when vblnMsgBoxShowCancel is True.
    ''' </summary>
    Private Function SaveAndDisposeMediaColls(ByVal vblnMsgBoxShowCancel As Boolean) As Integer
        Dim blnCompact As Boolean
        Dim blnHasDeleted() As Boolean
        Dim intNMCDeleted, intNDeleted, intMC, intNChanged As Integer
        Dim oMediaColl As clsMediaColl
        Dim strMsg As String = ""
        intNChanged = MediaCollChangedCount()
        Dim msbStyle As MsgBoxStyle
        Dim oKeyRef As clsMediaCollKeyRef

        If intNChanged > 0 Then
            If intNChanged = 1 Then
                strMsg = modCommonVar.Tx(modMain.Ty("Sie haben ca. ~1 Einträge in 1 Media-Sammlung verändert.§06183§"), modCommonVar.CultStr(mintNItemChanged, True))
            Else
                strMsg = modCommonVar.Tx(modMain.Ty("Sie haben ca. ~1 Einträge in ~2 Media-Sammlungen verändert.§06184§"), modCommonVar.CultStr(mintNItemChanged, True), modCommonVar.CultStr(intNChanged, True))
            End If
            strMsg = strMsg & vbCrLf & vbCrLf & modMain.Ty("Änderungen speichern?§06185§")
            If vblnMsgBoxShowCancel Then
                msbStyle = MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3
            Else
                msbStyle = MsgBoxStyle.YesNo
            End If
            Select Case modMain.MsgBoxWithProgramTitle(strMsg, msbStyle)
                ' Yes falls through to the saving steps below.
                Case MsgBoxResult.Yes
                Case MsgBoxResult.No
                    DisposeMediaColls()
                    Return 0
                Case MsgBoxResult.Cancel
                    Return -1
                Case Else
                    modMain.UnexpectedCase("")
            End Select
        End If

        ' Only collections flagged as changed are saved.
        For intMC = 1 To mintNMediaColl
            If mblnMediaCollChanged(intMC) Then
                oMediaColl = mMediaColl(intMC)
                oMediaColl.Save(False)
            End If
        Next

        ' All open collections are scanned, not just changed ones. For example, 3 entries marked
        ' deleted in collection 1 and 2 in collection 3 give intNMCDeleted = 2 and intNDeleted =
        ' 5, which selects the plural message.
        ReDim blnHasDeleted(mintNMediaColl)
        intNMCDeleted = 0
        intNDeleted = 0
        For intMC = 1 To mintNMediaColl
            oMediaColl = mMediaColl(intMC)
            If oMediaColl Is Nothing Then
                Continue For
            End If
            oKeyRef = oMediaColl.KeyRefFirst()
            Do While oKeyRef IsNot Nothing
                If oKeyRef.Deleted Then
                    intNDeleted = intNDeleted + 1
                    If Not blnHasDeleted(intMC) Then
                        blnHasDeleted(intMC) = True
                        intNMCDeleted = intNMCDeleted + 1
                    End If
                End If
                oKeyRef = oMediaColl.KeyRefNext()
            Loop
        Next

        ' When nothing has been changed, the save prompt above is skipped, but this deletion check
        ' still runs.
        blnCompact = False
        If intNMCDeleted > 0 Then
            If intNMCDeleted = 1 Then
                strMsg = modCommonVar.Tx(modMain.Ty("In 1 Media-Sammlung sind ~1 Einträge zum Löschen markiert.§06186§"), modCommonVar.CultStr(intNDeleted, True))
                strMsg = strMsg & vbCrLf & vbCrLf & modMain.Ty("Soll diese Media-Sammlung komprimiert und die gelöschten Einträge endgültig entfernt werden?§06187§")
            Else
                strMsg = modCommonVar.Tx(modMain.Ty("In ~1 Media-Sammlungen sind insgesamt ~2 Einträge zum Löschen markiert.§06188§"), modCommonVar.CultStr(intNMCDeleted, True), modCommonVar.CultStr(intNDeleted, True))
                strMsg = strMsg & vbCrLf & vbCrLf & modMain.Ty("Sollen diese Media-Sammlungen komprimiert und die gelöschten Einträge endgültig entfernt werden?§06189§")
            End If
            ' The default answer is No, so compaction, which removes deleted entries for good,
            ' happens only when the user chooses it.
            If modMain.MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                blnCompact = True
            End If
            For intMC = 1 To mintNMediaColl
                ' A collection is compacted only if it holds deleted entries, which also means it
                ' is open.
                If blnCompact And blnHasDeleted(intMC) Then
                    mMediaColl(intMC).CompactData()
                End If
            Next
        End If
        DisposeMediaColls()
        Return 0
    End Function

    ''' <summary>
    ''' Counts changed collections, not changed entries; entries are tallied separately in
    ''' mintNItemChanged.
    ''' </summary>
    Private Function MediaCollChangedCount() As Integer
        Dim intMC As Integer
        Dim intCount As Integer = 0
        For intMC = 1 To mintNMediaColl
            If mblnMediaCollChanged(intMC) Then
                intCount = intCount + 1
            End If
        Next
        Return intCount
    End Function

    ''' <summary>
    ''' Each open collection is closed and then disposed. Resetting mintNMediaColl to 0 makes every
    ''' later loop over collections a no-op until MedTypeOrLangChanged sizes the arrays again.
    ''' </summary>
    Private Sub DisposeMediaColls()
        Dim intMC As Integer
        For intMC = 1 To mintNMediaColl
            If mMediaColl(intMC) IsNot Nothing Then
                Dim oMediaColl As clsMediaColl = mMediaColl(intMC)
                oMediaColl.Close()
                oMediaColl.Dispose()
                oMediaColl = Nothing
                mMediaColl(intMC) = Nothing
            End If
        Next
        mintNMediaColl = 0
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
        ' Setting Cancel suppresses the standard help-button behaviour, so only the program's hint
        ' is shown.
        e.Cancel = True
    End Sub

    Private Sub HideForm()
        modForms.FormHide(Me, modForms.genuForm.MediaEdit)
    End Sub

    Private Sub OptionsSet()
        modMain.gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub OptionsGet()
        modMain.gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub cmdMediaCollAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMediaCollAll.Click
        ' The flag is held True while the code itself checks the items. RefreshItems then runs
        ' once for the whole change instead of once per item.
        mblnChangingLst = True
        modCommonControl.LstCheck(lstMediaColls, True)
        mblnChangingLst = False
        RefreshItems()
    End Sub

    Private Sub cmdMediaCollNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMediaCollNone.Click
        mblnChangingLst = True
        modCommonControl.LstCheck(lstMediaColls, False)
        mblnChangingLst = False
        RefreshItems()
    End Sub

    ''' <summary>
    ''' vintIndex and vblnChecked let a caller supply the new check state of one item when the list
    ''' does not report it yet. For example, vintIndex = 2 with vblnChecked = True sets
    ''' mblnDisplayMediaColl(3) to True whatever GetItemChecked(2) returns.
    ''' </summary>
    Private Sub RefreshItems(Optional ByVal vintIndex As Integer = -1, Optional ByVal vblnChecked As Boolean = False)
        Dim intItem, intMC, intNItem As Integer
        Dim blnEditable As Boolean
        Dim oMediaCollInfo As clsMediaCollInfo
        Dim oMediaColl As clsMediaColl
        Dim oKeyRef As clsMediaCollKeyRef

        For intMC = 1 To lstMediaColls.Items.Count
            If intMC - 1 = vintIndex Then
                mblnDisplayMediaColl(intMC) = vblnChecked
            Else
                mblnDisplayMediaColl(intMC) = lstMediaColls.GetItemChecked(intMC - 1)
            End If
        Next

        intNItem = 0
        For intMC = 1 To mintNMediaColl
            If Not mblnDisplayMediaColl(intMC) Then
                Continue For
            End If
            ' Collections are opened only the first time they are shown. Nothing here disposes a
            ' collection that is later unchecked, so it stays open with its state until
            ' DisposeMediaColls runs.
            If mMediaColl(intMC) Is Nothing Then
                oMediaCollInfo = CType(lstMediaColls.Items(intMC - 1), clsMediaCollInfo)
                ' The path is passed without its index suffix, and a newly opened collection
                ' starts as unchanged.
                mMediaColl(intMC) = New clsMediaColl(clsVF.menuAuthorType.Unknown, modMain.genuVersion.V5, modCommonFile.NoSuffix(oMediaCollInfo.mstrPathFile, modMain.gstrSUFFIX_MI(modMain.genuVersion.V5), False), True)
                mblnMediaCollChanged(intMC) = False
            End If
            ' User-authored collections are always editable. Publisher and developer collections
            ' are editable only with Tools access, and an unknown author type is reported and
            ' treated as read-only.
            Select Case mMediaColl(intMC).AuthorType
                Case clsVF.menuAuthorType.SysAdmin, clsVF.menuAuthorType.FullVersionUser, clsVF.menuAuthorType.DemoVersionUser, clsVF.menuAuthorType.TestVersionUser
                    blnEditable = True
                Case clsVF.menuAuthorType.Publisher, clsVF.menuAuthorType.Developer
                    If modMain.gAccess.Tools Then
                        blnEditable = True
                    Else
                        blnEditable = False
                    End If
                Case Else
                    modMain.UnexpectedCase("")
                    blnEditable = False
            End Select
            ' A collection that cannot be edited is reported, unchecked and excluded from display.
            ' Its entries are not counted, which keeps intNItem equal to the number of slots
            ' filled below.
            If Not blnEditable Then
                modMain.MsgBoxWithProgramTitle(modCommonVar.Tx(modMain.Ty("Die vom Hersteller erstellte Media-Sammlung '~1' kann nicht bearbeitet werden.§07877§"), modCommonFile.NoSuffix(modCommonFile.FileOf(mMediaColl(intMC).IndexPathFile), modMain.gstrSUFFIX_MI(modMain.genuVersion.V5), False)), MsgBoxStyle.OkOnly)
                mblnChangingLst = True
                lstMediaColls.SetItemChecked(intMC - 1, False)
                mblnChangingLst = False
                mblnDisplayMediaColl(intMC) = False
            Else
                intNItem = intNItem + mMediaColl(intMC).KeyRefCount
            End If
        Next

        ' The arrays are 1-based like the collection arrays. For example, two shown collections
        ' with 4 and 2 key refs fill mItem(1) to mItem(4) from the first and mItem(5) to mItem(6)
        ' from the second.
        ReDim mItem(intNItem)
        ReDim mDisplayItem(intNItem)
        mintNItem = intNItem
        intItem = 0
        For intMC = 1 To mintNMediaColl
            If Not mblnDisplayMediaColl(intMC) Then
                Continue For
            End If
            oMediaColl = mMediaColl(intMC)
            ' The count is checked before walking the key refs. The walk uses the collection's
            ' KeyRefFirst and KeyRefNext cursor and stops when it returns Nothing.
            If oMediaColl.KeyRefCount <> 0 Then
                oKeyRef = oMediaColl.KeyRefFirst()
                Do While oKeyRef IsNot Nothing
                    intItem = intItem + 1
                    mItem(intItem) = New clsMediaEditItem(oMediaColl, oKeyRef)
                    oKeyRef = oMediaColl.KeyRefNext()
                Loop
            End If
        Next
        RefreshDisplay()
    End Sub

End Class
