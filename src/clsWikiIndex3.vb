' Keeps a growable array of web directory file entries, of which only the first mintItemCount
' slots are in use, and offers lookup, creation and aggregate figures over them. Item by link
' string either finds an entry case-insensitively or creates one and appends it through Add, so
' callers get an entry either way. EntrySum, LastUpdated and CpMSum walk the used slots. Sort
' orders those slots by file name in the culture of the target group. The shared CpM turns a count
' and a creation date into a per-month rate.
Option Strict On
Option Explicit On
Option Infer Off


Class clsWikiIndex3
    Friend mblnAllowWrite As Boolean
    Friend mTargetGroup As clsLanguage
    Friend mstrFolder As String
#Disable Warning IDE1006 ' Benennungsstile: Nachgestelltes Zeichen "'" ist ungültig.
    ''' <summary>
    ''' Backing array, usually larger than needed, so every loop stops at mintItemCount rather than
    ''' at its Length.
    ''' </summary>
    Friend mItem() As clsWebDirFile
#Enable Warning IDE1006 ' Benennungsstile: Nachgestelltes Zeichen "'" ist ungültig.
    Private mintItemCount As Int32

    Friend Sub New(vTargetGroup As clsLanguage, vstrFolder As String)
        mTargetGroup = vTargetGroup
        mstrFolder = vstrFolder
        mblnAllowWrite = True
    End Sub

    ''' <summary>
    ''' Grows the array only when it is full, to an upper bound of (count+1)*1.2. The first call
    ''' creates mItem(1), which has two slots; with two entries it becomes mItem(CInt(3.6)) =
    ''' mItem(4), which has five slots.
    ''' </summary>
    Friend Sub Add(vNewEntry As clsWebDirFile)
        If mItem Is Nothing OrElse
            mItem.Length <= mintItemCount Then ReDim Preserve mItem(CInt((mintItemCount + 1) * 1.2))
        mItem(mintItemCount) = vNewEntry
        mintItemCount += 1
    End Sub

    Friend Sub Dispose()
        For N As Int32 = 0 To mintItemCount - 1
            If mItem(N) IsNot Nothing Then mItem(N).Dispose()
            mItem(N) = Nothing
        Next
    End Sub

    Friend ReadOnly Property ItemCount() As Integer
        Get
            Return mintItemCount
        End Get
    End Property

    ''' <summary>
    ''' Returns the entry whose download URL matches the link ignoring case, found by linear search.
    ''' When none matches, a new entry with that URL is appended, so the result is never Nothing and
    ''' rblnItemIsNew tells the caller whether to fill it in.
    ''' </summary>
    Friend Function Item(vstrVFLink As String, Optional ByRef rblnItemIsNew As Boolean = False) As clsWebDirFile
        Dim mWebDirFile As clsWebDirFile = Nothing
        Dim N As Int32

        For N = 0 To mintItemCount - 1
            If UCase(mItem(N).mstrURLDownload) = UCase(vstrVFLink) Then
                mWebDirFile = mItem(N)
                Exit For
            End If
        Next
        ' Set before the new entry is created, so True means that no existing entry matched.
        rblnItemIsNew = (mWebDirFile Is Nothing)
        If mWebDirFile Is Nothing Then
            mWebDirFile = New clsWebDirFile()

            Add(mWebDirFile)
            mWebDirFile.mstrURLDownload = vstrVFLink
        End If
        Item = mWebDirFile
    End Function

    ''' <summary>
    ''' Access by position; an index outside 0 to ItemCount-1 is reported through UnexpectedCase and
    ''' yields Nothing.
    ''' </summary>
    Friend Function Item(vintIItem As Int32) As clsWebDirFile
        If vintIItem < 0 OrElse vintIItem >= mintItemCount Then
            UnexpectedCase("")
            Return Nothing
        End If
        Item = mItem(vintIItem)
    End Function

    Friend ReadOnly Property EntrySum() As Integer
        Get
            Dim N As Int32
            Dim intSum As Int32

            For N = 0 To mintItemCount - 1
                intSum += mItem(N).mintNVoc
            Next
            Return intSum
        End Get
    End Property

    ''' <summary>
    ''' Latest mdtmDateChanged among the entries; an empty index returns DtmMinValue().
    ''' </summary>
    Friend ReadOnly Property LastUpdated() As Date
        Get
            Dim N As Int32
            Dim dtmLastUpdated As Date

            dtmLastUpdated = DtmMinValue()
            For N = 0 To mintItemCount - 1
                dtmLastUpdated = MaxDtm(dtmLastUpdated,
                    mItem(N).mdtmDateChanged)
            Next
            Return dtmLastUpdated
        End Get
    End Property

    ''' <summary>
    ''' Sorts only slots 0 to mintItemCount-1, so spare slots stay at the end; when MONO is defined
    ''' the body is excluded and entries keep the order in which they were added.
    ''' </summary>
    Friend Sub Sort()
#If Not MONO Then
        Dim mCompare As clsCompareByFileOrCPM

        mCompare = New clsCompareByFileOrCPM(mTargetGroup)
        clsSort(Of clsWebDirFile).Sort(mItem, 0, mintItemCount, mCompare, Nothing, 0, 100)
#End If
    End Sub

    ''' <summary>
    ''' Orders entries by mstrFile with the culture-aware comparison for the target group's ISOLang,
    ''' or by the invariant culture when no group was given.
    ''' </summary>
    Private Class clsCompareByFileOrCPM
        Implements System.Collections.Generic.IComparer(Of clsWebDirFile)

        Friend Const mblnSORT_BY_CPM As Boolean = False
        Private mCompareInfo As clsCompareInfo

        Friend Sub New(vTargetGroup As clsLanguage)
            If vTargetGroup Is Nothing Then
                mCompareInfo = clsCompareInfo.FromInvariantCulture()
            Else
                mCompareInfo = New clsCompareInfo(vTargetGroup.ISOLang)
            End If
        End Sub

        Public Function Compare(x As clsWebDirFile, y As clsWebDirFile) As Integer Implements System.Collections.Generic.IComparer(Of clsWebDirFile).Compare
            Return mCompareInfo.Compare(x.mstrFile, y.mstrFile)
        End Function
    End Class

    ''' <summary>
    ''' Rate of vintCount per month since creation: 30 over 365.25 days is 12 months, giving 2.5. It
    ''' returns vsngOldDpMValue unchanged when the count is zero or less, the date is not strictly
    ''' between DtmMinValue() and Now, mintStatMinDays is negative, or the age rounded to whole days
    ''' is below mintStatMinDays.
    ''' </summary>
    Friend Shared Function CpM(vintCount As Int32, vdtmDateTimeCreated As Date, vWikiRef As clsWikiRef, vsngOldDpMValue As Single) As Single
        Dim dblTotalDays As Double, dblMonthCalc As Double

        If vintCount <= 0 Then Return vsngOldDpMValue
        If vdtmDateTimeCreated <= DtmMinValue() Or
                vdtmDateTimeCreated >= Now Then Return vsngOldDpMValue
        If vWikiRef.mintStatMinDays < 0 Then Return vsngOldDpMValue
        dblTotalDays = Now.Subtract(vdtmDateTimeCreated).TotalDays
        If CInt(dblTotalDays) >= vWikiRef.mintStatMinDays Then
            dblMonthCalc = dblTotalDays * (12 / 365.25)
            Try
                ' Any exception raised while dividing or converting falls back to the previous
                ' value.
                CpM = CSng(vintCount / dblMonthCalc)

            Catch ex As Exception
                CpM = vsngOldDpMValue
            End Try
        Else
            Return vsngOldDpMValue
        End If
    End Function

    ''' <summary>
    ''' Sums msngDpM over the entries, skipping zero and negative values.
    ''' </summary>
    Friend ReadOnly Property CpMSum() As Single
        Get
            Dim sngSum As Single
            Dim N As Int32

            For N = 0 To mintItemCount - 1
                If mItem(N).msngDpM > 0 Then sngSum += mItem(N).msngDpM
            Next
            Return sngSum
        End Get
    End Property

End Class
