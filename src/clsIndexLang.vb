' Builds, stores and searches the index for one language: a list of entries, each holding a whole
' key, and a list of words split out of multi-word keys. While building, AddVEntry and
' AddDictHeader feed AddKey, which appends entries and their words to 1-based growable arrays.
' SortEntry then orders the entries and remaps each word's source slot, and SortWord orders the
' words. On disk the language has a 64-byte header, fixed-size entry and word records, and a data
' area of UTF-8 keys. After Load the arrays hold empty slots that GetEntry and GetWord fill on
' demand, and FindEntry binary-searches the entries through GetEntry.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Class clsIndexLang
    ''' <summary>
    ''' Five Int32 fields (20 bytes), the charset byte (1), the culture ID and word count as Int32
    ''' (8) and 35 padding bytes add up to 64.
    ''' </summary>
    Friend Const mintHEADER_LANG_LEN As Integer = 64
    Private mParentIndex As clsIndex
    Private mintLang As Integer
    Private mbytCharSetUsed As Byte
    Private mCompareInfo As clsCompareInfo

    ''' <summary>
    ''' Absolute stream positions of the entry records, the word records and the key data area; key
    ''' offsets in entries are relative to mintDataStart.
    ''' </summary>
    Friend mintEntryIndexStart As Integer
    Friend mintWordIndexStart As Integer
    Friend mintDataStart As Integer
    Friend mintDataEnd As Integer
    ''' <summary>
    ''' Slot 0 is unused: entries occupy 1 to mintNEntry, and mintMEntry is the allocated upper
    ''' bound.
    ''' </summary>
    Friend mEntry() As clsIndexEntry
    Friend mintNEntry As Integer
    Private mintMEntry As Integer
    ''' <summary>
    ''' Same layout as mEntry; each word's mintSourceEntry is a slot number in mEntry.
    ''' </summary>
    Friend mWord() As clsIndexWord
    Friend mintNWord As Integer
    Friend mintMWord As Integer

    Friend Sub New(ByVal vParentIndex As clsIndex, ByVal vintLang As Integer, ByVal vbytCharSetUsed As Byte, ByVal vISOLang As clsISOLang)
        mParentIndex = vParentIndex
        mintLang = vintLang
        mintEntryIndexStart = 0
        mintWordIndexStart = 0
        mintDataStart = 0
        mintDataEnd = 0
        mbytCharSetUsed = vbytCharSetUsed
        mCompareInfo = New clsCompareInfo(vISOLang)
        mintNEntry = 0
        mintNWord = 0
    End Sub

    Friend Sub New(ByVal vParentIndex As clsIndex, ByVal vintLang As Integer, ByVal brd As IO.BinaryReader, ByVal vintFileVersion As Integer)
        mParentIndex = vParentIndex
        mintLang = vintLang
        Load(mParentIndex.meintVersion, brd, vintFileVersion)
    End Sub

    ''' <summary>
    ''' Field order must match Load exactly; New Byte(34) is 35 zero bytes, which pads the header to
    ''' mintHEADER_LANG_LEN.
    ''' </summary>
    Friend Sub SaveHeader(ByVal bwr As IO.BinaryWriter)
        With bwr
            .Write(mintNEntry)
            .Write(mintEntryIndexStart)
            .Write(mintWordIndexStart)
            .Write(mintDataStart)
            .Write(mintDataEnd)
            .Write(mbytCharSetUsed)
            .Write(mCompareInfo.CultureID)
            .Write(mintNWord)
            .Write(New Byte(34) {})
        End With
    End Sub

    ''' <summary>
    ''' Writes keys in the current entry order, where SortEntry has put equal keys next to each
    ''' other. A key equal to the previous one is not written again, so that entry can be read back
    ''' only if its mintRefPos and mshoRefLen match the previous entry's.
    ''' </summary>
    Friend Sub SaveKeys(ByVal vfstNN As IO.FileStream, ByVal vbwrNN As IO.BinaryWriter)
        Dim iEntry As Integer
        Dim lEntry As clsIndexEntry
        Dim Prev As clsIndexEntry = Nothing

        For iEntry = 1 To mintNEntry
            lEntry = mEntry(iEntry)
            With lEntry
                If Not Prev Is Nothing AndAlso Prev.mstrKey = .mstrKey Then
                    'Skip writing new position for duplicate Key
                Else
                    'Write Key to file
                    SetFileStreamPosition(vfstNN, mintDataStart + .mintRefPos)
                    .SaveKey(vbwrNN, mintDataStart)
                End If
            End With
            Prev = lEntry
        Next iEntry
    End Sub

    Private Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vintFileVersion As Integer)
        With brd
            Select Case veintVersion
                Case modMain.genuVersion.V1, modMain.genuVersion.V2
                    UnexpectedCase("")
                Case Else
                    mintNEntry = .ReadInt32
                    mintEntryIndexStart = .ReadInt32
                    mintWordIndexStart = .ReadInt32
                    mintDataStart = .ReadInt32
                    mintDataEnd = .ReadInt32
                    mbytCharSetUsed = .ReadByte
                    mCompareInfo = New clsCompareInfo(.ReadInt32)
                    mintNWord = .ReadInt32
                    Call .ReadBytes(35)

                    ' Each record takes at least one byte, so a count below 0 or above the stream
                    ' length cannot be valid. Rejecting it here stops ReDim from allocating a huge
                    ' array.
                    If mintNEntry < 0 OrElse mintNEntry > .BaseStream.Length OrElse mintNWord < 0 OrElse mintNWord > .BaseStream.Length Then
                        Throw New IO.InvalidDataException()
                    End If

                    ' Slots start as Nothing and are filled lazily by GetEntry and GetWord.
                    ReDim mEntry(mintNEntry)
                    ReDim mWord(mintNWord)
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Leaves both arrays with only the unused slot 0, so AddKey can fill them again from scratch.
    ''' </summary>
    Friend Sub Dispose()
        mintMEntry = 0
        mintNEntry = 0
        ReDim mEntry(mintMEntry)

        mintMWord = 0
        mintNWord = 0
        ReDim mWord(mintMWord)
    End Sub

    Friend Sub AddDictHeader(ByVal vstrKey As String)
        AddKey(vstrKey)
    End Sub

    ''' <summary>
    ''' Parses the entry text into lines and adds automatic texts of two kinds. Each line that is
    ''' not a comment then gives its own text plus the additions in slots 1 and 4 whose separator
    ''' has no "~". intFirstEntry is the first slot this call will fill, so AddKey rejects only keys
    ''' repeated within this vocabulary entry.
    ''' </summary>
    Friend Sub AddVEntry(ByVal vVF As clsVF, ByVal vstrEntry As String, ByVal vintID As Integer)
        Dim intFirstEntry As Integer = mintNEntry + 1
        Dim iVLin As Integer
        Dim iSel As Integer
        Dim iElem As Integer
        Dim VEntry As New clsVEntry(mintLang, vstrEntry, False, False, False, False, Nothing, -1, False, "")

        VEntry.AddAutoText(vVF.mAutoTexts(mintLang), clsAutoText.menuAutoType.Rig, vVF.Stys, False, Nothing, clsHAPI.menuLang.GE)
        VEntry.AddAutoText(vVF.mAutoTexts(mintLang), clsAutoText.menuAutoType.Puz, vVF.Stys, False, Nothing, clsHAPI.menuLang.GE)
        For iVLin = 0 To VEntry.mintNVLin - 1
            Dim VLin As clsVLin = VEntry.mVLin(iVLin)
            With VLin
                Select Case .Type
                    Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                        Continue For
                    Case Else
                        AddVLin(vVF, .mstrText, vintID, iVLin, .IsPhr, intFirstEntry)
                        For iSel = 1 To 2
                            ' IIfInt maps iSel 1 to addition slot 1 and iSel 2 to slot 4.
                            With .mVAdds.mType(IIfInt(iSel = 1, 1, 4))
                                For iElem = 0 To .mintNElem - 1
                                    With .mElem(iElem)
                                        If InStr(.mstrSepText, "~") = 0 Then
                                            AddVLin(vVF, .mstrText, vintID, iVLin, VLin.IsPhr, intFirstEntry)
                                        End If
                                    End With

                                Next iElem
                            End With
                        Next iSel
                End Select
            End With
        Next iVLin
        VEntry.Dispose()
    End Sub

    ''' <summary>
    ''' Every text gives a key from VocCapt with TriState.False. Texts containing "[srt]" also give
    ''' the TriState.True variant, and both go through the same duplicate check from vintFirstEntry
    ''' on.
    ''' </summary>
    Private Sub AddVLin(ByVal vVF As clsVF, ByRef vstrText As String, ByVal vintID As Integer, ByVal vintIVLin As Integer, ByVal vblnIsPhr As Boolean, ByVal vintFirstEntry As Integer)
        Dim ISOLang As clsISOLang = vVF.Lang(mintLang).ISOLang
        AddKey(vVF.StysCommon.VocCapt(vstrText, ISOLang, TriState.False, False), vintID, vintIVLin, vblnIsPhr, vintFirstEntry, False)
        If InStr(vstrText, "[srt]") > 0 Then
            AddKey(vVF.StysCommon.VocCapt(vstrText, ISOLang, TriState.True, False), vintID, vintIVLin, vblnIsPhr, vintFirstEntry, False)
        End If
    End Sub

    ''' <summary>
    ''' Adds one entry for the trimmed key, then one word for each token of a multi-word key. Empty
    ''' keys are dropped and keys are cut to 127 characters. Unless vblnAllowDuplicates is set, a
    ''' key equal under ordinal comparison to one in slot vintFirstEntry or later is skipped, along
    ''' with its words.
    ''' </summary>
    Friend Sub AddKey(ByVal vstrKey As String, Optional ByVal vintVocID As Integer = 0, Optional ByVal vintIVLin As Integer = 0, Optional ByVal vblnIsPhr As Boolean = False, Optional ByVal vintFirstEntry As Integer = 0, Optional ByVal vblnAllowDuplicates As Boolean = False)
        Dim blnReverse As Boolean
        Select Case mbytCharSetUsed
            Case 177, 178
                blnReverse = False
            Case Else
                blnReverse = False
        End Select

        vstrKey = Trim(vstrKey)
        If String.IsNullOrEmpty(vstrKey) Then Exit Sub
        If vstrKey.Length > 127 Then vstrKey = Left(vstrKey, 127)
        If blnReverse Then vstrKey = StrReverse(vstrKey)

        If Not vblnAllowDuplicates Then
            ' A vintFirstEntry of 0, or one past the last entry, turns the check off.
            If vintFirstEntry > 0 And vintFirstEntry <= mintNEntry Then
                'Check for doubles
                Dim iEntry1 As Integer
                For iEntry1 = vintFirstEntry To mintNEntry
                    If vstrKey = mEntry(iEntry1).mstrKey Then
                        'Nothing to do
                        Exit Sub
                    End If
                Next iEntry1
            End If
        End If

        'Add entry
        Dim intIEntry As Integer = AddEntry(New clsIndexEntry(vintVocID, vintIVLin, vblnIsPhr, vstrKey))

        'Split Words
        Dim strKey As String = SReplace(vstrKey, ChrW(160), " ", False)
        ' Non-breaking spaces act as separators only in this copy; the stored entry key keeps
        ' them.
        If InStr(strKey, " ") = 0 Then
            'Ein-Wort-Schlüssel (meist Verb)
            Exit Sub
        Else
            Dim intSelStart, intSelEnd As Integer
            Dim intSpace As Integer
            intSpace = 0
            ' Walks the space-separated tokens using 1-based positions. intSelStart is the first
            ' character and intSelEnd is one past the last, so the length is intSelEnd -
            ' intSelStart. intSpace holds the separator just found, and the loop ends once it lies
            ' past the end of the key.
            Do While True
                intSelStart = intSpace + 1
                intSelEnd = InStr(intSelStart, strKey, " ")
                If intSelEnd = 0 Then intSelEnd = strKey.Length + 1
                intSpace = intSelEnd
                ' Punctuation is trimmed from both ends, but a bracket right next to the letters
                ' is taken back in so the checks below can balance it.
                Do While intSelStart < intSelEnd And intSelStart <= strKey.Length
                    If (Char.IsLetterOrDigit(strKey.Chars(intSelStart - 1))) Then Exit Do
                    intSelStart = intSelStart + 1
                Loop
                If intSelStart > 1 Then
                    If strKey.Chars(intSelStart - 2) = "("c Then
                        intSelStart = intSelStart - 1
                    End If
                End If
                Do While intSelEnd > intSelStart
                    If (Char.IsLetterOrDigit(strKey.Chars(intSelEnd - 2))) Then Exit Do
                    intSelEnd = intSelEnd - 1
                Loop
                If intSelEnd <= strKey.Length Then
                    If strKey.Chars(intSelEnd - 1) = ")"c Then
                        intSelEnd = intSelEnd + 1
                    End If
                End If
                If intSelStart < intSelEnd Then
                    Dim strKeyW As String = Mid(strKey, intSelStart, intSelEnd - intSelStart)
                    Dim intBraOp As Integer
                    Dim intBraCl As Integer
                    ' Opening-bracket rules: a lone "(" is dropped, and a "(" with no ")" after it
                    ' is dropped. A token like "(sich)", whose only ")" is the last character,
                    ' loses both brackets. A "(" followed by another "(" before the first ")" is
                    ' dropped.
                    If strKeyW = "(" Then
                        intSelStart = intSelStart + 1
                    ElseIf StrBeginsWith(strKeyW, "(", True) Then
                        intBraOp = InStr(2, strKeyW, "(")
                        intBraCl = InStr(2, strKeyW, ")")
                        If intBraCl = 0 Then
                            intSelStart = intSelStart + 1
                        ElseIf intBraOp = 0 Then
                            If intBraCl = strKeyW.Length Then
                                intSelStart = intSelStart + 1
                                intSelEnd = intSelEnd - 1
                            End If
                        ElseIf intBraOp < intBraCl Then
                            intSelStart = intSelStart + 1
                        End If
                    End If
                    If intSelStart < intSelEnd Then
                        strKeyW = Mid(strKey, intSelStart, intSelEnd - intSelStart)
                        ' Closing-bracket rules search backward from the character before the
                        ' final ")". With no "(" the ")" is dropped. A token that opens at
                        ' position 1 with no inner ")" loses both brackets. A final ")" that
                        ' follows an inner pair already closed is dropped.
                        If strKeyW = ")" Then
                            intSelEnd = intSelEnd - 1
                        ElseIf StrEndsWith(strKeyW, ")", True) Then
                            intBraOp = InStrRev(strKeyW, "(", strKeyW.Length - 1)
                            intBraCl = InStrRev(strKeyW, ")", strKeyW.Length - 1)
                            If intBraOp = 0 Then
                                'already disabled
                                intSelEnd = intSelEnd - 1
                            ElseIf intBraCl = 0 Then
                                If intBraOp = 1 Then
                                    intSelStart = intSelStart + 1
                                    intSelEnd = intSelEnd - 1
                                End If
                            ElseIf intBraCl > intBraOp Then
                                intSelEnd = intSelEnd - 1
                            End If
                        End If
                        If intSelStart < intSelEnd Then
                            strKeyW = Mid(strKey, intSelStart, intSelEnd - intSelStart)
                            Select Case strKeyW
                                Case ""
                                    'Nothing to do
                                Case Else
                                    ' Example: key "etw. (sich) ansehen" gives "etw" at 1 with
                                    ' length 3, "sich" at 7 with length 4 and "ansehen" at 13 with
                                    ' length 7. These positions index the key, so
                                    ' clsIndexWord.LoadKey can cut the words back out.
                                    AddWord(New clsIndexWord(intIEntry, intSelStart, intSelEnd - intSelStart, vblnIsPhr, strKeyW))
                                    'extra entries for hyphens
                                    If InStr(strKeyW, "-") <> 0 Then
                                        ' Each hyphen-separated part is added as well, offset
                                        ' inside the key. "Nord-Süd" adds "Nord" at offset 0 and
                                        ' "Süd" at offset 5; empty parts from leading, doubled or
                                        ' trailing hyphens fail j > i and are skipped.
                                        Dim i As Integer = 1
                                        Dim j As Integer
                                        Do
                                            j = InStr(i, strKeyW, "-")
                                            If j = 0 Then j = Len(strKeyW) + 1
                                            If j > i Then
                                                AddWord(New clsIndexWord(intIEntry, intSelStart + i - 1, j - i, vblnIsPhr, Mid(strKeyW, i, j - i)))
                                            End If
                                            i = j + "-".Length
                                        Loop While j < Len(strKeyW)
                                    End If
                            End Select
                        End If
                    End If
                End If
                If intSpace > strKey.Length Then
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' When full, capacity grows to 1.4 times the new count: counts 1, 2, 4 and 7 raise the bound
    ''' to 1, 3, 6 and 10. Returns the 1-based slot just filled, which AddKey stores as the source
    ''' entry of each word.
    ''' </summary>
    Private Function AddEntry(ByVal vNewEntry As clsIndexEntry) As Integer
        mintNEntry = mintNEntry + 1
        If mintNEntry > mintMEntry Then
            mintMEntry = CInt(mintNEntry * 1.4)
            ReDim Preserve mEntry(mintMEntry)
        End If
        mEntry(mintNEntry) = vNewEntry
        Return mintNEntry
    End Function

    ''' <summary>
    ''' Same growth rule as AddEntry, applied to mWord.
    ''' </summary>
    Private Function AddWord(ByVal vNewWord As clsIndexWord) As Integer
        mintNWord = mintNWord + 1
        If mintNWord > mintMWord Then
            mintMWord = CInt(mintNWord * 1.4)
            ReDim Preserve mWord(mintMWord)
        End If
        mWord(mintNWord) = vNewWord
        Return mintNWord
    End Function

    ''' <summary>
    ''' Sorts entries by key under the language's compare rules, then by type, ID and line, and
    ''' points every word's mintSourceEntry at its entry's new slot. mintRefPos holds each entry's
    ''' slot from before the sort, so any data offset stored there is overwritten and has to be
    ''' assigned afterwards.
    ''' </summary>
    Friend Sub SortEntry(Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing, Optional ByVal vdblStatusOffset As Double = 0, Optional ByVal vdblStatusRange As Double = 100)
        If Not vStatus Is Nothing Then vStatus.Progress100 = vdblStatusOffset
        Dim iEntry1 As Integer
        Dim iWord As Integer
        For iEntry1 = 1 To mintNEntry
            mEntry(iEntry1).mintRefPos = iEntry1
        Next
        clsSort(Of clsIndexEntry).Sort(mEntry, 1, mintNEntry, New clsCompareByEntryKey(mCompareInfo), vStatus, vdblStatusOffset, vdblStatusRange)
        If Not vStatus Is Nothing Then
            ' On cancellation the words are not remapped and still point at slots from before the
            ' sort.
            If vStatus.CancellationPending Then Exit Sub
        End If
        ' Maps old entry index to new entry index. Example: an entry that moved from slot 7 to
        ' slot 2 gives aintNewEntry(7) = 2.
        Dim aintNewEntry(mintNEntry) As Integer
        For iEntry1 = 1 To mintNEntry
            aintNewEntry(mEntry(iEntry1).mintRefPos) = iEntry1
        Next iEntry1
        For iWord = 1 To mintNWord
            With mWord(iWord)
                .mintSourceEntry = aintNewEntry(.mintSourceEntry)
            End With
        Next
        If Not vStatus Is Nothing Then vStatus.Progress100 = vdblStatusOffset + vdblStatusRange
    End Sub

    ''' <summary>
    ''' Sorts words by key, then by type, source entry and start position; the entries themselves
    ''' are not moved.
    ''' </summary>
    Friend Sub SortWord(Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing, Optional ByVal vdblStatusOffset As Double = 0, Optional ByVal vdblStatusRange As Double = 100)
        If Not vStatus Is Nothing Then vStatus.Progress100 = vdblStatusOffset
        clsSort(Of clsIndexWord).Sort(mWord, 1, mintNWord, New clsCompareByWordKey(mCompareInfo), vStatus, vdblStatusOffset, vdblStatusRange)
        If Not vStatus Is Nothing Then
            If vStatus.CancellationPending Then Exit Sub
        End If
        If Not vStatus Is Nothing Then vStatus.Progress100 = vdblStatusOffset + vdblStatusRange
    End Sub

    Private Class clsCompareByEntryKey
        Implements Generic.IComparer(Of clsIndexEntry)
        Private mCompareInfo As clsCompareInfo

        Friend Sub New(ByVal vCompareInfo As clsCompareInfo)
            mCompareInfo = vCompareInfo
        End Sub

        Public Function Compare(ByVal x As clsIndexEntry, ByVal y As clsIndexEntry) As Integer Implements System.Collections.Generic.IComparer(Of clsIndexEntry).Compare
            ' The tie-breaks give distinct records a fixed order, so entries with the same key
            ' stay grouped by type, ID and line.
            Select Case mCompareInfo.Compare(x.mstrKey, y.mstrKey)
                Case -1
                    Return -1
                Case 1
                    Return 1
                Case 0
                    If x.mebytType < y.mebytType Then Return -1
                    If x.mebytType > y.mebytType Then Return 1
                    If x.mintVocIDOrDictEntry < y.mintVocIDOrDictEntry Then Return -1
                    If x.mintVocIDOrDictEntry > y.mintVocIDOrDictEntry Then Return 1
                    If x.mshoIVLin < y.mshoIVLin Then Return -1
                    If x.mshoIVLin > y.mshoIVLin Then Return 1
                    Return 0
            End Select
        End Function

    End Class

    Private Class clsCompareByWordKey
        Implements Generic.IComparer(Of clsIndexWord)
        Private mCompareInfo As clsCompareInfo

        Friend Sub New(ByVal vCompareInfo As clsCompareInfo)
            mCompareInfo = vCompareInfo
        End Sub

        Public Function Compare(ByVal x As clsIndexWord, ByVal y As clsIndexWord) As Integer Implements System.Collections.Generic.IComparer(Of clsIndexWord).Compare
            Select Case mCompareInfo.Compare(x.mstrKey, y.mstrKey)
                Case -1
                    Return -1
                Case 1
                    Return 1
                Case 0
                    If x.mebytType < y.mebytType Then Return -1
                    If x.mebytType > y.mebytType Then Return 1
                    If x.mintSourceEntry < y.mintSourceEntry Then Return -1
                    If x.mintSourceEntry > y.mintSourceEntry Then Return 1
                    If x.mshoSelStart < y.mshoSelStart Then Return -1
                    If x.mshoSelStart > y.mshoSelStart Then Return 1
                    Return 0
            End Select
        End Function

    End Class

    ''' <summary>
    ''' Binary search over slots 1 to mintNEntry, with Bot = 0 and Top = mintNEntry + 1 as
    ''' sentinels, loading entries through GetEntry as it goes. On a hit it widens to the run of
    ''' keys that are equal when case is ignored. It adds each entry that matches exactly, or every
    ''' entry in the run when vblnCaseSensitive is False. If nothing is added, it adds one nearest
    ''' entry flagged False.
    ''' </summary>
    Friend Sub FindEntry(ByVal vbrdIndex As IO.BinaryReader, ByVal vstrKey As String, ByVal vblnCaseSensitive As Boolean, ByVal vResults As clsDictSearchResults)
        Dim Found As Boolean = False
        Dim Bot As Integer = 0
        Dim Top As Integer = mintNEntry + 1
        Dim IEntry As Integer
        Dim ResultsEntry As clsIndexEntry

        While Bot + 1 < Top
            IEntry = (Top + Bot) \ 2
            ResultsEntry = GetEntry(vbrdIndex, IEntry)
            Select Case mCompareInfo.Compare(ResultsEntry.mstrKey, vstrKey)
                Case 0
                    Found = True
                    Exit While
                Case -1
                    Bot = IEntry
                Case 1
                    Top = IEntry
            End Select
        End While
        ' Bot and Top are reused as the two ends of the matching run.
        If Found Then
            Bot = IEntry
            Top = IEntry
            'Search for first occurence of key (considering only captital letters below A-Z)
            Do
                IEntry = IEntry - 1
                If IEntry < 1 Then Exit Do
                ResultsEntry = GetEntry(vbrdIndex, IEntry)
            Loop While StrComp(ResultsEntry.mstrKey, vstrKey, CompareMethod.Text) = 0
            Bot = IEntry + 1

            'Search for last occurence of key (considering only captital letters below A-Z)
            IEntry = Top
            Do
                IEntry = IEntry + 1
                If IEntry > mintNEntry Then Exit Do
                ResultsEntry = GetEntry(vbrdIndex, IEntry)
            Loop While StrComp(ResultsEntry.mstrKey, vstrKey, CompareMethod.Text) = 0
            Top = IEntry - 1

            'add entries with exact match and correct case
            Dim strSta As String
            Found = False
            For IEntry = Bot To Top
                ResultsEntry = GetEntry(vbrdIndex, IEntry)
                If ResultsEntry.mstrKey = vstrKey Or Not vblnCaseSensitive Then
                    Found = True
                    strSta = ""
                    ' When the run holds more than one entry, a suffix after a non-breaking space
                    ' numbers each one from 1: in a run from slot 5 to slot 7, slot 6 gets 2.
                    If Top > Bot Then
                        strSta = ChrW(160) & "[" & DataStr(IEntry - Bot + 1) & "]"
                    End If
                    ' VF indexes report the vocabulary ID; XML indexes pass the stored number to
                    ' the parent's DictEntry.
                    Select Case Me.mParentIndex.meintType
                        Case clsIndex.menuType.IndexOfVF
                            vResults.Add(New clsDictSearchResult(ResultsEntry.mstrKey & strSta, True, mintLang, IEntry, ResultsEntry.mintVocIDOrDictEntry))
                        Case clsIndex.menuType.IndexOfXML
                            vResults.Add(New clsDictSearchResult(ResultsEntry.mstrKey & strSta, True, mintLang, IEntry, mParentIndex.DictEntry(ResultsEntry.mintVocIDOrDictEntry)))
                        Case Else
                            UnexpectedCase("")
                    End Select
                End If
            Next
        End If
        If Not Found Then
            ' After a miss, Bot and Top are adjacent and the key sorts between them. Top is chosen
            ' when its key starts with the search text, ignoring case, and Bot otherwise. Example:
            ' with "Garten" in slot 1 and "Haus" in slot 2, searching "Hau" ends with Bot 1 and
            ' Top 2, and "haus" begins with "hau", so slot 2 is offered.
            If Bot < Top And Top <= mintNEntry Then
                IEntry = Top
                ResultsEntry = GetEntry(vbrdIndex, IEntry)
                If LCase(vstrKey) <> LCase(Left(ResultsEntry.mstrKey, Len(vstrKey))) Then
                    IEntry = Bot
                End If
            Else
                IEntry = Bot
            End If
            ' Clamping turns Bot 0 (a key before every entry) into slot 1. GetEntry returns
            ' Nothing for a slot out of range, which the check below catches.
            IEntry = MinMaxInt(IEntry, 1, mintNEntry)
            ResultsEntry = GetEntry(vbrdIndex, IEntry)
            If Not ResultsEntry Is Nothing Then
                Select Case Me.mParentIndex.meintType
                    Case clsIndex.menuType.IndexOfVF
                        vResults.Add(New clsDictSearchResult(ResultsEntry.mstrKey, False, mintLang, IEntry, ResultsEntry.mintVocIDOrDictEntry))
                    Case clsIndex.menuType.IndexOfXML
                        vResults.Add(New clsDictSearchResult(ResultsEntry.mstrKey, False, mintLang, IEntry, mParentIndex.DictEntry(ResultsEntry.mintVocIDOrDictEntry)))
                    Case Else
                        UnexpectedCase("")
                End Select
            End If
        End If
    End Sub

    Friend Function FindWord(ByVal vbrdIndex As IO.BinaryReader, ByVal vstrKey As String, ByVal vblnCaseSensitive As Boolean) As String
        Return ""
    End Function

    ''' <summary>
    ''' Returns the cached entry, or reads the record at mintEntryIndexStart + (slot - 1) *
    ''' EntryLen, then loads its key from the data area and caches it. Slots outside 1 to mintNEntry
    ''' give Nothing. The stream is left after the key, not after the record.
    ''' </summary>
    Friend Function GetEntry(ByVal vbrdIndex As IO.BinaryReader, ByVal vintIEntry As Integer) As clsIndexEntry
        If vintIEntry <= 0 Or vintIEntry > mintNEntry Then Return Nothing
        If mEntry(vintIEntry) Is Nothing Then
            SetFileStreamPosition(vbrdIndex.BaseStream, mintEntryIndexStart + ((vintIEntry - 1) * mParentIndex.EntryLen))
            Dim bytType As Byte = vbrdIndex.ReadByte
            Select Case bytType
                Case clsIndexEntry.menuType.LineWrd, clsIndexEntry.menuType.LineForm, clsIndexEntry.menuType.LinePhr
                    mEntry(vintIEntry) = New clsIndexEntry(mParentIndex.meintType, mParentIndex.meintVersion, vbrdIndex, CType(bytType, clsIndexEntry.menuType))
                    mEntry(vintIEntry).LoadKey(Me, mParentIndex.meintVersion, vbrdIndex, mintDataStart)
                Case Else
                    UnexpectedCase("")
            End Select
        End If
        Return mEntry(vintIEntry)
    End Function

    ''' <summary>
    ''' Loads words lazily in the same way from mintWordIndexStart in steps of WordLen. Loading the
    ''' word's key can in turn load its source entry.
    ''' </summary>
    Friend Function GetWord(ByVal vbrdIndex As IO.BinaryReader, ByVal vintIWord As Integer) As clsIndexWord
        If vintIWord <= 0 Or vintIWord > mintNWord Then Return Nothing
        If mWord(vintIWord) Is Nothing Then
            SetFileStreamPosition(vbrdIndex.BaseStream, mintWordIndexStart + ((vintIWord - 1) * mParentIndex.WordLen))
            Dim bytType As Byte = vbrdIndex.ReadByte
            Select Case bytType
                Case clsIndexWord.menuType.WordFromWrd, clsIndexWord.menuType.WordFromForm, clsIndexWord.menuType.WordFromPhr
                    mWord(vintIWord) = New clsIndexWord(mParentIndex.meintType, mParentIndex.meintVersion, vbrdIndex, CType(bytType, clsIndexWord.menuType))
                    mWord(vintIWord).LoadKey(Me, mParentIndex.meintVersion, vbrdIndex, mintDataStart)
                Case Else
                    UnexpectedCase("")
            End Select
        End If
        Return mWord(vintIWord)
    End Function

End Class
