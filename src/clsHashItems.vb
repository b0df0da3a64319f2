''' <summary>
''' Keeps a set of items keyed by an integer hash, split into a chain of levels where each level
''' holds its own array sorted by hash. Lookups start at the top level and binary-search each level
''' in turn down the chain, and a missing item is created in the deepest level. When a lower level
''' reaches its threshold it merges into its parent, while the top level multiplies its threshold by
''' 16 and extends the chain, so most inserts shift only a small array. Before saving, every level
''' is merged into the top, which is written as a count followed by each hash and the item's own
''' data. Loading reads that back and rebuilds the thresholds, and clsHashItem is the base every
''' stored item derives from.
''' </summary>
Friend MustInherit Class clsHashItem

    ''' <summary>
    ''' Sort key of every level's array; a lookup stops at the first level holding it, so one hash
    ''' is expected only once across the chain.
    ''' </summary>
    Friend mintHash As Integer

    Friend MustOverride Sub Save(ByVal vbwrNN As System.IO.BinaryWriter)
    ''' <summary>
    ''' Each Load must read exactly what the matching Save wrote, because the collection reads the
    ''' next item's hash straight after it.
    ''' </summary>
    Friend MustOverride Sub Load(ByVal vbrdNN As System.IO.BinaryReader, _
            ByVal vintFileVersion As Integer)

    Friend MustOverride Sub Save(ByVal vswrNN As System.IO.StreamWriter)
    Friend MustOverride Sub Load(ByVal vsrdNN As System.IO.StreamReader, _
            ByVal vintFileVersion As Integer)

End Class


Friend Class clsHashItems(Of clsItem As {clsHashItem, New})

    ''' <summary>
    ''' Starting merge threshold of a level, and the factor by which the top level's threshold
    ''' grows.
    ''' </summary>
    Private Const mintFLUSH_FAC As Integer = 16
    Private Const mdblREDIM_FAC As Double = 1.1

    Private mParentItems As clsHashItems(Of clsItem) = Nothing
    ''' <summary>
    ''' One-based: slot 0 is never used, and slots 1 to mintNItem are kept in ascending hash order.
    ''' </summary>
    Private mItem() As clsItem
    Private mintNItem As Integer
    ''' <summary>
    ''' Highest index allocated in mItem.
    ''' </summary>
    Private mintMItem As Integer
    ''' <summary>
    ''' Once mintNItem reaches this, a lower level merges into its parent and the top level raises
    ''' it instead.
    ''' </summary>
    Private mintFlushAt As Integer = mintFLUSH_FAC

    ''' <summary>
    ''' Next smaller level; new items always land in the deepest one.
    ''' </summary>
    Private mChildItems As clsHashItems(Of clsItem) = Nothing

    Friend Sub New()
    End Sub

    ''' <summary>
    ''' Used only by RefreshFlushAt to add a level linked back to this one.
    ''' </summary>
    Private Sub New(ByVal vParentItems As clsHashItems(Of clsItem))

        mParentItems = vParentItems
    End Sub

    ''' <summary>
    ''' Empties this level and disposes the whole chain below, but keeps the array's capacity.
    ''' </summary>
    Friend Sub Clear()

        If mintNItem > 0 Then
            For J As Integer = 1 To mintNItem
                mItem(J) = Nothing
            Next
            mintNItem = 0
        End If
        If Not mChildItems Is Nothing Then
            mChildItems.Dispose()
            mChildItems = Nothing
        End If

        mintFlushAt = mintFLUSH_FAC
    End Sub

    Friend Sub Dispose()

        Clear()
        mItem = Nothing
        mChildItems = Nothing
        mParentItems = Nothing
    End Sub

    Friend ReadOnly Property Count() As Integer
        Get
            If mChildItems Is Nothing Then
                Return mintNItem
            Else
                Return mintNItem + mChildItems.Count
            End If
        End Get
    End Property

    Private ReadOnly Property IsTopParentItems() As Boolean
        Get
            Return mParentItems Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Indexes run through the levels in chain order, not in global hash order: with 20 items here
    ''' and 3 in the child, index 22 returns the child's item 2.
    ''' </summary>
    Friend Function ItemOfIndex(ByVal vintIItem As Integer) As clsItem
        If vintIItem < 1 Then
            Return Nothing
        ElseIf vintIItem <= mintNItem Then
            Return mItem(vintIItem)
        ElseIf Not mChildItems Is Nothing Then
            Return mChildItems.ItemOfIndex(vintIItem - mintNItem)
        Else
            Return Nothing
        End If
    End Function

    Friend Function HasItemOfHash(ByVal vintHash As Integer) As Boolean

        Return Not ItemOfHash(vintHash, False) Is Nothing
    End Function

    Friend Function ItemOfHash(ByVal vintHash As Integer, _
            ByVal vblnCreateIfNotExists As Boolean) As clsItem
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        ' I1 and I2 act as exclusive bounds, so on exit I2 is the first slot whose hash is larger;
        ' searching 10 in 5, 9, 12 ends with I2 = 3.
        I1 = 0
        I2 = mintNItem + 1
        Do While I1 + 1 < I2
            I3 = ((I1 + I2) \ 2)
            Select Case mItem(I3).mintHash
                Case Is < vintHash
                    I1 = I3
                Case Is > vintHash
                    I2 = I3
                Case Else
                    Return mItem(I3)
            End Select
        Loop

        ' Not on this level: search lower, and create only when this is the deepest level, at slot
        ' I2 so the order stays sorted.
        If Not mChildItems Is Nothing Then
            Return mChildItems.ItemOfHash(vintHash, vblnCreateIfNotExists)
        ElseIf Not vblnCreateIfNotExists Then
            Return Nothing
        Else
            ItemOfHash = New clsItem
            ItemOfHash.mintHash = vintHash
            InsertItem(ItemOfHash, I2)
        End If
    End Function

    Private Sub InsertItem(ByVal vNewItem As clsItem, ByVal vintInsertAt As Integer)

        ' Grows capacity by about 10 percent: a full level of 9 items becomes CInt(10 * 1.1) = 11
        ' slots.
        If mintNItem + 1 > mintMItem Then
            mintMItem = CInt((mintNItem + 1) * mdblREDIM_FAC)
            ReDim Preserve mItem(mintMItem)
        End If
        If vintInsertAt <= mintNItem Then
            ' Shifts from the end so no item is overwritten before it has moved.
            For J As Integer = mintNItem To vintInsertAt Step -1
                mItem(J + 1) = mItem(J)
            Next
        End If
        mItem(vintInsertAt) = vNewItem
        mintNItem += 1

        CheckFlush()
    End Sub

    Friend Function RemoveItemOfHash(ByVal vintHash As Integer) _
            As Boolean
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        I1 = 0
        I2 = mintNItem + 1
        Do While I1 + 1 < I2
            I3 = (I1 + I2) \ 2
            Select Case mItem(I3).mintHash
                Case Is < vintHash
                    I1 = I3
                Case Is > vintHash
                    I2 = I3
                Case Else
                    ' Closes the gap by moving the later items one slot down.
                    Do While I3 < mintNItem
                        mItem(I3) = mItem(I3 + 1)
                        I3 += 1
                    Loop
                    mintNItem -= 1

                    Return True
            End Select
        Loop
        ' Not on this level, so removal is tried further down the chain.
        Return Not mChildItems Is Nothing AndAlso _
                mChildItems.RemoveItemOfHash(vintHash)
    End Function

    Friend Function ItemOfHashOrEmptyItem(ByVal vintHash As Integer) _
            As clsItem
        Dim lobjItem As clsItem

        ' When the hash is missing, a fresh item is returned without being inserted, so it carries
        ' the default hash.
        lobjItem = ItemOfHash(vintHash, False)
        If lobjItem Is Nothing Then
            Return New clsItem
        Else
            Return lobjItem
        End If
    End Function

    Private Sub RedimItem(ByVal vintNewDim As Integer)

        ' Only ever grows the array; a smaller size leaves it unchanged.
        If vintNewDim > mintMItem Then
            mintMItem = vintNewDim
            ReDim Preserve mItem(mintMItem)
        End If
    End Sub

    Private Sub CheckFlush()
        If mintNItem < mintFlushAt Then Return

        ' The top level has no parent to merge into, so it raises its threshold, while lower
        ' levels merge upward.
        If IsTopParentItems Then
            RefreshFlushAt()
        Else
            FlushToParent(False)
        End If
    End Sub

    Private Sub RefreshFlushAt()
        If IsTopParentItems Then
            ' With 16 items the threshold becomes 256; with 300 items it goes 16, 256, 4096.
            Do While mintFlushAt <= Count
                mintFlushAt *= mintFLUSH_FAC
            Loop
        Else
            ' Each lower level takes its parent's threshold divided by 16, for example 4096
            ' becomes 256.
            mintFlushAt = mParentItems.mintFlushAt \ mintFLUSH_FAC
        End If
        If Not mChildItems Is Nothing Then
            mChildItems.RefreshFlushAt()
        ElseIf mintFlushAt > mintFLUSH_FAC Then
            mChildItems = New clsHashItems(Of clsItem)(Me)
        End If
    End Sub

    Private Sub FlushAll()
        Dim lobj As clsHashItems(Of clsItem)

        lobj = Me
        Do While Not lobj.mChildItems Is Nothing
            lobj = lobj.mChildItems
        Loop
        ' Starting at the deepest level and forcing the cascade leaves every item in the top
        ' level, whatever the thresholds.
        lobj.FlushToParent(True)
    End Sub

    Private Sub FlushToParent(ByVal vblnForceCascade As Boolean)
        Dim I1 As Integer
        Dim I2 As Integer
        Dim I3 As Integer

        If mParentItems Is Nothing Then Return

        If mintNItem > 0 Then
            With mParentItems
                .RedimItem(.mintNItem + mintNItem)

                I1 = mParentItems.mintNItem
                I2 = mintNItem
                ' Merges both sorted arrays from the top end into the parent's grown array; parent
                ' 3, 8 and child 5 fill slot 3 with 8, slot 2 with 5, and slot 1 with 3.
                For I3 = mParentItems.mintNItem + mintNItem To 1 Step -1
                    If I2 = 0 Then
                        .mItem(I3) = .mItem(I1)
                        I1 -= 1
                    ElseIf I1 = 0 Then
                        .mItem(I3) = mItem(I2)
                        mItem(I2) = Nothing
                        I2 -= 1
                    ' On equal hashes the child's item goes to the higher slot.
                    ElseIf .mItem(I1).mintHash > mItem(I2).mintHash Then
                        .mItem(I3) = .mItem(I1)
                        I1 -= 1
                    Else
                        .mItem(I3) = mItem(I2)
                        mItem(I2) = Nothing
                        I2 -= 1
                    End If
                Next

                .mintNItem += mintNItem
            End With
            mintNItem = 0
        End If

        ' A forced flush moves everything upward, otherwise the parent merges on only once its own
        ' threshold is reached.
        If vblnForceCascade Then
            mParentItems.FlushToParent(vblnForceCascade)
        Else
            mParentItems.CheckFlush()
        End If
    End Sub

    Friend Function Save(ByVal vstrPathFile As String) As Integer
        Dim lobjFile As System.IO.FileStream = Nothing
        Dim lobjBWr As System.IO.BinaryWriter = Nothing
        Dim lintResult As Integer = -1
        Dim lobjSecureSave As clsSecureSave

        ' Returns -1 on failure and 0 on success.
        If String.IsNullOrEmpty(vstrPathFile) Then Return lintResult

        lobjSecureSave = New clsSecureSave(vstrPathFile)
        Try
            lobjFile = New System.IO.FileStream(lobjSecureSave.SavePathFile, _
                    System.IO.FileMode.Create, System.IO.FileAccess.Write, _
                    System.IO.FileShare.None)
            lobjBWr = New System.IO.BinaryWriter(lobjFile)

            ' Two header values come first; Load reads the second one back as the file version.
            lobjBWr.Write(30902)
            lobjBWr.Write(40050)

            Save(lobjBWr)

            lintResult = 0
        Catch expErr As System.Exception
            lobjSecureSave.Exception(expErr)
        Finally
            SecureClose(lobjBWr, lobjFile)
        End Try

        lobjSecureSave.FinishAndDispose(False)

        Return lintResult
    End Function

    Friend Sub Save(ByVal bwr As System.IO.BinaryWriter)
        ' Only the top level may save, because FlushAll has to gather every level into its array
        ' first.
        If Not IsTopParentItems Then modMain.UnexpectedCase("")
        FlushAll()

        '' Reihenfolge ist wichtig in Struktur!
        bwr.Write(mintNItem)
        For I As Integer = 1 To mintNItem
            bwr.Write(mItem(I).mintHash)
            mItem(I).Save(bwr)
        Next
    End Sub

    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        If Not IsTopParentItems Then modMain.UnexpectedCase("")
        FlushAll()

        '' Reihenfolge ist wichtig in Struktur!
        swr.WriteLine(DataStr(mintNItem))
        For I As Integer = 1 To mintNItem
            swr.WriteLine(DataStr(mItem(I).mintHash))
            mItem(I).Save(swr)
        Next
    End Sub

    Friend Function LoadOrCreate(ByVal veintVersion As modMain.genuVersion, _
            ByVal vstrPathFile As String) As Integer

        ' A missing file is not an error: the collection is emptied and 0 is returned.
        If FileExists(vstrPathFile) Then
            Return Load(veintVersion, vstrPathFile)
        Else
            Clear()
            Return 0
        End If
    End Function

    Friend Function Load(ByVal veintVersion As modMain.genuVersion, _
            ByVal vstrPathFile As String) As Integer
        Dim lobjBRd As System.IO.BinaryReader
        Dim lobjFile As System.IO.FileStream
        Dim lintResult As Integer = -1

        If Not IsTopParentItems Then modMain.UnexpectedCase("")

        ' Versions V1 to V3 are refused with -1.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2, genuVersion.V3
                modMain.UnexpectedCase("")
                Return lintResult
        End Select

        lobjFile = Nothing
        lobjBRd = Nothing
        Try
            Dim lintData As Integer
            Dim lintFileVersion As Integer

            lobjFile = New System.IO.FileStream(vstrPathFile, _
                    System.IO.FileMode.Open, System.IO.FileAccess.Read, _
                    System.IO.FileShare.Read)
            lobjBRd = New System.IO.BinaryReader(lobjFile)

            ' The first header value is read but not checked.
            lintData = lobjBRd.ReadInt32
            lintFileVersion = lobjBRd.ReadInt32

            ' Files with a version newer than the one Save writes are rejected, and the collection
            ' is left empty.
            If 40050 < lintFileVersion Then
                modMain.VersionError(vstrPathFile, lintFileVersion)
                Clear()
                Return lintResult
            End If

            Load(lobjBRd, lintFileVersion)

            lintResult = 0
        Catch expErr As System.Exception
            modMain.ErrorMsg(genuErrorLevel.High, expErr, vstrPathFile, "")
        Finally
            SecureClose(lobjBRd, lobjFile)
        End Try

        Return lintResult
    End Function

    Friend Sub Load(ByVal brd As System.IO.BinaryReader, _
            ByVal vintFileVersion As Integer)
        Dim I2 As Integer
        Dim I3 As Integer

        If Not IsTopParentItems Then modMain.UnexpectedCase("")

        '' Reihenfolge ist wichtig in Struktur!
        I2 = brd.ReadInt32
        Clear()
        RedimItem(I2)

        For I3 = 1 To I2
            '' Reihenfolge ist wichtig in Struktur!
            mItem(I3) = New clsItem
            mItem(I3).mintHash = brd.ReadInt32
            mItem(I3).Load(brd, vintFileVersion)
            ' The count advances only after an item has fully loaded, so if a read throws, only
            ' complete items are counted.
            mintNItem = I3
        Next

        ' Rebuilds the thresholds for the loaded count: 300 items raise the top level's threshold
        ' to 4096 and add a child level.
        CheckFlush()
    End Sub

    Friend Sub Load(ByVal srd As System.IO.StreamReader, _
            ByVal vintFileVersion As Integer)
        Dim I2 As Integer
        Dim I3 As Integer

        If Not IsTopParentItems Then modMain.UnexpectedCase("")

        '' Reihenfolge ist wichtig in Struktur!
        I2 = DataInt(srd.ReadLine, 0)
        Clear()
        RedimItem(I2)

        For I3 = 1 To I2
            '' Reihenfolge ist wichtig in Struktur!
            mItem(I3) = New clsItem
            mItem(I3).mintHash = DataInt(srd.ReadLine, 0)
            mItem(I3).Load(srd, vintFileVersion)
            mintNItem = I3
        Next

        CheckFlush()
    End Sub

End Class
