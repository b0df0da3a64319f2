' Builds, saves and queries a binary search index for either a vocabulary file (clsVF) or an XML
' dictionary. The index holds one clsIndexLang per language, plus a list of byte ranges that
' locate each XML dictionary entry in its source file. A Create method picks the index path,
' returns early when a usable index file already exists, creates the two language objects and
' hands the building to frmBackgroundWorker. CreateFromVF2 and CreateFromXML2 take a progress
' status object, fill the languages and finish with CreateSortEntryAndWord. Save lays out the
' header, dictionary-entry records, entry and word tables and key data, writes them to a temp file
' and moves it into place. FindEntry reloads the header through LoadHeader only when asked for a
' path other than mstrPathFile, then delegates the lookup to the language object.
Imports System.Globalization
Imports System.IO

Friend Class clsIndex
    Friend Enum menuType
        Unknown = -1
        IndexOfVF = 0
        IndexOfEDict = 1
        IndexOfXML = 2
    End Enum

    ''' <summary>
    ''' The general header is 64 bytes: Save writes two Int32 markers, a Double timestamp, the Int32
    ''' type, the Int32 dictionary-entry count and 40 zero bytes (4+4+8+4+4+40 = 64); the two
    ''' language headers follow it.
    ''' </summary>
    Private Const mintHEADER_GENERAL_LEN = 64
    ''' <summary>
    ''' Total header size, which is where Save places the first dictionary-entry record.
    ''' </summary>
    Private Const mintHEADER_LEN = mintHEADER_GENERAL_LEN + 2 * clsIndexLang.mintHEADER_LANG_LEN
    ''' <summary>
    ''' Fixed record sizes per index type; Save multiplies the entry and word counts by them to
    ''' compute table offsets, so changing one changes the file layout.
    ''' </summary>
    Private Const mintENTRY_LEN_VF = 13
    Private Const mintENTRY_LEN_EDICT = 9
    Private Const mintENTRY_LEN_XML = 11
    Private Const mintWORD_LEN_VF = 9
    Private Const mintWORD_LEN_EDICT = 9
    Private Const mintWORD_LEN_XML = 9
    Friend Const mintKEY_MAX_LEN = 127
    ''' <summary>
    ''' Bytes reserved per clsIndexDictEntry record between the header and the first entry table.
    ''' </summary>
    Private Const mintDICT_ENTRY_LEN = 8
    Friend Const meintCOMPARE_OPTIONS = CompareOptions.IgnoreCase
    ''' <summary>
    ''' Change time of the source the index was built from; Save writes it into the header, and the
    ''' Create methods compare the stored value with the source to detect an outdated index.
    ''' </summary>
    Private mdtmVFDateTimeChangedIndex As Date
    ''' <summary>
    ''' Path of the index whose header is held in memory; FindEntry reloads only when asked for a
    ''' different path.
    ''' </summary>
    Private mstrPathFile As String
    Friend meintVersion As genuVersion
    Friend meintType As menuType
    ''' <summary>
    ''' Languages are 1-based; element 0 is never assigned here.
    ''' </summary>
    Friend mLang(2) As clsIndexLang
    ''' <summary>
    ''' 1-based list of byte ranges of XML entries; mintNDictEntry is the count in use, and
    ''' mintMDictEntry is the allocated upper bound, which may exceed it.
    ''' </summary>
    Private mDictEntry() As clsIndexDictEntry
    Private mintNDictEntry As Integer
    Private mintMDictEntry As Integer
    ''' <summary>
    ''' Byte offset of the first dictionary-entry record, computed in Save.
    ''' </summary>
    Private mintDictEntryStart As Integer
    ''' <summary>
    ''' Shared UTF-8 encoding for the reader, the writer and the key byte counts in Save.
    ''' </summary>
    Friend Shared mencUTF8 As Text.Encoding = System.Text.Encoding.UTF8

    ''' <summary>
    ''' Resets type, timestamp, path, languages and the dictionary-entry count, but keeps the
    ''' mDictEntry array and mintMDictEntry, so a later build overwrites slots from 1 and grows the
    ''' array only when needed.
    ''' </summary>
    Private Sub Clear()
        meintType = menuType.Unknown
        mdtmVFDateTimeChangedIndex = Date.MinValue
        mstrPathFile = ""
        mLang(1) = Nothing
        mLang(2) = Nothing
        mintNDictEntry = 0
    End Sub
    ''' <summary>
    ''' Unlike Clear, this also drops the dictionary-entry array and its capacity after disposing
    ''' both languages.
    ''' </summary>
    Friend Sub Dispose()
        If mLang(1) IsNot Nothing Then mLang(1).Dispose()
        If mLang(2) IsNot Nothing Then mLang(2).Dispose()
        mDictEntry = Nothing
        mintNDictEntry = 0
        mintMDictEntry = 0
    End Sub
    ''' <summary>
    ''' Size of one entry-table record for the current type; Save uses it both to reserve space and
    ''' to seek to each record.
    ''' </summary>
    Friend ReadOnly Property EntryLen() As Integer
        Get
            Select Case Me.meintType
                Case menuType.IndexOfVF : Return mintENTRY_LEN_VF
                Case menuType.IndexOfEDict : Return mintENTRY_LEN_EDICT
                Case menuType.IndexOfXML : Return mintENTRY_LEN_XML
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property
    Friend ReadOnly Property WordLen() As Integer
        Get
            Select Case Me.meintType
                Case menuType.IndexOfVF : Return mintWORD_LEN_VF
                Case menuType.IndexOfEDict : Return mintWORD_LEN_EDICT
                Case menuType.IndexOfXML : Return mintWORD_LEN_XML
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property
#Region "Create from Data"
    ''' <summary>
    ''' Negative codes are failures; the Create methods return one of these instead of throwing.
    ''' </summary>
    Friend Enum menuIndexCreateResult
        OK = 0
        NoWriteAccess = -1
        CancelByUser = -2
        IndexOutdated = -3
        NotFound = -4
        HigherVersion = -5
        OtherError = -6
    End Enum
    ''' <summary>
    ''' Prepares an index for a vocabulary file. If an index file already exists and overwriting is
    ''' off, it only checks that file's header and returns without loading it; otherwise it builds
    ''' the languages through the background worker and saves the result.
    ''' </summary>
    Friend Function CreateFromVF(ByVal vVF As clsVF, ByVal vstrCaption As String, _
                                     ByVal vblnPrivateIndex As Boolean, _
                                     ByVal vblnCreateIfNotExists As Boolean, _
                                     ByVal vblnOverwriteIfExists As Boolean, _
                                     Optional ByVal vDictIndex As clsDictIndex = Nothing) _
                                 As menuIndexCreateResult
        ' Wenn alles klappt: Gibt OK zurück
        Dim intFileVersion As Integer
        Dim shoCS(2) As Short
        Dim strPathFile As String
        Dim eintLocation As clsFile.menuLocation
        Dim i As Integer
        Dim eintResult As menuIndexCreateResult
        Dim dtmMod As Date

        Try
            Clear()
            meintVersion = genuVersion.V5
            Me.meintType = menuType.IndexOfVF
            ' Private indexes go to the user's data folder and shared ones to the common folder;
            ' the file name is the VF training file name plus the V5 index suffix.
            If vblnPrivateIndex Then
                eintLocation = clsFile.menuLocation.Personal
            Else
                eintLocation = clsFile.menuLocation.Common
            End If
            strPathFile = PathAndFile(gInstallInfo.Path(eintLocation, clsFile.menuFolder.Data_Idx, gUser), _
                                      vVF.mstrTrainFile & gstrSUFFIX_IX(genuVersion.V5))
            shoCS(0) = vVF.mshoMainCS(0)
            shoCS(1) = vVF.mshoMainCS(1)
            shoCS(2) = vVF.mshoMainCS(2)
            ' When the main charset differs from both language charsets, language 1 takes the main
            ' one; for example (5, 3, 4) becomes (5, 5, 4), while (5, 5, 4) or (5, 3, 5) stays
            ' unchanged.
            If shoCS(0) <> shoCS(1) And shoCS(0) <> shoCS(2) Then shoCS(1) = shoCS(0)
            ' The optional descriptor is filled before the file checks, so callers get path,
            ' languages, charsets and media sources even when the index is reused or found
            ' missing.
            If vDictIndex IsNot Nothing Then
                With vDictIndex
                    .mstrIndexPathFile = strPathFile
                    .mLang(1) = vVF.Lang(1)
                    .mLang(2) = vVF.Lang(2)
                    .mshoCS(0) = shoCS(0)
                    .mshoCS(1) = shoCS(1)
                    .mshoCS(2) = shoCS(2)
                    .meintAuthorType = vVF.meintAuthorType
                End With
                For i = 1 To 2
                    vDictIndex.mMediaSources(i) = New clsMediaSources
                    vDictIndex.mMediaSources(i).CopyFrom(vVF.mMediaSources(i), True)
                Next i
            End If
            If FileExists(strPathFile) Then
                If vblnOverwriteIfExists Then
                    ' If the file still exists after deletion, it could not be removed and the
                    ' build is abandoned.
                    SecureKill(strPathFile)
                    If FileExists(strPathFile) Then Return menuIndexCreateResult.NoWriteAccess
                Else
                    ' HigherVersion is returned when the file's first marker exceeds what this
                    ' code writes. IndexOutdated is returned when the stored change time plus 10
                    ' ms is earlier than the VF's change time; the 10 ms margin keeps tiny
                    ' differences in the stored time from counting as outdated.
                    dtmMod = LoadDateAndFileVersion(genuVersion.V5, strPathFile, intFileVersion)
                    If dtmMod = DtmMinValue() Then Return menuIndexCreateResult.HigherVersion
                    If dtmMod.AddMilliseconds(10) < vVF.mdtmDateTimeChangedIndex Then Return menuIndexCreateResult.IndexOutdated
                    Return menuIndexCreateResult.OK
                End If
            Else
                If Not vblnCreateIfNotExists Then Return menuIndexCreateResult.NotFound
            End If

            CreateDirTree(strPathFile, True)
            If Not HasWriteAccess(strPathFile) Then Return menuIndexCreateResult.NoWriteAccess

            ' Each language gets its charset from shoCS and its ISO code from the VF; these
            ' objects must exist before the worker fills them.
            For i = 1 To 2
                mLang(i) = New clsIndexLang(Me, i, CByte(shoCS(i)), vVF.Lang(i).ISOLang)
            Next i

            ' Any result other than OK, including cancellation, deletes the target path and is
            ' passed back unchanged.
            eintResult = frmBackgroundWorker.CallShowCreateIndexFromVF(Me, vVF, vstrCaption)
            Select Case eintResult
                Case menuIndexCreateResult.OK
                Case Else
                    SecureKill(strPathFile)
                    Return eintResult
            End Select

            ' A VF with no recorded change time is stamped with the current time, so a later check
            ' compares against the build time.
            If vVF.mdtmDateTimeChangedIndex = DtmMinValue() Then
                mdtmVFDateTimeChangedIndex = Now
            Else
                mdtmVFDateTimeChangedIndex = vVF.mdtmDateTimeChangedIndex
            End If
            Save(strPathFile)
            ' Recording the path lets FindEntry use the in-memory data instead of reloading the
            ' header.
            mstrPathFile = strPathFile

            Return menuIndexCreateResult.OK
        Catch ex As Exception
            Return menuIndexCreateResult.OtherError
        End Try
    End Function

    ''' <summary>
    ''' Fills both languages from the VF's vocabulary table in two passes. Pass 1 adds each row's
    ''' entry for languages 1 and 2 under the row's ID and reports 0 to 20 percent; pass 2 sorts and
    ''' reports 20 to 100. mLang must already be created, as CreateFromVF does.
    ''' </summary>
    Friend Function CreateFromVF2(ByVal vVF As clsVF, _
                                  Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing) _
                              As menuIndexCreateResult
        Dim drw As DataRow
        Dim lngIDVoc As Integer
        Dim intVoc, intNVoc, intLang As Integer

        Try
            If vStatus IsNot Nothing Then vStatus.Progress100 = 0
            intNVoc = vVF.mintNVoc
            intVoc = 0

            ' PASS 1

            For Each drw In vVF.mdtabVoc.Rows
                ' The Nr column is the vocabulary ID; a missing or unreadable value becomes 0.
                lngIDVoc = ObjInt(drw("Nr"), 0, 0)
                intVoc = intVoc + 1
                For intLang = 1 To 2
                    mLang(intLang).AddVEntry(vVF, vVF.VEntry(intLang, drw), lngIDVoc)
                    ' Cancellation is checked after every language of every row, so a cancel stops
                    ' within one row; the languages keep what was added so far.
                    If vStatus IsNot Nothing Then If vStatus.CancellationPending Then Return menuIndexCreateResult.CancelByUser
                    ' Progress is the share of rows done scaled to 20; after 50 of 200 rows it is
                    ' 5.
                    If vStatus IsNot Nothing Then If intNVoc > 0 Then vStatus.Progress100 = 20 * (intVoc / intNVoc)
                Next intLang
            Next drw

            ' PASS 2

            CreateSortEntryAndWord(vStatus, 20)
            ' Cancellation during sorting is reported here, after CreateSortEntryAndWord has
            ' stopped at a language boundary.
            If vStatus IsNot Nothing Then If vStatus.CancellationPending Then Return menuIndexCreateResult.CancelByUser

            Return menuIndexCreateResult.OK
        Catch ex As Exception
            Return menuIndexCreateResult.OtherError
        End Try
    End Function

    Friend Function CreateFromEDict2(ByVal vstrEDictPathFileBase As String, _
                                     Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing) _
                                As menuIndexCreateResult
        Return menuIndexCreateResult.OtherError
    End Function
    ''' <summary>
    ''' Same flow as CreateFromVF, for an XML dictionary file. The index is named after the
    ''' dictionary file without its suffix, the languages come from the matching clsDict, and
    ''' freshness is judged against the dictionary file's last write time.
    ''' </summary>
    Friend Function CreateFromXML(ByVal vstrDictPathFile As String, _
                                  ByVal vstrCaption As String, _
                                  ByVal vblnPrivateIndex As Boolean, _
                                  ByVal vblnCreateIfNotExists As Boolean, _
                                  ByVal vblnOverwriteIfExists As Boolean, _
                                  ByVal vDicts As clsDicts, _
                                  Optional ByVal vDictIndex As clsDictIndex = Nothing) _
                                As menuIndexCreateResult
        Dim intFileVersion As Integer
        Dim shoCS(2) As Short
        Dim dtmFileModified As Date
        Dim strIBase As String
        Dim strPathFile As String
        Dim eintLocation As clsFile.menuLocation
        Dim i As Integer
        Dim eintResult As menuIndexCreateResult
        Dim Dict As clsDict
        Dim eDisplayLang As clsLangInfo.menuDisplayLang
        Dim Language() As clsLanguage
        Dim dtmMod As Date

        Try
            Clear()
            meintVersion = genuVersion.V5
            meintType = menuType.IndexOfXML

            dtmFileModified = File.GetLastWriteTime(vstrDictPathFile)

            ' Index base name: the dictionary file name with its suffix removed.
            strIBase = NoSuffix(FileOf(vstrDictPathFile), SuffixOfFile(vstrDictPathFile, True), False)

            If vblnPrivateIndex Then
                eintLocation = clsFile.menuLocation.Personal
            Else
                eintLocation = clsFile.menuLocation.Common
            End If
            strPathFile = PathAndFile(gInstallInfo.Path(eintLocation, clsFile.menuFolder.Data_Idx, gUser), _
                                      strIBase & gstrSUFFIX_IX(genuVersion.V5))

            ' XML indexes use charset 0 in all three slots, so the adjustment on the next line
            ' leaves them unchanged.
            shoCS(0) = 0
            shoCS(1) = 0
            shoCS(2) = 0
            If shoCS(0) <> shoCS(1) And shoCS(0) <> shoCS(2) Then shoCS(1) = shoCS(0)

            ReDim Language(2)
            ' Language names are looked up for German display.
            eDisplayLang = clsLangInfo.menuDisplayLang.German
            ' Only a dictionary registered in vDicts under this file name with the XML data type
            ' is accepted; anything else returns OtherError.
            Dict = vDicts.Dict(FileOf(vstrDictPathFile))
            If Dict IsNot Nothing AndAlso Dict.meintDataType = clsDicts.menuDataType.XML Then
                Language(1) = New clsLanguage(gLangInfos.FirstName(Dict.mLang1.ISOLang, eDisplayLang, True), Dict.mLang1.ISOLang)
                Language(2) = New clsLanguage(gLangInfos.FirstName(Dict.mLang2.ISOLang, eDisplayLang, True), Dict.mLang2.ISOLang)
            Else
                UnexpectedCase("")
                Return menuIndexCreateResult.OtherError
            End If

            If vDictIndex IsNot Nothing Then
                With vDictIndex
                    .mstrIndexPathFile = strPathFile
                    .mLang(1) = Language(1)
                    .mLang(2) = Language(2)
                    .mshoCS(0) = shoCS(0)
                    .mshoCS(1) = shoCS(1)
                    .mshoCS(2) = shoCS(2)
                    ' XML dictionaries are marked as publisher content and get empty media
                    ' sources.
                    .meintAuthorType = clsVF.menuAuthorType.Publisher
                End With
                For i = 1 To 2
                    vDictIndex.mMediaSources(i) = New clsMediaSources
                Next i
            End If
            If FileExists(strPathFile) Then
                If vblnOverwriteIfExists Then
                    SecureKill(strPathFile)
                    If FileExists(strPathFile) Then Return menuIndexCreateResult.NoWriteAccess
                Else
                    dtmMod = LoadDateAndFileVersion(genuVersion.V5, strPathFile, intFileVersion)
                    ' The second header integer holds the version Save wrote; an index below 40034
                    ' counts as outdated regardless of its date.
                    If intFileVersion < 40034 Then Return menuIndexCreateResult.IndexOutdated
                    If dtmMod = DtmMinValue() Then Return menuIndexCreateResult.HigherVersion
                    ' Same 10 ms margin as in CreateFromVF, compared with the dictionary file's
                    ' last write time.
                    If dtmMod.AddMilliseconds(10) < dtmFileModified Then Return menuIndexCreateResult.IndexOutdated
                    Return menuIndexCreateResult.OK
                End If
            Else
                If Not vblnCreateIfNotExists Then Return menuIndexCreateResult.NotFound
            End If

            CreateDirTree(strPathFile, True)
            If Not HasWriteAccess(strPathFile) Then Return menuIndexCreateResult.NoWriteAccess

            For i = 1 To 2
                mLang(i) = New clsIndexLang(Me, i, CByte(shoCS(i)), Language(i).ISOLang)
            Next i


            eintResult = frmBackgroundWorker.CallShowCreateIndexFromXML(Me, Dict, vstrDictPathFile, vstrCaption)

            Select Case eintResult
                Case menuIndexCreateResult.OK
                Case Else
                    SecureKill(strPathFile)
                    Return eintResult
            End Select
            ' The stored time is the dictionary file's write time read before building, so a file
            ' changed during the build shows as outdated at the next check.
            mdtmVFDateTimeChangedIndex = dtmFileModified
            Save(strPathFile)
            mstrPathFile = strPathFile

            Return menuIndexCreateResult.OK
        Catch ex As Exception
            Return menuIndexCreateResult.OtherError
        End Try
    End Function
    ''' <summary>
    ''' Streams the XML file in 1024-char blocks and hands each run of complete entries to
    ''' CreateFromXMLAddLine with its starting byte offset, then sorts. Progress runs 0 to 60 while
    ''' reading and 60 to 100 while sorting.
    ''' </summary>
    Friend Function CreateFromXML2(ByVal vstrDictPathFile As String, _
                                   ByVal vDict As clsDict, _
                                   ByVal vStatus As clsBackgroundWorkerStatus) _
                               As menuIndexCreateResult
        Dim fsm As FileStream = Nothing
        Dim srd As StreamReader
        Dim bld As System.Text.StringBuilder
        Dim strText, strBuffer As String
        Dim strChars(1023) As Char
        Dim lngFileLen, lngPos As Long
        Dim lngPosEnd As Integer
        Dim i As Integer

        Try
            If vStatus IsNot Nothing Then vStatus.Progress100 = 0
            fsm = New FileStream(vstrDictPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            srd = New StreamReader(fsm, vDict.Encoding)
            bld = New System.Text.StringBuilder
            lngFileLen = fsm.Length
            ' Byte offsets start after the encoding's leading bytes as reported by the dictionary,
            ' so recorded positions are offsets in the file itself.
            lngPos = vDict.PositionAfterEncodingBytes
            Do
                i = srd.ReadBlock(strChars, 0, 1024)
                If i Then
                    strText = New String(strChars, 0, i)
                    bld.Append(strText)
                    ' The whole builder is also searched because a closing tag can straddle two
                    ' blocks; with no complete entry yet, more text is read.
                    If InStr(strText, "</entry>") Then
                        strBuffer = bld.ToString
                    ElseIf InStr(bld.ToString, "</entry>") > 0 Then
                        strBuffer = bld.ToString
                    Else
                        Continue Do
                    End If
                Else
                    ' At end of file (ReadBlock returned 0), the remaining text is processed once;
                    ' anything after the last closing tag is not indexed.
                    strBuffer = bld.ToString
                End If

                ' The buffer is cut after the last closing tag. For the buffer
                ' '<entry>x</entry>yz', InStrRev gives 9 and adding 8 gives 17, so the first 16
                ' chars are processed and removed, leaving 'yz' for the next block.
                lngPosEnd = InStrRev(strBuffer, "</entry>")
                If lngPosEnd > 0 Then
                    lngPosEnd = lngPosEnd + "</entry>".Length
                    strText = Left(strBuffer, lngPosEnd - 1)
                    CreateFromXMLAddLine(strText, lngPos, vDict)
                    bld.Remove(0, lngPosEnd - 1)
                    ' The offset advances by the encoded byte length of the consumed text, which
                    ' keeps it aligned with the file bytes that text was decoded from.
                    lngPos = lngPos + vDict.Encoding.GetByteCount(strText)
                    If vStatus IsNot Nothing Then If lngFileLen > 0 Then vStatus.Progress100 = 60 * (lngPos / lngFileLen)
                End If
                If i = 0 Then Exit Do
            Loop

            fsm.Close()

            CreateSortEntryAndWord(vStatus, 60)
            If vStatus IsNot Nothing Then If vStatus.CancellationPending Then Return menuIndexCreateResult.CancelByUser


            Return menuIndexCreateResult.OK
        Catch ex As Exception
            If fsm IsNot Nothing Then fsm.Close()
            Return menuIndexCreateResult.OtherError
        End Try
    End Function
    ''' <summary>
    ''' Splits a run of text into &lt;entry&gt;...&lt;/entry&gt; elements. Each becomes a
    ''' clsIndexDictEntry holding its absolute start byte (vlngPosition plus the bytes before it in
    ''' this run) and its byte length; its lemmas are then indexed under that entry's 1-based
    ''' number.
    ''' </summary>
    Private Sub CreateFromXMLAddLine(ByVal vstrLine As String, _
                                     ByVal vlngPosition As Long, _
                                     ByVal vDict As clsDict)
        Dim lngPos As Integer
        Dim lngPos2 As Integer
        Dim lngPosEnd As Integer
        Dim lngPosInMediaFile As Integer
        Dim lngPosInMediaFile2 As Integer
        Dim strText As String

        lngPos = 1 : lngPosInMediaFile = 0
        Do
            lngPos2 = lngPos
            lngPos = InStr(lngPos, vstrLine, "<entry>")
            If lngPos = 0 Then Exit Do
            ' Text between entries, such as whitespace or other tags, still counts toward the byte
            ' offset of the next entry.
            If lngPos > lngPos2 Then lngPosInMediaFile = lngPosInMediaFile + vDict.Encoding.GetByteCount(Mid(vstrLine, lngPos2, lngPos - lngPos2))
            lngPosEnd = InStr(lngPos + "<entry>".Length, vstrLine, "</entry>")
            ' An unclosed entry ends processing of this run.
            If lngPosEnd = 0 Then UnexpectedCase("") : Exit Do
            lngPosEnd = lngPosEnd + "</entry>".Length
            strText = Mid(vstrLine, lngPos, lngPosEnd - lngPos)
            lngPosInMediaFile2 = lngPosInMediaFile + vDict.Encoding.GetByteCount(strText)

            mintNDictEntry = mintNDictEntry + 1
            ' Capacity grows by a factor of 1.4, rounded: from 0 it goes to 1, then to 3 at the
            ' 2nd entry, 6 at the 4th and 10 at the 7th.
            If mintNDictEntry > mintMDictEntry Then
                mintMDictEntry = CInt(mintNDictEntry * 1.4)
                ReDim Preserve mDictEntry(mintMDictEntry)
            End If
            ' The 1-based slot number is the ID passed on to AddKey, linking keys back to this
            ' byte range.
            mDictEntry(mintNDictEntry) = New clsIndexDictEntry(CInt(vlngPosition) + lngPosInMediaFile, lngPosInMediaFile2 - lngPosInMediaFile)

            CreateFromXMLAddEntry(strText, mintNDictEntry, vDict)

            lngPos = lngPosEnd
            lngPosInMediaFile = lngPosInMediaFile2
        Loop
    End Sub
    ''' <summary>
    ''' Extracts each lemma's text, allowing attributes in the opening tag. The text is normalized,
    ''' stripped of dictionary-specific markers and added as a language-1 key pointing at dictionary
    ''' entry vintIDictEntry; language 2 gets no keys from this method.
    ''' </summary>
    Private Sub CreateFromXMLAddEntry(ByVal vstrText As String, ByVal vintIDictEntry As Integer, ByVal vDict As clsDict)
        Dim lngPos, lngPosEnd As Integer
        Dim strText As String
        Dim intIEntry As Integer

        ' Language 1's entry count before this entry's lemmas are added; the same value goes to
        ' every AddKey call for this dictionary entry.
        intIEntry = mLang(1).mintNEntry

        lngPos = 0
        Do
            lngPos = InStr(lngPos + 1, vstrText, "<lemma")
            If lngPos = 0 Then Exit Do
            lngPos = lngPos + "<lemma".Length
            ' The code skips to the end of the opening tag, so '<lemma type="x">' is handled like
            ' '<lemma>'.
            lngPosEnd = InStr(lngPos, vstrText, ">")
            If lngPosEnd = 0 Then Exit Do
            lngPos = lngPosEnd + ">".Length
            lngPosEnd = InStr(lngPos, vstrText, "</lemma>")
            If lngPosEnd = 0 Then Exit Do
            strText = Mid(vstrText, lngPos, lngPosEnd - lngPos)
            strText = clsISO.SReplace(strText, False, clsDicts.menuDataType.XML, False, True, True, Nothing, vDict)
            If vDict IsNot Nothing Then
                ' Per-dictionary cleanup: two types lose a leading marker char, and a third has
                ' its hyphens removed.
                Select Case vDict.meintType
                    Case clsDict.menuType.TW_ENG_DEU_5 : strText = NoPrefix(strText, "●", False)
                    Case clsDict.menuType.TW_FRA_DEU_5 : strText = NoPrefix(strText, "‘", False)
                    Case clsDict.menuType.GSW_LAT_DEU : strText = SReplace(strText, "-", "", False)
                End Select
            End If

            ' Lemmas that normalize to nothing add no key.
            If Not String.IsNullOrEmpty(strText) Then
                mLang(1).AddKey(strText, vintIDictEntry, 0, False, intIEntry, True)
            End If
            ' Sets lngPos to the last char of '</lemma>'; the +1 in the next InStr resumes right
            ' after the tag.
            lngPos = lngPosEnd + "</lemma>".Length - 1
        Loop
    End Sub

    ''' <summary>
    ''' Sorts the entries and words of both languages and splits the progress range between the four
    ''' steps in proportion to the square roots of their counts. Example: with start 20 and end 100,
    ''' language 1 with 100 entries and 400 words and language 2 empty, the weights 10, 20, 0, 0
    ''' give lengths 26.7, 53.3, 0, 0 and starts 20, 46.7, 100, 100.
    ''' </summary>
    Private Sub CreateSortEntryAndWord(ByVal vStatus As clsBackgroundWorkerStatus, _
                                       ByVal vdblStatusStart As Double, _
                                       Optional ByVal vdblStatusEnd As Double = 100)

        Dim dblWork(3), dblSum As Double
        Dim dblStatusAnf(3), dblStatusLen(3) As Double

        dblWork(0) = Math.Sqrt(mLang(1).mintNEntry)
        dblWork(1) = Math.Sqrt(mLang(1).mintNWord)
        dblWork(2) = Math.Sqrt(mLang(2).mintNEntry)
        dblWork(3) = Math.Sqrt(mLang(2).mintNWord)
        dblSum = dblWork(0) + dblWork(1) + dblWork(2) + dblWork(3)
        ' With no entries or words at all, every start and length stays 0.
        If dblSum > 0 Then
            dblStatusAnf(0) = vdblStatusStart
            Dim i As Integer
            For i = 0 To 3
                dblStatusLen(i) = (vdblStatusEnd - vdblStatusStart) * (dblWork(i) / dblSum)
                If i < 3 Then
                    dblStatusAnf(i + 1) = dblStatusAnf(i) + dblStatusLen(i)
                End If
            Next i
        End If
        Dim intStart As Integer
        Dim k As Integer
        intStart = 0
        For k = 1 To 2
            mLang(k).SortEntry(vStatus, dblStatusAnf(intStart), dblStatusLen(intStart))
            intStart = intStart + 1
            mLang(k).SortWord(vStatus, dblStatusAnf(intStart), dblStatusLen(intStart))
            intStart = intStart + 1
            ' Cancellation is checked only after both sorts of a language finish.
            If vStatus IsNot Nothing Then If vStatus.CancellationPending Then Exit For
        Next k
        ' Progress is set to the end value even after a cancel.
        If vStatus IsNot Nothing Then vStatus.Progress100 = vdblStatusEnd
    End Sub
#End Region

    ''' <summary>
    ''' Computes every offset first and assigns key positions, then writes to a temp file and moves
    ''' it to vstrPathFile. The layout is the header, the dictionary-entry records, then per
    ''' language the entry table and word table, then per language the key data. Entries must
    ''' already be sorted by key, because only consecutive equal keys share stored bytes.
    ''' </summary>
    Private Sub Save(ByVal vstrPathFile As String)
        Dim fst As FileStream = Nothing
        Dim bwt As BinaryWriter = Nothing
        Dim i, k As Integer
        Dim Lang As clsIndexLang
        Dim intStart As Integer
        Dim Entry As clsIndexEntry
        Dim prevEntry As clsIndexEntry
        Dim bytBufferLeer() As Byte
        Dim strTempPathFile As String = ""
        Dim ii As Integer

        With Me
            Try

                intStart = 0

                ' ***** HEADER-Flags:
                intStart = intStart + mintHEADER_LEN
                mintDictEntryStart = intStart
                ' Example: 100 dictionary entries take 800 bytes after the header; a VF-type
                ' language with 10 entries and 5 words then takes 130 plus 45 bytes of tables.
                intStart = intStart + mintDICT_ENTRY_LEN * mintNDictEntry
                For i = 1 To 2
                    Lang = mLang(i)
                    With Lang
                        .mintEntryIndexStart = intStart
                        intStart = intStart + .mintNEntry * Me.EntryLen
                        .mintWordIndexStart = intStart
                        intStart = intStart + .mintNWord * Me.WordLen
                    End With
                Next i
                ' ***** KEY-Flags:
                For i = 1 To 2
                    ' Each distinct key is stored once as UTF-8, and mintRefPos is relative to the
                    ' language's mintDataStart. For the sorted keys 'a', 'a', 'bc', the positions
                    ' are 0, 0, 1 and the lengths 1, 1, 2.
                    Lang = mLang(i)
                    With Lang
                        .mintDataStart = intStart
                        prevEntry = Nothing
                        For k = 1 To .mintNEntry
                            Entry = .mEntry(k)
                            If prevEntry IsNot Nothing Then
                                If prevEntry.mstrKey = Entry.mstrKey Then
                                    Entry.mintRefPos = prevEntry.mintRefPos
                                    Entry.mshoRefLen = prevEntry.mshoRefLen
                                Else
                                    Entry.mintRefPos = intStart - .mintDataStart
                                    ' The length is a UTF-8 byte count stored as a Short.
                                    Entry.mshoRefLen = CShort(mencUTF8.GetByteCount(.mEntry(k).mstrKey))
                                    intStart = intStart + Entry.mshoRefLen
                                End If
                            Else
                                Entry.mintRefPos = intStart - .mintDataStart
                                Entry.mshoRefLen = CShort(mencUTF8.GetByteCount(.mEntry(k).mstrKey))
                                intStart = intStart + Entry.mshoRefLen
                            End If
                            prevEntry = Entry
                        Next k
                        .mintDataEnd = intStart
                    End With
                Next i

                ' Writing goes to a temp file first; the target is replaced only after all writes
                ' succeed, because the Throw below skips the move.
                strTempPathFile = gInstallInfo.NewTempPathFile(gstrSUFFIX_IX(genuVersion.V5), gUser)
                CreateDirTree(strTempPathFile, True)
                fst = New FileStream(strTempPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
                bwt = New BinaryWriter(fst, mencUTF8)
                SetFileStreamPosition(fst, 0)

                ' ***** Header:
                bwt.Write(40000)
                ' LoadHeader and LoadDateAndFileVersion check the first Int32 against 40050.
                ' LoadHeader checks the second Int32 against 40000, and CreateFromXML checks it
                ' against 40034.
                bwt.Write(40050)
                bwt.Write(DblOfDtm(mdtmVFDateTimeChangedIndex))
                bwt.Write(CInt(Me.meintType))
                bwt.Write(mintNDictEntry)
                ' 40 zero bytes pad the general header to 64.
                ReDim bytBufferLeer(39)
                bwt.Write(bytBufferLeer)
                For i = 1 To 2
                    mLang(i).SaveHeader(bwt)
                Next i

                ' Dictionary-entry records follow the two language headers; LoadHeader reads them
                ' back in the same order after constructing the second language.
                If Me.mintNDictEntry > 0 Then
                    For ii = 1 To .mintNDictEntry
                        .mDictEntry(ii).Save(bwt)

                    Next ii
                End If
                ' ***** Entries und DictEntries:
                For i = 1 To 2
                    Lang = mLang(i)
                    With Lang
                        For k = 1 To .mintNEntry
                            SetFileStreamPosition(fst, .mintEntryIndexStart + (k - 1) * Me.EntryLen) 'Mit Seek berechnen, wegen der Data-Offsets
                            .mEntry(k).SaveIndex(Me.meintType, bwt)
                        Next k
                        For k = 1 To .mintNWord
                            SetFileStreamPosition(fst, .mintWordIndexStart + (k - 1) * Me.WordLen) 'Mit Seek berechnen, wegen der Data-Offsets
                            .mWord(k).SaveIndex(Me.meintType, bwt)
                        Next k
                    End With
                Next i
                ' Keys are written last, by each language, using the offsets assigned above.
                For i = 1 To 2
                    Lang = mLang(i)
                    mLang(i).SaveKeys(fst, bwt)
                Next i
                meintVersion = genuVersion.V5
            Catch ex As Exception

                ' The error is reported with the temp path and rethrown; Finally closes the
                ' streams, and the move below is skipped.
                ErrorMsg(genuErrorLevel.High, ex, strTempPathFile, "")
                Throw
            Finally
                SecureClose(bwt, fst)
            End Try
        End With
        CreateDirTree(vstrPathFile, True)
        SecureMoveFile(strTempPathFile, vstrPathFile, False)
    End Sub
    ''' <summary>
    ''' Reads only the start of an index header. It returns the stored change time and sets
    ''' rintFileVersion to the second Int32, or returns DtmMinValue() when the first Int32 exceeds
    ''' 40050. A read failure is swallowed, leaving dtm at its default Date value.
    ''' </summary>
    Private Function LoadDateAndFileVersion(ByVal veintVersion As genuVersion, _
                                           ByVal vstrPathFile As String, _
                                           ByRef rintFileVersion As Integer) As Date
        Dim brd As BinaryReader
        Dim fsm As FileStream = Nothing
        Dim dtm As Date
        Dim intFileVersion, intVersion As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("")
            Case Else
                brd = Nothing
                Try
                    fsm = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                    brd = New BinaryReader(fsm, mencUTF8)
                    ' ***** Header:
                    intFileVersion = brd.ReadInt32()
                    intVersion = brd.ReadInt32()
                    rintFileVersion = intVersion
                    If intFileVersion > 40050 Then Return DtmMinValue()
                    dtm = DtmOfDbl(brd.ReadDouble)
                Catch ex As Exception
                Finally
                    SecureClose(brd, fsm)
                End Try
        End Select
        Return dtm
    End Function
    ''' <summary>
    ''' Loads the general header and both language headers of an open index. A file whose first
    ''' marker exceeds 40050 or whose second is below 40000 leaves the object cleared. Any read
    ''' error is swallowed, keeping whatever was loaded up to that point.
    ''' </summary>
    Friend Sub LoadHeader(ByVal veintVersion As genuVersion, _
                              ByVal brd As BinaryReader, _
                              ByVal vstrPathFile As String)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("")
            Case Else
                meintVersion = veintVersion

                Try
                    ' ***** Header:
                    SetFileStreamPosition(brd.BaseStream, 0)
                    Dim i, k, intFileVersion, intLen As Integer
                    intFileVersion = brd.ReadInt32()
                    intLen = brd.ReadInt32()
                    Dim intVersion As Integer
                    intVersion = CInt(intLen)
                    If intFileVersion > 40050 Then

                        Clear()
                        Exit Sub
                    End If
                    If intVersion < 40000 Then
                        Clear()
                        Exit Sub
                    End If
                    ' ***** Header:
                    mdtmVFDateTimeChangedIndex = DtmOfDbl(brd.ReadDouble)
                    Dim intMenuType As Integer
                    intMenuType = brd.ReadInt32()
                    Try
                        meintType = CType(intMenuType, menuType)
                    Catch ex As Exception
                        UnexpectedCase("")
                        meintType = menuType.IndexOfVF
                    End Try
                    mintNDictEntry = brd.ReadInt32()
                    Dim bytBufferLeer() As Byte
                    bytBufferLeer = brd.ReadBytes(40)

                    For i = 1 To 2
                        ' Each language header is read from its fixed slot after the 64-byte
                        ' general header.
                        SetFileStreamPosition(brd.BaseStream, mintHEADER_GENERAL_LEN + (i - 1) * clsIndexLang.mintHEADER_LANG_LEN) 'Mit Seek berechnen, wegen der Data-Offsets
                        mLang(i) = New clsIndexLang(Me, i, brd, intVersion)
                    Next i
                    ' The path is recorded before the dictionary entries are read, so FindEntry
                    ' will not reload this file on later calls.
                    mstrPathFile = vstrPathFile
                    ' Capacity is set to the exact count, and the records are read sequentially
                    ' from wherever the second language's constructor left the stream.
                    If mintNDictEntry > 0 Then
                        mintMDictEntry = mintNDictEntry
                        ReDim mDictEntry(mintMDictEntry)
                        For k = 1 To mintNDictEntry
                            mDictEntry(k) = New clsIndexDictEntry(brd)
                        Next k
                    End If
                Catch ex As Exception
                Finally
                End Try
        End Select
    End Sub
#Region "Properties/Methods"
    ''' <summary>
    ''' Opens the index file on each call. If it is not the index held in memory, its header is
    ''' loaded first; then the language does the lookup and adds matches to vResults. Errors are
    ''' swallowed, leaving vResults as far as it was filled. vintLang must be 1 or 2.
    ''' </summary>
    Friend Sub FindEntry(ByVal vstrPathFile As String, ByVal vintLang As Integer, ByVal vstrKey As String, ByVal vblnCaseSensitive As Boolean, ByVal vResults As clsDictSearchResults)
        Dim fst As FileStream
        Dim br As BinaryReader
        fst = Nothing : br = Nothing
        Try
            fst = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            br = New BinaryReader(fst, mencUTF8)
            If vstrPathFile <> mstrPathFile Then
                Clear()
                LoadHeader(genuVersion.V5, br, vstrPathFile)
            End If
            mLang(vintLang).FindEntry(br, vstrKey, vblnCaseSensitive, vResults)
        Catch ex As Exception

        Finally
            SecureClose(br, fst)
        End Try

    End Sub
    ''' <summary>
    ''' Returns Binary comparison for the eight listed charset values and Text for all others.
    ''' </summary>
    Friend Shared Function IndexCompareMethod_OLD(ByVal vshoICharSet As Short) As CompareMethod
        Select Case vshoICharSet
            Case 128, 129, 134, 136, 161, 177, 178, 204 : Return CompareMethod.Binary
            Case Else : Return CompareMethod.Text
        End Select
    End Function
    ''' <summary>
    ''' 1-based lookup; 0, a negative number, a number beyond the count, or no loaded list gives
    ''' Nothing.
    ''' </summary>
    Friend Function DictEntry(ByVal vintIDictEntry As Integer) As clsIndexDictEntry
        If mDictEntry Is Nothing Then Return Nothing
        If vintIDictEntry <= 0 Or vintIDictEntry > mintNDictEntry Then Return Nothing
        Return mDictEntry(vintIDictEntry)
    End Function
#End Region
End Class
