''' <summary>
''' Finds dictionary files in up to two installation DATA folders, keeps the valid ones in a shared
''' 1-based list, and drives the dictionary engine behind clsEDictInterface for lookup and browsing.
''' The list loads lazily on first access through EDictCount, either EDict overload or
''' EDictOfShortTitle. A lookup then goes through Initialize, which makes one dictionary the
''' engine's current book, and through FindEntry, which falls back to FindApproximation when nothing
''' is found. Header lines and entry bodies from the engine pass through Parse, which turns its
''' escape codes into plain text or into an XML-like tag markup, and through LemmaWithoutAccents,
''' which normalizes headwords for comparison. Only one dictionary is current at a time (mCurEDict),
''' so every search or navigation call acts on whichever dictionary Initialize last bound.
''' </summary>
Friend Class clsEDicts
    ''' <summary>
    ''' Tag names written by Parse: the engine's @ digit style codes map onto normal, lemma, italic,
    ''' example and num, while sub and sup come from backslash codes.
    ''' </summary>
    Private Const mstrTAG_ENTRY As String = "entry"
    Private Const mstrTAG_NORMAL As String = "normal"
    Private Const mstrTAG_LEMMA As String = "lemma"
    Private Const mstrTAG_ITALIC As String = "italic"
    Private Const mstrTAG_EXAMPLE As String = "example"
    Private Const mstrTAG_NUM As String = "num"
    Private Const mstrTAG_SUB As String = "sub"
    Private Const mstrTAG_SUP As String = "sup"
    ''' <summary>
    ''' The full sup tags are Friend so that FindEntry and FindApproximation can strip them from
    ''' search keys; Parse writes exactly this form, because ParseAppendStartTag and
    ''' ParseAppendEndTag wrap names in angle brackets.
    ''' </summary>
    Friend Const mstrFULL_TAG_SUP_B As String = "<" & mstrTAG_SUP & ">"
    Friend Const mstrFULL_TAG_SUP_E As String = "</" & mstrTAG_SUP & ">"

    ''' <summary>
    ''' Slot 0 is never used: entries live at indices 1 to mintNEDict, and the array is usually
    ''' longer than the count because it grows in steps.
    ''' </summary>
    Private Shared mEDict() As clsEDict
    Private Shared mintNEDict As Integer

    ''' <summary>
    ''' Dictionary whose BookID the engine currently has loaded; Initialize compares against this
    ''' instance by reference to avoid reloading it.
    ''' </summary>
    Private Shared mCurEDict As clsEDict

    ''' <summary>
    ''' Set only at the end of GetEDicts, so the list is loaded once, on the first call to any
    ''' accessor that checks this flag.
    ''' </summary>
    Private Shared mblnInitialized As Boolean

    ''' <summary>
    ''' Rebuilds the list: the count is reset to zero, but the old array is kept and overwritten
    ''' from slot 1. Each source path is resolved to its DATA subfolder, and only that folder's top
    ''' level is scanned for .ld files. A file is kept only when its clsEDict reports IsValid. An
    ''' empty or missing path skips that source and moves on to the next.
    ''' </summary>
    Friend Shared Sub GetEDicts()
        Dim intI As Integer
        Dim objEDict As clsEDict
        Dim strFile As String
        Dim strPath As String
        Dim strFiles() As String

        mintNEDict = 0

        ' Pass 1 uses the PCBib installation and pass 2 the EW installation; the third pass always
        ' has an empty path and is skipped.
        For intI = 1 To 3
            strPath = ""
            Select Case intI
            Case 1
                strPath = clsEDictInterface.GetPCBibInstallationPath()
                If Not String.IsNullOrEmpty(strPath) Then
                    strPath = PathAndPath(strPath, "DATA")
                End If
            Case 2
                strPath = clsEDictInterface.GetEWInstallationPath()
                If Not String.IsNullOrEmpty(strPath) Then
                    strPath = PathAndPath(strPath, "DATA")
                End If
            Case 3
                ' Unused
                strPath = ""
            End Select
            If String.IsNullOrEmpty(strPath) Then
                Continue For
            End If

            ' A Nothing or empty file list moves on to the next source.
            strFiles = SecureGetFiles(strPath, "*.ld", IO.SearchOption.TopDirectoryOnly)
            If strFiles Is Nothing OrElse strFiles.Length = 0 Then
                Continue For
            End If
            For Each strFile In strFiles
                objEDict = New clsEDict(strFile)
                If objEDict.IsValid Then
                    mintNEDict += 1
                    ' Grows by half. CInt rounds half to even, so the first add sizes the array to
                    ' upper bound 2, the third add to 4, the fifth to 8 and the ninth to 14. This
                    ' keeps the upper bound at least mintNEDict.
                    If mEDict Is Nothing OrElse mEDict.Length - 1 < mintNEDict Then
                        ReDim Preserve mEDict(CInt(mintNEDict * 1.5))
                    End If
                    mEDict(mintNEDict) = objEDict
                End If
            Next strFile
        Next intI

        ' A previously current dictionary may no longer be in the rebuilt list, so the engine
        ' binding is dropped and the next search initializes again.
        mCurEDict = Nothing

        mblnInitialized = True
    End Sub

    ''' <summary>
    ''' The first access triggers GetEDicts, so reading the count can scan the disk.
    ''' </summary>
    Friend Shared ReadOnly Property EDictCount() As Integer
        Get
            If Not mblnInitialized Then
                GetEDicts()
            End If
            Return mintNEDict
        End Get
    End Property

    ''' <summary>
    ''' The index is 1-based; 0, negative values or values past the count return Nothing instead of
    ''' raising.
    ''' </summary>
    Friend Shared Function EDict(ByVal vintIndex As Integer) As clsEDict
        If Not mblnInitialized Then
            GetEDicts()
        End If
        If vintIndex < 1 Or vintIndex > mintNEDict Then
            Return Nothing
        Else
            Return mEDict(vintIndex)
        End If
    End Function

    ''' <summary>
    ''' Case-insensitive lookup by file base: the argument is uppercased and matched against
    ''' FileBaseUCase. The loop does not stop on a hit, so if two files share a base, the last one
    ''' loaded is returned. No match or an empty list returns Nothing.
    ''' </summary>
    Friend Shared Function EDict(ByVal vstrFileBase As String) As clsEDict
        Dim intI As Integer
        Dim objReturn As clsEDict

        If Not mblnInitialized Then
            GetEDicts()
        End If
        vstrFileBase = UCase(vstrFileBase)
        objReturn = Nothing
        If mintNEDict > 0 Then
            For intI = 1 To mintNEDict
                If mEDict(intI).FileBaseUCase = vstrFileBase Then
                    objReturn = mEDict(intI)
                End If
            Next intI
        End If
        Return (objReturn)
    End Function

    ''' <summary>
    ''' Matches ShortTitle with plain string equality. As with the file-base lookup, the last
    ''' matching dictionary is returned, and Nothing means there was no match.
    ''' </summary>
    Friend Shared Function EDictOfShortTitle(ByVal vstrShortTitle As String) As clsEDict
        Dim intI As Integer
        Dim objReturn As clsEDict

        If Not mblnInitialized Then
            GetEDicts()
        End If

        objReturn = Nothing
        If mintNEDict > 0 Then
            For intI = 1 To mintNEDict
                If mEDict(intI).ShortTitle = vstrShortTitle Then
                    objReturn = mEDict(intI)
                End If
            Next intI
        End If
        Return (objReturn)
    End Function

    ''' <summary>
    ''' Makes vEDict the engine's current book. Passing the instance that is already current returns
    ''' True without calling the engine. Otherwise the current binding is cleared first, so a
    ''' Nothing argument, a non-positive book ID or any exception leaves no dictionary current and
    ''' returns False. On success the engine's ID is stored in vEDict.BookID, which the later Search
    ''' calls pass back.
    ''' </summary>
    Friend Shared Function Initialize(ByVal vEDict As clsEDict) As Boolean
        Dim lngBookID As Integer
        Try
            If mCurEDict Is vEDict Then
                Return True
            End If
            mCurEDict = Nothing
            If vEDict Is Nothing Then
                Return False
            End If
            lngBookID = clsEDictInterface.InitVokBookAndGetID(vEDict.Path, vEDict.LDFile)
            If lngBookID <= 0 Then
                Return False
            End If
            vEDict.BookID = lngBookID
            mCurEDict = vEDict
        Catch e As Exception
            mCurEDict = Nothing
        End Try

        Return (Not (mCurEDict Is Nothing))
    End Function

    ''' <summary>
    ''' Searches one dictionary for vstrKey. Each header line from the engine is parsed, normalized
    ''' and compared with the key. With vblnOnlyPreciseMatch only the first exact hit is added;
    ''' otherwise every non-empty header is added with its exact flag. A failure at any step leaves
    ''' the result empty instead of raising. When nothing was added and vblnApproximationIfNoMatch
    ''' is set, FindApproximation supplies the result instead.
    ''' </summary>
    Friend Shared Function FindEntry(ByVal vEDict As clsEDict, ByVal vstrKey As String, ByVal vblnOnlyPreciseMatch As Boolean, ByVal vblnApproximationIfNoMatch As Boolean, Optional ByVal vblnClearSearchAfterwards As Boolean = True) As clsDictSearchResults
        Dim objReturn As New clsDictSearchResults
        Dim lngIResult As Integer
        Dim lngNResult As Integer
        Dim lngPos As Integer
        Dim strText As String
        Dim strResults() As String
        Dim strLemmaSG As String
        Dim strKey As String
        Dim blnFound As Boolean
        Dim strLemma As String
        Dim intC As Integer
        Dim intPosB As Integer
        Dim intPosE As Integer

        Try
            If vEDict Is Nothing Then
                UnexpectedCase("")
                Exit Try
            Else
                ' Initializes only when a different dictionary is current, because Initialize
                ' reloads the engine book.
                If Not (mCurEDict Is vEDict) Then
                    If Not Initialize(vEDict) Then
                        UnexpectedCase("")
                        Exit Try
                    End If
                End If
            End If

            ' Superscript markup is removed with RemoveTags before the engine sees the key; the
            ' headers below are still compared against the unchanged vstrKey.
            strKey = RemoveTags(vstrKey, mstrFULL_TAG_SUP_B, mstrFULL_TAG_SUP_E)
            If clsEDictInterface.Search(strKey, mCurEDict.BookID, 0, clsEDictInterface.menuCharset.ANSI_CHARSET) <> clsEDictInterface.menuResult.Success Then
                UnexpectedCase("")
                Exit Try
            End If

            ' Zero hits ends the search with an empty result, which still allows the approximation
            ' fallback.
            lngNResult = clsEDictInterface.GetSearchResultCount()
            If lngNResult = 0 Then
                Exit Try
            End If
            ' The headers come back as one string and are split on LF, so line k (0-based) is
            ' treated as engine result k+1 when AddResult fetches its body.
            strText = clsEDictInterface.GetSearchResultHeaders(-1, clsEDictInterface.menuDataTypes.ANSI_DATA)
            If String.IsNullOrEmpty(strText) Then
                Exit Try
            End If
            strResults = Split(strText, vbLf)
            If strResults Is Nothing OrElse strResults.Length = 0 Then
                Exit Try
            End If

            For lngIResult = 0 To strResults.Length - 1

                ' Blank lines are skipped without renumbering, which keeps lngIResult aligned with
                ' the engine's result positions.
                If String.IsNullOrEmpty(strResults(lngIResult)) Then
                    Continue For
                End If

                ' Parse runs with vblnCreateTags False. This skips style tags, escaping and
                ' post-processing, but sup and sub tags are still written, so homograph numbers
                ' survive as <sup>n</sup> for the check below.
                strLemmaSG = LemmaWithoutAccents(Parse(strResults(lngIResult), False, vEDict), vEDict)

                '---- Normal compare
                blnFound = (vstrKey = strLemmaSG)

                '---- Find & compare within {sup}n{/sup} tags
                If Not blnFound Then
                    ' Lets a key match a lemma that ends in a superscript number. For "bank
                    ' <sup>2</sup>", the opening tag starts at 6, the digits at 11 and the closing
                    ' tag at 12. The content "2" is all digits, so positions 6 to 17 are cut, and
                    ' the trimmed "bank" is compared with the key. InStrRev takes the last sup
                    ' tag, and content that is not all digits leaves blnFound False.
                    intPosB = InStrRev(strLemmaSG, mstrFULL_TAG_SUP_B)
                    If intPosB > 0 Then
                        intC = intPosB + mstrFULL_TAG_SUP_B.Length
                        intPosE = InStr(intC, strLemmaSG, mstrFULL_TAG_SUP_E)
                        If intPosE > 0 AndAlso StrConsistsOfChars(Mid(strLemmaSG, intC, intPosE - intC), "0123456789") Then
                            blnFound = (vstrKey = Trim(StrWithoutMid(strLemmaSG, intPosB, intPosE + mstrFULL_TAG_SUP_E.Length - 1)))
                        End If
                    End If
                End If

                ' With precise matching, only hits are added and the loop stops at the first one.
                ' Otherwise every header is added in engine order, flagged exact or not. AddResult
                ' receives the 1-based engine position.
                If blnFound Or Not vblnOnlyPreciseMatch Then
                    AddResult(objReturn, strLemmaSG, blnFound, lngIResult + 1, lngNResult, vEDict)
                    If vblnOnlyPreciseMatch Then
                        Exit For
                    End If
                End If
            Next lngIResult

        Catch e As Exception

        End Try

        Try
            ' Clearing is optional so that a caller can keep the engine's result list; exceptions
            ' here are ignored.
            If vblnClearSearchAfterwards Then
                clsEDictInterface.ClearSearch()
            End If
        Catch e As Exception

        End Try

        ' The fallback runs its own searches, so keeping this search conflicts with it and is
        ' flagged through UnexpectedCase. FindApproximation clears the engine search when it
        ' finishes in either case.
        If Not objReturn.HasResult And vblnApproximationIfNoMatch Then
            If Not vblnClearSearchAfterwards Then
                UnexpectedCase("")
            End If
            Return (FindApproximation(vEDict, vstrKey))
        Else
            Return (objReturn)
        End If
    End Function

    ''' <summary>
    ''' Looks for the headword nearest to where vstrKey would sort. It searches ever shorter
    ''' prefixes of the key. Within each result list it returns the first header that matches the
    ''' prefix and sorts at or after the full key, or else the last one that sorts before it.
    ''' Comparison uses the culture of the dictionary's first language when that language is valid,
    ''' otherwise the invariant culture. At most one result is ever added.
    ''' </summary>
    Private Shared Function FindApproximation(ByVal vEDict As clsEDict, ByVal vstrKey As String) As clsDictSearchResults
        Dim objReturn As New clsDictSearchResults
        Dim strRadical As String
        Dim lngLenA As Integer
        Dim strTry As String
        Dim lngNResults As Integer
        Dim strHeadersSG As String
        Dim strHeaders() As String
        Dim lngIResult As Integer
        Dim intLastAlreadyWrittenIResult As Integer
        Dim strLastAlreadyWritten As String
        Dim blnStop As Boolean
        Dim lngLenB As Integer
        Dim strLemmaSG As String
        Dim strLemma As String
        Dim objCompareInfo As clsCompareInfo

        If Not (vEDict Is Nothing) AndAlso Not (vEDict.Lang1 Is Nothing) AndAlso vEDict.Lang1.HasValidISOLang Then
            objCompareInfo = New clsCompareInfo(vEDict.Lang1.ISOLang)
        Else
            objCompareInfo = clsCompareInfo.FromInvariantCulture()
        End If

        Try
            If vEDict Is Nothing Then
                UnexpectedCase("")
                Exit Try
            Else
                If Not (mCurEDict Is vEDict) Then
                    If Not Initialize(vEDict) Then
                        UnexpectedCase("")
                        Exit Try
                    End If
                End If
            End If

            strRadical = RemoveTags(vstrKey, mstrFULL_TAG_SUP_B, mstrFULL_TAG_SUP_E)

            strTry = strRadical
            ' lngLenA starts one past the length because each pass decrements it before searching,
            ' so the first try is the whole stripped key. For "Bd" the tries are "Bd", "Bc", "Bb",
            ' "Ba" and finally "B", after which the loop ends.
            lngLenA = Len(strRadical) + 1
            Do While lngLenA > 1
                ' At two characters the prefix is not shortened straight away. While the second
                ' character is an ASCII letter other than A or a, it is stepped down one code
                ' point, which probes neighbouring two-letter prefixes before the search falls
                ' back to the first letter alone.
                If lngLenA = 2 AndAlso Len(strTry) > 1 Then
                    Select Case AscW(Mid(strTry, 2, 1))
                    Case &H42 To &H5A, &H62 To &H7A
                        'B-Z, b-z
                        strTry = Left(strTry, 1) & ChrW(AscW(Mid(strTry, 2, 1)) - 1)
                    Case Else
                        lngLenA -= 1
                        strTry = Left(strRadical, lngLenA)
                    End Select
                Else
                    lngLenA -= 1
                    strTry = Left(strRadical, lngLenA)
                End If

                ' A failed engine search aborts the approximation; nothing has been added by this
                ' point, so the result is empty.
                If clsEDictInterface.Search(strTry, mCurEDict.BookID, 1, clsEDictInterface.menuCharset.ANSI_CHARSET) <> clsEDictInterface.menuResult.Success Then
                    UnexpectedCase("")
                    Exit Try
                End If
                lngNResults = clsEDictInterface.GetSearchResultCount()
                ' An empty result for this prefix moves on to the next try.
                If lngNResults = 0 Then
                    Continue Do
                End If
                strHeadersSG = clsEDictInterface.GetSearchResultHeaders(-1, clsEDictInterface.menuDataTypes.ANSI_DATA)
                If String.IsNullOrEmpty(strHeadersSG) Then
                    Continue Do
                End If
                strHeaders = Split(strHeadersSG, vbLf)
                If strHeaders Is Nothing OrElse strHeaders.Length = 0 Then
                    Continue Do
                End If

                ' Per-try state: the last header that sorts before the key, kept as this prefix's
                ' fallback answer.
                intLastAlreadyWrittenIResult = -1
                strLastAlreadyWritten = ""
                blnStop = False
                For lngIResult = 0 To strHeaders.Length - 1
                    If String.IsNullOrEmpty(strHeaders(lngIResult)) Then
                        Continue For
                    End If
                    strLemmaSG = LemmaWithoutAccents(Parse(strHeaders(lngIResult), False, vEDict), vEDict)
                    ' Only as many leading characters as the current try are compared, case-folded
                    ' with LCase, so headers that share the prefix become candidates. A header
                    ' shorter than the try is compared over its own length.
                    lngLenB = MinInt(Len(strLemmaSG), lngLenA)
                    If lngLenB = 0 Then
                        UnexpectedCase("")
                    ElseIf objCompareInfo.Compare(LCase(Left(strLemmaSG, lngLenB)), LCase(Left(strTry, lngLenB))) = 0 Then
                        ' Sorting is checked against the full stripped key, not the prefix. For
                        ' key "Hauz" and try "Hau" with headers "Hau", "Haus", "Hauzen", the first
                        ' two sort lower and are remembered, while "Hauzen" sorts higher and is
                        ' returned at once. Compare results other than -1, 0 and +1 leave the
                        ' header unused.
                        Select Case objCompareInfo.Compare(strLemmaSG, strRadical)
                        Case -1 'Lower than what is searched for
                            intLastAlreadyWrittenIResult = lngIResult
                            strLastAlreadyWritten = strLemmaSG
                        Case 0, +1
                            blnStop = True
                        End Select
                        If blnStop Then
                            AddResult(objReturn, strLemmaSG, False, lngIResult + 1, lngNResults, vEDict)
                            Exit Try
                        End If
                    End If
                Next lngIResult

                ' No header sorts at or past the key, so the closest one below it is returned. If
                ' no header matched the prefix, the loop tries the next prefix.
                If intLastAlreadyWrittenIResult >= 0 Then
                    AddResult(objReturn, strLastAlreadyWritten, False, intLastAlreadyWrittenIResult + 1, lngNResults, vEDict)
                    Exit Do
                End If
            Loop
        Catch e As Exception

        End Try

        Try
            ' The engine search is cleared after every outcome: found, exhausted, or stopped by an
            ' exception.
            clsEDictInterface.ClearSearch()
        Catch e As Exception

        End Try

        Return (objReturn)
    End Function

    ''' <summary>
    ''' Builds one result from the lemma and the exact flag, then fetches the full entry at engine
    ''' position vintIResult and parses it with tags into mstrSGML. An out-of-range position still
    ''' adds the result, but without a body. An exception while fetching or parsing drops the
    ''' result, because Add is then skipped.
    ''' </summary>
    Private Shared Sub AddResult(ByVal vDictSearchResults As clsDictSearchResults, ByVal vstrLemma As String, ByVal vblnPreciseMatch As Boolean, ByVal vintIResult As Integer, ByVal vintNResult As Integer, ByVal vEDict As clsEDict)
        Try
            Dim objSR As New clsDictSearchResult(vstrLemma, vblnPreciseMatch)
            If vintIResult <= vintNResult Then
                objSR.mstrSGML = Parse(clsEDictInterface.GetVOKSearchResult(vintIResult, 1), True, vEDict)
            Else
                UnexpectedCase("")
            End If
            vDictSearchResults.Add(objSR)
        Catch e As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Converts the engine's escaped text in one left-to-right scan over the escape characters @, \
    ''' and ~. The text between them is copied through ParseAppendText. With vblnCreateTags, the
    ''' output is wrapped in an entry element, @ digit codes open style elements, and
    ''' post-processing splits out separators, rebuilds letter-numbered items and types the num
    ''' elements. Without it, the scan result is returned directly. Empty or Nothing input gives "".
    ''' </summary>
    Friend Shared Function Parse(ByVal vstrText As String, ByVal vblnCreateTags As Boolean, ByVal vEDict As clsEDict) As String
        Dim assSearchFor() As String = {"@", "\", "~"}
        Dim lngCharPos As Integer
        Dim strFoundSearchedFor As String
        Dim lngSearchedForPos As Integer
        Dim strSearchFor As String

        Dim intI As Integer

        Dim intPosA As Integer
        Dim intPosB As Integer

        Dim strStartTag As String

        Dim stbRetVal As New Text.StringBuilder
        Dim strOpenTag As String
        Dim strTag As String


        If String.IsNullOrEmpty(vstrText) Then
            Return ("")
        End If

        Parse = ""
        lngCharPos = 1
        strOpenTag = ""
        If vblnCreateTags Then
            ParseAppendStartTag(stbRetVal, mstrTAG_ENTRY, vblnCreateTags)
        End If
        Do
            ' FirstInstr returns the earliest of the three escape characters from lngCharPos and
            ' sets its position; position 0 means none is left, so the rest is copied and the scan
            ' ends.
            strFoundSearchedFor = FirstInstr(lngCharPos, vstrText, assSearchFor, lngSearchedForPos)
            If lngSearchedForPos = 0 Then
                ' searched for item not found
                ParseAppendText(stbRetVal, Mid(vstrText, lngCharPos), vblnCreateTags)
                Exit Do
            End If
            ' Text before the escape is copied first, and lngCharPos then moves just past the
            ' escape character.
            ParseAppendText(stbRetVal, Mid(vstrText, lngCharPos, lngSearchedForPos - lngCharPos), vblnCreateTags)
            lngCharPos = lngSearchedForPos + 1
            Select Case strFoundSearchedFor
            ' A tilde stays literal only for the HW_ITA_DEU dictionary type; everywhere else it
            ' becomes a no-break space (U+00A0).
            Case "~"
                If clsEDict.Type(vEDict) = clsEDict.menuType.HW_ITA_DEU Then
                    ParseAppendText(stbRetVal, "~", vblnCreateTags)
                Else
                    ParseAppendText(stbRetVal, ChrW(&HA0), vblnCreateTags)
                End If
            Case "@"
                ' An @ as the last character has no code to read, so it is flagged and scanning
                ' stops.
                If vstrText.Length <= lngSearchedForPos Then
                    UnexpectedCase("")
                    Exit Do
                End If
                ' Chars is 0-based, so Chars(lngSearchedForPos) is the character right after the
                ' @, and lngCharPos skips both characters.
                lngCharPos = lngSearchedForPos + 2
                Select Case vstrText.Chars(lngSearchedForPos)
                Case ";", "@", "\", "~"
                    ParseAppendText(stbRetVal, vstrText.Chars(lngSearchedForPos), vblnCreateTags)
                ' A digit switches the current style: the open element is closed before the new
                ' one opens, so style elements never nest. Codes 5, 6, 8 and 9 map to no tag and
                ' leave the previous style open. Without vblnCreateTags, digit codes are dropped.
                Case "0" To "9"
                    If vblnCreateTags Then
                        strTag = ""
                        Select Case vstrText.Chars(lngSearchedForPos)
                        Case "0"
                            strTag = mstrTAG_NORMAL
                        Case "1"
                            strTag = mstrTAG_LEMMA
                        Case "2"
                            strTag = mstrTAG_ITALIC
                        Case "3"
                            strTag = mstrTAG_EXAMPLE
                        Case "4"
                            strTag = mstrTAG_EXAMPLE
                        Case "5"
                        Case "6"
                        Case "7"
                            strTag = mstrTAG_NUM
                        Case "8"
                        Case "9"
                        End Select
                        If Not String.IsNullOrEmpty(strTag) Then
                            If Not String.IsNullOrEmpty(strOpenTag) Then
                                ParseAppendEndTag(stbRetVal, strOpenTag, vblnCreateTags)
                            End If
                            ParseAppendStartTag(stbRetVal, strTag, vblnCreateTags)
                            strOpenTag = strTag
                        End If
                    End If
                ' S is dropped. C also skips everything up to the next space, which is kept; with
                ' no space after it, scanning ends and the rest of the text is not copied.
                Case "S"
                Case "C"
                    lngCharPos = InStr(lngCharPos, vstrText, " ")
                    If lngCharPos = 0 Then
                        Exit Do
                    End If
                Case Else
                    ' ignore
                End Select
            Case "\"
                ' A backslash as the last character is flagged and ends the scan.
                If vstrText.Length <= lngSearchedForPos Then
                    UnexpectedCase("")
                    Exit Do
                End If
                strStartTag = ""
                Dim blnCloseTagDoesNotExist As Boolean = False
                Dim blnLastCharUpperCase As Boolean = False
                ' Nonmatching short tags by length: Return correctly longest first
                If StrContainsAt(vstrText, lngCharPos, "x1F", True, 0) Then
                    strStartTag = "x1F"
                ElseIf StrContainsAt(vstrText, lngCharPos, "sub{", True, 0) Then
                    blnCloseTagDoesNotExist = True
                    strStartTag = mstrTAG_SUB
                ElseIf StrContainsAt(vstrText, lngCharPos, mstrTAG_SUB, True, 0) Then
                    strStartTag = mstrTAG_SUB
                ElseIf StrContainsAt(vstrText, lngCharPos, "sup{", True, 0) Then
                    blnCloseTagDoesNotExist = True
                    strStartTag = mstrTAG_SUP
                ElseIf StrContainsAt(vstrText, lngCharPos, mstrTAG_SUP, True, 0) Then
                    strStartTag = mstrTAG_SUP
                ElseIf StrContainsAt(vstrText, lngCharPos, "tab", True, 0) Then
                    blnCloseTagDoesNotExist = True
                    strStartTag = "tab"
                ElseIf StrContainsAt(vstrText, lngCharPos, "ek ", True, 0) Then
                    strStartTag = "ek "
                ElseIf StrContainsAt(vstrText, lngCharPos, "ey", True, 0) Then
                    strStartTag = "ey"
                ElseIf StrContainsAt(vstrText, lngCharPos, "ee", True, 0) Then
                    strStartTag = "ee"
                ElseIf StrContainsAt(vstrText, lngCharPos, "eb", True, 0) Then
                    strStartTag = "eb"
                ElseIf StrContainsAt(vstrText, lngCharPos, "\" & vbCr & vbLf, True, 0) Then
                    strStartTag = "\" & vbCr & vbLf
                    ParseAppendText(stbRetVal, vbCr & vbLf, vblnCreateTags)
                ElseIf StrContainsAt(vstrText, lngCharPos, "\", True, 0) Then
                    strStartTag = "\"
                    ParseAppendText(stbRetVal, vbCr & vbLf, vblnCreateTags)
                Else
                    ' Any other code is a single character followed by braced content. For
                    ' uppercase codes only the content before the first semicolon is kept; for all
                    ' others the whole content is kept.
                    blnLastCharUpperCase = Char.IsUpper(vstrText.Chars(lngSearchedForPos))
                    blnCloseTagDoesNotExist = True
                    strStartTag = vstrText.Chars(lngSearchedForPos)
                End If
                ' lngCharPos now points just after the code name, at the brace or at the single
                ' sub or sup character.
                lngCharPos = lngCharPos + strStartTag.Length


                Dim blnTreated As Boolean = False
                Select Case strStartTag
                ' These codes write nothing. eb takes no braces, while the braced content of tab,
                ' w and F is skipped.
                Case "tab", "w", "eb", "F"
                    blnTreated = True
                    ' Ignored
                Case mstrTAG_SUB
                    ' Unbraced sub and sup wrap exactly one character; for example, "\sup2"
                    ' becomes "<sup>2</sup>".
                    If Not blnCloseTagDoesNotExist Then
                        ParseAppendStartTag(stbRetVal, mstrTAG_SUB, vblnCreateTags)
                        ParseAppendText(stbRetVal, Mid(vstrText, lngCharPos, 1), vblnCreateTags)
                        ParseAppendEndTag(stbRetVal, mstrTAG_SUB, vblnCreateTags)
                        lngCharPos = lngCharPos + 1
                    End If
                Case mstrTAG_SUP
                    If Not blnCloseTagDoesNotExist Then
                        ParseAppendStartTag(stbRetVal, mstrTAG_SUP, vblnCreateTags)
                        ParseAppendText(stbRetVal, Mid(vstrText, lngCharPos, 1), vblnCreateTags)
                        ParseAppendEndTag(stbRetVal, mstrTAG_SUP, vblnCreateTags)
                        lngCharPos = lngCharPos + 1
                    End If
                End Select

                If blnCloseTagDoesNotExist Then
                    ' A braced code without an opening brace is flagged; the code name is already
                    ' consumed, and scanning resumes after it.
                    If Not StrContainsAt(vstrText, lngCharPos, "{", True, 0) Then
                        UnexpectedCase("")
                        Continue Do
                    End If
                    lngCharPos = lngCharPos + 1
                    ' Finds the brace that closes this group: the first } before which the braces
                    ' counted from the content start are balanced. For content "a{b}c}x", the }
                    ' after b has one { and no } before it, so the } after c is taken.
                    intPosA = InStr(lngCharPos, vstrText, "}")
                    Do While intPosA > 0 AndAlso InstrCount(vstrText, "{", lngCharPos, intPosA - 1, False) <> InstrCount(vstrText, "}", lngCharPos, intPosA - 1, False)
                        intPosA = InStr(intPosA + 1, vstrText, "}")
                    Loop
                    ' With no closing brace the code is flagged, and scanning resumes right after
                    ' the opening brace, so the content is then processed like ordinary text.
                    If intPosA = 0 Then
                        UnexpectedCase("")
                        Continue Do
                    End If
                    If blnTreated Then
                        ' Everything OK
                    ElseIf blnLastCharUpperCase Then
                        ' For uppercase codes, a semicolon inside the braces ends the kept part; a
                        ' semicolon beyond the group is ignored.
                        intPosB = InStr(lngCharPos, vstrText, ";")
                        If intPosB = 0 Or intPosB > intPosA Then
                            ParseAppendText(stbRetVal, Mid(vstrText, lngCharPos, intPosA - lngCharPos), vblnCreateTags)
                        Else
                            ParseAppendText(stbRetVal, Mid(vstrText, lngCharPos, intPosB - lngCharPos), vblnCreateTags)
                        End If
                    Else
                        ' Lowercase single-character codes and braced sub and sup copy their
                        ' content, wrapped in sub or sup where it applies. Escape characters
                        ' inside the content are copied as they are, not parsed.
                        strTag = Mid(vstrText, lngCharPos, intPosA - lngCharPos)
                        Select Case strStartTag
                        Case mstrTAG_SUB
                            ParseAppendStartTag(stbRetVal, mstrTAG_SUB, vblnCreateTags)
                            ParseAppendText(stbRetVal, strTag, vblnCreateTags)
                            ParseAppendEndTag(stbRetVal, mstrTAG_SUB, vblnCreateTags)
                        Case mstrTAG_SUP
                            ParseAppendStartTag(stbRetVal, mstrTAG_SUP, vblnCreateTags)
                            ParseAppendText(stbRetVal, strTag, vblnCreateTags)
                            ParseAppendEndTag(stbRetVal, mstrTAG_SUP, vblnCreateTags)
                        Case Else
                            ParseAppendText(stbRetVal, strTag, vblnCreateTags)
                        End Select
                    End If
                    ' Scanning resumes after the matching }, which also covers the skipped and
                    ' uppercase cases.
                    lngCharPos = intPosA + "}".Length
                End If
            End Select
        Loop

        ' Closes the last style left open by an @ digit code; this only happens with
        ' vblnCreateTags, because strOpenTag is set only then.
        If Not String.IsNullOrEmpty(strOpenTag) Then
            ParseAppendEndTag(stbRetVal, strOpenTag, vblnCreateTags)
        End If
        ' Without tags, all the post-processing below is skipped.
        If Not vblnCreateTags Then
            Return (stbRetVal.ToString)
        End If
        ParseAppendEndTag(stbRetVal, mstrTAG_ENTRY, vblnCreateTags)

        'Nachbearbeitung
        Parse = stbRetVal.ToString
        ' Entities are masked first, because their trailing semicolons would otherwise match the
        ' ;</normal> patterns below and be moved into a sep element.
        Parse = SReplace(Parse, "&lt;", "&lt#####", False)
        Parse = SReplace(Parse, "&gt;", "&gt#####", False)
        ' A semicolon or colon that ends a normal run right before an example or num element is
        ' moved into its own sep element, and a following space is kept inside sep. For example,
        ' "x;</normal><example>" becomes "x</normal><sep>;</sep><example>".
        Parse = SReplace(Parse, ";</" & mstrTAG_NORMAL & ">" & "<" & mstrTAG_EXAMPLE & ">", "</" & mstrTAG_NORMAL & ">" & "<sep>;</sep>" & "<" & mstrTAG_EXAMPLE & ">", False)
        Parse = SReplace(Parse, ":</" & mstrTAG_NORMAL & ">" & "<" & mstrTAG_EXAMPLE & ">", "</" & mstrTAG_NORMAL & ">" & "<sep>:</sep>" & "<" & mstrTAG_EXAMPLE & ">", False)
        Parse = SReplace(Parse, ";</" & mstrTAG_NORMAL & ">" & "<" & mstrTAG_NUM & ">", "</" & mstrTAG_NORMAL & ">" & "<sep>;</sep>" & "<" & mstrTAG_NUM & ">", False)
        Parse = SReplace(Parse, "; </" & mstrTAG_NORMAL & ">" & "<" & mstrTAG_NUM & ">", "</" & mstrTAG_NORMAL & ">" & "<sep>; </sep>" & "<" & mstrTAG_NUM & ">", False)
        Parse = SReplace(Parse, ";</" & mstrTAG_NORMAL & ">" & " <" & mstrTAG_NUM & ">", "</" & mstrTAG_NORMAL & ">" & "<sep>; </sep>" & "<" & mstrTAG_NUM & ">", False)
        ' Example elements left empty, for instance by consecutive style codes, are removed.
        Parse = SReplace(Parse, "<" & mstrTAG_EXAMPLE & "></" & mstrTAG_EXAMPLE & ">", "", False)
        ' Restores the masked entities once the separator rules have run.
        Parse = SReplace(Parse, "&lt#####", "&lt;", False)
        Parse = SReplace(Parse, "&gt#####", "&gt;", False)

        'Alphanumerierte Klammereinträge korrigieren
        For intI = 1 To 2
            If intI = 1 Then
                ' Pass 1 looks for the longer pattern that also includes an empty normal pair, so
                ' that pass 2, matching the shorter pattern, does not leave that pair behind.
                strSearchFor = "</" & mstrTAG_NUM & "><" & mstrTAG_NORMAL & ">)" & "</" & mstrTAG_NORMAL & ">" & "<" & mstrTAG_NUM & "></" & mstrTAG_NUM & ">" & "<" & mstrTAG_NORMAL & "></" & mstrTAG_NORMAL & ">"
            Else
                strSearchFor = "</" & mstrTAG_NUM & "><" & mstrTAG_NORMAL & ">)" & "</" & mstrTAG_NORMAL & ">" & "<" & mstrTAG_NUM & "></" & mstrTAG_NUM & ">"
            End If
            lngSearchedForPos = 0
            Do
                lngSearchedForPos = InStr(lngSearchedForPos + 1, Parse, strSearchFor)
                If lngSearchedForPos = 0 Then
                    Exit Do
                Else
                    ' The rewrite applies only when a <num> opens exactly 6 characters before the
                    ' match, meaning the num element holds a single character. For example,
                    ' "<num>b</num><normal>)</normal><num></num>" becomes "<num.a>b)</num.a>".
                    lngCharPos = InStrRev(Parse, "<" & mstrTAG_NUM & ">", lngSearchedForPos)
                    If lngCharPos = 0 Or lngCharPos <> lngSearchedForPos - 6 Then
                        ' Do not change
                    Else
                        ' That single character must be a letter; a digit or other symbol is
                        ' flagged and left unchanged.
                        If Not Char.IsLetter(Parse.Chars(lngCharPos + ("<" & mstrTAG_NUM & ">").Length - 1)) Then
                            UnexpectedCase("")
                        Else
                            Parse = Left(Parse, lngCharPos - 1) & "<num.a>" & Parse.Chars(lngCharPos + ("<" & mstrTAG_NUM & ">").Length - 1) & ")</num.a>" & Mid(Parse, lngSearchedForPos + strSearchFor.Length)
                            ' Searching resumes from the rewritten spot, because the string has
                            ' shrunk and further matches may follow.
                            lngSearchedForPos = lngCharPos
                        End If
                    End If
                End If
            Loop
        Next intI

        ' Typisierung der numerierten Auflistungen
        lngCharPos = 1
        ' Last pass: copies the text and replaces each <num> element with a typed one chosen by
        ' its content. The num.a elements from the previous step do not match "<num>" and pass
        ' through unchanged.
        stbRetVal = New Text.StringBuilder
        Do
            lngSearchedForPos = InStr(lngCharPos, Parse, "<" & mstrTAG_NUM & ">")
            If lngSearchedForPos = 0 Then
                stbRetVal.Append(Mid(Parse, lngCharPos))
                Exit Do
            Else
                stbRetVal.Append(Mid(Parse, lngCharPos, lngSearchedForPos - lngCharPos))
                lngCharPos = lngSearchedForPos
                lngSearchedForPos = lngSearchedForPos + ("<" & mstrTAG_NUM & ">").Length
                intPosA = InStr(lngSearchedForPos, Parse, "</" & mstrTAG_NUM & ">")
                ' A <num> without a closing tag is flagged, and the remainder is copied unchanged.
                If intPosA = 0 Then
                    UnexpectedCase("")
                    stbRetVal.Append(Mid(Parse, lngCharPos))
                    Exit Do
                End If
                strTag = Mid(Parse, lngSearchedForPos, intPosA - lngSearchedForPos)
                ' The checks run in order, so Roman numerals are tried first. "II." gives num.i,
                ' "3." gives num.1, "(b)" gives num.a, and anything else keeps plain num. Only
                ' uppercase I, V and X count as Roman.
                If StrConsistsOfChars(strTag, " .IVX") Then
                    strStartTag = "num.i"
                ElseIf StrConsistsOfChars(strTag, " .0123456789") Then
                    strStartTag = "num.1"
                ElseIf StrConsistsOfChars(strTag, " .()abcdefghijklmnopqrstuvwxyz") Then
                    strStartTag = "num.a"
                Else
                    strStartTag = mstrTAG_NUM
                End If
                ParseAppendStartTag(stbRetVal, strStartTag, vblnCreateTags)
                stbRetVal.Append(strTag)
                ParseAppendEndTag(stbRetVal, strStartTag, vblnCreateTags)
                lngCharPos = intPosA + ("</" & mstrTAG_NUM & ">").Length
            End If
        Loop
        Return (stbRetVal.ToString)
    End Function

    ''' <summary>
    ''' Writes "&lt;name&gt;" whatever vblnCreateTags holds, which is why sup and sub markup also
    ''' appears when Parse runs without tags.
    ''' </summary>
    Private Shared Sub ParseAppendStartTag(ByVal vstbRetVal As Text.StringBuilder, ByVal vstrTag As String, ByVal vblnCreateTags As Boolean)
        vstbRetVal.Append("<" & vstrTag & ">")
    End Sub

    Private Shared Sub ParseAppendEndTag(ByVal vstbRetVal As Text.StringBuilder, ByVal vstrTag As String, ByVal vblnCreateTags As Boolean)
        vstbRetVal.Append("</" & vstrTag & ">")
    End Sub

    ''' <summary>
    ''' Copies one text run. With tags, &lt; and &gt; are replaced by clsISO's replacements so they
    ''' are not read as markup. Line breaks always become a single space, and a space before a CRLF
    ''' is absorbed, so "a " &amp; vbCrLf &amp; "b" and "a" &amp; vbCrLf &amp; "b" both give "a b".
    ''' </summary>
    Private Shared Sub ParseAppendText(ByVal vstbRetVal As Text.StringBuilder, ByVal vstrBit As String, ByVal vblnCreateTags As Boolean)
        If vblnCreateTags Then
            vstrBit = SReplace(vstrBit, "<", clsISO.Replacement(clsISO.menuISO.lt), False)
            vstrBit = SReplace(vstrBit, ">", clsISO.Replacement(clsISO.menuISO.gt), False)
        End If

        vstrBit = SReplace(vstrBit, " " & vbCr & vbLf, " ", False)
        vstrBit = SReplace(vstrBit, vbCr & vbLf, " ", False)

        vstbRetVal.Append((vstrBit))
    End Sub

    ''' <summary>
    ''' Moves the engine to the entry after its current position and returns it through GetEntry,
    ''' which also sets the header. A failed move or any exception returns an empty entry and an
    ''' empty header.
    ''' </summary>
    Friend Shared Function GetNextEntry(ByRef rstrHeader As String) As String
        Try
            If clsEDictInterface.NavigateToNextEntry() <> clsEDictInterface.menuResult.Success Then
                rstrHeader = ""
                Return ("")
            End If
            Return (GetEntry(rstrHeader))
        Catch ex As Exception
            rstrHeader = ""
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Same as GetNextEntry, but moves the engine backwards.
    ''' </summary>
    Friend Shared Function GetPreviousEntry(ByRef rstrHeader As String) As String
        Try
            If clsEDictInterface.NavigateToPreviousEntry() <> clsEDictInterface.menuResult.Success Then
                rstrHeader = ""
                Return ("")
            End If
            Return (GetEntry(rstrHeader))
        Catch ex As Exception
            rstrHeader = ""
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Reads the engine's current entry and parses it with tags using mCurEDict, so it reflects the
    ''' dictionary that Initialize last bound. The header is the content of the first lemma element,
    ''' normalized the same way as search headers.
    ''' </summary>
    Friend Shared Function GetEntry(ByRef rstrHeader As String) As String
        Dim strReturnVal As String

        Try
            strReturnVal = Parse(clsEDictInterface.GetVOKEntry(), True, mCurEDict)
            rstrHeader = LemmaWithoutAccents(TagCont(1, strReturnVal, "<" & mstrTAG_LEMMA & ">", "</" & mstrTAG_LEMMA & ">", True, ""), mCurEDict)
            Return strReturnVal
        Catch ex As Exception
            rstrHeader = ""
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Normalizes a headword for comparison. It removes marker characters for every dictionary, the
    ''' | for Collins_DEU_ENG, vowel length marks for Latin-language dictionaries and combining
    ''' underlines. It also turns slashes outside tags into spaces, then trims and applies NoSuffix
    ''' for comma and semicolon. FindEntry and FindApproximation compare against this form, and
    ''' GetEntry returns it as the header.
    ''' </summary>
    Private Shared Function LemmaWithoutAccents(ByVal vstrLemma As String, ByVal vEDict As clsEDict) As String
        ' Für alle Wörterbücher
        vstrLemma = SReplace(vstrLemma, "·", "", False)
        vstrLemma = SReplace(vstrLemma, "ˌ", "", False)
        vstrLemma = SReplace(vstrLemma, "ˈ", "", False)
        vstrLemma = SReplace(vstrLemma, "˛", "", False)
        vstrLemma = SReplace(vstrLemma, "'", "", False)
        vstrLemma = SReplace(vstrLemma, "’", "", False)
        vstrLemma = SReplace(vstrLemma, "◇", "", False)
        vstrLemma = SReplace(vstrLemma, "◿", "", False)
        vstrLemma = SReplace(vstrLemma, "̣", "", False)

        If clsEDict.Type(vEDict) = clsEDict.menuType.Collins_DEU_ENG Then
            vstrLemma = SReplace(vstrLemma, "|", "", False)
        End If

        ' Für lateinische Wörterbücher
        If Not (vEDict Is Nothing) AndAlso Not (vEDict.Lang1 Is Nothing) AndAlso vEDict.Lang1.HasValidISOLang AndAlso vEDict.Lang1.ISOLang.IsLatin Then
            vstrLemma = SReplace(vstrLemma, "a" & ChrW(AscW("̅")), "a", False)
            vstrLemma = SReplace(vstrLemma, "e" & ChrW(AscW("̅")), "e", False)
            vstrLemma = SReplace(vstrLemma, "ī", "i", False)
            vstrLemma = SReplace(vstrLemma, "o" & ChrW(AscW("̅")), "o", False)
            vstrLemma = SReplace(vstrLemma, "u" & ChrW(AscW("̅")), "u", False)
            vstrLemma = SReplace(vstrLemma, "y" & ChrW(AscW("̅")), "y", False)

            vstrLemma = SReplace(vstrLemma, "A̅", "A", False)
            vstrLemma = SReplace(vstrLemma, "E̅", "E", False)
            vstrLemma = SReplace(vstrLemma, "Ī", "I", False)
            vstrLemma = SReplace(vstrLemma, "O̅", "O", False)
            vstrLemma = SReplace(vstrLemma, "U̅", "U", False)
            vstrLemma = SReplace(vstrLemma, "Y̅", "Y", False)
            vstrLemma = SReplace(vstrLemma, "ͬ", "", False)
            vstrLemma = SReplace(vstrLemma, "ͭ", "", False)
        End If
        vstrLemma = SReplace(vstrLemma, "̲", "", False)

        ' / bei Wortformangaben aus dem Text entfernen
        Dim intPos As Integer
        ' intPos keeps advancing after a replacement, because the space has the same length as the
        ' slash. "amo/amas" becomes "amo amas", while a slash that TagsEmbracePos finds inside <
        ' and >, as in "</sup>", stays so the closing tags remain intact.
        Do
            intPos = InStr(intPos + 1, vstrLemma, "/")
            If intPos = 0 Then
                Exit Do
            End If
            If Not TagsEmbracePos(vstrLemma, intPos, "<", ">") Then
                vstrLemma = Left(vstrLemma, intPos - 1) & " " & Mid(vstrLemma, intPos + 1)
            End If
        Loop

        ' The lemma is trimmed before NoSuffix and again after it, so spaces left at either stage
        ' are removed.
        vstrLemma = Trim(vstrLemma)

        vstrLemma = NoSuffix(vstrLemma, ",", False)
        vstrLemma = NoSuffix(vstrLemma, ";", False)

        Return (Trim(vstrLemma))
    End Function

    ''' <summary>
    ''' Clears the engine's search for callers that kept it by passing vblnClearSearchAfterwards as
    ''' False; errors are ignored.
    ''' </summary>
    Friend Shared Sub ClearSearch()
        Try
            clsEDictInterface.ClearSearch()
        Catch ex As Exception

        End Try
    End Sub

    Friend Shared Sub Test()
    End Sub

    Friend Shared Sub TestCreateIndex(ByVal vLangInfos As clsLangInfos)
    End Sub
End Class
