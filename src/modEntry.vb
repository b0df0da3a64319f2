''' <summary>
''' Helpers for entry text marked up with square-bracket tags such as [ent], [wrd], [phr], [lin],
''' [add], [med], [gap], [sep] and [sty ...], all searched with 1-based InStr, InStrRev and Mid.
''' Initialize fills the media and add tag arrays, and StyleSimplify's add-tag checks depend on it
''' having run. The functions extract tag contents, cut tag pairs with or without their contents,
''' convert gap tags to plain brackets, and merge redundant style tags. ReplaceBr turns literal [
''' and ] into [H61] and [H63] so that content brackets are not read as tags, and RemoveBr turns
''' them back.
''' </summary>
Module modEntry

    Friend Const gstrBr1 As String = "["
    Friend Const gstrBr2 As String = "]"

    Friend Const gstrSfEnt As String = "[ent]"
    Friend Const gstrSfEntE As String = "[/ent]"
    Friend Const gstrSfWrd As String = "[wrd]"
    Friend Const gstrSfWrdE As String = "[/wrd]"
    Friend Const gstrSfPhr As String = "[phr]"
    Friend Const gstrSfPhrE As String = "[/phr]"
    Friend Const gstrSfSep As String = "[sep]"
    Friend Const gstrSfSepE As String = "[/sep]"
    ''' <summary>
    ''' Open prefix with no closing bracket, so the same search finds both the plain [gap] and any
    ''' [gap ...] variant that carries an attribute.
    ''' </summary>
    Friend Const gstrSfGapX As String = "[gap"
    Friend Const gstrSfGap As String = "[gap]"
    Friend Const gstrSfGapE As String = "[/gap]"
    Friend Const gstrSfMeds As String = "[med]"
    Friend Const gstrSfMedsE As String = "[/med]"
    ''' <summary>
    ''' Prefix of the media end tag; NoMedRefs uses it to strip both [/med] and [/med ...] forms.
    ''' </summary>
    Friend Const gstrSfMedsEX As String = "[/med"

    Friend Const gstrSfMedsHide As String = "[mee]"
    Friend Const gstrSfMedsEHide As String = "[/mee]"

    Friend Const gstrSfAdds As String = "[add]"
    Friend Const gstrSfAddsE As String = "[/add]"
    ''' <summary>
    ''' Prefix shared by [lin], [lin.c] and [lin.f]; TagCont treats it specially and skips to the
    ''' next "]" to get past the attribute.
    ''' </summary>
    Friend Const gstrSfLinX As String = "[lin"
    Friend Const gstrSfLinN As String = "[lin]"
    Friend Const gstrSfLinE As String = "[/lin]"
    Friend Const gstrSfLinC As String = "[lin.c]"
    Friend Const gstrSfLinF As String = "[lin.f]"

    Friend Const gstrSfPar As String = "[par]"
    Friend Const gstrSfTab As String = "[tab]"
    ''' <summary>
    ''' Encoded forms of literal [ and ] inside content; ReplaceBr writes them and RemoveBr restores
    ''' them.
    ''' </summary>
    Friend Const gstrSfBr1 As String = "[H61]"
    Friend Const gstrSfBr2 As String = "[H63]"

    Friend Const gstrSfSrt As String = "[srt]"
    ''' <summary>
    ''' Includes the trailing space; StyleAt and StyleAtBeginning take everything from here to the
    ''' next "]" as the style spec.
    ''' </summary>
    Friend Const gstrSfSty As String = "[sty "
    Friend Const gstrSfMedCopy As String = "[mc-"
    Friend Const gstrSfSty0 As String = "0"
    Friend Const gintSTY_SHORTCUT_LENGTH_MAX As Integer = 1

    'RTB appearance ; pre-styletag-source to be translated in post-styletag-dest
    Friend Const gstrSfPreEnt As String = vbCrLf
    ''' <summary>
    ''' NoMatchText builds its placeholder entry with the same line breaks and indentation these
    ''' values use for each tag level.
    ''' </summary>
    Friend Const gstrSfPreWrd As String = vbCrLf & " "
    Friend Const gstrSfPreLin As String = vbCrLf & "  "
    Friend Const gstrSfPreAdds As String = ""
    Friend Const gstrSfPreAddsE As String = ""
    Friend Const gstrSfPreLinE As String = ""
    Friend Const gstrSfPreWrdE As String = vbCrLf & " "
    Friend Const gstrSfPrePhr As String = vbCrLf & " "
    Friend Const gstrSfPrePhrE As String = vbCrLf & " "
    Friend Const gstrSfPreEntE As String = vbCrLf

    'Arrays initialized in Initialize() once
    Friend gstrSfMed() As String
    Friend gstrSfMedE() As String

    Friend Const gstrSfMedPhoHAPIPrefix As String = "HAPI:" '#5038
    Friend Const gstrSfMedPhoIPAPrefix As String = "IPA:" '#5038

    'initialized in Initialize() always
    Friend gstrSfAdd(4) As String
    Friend gstrSfAddE(4) As String

    Friend Sub Initialize()
        ' The assignments below write indices 0 through 5, so both arrays must hold six entries.
        ReDim gstrSfMed(MaxInt(5, 6) - 1)
        ReDim gstrSfMedE(MaxInt(5, 6) - 1)
        gstrSfMed(0) = "[aud]"
        gstrSfMed(1) = "[pic]"
        gstrSfMed(2) = "[vid]"
        gstrSfMed(3) = "[txt]"
        gstrSfMed(4) = "[pho]"
        gstrSfMed(5) = "[ipa]"
        gstrSfMedE(0) = "[/aud]"
        gstrSfMedE(1) = "[/pic]"
        gstrSfMedE(2) = "[/vid]"
        gstrSfMedE(3) = "[/txt]"
        gstrSfMedE(4) = "[/pho]"
        gstrSfMedE(5) = "[/ipa]"

        gstrSfAdd(0) = "[giv]"
        gstrSfAdd(1) = "[rig]"
        gstrSfAdd(2) = "[wro]"
        gstrSfAdd(3) = "[inf]"
        gstrSfAdd(4) = "[puz]"
        gstrSfAddE(0) = "[/giv]"
        gstrSfAddE(1) = "[/rig]"
        gstrSfAddE(2) = "[/wro]"
        gstrSfAddE(3) = "[/inf]"
        gstrSfAddE(4) = "[/puz]"
    End Sub

    Friend Function RemoveBr(ByVal vstrText As String) As String
        'changes special brace tags back to text delimiters [ ]
        '

        Dim lngLenBr2, lngPos As Integer
        Dim strOld, strNew As String

        Do
            ' lngLenBr2 holds a position, not a length. Both searches start one past the last
            ' replacement, so the single character written there is not matched again.
            lngLenBr2 = InStr(lngPos + 1, vstrText, Vokabeltrainer.modEntry.gstrSfBr2)
            lngPos = InStr(lngPos + 1, vstrText, Vokabeltrainer.modEntry.gstrSfBr1)
            ' The earlier of the two markers wins. Trace: "a[H61]b[H63]" first becomes "a[b[H63]",
            ' then "a[b]"; the next pass finds neither marker and the loop ends at 0.
            If lngLenBr2 > 0 And (lngPos = 0 Or lngLenBr2 < lngPos) Then
                lngPos = lngLenBr2
                strOld = Vokabeltrainer.modEntry.gstrSfBr2
                strNew = "]"
            Else
                strOld = Vokabeltrainer.modEntry.gstrSfBr1
                strNew = "["
            End If
            If lngPos > 0 Then vstrText = Left(vstrText, lngPos - 1) & strNew & Mid(vstrText, lngPos + Len(strOld))
        Loop While lngPos <> 0
        RemoveBr = vstrText
    End Function

    Friend Function NextSd(ByVal vintStartPos As Integer, ByVal vstrText As String, ByVal vstrSdList As String, ByVal vblnAppendSc As Boolean, Optional ByRef rstrFoundSd As String = "") As Integer
        'returns opening pos of any sd of list vstrSdList found
        'element in vstrSdList must be separated by "&"
        'return value is 0 if no sd found in vstrText
        '
        Dim lngCurrPos As Integer
        Dim lngOutPos As Integer
        Dim strSd As String

        rstrFoundSd = ""
        ' The trailing "&" ensures every element, including the last, is terminated, so Left/InStr
        ' always finds a delimiter.
        vstrSdList = vstrSdList & "&" 'add for end of loop test
        lngOutPos = 0
        Do While vstrSdList <> ""
            strSd = Left(vstrSdList, InStr(vstrSdList, "&") - 1)
            vstrSdList = Mid(vstrSdList, Len(strSd) + 2)
            lngCurrPos = InStr(vintStartPos, vstrText, strSd)
            'if text missing but expected then interpret position to be EOT+1
            If vblnAppendSc And lngCurrPos = 0 Then
                lngCurrPos = Len(vstrText) + 1
            End If
            ' The first candidate is always taken, even at 0. Later ones replace it only if found
            ' and strictly earlier, so on a tie the tag listed first wins. Example: list
            ' "[wrd]&[phr]" with [phr] at 10 and [wrd] at 25 returns 10 and "[phr]".
            If lngOutPos = 0 Or (lngCurrPos > 0 And lngCurrPos < lngOutPos) Then
                lngOutPos = lngCurrPos
                If lngCurrPos <= Len(vstrText) Then rstrFoundSd = strSd
            End If
        Loop

        NextSd = lngOutPos
    End Function

    Friend Sub AddSeparate(ByRef rstrLin As String, ByRef rstrAdd As String)
        'cuts add from end of lin, returns it in rstrAdd
        '
        Dim lngPos As Integer

        rstrAdd = ""
        ' Only an add group at the very end of the line is cut. Example: "abc[add]x[/add]" leaves
        ' "abc" and returns "[add]x[/add]". Without an [add] opener nothing is cut.
        If StrEndsWith(rstrLin, Vokabeltrainer.modEntry.gstrSfAddsE, True) Then
            lngPos = InStrRev(rstrLin, Vokabeltrainer.modEntry.gstrSfAdds)
            If lngPos > 0 Then
                rstrAdd = Mid(rstrLin, lngPos)
                rstrLin = Left(rstrLin, lngPos - 1)
            End If
        End If
    End Sub

    Friend Function Sep(ByRef rstrText As String, ByVal vblnTextMustBeginWithSep As Boolean, ByVal vblnRemoveSepFromText As Boolean) As String
        Dim lngPos1, lngPos2, lngPos3 As Integer

        Sep = ""

        ' Only the first [sep] is examined. If vblnTextMustBeginWithSep is set and that tag is not
        ' at position 1, the function returns "" without looking further.
        lngPos1 = InStr(rstrText, Vokabeltrainer.modEntry.gstrSfSep)
        If lngPos1 > 0 Then
            If lngPos1 = 1 Or Not vblnTextMustBeginWithSep Then
                lngPos2 = lngPos1 + Len(Vokabeltrainer.modEntry.gstrSfSep)
                lngPos3 = InStr(lngPos2, rstrText, Vokabeltrainer.modEntry.gstrSfSepE)
                If lngPos3 > 0 Then
                    ' Returns only the text between the tags. Example: "[sep]; [/sep]abc" yields
                    ' "; ".
                    Sep = Mid(rstrText, lngPos2, lngPos3 - lngPos2)
                    If vblnRemoveSepFromText Then
                        ' The end position passed is the last character of [/sep], so the span
                        ' covers the whole tagged separator.
                        rstrText = StrWithoutMid(rstrText, lngPos1, lngPos3 + Len(Vokabeltrainer.modEntry.gstrSfSepE) - 1)
                    End If
                End If
            End If
        End If
    End Function

    Friend Function NoMatchText() As String
        Dim strEntry As String

        ' Builds a placeholder entry with one word line and one phrase line, each wrapped in
        ' [lin]...[/lin]. The phrase line starts with a [sep][par][/sep] separator.
        strEntry = vbCrLf & Vokabeltrainer.modEntry.gstrSfEnt & vbCrLf & " " & Vokabeltrainer.modEntry.gstrSfWrd & vbCrLf & "  " & Vokabeltrainer.modEntry.gstrSfLinN & Ty("(V+eintrag wurde gelöscht)§05876§") & Vokabeltrainer.modEntry.gstrSfLinE &
                vbCrLf & " " & Vokabeltrainer.modEntry.gstrSfWrdE & vbCrLf & " " & Vokabeltrainer.modEntry.gstrSfPhr & vbCrLf & "  " & Vokabeltrainer.modEntry.gstrSfLinN & Vokabeltrainer.modEntry.gstrSfSep & Vokabeltrainer.modEntry.gstrSfPar & Vokabeltrainer.modEntry.gstrSfSepE & Ty("(V+eintrag wurde gelöscht)§05877§") &
                Vokabeltrainer.modEntry.gstrSfLinE & vbCrLf & " " & Vokabeltrainer.modEntry.gstrSfPhrE & vbCrLf & Vokabeltrainer.modEntry.gstrSfEntE

        NoMatchText = strEntry
    End Function

    Friend Function TagCont(ByVal vintSearchFrom As Integer, ByVal vstrText As String, ByVal vstrTagFrom As String, ByVal vstrTagTo As String, Optional ByVal vblnFirstTagContOnly As Boolean = True, Optional ByVal vstrSeparator As String = "") As String
        'returns first found tag cont or all conts separated by vstrSeparator
        'pre tag (vstrFromTag) and post tag (vstrToTag) are not included
        'tag strings are not supposed to be substring of each other
        '
        Dim lngPos1x, lngPos2x As Integer

        If vstrText = "" Or vstrTagFrom = "" Or vstrTagTo = "" Then Return ""

        Dim str As New System.Text.StringBuilder

        lngPos1x = MaxInt(vintSearchFrom, 1)
        Do
            lngPos1x = InStr(lngPos1x, vstrText, vstrTagFrom)
            If lngPos1x = 0 Then Exit Do

            ' For the [lin prefix the content starts after the first "]" that follows, which
            ' accepts [lin], [lin.c] and [lin.f] alike.
            If vstrTagFrom = Vokabeltrainer.modEntry.gstrSfLinX Then
                'tag linX used with attribute
                lngPos1x = InStr(lngPos1x, vstrText, "]")
                If lngPos1x = 0 Then Exit Do
                lngPos1x = lngPos1x + Len("]")
            Else
                lngPos1x = lngPos1x + Len(vstrTagFrom)
            End If
            lngPos2x = InStr(lngPos1x, vstrText, vstrTagTo)
            If lngPos2x = 0 Then Exit Do
            ' The separator goes in only once something has been collected, so empty contents
            ' before the first non-empty one add no separator.
            If vstrSeparator <> "" And str.Length > 0 Then str.Append(vstrSeparator)
            str.Append(Mid(vstrText, lngPos1x, lngPos2x - lngPos1x))
            lngPos1x = lngPos2x + Len(vstrTagTo)
        Loop Until lngPos1x > Len(vstrText) Or vblnFirstTagContOnly 'abort once out of string
        Return str.ToString()
    End Function

    Friend Function NoMedCont(ByVal vstrText As String) As String
        'removes text fragments between [med] and next [/med] including the tags
        '
        Dim lngStartPos, lngEndPos As Integer

        Do
            ' Always searches from the start because each pass shortens the text. It stops once no
            ' [med] is left, or once the first [med] has no exact [/med] after it.
            lngStartPos = InStr(vstrText, Vokabeltrainer.modEntry.gstrSfMeds)
            If lngStartPos > 0 Then
                lngEndPos = InStr(lngStartPos, vstrText, Vokabeltrainer.modEntry.gstrSfMedsE)
                If lngEndPos > 0 Then
                    vstrText = StrWithoutMid(vstrText, lngStartPos, lngEndPos + Len(Vokabeltrainer.modEntry.gstrSfMedsE) - 1)
                End If
            End If
        Loop While lngStartPos <> 0 And lngEndPos > 0

        NoMedCont = vstrText
    End Function

    Friend Function ReplaceBr(ByVal vstrText As String, Optional ByVal vblnLeaveStyleTags As Boolean = False) As String
        'changes text delimiters [ ] to special brace tags
        '

        Dim lngLenBr2, lngPos As Integer

        Do
            lngLenBr2 = InStr(lngPos + 1, vstrText, Vokabeltrainer.modEntry.gstrBr2)
            lngPos = InStr(lngPos + 1, vstrText, Vokabeltrainer.modEntry.gstrBr1)
            ' A "[" is handled first when it comes before the next "]", or when no "]" follows.
            If lngPos > 0 And (lngPos < lngLenBr2 Or lngLenBr2 = 0) Then
                If vblnLeaveStyleTags Then
                    ' A style tag with exactly one character between "[sty " and "]" is left
                    ' intact. Example: "[sty 1]" at 1 has its "]" at 1+5+1=7, so lngPos jumps to 7
                    ' and the search resumes after it.
                    If StrContainsAt(vstrText, lngPos, Vokabeltrainer.modEntry.gstrSfSty, True, 0) And lngLenBr2 = lngPos + Len(Vokabeltrainer.modEntry.gstrSfSty) + 1 Then
                        lngPos = lngLenBr2
                        GoTo NextBr1
                    End If
                End If
                vstrText = Left(vstrText, lngPos - 1) & Vokabeltrainer.modEntry.gstrSfBr1 & Mid(vstrText, lngPos + Len(Vokabeltrainer.modEntry.gstrBr1))
                'skip remainder of tag [H61
                lngPos = lngPos + (Len(Vokabeltrainer.modEntry.gstrSfBr1) - 1)
            ElseIf lngLenBr2 > 0 Then
                ' Trace for "a]b[": the "]" at 2 comes first, giving "a[H63]b[" with lngPos 6. The
                ' "[" at 8 then gives "a[H63]b[H61]", and the next pass finds nothing and exits.
                vstrText = Left(vstrText, lngLenBr2 - 1) & Vokabeltrainer.modEntry.gstrSfBr2 & Mid(vstrText, lngLenBr2 + Len(Vokabeltrainer.modEntry.gstrBr2))
                'skip remainder of tag [H63
                lngPos = lngLenBr2 + Len(Vokabeltrainer.modEntry.gstrSfBr2) - 1
            Else
                Exit Do
            End If
NextBr1:
        Loop While lngPos <> 0

        ReplaceBr = vstrText
    End Function

    Friend Function MedRefs(ByVal vstrText As String) As String
        'concatenates media refs from entry text; 2 media refs are separated by [/med]
        '
        Dim lngStartPos, lngEndPos As Integer
        Dim strMedRefs As String

        strMedRefs = ""
        Do
            lngStartPos = InStr(lngStartPos + 1, vstrText, Vokabeltrainer.modEntry.gstrSfMeds)
            If lngStartPos <= 0 Then Exit Do
            lngStartPos = lngStartPos + Len(Vokabeltrainer.modEntry.gstrSfMeds)
            lngEndPos = InStr(lngStartPos, vstrText, Vokabeltrainer.modEntry.gstrSfMedsE)
            If lngEndPos <= 0 Then Exit Do
            ' References are joined with [/med]. Example: "[med]A[/med] [med]B[/med]" gives
            ' "A[/med]B". An empty reference adds nothing, and if it is the first one no separator
            ' is added before the next.
            If strMedRefs <> "" Then strMedRefs = strMedRefs & Vokabeltrainer.modEntry.gstrSfMedsE
            strMedRefs = strMedRefs & Mid(vstrText, lngStartPos, lngEndPos - lngStartPos)
            ' Points at the final "]" of [/med]. The next search starts one position later, just
            ' past the tag.
            lngStartPos = lngEndPos + Len(Vokabeltrainer.modEntry.gstrSfMedsE) - 1
        Loop

        MedRefs = strMedRefs
    End Function

    Friend Function NoAddCont(ByVal vstrText As String) As String
        'Assumes that text fragment between [add] and next [/add] itself does not contain a
        'second [add]...[/add] pair (which would not be valid addes anyway).
        'This assumption avoids nesting and thus helps to limit text to the boundary [lin]...[/lin].
        '
        Dim lngStartPos, lngEndPos As Integer

        Do
            ' Works like NoMedCont but on add groups: it removes the first [add]...[/add] span
            ' each pass until no [add] remains or the first one has no exact [/add] closer.
            lngStartPos = InStr(vstrText, Vokabeltrainer.modEntry.gstrSfAdds)
            If lngStartPos > 0 Then
                lngEndPos = InStr(lngStartPos, vstrText, Vokabeltrainer.modEntry.gstrSfAddsE)
                If lngEndPos > 0 Then
                    vstrText = StrWithoutMid(vstrText, lngStartPos, lngEndPos + Len(Vokabeltrainer.modEntry.gstrSfAddsE) - 1)
                End If
            End If
        Loop While lngStartPos <> 0 And lngEndPos > 0

        NoAddCont = vstrText
    End Function

    Friend Function NoSort(ByVal vstrText As String) As String
        'removes all sort tags
        '

        NoSort = Vokabeltrainer.modCommonVar.SReplace(vstrText, Vokabeltrainer.modEntry.gstrSfSrt, "", False)
    End Function

    Friend Function NoStyRefs(ByVal vstrText As String) As String
        'removes all [sty ...] tags
        '
        If vstrText = "" Then Return ""
        If InStr(vstrText, Vokabeltrainer.modEntry.gstrSfSty) = 0 Then
            NoStyRefs = vstrText
        Else
            Dim lngStart1Pos, lngStyPos, lngEndPos As Integer
            Dim strOut As New System.Text.StringBuilder

            lngStart1Pos = 1
            Do
                ' Copies text between style tags and drops each tag up to its "]". Example: "[sty
                ' 1]ab[sty 0]c" gives "abc".
                lngStyPos = InStr(lngStart1Pos, vstrText, Vokabeltrainer.modEntry.gstrSfSty)
                If lngStyPos = 0 Then
                    strOut.Append(Mid(vstrText, lngStart1Pos))
                    Exit Do
                End If
                If lngStyPos > lngStart1Pos Then
                    strOut.Append(Mid(vstrText, lngStart1Pos, lngStyPos - lngStart1Pos))
                End If
                lngEndPos = InStr(lngStyPos, vstrText, "]")
                ' An unterminated style tag is reported, and the rest of the text is kept as is,
                ' including the partial tag.
                If lngEndPos = 0 Then
                    UnexpectedCase("")
                    strOut.Append(Mid(vstrText, lngStyPos))
                    Exit Do
                End If
                lngStart1Pos = lngEndPos + Len("]")
            Loop While lngStart1Pos <= Len(vstrText)
            NoStyRefs = strOut.ToString()
        End If
    End Function

    Friend Function NoSepText(ByVal vstrText As String) As String
        'if text starts with separator, cuts text up to separator end tag and returns the rest
        '
        Dim lngPosSep, lngPosSepE As Integer

        NoSepText = vbNullString

        ' Only the first [sep] matters. The text is trimmed only when that tag is at position 1.
        lngPosSep = InStr(vstrText, Vokabeltrainer.modEntry.gstrSfSep)

        Select Case lngPosSep
            Case 0
                'no separator
                NoSepText = vstrText
            Case 1
                'text starts with separator
                lngPosSepE = InStr(vstrText, Vokabeltrainer.modEntry.gstrSfSepE)
                If lngPosSepE = 0 Then
                    'invalid tag
                    NoSepText = vstrText
                Else
                    'cut it off
                    NoSepText = Mid(vstrText, lngPosSepE + Len(Vokabeltrainer.modEntry.gstrSfSepE))
                End If
            Case Else
                'text does not start with separator
                'this case is not instrumented since it does not happen from actual calls
                NoSepText = vstrText
        End Select
    End Function

    Friend Function NoMedRefs(ByVal vstrText As String) As String
        'removes [med] and [/med ...] tags but leaves inner text
        '
        Dim lngStartPos, lngStartPos1, lngEndPos As Integer
        Dim strOut As New System.Text.StringBuilder

        If vstrText = "" Then Return ""
        ' Openers are removed in one pass. The loop below then strips every closer, whether [/med]
        ' or [/med ...], up to its "]" and keeps the text between. Example: "[med]A[/med 2]" gives
        ' "A".
        vstrText = Vokabeltrainer.modCommonVar.SReplace(vstrText, Vokabeltrainer.modEntry.gstrSfMeds, "", False)

        If InStr(vstrText, Vokabeltrainer.modEntry.gstrSfMedsEX) = 0 Then
            NoMedRefs = vstrText
            Exit Function
        End If

        lngStartPos = 1
        Do
            lngStartPos1 = InStr(lngStartPos, vstrText, Vokabeltrainer.modEntry.gstrSfMedsEX)
            If lngStartPos1 = 0 Then
                strOut.Append(Mid(vstrText, lngStartPos))
                Exit Do
            End If
            If lngStartPos1 > lngStartPos Then
                strOut.Append(Mid(vstrText, lngStartPos, lngStartPos1 - lngStartPos))
            End If
            lngEndPos = InStr(lngStartPos1, vstrText, "]")
            ' An unterminated closer is reported, and the rest of the text is appended unchanged.
            If lngEndPos = 0 Then
                UnexpectedCase("")
                strOut.Append(Mid(vstrText, lngStartPos1))
                Exit Do
            End If
            lngStartPos = lngEndPos + Len("]")
        Loop While lngStartPos <= Len(vstrText)
        NoMedRefs = strOut.ToString()
    End Function

    Friend Function NoGapRefs(ByVal vstrText As String) As String
        'removes [/gap] and [gap ...] tags but leaves inner text
        '
        Dim lngStartPos, lngStartPos1, lngEndPos As Integer
        Dim strOut As New System.Text.StringBuilder

        If vstrText = "" Then Return ""
        ' Mirrors NoMedRefs with roles swapped: end tags go first, then each "[gap" opener, with
        ' or without an attribute, is cut up to its "]". Example: "x[gap 3]word[/gap]y" gives
        ' "xwordy".
        vstrText = Vokabeltrainer.modCommonVar.SReplace(vstrText, Vokabeltrainer.modEntry.gstrSfGapE, "", False)

        If InStr(vstrText, Vokabeltrainer.modEntry.gstrSfGapX) = 0 Then
            NoGapRefs = vstrText
            Exit Function
        End If

        lngStartPos = 1
        Do
            lngStartPos1 = InStr(lngStartPos, vstrText, Vokabeltrainer.modEntry.gstrSfGapX)
            If lngStartPos1 = 0 Then
                strOut.Append(Mid(vstrText, lngStartPos))
                Exit Do
            End If
            If lngStartPos1 > lngStartPos Then
                strOut.Append(Mid(vstrText, lngStartPos, lngStartPos1 - lngStartPos))
            End If
            lngEndPos = InStr(lngStartPos1, vstrText, "]")
            If lngEndPos = 0 Then
                UnexpectedCase("")
                strOut.Append(Mid(vstrText, lngStartPos1))
                Exit Do
            End If
            lngStartPos = lngEndPos + Len("]")
        Loop While lngStartPos <= Len(vstrText)
        NoGapRefs = strOut.ToString()
    End Function

    Friend Function StyleAt(ByVal vstrText As String, ByVal vintAtPos As Integer, ByVal vstrNeutral As String) As String
        'get last style spec left of pos
        '
        Dim lngPos1, lngPos2 As Integer
        Dim strStyle As String

        strStyle = vstrNeutral
        ' Searches backward from vintAtPos for a style tag and returns only the spec between "[sty
        ' " and "]". Example: "[sty 001]" yields "001". If no tag or no closing "]" is found,
        ' vstrNeutral is returned.
        lngPos1 = InStrRev(vstrText, Vokabeltrainer.modEntry.gstrSfSty, vintAtPos)
        If lngPos1 > 0 Then
            lngPos1 = lngPos1 + Len(Vokabeltrainer.modEntry.gstrSfSty)
            lngPos2 = InStr(lngPos1, vstrText, "]")
            If lngPos2 > 0 Then
                strStyle = Mid(vstrText, lngPos1, lngPos2 - lngPos1)
            End If
        End If

        StyleAt = strStyle
    End Function

    Friend Function StyleAtBeginning(ByVal vstrText As String) As String
        'checks if text does start with style specification
        'and returns it (Bsp.Text="[sty 001]abc..." returns "[sty 001]")
        '
        Dim lngPos As Integer

        StyleAtBeginning = ""
        If StrBeginsWith(vstrText, Vokabeltrainer.modEntry.gstrSfSty, True) Then
            ' Uses the first "]" in the text, which closes the leading style tag because the text
            ' begins with it.
            lngPos = InStr(vstrText, "]")
            If lngPos > 0 Then
                lngPos = lngPos + Len("]")
                StyleAtBeginning = Left(vstrText, lngPos - 1)
            End If
        End If
    End Function

    Friend Function StyleSimplify(ByVal vstrText As String) As String
        'remove doublets of style specs like [sty 001] followed by [sty 002]
        '

        Dim lngStackDepth, lngPos1, lngPos2 As Integer
        Dim strTag As String
        Dim shtBraceCount As Short
        Dim shtType As Short
        ' One remembered style per nesting level: 0 is top level, 1 and 2 are lin or add groups.
        ' Each new level starts at the standard style tag.
        Dim strStack(2) As String

        Try
            lngStackDepth = 0
            strStack(lngStackDepth) = clsSty.TagOfStandardStyle
            lngPos1 = 1
            Do
                lngPos1 = InStr(lngPos1, vstrText, "[")
                If lngPos1 = 0 Then Exit Do
                lngPos2 = InStr(lngPos1 + Len("["), vstrText, "]")
                If lngPos2 = 0 Then Exit Do
                strTag = Mid(vstrText, lngPos1, lngPos2 - lngPos1 + 1)
                If StrBeginsWith(strTag, Vokabeltrainer.modEntry.gstrSfSty, True) Then
                    ' A removed tag leaves lngPos1 where it was, so the next scan starts at the
                    ' text that slid into its place. Examples: "[sty 1][sty 2]x" becomes "[sty
                    ' 2]x", and a second "[sty 1]" with no other style tag between is dropped.
                    If strTag = strStack(lngStackDepth) Or StrContainsAt(vstrText, lngPos2 + Len("]"), Vokabeltrainer.modEntry.gstrSfSty, True, 0) Then
                        'remove repeat of the current style specification
                        'or a style spec that is immediately followed by another one
                        vstrText = Left(vstrText, lngPos1 - 1) & Mid(vstrText, lngPos2 + 1)
                    Else
                        strStack(lngStackDepth) = strTag
                        lngPos1 = lngPos1 + Len(strTag)
                    End If
                Else
                    lngPos1 = lngPos1 + Len(strTag)
                    shtType = 0
                    Select Case strTag
                        ' Non-style tags only move the nesting level: lin and add openers push and
                        ' their closers pop. Any other tag, such as [H61], leaves the level
                        ' unchanged.
                        Case Vokabeltrainer.modEntry.gstrSfLinN, Vokabeltrainer.modEntry.gstrSfLinC, Vokabeltrainer.modEntry.gstrSfLinF

                            shtType = 1
                        Case Vokabeltrainer.modEntry.gstrSfLinE
                            shtType = 2
                        Case Else
                            ' Relies on Initialize having filled gstrSfAdd and gstrSfAddE; exits
                            ' at the first match.
                            For shtBraceCount = 0 To 4
                                If strTag = Vokabeltrainer.modEntry.gstrSfAdd(shtBraceCount) Then
                                    shtType = 1
                                ElseIf strTag = Vokabeltrainer.modEntry.gstrSfAddE(shtBraceCount) Then
                                    shtType = 2
                                End If
                                If shtType <> 0 Then Exit For
                            Next
                    End Select
                    Select Case shtType
                        Case 1 'group start-tag
                            ' Going deeper than level 2, or closing below level 0, stops the scan.
                            ' The rest of the text stays unsimplified, but earlier removals are
                            ' kept.
                            lngStackDepth = lngStackDepth + 1
                            If lngStackDepth > 2 Then
                                'further nesting to level 3 is not instrumented
                                UnexpectedCase("")
                                Exit Do
                            End If
                            strStack(lngStackDepth) = clsSty.TagOfStandardStyle
                        Case 2 'group end tag
                            ' After a group closes, the outer level's remembered style is
                            ' unchanged from before the group, so a tag that repeats it right
                            ' after the group is still removed.
                            lngStackDepth = lngStackDepth - 1
                            If lngStackDepth < 0 Then
                                'group end tag without start tag
                                UnexpectedCase("")
                                Exit Do
                            End If
                    End Select
                End If
            Loop
        Catch objE As Exception
        End Try

        ' Also reached after an exception, which is caught silently, and then returns the text as
        ' far as it had been simplified.
        StyleSimplify = vstrText
    End Function

    Friend Function RemoveTags(ByVal vstrText As String, ByVal vstrBracket1 As String, ByVal vstrBracket2 As String) As String
        'Preconditions: vstrText <> vbNullString  and vstrBracket1 <> vstrBracket2
        'Removes tag pairs in general together with their content
        '

        Dim strResult As New System.Text.StringBuilder
        Dim lngPos1, lngPos2, lngStartPos, lngLenBracket1, lngLenBracket2 As Integer

        'handle special cases and exit early
        If Not (vstrText <> "") Then Return ""
        If vstrBracket1 = "" Or vstrBracket2 = "" Then Return vstrText
        ' If the opener never occurs, the input comes back unchanged. TagsOnly returns "" in this
        ' case.
        lngPos1 = InStr(vstrText, vstrBracket1)
        If lngPos1 = 0 Then Return vstrText

        lngStartPos = 1
        lngLenBracket1 = vstrBracket1.Length
        lngLenBracket2 = vstrBracket2.Length
        Do
            lngPos1 = InStr(lngStartPos, vstrText, vstrBracket1)
            If lngPos1 = 0 Then
                strResult.Append(Mid(vstrText, lngStartPos))
                Exit Do
            End If
            If lngPos1 > lngStartPos Then
                strResult.Append(Mid(vstrText, lngStartPos, lngPos1 - lngStartPos))
            End If
            ' The closer is searched only after the opener, so the two cannot overlap. Example:
            ' "a[add]x[/add]b" with "[add]" and "[/add]" gives "ab".
            lngPos2 = InStr(lngPos1 + lngLenBracket1, vstrText, vstrBracket2)
            If lngPos2 = 0 Then
                ' An opener without a closer is kept together with all following text.
                strResult.Append(Mid(vstrText, lngPos1))
                Exit Do
            End If
            lngStartPos = lngPos2 + lngLenBracket2
        Loop While lngStartPos <= vstrText.Length

        Return strResult.ToString()
    End Function

    Friend Function GapRefsToBrackets(ByVal vstrText As String, Optional ByVal vstrBracket1 As String = Vokabeltrainer.modEntry.gstrBr1, Optional ByVal vstrBracket2 As String = Vokabeltrainer.modEntry.gstrBr2) As String
        'converts [gap ...] and [/gap] tags to the given brackets
        '
        Dim lngPos As Integer

        'convert gap signs to special brace symbols
        lngPos = 1
        Do
            lngPos = InStr(lngPos, vstrText, Vokabeltrainer.modEntry.gstrSfGapX)
            If lngPos = 0 Then Exit Do
            ' Each opening gap tag, with or without an attribute, is replaced up to its "]" by
            ' vstrBracket1. Example with the defaults: "a[gap 2]b[/gap]c" gives "a[b]c".
            Dim lngNext As Integer = InStr(lngPos + Len(Vokabeltrainer.modEntry.gstrSfGapX), vstrText, "]")
            If lngNext = 0 Then
                UnexpectedCase("")
                Exit Do
            End If
            lngNext = lngNext + Len("]")
            vstrText = Left(vstrText, lngPos - 1) & vstrBracket1 & Mid(vstrText, lngNext)
            ' Moving past the inserted bracket keeps the following searches from rescanning it.
            lngPos = lngPos + Len(vstrBracket1)
            'find the gap end tag

            lngPos = InStr(lngPos, vstrText, Vokabeltrainer.modEntry.gstrSfGapE)
            If lngPos = 0 Then
                UnexpectedCase("")
                Exit Do
            End If
            lngNext = lngPos + Len(Vokabeltrainer.modEntry.gstrSfGapE)
            vstrText = Left(vstrText, lngPos - 1) & vstrBracket2 & Mid(vstrText, lngNext)
            lngPos = lngPos + Len(vstrBracket2)
        Loop

        Return vstrText
    End Function

    Friend Function TagsOnly(ByVal vstrText As String, ByVal vstrBracket1 As String, ByVal vstrBracket2 As String, ByVal vblnIncludeBracksInResult As Boolean, ByVal vblnIncludeIfEmpty As Boolean) As String
        'returns the contents between bracket pairs, optionally with the brackets
        'Preconditions: vstrText <> vbNullString  and vstrBracket1 <> vstrBracket2
        '

        Dim lngStartPos, lngPos1, lngPos2 As Integer

        'handle special cases and exit early
        If Not (vstrText <> "") Then Return ""
        If vstrBracket1 = "" Or vstrBracket2 = "" Then Return vstrText
        lngPos1 = InStr(vstrText, vstrBracket1)
        ' Unlike RemoveTags, text without any opener yields "" here.
        If lngPos1 = 0 Then Return ""

        Dim strResult As New System.Text.StringBuilder
        Dim lngLenBracket1, lngLenBracket2 As Integer

        lngStartPos = 1
        lngLenBracket1 = vstrBracket1.Length
        lngLenBracket2 = vstrBracket2.Length
        Do
            'find next bra
            lngPos1 = InStr(lngStartPos, vstrText, vstrBracket1)
            If lngPos1 = 0 Then Exit Do 'EOS
            lngPos1 = lngPos1 + lngLenBracket1
            lngPos2 = InStr(lngPos1, vstrText, vstrBracket2)
            If lngPos2 = 0 Then Exit Do 'EOS
            ' Brackets are written only around non-empty contents unless vblnIncludeIfEmpty is
            ' set. Example: "a[x]b[]c" with "[" and "]" gives "[x]", or "[x][]" with
            ' vblnIncludeIfEmpty.
            If vblnIncludeBracksInResult And (lngPos2 > lngPos1 Or vblnIncludeIfEmpty) Then
                strResult.Append(vstrBracket1)
            End If
            strResult.Append(Mid(vstrText, lngPos1, lngPos2 - lngPos1))
            If vblnIncludeBracksInResult And (lngPos2 > lngPos1 Or vblnIncludeIfEmpty) Then
                strResult.Append(vstrBracket2)
            End If
            ' An opener with no closer ends the loop, so its trailing text is never included.
            lngStartPos = lngPos2 + lngLenBracket2
        Loop While lngStartPos <= vstrText.Length

        Return strResult.ToString()
    End Function

End Module
