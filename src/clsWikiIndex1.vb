''' <summary>
''' Keeps a growable list of clsWikiIndex1Item entries, one per Index2 link, and derives totals over
''' them. Items are found or created by link, found by target language group, or read by position.
''' Each item lazily works out its target group through clsWikiPageNames and can own a clsWikiIndex2
''' built for that group. Sort orders items by native caption under the invariant culture, and
''' Dispose passes down into each item's Index2.
''' </summary>
Friend Class clsWikiIndex1
    Friend mblnAllowWrite As Boolean = True
    Friend mItem() As clsWikiIndex1Item
    Private mintItemCount As Integer

    ''' <summary>
    ''' When full, the upper bound becomes CInt((count + 1) * 1.2). Example from empty: upper bound
    ''' 1 (2 slots); at count 2 it becomes CInt(3.6) = 4 (5 slots); at count 5, CInt(7.2) = 7 (8
    ''' slots). Slots beyond mintItemCount stay Nothing.
    ''' </summary>
    Friend Sub Add(ByVal vNewEntry As clsWikiIndex1Item)

        If mItem Is Nothing OrElse mItem.Length <= mintItemCount Then
            ReDim Preserve mItem(CInt((mintItemCount + 1) * 1.2))
        End If

        mItem(mintItemCount) = vNewEntry
        mintItemCount += 1

    End Sub

    ''' <summary>
    ''' Disposes and clears each filled slot, which also disposes that item's Index2.
    ''' </summary>
    Friend Sub Dispose()

        For I = 0 To mintItemCount - 1
            If mItem(I) IsNot Nothing Then mItem(I).Dispose()
            mItem(I) = Nothing
        Next

    End Sub

    Friend ReadOnly Property ItemCount() As Integer
        Get
            Return mintItemCount
        End Get
    End Property

    ''' <summary>
    ''' Liefert ein vorhandene Item (wenn Item zum angegebenen Schlüssel existiert bzw. neu erstelltes Item (wenn Item noch nicht existiert).
    ''' </summary>
    ''' <param name="vstrIndex2Link">Index2-Seitenname</param>
    ''' <param name="rblnItemIsNew">Out-Parameter, True wenn Item neu erzeugt wurde, sonst False</param>
    Friend Function Item(ByVal vstrIndex2Link As String, Optional ByRef rblnItemIsNew As Boolean = False) As clsWikiIndex1Item

        Dim tIdxItem As clsWikiIndex1Item = Nothing
        For I As Integer = 0 To mintItemCount - 1
            If UCase(mItem(I).mstrIndex2Link) = UCase(vstrIndex2Link) Then
                tIdxItem = mItem(I)
                Exit For
            End If
        Next

        rblnItemIsNew = (tIdxItem Is Nothing)
        If tIdxItem Is Nothing Then
            tIdxItem = New clsWikiIndex1Item
            Add(tIdxItem)
            tIdxItem.mstrIndex2Link = vstrIndex2Link
        End If

        Return tIdxItem

    End Function

    ''' <summary>
    ''' Liefert den Index1-Eintrag mit der vorgegebenen Zielsprachengruppe. Liefert Nothing, wenn der Eintrag nicht existiert. Anhand von Index1 kann das Zielsprachen-ISO direkt ermittelt werden: Item(vTargetGroup).TargetGroup.ISOLang
    ''' </summary>
    Friend Function Item(ByVal vTargetGroup As clsLanguage) As clsWikiIndex1Item

        Dim tIdxItem As clsWikiIndex1Item = Nothing
        Dim tTestItem As clsWikiIndex1Item

        For I As Integer = 0 To mintItemCount - 1
            tTestItem = mItem(I)
            If tTestItem.TargetGroup.ISOLang.IsEqual(vTargetGroup.ISOLang, True) Then
                tIdxItem = tTestItem
                Exit For
            End If
        Next

        Return tIdxItem

    End Function

    ''' <summary>
    ''' Zeigt das Item anhand seiner laufenden Itemnummer an.
    ''' </summary>
    ''' <param name="vintIItem">Laufende Itemnummer von 0 .. ItemCount-1</param>
    ''' <returns>clsWikiIndex1Item</returns>
    Friend Function Item(ByVal vintIItem As Integer) As clsWikiIndex1Item
        If vintIItem < 0 OrElse vintIItem >= mintItemCount Then
            UnexpectedCase("")
            Return Nothing
        End If
        Return mItem(vintIItem)
    End Function

    Friend ReadOnly Property PageSum() As Integer
        Get

            Dim tintPageSum As Integer

            For I As Integer = 0 To mintItemCount - 1
                tintPageSum += mItem(I).mintPageCount
            Next

            Return tintPageSum

        End Get
    End Property

    Friend ReadOnly Property EntrySum() As Integer
        Get

            Dim tintEntrySum As Integer

            For I As Integer = 0 To mintItemCount - 1
                tintEntrySum += mItem(I).mintEntryCount
            Next

            Return tintEntrySum

        End Get
    End Property

    ''' <summary>
    ''' Latest mdtmLastUpdated over all items via MaxDtm; with no items the result is DtmMinValue().
    ''' </summary>
    Friend ReadOnly Property LastUpdated() As Date
        Get

            Dim tdtmLastUpdated As Date = DtmMinValue()

            For I As Integer = 0 To mintItemCount - 1
                tdtmLastUpdated = MaxDtm(tdtmLastUpdated, mItem(I).mdtmLastUpdated)
            Next

            Return tdtmLastUpdated

        End Get
    End Property

    Private Class clsCompareByNativeCaption
        Implements System.Collections.Generic.IComparer(Of clsWikiIndex1Item)

        Private mCompareInfo As clsCompareInfo

        Friend Sub New()
            mCompareInfo = clsCompareInfo.FromInvariantCulture
        End Sub

        Public Function Compare(ByVal x As clsWikiIndex1Item, ByVal y As clsWikiIndex1Item) As Integer Implements System.Collections.Generic.IComparer(Of clsWikiIndex1Item).Compare
            Return mCompareInfo.Compare(x.mstrNativeCaption, y.mstrNativeCaption)
        End Function
    End Class

    ''' <summary>
    ''' Sortiert die Items nach NativeCaption.
    ''' </summary>
    Friend Sub Sort()
        ' Items end in clsCompareByNativeCaption order, so positional indexes change while lookups
        ' by link or language are unaffected.
        Call clsSort(Of clsWikiIndex1Item).Sort(mItem, 0, mintItemCount, New clsCompareByNativeCaption, Nothing, 0, 100)
    End Sub

    ''' <summary>
    ''' Only positive msngCpM values are added to the property's implicit return variable, which
    ''' starts at 0; zero or negative values are skipped, and an empty list gives 0.
    ''' </summary>
    Friend ReadOnly Property CpMSum() As Single
        Get
            For I As Integer = 0 To mintItemCount - 1
                If mItem(I).msngCpM > 0 Then CpMSum += mItem(I).msngCpM
            Next
        End Get
    End Property

End Class

''' <summary>
''' One Index1 entry; callers fill its counts, caption and date, and mIndex2 exists only after
''' CreateIndex2.
''' </summary>
Friend Class clsWikiIndex1Item

    Friend msngCpM As Single
    Friend mintNForeign As Integer
    Friend mstrNativeCaption As String
    Friend mstrIndex2Link As String
    Friend mintPageCount As Integer
    Friend mintEntryCount As Integer
    Friend mdtmLastUpdated As Date
    Friend mblnAddedToDownloadManager As Boolean
    Friend mIndex2 As clsWikiIndex2
    Private mTargetGroup As clsLanguage

    ''' <summary>
    ''' Builds a new child index for this item's TargetGroup, computing that group first if needed.
    ''' </summary>
    Friend Sub CreateIndex2()

        mIndex2 = New clsWikiIndex2(TargetGroup)

    End Sub

    ''' <summary>
    ''' Computed once from this item through clsWikiPageNames and cached; Dispose clears the cache,
    ''' so the next access computes it again.
    ''' </summary>
    Friend ReadOnly Property TargetGroup() As clsLanguage
        Get
            If mTargetGroup Is Nothing Then
                mTargetGroup = clsWikiPageNames.TargetGroup(Me)
            End If
            Return mTargetGroup
        End Get
    End Property

    Friend Sub Dispose()

        If mIndex2 IsNot Nothing Then mIndex2.Dispose()
        mblnAddedToDownloadManager = False
        mIndex2 = Nothing
        mTargetGroup = Nothing

    End Sub

End Class
