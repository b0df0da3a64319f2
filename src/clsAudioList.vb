''' <summary>
''' Collects the distinct audio texts needed for vocabulary files into a 1-based item array, each
''' item carrying the instances where its text occurs. mintSort is an index permutation over mItem
''' that ItemID keeps ordered by item text so it can binary-search and insert. AddItem, Load and the
''' RemoveItems overloads only mark the order Unsorted, and the next ItemID re-sorts. AddVF walks
''' vocabulary rows into AddVEntry, which walks lines, additional info and gaps into AddText. In
''' missing-audio mode AddText groups new texts under context numbers prefixed to their sort keys.
''' Save and Load write and read the list as a text file with one value per line.
''' </summary>
Friend Class clsAudioList
  Friend mstrPathFile As String
  Friend mLang As clsLanguage

  Friend mdtmDateCreated As Date
  Friend mdtmDateWavFile As Date
  Friend mdtmDateCut As Date

  ''' <summary>
  ''' 1-based: slot 0 stays unused and mintNSourceVFile is the highest used index.
  ''' </summary>
  Friend mSourceVFile() As clsVFListItem
  Friend mintNSourceVFile As Integer

  Friend mintNWrd As Integer
  Friend mintNPhr As Integer
  ''' <summary>
  ''' mintNCut is only assigned by Load in this class and is written back by Save.
  ''' </summary>
  Friend mintNCut As Integer

  ''' <summary>
  ''' 1-based like mSourceVFile: mintNItem is the highest used slot and mintMItem the allocated
  ''' upper bound, which grows by half whenever mintNItem passes it.
  ''' </summary>
  Friend mItem() As clsAudioListItem
  Friend mintNItem As Integer
  Friend mintMItem As Integer 'mMItem: geplante Größe von mItem

  Private Enum menuSortType
    Unsorted
    ItemInstanceSortKey
    ItemText
  End Enum

  ''' <summary>
  ''' Records which ordering mintSort currently holds; ItemID depends on it being ItemText to
  ''' binary-search.
  ''' </summary>
  Private meintCurSortType As menuSortType
  ''' <summary>
  ''' mintSort(1..mintNItem) holds item indices in the order named by meintCurSortType, so
  ''' mItem(mintSort(k)) is the k-th item in that order.
  ''' </summary>
  Friend mintSort() As Integer

  'Work fields
  Private mintContextID As Integer 'counts contexts: WORDS, phrases, wordgaps or addinfo lines

  ''' <summary>
  ''' Leaves every array and the language unset, so the add and search methods need Load or direct
  ''' field assignment first.
  ''' </summary>
  Friend Sub New()
  End Sub

  ''' <summary>
  ''' Empty list: slot 0 of each array is allocated but unused, and an empty order is already valid
  ''' by text, so the first ItemID call does not sort.
  ''' </summary>
  Friend Sub New(ByVal vLang As clsLanguage, Optional ByVal vstrPathFile As String = "")
    mLang = vLang
    mstrPathFile = vstrPathFile

    mdtmDateCreated = Now
    mintNWrd = 0
    mintNPhr = 0
    ReDim mSourceVFile(0)
    mintNSourceVFile = 0
    mdtmDateWavFile = DtmMinValue()
    mdtmDateCut = DtmMinValue()
    ReDim mItem(0)
    mintNItem = 0
    mintMItem = 0
    ReDim mintSort(0)
    meintCurSortType = menuSortType.ItemText
  End Sub

  ''' <summary>
  ''' Takes creation date, language and source file array from vModel but starts with no items and
  ''' zero counts; mSourceVFile is the same array object as vModel's until either list ReDims it in
  ''' AddSourceVF.
  ''' </summary>
  Friend Sub New(ByVal vModel As clsAudioList, ByVal vstrPathFile As String)

    mstrPathFile = vstrPathFile
    mdtmDateCreated = vModel.mdtmDateCreated
    mLang = vModel.mLang
    mintNWrd = 0
    mintNPhr = 0
    mSourceVFile = vModel.mSourceVFile
    mintNSourceVFile = vModel.mintNSourceVFile
    mdtmDateWavFile = DtmMinValue()
    mdtmDateCut = DtmMinValue()
    ReDim mItem(0)
    mintNItem = 0
    mintMItem = 0
    ReDim mintSort(0)
    meintCurSortType = menuSortType.ItemText
  End Sub

  ''' <summary>
  ''' Drops references to items, sort order and source files by shrinking each array to its single
  ''' unused slot.
  ''' </summary>
  Friend Sub Dispose()
    ReDim mItem(0)
    ReDim mintSort(0)
    ReDim mSourceVFile(0)
  End Sub

  Friend ReadOnly Property Count() As Integer
    Get
      Return mintNItem
    End Get
  End Property

  ''' <summary>
  ''' Appends at the next 1-based slot, growing the array by exactly one, and returns that slot,
  ''' e.g. the first call returns 1.
  ''' </summary>
  Friend Function AddSourceVF(ByVal vSourceVF As clsVFListItem) As Integer
    mintNSourceVFile = mintNSourceVFile + 1
    ReDim Preserve mSourceVFile(mintNSourceVFile)
    mSourceVFile(mintNSourceVFile) = vSourceVF
    AddSourceVF = mintNSourceVFile
  End Function

  ''' <summary>
  ''' Appends without a duplicate check and without placing the item in mintSort; marking the order
  ''' Unsorted makes the next ItemID rebuild it. vblnCountAsPhr only decides whether the phrase or
  ''' the word counter rises.
  ''' </summary>
  Friend Sub AddItem(ByVal vItem As clsAudioListItem, ByVal vblnCountAsPhr As Boolean)

    mintNItem = mintNItem + 1
    If mintNItem > mintMItem Then
      ' Grows capacity to 1.5 times the new count, e.g. adding the 3rd item when capacity is 2
      ' gives CInt(4.5)=4, since VB rounds half to even; mintSort grows alongside so it can index
      ' every item.
      mintMItem = CInt(mintNItem * 1.5)
      ReDim Preserve mItem(mintMItem)
      ReDim Preserve mintSort(mintMItem)
    End If
    mItem(mintNItem) = vItem

    If vblnCountAsPhr Then
      mintNPhr = mintNPhr + 1
    Else
      mintNWrd = mintNWrd + 1
    End If

    meintCurSortType = menuSortType.Unsorted
  End Sub

  ''' <summary>
  ''' Finds or creates the item for vstrText, then attaches the instance; a Nothing instance still
  ''' creates the item.
  ''' </summary>
  Private Sub AddItemInstance(ByVal vstrText As String, ByVal vInstance As clsAudioListInstance)
    Dim lngID As Integer = ItemID(vstrText, True)
    If vInstance IsNot Nothing Then
      mItem(lngID).AddInstance(vInstance)
    End If
  End Sub

  ''' <summary>
  ''' Binary search over mintSort ordered by item text, using ordinal, case-sensitive comparison
  ''' like clsCompareByItemText. Returns the item index (1 or more), or -1 when the text is absent
  ''' and vblnAddIfMissing is False; otherwise it appends a new item and inserts its index at the
  ''' sorted position.
  ''' </summary>
  Friend Function ItemID(ByVal vstrEntry As String, ByVal vblnAddIfMissing As Boolean) As Integer
    Dim lngRlow As Integer
    Dim lngRHigh As Integer
    Dim lngRMid As Integer
    Dim i As Integer
    Dim intCompare As Integer

    ' Bounds are exclusive sentinels: positions 0 and mintNItem+1 are never compared, and on exit
    ' lngRHigh is the sort position where a missing text belongs.
    lngRlow = 0
    lngRHigh = mintNItem + 1
    i = -1

    ' Any other ordering (after AddItem, RemoveItems, Load or SortByItemInstanceSortKey) is
    ' replaced by text order first, so calling ItemID changes the order other readers of mintSort
    ' see.
    If Not meintCurSortType = menuSortType.ItemText Then
      SortByItemText()
    End If

    Do While lngRlow + 1 < lngRHigh

      lngRMid = CInt(lngRlow + lngRHigh) \ 2

      intCompare = StrComp(vstrEntry, mItem(mintSort(lngRMid)).mstrText, CompareMethod.Binary)

      If intCompare < 0 Then
        lngRHigh = lngRMid
      ElseIf intCompare > 0 Then
        lngRlow = lngRMid
      Else
        i = mintSort(lngRMid)
        Exit Do
      End If
    Loop

    ' Item indices start at 1, so i > 0 means found, while the initial -1 means not found.
    If i > 0 Then
      Return i
    Else
      If Not vblnAddIfMissing Then
        Return -1
      Else

        ' Example: texts "a" and "c" at sort positions 1 and 2; searching "b" ends with lngRlow=1
        ' and lngRHigh=2, so item 3 is created, mintSort(3) takes mintSort(2) and mintSort(2)=3,
        ' giving a, b, c.
        mintNItem += 1

        'Resize
        If mintNItem > mintMItem Then
          mintMItem = CInt(mintNItem * 1.5)
          ReDim Preserve mItem(mintMItem)
          ReDim Preserve mintSort(mintMItem)
        End If

        mItem(mintNItem) = New clsAudioListItem(vstrEntry)

        ' Shifts sort positions lngRHigh..mintNItem-1 up by one; when lngRHigh equals the new
        ' count the text sorts last and nothing moves. The order stays by text, so
        ' meintCurSortType is left as ItemText.
        If mintNItem > lngRHigh Then
          For i = mintNItem To lngRHigh + 1 Step -1
            mintSort(i) = mintSort(i - 1)
          Next i
        End If

        mintSort(lngRHigh) = mintNItem

        Return mintNItem
      End If
    End If
  End Function

  Friend Sub SortByItemInstanceSortKey()
    ' Orders by the first instance's sort key; after a missing-audio AddVF this groups items by
    ' the context number prefix AddText put there.
    clsSort(Of clsAudioListItem).Sort(mintSort, 1, mItem, 1, mintNItem, New clsCompareByInstanceSortKey(), True, Nothing, 0, 100)
    meintCurSortType = menuSortType.ItemInstanceSortKey
  End Sub

  Friend Sub SortByItemText()
    ' Reorders mintSort only; mItem indices, and so values already returned by ItemID, stay valid.
    clsSort(Of clsAudioListItem).Sort(mintSort, 1, mItem, 1, mintNItem, New clsCompareByItemText(), True, Nothing, 0, 100)
    meintCurSortType = menuSortType.ItemText
  End Sub

  ''' <summary>
  ''' Writes one value per line in the order Load reads them back: two version numbers, the language
  ''' block, three dates, the source file list, the word, phrase and cut counts, then the item count
  ''' and each item. Failures are reported through ErrorMsg instead of being thrown, and the streams
  ''' are closed in every case.
  ''' </summary>
  Friend Sub Save()
    Dim fs As IO.FileStream = Nothing
    Dim swr As IO.StreamWriter = Nothing

    Try

      CreateDirTree(mstrPathFile, True)

      ' FileMode.Create replaces any existing file at the path.
      fs = New IO.FileStream(mstrPathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
      swr = New IO.StreamWriter(fs, gencIO)

      ' Load reads this first line as the file version and the next as the version passed to
      ' clsLanguage.
      swr.WriteLine(DataStr(30907))

      Call swr.WriteLine(DataStr(40050))
      mLang.Save(swr)

      swr.WriteLine(DataStr(mdtmDateCreated))
      swr.WriteLine(DataStr(mdtmDateWavFile))
      swr.WriteLine(DataStr(mdtmDateCut))

      swr.WriteLine(DataStr(mintNSourceVFile))
      For i As Integer = 1 To mintNSourceVFile
        mSourceVFile(i).Save(swr)
      Next

      swr.WriteLine(DataStr(mintNWrd))
      swr.WriteLine(DataStr(mintNPhr))
      swr.WriteLine(DataStr(mintNCut))

      swr.WriteLine(mintNItem)
      For intFI As Integer = 1 To mintNItem
        mItem(intFI).Save(swr)
      Next

    Catch Exception As Exception
      ErrorMsg(genuErrorLevel.High, Exception, mstrPathFile, "")
    Finally

      SecureClose(swr, fs)

    End Try
  End Sub

  ''' <summary>
  ''' Reads a file written by Save. V1 and V2 go to UnexpectedCase, a missing file leaves the list
  ''' unchanged, and a first-line version above 40050 goes to VersionError without further reading.
  ''' With vblnStatOnly the language, dates, source files and counters are loaded, but mintNItem is
  ''' set to 0 and mstrPathFile keeps its old value.
  ''' </summary>
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, Optional ByVal vblnStatOnly As Boolean = False)
    Select Case veintVersion

      Case genuVersion.V1, genuVersion.V2

        UnexpectedCase("")

      Case Else

        Dim intLangVersion As Integer
        Dim intVersion As Integer
        Dim intVFile As Integer
        Dim intFI As Integer
        Dim fs As IO.FileStream = Nothing
        Dim srd As IO.StreamReader = Nothing

        If Not FileExists(vstrPathFile) Then Exit Sub

        Try

          fs = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
          srd = New IO.StreamReader(fs, gencIO)

          intVersion = DataInt(srd.ReadLine(), 0)
          intLangVersion = DataInt(srd.ReadLine(), 0)

          If intVersion > 40050 Then
            VersionError(vstrPathFile, intVersion)
          Else

            ' The language block is read right after the two version lines because every later
            ' read continues from where clsLanguage stops in the stream.
            mLang = New clsLanguage(srd, intLangVersion)

            mdtmDateCreated = DataDtm(srd.ReadLine())
            mdtmDateWavFile = DataDtm(srd.ReadLine())
            mdtmDateCut = DataDtm(srd.ReadLine())

            mintNSourceVFile = DataInt(srd.ReadLine(), 0)
            ' Reallocated to the stored count so that slots 1..n exist; slot 0 stays unused.
            ReDim mSourceVFile(mintNSourceVFile)

            For intVFile = 1 To mintNSourceVFile
              mSourceVFile(intVFile) = New clsVFListItem(Nothing, veintVersion, srd, intLangVersion)
            Next

            mintNWrd = DataInt(srd.ReadLine(), 0)
            mintNPhr = DataInt(srd.ReadLine(), 0)
            mintNCut = DataInt(srd.ReadLine(), 0)

            If vblnStatOnly Then
              mintNItem = 0
            Else
              mintNItem = DataInt(srd.ReadLine(), 0)
              ' Capacity equals the count, so the next add grows the arrays.
              mintMItem = mintNItem
              ReDim mItem(mintNItem)
              ReDim mintSort(mintNItem)
              For intFI = 1 To mintNItem
                ' The third argument is the item's 1-based position in the file, which
                ' clsAudioListItem keeps as its line id.
                mItem(intFI) = New clsAudioListItem(veintVersion, srd, intFI)
              Next intFI

              ' After the ReDim mintSort holds only zeros, so the order is marked Unsorted and the
              ' next ItemID rebuilds it.
              meintCurSortType = menuSortType.Unsorted
              mstrPathFile = vstrPathFile
            End If
          End If

        Catch Exception As Exception
          ErrorMsg(genuErrorLevel.High, Exception, vstrPathFile, "")
        Finally

          SecureClose(srd, fs)

        End Try

    End Select
  End Sub

  ''' <summary>
  ''' Resets each item's WAV bit range to 0, the value HasWavBitRef and WavBitCaption treat as no
  ''' reference.
  ''' </summary>
  Friend Sub ClearWavBitRefs()
    For i As Integer = 1 To mintNItem
      mItem(i).ClearWavBitRefs()
    Next
  End Sub

  ''' <summary>
  ''' True as soon as one item has a nonzero bit min or max; an empty list gives False.
  ''' </summary>
  Friend Function HasWavBitRef() As Boolean
    HasWavBitRef = False
    For i As Integer = 1 To mintNItem
      If (mItem(i).mintWavBitMin <> 0) Or (mItem(i).mintWavBitMax <> 0) Then
        HasWavBitRef = True
        Exit For
      End If
    Next i
  End Function

  ''' <summary>
  ''' Removes items whose text the media collection already holds as audio and returns how many were
  ''' removed. It compacts mItem in place and keeps the remaining items in their relative order.
  ''' Item indices shift, so earlier ItemID results and mintSort no longer match, and the order is
  ''' marked Unsorted.
  ''' </summary>
  Friend Function RemoveItems(ByVal vMediaColl As clsMediaColl) As Integer
    Dim intNRemoved As Integer
    Dim intFI As Integer
    Dim intNNew As Integer
    Dim objItem As clsAudioListItem

    If mintNItem = 0 Then
      Return 0
    End If

    intNRemoved = 0
    intNNew = 0

    For intFI = 1 To mintNItem
      objItem = mItem(intFI)
      ' Each slot is cleared before a kept item may refill it, so slots past the new count end as
      ' Nothing; e.g. with 5 items and items 2 and 4 removed, items 1, 3 and 5 fill slots 1-3 and
      ' slots 4-5 are empty.
      mItem(intFI) = Nothing

      If Not vMediaColl.HasMed(genuMT.Aud, objItem.mstrText) Then
        intNNew = intNNew + 1
        mItem(intNNew) = objItem
      End If
    Next intFI

    intNRemoved = mintNItem - intNNew
    mintNItem = intNNew
    meintCurSortType = menuSortType.Unsorted

    Return intNRemoved
  End Function

  ''' <summary>
  ''' Same compaction, removing items whose text is already in vAudioList; ItemID with False adds
  ''' nothing to vAudioList but may re-sort it by text.
  ''' </summary>
  Friend Function RemoveItems(ByVal vAudioList As clsAudioList) As Integer
    Dim intNRemoved As Integer
    Dim intFI As Integer
    Dim intNNew As Integer
    Dim objItem As clsAudioListItem

    If mintNItem = 0 Then
      Return 0
    End If

    intNRemoved = 0
    intNNew = 0

    For intFI = 1 To mintNItem
      objItem = mItem(intFI)
      mItem(intFI) = Nothing

      If vAudioList.ItemID(objItem.mstrText, False) < 0 Then
        intNNew = intNNew + 1
        mItem(intNNew) = objItem
      End If
    Next intFI

    intNRemoved = mintNItem - intNNew
    mintNItem = intNNew
    meintCurSortType = menuSortType.Unsorted

    Return intNRemoved
  End Function

  ''' <summary>
  ''' Same compaction, removing items for which vAudioTable.FileOfKey finds a file for the text
  ''' under veintStatusCondition.
  ''' </summary>
  Friend Function RemoveItems(ByVal vAudioTable As clsZAudioTable, ByVal veintStatusCondition As clsZAudioTableFile.menuStatusCondition) As Integer
    Dim intNRemoved As Integer
    Dim intFI As Integer
    Dim intNNew As Integer
    Dim objItem As clsAudioListItem

    If mintNItem = 0 Then
      Return 0
    End If

    intNRemoved = 0
    intNNew = 0

    For intFI = 1 To mintNItem
      objItem = mItem(intFI)
      mItem(intFI) = Nothing

      If vAudioTable.FileOfKey(objItem.mstrText, True, veintStatusCondition, Nothing) Is Nothing Then
        intNNew = intNNew + 1
        mItem(intNNew) = objItem
      End If
    Next intFI

    intNRemoved = mintNItem - intNNew
    mintNItem = intNNew
    meintCurSortType = menuSortType.Unsorted

    Return intNRemoved
  End Function


  ''' <summary>
  ''' Feeds AddVEntry either the selected vocabulary entries (looked up by id) or every row of the
  ''' vocabulary table. Returns the sum of the AddVEntry counts, which in missing-audio mode is the
  ''' number of texts the audio sources already hold and otherwise 0.
  ''' </summary>
  Friend Function AddVF(ByVal vblnOnlyMissingAudio As Boolean, ByVal vVF As clsVF, ByVal vstrFileCapt As String, _
          ByVal vstrVFShort As String, ByVal vintILang As Integer,
          ByVal vInstanceModel As clsAudioListInstance, ByVal vLinType As clsAudioListLinType, ByVal vAudSources As clsMediaTypeSources,
          Optional ByVal vSelection As clsSelection = Nothing, Optional ByVal vlblStatus As Label = Nothing, Optional ByVal vStat As clsCompileMediaStat = Nothing) As Integer

    Dim rowVoc As DataRow
    Dim intVI As Integer
    Dim intVocID As Integer
    Dim intN As Integer
    Dim objEntry As clsVEntry
    Dim strVEntryShort As String

    intN = 0

    If vSelection IsNot Nothing Then

      If vStat IsNot Nothing Then vStat.mintSelectionCount = vSelection.Count
      For intVI = 1 To vSelection.Count
        intVocID = vSelection.mItem(intVI).mintVocID
        ' The shared instance model is updated for each entry before AddVEntry builds that entry's
        ' instances from it.
        vInstanceModel.mintVocID = intVocID

        ' Rows.Find needs the table to have a primary key; ids it does not find are skipped.
        rowVoc = vVF.mdtabVoc.Rows.Find(intVocID)
        If rowVoc IsNot Nothing Then
          ' The short entry id is the file's short name, a dot, and the row's Nr through
          ' DataStrDigits with 4 digits.
          strVEntryShort = vstrVFShort & "." & DataStrDigits(ObjInt(rowVoc("Nr"), 0, 0), 4, True)
          objEntry = New clsVEntry(vintILang, vVF.VEntry(vintILang, rowVoc), False, True, False, False, vVF)
          intN = intN + AddVEntry(vblnOnlyMissingAudio, objEntry, vVF, strVEntryShort, vintILang, vInstanceModel, vLinType, vAudSources)
          objEntry.Dispose()
        End If

        ' Progress is published on every 100th selection entry.
        If intVI Mod 100 = 0 Then
          If vStat IsNot Nothing Then vStat.mintSelectionPos = intVI
        End If
      Next intVI

    Else

      If vStat IsNot Nothing Then vStat.mintSelectionCount = vVF.mdtabVoc.Rows.Count

      For intVI = 0 To vVF.mdtabVoc.Rows.Count - 1
        rowVoc = vVF.mdtabVoc.Rows(intVI)

        ' Every 100 rows the label and stats show the 1-based row number, and DoEvents lets the UI
        ' respond.
        If (intVI + 1) Mod 100 = 0 Then
          If vlblStatus IsNot Nothing Then
            vlblStatus.Text = Tx(Ty("V+datei: ~1, Nr. ~2§06239§"), vstrFileCapt, CultStr(intVI + 1))
            vlblStatus.Refresh()
          End If
          If vStat IsNot Nothing Then vStat.mintSelectionPos = intVI + 1
          DoEvents(genuDoEventsReason.LongLoopGetCancel)
        End If

        intVocID = ObjInt(rowVoc("Nr"), 0, 0)
        strVEntryShort = vstrVFShort & "." & DataStrDigits(intVocID, 4, True)

        vInstanceModel.mintVocID = intVocID
        objEntry = New clsVEntry(vintILang, vVF.VEntry(vintILang, rowVoc), False, True, False, False, vVF)
        intN = intN + AddVEntry(vblnOnlyMissingAudio, objEntry, vVF, strVEntryShort, vintILang, vInstanceModel, vLinType, vAudSources)
        objEntry.Dispose()
      Next
    End If
    ' Progress counters are cleared so a later stage does not show stale values.
    If vStat IsNot Nothing Then
      vStat.mintSelectionCount = 0
      vStat.mintSelectionPos = 0
    End If
    Return intN
  End Function

  ''' <summary>
  ''' Walks the lines of one entry and passes to AddText each included line's main audio text, its
  ''' additional-info audio texts and its gap texts, all sharing lngContextID; returns the summed
  ''' AddText counts.
  ''' </summary>
  Private Function AddVEntry(ByVal vblnOnlyMissingAudio As Boolean, ByVal vVEntry As clsVEntry, ByVal vVF As clsVF, ByVal vstrVFEntryShort As String,
         ByVal vintILang As Integer, ByVal vInstanceModel As clsAudioListInstance, ByVal vLinType As clsAudioListLinType, ByVal vAudSources As clsMediaTypeSources) As Integer

    Dim intN As Integer
    Dim intLine As Integer
    Dim lngContextID As Integer
    Dim strSourceID As String
    Dim vLin As clsVLin
    Dim strText As String
    Dim VNew As String
    Dim lngID As Integer
    Dim strSortKey As String
    Dim objInstance As clsAudioListInstance
    Dim VMedNew As clsVAddElem
    Dim strLinID As String
    Dim intIInf As Integer
    Dim VAddInf As clsVAddType
    Dim intGap As Integer
    Dim VGap As clsVGap
    Dim strGapID As String

    intN = 0
    ' In missing-audio mode, a pre-pass over the word lines looks for the first audio text that
    ' the sources lack but this list already has. It reuses the context number at the front of
    ' that item's first instance sort key, so the entry's new texts sort beside the earlier ones.
    ' If no such text is found, lngContextID stays -1 and AddText opens a new context.
    If vblnOnlyMissingAudio Then
      strSourceID = ""
      lngContextID = -1
      If vLinType.mblnAnyWrd Then
        For intLine = 0 To vVEntry.mintNWrd - 1
          vLin = vVEntry.mVLin(intLine)
          If vLin.mVMeds.HasAud Then
            VNew = vLin.mVMeds.mType(0).mElem(0).mstrText ' neue Datei bzw Ton

            If vAudSources.HasFileOrString(VNew) Then ' neue Datei bzw Ton? ja: Ton ist schon in akt Datei vorhanden
              ' Counted by AddText when the line itself is added below.
            Else
              lngID = ItemID(VNew, False)
              If lngID > 0 Then ' nein: Wortkontext wird mit Tonumgeben?
                strSortKey = mItem(lngID).mInstance(0).mstrSortKey
                lngContextID = DataInt(Left(strSortKey, InStr(strSortKey, ".")), 0)
                Exit For
              End If
            End If
          End If
        Next intLine
      End If
    End If

    For intLine = 0 To vVEntry.mintNVLin - 1
      vLin = vVEntry.mVLin(intLine)
      If vLinType.IncludeLin(vLin) Or vLinType.IncludeLinGaps(vLin) Or vLinType.IncludeLinAddInfo(vLin) Then

        ' Line id: entry short id, a dot, the language index, A for word lines or B otherwise, a
        ' dot, and the line index through DataStrDigits with 2 digits.
        strLinID = vstrVFEntryShort & "." & DataStr(vintILang) & IIfStr(vLin.IsWrd, "A", "B") & "." & DataStrDigits(intLine, 2, True)
        If (intLine > 0) Then
          ' A phrase line ends the current context, so the line after it opens a new one in
          ' AddText.
          If vVEntry.LinIsPhr(intLine - 1) Then lngContextID = -1
        End If

        If vLinType.IncludeLin(vLin) Then
          If vLin.mVMeds.HasAud Then
            strText = vLin.mVMeds.mType(0).mElem(0).mstrText
            objInstance = New clsAudioListInstance(vInstanceModel, vLin.IsPhr, vLin.mVMeds.Signature, strLinID)
            intN = intN + AddText(vblnOnlyMissingAudio, strText, vLin.IsPhr, vVF, vintILang, objInstance, lngContextID, vAudSources)
          End If
        End If

        If vLinType.IncludeLinAddInfo(vLin) Then
          If vLin.mVAdds.HasInf Then
            VAddInf = vLin.mVAdds.mType(3)
            For intIInf = 0 To VAddInf.mintNElem - 1
              VMedNew = VAddInf.mElem(intIInf)
              If VMedNew.mVMeds.HasAud Then
                strText = VMedNew.mVMeds.mType(0).mElem(0).mstrText
                objInstance = New clsAudioListInstance(vInstanceModel, vLin.IsPhr, VMedNew.mVMeds.Signature, strLinID)
                intN = intN + AddText(vblnOnlyMissingAudio, strText, vLin.IsPhr, vVF, vintILang, objInstance, lngContextID, vAudSources)
              End If
            Next intIInf
          End If
        End If

        ' Gap ids always use A and append the gap index after the line index. Gaps are passed as
        ' non-phrase so they keep the line's context. A gap without audio uses its text passed
        ' through NoSort, NoStyRefs and RemoveBr.
        If ((vLin.mintNVGap > 0) And vLinType.IncludeLinGaps(vLin)) Then
          For intGap = 0 To vLin.mintNVGap - 1
            VGap = vLin.mVGap(intGap)
            strGapID = vstrVFEntryShort & "." & DataStr(vintILang) & "A." & DataStrDigits(intLine, 2, True) & "." & DataStr(intGap)
            If VGap.mVMeds.HasAud Then
              strText = VGap.mVMeds.mType(0).mElem(0).mstrText
            Else

              strText = NoSort(NoStyRefs(VGap.Text))
              strText = RemoveBr(strText)
            End If
            objInstance = New clsAudioListInstance(vInstanceModel, vLin.IsPhr, VGap.mVMeds.Signature, strGapID)
            intN = intN + AddText(vblnOnlyMissingAudio, strText, False, vVF, vintILang, objInstance, lngContextID, vAudSources)
          Next intGap
        End If
      End If
    Next intLine

    AddVEntry = intN
  End Function

  ''' <summary>
  ''' Returns 1 only when, in missing-audio mode, the sources already have vstrText; otherwise it
  ''' returns 0, and "--" is ignored entirely. rintContextID is ByRef, so a context opened here
  ''' carries on to the following texts of the same entry.
  ''' </summary>
  Private Function AddText(ByVal vblnOnlyMissingAudio As Boolean, ByVal vstrText As String, ByVal vblnIsPhrMain As Boolean, ByVal vVF As clsVF, ByVal vintILang As Integer,
          ByVal vInstance As clsAudioListInstance, ByRef rintContextID As Integer, ByVal vAudSources As clsMediaTypeSources) As Integer

    Dim intN As Integer

    Select Case vstrText
      Case "--"
        Return 0
    End Select

    intN = 0
    If vblnOnlyMissingAudio Then    ' only missing audios?
      If vAudSources.HasFileOrString(vstrText) Then 'ja: Ton ist schon in akt Datei vorhanden
        intN = intN + 1
      Else
        ' In this mode a text already in the list is skipped, so only its first instance is
        ' recorded.
        If ItemID(vstrText, False) < 0 Then 'ja: Text wird noch nicht verwendet?
          ' Example: with mintContextID at 4 and rintContextID at -1, the context becomes 5, and
          ' the instance sort key gets 5 (padded by DataStrDigits to 5 digits) and a dot in front.
          ' A later word line of the same entry reuses 5, while a phrase line always takes a new
          ' number.
          If rintContextID < 0 Or vblnIsPhrMain Then ' nein: Kontext<0: erste Zeile? ja: neuen Wortkontext zählen
            mintContextID = mintContextID + 1   ' ja: Kontext = akt KontextID
            rintContextID = mintContextID
          End If
          vInstance.mstrSortKey = DataStrDigits(rintContextID, 5, True) & "." & vInstance.mstrSortKey
          AddItemInstance(vstrText, vInstance) ' in Liste eintragen, SortKey soll anzeigen 1. Wtok
        End If
      End If
    Else
      ' Without the missing-audio filter every text is recorded, duplicates gain another instance,
      ' and the sort key is left as built.
      AddItemInstance(vstrText, vInstance) ' in Liste eintragen, SortKey soll anzeigen 1. Wtok
    End If
    AddText = intN
  End Function

  ''' <summary>
  ''' Adds the key of each file with OK status as an item without instances. veintContent filters
  ''' the keys: Phr takes only sentence keys, Wrd only non-sentence keys, WrdAndPhr all keys, and
  ''' Corrections only files whose status is OK_CorrectAudio. Keys already present are not
  ''' duplicated.
  ''' </summary>
  Friend Sub AddAudioTable(ByVal vSource As clsZAudioTable, ByVal veintStatusCondition As clsZAudioTableFile.menuStatusCondition,
          Optional ByVal veintContent As clsMediaCollInfo.menuContent = clsMediaCollInfo.menuContent.WrdAndPhr)

    Dim intFile As Integer
    Dim blnAdd As Boolean
    Dim intID As Integer
    Dim SourceFile As clsZAudioTableFile
    Dim strKey As String

    For intFile = 1 To vSource.FileCount
      SourceFile = vSource.File(intFile)
      If Not SourceFile.StatusIsOK Then Continue For
      strKey = SourceFile.Key
      Select Case veintContent
        Case clsMediaCollInfo.menuContent.Wrd : blnAdd = Not clsMediaCollKeyRef.TextIsTSent(strKey)
        Case clsMediaCollInfo.menuContent.Phr : blnAdd = clsMediaCollKeyRef.TextIsTSent(strKey)
        Case clsMediaCollInfo.menuContent.WrdAndPhr : blnAdd = True
        Case clsMediaCollInfo.menuContent.Corrections : blnAdd = SourceFile.Status = clsZAudioTableFile.menuStatus.OK_CorrectAudio
        Case Else : UnexpectedCase("") : blnAdd = True
      End Select
      If blnAdd Then
        intID = ItemID(strKey, True)
      End If
    Next
  End Sub

  ''' <summary>
  ''' Uses ordinal comparison of the first instance's sort key; an item reaching the sort without
  ''' instances has no mInstance(0).
  ''' </summary>
  Private Class clsCompareByInstanceSortKey
    Implements IComparer(Of clsAudioListItem)

    Public Function Compare(x As clsAudioListItem, y As clsAudioListItem) As Integer Implements IComparer(Of clsAudioListItem).Compare
      Return StrComp(x.mInstance(0).mstrSortKey, y.mInstance(0).mstrSortKey, CompareMethod.Binary)
    End Function
  End Class

  ''' <summary>
  ''' Must match the ordinal StrComp in ItemID, or the binary search misses existing texts and
  ''' creates duplicates.
  ''' </summary>
  Private Class clsCompareByItemText
    Implements IComparer(Of clsAudioListItem)

    Public Function Compare(x As clsAudioListItem, y As clsAudioListItem) As Integer Implements IComparer(Of clsAudioListItem).Compare
      Return StrComp(x.mstrText, y.mstrText, CompareMethod.Binary)
    End Function
  End Class

End Class
