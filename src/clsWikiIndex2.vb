''' <summary>
''' Second index level: a growable list of clsWikiIndex2Item entries for one target language group
''' given at construction. Items are found or created by their Index3 link, found by folder name, or
''' read by position, with case-insensitive name matching. Totals and the group's native caption are
''' derived from the items. Sort orders by folder with a compare culture taken from the group's ISO
''' language. Dispose passes down into each item's clsWikiIndex3, which CreateIndex3 builds from the
''' item's target group and folder.
''' </summary>
Friend Class clsWikiIndex2
    Friend mblnAllowWrite As Boolean = True
    Friend mTargetGroup As clsLanguage
    Friend mItem() As clsWikiIndex2Item
    Private mintItemCount As Integer

    Friend Sub New(ByVal vTargetGroup As clsLanguage)
        mTargetGroup = vTargetGroup
    End Sub

    ''' <summary>
    ''' Same growth rule as the Index1 list: when full, the upper bound becomes CInt((count + 1) *
    ''' 1.2), so count 5 gives upper bound 7.
    ''' </summary>
    Friend Sub Add(ByVal vNewEntry As clsWikiIndex2Item)

        If mItem Is Nothing OrElse mItem.Length <= mintItemCount Then
            ReDim Preserve mItem(CInt((mintItemCount + 1) * 1.2))
        End If

        mItem(mintItemCount) = vNewEntry
        mintItemCount += 1

    End Sub

    ''' <summary>
    ''' Disposes the items in use, each of which disposes its own Index3.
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
    ''' <param name="vstrIndex3Link">Index3-Seitenname</param>
    ''' <param name="rblnItemIsNew">Out-Parameter, True wenn Item neu erzeugt wurde, sonst False</param>
    Friend Function Item(ByVal vstrIndex3Link As String, Optional ByRef rblnItemIsNew As Boolean = False) As clsWikiIndex2Item

        Dim tIdxItem As clsWikiIndex2Item = Nothing
        For I As Integer = 0 To mintItemCount - 1
            If UCase(mItem(I).mstrIndex3Link) = UCase(vstrIndex3Link) Then
                tIdxItem = mItem(I)
                Exit For
            End If
        Next

        rblnItemIsNew = (tIdxItem Is Nothing)
        If tIdxItem Is Nothing Then
            tIdxItem = New clsWikiIndex2Item
            Add(tIdxItem)
            tIdxItem.mstrIndex3Link = vstrIndex3Link
        End If

        Return tIdxItem

    End Function

    ''' <summary>
    ''' Liefert das vorhandene Item zum angegebenen Ordnernamen bzw. Nothing, wenn kein solches Item existiert.
    ''' </summary>
    ''' <param name="vstrFolder">Ordnername</param>
    Friend Function Item(ByVal vblnDummyBool As Boolean, ByVal vstrFolder As String) As clsWikiIndex2Item

        Dim tIdxItem As clsWikiIndex2Item = Nothing
        For I As Integer = 0 To mintItemCount - 1
            If UCase(mItem(I).mstrFolder) = UCase(vstrFolder) Then
                tIdxItem = mItem(I)
                Exit For
            End If
        Next

        Return tIdxItem

    End Function

    ''' <summary>
    ''' Zeigt das Item anhand seiner laufenden Itemnummer an.
    ''' </summary>
    ''' <param name="vintIItem">Laufende Itemnummer von 0 .. ItemCount-1</param>
    ''' <returns>clsWikiIndex2Item</returns>
    Friend Function Item(ByVal vintIItem As Integer) As clsWikiIndex2Item
        If vintIItem < 0 OrElse vintIItem >= mintItemCount Then
            UnexpectedCase("")
            Return Nothing
        End If
        Return mItem(vintIItem)
    End Function

    ''' <summary>
    ''' Sums only the filled slots; an empty list gives 0, and EntrySum below works the same way.
    ''' </summary>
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
    ''' Latest item date, or DtmMinValue() when there are no items.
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

    ''' <summary>
    ''' Takes the first non-empty mstrNativeCaption in the current item order, so the result can
    ''' change after Sort; the empty string is returned when no item has a caption.
    ''' </summary>
    Friend ReadOnly Property TargetGroupNativeCaption() As String
        Get

            Dim tstrTargetGroupNativeTitle As String = ""

            For I As Integer = 0 To mintItemCount - 1
                If Not String.IsNullOrEmpty(mItem(I).mstrNativeCaption) Then
                    tstrTargetGroupNativeTitle = mItem(I).mstrNativeCaption
                    Exit For
                End If
            Next

            Return tstrTargetGroupNativeTitle

        End Get

    End Property

    Private Class clsCompareByFolder
        Implements System.Collections.Generic.IComparer(Of clsWikiIndex2Item)

        Private mCompareInfo As clsCompareInfo

        ''' <summary>
        ''' Without a target group the comparison uses the invariant culture; otherwise it follows
        ''' the rules for the group's ISO language.
        ''' </summary>
        Friend Sub New(ByVal vTargetGroup As clsLanguage)
            If vTargetGroup Is Nothing Then
                mCompareInfo = clsCompareInfo.FromInvariantCulture
            Else
                mCompareInfo = New clsCompareInfo(vTargetGroup.ISOLang)
            End If

        End Sub
        Public Function Compare(ByVal x As clsWikiIndex2Item, ByVal y As clsWikiIndex2Item) As Integer Implements System.Collections.Generic.IComparer(Of clsWikiIndex2Item).Compare
            Return mCompareInfo.Compare(x.mstrFolder, y.mstrFolder)
        End Function

    End Class

    ''' <summary>
    ''' Sortiert die Items nach Ordnername.
    ''' </summary>
    Friend Sub Sort()
        ' Uses the mTargetGroup given at construction, so folder order follows that language's
        ' comparison rules.
        Call clsSort(Of clsWikiIndex2Item).Sort(mItem, 0, mintItemCount, New clsCompareByFolder(mTargetGroup), Nothing, 0, 100)
    End Sub

    ''' <summary>
    ''' Only positive msngCpM values add to the implicit return value; an empty list or all
    ''' non-positive values give 0.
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
''' One Index2 entry, found by mstrIndex3Link or mstrFolder; mIndex3 is Nothing until CreateIndex3
''' runs.
''' </summary>
Friend Class clsWikiIndex2Item

    Friend msngCpM As Single
    Friend mstrFolder As String
    Friend mstrNativeCaption As String
    Friend mstrIndex3Link As String
    Friend mintPageCount As Integer
    Friend mintEntryCount As Integer
    Friend mdtmLastUpdated As Date
    Friend mblnAddedToDownloadManager As Boolean
    Friend mIndex3 As clsWikiIndex3
    Private mTargetGroup As clsLanguage

    ''' <summary>
    ''' mstrFolder is read here and handed to the new clsWikiIndex3 together with TargetGroup, so it
    ''' needs its value before the call.
    ''' </summary>
    Friend Sub CreateIndex3()

        mIndex3 = New clsWikiIndex3(TargetGroup, mstrFolder)

    End Sub

    ''' <summary>
    ''' Computed lazily from this item through clsWikiPageNames and cached until Dispose clears it.
    ''' </summary>
    Friend ReadOnly Property TargetGroup() As clsLanguage
        Get
            If mTargetGroup Is Nothing Then
                mTargetGroup = clsWikiPageNames.TargetGroup(Me)
            End If
            Return mTargetGroup
        End Get
    End Property

    ''' <summary>
    ''' Disposes the child index first, then clears the download-manager flag and both references.
    ''' </summary>
    Friend Sub Dispose()

        If mIndex3 IsNot Nothing Then mIndex3.Dispose()
        mblnAddedToDownloadManager = False
        mIndex3 = Nothing
        mTargetGroup = Nothing

    End Sub

End Class
