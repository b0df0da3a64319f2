' Keeps the media-edit form's key list and entry panel in step with the loaded items.
' RefreshDisplay copies the items that pass the status and bookmark filters into the 1-based
' mDisplayItem, sorts them by the three sort combos and sets the virtual list size; each row is
' then built on request from that array. Selecting one row loads it into the entry controls and
' may play its media. Edits there write straight to the item's key reference, mark the item and
' its collection changed, redraw the row and recount. Selecting several rows shows the selection
' panel, whose buttons act on every selected row.
Imports Vokabeltrainer.clsMonoProblem

Partial Friend Class frmMediaEdit
    Inherits System.Windows.Forms.Form
#Region "Display"
    ''' <summary>
    ''' Rebuilds the view from scratch. The current entry and the cached media are cleared first,
    ''' because after refiltering and resorting a selected row index no longer points at the same
    ''' item.
    ''' </summary>
    Private Sub RefreshDisplay()
        Dim intCArr(3) As Integer
        Dim blnInclude As Boolean
        Dim intFilterStatus As Integer
        Dim intFilterBookmark As Integer
        Dim i As Integer
        Dim intNItemShow As Integer
        Dim blnAny As Boolean

        With lvwKey
            ' The list is emptied before mDisplayItem is rebuilt. The row count is restored only
            ' at the end, once mintNDisplayItem holds the new number of filtered items.
            .VirtualListSize = 0
            .Scrollable = False
            .Scrollable = True
            .Refresh()
        End With

        ClearCurEntry()
        ClearCurFile()
        ' mintNDisplayItem stays 0 while the array is refilled, so any row requested in between
        ' gets blank strings from LvwKeyItemStringArray.
        mintNDisplayItem = 0
        EnableCurEntry(False)

        ' The media-collection chooser is shown only when at least one collection is loaded;
        ' otherwise only the not-found label appears.
        blnAny = (mintNMediaColl > 0)
        SetCtrVisible(lblMediaColls, blnAny)
        SetCtrVisible(lstMediaColls, blnAny)
        SetCtrVisible(cmdMediaCollAll, blnAny)
        SetCtrVisible(cmdMediaCollNone, blnAny)
        SetCtrVisible(lblNoMedCollsFound, Not blnAny)


        ' With no items, the list, stats and tab are hidden along with every media viewer, and the
        ' method stops at the next check, leaving an empty list.
        blnAny = (mintNItem > 0)
        SetCtrVisible(pnlStats, blnAny)
        SetCtrVisible(cmdListToClipboard, blnAny)
        SetCtrVisible(lblLvwTitle, blnAny)
        SetCtrVisible(lvwKey, blnAny)
        SetCtrVisible(tabMediaEdit, blnAny)
        If Not blnAny Then
            SetCtrVisible(pnlEntry, False)
            SetCtrVisible(picMTPic, False)
            SetCtrVisible(picMTVid, False)
            SetCtrVisible(rtfMTTxt, False)
            SetCtrVisible(txtMTPho, False)
        End If

        If mintNItem = 0 Then Exit Sub

        ' The combo indices are the filter codes tested below. Status: 0 all, 1 neither checked
        ' nor deleted, 2 checked and not deleted, 3 deleted. Bookmark: 0 all, 1 bookmarked, 2 not
        ' bookmarked.
        intFilterStatus = cboFilterStatus.SelectedIndex
        intFilterBookmark = cboFilterBookmark.SelectedIndex
        ' intCArr is indexed 1..3 to match cboSort(1..3), and element 0 is unused; the three sort
        ' keys reach the comparer in this order.
        For i = 1 To 3
            intCArr(i) = cboSort(i).SelectedIndex
        Next i

        ' Items are copied by reference into mDisplayItem starting at index 1, so list edits
        ' change the underlying item. Example: with 5 items of which only items 2 and 4 pass,
        ' mDisplayItem(1) is mItem(2), mDisplayItem(2) is mItem(4), and intNItemShow ends at 2.
        For i = 1 To mintNItem
            With mItem(i).mKeyRef
                blnInclude = True
                Select Case intFilterStatus
                    Case 0      'ohne Einschraenkung
                    Case 1
                        blnInclude = Not .Checked And Not .Deleted
                    Case 2
                        blnInclude = .Checked And Not .Deleted
                    Case 3
                        blnInclude = .Deleted
                    Case Else
                        UnexpectedCase("")
                End Select
                If Not blnInclude Then Continue For
                ' Reset so that the bookmark filter is judged on its own, after the status filter
                ' has already passed.
                blnInclude = True
                Select Case intFilterBookmark
                    Case 0      'ohne Einschraenkung
                    Case 1
                        blnInclude = .Bookmark
                    Case 2
                        blnInclude = Not .Bookmark
                    Case Else
                        UnexpectedCase("")
                End Select
                If Not blnInclude Then Continue For

                intNItemShow += 1
                mDisplayItem(intNItemShow) = mItem(i)
            End With    'Vokabel
        Next i

        ' The compare info is built once for the current language and reused by later refreshes.
        If mCompareInfo Is Nothing Then mCompareInfo = New clsCompareInfo(CurISOLang)
        ' Sorts only the filled range 1..intNItemShow in place, ordered by the comparer built from
        ' the three sort-combo choices.
        clsSort(Of clsMediaEditItem).Sort(mDisplayItem, 1, intNItemShow, New clsCompareByCboSort(mCompareInfo, intCArr), Nothing, 0, 100)
        mintNDisplayItem = intNItemShow

        ' The list view now asks for rows 0..mintNDisplayItem-1, which LvwKeyItemStringArray maps
        ' to mDisplayItem(index+1).
        lvwKey.VirtualListSize = mintNDisplayItem
        lvwKey.Refresh()

        RefreshStat()
    End Sub

    ''' <summary>
    ''' Counts over all loaded items, not only the filtered ones. Each item falls into exactly one
    ''' of new, checked or deleted, with deleted taking precedence over checked. Bookmarks are
    ''' counted separately. Example: 10 items, 2 deleted (one of them also checked) and 3 more
    ''' checked give new 5, checked 3, deleted 2.
    ''' </summary>
    Private Sub RefreshStat()
        Dim i As Integer
        Dim intNNew As Integer
        Dim intNChecked As Integer
        Dim intNDeleted As Integer
        Dim intNBookmark As Integer

        For i = 1 To mintNItem
            With mItem(i).mKeyRef
                If .Deleted Then
                    intNDeleted += 1
                ElseIf .Checked Then
                    intNChecked += 1
                Else
                    intNNew += 1
                End If
                If .Bookmark Then intNBookmark += 1
            End With    'Vokabel
        Next i

        lblStatAll.Text = CultStr(mintNItem, True)
        lblStatNew.Text = CultStr(intNNew, True)
        lblStatChecked.Text = CultStr(intNChecked, True)
        lblStatDeleted.Text = CultStr(intNDeleted, True)
        lblStatBookmark.Text = CultStr(intNBookmark, True)
        ' The no-bookmark figure is derived from the total; for example, 4 bookmarks among 10
        ' items shows 6.
        lblStatNoBookmark.Text = CultStr(mintNItem - intNBookmark, True)
        ' mintNItemChanged is maintained by SetItemChanged and counts each item once.
        lblStatItemsChanged.Text = CultStr(mintNItemChanged, True)
    End Sub
#End Region

#Region "lvw"
    ''' <summary>
    ''' Keyboard shortcuts on the list. Delete toggles the deleted state through the delete button,
    ''' X flips the bookmark checkbox (whose change handler writes to the item), and Space or Left
    ''' plays the current media. Each acts only when its target control is usable.
    ''' </summary>
    Private Sub lvwKey_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwKey.KeyDown
        Select Case e.KeyCode
            Case Keys.Delete
                If IsClickable(cmdDelete) Then cmdDelete_Click(Nothing, Nothing)
            Case Keys.X
                If chkBookmark.Visible And chkBookmark.Enabled Then
                    SetChk(chkBookmark, Not BlnOfChk(chkBookmark))
                End If
            Case Keys.Space, Keys.Left
                If IsClickable(cmdPlay) Then cmdPlay_Click(Nothing, Nothing)
        End Select
    End Sub

    Private Sub MoveToNextClickItem(Optional ByVal vblnAscending As Boolean = False)
    End Sub

    Private Sub lvwKey_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles lvwKey.KeyPress
    End Sub

    Private Sub lvwKey_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwKey.Layout
        'Das <LayOut>-Ereignis wird immer ausgel?t, wenn die Breite der Listenansicht ge?dert wird (weil das
        'z.B. bei Anzeige bzw. Ausblendung einer/von Bildlaufleiste(n) n?ig wird ).
        If lvwKey.Columns.Count < 4 Then Exit Sub

        ' Column 0 takes whatever width is left. For example, a client width of 600 with 30 and 20
        ' px for the bookmark and blank widths leaves 600 - 160 - 50 = 390; never below 0 (see New).
        lvwKey.Columns(0).Width = MaxInt(lvwKey.ClientRectangle.Width - mintCOL_WIDTH_DATE_PX - mintCOL_WIDTH_STATUS_PX - mintCOL_WIDTH_BOOKMARK_PX - mintCOL_WIDTH_BLANK_PX, 0)
        ' Columns 1 to 3 keep fixed widths, so only the key column stretches or shrinks with the
        ' control.
        lvwKey.Columns(1).Width = mintCOL_WIDTH_DATE_PX
        lvwKey.Columns(2).Width = mintCOL_WIDTH_STATUS_PX
        lvwKey.Columns(3).Width = mintCOL_WIDTH_BOOKMARK_PX
    End Sub

    ''' <summary>
    ''' In virtual mode the list holds no items of its own; each row is built on request from the
    ''' display array.
    ''' </summary>
    Private Sub lvwKey_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lvwKey.RetrieveVirtualItem
        e.Item = New System.Windows.Forms.ListViewItem(LvwKeyItemStringArray(e.ItemIndex))
    End Sub

    ''' <summary>
    ''' Returns the four cell texts (key, date, status, bookmark mark) for zero-based row
    ''' vintItemIndex, read from mDisplayItem(vintItemIndex+1). The clipboard export uses it too, so
    ''' the copied text matches the visible columns.
    ''' </summary>
    Private Function LvwKeyItemStringArray(ByVal vintItemIndex As Integer) As String()
        Dim strKey As String
        Dim strDate As String
        Dim strStatus As String
        Dim strBM As String

        Dim MediaEditItem As clsMediaEditItem
        Dim MediaCollKeyRef As clsMediaCollKeyRef
        ' A row beyond the current display count, such as one requested while RefreshDisplay has
        ' reset the count to 0, yields four empty strings instead of reading stale array entries.
        If vintItemIndex + 1 > mintNDisplayItem Then
            strKey = ""
            strDate = ""
            strStatus = ""
            strBM = ""
        Else
            MediaEditItem = mDisplayItem(vintItemIndex + 1)
            MediaCollKeyRef = MediaEditItem.mKeyRef

            strKey = MediaCollKeyRef.mstrKey
            ' The change date is stored as a DateTime binary Int64 and converted back with
            ' Date.FromBinary.
            strDate = CultStr(Date.FromBinary(MediaCollKeyRef.mlngKeyChangedDate), False)
            ' Status precedence matches RefreshStat: deleted beats checked, and anything else is
            ' shown as cut.
            If MediaCollKeyRef.Deleted Then
                strStatus = mstrSTATUS_DELETED
            ElseIf MediaCollKeyRef.Checked Then
                strStatus = mstrSTATUS_CORRECTED
            Else
                strStatus = mstrSTATUS_CUT
            End If
            strBM = IIfStr(MediaCollKeyRef.Bookmark, "x", " ")
        End If
        Return New String() {strKey, strDate, strStatus, strBM}
    End Function

    Private Sub lvwKey_VirtualItemsSelectionRangeChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewVirtualItemsSelectionRangeChangedEventArgs) Handles lvwKey.VirtualItemsSelectionRangeChanged
        ' Only multi-row selections are forwarded here, so the selection panel and its count
        ' follow range selections; single selections arrive through SelectedIndexChanged directly.
        If lvwKey.SelectedIndices IsNot Nothing AndAlso lvwKey.SelectedIndices.Count > 1 Then
            lvwKey_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    Private Sub lvwKey_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lvwKey.ItemSelectionChanged
        If lvwKey.SelectedIndices IsNot Nothing AndAlso lvwKey.SelectedIndices.Count > 1 Then
            lvwKey_SelectedIndexChanged(sender, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' CurItem returns an item only when exactly one row is selected. Otherwise the entry is
    ''' cleared, and for two or more rows the selection panel replaces the entry panel and shows the
    ''' count.
    ''' </summary>
    Private Sub lvwKey_SelectedIndexChanged(ByVal sender As Object, ByVal EventArgs As System.EventArgs) Handles lvwKey.SelectedIndexChanged
        Dim objCurItem As clsMediaEditItem = CurItem()
        Dim mediaCollKeyRef As clsMediaCollKeyRef
        Dim mediaCollMedRef As clsMediaCollMedRef
        Dim strFormat As String
        If objCurItem Is Nothing Then
            ClearCurEntry()

            If lvwKey.SelectedIndices IsNot Nothing Then
                If lvwKey.SelectedIndices.Count = 0 Then
                    'Es ist keine Programm-initiierte Situation (sondern nur versehentliches Draufcklicken)
                    Exit Sub
                ElseIf lvwKey.SelectedIndices.Count = 1 Then
                    'Das sollte eigentlich nicht mehr vorkommen
                    SetCtrVisible(pnlSelection, False)
                Else
                    SetCtrVisible(pnlSelection, True)
                    SetCtrVisible(pnlEntry, False)
                    lblSelectionTitle.Text = Tx(Ty("~1 Einträge markiert§07878§"), CultStr(lvwKey.SelectedIndices.Count, True))
                End If
            End If
        Else
            ' The media reference is looked up by the key's media ID in the item's own collection.
            ' The format text stays empty when no reference is found.
            mediaCollMedRef = Nothing
            mediaCollKeyRef = objCurItem.mKeyRef
            If mediaCollKeyRef IsNot Nothing Then
                mediaCollMedRef = objCurItem.mMediaColl.MedRef(mediaCollKeyRef.mintMedID)
            End If

            strFormat = ""
            If Not (mediaCollMedRef Is Nothing) Then
                ' The format text is the collection's format name, then ", ", then the file length
                ' formatted by CultFileLength.
                strFormat = objCurItem.mMediaColl.Format(mediaCollMedRef.mshoFormatID) & ", " & CultFileLength(mediaCollMedRef.mintLength)
            End If

            ' mblnChangingItemInfo makes the TextChanged and CheckedChanged handlers return early
            ' while the controls are filled. Loading an entry therefore neither counts as an edit
            ' nor changes the key's date.
            mblnChangingItemInfo = True
            ShowCmdDeleted(objCurItem)
            txtKey.Text = mediaCollKeyRef.mstrKey
            ' The collection label shows the index file name without its path and without the V5
            ' index suffix.
            lblCurMediaColl.Text = NoSuffix(FileOf(objCurItem.mMediaColl.IndexPathFile), gstrSUFFIX_MI(genuVersion.V5), False)
            lblCurDate.Text = CultStr(Date.FromBinary(mediaCollKeyRef.mlngKeyChangedDate), True)
            lblFormat.Text = strFormat
            SetChk(chkChecked, mediaCollKeyRef.Checked)
            SetChk(chkBookmark, mediaCollKeyRef.Bookmark)
            mblnChangingItemInfo = False

            ' ClearCurFile empties mstrCurPFOrPhon, so the following PlayOrShowCurFile fetches the
            ' new item's media instead of reusing the previous one.
            ClearCurFile()

            If BlnOfChk(chkAutoPlay) Then
                PlayOrShowCurFile()
                ' Auto-check runs after the guard flag is reset, so setting chkChecked here
                ' triggers chkChecked_CheckedChanged and records the item as checked and changed.
                If BlnOfChk(chkAutoCheck) And Not objCurItem.mKeyRef.Checked Then
                    SetChk(chkChecked, True)
                End If
            End If
            EnableCurEntry(True)
        End If
    End Sub

    ''' <summary>
    ''' The delete button's caption switches to restore for items already marked deleted, matching
    ''' the toggle in cmdDelete_Click.
    ''' </summary>
    Private Sub ShowCmdDeleted(ByVal vItem As clsMediaEditItem)
        If vItem.mKeyRef.Deleted Then
            cmdDelete.Text = Ty("&Wiederherstellen§06190§")
        Else
            cmdDelete.Text = Ty("L&öschen§06191§")
        End If
    End Sub

    ''' <summary>
    ''' Resets the entry controls under the guard flag, so no change handler writes to an item.
    ''' </summary>
    Private Sub ClearCurEntry()
        cmdDelete.Text = Ty("L&öschen§06192§")

        mblnChangingItemInfo = True
        txtKey.Text = ""
        SetChk(chkChecked, False)
        SetChk(chkBookmark, False)
        mblnChangingItemInfo = False
    End Sub

    ''' <summary>
    ''' The entry panel is shown whenever the list has rows, even when vblnEnabled is False. The
    ''' selection panel is always hidden here; only SelectedIndexChanged shows it again, for
    ''' multi-row selections.
    ''' </summary>
    Private Sub EnableCurEntry(ByVal vblnEnabled As Boolean)
        'pnlEntry ist die Umrahmung f? alle Elemente ltlich der ListView
        SetCtrVisible(pnlEntry, lvwKey.VirtualListSize > 0)
        SetCtrVisible(pnlSelection, False)
        cmdPlay.Enabled = vblnEnabled
        cmdDelete.Enabled = vblnEnabled
        txtKey.Enabled = vblnEnabled
        chkChecked.Enabled = vblnEnabled
        chkBookmark.Enabled = vblnEnabled
    End Sub

    Private Sub cboSORT_SelectedIndexChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles _
                    cboSort_1.SelectedIndexChanged, _
                    cboSort_2.SelectedIndexChanged, _
                    cboSort_3.SelectedIndexChanged
        ' Changes are ignored until initialisation is done and while mblnChangingCbo is set, so
        ' filling the combos in code does not trigger repeated rebuilds.
        If Not mblnInitializeDone Or mblnChangingCbo Then Exit Sub
        RefreshDisplay()
    End Sub

    Private Sub cboFilterStatus_SelectedIndexChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cboFilterStatus.SelectedIndexChanged
        If Not mblnInitializeDone Or mblnChangingCbo Then Exit Sub
        RefreshDisplay()
    End Sub

    Private Sub cboFilterBookmark_SelectedIndexChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cboFilterBookmark.SelectedIndexChanged
        If Not mblnInitializeDone Or mblnChangingCbo Then Exit Sub
        RefreshDisplay()
    End Sub

    Private Sub cmdSortAndFilterAgain_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cmdSortAndFilterAgain.Click
        ' Lets the user reapply filter and sort after edits; an edited item keeps its row position
        ' and visibility until RefreshDisplay runs.
        RefreshDisplay()
    End Sub

    Private Sub lstMediaColls_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstMediaColls.ItemCheck
        If mblnChangingLst Or Not mblnAllowEvents Then Exit Sub
        ' e.NewValue is used because ItemCheck fires before the check state changes. RefreshItems
        ' receives the collection index and whether it is being switched on.
        RefreshItems(e.Index, e.NewValue = CheckState.Checked)
    End Sub
#End Region

#Region "Cur..."
    ''' <summary>
    ''' Maps the single selected zero-based row to mDisplayItem(row+1). It returns Nothing when no
    ''' row or several rows are selected, or when the row lies past the display count.
    ''' </summary>
    Private Function CurItem() As clsMediaEditItem
        Dim intItem As Integer

        'Wenn <SelectionMode> = MultiSimple oder MultiExtended dann ist der Code der ItemChanged()-Sub
        ' einzustellen, der bei mehreren markierten Eintr?en getriggert wird
        If lvwKey.SelectedIndices Is Nothing OrElse lvwKey.SelectedIndices.Count <> 1 Then Return Nothing
        intItem = lvwKey.SelectedIndices.Item(0) + 1

        If intItem > mintNDisplayItem Then
            Return Nothing
        Else
            Return mDisplayItem(intItem)
        End If
    End Function

    Private Sub cmdPlay_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cmdPlay.Click
        PlayOrShowCurFile()
    End Sub

    ''' <summary>
    ''' Media is resolved only when none is cached. A non-empty mstrCurPFOrPhon means the current
    ''' item's media was already fetched, so a repeated Play reuses it; for the Pho type the value
    ''' is passed to the IPA conversion as text rather than as a file.
    ''' </summary>
    Private Sub PlayOrShowCurFile()
        Dim blnTxt As Boolean
        Dim blnPho As Boolean
        Dim blnPic As Boolean
        Dim blnVid As Boolean
        Dim intHeight As Integer

        If String.IsNullOrEmpty(mstrCurPFOrPhon) Then
            ClearCurFile()

            Dim objCurItem As clsMediaEditItem = CurItem()
            If objCurItem Is Nothing Then Exit Sub

            Dim mediaCollMedRef As clsMediaCollMedRef
            mediaCollMedRef = objCurItem.mMediaColl.MedRef(objCurItem.mKeyRef.mintMedID)
            meintCurMT = mediaCollMedRef.meintMT
            mstrCurPFOrPhon = objCurItem.mMediaColl.GetMed(mediaCollMedRef, gUser.Path(clsFile.menuFolder.Data_Temp))
            ' The original value and an RMS of 1 are stored alongside, and ClearCurFile resets
            ' both together with the path.
            mstrCurPFOrPhonOriginal = mstrCurPFOrPhon
            mdblCurAudioRMS = 1
            mimgCurImage = Nothing
        End If

        ' The list is shortened so that its bottom sits 8 scaled pixels above the viewer in use.
        ' Audio, and video without a player, let it reach the bottom of picMTPic. Example: with
        ' lvwKey.Top at 40 and rtfMTTxt.Top at 300, text media gives a height of 300 - Pix(8) -
        ' 40.
        Select Case meintCurMT
            Case genuMT.Aud
                intHeight = picMTPic.Bottom
            Case genuMT.Pic
                intHeight = picMTPic.Top - Pix(8)
                blnPic = True
            Case genuMT.Vid
                intHeight = IIfInt(mVideo IsNot Nothing, picMTVid.Top - Pix(8), picMTPic.Bottom)
                blnVid = (mVideo IsNot Nothing)
            Case genuMT.Txt
                intHeight = rtfMTTxt.Top - Pix(8)
                blnTxt = True
            Case genuMT.Pho
                intHeight = txtMTPho.Top - Pix(8)
                blnPho = True
            Case Else
                UnexpectedCase("")
        End Select

        ' The height is assigned only when it differs from the current one.
        If lvwKey.Height <> intHeight - lvwKey.Top Then lvwKey.Height = intHeight - lvwKey.Top
        SetCtrVisible(picMTPic, blnPic)
        SetCtrVisible(picMTVid, blnVid)
        SetCtrVisible(rtfMTTxt, blnTxt)
        SetCtrVisible(txtMTPho, blnPho)

        Select Case meintCurMT
            Case genuMT.Aud
                clsMedia.PlayFile(mstrCurPFOrPhon, False, gOptionsOpt, -1, -1)
            Case genuMT.Pic
                ' An unreadable image leaves mimgCurImage as Nothing, and the paint handler then
                ' draws nothing.
                Try
                    mimgCurImage = System.Drawing.Image.FromFile(mstrCurPFOrPhon)
                Catch ex As Exception
                    mimgCurImage = Nothing
                End Try
                picMTPic.Invalidate()
            Case genuMT.Vid
                If mVideo IsNot Nothing Then
                    ' If starting playback throws, the player is stopped instead of the error
                    ' being raised.
                    Try
                        mVideo.PlayFile(mstrCurPFOrPhon, picMTVid, True, Nothing)
                    Catch ex As Exception
                        mVideo.StopPlayback()
                    End Try
                End If
            Case genuMT.Txt
                Try
                    ' A .txt file is loaded as plain text after the box is cleared, and a .rtf
                    ' file as rich text. Any other suffix is reported as unexpected and still
                    ' tried as rich text. Any load error leaves the box empty.
                    If FileHasSuffix(mstrCurPFOrPhon, ".txt") Then
                        RTF_Rtf_set(rtfMTTxt, "")
                        rtfMTTxt.LoadFile(mstrCurPFOrPhon, RichTextBoxStreamType.PlainText)
                    ElseIf FileHasSuffix(mstrCurPFOrPhon, ".rtf") Then
                        rtfMTTxt.LoadFile(mstrCurPFOrPhon, RichTextBoxStreamType.RichText)
                    Else
                        UnexpectedCase("")
                        rtfMTTxt.LoadFile(mstrCurPFOrPhon, RichTextBoxStreamType.RichText)
                    End If
                Catch ex As Exception
                    RTF_Rtf_set(rtfMTTxt, "")
                End Try
            Case genuMT.Pho
                ' mblnUseLSPhonetic chooses between the LS phonetic conversion and the plain IPA
                ' caption for the stored phonetic string.
                If mblnUseLSPhonetic Then
                    txtMTPho.Text = clsIPA.LSPhoneticOfIPA(mstrCurPFOrPhon, False, True)
                Else
                    txtMTPho.Text = clsIPA.CaptionOfIPA(mstrCurPFOrPhon)
                End If
            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    ''' <summary>
    ''' Forgets the cached media and empties every viewer. The image is disposed, which releases the
    ''' file that Image.FromFile keeps open.
    ''' </summary>
    Private Sub ClearCurFile()
        meintCurMT = genuMT.Unknown
        mstrCurPFOrPhon = ""
        mstrCurPFOrPhonOriginal = ""
        mdblCurAudioRMS = 1

        If mimgCurImage IsNot Nothing Then
            mimgCurImage.Dispose()
            mimgCurImage = Nothing
        End If
        picMTPic.Invalidate()

        If mVideo IsNot Nothing Then mVideo.StopPlayback()
        picMTVid.Invalidate()

        RTF_Rtf_set(rtfMTTxt, "")
        txtMTPho.Text = ""
    End Sub

    ''' <summary>
    ''' Toggles the deleted state. The row stays in the list, even under a filter that would now
    ''' exclude it, until the display is refreshed.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim objCurItem As clsMediaEditItem = CurItem()
        If objCurItem Is Nothing Then Exit Sub

        objCurItem.mKeyRef.Deleted = Not objCurItem.mKeyRef.Deleted
        ShowCmdDeleted(objCurItem)
        SetItemChanged(objCurItem)
        RedrawCurrentItem()
        RefreshStat()
    End Sub

    ''' <summary>
    ''' Redraws only the selected row, so the virtual list asks again for its cells with the new
    ''' values.
    ''' </summary>
    Private Sub RedrawCurrentItem()
        If lvwKey.SelectedIndices Is Nothing Or lvwKey.SelectedIndices.Count <> 1 Then Exit Sub
        lvwKey.RedrawItems(lvwKey.SelectedIndices(0), lvwKey.SelectedIndices(0), False)
    End Sub

    Private Sub chkChecked_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkChecked.CheckedChanged
        Dim objCurItem As clsMediaEditItem
        ' The edit is written only when it comes from the user or from auto-check, never while
        ' RefreshDisplay or selection code is filling the controls.
        If mblnChangingItemInfo Or Not mblnAllowEvents Then Exit Sub
        objCurItem = CurItem()
        If objCurItem Is Nothing Then Exit Sub

        objCurItem.mKeyRef.Checked = BlnOfChk(chkChecked)
        SetItemChanged(objCurItem)
        RedrawCurrentItem()
        RefreshStat()
    End Sub

    Private Sub chkBookmark_CheckedChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles chkBookmark.CheckedChanged
        Dim objCurItem As clsMediaEditItem
        If mblnChangingItemInfo Or Not mblnAllowEvents Then Exit Sub
        objCurItem = CurItem()
        If objCurItem Is Nothing Then Exit Sub

        objCurItem.mKeyRef.Bookmark = BlnOfChk(chkBookmark)
        SetItemChanged(objCurItem)
        RedrawCurrentItem()
        RefreshStat()
    End Sub

    Private Sub txtKey_Enter(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtKey.Enter
        TxtEnter(sender, eventArgs)
    End Sub

    ''' <summary>
    ''' Enter or Down moves one row forward, Up one row back, and PageDown or PageUp ten rows.
    ''' MoveItem clamps the target to the list, and focus returns to txtKey so keys can be edited in
    ''' sequence. Handled stops the text box's own handling of the key.
    ''' </summary>
    Private Sub txtKey_KeyDown(ByVal sender As Object, ByVal eArgs As System.Windows.Forms.KeyEventArgs) Handles txtKey.KeyDown
        Dim intIStep As Integer
        Select Case eArgs.KeyCode
            Case Keys.Enter, Keys.Down
                intIStep = 1
            Case Keys.Up
                intIStep = -1
            Case Keys.PageDown
                intIStep = 10
            Case Keys.PageUp
                intIStep = -10
        End Select
        If intIStep <> 0 And lvwKey.Items.Count > 0 Then
            If lvwKey.SelectedIndices Is Nothing OrElse lvwKey.SelectedIndices.Count <> 1 Then Exit Sub
            MoveItem(lvwKey.SelectedIndices.Item(0) + intIStep)
            SecureSetFocus(txtKey)
            TxtEnter(txtKey, Nothing)
            eArgs.Handled = True
        End If
    End Sub

    Private Sub txtKey_TextChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtKey.TextChanged
        Dim objCurItem As clsMediaEditItem
        ' Each keystroke writes the trimmed text to the key and stamps the change date with the
        ' current time. Blank or whitespace-only text is ignored, so a key is never emptied here.
        If mblnChangingItemInfo Or Not mblnAllowEvents Then Exit Sub
        objCurItem = CurItem()
        If objCurItem Is Nothing Then Exit Sub
        If String.IsNullOrEmpty(Trim(txtKey.Text)) Then Exit Sub

        objCurItem.mKeyRef.mstrKey = Trim(txtKey.Text)
        objCurItem.mKeyRef.mlngKeyChangedDate = Now.ToBinary()
        SetItemChanged(objCurItem)
        RedrawCurrentItem()
        RefreshStat()
    End Sub

    ''' <summary>
    ''' mintNItemChanged grows only on an item's first change, so repeated edits count once. The
    ''' owning collection is also flagged in mblnMediaCollChanged, found by object identity.
    ''' </summary>
    Private Sub SetItemChanged(ByVal vItem As clsMediaEditItem)
        Dim intMediaColl As Integer

        If vItem Is Nothing Then
            UnexpectedCase("")
        Else
            If vItem.mblnChanged Then
                'Dann wurde offensichtlich schon stichtig erfaßt
            Else
                vItem.mblnChanged = True
                mintNItemChanged += 1
            End If

            intMediaColl = IndexOfMediaColl(vItem.mMediaColl)
            If intMediaColl > 0 Then
                mblnMediaCollChanged(intMediaColl) = True
            Else
                UnexpectedCase("")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the 1-based index of the collection object, compared by reference, or -1 when it is
    ''' not among the loaded collections.
    ''' </summary>
    Private Function IndexOfMediaColl(ByVal vMediaColl As clsMediaColl) As Integer
        Dim intMediaColl As Integer

        IndexOfMediaColl = -1
        For intMediaColl = 1 To mintNMediaColl
            If mMediaColl(intMediaColl) Is vMediaColl Then
                IndexOfMediaColl = intMediaColl
                Exit Function
            End If
        Next intMediaColl
    End Function

    ''' <summary>
    ''' Scales the image to fit the picture box, keeps its aspect ratio and centres it. Example: a
    ''' 400×300 image in a 200×100 box gives ratio 0.75 and a full-width height of 150, which is
    ''' over 100. The width becomes 200/150*100 ≈ 133.3 and the height 100, with offsets ≈ 33.3 and
    ''' 0.
    ''' </summary>
    Private Sub picDisplay_Paint(ByVal sender As Object, ByVal eArgs As System.Windows.Forms.PaintEventArgs) Handles picMTPic.Paint
        If mimgCurImage Is Nothing Then Exit Sub

        Dim dwrThis As Single
        Dim dwrHInW As Single
        Dim dwrW As Single
        Dim dwrXAbstand As Single
        Dim dwrYAbstand As Single

        dwrHInW = CSng(mimgCurImage.Height / mimgCurImage.Width)
        dwrW = picMTPic.Width
        dwrThis = dwrW * dwrHInW

        If dwrThis > picMTPic.Height Then
            dwrW = dwrW / dwrThis * picMTPic.Height
            dwrThis = picMTPic.Height
        End If

        dwrXAbstand = (picMTPic.Width - dwrW) / 2
        dwrYAbstand = (picMTPic.Height - dwrThis) / 2

        eArgs.Graphics.DrawImage(mimgCurImage, dwrXAbstand, dwrYAbstand, dwrW, dwrThis)
    End Sub

    Private Sub Form_KeyDown(ByVal sender As Object, ByVal eArgs As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F2 selects the whole key text and focuses the box for quick overwriting.
        If eArgs.KeyCode = Keys.F2 Then
            txtKey.SelectionStart = 0
            txtKey.SelectionLength = Len(txtKey.Text)
            SecureSetFocus(txtKey)
        End If
    End Sub

    Private Sub txtSearch_Enter(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.Enter
        ' The selected row is remembered when search starts, so that Escape can return to it;
        ' nothing is stored unless exactly one row is selected.
        If lvwKey.SelectedIndices Is Nothing OrElse lvwKey.SelectedIndices.Count <> 1 Then Exit Sub
        mintLstItemAtTxtSearchEnter = lvwKey.SelectedIndices.Item(0)
        TxtEnter(txtSearch, eventArgs)
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal eArgs As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If eArgs.KeyCode = Keys.Escape Then
            ' Only a non-negative remembered row is restored.
            If mintLstItemAtTxtSearchEnter >= 0 Then
                MoveItem(mintLstItemAtTxtSearchEnter)
                SecureSetFocus(txtKey)
                TxtEnter(txtKey, Nothing)
                eArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deselects the current single selection, selects the clamped target and scrolls so the target
    ''' sits about five rows below the top. Example: with 50 rows and target 60, row 49 is selected
    ''' and becomes the top item.
    ''' </summary>
    Private Sub MoveItem(ByVal vintNewItem As Integer)
        If lvwKey.Items.Count = 0 Then Exit Sub
        If lvwKey.SelectedIndices IsNot Nothing AndAlso lvwKey.SelectedIndices.Count = 1 Then
            lvwKey.Items.Item(lvwKey.SelectedIndices.Item(0)).Selected = False
        End If

        lvwKey.Items.Item(MinMaxInt(vintNewItem, 0, lvwKey.Items.Count - 1)).Selected = True
        lvwKey.TopItem = lvwKey.Items.Item(MinMaxInt(vintNewItem - 5, 0, lvwKey.Items.Count - 1))
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles txtSearch.TextChanged
        Dim strSearch As String
        Dim intItem As Integer

        ' Jumps to the first row, in current display order, whose key begins with the search text.
        ' An empty search does nothing, and no match leaves the selection unchanged.
        If String.IsNullOrEmpty(txtSearch.Text) Then Exit Sub
        strSearch = txtSearch.Text
        For intItem = 1 To mintNDisplayItem
            If StrBeginsWith(mDisplayItem(intItem).mKeyRef.mstrKey, strSearch, True) Then
                MoveItem(intItem - 1)
                Exit Sub
            End If
        Next intItem
    End Sub

    ''' <summary>
    ''' Copies the rows exactly as currently filtered and sorted, one tab-separated line per row
    ''' with the same four columns as the list.
    ''' </summary>
    Private Sub cmdListToClipboard_Click(ByVal sender As Object, ByVal eventArgs As System.EventArgs) Handles cmdListToClipboard.Click
        Dim sbMain As New System.Text.StringBuilder
        Dim intItem As Integer

        MousePointerHourglass()
        For intItem = 1 To mintNDisplayItem
            sbMain.Append(String.Join(vbTab, LvwKeyItemStringArray(intItem - 1)))
            sbMain.Append(vbCrLf)
        Next intItem

        System.Windows.Forms.Clipboard.SetText(sbMain.ToString())

        MsgBoxWithProgramTitle(Ty("Die Liste der Media-Dateien wurde (mit aktuellem Filter und aktueller Sortierung) in die Zwischenablage kopiert und kann jetzt mit dem Menü 'Bearbeiten / Einfügen' in ein anderes Programm (z.B. Excel) eingefügt werden.§06193§"), MsgBoxStyle.OkOnly)
        MousePointerDefault()
    End Sub

#End Region

#Region "Selection..."
    Private Sub cmdSelectionSetNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectionSetNew.Click
        SelectionAction(menuSelectionAction.StatusNew)
    End Sub

    Private Sub cmdSelectionSetTested_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectionSetTested.Click
        SelectionAction(menuSelectionAction.StatusTested)
    End Sub

    Private Sub cmdSelectionSetDeleted_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectionSetDeleted.Click
        SelectionAction(menuSelectionAction.StatusDeleted)
    End Sub

    Private Sub cmdSelectionSetBookOn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectionSetBookOn.Click
        SelectionAction(menuSelectionAction.BookmarkOn)
    End Sub

    Private Sub cmdSelectionSetBookOff_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectionSetBookOff.Click
        SelectionAction(menuSelectionAction.BookmarkOff)
    End Sub

    Private Sub cmdSelectionReplace_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectionReplace.Click
        If lvwKey.SelectedIndices Is Nothing Then Exit Sub
        ' With an empty find text the confirmation speaks of replacing the whole text. Any answer
        ' other than Yes cancels.
        If String.IsNullOrEmpty(txtSelectionFind.Text) Then
            If MsgBoxNormal(Tx(Ty("Sind Sie sicher, dass in allen ~1 ausgewählten Einträgen der bisherige Text gelöscht und durch '~2' ersetzt werden soll?§07879§"), CultStr(lvwKey.SelectedIndices.Count, True), txtSelectionReplace.Text), MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, Ty("Ersetzung durchführen?§07880§")) <> MsgBoxResult.Yes Then Exit Sub
        Else
            If MsgBoxNormal(Tx(Ty("Sind Sie sicher, dass in allen ~1 ausgewählten Einträgen die Zeichenfolge '~2' durch '~3' ersetzt werden soll?§07881§"), CultStr(lvwKey.SelectedIndices.Count, True), txtSelectionFind.Text, txtSelectionReplace.Text), MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, Ty("Ersetzung durchführen?§07882§")) <> MsgBoxResult.Yes Then Exit Sub
        End If
        SelectionAction(menuSelectionAction.TextReplace, txtSelectionFind.Text, txtSelectionReplace.Text)
    End Sub

    ''' <summary>
    ''' Applies one action to each selected row through SelectionItemAction. It tracks the lowest
    ''' and highest row touched, so a single RedrawItems covers them all. Above 100 selected rows it
    ''' checks every display row's Selected flag instead of indexing SelectedIndices.
    ''' </summary>
    Private Sub SelectionAction(ByVal veintAction As menuSelectionAction, Optional ByVal vstrFind As String = "", Optional ByVal vstrReplace As String = "")
        Dim intItem1 As Integer
        Dim intItem As Integer
        Dim intRowMin As Integer = Integer.MaxValue
        Dim intRowMax As Integer = Integer.MinValue

        If lvwKey.SelectedIndices Is Nothing Then Exit Sub

        If lvwKey.SelectedIndices.Count > 100 Then
            'Dann ist wahrscheinlich "alle markiert" gew?lt 
            '(bei großen Listen ist der Sprung zu lstlstKey.SelectedIndices.Item(intI - 1) zu langsam)
            For intItem = 0 To mintNDisplayItem - 1
                If lvwKey.Items.Item(intItem).Selected Then
                    intRowMin = MinInt(intRowMin, intItem)
                    intRowMax = MaxInt(intRowMax, intItem)
                    SelectionItemAction(intItem, veintAction, vstrFind, vstrReplace)
                End If
            Next intItem
        Else
            For intItem1 = 0 To lvwKey.SelectedIndices.Count - 1
                intItem = lvwKey.SelectedIndices.Item(intItem1)
                intRowMin = MinInt(intRowMin, intItem)
                intRowMax = MaxInt(intRowMax, intItem)
                SelectionItemAction(intItem, veintAction, vstrFind, vstrReplace)
            Next intItem1
        End If
        ' intRowMin still at Integer.MaxValue means no row was touched, so nothing is redrawn.
        If intRowMin < Integer.MaxValue Then lvwKey.RedrawItems(intRowMin, intRowMax, False)
        ' Statistics are recounted once after the whole batch, and focus returns to the list.
        RefreshStat()
        SecureSetFocus(lvwKey)
    End Sub
#End Region
End Class
