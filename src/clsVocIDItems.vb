''' <summary>
''' Keeps items ordered by VocID in two 1-based arrays: a main sorted array and a small sorted
''' buffer that takes new inserts cheaply. Lookups binary-search both arrays. When the buffer
''' reaches a threshold near the square root of the main capacity, it is merged into the main array.
''' Save and CheckHashMatch merge first, so they only deal with the main array. CheckHashMatch
''' reconciles items with the current vocabulary table through their stored hashes: it keeps
''' matches, re-keys items whose hash moved to another VocID, drops the rest and re-sorts.
''' </summary>
Friend Class clsVocIDItems(Of clsItem As {clsVocIDItem, New})
    ''' <summary>
    ''' The main store is sorted ascending by VocID, with index 0 unused; mintNItem entries are used
    ''' out of a capacity of mintMItem.
    ''' </summary>
    Private mItem() As clsItem
    Private mintNItem As Integer
    Private mintMItem As Integer
    'Kleine Menge wird unsortiert zu mItemNew gefügt
    Private mItemNew() As clsItem
    Private mintNItemNew As Integer
    Private mintMItemNew As Integer
    'Ab wann umsortieren?
    Private mintNItemSqrt As Integer
    'WikiRevisionID, die dieser VokabelIDItem-Sammlung gültig ist
    Private mlngWikiRevisionID As Long

    Friend Sub New()
        MyBase.New()
        Clear()
    End Sub

    Friend Sub Clear()
        Dim i As Integer
        Dim clsItem0 As clsItem
        ' Entries are set to Nothing to release the items while both arrays keep their capacity;
        ' on the first call from New, both counts are 0 and nothing runs.
        If mintNItem > 0 Then
            For i = 1 To mintNItem
                mItem(i) = clsItem0
            Next i
            mintNItem = 0
        End If
        If mintNItemNew > 0 Then
            For i = 1 To mintNItemNew
                mItemNew(i) = clsItem0
            Next i
            mintNItemNew = 0
        End If
        mintNItemSqrt = 10
        mlngWikiRevisionID = 0
    End Sub

    Friend Sub Dispose()
        mintNItem = 0
        mintNItemNew = 0
        mItem = Nothing
        mItemNew = Nothing
    End Sub

    Friend ReadOnly Property Count As Integer
        Get
            ' Counts the items in both arrays, so buffered items that are not yet merged are
            ' included.
            Return mintNItem + mintNItemNew
        End Get
    End Property

    Friend Function HasItemOfVocID(ByVal vintVocID As Integer) As Boolean
        Return Not ItemOfVocID(vintVocID, False) Is Nothing
    End Function

    ''' <summary>
    ''' The index runs over mItem first and then the buffer: with 5 main items and 2 buffered items,
    ''' index 7 returns mItemNew(2). Order is sorted only within each part, not across them.
    ''' </summary>
    Friend Function ItemOfIndex(ByVal vintIItem As Integer) As clsItem
        If vintIItem <= 0 Then Return Nothing
        If vintIItem <= mintNItem Then Return mItem(vintIItem)
        If vintIItem <= mintNItem + mintNItemNew Then Return mItemNew(vintIItem - mintNItem)
        Return Nothing
    End Function

    'Item on index vintIItem of vintVocID
    'otherwise Nothing
    Friend Function ItemOfVocID(ByVal vintVocID As Integer, ByVal vblnCreateIfNotExists As Boolean) As clsItem
        Dim iTo As Integer
        Dim iChk1 As Integer
        Dim iChk2 As Integer
        Dim iC As Integer
        Dim intVocIDi As Integer
        Dim insertItem As clsItem
        Dim i As Integer

        'Suchen in älterer Menge
        iChk1 = 0
        ' Binary search over 1..mintNItem: iChk1 is the last index known to be below vintVocID,
        ' and iTo is the first index known to be above it.
        iTo = mintNItem + 1
        Do While iChk1 + 1 < iTo
            iC = (iChk1 + iTo) \ 2
            intVocIDi = mItem(iC).mintVocID
            If intVocIDi < vintVocID Then
                iChk1 = iC
            ElseIf intVocIDi > vintVocID Then
                iTo = iC
            Else
                Return mItem(iC)
            End If
        Loop

        'Suchen in neuer Menge (nur mit kleinen Teilen, also selten aufwändig)
        iChk1 = 0
        ' When this loop ends without a match, iTo is the position where vintVocID belongs in
        ' mItemNew, and the insert below reuses it.
        iTo = mintNItemNew + 1
        Do While iChk1 + 1 < iTo
            iC = (iChk1 + iTo) \ 2
            intVocIDi = mItemNew(iC).mintVocID
            If intVocIDi < vintVocID Then
                iChk1 = iC
            ElseIf intVocIDi > vintVocID Then
                iTo = iC
            Else
                Return mItemNew(iC)
            End If
        Loop

        'Nicht gefunden: Neu anfügen
        If Not vblnCreateIfNotExists Then Return Nothing

        ' Capacity grows by about 10%: with 0 items it becomes CInt(1.1)=1, and with 20 items it
        ' becomes CInt(23.1)=23, leaving room for the shift below.
        If mintNItemNew + 1 > mintMItemNew Then
            mintMItemNew = CInt((mintNItemNew + 1) * 1.1)
            ReDim Preserve mItemNew(mintMItemNew)
        End If

        ' Example: with buffer VocIDs 3 and 7, inserting 5 ends the search with iTo=2, so 7 moves
        ' to slot 3 and the new item takes slot 2.
        iChk2 = iTo
        If iChk2 <= mintNItemNew Then
            For i = mintNItemNew To iChk2 Step -1
                mItemNew(i + 1) = mItemNew(i)
            Next i
        End If

        insertItem = New clsItem
        insertItem.mintVocID = vintVocID
        mItemNew(iChk2) = insertItem
        mintNItemNew = mintNItemNew + 1
        ' Once the buffer reaches the threshold it is merged, so a buffered item found later by
        ' index may sit in mItem instead.
        If mintNItemNew >= mintNItemSqrt Then
            'new collection too large, transfer to mItem, sorted
            Call TransferItemNew()
        End If

        Return insertItem
    End Function

    'Item with VocID=vintVocID or new empty item if not exists
    Friend Function ItemOfVocIDOrEmptyItem(ByVal vintVocID As Integer) As clsItem
        Dim clsItemi As clsItem

        clsItemi = ItemOfVocID(vintVocID, False)
        'Nicht gefunden: Return New empty Item
        If clsItemi Is Nothing Then Return New clsItem
        Return clsItemi
    End Function

    Private Sub RedimItem(ByVal vintNewDim As Integer)
        'Neu dimenisioniert wird nur zum Vergrößern
        If vintNewDim > mintMItem Then
            mintMItem = vintNewDim
            ReDim Preserve mItem(mintMItem)
        End If
        'Schwellwert für neueinzufügende Item:
        CalcNItemSqrt()
    End Sub

    'mintNItem groß genug: Schwellwert für zu sortierende mItemNew bestimmen
    Private Sub CalcNItemSqrt()
        ' The threshold follows capacity: capacity 10 gives CInt(3.16)=3, and capacity 100 gives
        ' 10.
        mintNItemSqrt = CInt(System.Math.Sqrt(mintMItem))
    End Sub

    Private Sub TransferItemNew()
        'Join nach mItem und sortiert
        Dim iLO As Integer 'Old
        Dim iLN As Integer 'New
        Dim iLJ As Integer 'Index join
        'Muss ich selbst noch vergroessern?
        RedimItem(mintNItem + mintNItemNew)

        iLO = mintNItem
        iLN = mintNItemNew
        ' The merge fills mItem from its top end down, so main entries are moved up before their
        ' slots are overwritten. Example: main 2,8 and buffer 5 give slot 3=8, slot 2=5 and slot
        ' 1=2.
        For iLJ = mintNItem + mintNItemNew To 1 Step -1
            If iLN = 0 Then
                mItem(iLJ) = mItem(iLO)
                iLO = iLO - 1
            ElseIf iLO = 0 Then
                'Item from mItemNew
                mItem(iLJ) = mItemNew(iLN)
                mItemNew(iLN) = Nothing
                iLN = iLN - 1
            ElseIf mItem(iLO).mintVocID > mItemNew(iLN).mintVocID Then
                'Item from mItem
                mItem(iLJ) = mItem(iLO)
                iLO = iLO - 1
            Else
                'Item from mItemNew
                mItem(iLJ) = mItemNew(iLN)
                mItemNew(iLN) = Nothing
                iLN = iLN - 1
            End If
        Next iLJ

        'Gewechselt in alt
        mintNItem = mintNItem + mintNItemNew
        mintNItemNew = 0
    End Sub

    Friend Function Save(ByVal vstrPathFile As String) As Integer
        '0 = OK
        '-1 = NOK
        Dim fstr As System.IO.FileStream = Nothing
        Dim fwrt As System.IO.BinaryWriter = Nothing
        Dim i As Integer
        Dim objFileSecure As clsSecureSave

        ' Returns 0 on success and -1 for an empty path or any write failure.
        Save = -1
        If String.IsNullOrEmpty(vstrPathFile) Then Exit Function
        ' Merging first means only mItem has to be written.
        Call TransferItemNew()
        objFileSecure = New clsSecureSave(vstrPathFile)
        Try
            ' Writing goes to the path supplied by clsSecureSave, not directly to vstrPathFile.
            fstr = New System.IO.FileStream(objFileSecure.SavePathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, IO.FileShare.None)
            fwrt = New System.IO.BinaryWriter(fstr)
            ' Layout: two Int32 header values, the count, then for each item its VocID, its hash
            ' and the subclass payload, and finally the Int64 revision.
            fwrt.Write(40022)
            fwrt.Write(40050)
            fwrt.Write(mintNItem)
            For i = 1 To mintNItem
                fwrt.Write(mItem(i).mintVocID)
                fwrt.Write(mItem(i).mintLastHash)
                mItem(i).Save(fwrt)
            Next i
            fwrt.Write(mlngWikiRevisionID)
            Save = 0
        Catch ex As Exception
            objFileSecure.Exception(ex)
        Finally
            SecureClose(fwrt, fstr)
        End Try
        objFileSecure.FinishAndDispose(False)
    End Function

    Friend Function LoadOrCreate(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer
        '0 = OK
        '<0 = NOK
        If FileExists(vstrPathFile) Then Return Load(veintVersion, vstrPathFile)
        ' A missing file is not an error: the collection just starts empty.
        Call Clear()
        Return 0
    End Function


    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer
        '0 = OK
        '<0 = NOK
        Dim iC As Integer
        Dim iW As Integer
        Dim iV As Integer
        Dim i As Integer
        Dim frdr As System.IO.BinaryReader
        Dim fstr As System.IO.FileStream

        Load = -1

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                'Old format deprecated
                Call UnexpectedCase("")
            Case Else
                fstr = Nothing
                frdr = Nothing
                Try
                    fstr = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    frdr = New System.IO.BinaryReader(fstr)
                    iW = frdr.ReadInt32
                    iV = frdr.ReadInt32
                    ' A file whose first header value exceeds 40050 is refused and leaves the
                    ' collection empty.
                    If 40050 < iW Then
                        VersionError(vstrPathFile, iW)
                        Call Clear()
                        Exit Function
                    End If
                    iC = frdr.ReadInt32
                    Call Clear()
                    ' This sizes mItem for all iC items in one step and sets the merge threshold.
                    Call RedimItem(iC)
                    For i = 1 To iC
                        mItem(i) = New clsItem
                        mItem(i).mintVocID = frdr.ReadInt32
                        mItem(i).mintLastHash = frdr.ReadInt32
                        Call mItem(i).Load(veintVersion, frdr, iV)
                        ' The count is advanced per item, so a read failure part-way leaves
                        ' mintNItem matching the filled entries.
                        mintNItem = i
                    Next i
                    Call CalcNItemSqrt()
                    ' The second header value acts as the file version: it is passed to each
                    ' item's Load and decides whether a revision follows.
                    If iV < 40022 Then
                        'Ohne WikiRevisionID: Neutelementwert
                        mlngWikiRevisionID = 0
                    Else
                        mlngWikiRevisionID = frdr.ReadInt64
                    End If
                    Load = 0
                Catch ex As Exception
                    Call ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
                Finally
                    SecureClose(frdr, fstr)
                End Try
        End Select
    End Function

#Region "HashItem"
    ''' <summary>
    ''' A zero hash counts as missing; the search stops at the first one found in either array.
    ''' </summary>
    Friend ReadOnly Property HashMissing As Boolean
        Get
            Dim blnHashMissing As Boolean
            Dim iL As Integer

            blnHashMissing = False

            'Alter Teil
            For iL = 1 To mintNItem
                If mItem(iL).mintLastHash = 0 Then
                    blnHashMissing = True
                    Exit For
                End If
            Next iL

            'Neuer Teil
            If Not blnHashMissing Then
                For iL = 1 To mintNItemNew
                    If mItemNew(iL).mintLastHash = 0 Then
                        blnHashMissing = True
                        Exit For
                    End If
                Next iL
            End If

            Return blnHashMissing
        End Get
    End Property

    Friend Sub RefreshHash(ByVal vVF As clsVF, Optional ByVal vblnOnlyIfMissing As Boolean = False)
        'Hash aktualisieren
        Dim i As Integer

        ' Without a vocabulary source there is nothing to hash against, so nothing is changed.
        If vVF Is Nothing Then
            Call UnexpectedCase("")
            Exit Sub
        End If
        For i = 1 To mintNItem
            Call mItem(i).RefreshHash(vVF, vblnOnlyIfMissing)
        Next i
        For i = 1 To mintNItemNew
            Call mItemNew(i).RefreshHash(vVF, vblnOnlyIfMissing)
        Next i
    End Sub

    Friend Sub CheckHashMatch(ByVal vVF As clsVF)
        Dim clsHashItemsVocIDOfHash As clsHashItems(Of clsVocIDOfHashItem)
        Dim lngWikiRevisionID As Long
        Dim intHash As Integer
        Dim intVocIDMaxHash As Integer
        Dim intCurVocIDOfHash() As Integer
        Dim blnCurVocIDUsed() As Boolean
        Dim blnItemUsed() As Boolean
        Dim row As DataRow
        Dim blnMatchFound As Boolean
        Dim clsVocIDOfHashi As clsVocIDOfHashItem
        Dim clsVocIDItemi As clsVocIDItem
        Dim i As Integer
        Dim intNNNew As Integer
        Dim iA As Integer
        Dim [iN] As Integer
        Dim iO As Integer

        ' The work is skipped when the collection is empty or the stored revision equals the
        ' current one. The new revision is stored before the work, so a repeated call for the same
        ' revision does nothing.
        If Count = 0 Then Exit Sub

        'Qualitätskriterium: Überhaupt überprüfen?
        lngWikiRevisionID = vVF.WikiRevisionID
        If mlngWikiRevisionID = lngWikiRevisionID Then Exit Sub
        mlngWikiRevisionID = lngWikiRevisionID

        'Bereinigen:
        Call TransferItemNew()

        clsHashItemsVocIDOfHash = New clsHashItems(Of clsVocIDOfHashItem)
        Call vVF.CalcVocIDMax()
        intVocIDMaxHash = vVF.mintVocIDMax
        ' These arrays are indexed by VocID up to vVF.mintVocIDMax. An item whose VocID is larger
        ' is skipped in the first pass.
        ReDim intCurVocIDOfHash(intVocIDMaxHash)
        ReDim blnCurVocIDUsed(intVocIDMaxHash)
        ReDim blnItemUsed(mintNItem)
        '---------------------------------------------------------------------------------------------
        For Each row In vVF.mdtabVoc.Rows
            iO = CInt(clsVF.VocID(row))
            intHash = CInt(clsVF.Hash(row))
            'Lookup Hash->VocID
            clsVocIDOfHashi = clsHashItemsVocIDOfHash.ItemOfHash(intHash, True)
            clsVocIDOfHashi.mintCurVocID = iO
            'Loop Check Curent VocID->Hash
            intCurVocIDOfHash(iO) = intHash
        Next row

        'Gleicher Hash: VocID = intCurVocID
        '------------------------------
        [iN] = 0
        ' First pass: an item whose VocID still has its stored hash is kept, and that VocID is
        ' marked as taken. Example: an item with VocID 12 and hash 555 is kept if row 12 still
        ' hashes to 555.
        For iA = 1 To mintNItem
            clsVocIDItemi = mItem(iA)
            iO = clsVocIDItemi.mintVocID
            If iO <= intVocIDMaxHash Then
                If clsVocIDItemi.mintLastHash = intCurVocIDOfHash(iO) Then
                    'Same Vocabulary!
                    blnItemUsed(iA) = True
                    blnCurVocIDUsed(iO) = True
                    [iN] = [iN] + 1
                End If
            End If
        Next iA
        ' Every item matched as it stands, so no re-keying, deletion or sort is needed.
        If [iN] = mintNItem Then Exit Sub

        'Finden möglicherweise umbenannter Vokabel
        '------------------------------------------
        blnMatchFound = False
        ' Second pass: an unmatched item looks up the VocID that now owns its stored hash and is
        ' moved to that VocID if no other item has taken it. Example: hash 555 now on row 20 turns
        ' item 12 into item 20.
        For iA = 1 To mintNItem
            If blnItemUsed(iA) Then Continue For
            clsVocIDItemi = mItem(iA)
            'Lookup Hash->VocID
            clsVocIDOfHashi = clsHashItemsVocIDOfHash.ItemOfHash(clsVocIDItemi.mintLastHash, False)
            If clsVocIDOfHashi Is Nothing Then Continue For
            iO = clsVocIDOfHashi.mintCurVocID
            'Test if iCurVocID already used
            If Not blnCurVocIDUsed(iO) Then
                'Name changed VocID -> intCurVocID
                blnItemUsed(iA) = True
                blnCurVocIDUsed(iO) = True
                clsVocIDItemi.mintVocID = iO
                [iN] = [iN] + 1
                blnMatchFound = True
            End If
        Next iA

        'Nicht verwendete Vokabeln löschen
        '----------------------------------------------------------------
        If [iN] < mintNItem Then
            intNNNew = 0
            For i = 1 To mintNItem
                If blnItemUsed(i) Then
                    intNNNew = intNNNew + 1
                    mItem(intNNNew) = mItem(i)
                End If
            Next i
            If intNNNew < mintNItem Then
                For iA = intNNNew + 1 To mintNItem
                    mItem(iA) = Nothing
                Next iA
            End If
            mintNItem = intNNNew
        End If

        'Sort by VocID, if match found
        '-----------------------------
        If blnMatchFound Then Call clsSort(Of clsItem).Sort(mItem, 1, mintNItem,
                                               New clsCompareByVocID, Nothing, 0, 100)
    End Sub

    ''' <summary>
    ''' Orders items ascending by VocID, using explicit comparisons rather than subtraction, which
    ''' could overflow for far-apart values.
    ''' </summary>
    Private Class clsCompareByVocID : Implements IComparer(Of clsItem)
        Public Function Compare(ByVal x As clsItem, ByVal y As clsItem) As Integer Implements System.Collections.Generic.IComparer(Of clsItem).Compare
            If x.mintVocID < y.mintVocID Then
                Return -1
            ElseIf x.mintVocID > y.mintVocID Then
                Return 1
            Else
                Return 0
            End If
        End Function
    End Class
#End Region

End Class
