''' <summary>
''' Holds an ordered list of vocabulary references, each pairing a VocID with a hash of its
''' vocabulary row, in a 1-based array that grows as needed. The Get* methods fill the list from one
''' source: the vocabulary table, the current filter, Abfs or CAbfs. Sort and the SortBy* helpers
''' then reorder it through clsSort with private comparers. Each comparer reads precomputed values
''' from lookup arrays indexed by VocID or by original position, so these arrays must be built
''' before the sort starts. Limit, ReduceByCount, ReduceByBookmarks and Remove shrink the list, and
''' SetToFilter writes it back into the FilterSort entries of a clsAct.
''' </summary>
Friend Class clsSelection
    ''' <summary>
    ''' Items live in slots 1 to mintNItem. Slot 0 is never filled by the methods here, and the
    ''' array's upper bound is kept equal to mintMItem by ReDimItem.
    ''' </summary>
    Friend mItem() As clsSelectionItem
    ''' <summary>
    ''' Number of used slots. Items above this index may still hold stale references after Clear or
    ''' ReduceByCount.
    ''' </summary>
    Private mintNItem As Int32
    ''' <summary>
    ''' Current upper bound of mItem. It only grows through ReDimItem and is reset to 0 by Dispose.
    ''' </summary>
    Private mintMItem As Int32
    ''' <summary>
    ''' Caption of the selection. Clear sets it to an empty string, Dispose sets it to Nothing and
    ''' CopyFrom copies it.
    ''' </summary>
    Friend mstrCaption As String

    ''' <summary>
    ''' Resets the count but keeps the array and its capacity, so later adds reuse the existing
    ''' slots without reallocating.
    ''' </summary>
    Friend Sub Clear()
        mintNItem = 0
        mstrCaption = ""
    End Sub

    ''' <summary>
    ''' Unlike Clear, drops all item references by shrinking the array to a single slot and
    ''' resetting the capacity, so the next add reallocates.
    ''' </summary>
    Friend Sub Dispose()
        mintNItem = 0
        ReDim mItem(0)
        mintMItem = 0
        mstrCaption = Nothing
    End Sub

    ''' <summary>
    ''' The setter stores the value without checking it against the capacity. Setting a count larger
    ''' than mintMItem makes later loops index past the array.
    ''' </summary>
    Friend Property Count() As Int32
        Get
            Return mintNItem
        End Get
        Set(ByVal Value As Int32)
            mintNItem = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds a new clsSelectionItem from each source item, so both selections hold separate item
    ''' objects. The capacity only grows, so a smaller source leaves extra slots unused.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsSelection)
        Dim i As Int32

        'Business...
        ReDimItem(vSource.mintNItem)
        ' The count is set before the loop because the loop bound reads mintNItem.
        mintNItem = vSource.mintNItem
        For i = 1 To mintNItem
            mItem(i) = New clsSelectionItem(vSource.mItem(i))
        Next i
        mstrCaption = vSource.mstrCaption
    End Sub
    ''' <summary>
    ''' Linear scan from slot 1. Returns the index of the first item with this VocID, or -1 when
    ''' none matches or the list is empty.
    ''' </summary>
    Friend Function IndexOfVocID(ByVal vintVocID As Int32) As Int32
        Dim i As Int32

        IndexOfVocID = -1
        For i = 1 To mintNItem
            If mItem(i).mintVocID = vintVocID Then
                IndexOfVocID = i
                Exit For
            End If
        Next i
    End Function

    ''' <summary>
    ''' Index 0 is never returned, so testing for a value greater than 0 separates the -1 "not
    ''' found" result from any real index.
    ''' </summary>
    Friend Function ContainsVocID(ByVal vintVocID As Int32) As Boolean
        'Business...
        ContainsVocID = (IndexOfVocID(vintVocID) > 0)
    End Function

    ''' <summary>
    ''' Walks every VocID from 1 to the vocabulary maximum and keeps those whose FilterSort entry
    ''' has Filter set and whose row still exists. The result is therefore in ascending VocID order.
    ''' With vblnCorrectResults, a filtered VocID that has no row has its filter flag cleared, and
    ''' its TutResult, if any, is marked through SetOut.
    ''' </summary>
    Friend Sub GetFromFilter(ByVal vVF As clsVF, ByVal vAct As clsAct, Optional ByVal vblnCorrectResults As Boolean = False)
        'Purpose: Get VocIDs which are selected according to the current filter from the vocabularies.
        'Note: All filterd VocIDs are taken along with their Hash.
        '      This may imply a sorted or unsorted set. It depends on the current sort order indepedently.
        'Reset...
        Dim intVocID As Int32
        Dim drwVoc As System.Data.DataRow
        Dim objFilterSort As clsFilterSort
        Dim objTutResult As clsTutResult

        'Business...
        mintNItem = 0
        ' mintVocIDMax must be current before it bounds the loop. When it is 0 or less, the method
        ' returns with an empty list.
        vVF.CalcVocIDMax()
        If vVF.mintVocIDMax <= 0 Then Exit Sub
        For intVocID = 1 To vVF.mintVocIDMax
            ' The False argument is used for read-only lookups in this class: it yields Nothing
            ' for VocIDs that have no FilterSort entry, and those VocIDs are skipped.
            objFilterSort = vAct.mFilterSorts.ItemOfVocID(intVocID, False)
            If Not objFilterSort Is Nothing Then
                If objFilterSort.Filter Then
                    'Selection item is filtered; check whether it still exists...
                    drwVoc = vVF.mdtabVoc.Rows.Find(intVocID)
                    If drwVoc Is Nothing Then
                        'Vocabulary not found...
                        If vblnCorrectResults Then
                            'Correct results...
                            objFilterSort.Filter = False
                            'Add TutResult to DelMark...
                            If Not vAct.mTutResults Is Nothing Then
                                objTutResult = vAct.mTutResults.ItemOfVocID(intVocID, False)
                                If Not objTutResult Is Nothing Then objTutResult.SetOut()
                            End If
                        End If
                    Else
                        'Get filtered entry and add...
                        mintNItem += 1
                        ' This test uses >=, so the array grows one item earlier than in Add.
                        ' Starting from capacity 0, the first item (count 1) triggers a resize to
                        ' 101, and the 101st item triggers a resize to 201.
                        If mintNItem >= mintMItem Then ReDimItem(mintNItem + 100)
                        ' The hash is taken from the current row, so each item reflects the row's
                        ' content at the moment of collection.
                        mItem(mintNItem) = New clsSelectionItem(intVocID, clsVF.Hash(drwVoc))
                    End If
                End If
            End If
        Next intVocID
    End Sub

    ''' <summary>
    ''' Recomputes each item's hash from the current row. Items whose VocID no longer has a row get
    ''' hash 0, which makes them fall back to default results in hash-based lookups.
    ''' </summary>
    Private Sub RefreshHash(ByVal vVF As clsVF)
        'Purpose: Refresh hash values in mItems.
        Dim i As Int32
        Dim objSelectionItem As clsSelectionItem
        Dim drwVoc As System.Data.DataRow

        For i = 1 To mintNItem
            objSelectionItem = mItem(i)
            drwVoc = vVF.mdtabVoc.Rows.Find(objSelectionItem.mintVocID)
            If drwVoc Is Nothing Then
                objSelectionItem.mintHash = 0
            Else
                'Vocabulary found...
                objSelectionItem.mintHash = clsVF.Hash(drwVoc)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Collects every vocabulary row in table order, not sorted by VocID. When a restricting hash
    ''' table is given, rows whose hash has a first entry marked protected are skipped and counted
    ''' in rintEntriesOmitted.
    ''' </summary>
    Friend Sub GetFromVF(ByVal vVF As clsVF, Optional ByVal vRestrictSelection As clsVFHashTables = Nothing, Optional ByRef rintEntriesOmitted As Int32 = 0)
        'Purpose: Get complete set of VocIDs and their Hash-values from vocabularies (vVF).
        'Restriction: May be activated by a VF-hash table. All records which hash values occur in this table are omitted and counted in 'rintEntriesOmitted'.
        Dim objDrwVoc As System.Data.DataRow
        Dim intHash As Int32
        Dim objVFHashTableItem As clsVFHashTableItem

        'Reset...
        mintNItem = 0
        vVF.CalcVocIDMax()
        ' The capacity is set once from mintVocIDMax+1 rather than grown per item. The loop below
        ' adds without a capacity check, so it relies on the table holding no more rows than this
        ' bound.
        ReDimItem(vVF.mintVocIDMax + 1)
        ' The omitted count is reset on every call, so it reports only the rows skipped by this
        ' run.
        rintEntriesOmitted = 0

        'Business...
        For Each objDrwVoc In vVF.mdtabVoc.Rows
            intHash = clsVF.Hash(objDrwVoc)
            If Not vRestrictSelection Is Nothing Then
                ' Only the first entry stored for this hash is checked. A row is omitted only when
                ' that entry reports IsProtected.
                objVFHashTableItem = vRestrictSelection.FirstItem(intHash)
                If Not objVFHashTableItem Is Nothing Then
                    'Exists in restricting table, i.e. being protected...
                    If objVFHashTableItem.IsProtected Then
                        rintEntriesOmitted += 1
                        'Exclude item and GoTo NextItem...
                        GoTo NextItem
                    End If
                End If
            End If
            'Include item, since not protected...
            mintNItem += 1
            ' The VocID comes from the "Nr" column. ObjInt turns a missing or unconvertible value
            ' into 0.
            mItem(mintNItem) = New clsSelectionItem(ObjInt(objDrwVoc("Nr"), 0, 0), intHash)
' The label sits just before Next, so GoTo skips the add but continues the loop.
NextItem:
        Next
    End Sub

    ''' <summary>
    ''' Two passes. The first dedupes the Abf VocIDs into a Boolean table indexed by VocID and
    ''' counts them, so the array can be sized exactly. The second adds the marked VocIDs in
    ''' ascending order. Example with max 10 and Abf VocIDs 5, 3, 5, 0: entries 3 and 5 are marked,
    ''' the count is 2, and the result is [3, 5].
    ''' </summary>
    Friend Sub GetFromAbfs(ByVal vVF As clsVF, ByVal vAbfs As clsAbfs)
        'Purpose: Get VocIDs, which are documented in Abfs, from vocabularies. Only existing VocIDs are collected.
        'Note: VocIDs are designated with their Hash.
        Dim lblnVocIDFound() As Boolean
        Dim intVocIDMax As Int32
        Dim intVocID As Int32
        Dim intNSelectionItem As Int32
        Dim i As Int32

        'Set lblnVocIDFound...
        mintNItem = 0
        vVF.CalcVocIDMax()
        intVocIDMax = vVF.mintVocIDMax
        ' Indexes 0 to intVocIDMax. Slot 0 stays False because only VocIDs greater than 0 are
        ' marked.
        ReDim lblnVocIDFound(intVocIDMax)

        '1. Pass: Find out, how large to dimension Items...
        For i = 1 To vAbfs.Count
            intVocID = vAbfs.mAbf(i).mintVocID
            ' VocIDs that are 0, negative or above the current maximum are ignored. This also
            ' keeps the index inside lblnVocIDFound.
            If intVocID > 0 And intVocID <= intVocIDMax Then
                'Abf has VocID>0; process...
                If Not lblnVocIDFound(intVocID) Then
                    lblnVocIDFound(intVocID) = True
                    intNSelectionItem += 1
                End If
            End If
        Next i
        ReDimItem(intNSelectionItem)

        '2. Pass: Collect VocIDs and hashs from Abfs...
        For i = 1 To intVocIDMax
            If lblnVocIDFound(i) Then
                ' Add looks up each row and stores hash 0 when no row exists.
                Add(vVF, i)
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Adds the VocID of each CAbf flagged IsUsedInField, in CAbf order. There is no duplicate
    ''' check, so a VocID used by several CAbfs appears several times.
    ''' </summary>
    Friend Sub GetFromCAbfs(ByVal vVF As clsVF, ByVal vCAbfs As clsCrossAbfs)
        'Purpose: Get VocIDs, which are documented in CAbfs, from vocabularies. All VocIDs are collected - also those not existing.
        'Note: VocIDs are designated with their Hash.
        Dim i As Int32

        'Reset...
        mintNItem = 0
        vVF.CalcVocIDMax()
        ' Pre-sizes the array from the vocabulary maximum. Add still grows it if more CAbfs
        ' qualify.
        ReDimItem(vVF.mintVocIDMax)

        'Business...
        For i = 1 To vCAbfs.Count
            If vCAbfs.mCAbf(i).IsUsedInField Then Add(vVF, vCAbfs.mCAbf(i).mintVocID)
        Next i
    End Sub

    ''' <summary>
    ''' The selection is rebuilt from all vocabularies or from the filter, and then sorted. Both
    ''' builders reset the count first, so earlier items are discarded.
    ''' </summary>
    Friend Sub GetAndSort(ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vblnAllVocs As Boolean, ByVal vstrSortStr As String)
        'Purpose: Get and sort Selection.
        'Business...
        If vblnAllVocs Then
            GetFromVF(vVF)
        Else
            GetFromFilter(vVF, vAct)
        End If
        Sort(vVF, vAct, vTrainResults, vstrSortStr)
    End Sub

    ''' <summary>
    ''' Sorts by up to three user sort fields. For each field, a value per item is first stored in a
    ''' flat buffer of its type (String, Single or Int32). Each field gets its own block of
    ''' mintNItem slots, starting at lintRevDim(cP). The value for the item at original position p
    ''' sits at lintRevDim(cP)+p, and lintCompOfVocID maps each VocID back to p, so the comparer
    ''' still finds the values after items move. With vblnSetSortToResults, the resulting positions
    ''' are written into the "User_Sort" column and into FilterSort.Sort.
    ''' </summary>
    Friend Sub Sort(ByVal vVF As clsVF, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vstrSortStr As String, Optional ByVal vblnSetSortToResults As Boolean = False)
        'Purpose: Sort Selection according to vstrSortStr.
        'Analysis...
        Dim cP As Int32
        Dim lintStrDim, lintStrRevDim, lintSngDim, lintSngDimRev, lintIntDim, lintIntDimRev As Int32
        Dim cV, cNV As Int32
        ' Indexes 0 to 3 with field numbers starting at 1, so the offset and CompareInfo tables
        ' hold three sort fields at most.
        Dim lintRevDim(3) As Int32
        Dim lCompareInfo(3) As clsCompareInfo
        Dim lstrDynStr() As String = Nothing
        Dim lsngDynSingle() As Single = Nothing
        Dim lintDynInteger(), lintCompOfVocID() As Int32
        ' Initialised to the default cursor, so the Catch branch restores a sensible cursor even
        ' when an exception happens before the current cursor is saved.
        Dim mousePointer As System.Windows.Forms.Cursor = System.Windows.Forms.Cursors.Default
        Dim lsngSngVi, lsngStrV1, lsngMinVi, lsngMaxVi As Single
        Dim lstrIsoLang As clsISOLang
        Dim objTrainResult As clsTrainResult
        Dim objTutResult As clsTutResult
        Dim objSortFields As New clsSortFields
        Dim objSelectionItem As clsSelectionItem
        Dim drwVoc As System.Data.DataRow
        Dim objFilterSort As clsFilterSort
        Dim lblnMFSRSorted, lblnNumSorted, lblnTutSorted, lblnSame As Boolean
        Dim lintSortIndex As Int32
        Dim leex As Exception

        ' Any exception ends the sort, leaving mItem in whatever order clsSort had reached. The
        ' only cleanup is restoring the cursor.
        Try
            'Precondition...
            If mintNItem = 0 Then Exit Sub

            'Get sort fields...
            objSortFields.FromString(vstrSortStr, vVF)
            ' A sort string that yields no fields leaves the order unchanged.
            If objSortFields.mintNField = 0 Then Exit Sub

            'If Selection is chronologically sorted (ascending) and if SortFields is VocID(asc), there is no need to sort...
            lblnSame = True
            If mintNItem > 0 Then
                For cP = 1 To mintNItem - 1
                    If mItem(cP).mintVocID > mItem(cP + 1).mintVocID Then
                        lblnSame = False
                        Exit For
                    End If
                Next cP
            End If
            If lblnSame Then
                If objSortFields.IsAscendingVocIDOrder Then Exit Sub
            End If

            'Set MousePointer...
            mousePointer = MousePointerCurrent
            MousePointerHourglass()

            'Increment Dims of relevant sort fields...
            lintStrRevDim = 0
            lintSngDimRev = 0
            lintIntDimRev = 0
            ' Maps VocID to original position. It is sized to the vocabulary maximum because the
            ' comparer indexes it directly with VocIDs.
            lintCompOfVocID = New Int32(vVF.mintVocIDMax) {}
            For cP = 1 To vVF.mintVocIDMax
                lintCompOfVocID(cP) = 0
            Next cP
            For cP = 1 To objSortFields.mintNField
                With objSortFields.mField(cP)
                    ' Each field type reserves mintNItem slots in its own buffer and records the
                    ' block start in lintRevDim. Example with 3 items and fields (VocEntry, Value,
                    ' VocCapt): the String offsets are 0 and 3, the Int32 offset is 0, the String
                    ' buffer grows to index 6 and the Int32 buffer to index 3. This grouping must
                    ' match the Select Case in clsCompareByUser.
                    Select Case .meintFT
                        Case genuFT.Units, genuFT.TutPos, genuFT.TutBox, genuFT.Book, genuFT.Value, genuFT.VocID, genuFT.Filter, genuFT.Sort, genuFT.SelRef
                            'Increment integer compare field...
                            lintRevDim(cP) = lintIntDimRev
                            lintIntDimRev += mintNItem
                            If lintIntDimRev > lintIntDim Then
                                'More space...
                                lintIntDim = lintIntDimRev
                                ' ReDim Preserve grows the buffer to the new total. Slot 0 is
                                ' never used, because positions start at 1.
                                ReDim Preserve lintDynInteger(lintIntDim)
                            End If
                        Case genuFT.TutNextDate, genuFT.RandomFix, genuFT.RandomVar, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age, genuFT.DateCreated, genuFT.DateChanged, genuFT.SelNum
                            'Increment single compare field...
                            lintRevDim(cP) = lintSngDimRev
                            lintSngDimRev += mintNItem
                            If lintSngDimRev > lintSngDim Then
                                'More space...
                                lintSngDim = lintSngDimRev
                                ReDim Preserve lsngDynSingle(lintSngDim)
                            End If
                        Case Else
                            'Increment string compare field...
                            lintRevDim(cP) = lintStrRevDim
                            lintStrRevDim += mintNItem
                            If lintStrRevDim > lintStrDim Then
                                'More space...
                                lintStrDim = lintStrRevDim
                                ReDim Preserve lstrDynStr(lintStrDim)
                            End If

                            'Set CompareInfo with languages...
                            Select Case .meintFT
                                Case genuFT.VocEntry, genuFT.VocCapt
                                    'Set CompareInfo with IsoLang of column...
                                    'Get IsoLang...
                                    Select Case .mstrField
                                        ' The field name is compared with "L2" and with the
                                        ' caption of language 2. Any other vocabulary column is
                                        ' compared using the rules of language 1.
                                        Case "L2", vVF.Lang(2).Caption
                                            lstrIsoLang = vVF.Lang(2).IsoLang
                                        Case Else
                                            'Primary sort field...
                                            lstrIsoLang = vVF.Lang(1).IsoLang
                                    End Select
                                    lCompareInfo(cP) = New clsCompareInfo(lstrIsoLang)
                                Case Else
                                    'Set CompareInfo with IsoLang with current culture (probably international information)...
                                    lCompareInfo(cP) = New clsCompareInfo(System.Globalization.CultureInfo.CurrentCulture.LCID)
                            End Select
                    End Select
                End With
            Next cP

            'Set sort criteria (sort dimensions needed)...
            lblnMFSRSorted = False
            lblnNumSorted = False
            lblnTutSorted = False
            For cP = 1 To objSortFields.mintNField
                Select Case objSortFields.mField(cP).meintFT
                    Case genuFT.Book, genuFT.Filter, genuFT.Sort
                        lblnMFSRSorted = True
                    Case genuFT.Units, genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
                        lblnNumSorted = True
                    Case genuFT.TutBox, genuFT.TutPos, genuFT.TutNextDate
                        lblnTutSorted = True
                End Select
            Next cP

            'Set DynVar-data...
            Randomize()
            lsngMaxVi = SngOfDtm(Now)
            lsngMinVi = Int(lsngMaxVi)
            For cNV = 1 To mintNItem
                objSelectionItem = mItem(cNV)

                'Get lintCompOfVocID...
                lintCompOfVocID(objSelectionItem.mintVocID) = cNV

                'Get sort data...
                drwVoc = vVF.mdtabVoc.Rows.Find(objSelectionItem.mintVocID)
                ' Items whose VocID has no row are skipped entirely, so all their sort values stay
                ' at the buffer defaults.
                If Not drwVoc Is Nothing Then
                    'Get TrainResult/TutResult...
                    objFilterSort = Nothing
                    objTrainResult = Nothing
                    objTutResult = Nothing
                    If lblnMFSRSorted Then objFilterSort = vAct.mFilterSorts.ItemOfVocIDOrEmptyItem(objSelectionItem.mintVocID)
                    ' Training results are looked up by the item's hash, not by VocID. An item
                    ' with a stale hash therefore gets the empty result.
                    If lblnNumSorted Then objTrainResult = vTrainResults.ItemOfHashOrEmptyItem(objSelectionItem.mintHash)
                    If lblnTutSorted Then
                        If vAct.mTutResults Is Nothing Then
                            objTutResult = Nothing
                        Else
                            objTutResult = vAct.mTutResults.ItemOfVocIDOrEmptyItem(objSelectionItem.mintVocID)
                        End If
                    End If

                    'Get sort data...
                    For cP = 1 To objSortFields.mintNField
                        'Compute Dim of sort field...
                        lintSortIndex = lintRevDim(cP) + cNV
                        With objSortFields.mField(cP)
                            Select Case .meintFT
                                Case genuFT.VocID, genuFT.SelRef
                                    lintDynInteger(lintSortIndex) = ObjInt(drwVoc(.mstrField), 0, 0)
                                Case genuFT.SelNum
                                    lsngDynSingle(lintSortIndex) = ObjSng(drwVoc(.mstrField), 0.0F, 0.0F)
                                Case genuFT.DateCreated, genuFT.DateChanged
                                    'DateCreated values may be stored or compared using DtmSng - best solve with single...
                                    lsngDynSingle(lintSortIndex) = SngOfDtm(ObjDtm(drwVoc(.mstrField)))
                                Case genuFT.RandomVar
                                    lsngDynSingle(lintSortIndex) = RndSng(0, 1)
                                Case genuFT.RandomFix
                                    ' Rnd with a negative argument reseeds the generator from that
                                    ' argument, so each VocID always gets the same value. The
                                    ' order is random but repeatable across calls.
                                    lsngDynSingle(lintSortIndex) = Rnd(-1 / mItem(cNV).mintVocID)
                                Case genuFT.RefCont
                                    'Get sort string from referenced table by means of field and drwVoc...
                                    lstrDynStr(lintSortIndex) = vVF.GetTableCont(.mstrField, ObjInt(drwVoc(clsVF.IDRefColumn(.mstrField)), 0, 0), .mstrField)
                                Case genuFT.Filter
                                    lintDynInteger(lintSortIndex) = IIfInt(objFilterSort.Filter, 1, 0)
                                Case genuFT.Sort
                                    lintDynInteger(lintSortIndex) = objFilterSort.Sort
                                Case genuFT.Book
                                    lintDynInteger(lintSortIndex) = IIfInt(objFilterSort.Bookmark, 1, 0)
                                Case genuFT.Value
                                    lintDynInteger(lintSortIndex) = objTrainResult.Value
                                Case genuFT.FirstLearned
                                    lsngStrV1 = SngOfDtm(objTrainResult.FirstLearned.Date)
                                    lsngDynSingle(lintSortIndex) = lsngStrV1
                                Case genuFT.LastLearned
                                    lsngStrV1 = SngOfDtm(objTrainResult.LastLearned.Date)
                                    lsngDynSingle(lintSortIndex) = lsngStrV1
                                Case genuFT.Age
                                    ' Age is the distance from the start of today to the
                                    ' last-learned date. Never-learned items (date value not above
                                    ' 0) get Single.MaxValue, so they sort last in ascending
                                    ' order.
                                    lsngStrV1 = SngOfDtm(objTrainResult.LastLearned.Date)
                                    If lsngStrV1 > 0 Then
                                        ' With a True condition, IIfSng yields lsngMinVi, the
                                        ' start of today.
                                        lsngSngVi = IIfSng(True, lsngMinVi, lsngMaxVi)
                                        lsngSngVi = lsngSngVi - lsngStrV1
                                    Else
                                        lsngSngVi = Single.MaxValue
                                    End If
                                    lsngDynSingle(lintSortIndex) = lsngSngVi
                                Case genuFT.Units
                                    lintDynInteger(lintSortIndex) = objTrainResult.Units
                                Case genuFT.TutBox
                                    If objTutResult Is Nothing Then
                                        ' Without any TutResults, default box, position and
                                        ' next-date values are used, so these items group
                                        ' together.
                                        lintDynInteger(lintSortIndex) = clsTutResult.TutBoxDefault
                                    Else
                                        lintDynInteger(lintSortIndex) = objTutResult.TutBox
                                    End If
                                Case genuFT.TutPos
                                    If objTutResult Is Nothing Then
                                        lintDynInteger(lintSortIndex) = clsTutResult.TutPosDefault
                                    Else
                                        lintDynInteger(lintSortIndex) = objTutResult.TutPos
                                    End If
                                Case genuFT.TutNextDate
                                    If objTutResult Is Nothing Then
                                        lsngDynSingle(lintSortIndex) = clsTutResult.TutNextDateDefault
                                        'Since Filter of TutNextDate is not enabled, no need to set DynInteger.
                                    Else
                                        lsngDynSingle(lintSortIndex) = objTutResult.TutNextDate
                                        'Since Filter of TutNextDate is not enabled, no need to set DynInteger.
                                    End If
                                Case Else
                                    ' Only the first 25 characters are kept, so strings that agree
                                    ' in their first 25 characters compare as equal on this field.
                                    lstrDynStr(lintSortIndex) = Left(ObjStr(drwVoc(.mstrField), "", ""), 25)
                            End Select
                        End With
                    Next cP
                End If
            Next cNV
            drwVoc = Nothing

            'Sort...
            clsSort(Of clsSelectionItem).Sort(mItem, 1, mintNItem, New clsCompareByUser(objSortFields, lstrDynStr, lsngDynSingle, lintDynInteger, lintRevDim, lCompareInfo, lintCompOfVocID), Nothing, 0, 100)

            'Set UserSort...
            If vblnSetSortToResults Then
                ' The Int32 buffer is reused as a table mapping VocID to new position. Rows
                ' outside the selection get 0.
                If lintIntDim < vVF.mintVocIDMax Then
                    'Increase dimension...
                    lintIntDim = vVF.mintVocIDMax
                    ReDim lintDynInteger(lintIntDim)
                End If

                'Set lintDynInteger to 0...
                For cV = 1 To vVF.mintVocIDMax
                    lintDynInteger(cV) = 0
                Next cV

                'Set lintDynInteger for each VocID...
                For cNV = 1 To mintNItem
                    lintDynInteger(mItem(cNV).mintVocID) = cNV
                Next cNV

                'Set UserSort-field entries in vVF and Filters in vAct...
                lblnSame = vVF.VocColumnExists("User_Sort")
                For Each drwVoc In vVF.mdtabVoc.Rows
                    'Set UserSort-field entries in vVF...
                    cV = ObjInt(drwVoc("Nr"), 0, 0)
                    If lblnSame Then
                        drwVoc("User_Sort") = lintDynInteger(cV)
                    End If

                    'Set Filter/Sort...
                    vAct.mFilterSorts.ItemOfVocID(cV, True).Sort = lintDynInteger(cV)
                Next
                drwVoc = Nothing
            End If

            'Shorten extended variables...
            lintStrDim = 1
            ReDim lstrDynStr(lintStrDim)
            lintSngDim = 1
            ReDim lsngDynSingle(lintSngDim)
            lintIntDim = 1
            ReDim lintDynInteger(lintIntDim)
            ReDim lintCompOfVocID(1)

            'Reset MousePointer...
            MousePointerCurrent = mousePointer
        Catch leex
            'OS-error...
            drwVoc = Nothing
            MousePointerCurrent = mousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Grow-only resize. Preserve keeps the existing items, and a smaller request is ignored.
    ''' </summary>
    Friend Sub ReDimItem(ByVal vintNewDim As Int32)
        If vintNewDim > mintMItem Then
            mintMItem = vintNewDim
            ReDim Preserve mItem(mintMItem)
        End If
    End Sub

    ''' <summary>
    ''' Appends one item and takes its hash from the current row, or 0 when the VocID has no row.
    ''' The array grows to count+100 when full. For example, adding the 102nd item at capacity 101
    ''' grows the capacity to 202.
    ''' </summary>
    Friend Sub Add(ByVal vVF As clsVF, ByVal vintVocID As Int32)
        'Purpose: Add Item to Selection-object.
        Dim drwVoc As System.Data.DataRow

        'Increment Selection array and set Item at end of array...
        mintNItem += 1
        If mintNItem > mintMItem Then ReDimItem(mintNItem + 100)
        drwVoc = vVF.mdtabVoc.Rows.Find(vintVocID)
        If drwVoc Is Nothing Then
            mItem(mintNItem) = New clsSelectionItem(vintVocID, 0)
        Else
            mItem(mintNItem) = New clsSelectionItem(vintVocID, clsVF.Hash(drwVoc))
        End If
    End Sub

    ''' <summary>
    ''' Appends an item whose hash is supplied by the caller, with no row lookup. Growth works as in
    ''' the other Add.
    ''' </summary>
    Friend Sub Add(ByVal vintVocID As Int32, ByVal vintHash As Int32)
        'Purpose: Add Item to Selection-object.
        'Increment Selection array and set Item at end of array...
        mintNItem += 1
        If mintNItem > mintMItem Then ReDimItem(mintNItem + 100)
        mItem(mintNItem) = New clsSelectionItem(vintVocID, vintHash)
    End Sub

    ''' <summary>
    ''' Removes only the first item with this VocID by shifting later items down, which keeps their
    ''' order. Returns False and changes nothing when the VocID is not present.
    ''' </summary>
    Friend Function Remove(ByVal vintVocID As Int32) As Boolean
        'Business...
        Dim cV, ciV As Int32

        'Get index...
        ciV = IndexOfVocID(vintVocID)
        Remove = ciV > 0
        If Remove Then
            'Selection item found...
            If ciV < mintNItem Then
                'Shift Items...
                For cV = ciV To mintNItem - 1
                    mItem(cV) = mItem(cV + 1)
                Next cV
                ' Clears the now-duplicated last slot, so the array does not keep a second
                ' reference to the shifted item.
                mItem(mintNItem) = Nothing
            End If
            'Adjust mintNItem...
            mintNItem -= 1
        End If
    End Function

    ''' <summary>
    ''' Compacts the list in place and keeps the relative order. An item is kept when its bookmark
    ''' state equals vblnBookVal, and a VocID without a FilterSort entry counts as not bookmarked.
    ''' The slots after the kept items are set to Nothing.
    ''' </summary>
    Friend Sub ReduceByBookmarks(ByVal vAct As clsAct, ByVal vblnBookVal As Boolean)
        'Purpose: Reduce by Bookmarks.
        'Business...
        Dim i, n As Int32
        Dim objFilterSort As clsFilterSort
        Dim lblnBookmark As Boolean

        n = 0
        For i = 1 To mintNItem
            objFilterSort = vAct.mFilterSorts.ItemOfVocID(mItem(i).mintVocID, False)
            lblnBookmark = Not (objFilterSort Is Nothing)
            If lblnBookmark Then lblnBookmark = objFilterSort.Bookmark
            If lblnBookmark = vblnBookVal Then
                n += 1
                ' n never exceeds i, so copying down cannot overwrite an item that is still to be
                ' examined.
                mItem(n) = mItem(i)
            End If
        Next i
        While mintNItem > n
            mItem(mintNItem) = Nothing
            mintNItem -= 1
        End While
    End Sub

    ''' <summary>
    ''' Truncates by count only, keeping the first vintNLimit items. Limit sends limits of 0 or less
    ''' to Clear instead.
    ''' </summary>
    Friend Sub ReduceByCount(ByVal vintNLimit As Int32)
        mintNItem = MinInt(vintNLimit, mintNItem)
    End Sub

    ''' <summary>
    ''' Swaps each position with a randomly chosen one. In pseudo mode, Rnd(-1/cP) reseeds from the
    ''' position, so the swap targets depend only on the item count and the shuffle is repeatable.
    ''' </summary>
    Friend Sub SortByRandom(Optional ByVal vblnPseudo As Boolean = False)
        Dim cP, cS As Int32
        Dim objSwap As clsSelectionItem

        If vblnPseudo Then Randomize()

        For cP = 1 To mintNItem
            If vblnPseudo Then
                ' The clamp keeps the target inside 1 to mintNItem. With 10 items and a Rnd result
                ' of 0.37, Int(3.7)+1 gives 4.
                cS = MinMaxInt(CInt(Int(mintNItem * Rnd(-1 / cP))) + 1, 1, mintNItem)
            Else
                cS = RndInt(1, mintNItem)
            End If
            objSwap = mItem(cP)
            mItem(cP) = mItem(cS)
            mItem(cS) = objSwap
        Next cP
    End Sub

    Friend Sub SortByVocID(ByVal vblnDesc As Boolean)
        ' Lists with fewer than two items are already sorted.
        If mintNItem > 1 Then clsSort(Of clsSelectionItem).Sort(mItem, 1, mintNItem, New clsCompareByVocID(vblnDesc), Nothing, 0, 100)
    End Sub

    ''' <summary>
    ''' Builds a Byte table of training values indexed by VocID, sized by the largest VocID in the
    ''' selection, and sorts by it. Items without a training result, looked up by hash, use
    ''' ValueDefault.
    ''' </summary>
    Friend Sub SortByValue(ByVal vVF As clsVF, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vblnDesc As Boolean)
        'Purpose: Sort mItems by Value in TrainResult (Byte-values).
        Dim intVocID, i As Integer
        Dim objSelectionItem As clsSelectionItem
        Dim objTrainResult As clsTrainResult
        Dim intValueOfVocID() As Byte

        If mintNItem >= 2 Then
            'Sort enabled...

            'Create VocID-id-array for sort-comparer...
            ReDim intValueOfVocID(MaxVocID())
            For i = 1 To mintNItem
                'Get VocID and Hash for current Item and collect in intValueOfVocID...
                objSelectionItem = mItem(i)
                intVocID = objSelectionItem.mintVocID

                'Get Value for VocID...
                objTrainResult = vTrainResults.ItemOfHash(objSelectionItem.mintHash, False)
                If objTrainResult Is Nothing Then
                    intValueOfVocID(intVocID) = clsTrainResult.ValueDefault
                Else
                    intValueOfVocID(intVocID) = objTrainResult.Value
                End If
            Next i

            'Sort...
            clsSort(Of clsSelectionItem).Sort(mItem, 1, mintNItem, New clsCompareByBytValue(intValueOfVocID, vblnDesc), Nothing, 0, 100)
        End If
    End Sub

    ''' <summary>
    ''' Works like SortByValue but orders by the LastLearned date converted to Single. Missing
    ''' training results use LastLearnedDefault.
    ''' </summary>
    Friend Sub SortByDate(ByVal vVF As clsVF, ByVal vTrainResults As clsHashItems(Of clsTrainResult), ByVal vblnDesc As Boolean)
        'Purpose: Sort mItems by the date of LastLearned. Internally dates are converted to single-values.
        Dim intVocID, i As Integer
        Dim objSelectionItem As clsSelectionItem
        Dim objTrainResult As clsTrainResult
        Dim sngDateOfVocID() As Single

        If mintNItem >= 2 Then
            'Sort enabled...

            'Create VocID-date-array for sort-comparer...
            ReDim sngDateOfVocID(MaxVocID())
            For i = 1 To mintNItem
                'Get VocID and Hash for current Item and collect in sngDateOfVocID...
                objSelectionItem = mItem(i)
                intVocID = objSelectionItem.mintVocID

                'Get Date for VocID...
                objTrainResult = vTrainResults.ItemOfHash(objSelectionItem.mintHash, False)
                If objTrainResult Is Nothing Then
                    'TrainResult not found...
                    sngDateOfVocID(intVocID) = SngOfDtm(clsTrainResult.LastLearnedDefault)
                Else
                    'TrainResult found...
                    sngDateOfVocID(intVocID) = SngOfDtm(objTrainResult.LastLearned)
                End If
            Next i

            'Sort...
            clsSort(Of clsSelectionItem).Sort(mItem, 1, mintNItem, New clsCompareBySngValue(sngDateOfVocID, vblnDesc), Nothing, 0, 100)
        End If
    End Sub

    ''' <summary>
    ''' Orders by TutNextDate taken from the clsAct's TutResults by VocID. When TutResults is
    ''' Nothing, or a VocID has no entry, TutNextDateDefault is used.
    ''' </summary>
    Friend Sub SortByTutNextDate(ByVal vAct As clsAct, ByVal vblnDesc As Boolean)
        'Purpose: Sort mItems by the date of TutNextDate. Internally dates are converted to single-values.
        Dim intVocID, i As Integer
        Dim objTutResult As clsTutResult
        Dim sngDateOfVocID() As Single

        If mintNItem >= 2 Then
            'Sort enabled...

            'Create VocID-date-array for sort-comparer...
            ReDim sngDateOfVocID(MaxVocID())
            For i = 1 To mintNItem
                'Get VocID and Hash for current Item and collect in sngDateOfVocID...
                objTutResult = Nothing
                intVocID = mItem(i).mintVocID
                If Not vAct.mTutResults Is Nothing Then objTutResult = vAct.mTutResults.ItemOfVocID(intVocID, False)
                If objTutResult Is Nothing Then
                    'TutResult not found...
                    sngDateOfVocID(intVocID) = clsTutResult.TutNextDateDefault
                Else
                    'TutResult found...
                    sngDateOfVocID(intVocID) = objTutResult.TutNextDate
                End If
            Next i

            'Sort...
            clsSort(Of clsSelectionItem).Sort(mItem, 1, mintNItem, New clsCompareBySngValue(sngDateOfVocID, vblnDesc), Nothing, 0, 100)
        End If
    End Sub

    ''' <summary>
    ''' Orders by the FilterSort.Sort value of each VocID. VocIDs without a FilterSort entry get 0.
    ''' </summary>
    Friend Sub SortByUserOrder(ByVal vAct As clsAct, ByVal vblnDesc As Boolean)
        'Purpose: Sort mItems by UserSort-order. For VocIDs not contained in FilterSort.Sort UserSort-order = 0.
        Dim intVocID, i As Integer
        Dim objFilterSort As clsFilterSort
        Dim intUserSortOfVocID() As Int32

        If mintNItem >= 2 Then
            'Sort enabled...

            'Create VocID-UserSort-array for sort-comparer...
            ReDim intUserSortOfVocID(MaxVocID())
            For i = 1 To mintNItem
                If vAct.mFilterSorts Is Nothing Then
                    intUserSortOfVocID(i) = 0
                Else
                    'Get FilterSort linked to mItems VocID...
                    intVocID = mItem(i).mintVocID
                    objFilterSort = vAct.mFilterSorts.ItemOfVocID(intVocID, False)
                    If objFilterSort Is Nothing Then
                        'FilterSort item not found...
                        intUserSortOfVocID(intVocID) = 0
                    Else
                        'FilterSort item found...
                        intUserSortOfVocID(intVocID) = objFilterSort.Sort
                    End If
                End If
            Next i

            'Sort...
            clsSort(Of clsSelectionItem).Sort(mItem, 1, mintNItem, New clsCompareByIntValue(intUserSortOfVocID, vblnDesc), Nothing, 0, 100)
        End If
    End Sub

    ''' <summary>
    ''' Marks each selected VocID as filtered. Unless vblnAddSelectionToCurrentFilter is set, all
    ''' filter flags are cleared first, so the selection replaces the previous filter.
    ''' </summary>
    Friend Sub SetToFilter(ByVal vAct As clsAct, Optional ByVal vblnAddSelectionToCurrentFilter As Boolean = False)
        'Purpose: Set Selection to filter (by making it the current filter).
        'Business...
        Dim cV As Int32

        'Basically one might want to add the selection to the current filter...
        If Not vblnAddSelectionToCurrentFilter Then
            'Usually first clear the current filter...
            clsFilterSort.ClearAllFilters(vAct.mFilterSorts)
        End If

        'Make the selection to the filter...
        For cV = 1 To mintNItem
            vAct.mFilterSorts.ItemOfVocID(mItem(cV).mintVocID, True).Filter = True
        Next cV
    End Sub

    Friend Function IsEmpty() As Boolean
        'Business...
        IsEmpty = (mintNItem <= 0)
    End Function

    ''' <summary>
    ''' Applies a selection type: types 2-4, 6-7 and 9-10 sort the list and then cut it to
    ''' vintNLimit, types 12 and 13 keep bookmarked or unbookmarked items, and any other type leaves
    ''' the content unchanged. In every case the list ends sorted by ascending VocID. Example: 20
    ''' items with type 4 and limit 5 are shuffled, cut to the first 5, then reordered by VocID.
    ''' </summary>
    Friend Sub Limit(ByVal vVF As clsVF, ByVal vintSortType As Int32, ByVal vintNLimit As Int32, ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult))
        'Purpose: Limit Selection to max. vintNLimit vocabularies according to several selection criteria defined by genuSelectionType.
        'New definition: interpret vintNLimit<=0 as clearing the selection...
        MousePointerHourglass()
        ' And binds tighter than Or, so this tests three ranges: 2-4, 6-7 and 9-10. Types 5, 8 and
        ' 11 fall through to the bookmark branch and match no case there.
        If vintSortType >= 2 And vintSortType <= 4 Or vintSortType >= 6 And vintSortType <= 7 Or vintSortType >= 9 And vintSortType <= 10 Then
            'Limit enabled...
            If vintNLimit <= 0 Then
                Clear()                                     'Empty selection
            ElseIf vintNLimit < Count Then
                'Sort...
                Select Case vintSortType
                    Case 2 : SortByVocID(False)             'Chronological
                    Case 3 : SortByVocID(True)              'Invers chronological
                    Case 4 : SortByRandom(False)            'Random
                    Case 6 : SortByValue(vVF, vTrainResults, False)    'By value
                    Case 7 : SortByValue(vVF, vTrainResults, True)     'By value, inversed
                    Case 9 : SortByDate(vVF, vTrainResults, False)     'By Date (LastLearned)
                    Case 10 : SortByDate(vVF, vTrainResults, True)    'By Date (LastLearned), inversed
                End Select

                'Reduce by count...
                ReduceByCount(vintNLimit)
            End If
        Else
            'No limit specified...
            Select Case vintSortType
                Case 12 : ReduceByBookmarks(vAct, True)                 'Bookmarks
                Case 13 : ReduceByBookmarks(vAct, False)            'No Bookmarks
            End Select
        End If

        'Final sort (by VocID)...
        SortByVocID(False)

        'Reset MousePointer...
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Largest VocID in the list, or 0 when the list is empty. The SortBy* helpers use it to size
    ''' their VocID-indexed tables.
    ''' </summary>
    Private Function MaxVocID() As Int32
        'Purpose: Computes VocID-max for items in selection.
        'Business...
        Dim cS, intVocID As Int32

        MaxVocID = 0
        For cS = 1 To mintNItem
            'Update VocID-max...
            intVocID = mItem(cS).mintVocID
            If intVocID > MaxVocID Then MaxVocID = intVocID
        Next cS
    End Function

    ''' <summary>
    ''' Orders items by VocID. The factor ±1 flips the sign, so a descending sort needs no separate
    ''' comparison code.
    ''' </summary>
    Private Class clsCompareByVocID
        Implements System.Collections.Generic.IComparer(Of clsSelectionItem)

        Private mintDescendingFac As Int32

        Friend Sub New(ByVal vblnDescending As Boolean)
            mintDescendingFac = IIfInt(vblnDescending, -1, 1)
        End Sub

        Public Function Compare(ByVal x As Vokabeltrainer.clsSelectionItem, ByVal y As Vokabeltrainer.clsSelectionItem) As Integer Implements System.Collections.Generic.IComparer(Of Vokabeltrainer.clsSelectionItem).Compare
            'Purpose: Compare 2 (Selection-) Items by VocID in general.
            If x.mintVocID < y.mintVocID Then
                ' For ascending order, x sorting before y returns -1. With the factor -1 for
                ' descending order, it returns +1.
                Return -mintDescendingFac
            ElseIf x.mintVocID > y.mintVocID Then
                Return mintDescendingFac
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Orders items by a Byte value looked up from a table indexed by VocID. The table must cover
    ''' every VocID in the list.
    ''' </summary>
    Private Class clsCompareByBytValue
        Implements System.Collections.Generic.IComparer(Of clsSelectionItem)

        Private mbytValueOfVocID() As Byte
        Private mintDescendingFac As Int32

        Friend Sub New(ByVal vbytValueOfVocID() As Byte, ByVal vblnDescending As Boolean)
            mbytValueOfVocID = vbytValueOfVocID
            mintDescendingFac = IIfInt(vblnDescending, -1, 1)
        End Sub

        Public Function Compare(ByVal x As Vokabeltrainer.clsSelectionItem, ByVal y As Vokabeltrainer.clsSelectionItem) As Integer Implements System.Collections.Generic.IComparer(Of Vokabeltrainer.clsSelectionItem).Compare
            'Purpose: Compare 2 (Selection-) Items by Value determined by VocID in general.
            Dim lbytValueX As Byte
            Dim lbytValueY As Byte

            'Get comp-Values for items...
            lbytValueX = mbytValueOfVocID(x.mintVocID)
            lbytValueY = mbytValueOfVocID(y.mintVocID)

            'Return compare control value...
            If lbytValueX < lbytValueY Then
                Return -mintDescendingFac
            ElseIf lbytValueX > lbytValueY Then
                Return mintDescendingFac
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Orders items by an Int32 value looked up by VocID, as used for user sort order.
    ''' </summary>
    Private Class clsCompareByIntValue
        Implements System.Collections.Generic.IComparer(Of clsSelectionItem)

        Private mintValueOfVocID() As Int32
        Private mintDescendingFac As Int32

        Friend Sub New(ByVal vintValueOfVocID() As Int32, ByVal vblnDescending As Boolean)
            mintValueOfVocID = vintValueOfVocID
            mintDescendingFac = IIfInt(vblnDescending, -1, 1)
        End Sub

        Public Function Compare(ByVal x As Vokabeltrainer.clsSelectionItem, ByVal y As Vokabeltrainer.clsSelectionItem) As Integer Implements System.Collections.Generic.IComparer(Of Vokabeltrainer.clsSelectionItem).Compare
            'Purpose: compare 2 (Selection-) Items by Find of vintValueOfVocID determined by VocID.
            Dim lintValueX As Int32
            Dim lintValueY As Int32

            'Get comp-Values for items...
            lintValueX = mintValueOfVocID(x.mintVocID)
            lintValueY = mintValueOfVocID(y.mintVocID)

            'Return compare control value...
            If lintValueX < lintValueY Then
                Return -mintDescendingFac
            ElseIf lintValueX > lintValueY Then
                Return mintDescendingFac
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Orders items by a Single value looked up by VocID, as used for dates converted by SngOfDtm.
    ''' </summary>
    Private Class clsCompareBySngValue
        Implements System.Collections.Generic.IComparer(Of clsSelectionItem)

        Private msngValueOfVocID() As Single
        Private mintDescendingFac As Int32

        Friend Sub New(ByVal vsngValueOfVocID() As Single, ByVal vblnDescending As Boolean)
            msngValueOfVocID = vsngValueOfVocID
            mintDescendingFac = IIfInt(vblnDescending, -1, 1)
        End Sub

        Public Function Compare(ByVal x As Vokabeltrainer.clsSelectionItem, ByVal y As Vokabeltrainer.clsSelectionItem) As Integer Implements System.Collections.Generic.IComparer(Of Vokabeltrainer.clsSelectionItem).Compare
            'Purpose: Compare 2 (Selection-) Items by Value determined by VocID.
            Dim lsngValueX As Single
            Dim lsngValueY As Single

            'Get comp-Values for items...
            lsngValueX = msngValueOfVocID(x.mintVocID)
            lsngValueY = msngValueOfVocID(y.mintVocID)

            'Return compare control value...
            If lsngValueX < lsngValueY Then
                Return -mintDescendingFac
            ElseIf lsngValueX > lsngValueY Then
                Return mintDescendingFac
            Else
                Return 0
            End If
        End Function
    End Class

    ''' <summary>
    ''' Compares two items field by field, using the buffers filled in Sort. The first field that
    ''' differs decides, and that field's descending flag reverses the result. When all fields are
    ''' equal the result is 0, which leaves ties to clsSort.
    ''' </summary>
    Private Class clsCompareByUser
        Implements System.Collections.Generic.IComparer(Of clsSelectionItem)

        Private lSort As clsSortFields
        Private mstrCompStr() As String
        Private msngCompSingle() As Single
        Private mintCompInteger(), mintCompOffset() As Int32
        Private mCompareInfo() As clsCompareInfo
        Private mintCompOfVocID() As Int32

        Friend Sub New(ByVal vSort As clsSortFields, ByVal vstrCompStr() As String, ByVal vsngCompSingle() As Single, ByVal vintCompInteger() As Int32, ByVal vintCompOffset() As Int32, ByVal vCompareInfo() As clsCompareInfo, ByVal vintCompOfVocID() As Int32)
            'Initialize fields...
            lSort = vSort
            mstrCompStr = vstrCompStr
            msngCompSingle = vsngCompSingle
            mintCompInteger = vintCompInteger
            mintCompOffset = vintCompOffset
            mCompareInfo = vCompareInfo
            mintCompOfVocID = vintCompOfVocID
        End Sub

        Public Function Compare(ByVal x As Vokabeltrainer.clsSelectionItem, ByVal y As Vokabeltrainer.clsSelectionItem) As Integer Implements System.Collections.Generic.IComparer(Of Vokabeltrainer.clsSelectionItem).Compare
            'Purpose: Compare 2 (Selection-) Items by given sort information.
            Dim lintX As Int32
            Dim lintY As Int32
            Dim x1 As Int32
            Dim y1 As Int32
            Dim cP As Int32
            Dim lint1 As Int32
            Dim lint2 As Int32
            Dim lsng1 As Single
            Dim lsng2 As Single

            'Get compare result for first sort-field...
            lintX = x.mintVocID
            lintY = y.mintVocID
            For cP = 1 To lSort.mintNField
                With lSort.mField(cP)
                    ' Position-based lookup: the item's original position from lintCompOfVocID
                    ' plus the field's block offset, which is the same slot Sort wrote.
                    x1 = mintCompOffset(cP) + mintCompOfVocID(lintX)
                    y1 = mintCompOffset(cP) + mintCompOfVocID(lintY)
                    Select Case .meintFT
                        ' These type groups must match those used in Sort when the buffers were
                        ' laid out, or the wrong buffer would be read.
                        Case genuFT.Units, genuFT.TutPos, genuFT.TutBox, genuFT.Book, genuFT.Value, genuFT.VocID, genuFT.Filter, genuFT.Sort, genuFT.SelRef
                            'Integer...
                            'Compare...
                            lint1 = mintCompInteger(x1)
                            lint2 = mintCompInteger(y1)
                            If lint1 < lint2 Then
                                Compare = -1
                            ElseIf lint1 > lint2 Then
                                Compare = 1
                            Else
                                Compare = 0
                            End If

                        Case genuFT.TutNextDate, genuFT.RandomFix, genuFT.RandomVar, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age, genuFT.DateCreated, genuFT.DateChanged, genuFT.SelNum
                            'Single...
                            'Compare...
                            lsng1 = msngCompSingle(x1)
                            lsng2 = msngCompSingle(y1)
                            If lsng1 < lsng2 Then
                                Compare = -1
                            ElseIf lsng1 > lsng2 Then
                                Compare = 1
                            Else
                                Compare = 0
                            End If

                        Case Else
                            'String...
                            Compare = mCompareInfo(cP).Compare(mstrCompStr(x1), mstrCompStr(y1))
                    End Select

                    'Get Compare-return control...
                    If Compare <> 0 Then
                        If .mblnDesc Then
                            'Reverse compare...
                            Compare = -Compare
                        End If
                        Exit For
                    End If
                End With
            Next cP
        End Function
    End Class
End Class
