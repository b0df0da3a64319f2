Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Friend Class frmMediaCompose
    Inherits System.Windows.Forms.Form

    'Remarks on using a virtual ListView:
    'Http://msdn.microsoft.com/en-us/library/windows/desktop/bb773196(v=vs.85).aspx#10_listview_virtual_mode_options_previous_msdn
    'http://msdn.microsoft.com/EN-US/library/system.windows.forms.listview.ownerdraw(v=vs.90).aspx
    'http://msdn.microsoft.com/EN-US/library/system.windows.forms.listview.drawcolumnheader.aspx
    'Http://msdn.microsoft.com/EN-US/library/system.windows.forms.listview.drawitem.aspx
    'Http://msdn.microsoft.com/EN-US/library/system.windows.forms.listview.drawsubitem.aspx
    'Note: A VirtualMode listview does not store any data. An event is called when the ListView needs the data. You store the data in your own way.
    'Writing data to the ListView is not supported in a VirtualMode listview. (Actually it can be done, but code slowness negates any advantage.)

    'Media Compose fields (only form level, read/write from/to mOpt as needed,
    'use mOpt directly where the value is passed to a function or a sub

    'Files to process

    'Existing Media Collections

    'Indicate if current change comes from RefreshLstFiles

    'Name of the destination file

    'Reference table to match text to file name

    Private Sub MedTypeOrLangChanged(ByVal vblnKeepCheckedEntries As Boolean)

        'Is or isn't enabled depending on MedType and Lang

        If mVFList IsNot Nothing Then
            'Logging
            If gAccess.Tools Then
                ' The third argument is True only with Tools access.
                mVFList.RefreshLstVFile(lstSourceVF, CurISOLang, True, vblnKeepCheckedEntries)
            Else
                mVFList.RefreshLstVFile(lstSourceVF, CurISOLang, False, vblnKeepCheckedEntries)
            End If
        End If
        If mMediaCollList IsNot Nothing Then
            'Also refresh global common files as exclusion list
            'Display common files for appending only for sufficient access level
            mMediaCollList.RefreshLstMediaColl(lstIgnore, CurMedType, cboLang, True, False, vblnKeepCheckedEntries)
            ' Expert level and lower levels pass the last two flags in opposite order for both the
            ' source list and the append combo.
            If gAccess.ToolsLevel >= clsAccessConstructor.menuToolsLevel.Expert Then
                mMediaCollList.RefreshLstMediaColl(lstSourceMedColl, CurMedType, cboLang, True, False, vblnKeepCheckedEntries)
                mMediaCollList.RefreshCboMediaColl(cboDestFileAppend, CurMedType, cboLang, False, False, vblnKeepCheckedEntries)
            Else
                mMediaCollList.RefreshLstMediaColl(lstSourceMedColl, CurMedType, cboLang, False, True, vblnKeepCheckedEntries)
                mMediaCollList.RefreshCboMediaColl(cboDestFileAppend, CurMedType, cboLang, False, True, vblnKeepCheckedEntries)
            End If
        End If
        'Speaker priority
        If (CurMedType = genuMT.Aud) And (clsZAudioTableFile.mSPEAKERS IsNot Nothing) Then
            'Some speakers are preferred for composing media collections (personal, common)
            'I want the best speakers to be selected by default
            Dim SPEAKERrow As clsZAudioSpeaker
            Dim vstrAns As New Text.StringBuilder
            ' Speakers are listed in table order, joined as "A, B, C". Only speakers of the
            ' current language are included.
            For Each SPEAKERrow In clsZAudioTableFile.mSPEAKERS
                If SPEAKERrow.mISOLang.IsEqual(CurISOLang, True) Then
                    If vstrAns.Length > 0 Then vstrAns.Append(", ")
                    vstrAns.Append(SPEAKERrow.mstrName)
                End If
            Next
            ' This text is only updated for audio, so for other media types it keeps its previous
            ' value.
            txtSpeakerPriority.Text = vstrAns.ToString
        End If
        ShowControls()
    End Sub

    Private Sub cboContent_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        'Show proper combos
        ShowControls()
    End Sub

    Private Sub lstSourceVF_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lstSourceVF.ItemCheck
        ' RefreshLstVFile sets this flag while refilling the list, and those programmatic checks
        ' must not trigger a refresh of the controls.
        If mblnChangingLstVFile Then Exit Sub
        ' ItemCheck fires before the check state changes, so the pending event is passed on. That
        ' way counts and names use the new state of the clicked item.
        ShowControls(e)
    End Sub

    Private Sub lstSourceMedColl_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lstSourceMedColl.ItemCheck
        ' Checks made while RefreshLstMediaColl refills the list are ignored in the same way.
        If mblnChangingLstMediaColl Then Exit Sub
        ShowControls(, e)
    End Sub

    Private Sub cmdAllSourceVF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSourceVF.Click
        LstCheck(lstSourceVF, True)
    End Sub

    Private Sub cmdNoneSourceVF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoneSourceVF.Click
        LstCheck(lstSourceVF, False)
    End Sub

    Private Sub cmdStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdStart.Click
        ' Validation runs first so that mblnDestFileIsValid reflects the current control values.
        Call ValidateControls(Me)
        ' Only database sources need a destination file name.
        If clsMediaComposeOpt.SourceIsDatabase(CurSource) And Not mblnDestFileIsValid Then
            MsgBoxWithProgramTitle(Ty("Der Dateiname der Zieldatei ist ungültig. Bitte ändern Sie die Einstellungen zum Dateinamen.§07385§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        mOpt.GetFromFrm(Me)
        ' GetFromFrm must run first, because CheckIntegrity checks the copied options and can
        ' cancel the start.
        If Not mOpt.CheckIntegrity(Me) Then Exit Sub
        Call MousePointerHourglass()
        Call frmCompileMediaInfo.CallShow(frmCompileMediaInfo.menuCallAgent.MediaCompose, mOpt, gAccess.CboAuthorType(cboAuthorType))
        Call MousePointerDefault()

        'Change settings to the settings selected
        Call MousePointerHourglass()

        ' The lists are rebuilt after composing, because files may have been created or changed.
        ' Passing True keeps the user's checked entries.
        mVFList = New clsVFList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, lblStatus, "", True, clsVFList.menuCaptionStyle.FolderPrefixFile, "")
        mMediaCollList = New clsMediaCollList(gInstallInfo, gLangInfos, gUser, genuVersion.V5, lblStatus, True)
        MedTypeOrLangChanged(True)
        ShowSummaryInStatus()

        ' Common collections are reloaded only when they were changed, but the user's collections
        ' always are.
        If mOpt.ChangesCommonMedColls Then gInstallInfo.LoadMediaColls()
        gInstallInfo.LoadMediaCollsUser(gUser)
        If gfrmFrame IsNot Nothing Then
            gfrmFrame.RefreshFileDir(False)
        End If

        Call MousePointerDefault()
    End Sub

    Private Sub ShowSummaryInStatus()
        If gAccess.Tools Then
            'Logging
            lblStatus.Text = Tx("~1 / ~2", mVFList.Summary, mMediaCollList.Summary)
        Else
            ' Without Tools access the status line stays empty.
            lblStatus.Text = ""
        End If
    End Sub

    Private Sub cmdPrefs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrefs.Click
        ' Both No and Cancel leave the settings unchanged.
        If MsgBoxNormal(Ty("Möchten Sie alle Einstellungen in diesem Menü auf die Voreinstellungen zurücksetzen?§07395§"), MsgBoxStyle.YesNoCancel, Ty("Voreinstellungen§07396§")) <> MsgBoxResult.Yes Then Exit Sub
        gWinOpt.SetPrefsMediaCompose()
        'Update controls
        gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub RefreshDestFileBase(Optional ByVal vLstSourceVFItemCheckArgs As ItemCheckEventArgs = Nothing)
        Dim I As Integer
        Dim strSuffix As String

        ' Without a media type and a language there is no name to suggest, and the existing errors
        ' stay as they are.
        If (CurMedType = genuMT.Unknown) Or (CurISOLang Is Nothing) Then Exit Sub

        errError.SetError(cboLang, "")
        errError.SetError(lstSourceVF, "")

        'Keep existing suffix
        If (Not String.IsNullOrEmpty(mstrDestFileBase)) _
            AndAlso StrBeginsWith(txtDestFileNew.Text, mstrDestFileBase, True) _
            AndAlso Len(txtDestFileNew.Text) > Len(mstrDestFileBase) _
            Then
            ' The user's suffix survives a change of language or media type. For example, with a
            ' base of 5 characters and a text of 10, Mid from position 6 keeps the last 5
            ' characters.
            strSuffix = Mid(txtDestFileNew.Text, mstrDestFileBase.Length + 1)
        Else
            ' Without a recognisable user suffix, "Main" is appended.
            strSuffix = "Main"
        End If

        mstrDestFileBase = clsMediaCollInfo.SuggestNameUser(CurMedType, CurISOLang)

        txtDestFileNew.Text = mstrDestFileBase & strSuffix
        ' If there is nothing to append to, the option falls back to a new file.
        If cboDestFileAppend.Items.Count = 0 And BlnOfOpt(optDestFileAppend) Then
            SetOpt(optDestFileNew, True)
        ElseIf cboDestFileAppend.Items.Count > 0 And BlnOfOpt(optDestFileNew) Then
            For I = 0 To cboDestFileAppend.Items.Count - 1
                With CType(cboDestFileAppend.Items(I), clsMediaCollInfo)
                    ' If the suggested new name matches an existing collection at the same
                    ' location (compared in upper case), that collection is selected for appending
                    ' instead.
                    If .meintLocation = CurDestFileNewLocation() AndAlso UCase(.mstrFileBase) = UCase(txtDestFileNew.Text) Then
                        SetCbo(cboDestFileAppend, I)
                        SetOpt(optDestFileAppend, True)
                        Exit For
                    End If
                End With
            Next I
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is Personal and index 1 is Common. No selection or any other index also gives
    ''' Personal.
    ''' </summary>
    Friend Function CurDestFileNewLocation() As clsFile.menuLocation
        Select Case cboDestFileNewLocation.SelectedIndex
        Case 0
            Return clsFile.menuLocation.Personal
        Case 1
            Return clsFile.menuLocation.Common
        Case Else
            Return clsFile.menuLocation.Personal
        End Select
    End Function

    Friend Sub RefreshDestFileBaseTools(Optional ByVal vLstSourceVFItemCheckArgs As ItemCheckEventArgs = Nothing)
        'Logging
        'Show the automatically generated name of the files to be created for tools (for display and for work).
        'These names are only used for "Lernhilfen" (Tools) like voclists, bible verses for flash cards and logging.

        If Not clsMediaComposeOpt.SourceIsDatabase(CurSource) Then
            'don't need a destination file name
            Exit Sub
        End If

        errError.SetError(cboLang, "")
        If CurISOLang Is Nothing Then
            errError.SetError(cboLang, Ty("Bitte wählen Sie eine Sprache aus!§07397§"))
            Exit Sub
        End If

        Dim blnIsValid As Boolean = True

        Dim blnSplitTSent As Boolean

        'Set version
        errError.SetError(cboVersion, "")
        Dim Version As genuVersion
        Select Case cboVersion.SelectedIndex
        Case -1  'mixed versions
            'no action
        Case 0 'Note: There is no firm version number
            ' Only index 0 is a known version, and it maps to V3. With -1, Version keeps its
            ' default value.
            Version = CType(cboVersion.SelectedIndex + genuVersion.V3, genuVersion)
        Case Else
            blnIsValid = False
            errError.SetError(cboVersion, Ty("Unbekannte Versionsnummer!§07398§"))
            UnexpectedCase()
        End Select

        'Product type
        Dim ProductType As clsMediaCollInfo.menuSource = clsMediaCollInfo.menuSource.Unknown

        errError.SetError(cboProductType, "")
        Select Case cboProductType.SelectedIndex
        Case -1
            'no action
        Case 0
            ProductType = clsMediaCollInfo.menuSource.Full
        Case 1
            ProductType = clsMediaCollInfo.menuSource.Demo
        Case 2
            ProductType = clsMediaCollInfo.menuSource.Test
        Case 3
            ProductType = clsMediaCollInfo.menuSource.File
        Case 4
            ProductType = clsMediaCollInfo.menuSource.User
        Case 5
            ProductType = clsMediaCollInfo.menuSource.Common
        Case Else
            blnIsValid = False
            errError.SetError(cboProductType, Ty("Unbekannte Produktart!§07399§"))
            UnexpectedCase()
        End Select

        'Product
        Dim Product As clsInstallInfo.menuProduct = clsInstallInfo.menuProduct.None
        Dim Add As String = ""
        errError.SetError(cboProduct, "")
        Select Case cboProduct.SelectedIndex
        Case -1
            ' SelectedIndex -1 means the product was typed in. A non-empty entry gets a leading
            ' "-", e.g. "Abc" becomes "-Abc", before NoMediaCollSep is applied.
            Add = cboProduct.Text
            If Not String.IsNullOrEmpty(Add) AndAlso Not StrBeginsWith(Add, "-", True) Then
                Add = "-" & Add
            End If
            Add = clsMediaCollInfo.NoMediaCollSep(Add)

        Case 0
            Product = clsInstallInfo.menuProduct.VocBu
        Case 1
            Product = clsInstallInfo.menuProduct.VocEn
        Case 2
            Product = clsInstallInfo.menuProduct.VocFr
        Case 3
            Product = clsInstallInfo.menuProduct.VocIt
        Case 4
            Product = clsInstallInfo.menuProduct.VocSp
        Case 5
            Product = clsInstallInfo.menuProduct.VocLa_WELRONOR
        Case 6
            Product = clsInstallInfo.menuProduct.VocTh
        Case 7
            Product = clsInstallInfo.menuProduct.VocMultiple
        Case Else
            blnIsValid = False
            errError.SetError(cboProduct, Ty("Unbekanntes Produkt!§07400§"))
            UnexpectedCase()
        End Select

        Select Case ProductType
        Case clsMediaCollInfo.menuSource.Common, clsMediaCollInfo.menuSource.Web_OLD, clsMediaCollInfo.menuSource.File _
             , clsMediaCollInfo.menuSource.User, clsMediaCollInfo.menuSource.Tools
            'keine Produktbezeichnung verwenden
            Product = clsInstallInfo.menuProduct.None : Add = ""
            lblProduct.Visible = False : cboProduct.Visible = False
        Case clsMediaCollInfo.menuSource.Demo, clsMediaCollInfo.menuSource.Test, clsMediaCollInfo.menuSource.Full
            ' Full, Demo and Test names need either a listed product or a typed one.
            If (Product = clsInstallInfo.menuProduct.None) And String.IsNullOrEmpty(Add) Then
                blnIsValid = False
            End If
            lblProduct.Visible = True : cboProduct.Visible = True
        Case clsMediaCollInfo.menuSource.Unknown
            'Keine Angaben
            'Do nothing
        Case Else
            UnexpectedCase()
            blnIsValid = False
        End Select

        errError.SetError(lstSourceVF, "")
        errError.SetError(cboFilter, "")

        If (ProductType = clsMediaCollInfo.menuSource.File) Or (ProductType = clsMediaCollInfo.menuSource.Web_OLD) Then
            'If a file is added to the existing media collection, both TWord and TSent files need to overwrite the
            'same Media Collection. We suggest the name of this Media Collection which might not exist. Then the
            'Media Collection will be generated with the TWord and then with the TSent file.
            Dim strTVFFolder As String = ""
            Dim strTVFFile As String = ""
            Dim strMsg As String
            ' Collections of product type File or Web_OLD need exactly one checked V+ file, and
            ' the filter must be VF. Otherwise the name is marked invalid and the error is shown
            ' at whichever control the user must change.
            If (CurFilter <> menuFilter.VF) Or (LstCheckedCount(lstSourceVF, vLstSourceVFItemCheckArgs) <> 1) Then
                strMsg = Ty("Media-Sammlungen für das Download-Angebot können nur für einzelne V+dateien erstellt werden!§07401§")
                blnIsValid = False
                If CurFilter = menuFilter.VF Then
                    errError.SetError(lstSourceVF, strMsg)
                Else
                    errError.SetError(cboFilter, strMsg)
                End If
            Else
                For I As Integer = 0 To lstSourceVF.Items.Count - 1
                    Dim blnSet As Boolean
                    ' The clicked item still reports its old state, so its pending NewValue is
                    ' used instead of GetItemChecked.
                    If vLstSourceVFItemCheckArgs IsNot Nothing AndAlso I = vLstSourceVFItemCheckArgs.Index Then
                        blnSet = (vLstSourceVFItemCheckArgs.NewValue = CheckState.Checked)
                    Else
                        blnSet = lstSourceVF.GetItemChecked(I)
                    End If
                    If blnSet Then
                        With CType(lstSourceVF.Items(I), clsVFListItem)
                            strTVFFolder = .mstrFolder
                            strTVFFile = NoSuffix(.mstrFile, gstrSUFFIX_VT(genuVersion.V5), False)
                        End With
                        Exit For
                    End If
                Next I
            End If

            blnSplitTSent = False

            If String.IsNullOrEmpty(Add) Then
                mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Product, ProductType _
                    , strTVFFolder, strTVFFile)
            Else
                mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Add, ProductType _
                    , strTVFFolder, strTVFFile)
            End If
            ' Both TWord and TSent write to this one collection, the first run creating it and the
            ' second adding to it.
            mstrDestFileToolsTSent = mstrDestFileToolsTWord
        Else
            If String.IsNullOrEmpty(Add) Then

                ' AllCorrections never splits TWord and TSent, even when the check box is set.
                blnSplitTSent = BlnOfChk(chkSeparateTWordAndTSent) And (CurFilter <> menuFilter.AllCorrections)

                ' AllTWords and AllTSents always get two separate names, even without the check
                ' box.
                If blnSplitTSent Or (CurFilter = menuFilter.AllTWords) _
                        Or (CurFilter = menuFilter.AllTSents) _
                        Then
                    mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Product, ProductType, "", "" _
                        , True, False, False)
                    mstrDestFileToolsTSent = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Product, ProductType, "", "" _
                        , False, True, False)
                Else
                    mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Product, ProductType, "", "" _
                        , True, True, (CurFilter = menuFilter.AllCorrections))
                    mstrDestFileToolsTSent = mstrDestFileToolsTWord
                End If

            Else

                blnSplitTSent = BlnOfChk(chkSeparateTWordAndTSent) And (CurFilter <> menuFilter.AllCorrections)

                If blnSplitTSent Then
                    mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Add, ProductType, "", "" _
                        , True, False, False)
                    mstrDestFileToolsTSent = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Add, ProductType, "", "" _
                        , False, True, False)
                Else
                    mstrDestFileToolsTWord = clsMediaCollInfo.SuggestName(CurMedType, CurISOLang, Version, Add, ProductType, "", "" _
                        , True, True, (CurFilter = menuFilter.AllCorrections))
                    mstrDestFileToolsTSent = mstrDestFileToolsTWord
                End If
            End If
        End If

        ' When the two names differ, only the one matching the filter is shown, or both separated
        ' by " / ".
        If mstrDestFileToolsTWord = mstrDestFileToolsTSent Then
            'Show file name
            txtDestFileTools.Text = mstrDestFileToolsTWord
        ElseIf CurFilter = menuFilter.AllTWords Then
            txtDestFileTools.Text = mstrDestFileToolsTWord
        ElseIf CurFilter = menuFilter.AllTSents Then
            txtDestFileTools.Text = mstrDestFileToolsTSent
        Else
            txtDestFileTools.Text = mstrDestFileToolsTWord & " / " & mstrDestFileToolsTSent
        End If
        ToolTip1.SetToolTip(txtDestFileTools, txtDestFileTools.Text)
        ' cmdStart_Click reads this flag only for database sources. This method exits before this
        ' point for other sources, so the flag is not updated then.
        mblnDestFileIsValid = blnIsValid

        ' An invalid name stays visible but is drawn in the TextWrong colour.
        Dim colValue As Color = IIfCol(blnIsValid, gColors(clsColors.menuType.SystemWindowText), gColors(clsColors.menuType.TextWrong))
        txtDestFileTools.ForeColor = colValue
    End Sub

    Private Sub cmdAllSourceMedColl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllSourceMedColl.Click
        LstCheck(lstSourceMedColl, True)
    End Sub

    Private Sub cmdNoneSourceMedColl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoneSourceMedColl.Click
        LstCheck(lstSourceMedColl, False)
    End Sub

    Private Sub ShowRefItems()
        Try
            ' The row count must equal mintNRefItem. Rows are fetched on demand through
            ' RetrieveVirtualItem.
            lvwRefTable.VirtualListSize = mintNRefItem ' This is the definitive way to set the number of items in a virtual mode listview
            lvwRefTable.Scrollable = False  ' Imperative for the virtual mode scrollbar to be opened
            lvwRefTable.Scrollable = True
            lvwRefTable.Refresh()
        Catch ex As Exception
            ' If setting the size fails, the list shows no rows, but mintNRefItem and the data
            ' stay unchanged.
            lvwRefTable.VirtualListSize = 0
        End Try
        ' A separate text is used for the singular.
        If mintNRefItem = 1 Then
            lblRefTable.Text = Ty("Zuordnungstabelle (Text -> Dateiname): 1 Eintrag§07834§")
        Else
            lblRefTable.Text = Tx(Ty("Zuordnungstabelle (Text -> Dateiname): ~1 Einträge§07835§"), CultStr(mintNRefItem))
        End If

        ShowControls()
    End Sub

    Private Sub lvwRefTable_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lvwRefTable.ColumnClick
        MousePointerHourglass()
        If e.Column = 0 Then
            ' Sorting covers only slots 1 to mintNRefItem, so unused trailing slots and slot 0 are
            ' never touched.
            Call clsSort(Of clsComposeRefItem).Sort(mRefItem, 1, mintNRefItem, New clsCompareByKey(CurISOLang))
        Else
            Call clsSort(Of clsComposeRefItem).Sort(mRefItem, 1, mintNRefItem, New clsCompareByFolderFile(CompareMethod.Binary))
        End If
        MousePointerDefault()
        ' Items are fetched on demand, so a redraw is enough to show the new order.
        lvwRefTable.Invalidate()
    End Sub

    Private Sub lvwRefTable_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles lvwRefTable.DrawColumnHeader
        'By-Default Drawing
        'Drawing of a sort-arrow would be implemented here, as soon as we would get the column which was
        'clicked (ColumnClick and/or Scroll Event)
        e.DrawDefault = True
    End Sub

    Private Sub lvwRefTable_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lvwRefTable.RetrieveVirtualItem
        'Get the data to display

        If e.ItemIndex >= 0 And e.ItemIndex < mintNRefItem Then
            ' The virtual ListView counts from 0 while mRefItem is filled from index 1, so row 0
            ' shows mRefItem(1).
            Dim LVI As ListViewItem = RefItem(e.ItemIndex + 1)
            If LVI Is Nothing Then
                ' A requested index must always get an item, so an empty row with two blank
                ' columns stands in for a missing entry.
                e.Item = New ListViewItem(New String() {"", ""})
            Else
                e.Item = LVI
            End If
        End If

    End Sub

    Private Sub lvwRefTable_Layout(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwRefTable.Layout
        'When reducing the size of the list, be sure, that list width is set correctly
        'when increasing the list width in code, the scrollbar width is not substracted otherwise
        'With the call to OnLayout, we know which scrollbar is visible.
        'AutoArrange automatically resizes the last column to fit the whole width of the listview
        'This doesn't change with changing column widths, but only with the width of the listview
        'Bug of .net or feature?

        If Not mblnInitializeDone Then Exit Sub  'Issues if this Sub is executed before the constructor has finished running
        ' Layout can fire before the columns have been added.
        If lvwRefTable.Columns.Count < 2 Then Exit Sub  'skip if columns do not exist yet
        Dim intWidth As Integer

        intWidth = lvwRefTable.ClientRectangle.Width - Pix(mintWIDTH_VSB_px)
        With lvwRefTable
            ' The width without the scrollbar is split evenly. For example, a client width of 424
            ' px minus 24 px leaves 400 px, giving 200 px per column, never less than 40 px
            ' (scaled by Pix).
            .Columns(0).Width = MaxInt(intWidth * msngWIDTH_COL_KEY, Pix(mintWIDTH_MIN_px))
            .Columns(1).Width = MaxInt(intWidth * msngWIDTH_COL_FILE, Pix(mintWIDTH_MIN_px))
        End With
    End Sub

    Private Function RefItem(ByVal vintIRefItem As Integer) As ListViewItem
        ' Out-of-range indices, including 0, give Nothing. RetrieveVirtualItem only asks within 1
        ' to mintNRefItem.
        If vintIRefItem <= 0 Or vintIRefItem > mintNRefItem Then Return Nothing
        If mRefItem(vintIRefItem) Is Nothing Then
            Return New ListViewItem(New String() {"", ""})
        Else
            Return mRefItem(vintIRefItem).ToListViewItem
        End If
    End Function

    Private Sub cmdRefTableClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefTableClear.Click
        ' An empty table needs no confirmation.
        If mintNRefItem = 0 Then Exit Sub
        If MsgBoxNormal(Tx(Ty("Sind Sie sicher, dass Sie alle ~1 Einträge der Zuordnungstabelle löschen möchten?§07836§"), CultStr(mintNRefItem)), MsgBoxStyle.YesNoCancel, Ty("Zuordnungstabelle löschen?§07837§")) <> MsgBoxResult.Yes Then Exit Sub

        mintNRefItem = 0
        ' Slot 0 is kept so that RefTableAdd can read Length and grow the array from there.
        ReDim mRefItem(0)
        ShowRefItems()
    End Sub

    Private Function RefTableAdd(ByVal vstrText As String) As Integer
        Dim I As Integer
        Dim LINE() As String
        Dim strLine() As String

        LINE = Split(vstrText, vbCrLf)
        If String.IsNullOrEmpty(vstrText) OrElse LINE Is Nothing OrElse LINE.Length = 0 Then Return -1

        RefTableAdd = 0
        For I = 0 To LINE.Length - 1
            ' Lines without a tab are skipped and fields after the second are ignored, so the
            ' result counts only usable lines. It is 0 when nothing matched and -1 only when Split
            ' returns no lines at all or the text is empty.
            strLine = Split(LINE(I), vbTab)
            If strLine IsNot Nothing AndAlso strLine.Length >= 2 Then
                mintNRefItem = mintNRefItem + 1
                ' mRefItem is used from index 1 upward and slot 0 is never filled. It must already
                ' be allocated, because its Length is read here. Each growth keeps at least one
                ' free slot: after ReDim mRefItem(0), entry 1 gives CInt(1.2) = 1 (upper bound 1),
                ' entry 2 gives CInt(2.4) = 2, and entry 10 gives upper bound 12.
                If mintNRefItem > mRefItem.Length - 1 Then
                    ReDim Preserve mRefItem(CInt(mintNRefItem * 1.2))
                    'Safe reallocation of memory
                End If
                mRefItem(mintNRefItem) = New clsComposeRefItem(Trim(strLine(0)), Trim(strLine(1)))
                RefTableAdd = RefTableAdd + 1
            End If
        Next I
    End Function

    Private Sub cmdRefTableAddClipboard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefTableAddClipboard.Click
        Dim intAdd As Integer

        MousePointerHourglass()
        intAdd = RefTableAdd(Clipboard.GetText())
        MousePointerDefault()
        Select Case intAdd
        Case -1
            MsgBoxWithProgramTitle(Ty("Die Zwischenablage ist leer! Bitte kopieren Sie zunächst eine Zuordnungstabelle (Format: Text<TAB>Dateiname<ENTER>) in die Zwischenablage!§07838§"), MsgBoxStyle.OkOnly)
        Case 0
            MsgBoxWithProgramTitle(Ty("Der Text in der Zwischenablage konnte nicht bearbeitet werden. Bitte kopieren Sie eine Zuordnungstabelle im Format Text<TAB>Dateiname<ENTER> in die Zwischenablage!§07839§"), MsgBoxStyle.OkOnly)
        Case 1
            MsgBoxWithProgramTitle(Ty("Die Zuordnungstabelle wurde um 1 Eintrag aus der Zwischenablage erweitert.§07840§"), MsgBoxStyle.OkOnly)
        Case Else
            MsgBoxWithProgramTitle(Tx(Ty("Die Zuordnungstabelle wurde um ~1 Einträge aus der Zwischenablage erweitert.§07841§"), CultStr(intAdd)), MsgBoxStyle.OkOnly)
        End Select
        ShowRefItems()
    End Sub

    Private Function MedPathIsValid(ByVal vblnShowMessage As Boolean) As Boolean
        ' An empty path and a folder that does not exist are both rejected.
        If String.IsNullOrEmpty(txtMedPath.Text) OrElse Not PathExists(txtMedPath.Text) Then
            If vblnShowMessage Then MsgBoxWithProgramTitle(Ty("Bitte stellen Sie zunächst einen gültigen Quellordner ein, in dem sich die Quell-Media-Dateien befinden!§07842§"), MsgBoxStyle.OkOnly)
            Return False
        End If
        Return True
    End Function

End Class
