' Splits a vocabulary text, or a phonetic string it is given, into per-word clsVPhonWord entries
' and builds IPA, HAPI and text sequences from them. The second constructor looks for a 'HAPI:' or
' 'IPA:' prefix and sends the text to FromHAPI or FromPhon; otherwise it uses FromText, as the
' first constructor always does. FromText looks pronunciations up through GetPhonDialectOfText and
' may pass a whole-text result on to FromPhon. FromPhon and FromText share one space-based scan
' that trims skip characters and tracks parentheses, filling mWord from index 1 and setting
' mintNWord, mintMWord and mintNBrack. meintConstructor records which path was taken, and
' IPAPhonSequence uses it to render either the stored IPA string as a whole or each word put back
' into the gaps of mstrVokText.
Option Strict On
Option Explicit On

Imports System.Text


Friend Class clsVPhon
    Inherits clsVMedElem

    ''' <summary>
    ''' Records which parsing path filled the object; FromText ends up recorded as FromPhon when the
    ''' whole text has a looked-up pronunciation of its own.
    ''' </summary>
    Friend Enum menuConstructor
        FromText = 1 ' aus Haupttext allein
        FromPhon = 2 ' bereits Phon vorhanden
        FromHAPI = 3 ' bereits HAPI vorhanden
    End Enum
    ''' <summary>
    ''' Read by IPAPhonSequence: FromPhon makes it convert mstrPhonIPA as a whole instead of
    ''' rebuilding the result from the words.
    ''' </summary>
    Friend meintConstructor As menuConstructor

    ''' <summary>
    ''' Dialect handed to every clsVPhonWord; GetPhonDialectOfText uses it to choose the UK or US
    ''' half of a looked-up pronunciation.
    ''' </summary>
    Friend meintHAPILang As clsHAPI.menuLang

    ''' <summary>
    ''' These characters are trimmed from both ends of each space-separated token before the
    ''' parentheses are handled; they do not split a token, so 'a,b' stays one token while 'a,'
    ''' becomes 'a'.
    ''' </summary>
    Const mstrSKIP_CHARS As String = " ,.:;!?¡¿""" ' verfügbare andere Delimiter wie beispielsweise die Punkte in "mag. phar." werden mittels Wörterbuch erkannt
    ''' <summary>
    ''' FromText gives this pronunciation to a word that has no lookup result, and AllWordsKnown
    ''' compares each word's pronunciation against it.
    ''' </summary>
    Const mstrPHON_OF_WORD_UNKNOWN As String = "..." ' Aussprache eines Wortes ist unbekannt.
    ''' <summary>
    ''' Separates the UK part (before it) from the US part (after it) in a looked-up pronunciation;
    ''' see GetPhonDialectOfText.
    ''' </summary>
    Friend Const mstrPHON_DIALECT_SEP As String = "//"

    ''' <summary>
    ''' IPAPhonSequence copies the text between words from this string, using the words' start and
    ''' end positions.
    ''' </summary>
    Friend mstrVokText As String                 ' Original Vokabeltrainer-Text
    ''' <summary>
    ''' Holds the phonetic string after its 'IPA:' prefix, or the whole-text lookup result; it stays
    ''' empty when FromText parses word by word.
    ''' </summary>
    Friend mstrPhonIPA As String                 ' Lautschrift (IPA)

    ''' <summary>
    ''' Used from index 1 to mintNWord; index 0 is never filled.
    ''' </summary>
    Friend mWord() As clsVPhonWord          ' enthält die Lautschriften jedes Einzelwortes in dem Text
    Friend mintNWord As Integer             ' Nutzdim
    ''' <summary>
    ''' Upper bound of mWord; only ReDimWord raises it, and Dispose leaves it as it is.
    ''' </summary>
    Friend mintMWord As Integer             ' Maximaldim
    ''' <summary>
    ''' Total number of opening parentheses seen by the scan. It only ever grows, so every group
    ''' adds to it, whether nested or later.
    ''' </summary>
    Friend mintNBrack As Integer            ' Anzahl der Klammern

    Friend Sub New(ByVal vParentMedType As clsVMedType, ByVal vstrText As String,
                   ByVal vblnIsAutoText As Boolean, ByVal veintHAPILang As clsHAPI.menuLang,
                   ByVal vPhonSources As clsMediaTypeSources)

        ' The base part is built first; FromText later scans the inherited mstrText rather than
        ' vstrText.
        MyBase.New(vParentMedType, vstrText, vblnIsAutoText)

        meintHAPILang = veintHAPILang
        ' FromText may switch itself to FromPhon when the whole text has a pronunciation of its
        ' own.
        FromText(vstrText, veintHAPILang, vPhonSources)

    End Sub

    Friend Sub New(ByVal vParentMedType As clsVMedType, ByVal vstrText As String,
                   ByVal vblnIsAutoText As Boolean, ByVal veintHAPILang As clsHAPI.menuLang,
                   ByVal vstrExistingPhon As String, Optional ByVal vPhonSources As clsMediaTypeSources = Nothing)

        MyBase.New(vParentMedType, vstrText, vblnIsAutoText)

        meintHAPILang = veintHAPILang
        ' Both sides are upper-cased, so 'hapi:' and 'HAPI:' are treated alike; PhonIsIndependent
        ' tests the same two prefixes.
        If StrBeginsWith(vstrExistingPhon.ToUpper, "HAPI:".ToUpper, True) Then

            ' FromHAPI only records the constructor kind and builds no words, so mintNWord stays 0
            ' and IPAPhonSequence returns "".
            FromHAPI(vstrText, veintHAPILang, Mid(vstrExistingPhon, ("HAPI:".Length + 1)))

        ElseIf StrBeginsWith(vstrExistingPhon.ToUpper, "IPA:".ToUpper, True) Then

            ' Mid starting at the prefix length + 1 drops the prefix: for 'IPA:' that is position
            ' 5, so 'IPA:xy' passes 'xy'.
            FromPhon(vstrText, veintHAPILang, Mid(vstrExistingPhon, ("IPA:".Length + 1)))

        Else
            ' Without a recognised prefix the existing phonetic text is ignored and the
            ' pronunciation is looked up as in the first constructor. If vPhonSources is Nothing,
            ' every lookup returns '', so no word is kept.
            FromText(vstrText, veintHAPILang, vPhonSources)

        End If

    End Sub

    ''' <summary>
    ''' Disposes the base part first, then each word from 1 to mintNWord, clearing its slot.
    ''' Resetting mintNWord makes every sequence property return an empty result afterwards.
    ''' </summary>
    Friend Overrides Sub Dispose()

        Dim i As Integer

        MyBase.Dispose()
        For i = 1 To mintNWord
            mWord(i).Dispose()
            mWord(i) = Nothing
        Next i
        mintNWord = 0

    End Sub

    ''' <summary>
    ''' Only grows the array: a dimension no larger than mintMWord leaves mWord untouched. Callers
    ''' pass mintNWord + 5, so the first word sets the upper bound to 6 and the seventh word raises
    ''' it to 12; ReDim Preserve keeps the existing words.
    ''' </summary>
    Private Sub ReDimWord(ByVal vintNewDim As Integer)
        If vintNewDim > mintMWord Then
            mintMWord = vintNewDim
            ReDim Preserve mWord(mintMWord)
        End If
    End Sub


    Private Sub FromHAPI(ByVal vstrText As String, ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrHAPI As String)

        meintConstructor = menuConstructor.FromHAPI

    End Sub

    ''' <summary>
    ''' Erzeugt clsVPhon aus einer gültigen Lautschrift. Die Zerlegung der
    ''' Lautschrift ist dabei keine Interpretation, sondern eine klare Vorschrift.
    ''' </summary>
    Private Sub FromPhon(ByVal vstrText As String, ByVal veintHAPILang As clsHAPI.menuLang, ByVal vstrPhon As String)

        ' Each pass takes the next space-delimited token. lPosBeginAutoText holds the position of
        ' the space before it (0 at the start). lPosBeginI_iAutoText and lPosEndAutoText mark the
        ' token's first character and the position just past it, and both are narrowed by skip
        ' characters and parentheses before a word is made.
        Dim lPosEndWord As Integer
        Dim lPosBeginWord As Integer
        Dim lPosBeginAutoText As Integer
        Dim lPosEndAutoText As Integer
        Dim lPosBeginI_iAutoText As Integer
        Dim lngInParenthesis As Integer
        ' Nesting depth handed to each word. An opening parenthesis raises it; it is lowered only
        ' after the word whose token carries the closing parenthesis, by way of
        ' lngAnreihungszählerStand.
        Dim lngWord2LinkWithNext As Integer
        Dim strPhonPart As String
        ' Depth that applies from the next token on; it is copied into lngWord2LinkWithNext at the
        ' end of each pass and clamped at 0. For '(a b c)', 'a' gets depth 1, 'b' keeps 1, 'c)'
        ' still gets 1 and then sets this to 0, so a following word gets 0.
        Dim lngAnreihungszählerStand As Integer

        meintConstructor = menuConstructor.FromPhon
        mstrVokText = vstrText
        mstrPhonIPA = vstrPhon
        mintNWord = 0
        vstrPhon = SReplace(vstrPhon, ChrW(&HA0), " ", False) ' verwende nur gewöhnliche Leerzeichen

        lPosBeginAutoText = 0
        lngWord2LinkWithNext = 0 ' !!!
        lngAnreihungszählerStand = 0
        lngInParenthesis = 0 ' !!!
        Do
            Dim blnWordDone As Boolean = False

            ' Einzelwort extrahieren
            lPosBeginI_iAutoText = lPosBeginAutoText + 1
            ' InStr is 1-based and returns 0 when no further space exists. The token then runs to
            ' the end of the string, and lPosBeginAutoText = Length + 1 ends the loop.
            lPosEndAutoText = InStr(lPosBeginI_iAutoText, vstrPhon, " ")
            If lPosEndAutoText = 0 Then lPosEndAutoText = vstrPhon.Length + 1
            ' Set before any trimming, so the next pass starts after this space unless the
            ' square-bracket case below moves it.
            lPosBeginAutoText = lPosEndAutoText
            ' führende SKIP-Chars überspringen
            Do While lPosBeginI_iAutoText < lPosEndAutoText And lPosBeginI_iAutoText <= vstrPhon.Length
                If InStr(mstrSKIP_CHARS, vstrPhon.Chars(lPosBeginI_iAutoText - 1)) = 0 Then ' Kein SKIP-Char
                    Exit Do
                End If
                lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
            Loop
            Do While lPosEndAutoText > lPosBeginI_iAutoText

                ' Chars is 0-based, so index lPosEndAutoText - 2 is the token's last character,
                ' which sits just before lPosEndAutoText.
                If InStr(mstrSKIP_CHARS, vstrPhon.Chars(lPosEndAutoText - 2)) = 0 Then
                    Exit Do
                End If
                lPosEndAutoText = lPosEndAutoText - 1

            Loop

            ' Wort-Vorspann: Klammer
            If lPosBeginI_iAutoText < lPosEndAutoText Then
                strPhonPart = Mid(vstrPhon, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                ' A bare '(' token is used up completely: the depth and the counter rise and no
                ' word is made, so the following tokens get the higher depth until a closing
                ' parenthesis arrives.
                If strPhonPart = "(" Then
                    ' Klammer auf am Beginn?
                    lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                    lngInParenthesis = lngInParenthesis + 1
                    lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                    lngAnreihungszählerStand = lngWord2LinkWithNext
                ElseIf StrBeginsWith(strPhonPart, "(", True) Then
                    ' Klammer auf am Beginn?
                    lPosBeginWord = InStr(2, strPhonPart, "(")
                    ' Both searches start at the second character, past the leading '('. With no
                    ' ')' at all, as in '(ab', a group opens and goes on. With no further '(' and
                    ' the ')' in last place, as in '(ab)', the group holds only this word. With
                    ' another '(' before the first ')', as in '(a(b)', a group opens as in the
                    ' first case. A ')' inside with no further '(', as in '(a)b', changes nothing.
                    lPosEndWord = InStr(2, strPhonPart, ")")
                    If lPosEndWord = 0 Then
                        lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                        lngInParenthesis = lngInParenthesis + 1
                        lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext
                    ElseIf lPosBeginWord = 0 Then
                        If lPosEndWord = strPhonPart.Length Then
                            lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                            lPosEndAutoText = lPosEndAutoText - 1
                            lngInParenthesis = lngInParenthesis + 1
                            lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                            ' The stand is set one below the raised depth, so the depth falls back
                            ' after this word: at depth 0, '(ab)' gives 'ab' depth 1 and the next
                            ' word depth 0.
                            lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                        End If
                    ElseIf lPosBeginWord < lPosEndWord Then
                        lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                        lngInParenthesis = lngInParenthesis + 1
                        lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext
                    End If
                End If
            End If

            ' Wort in eckigen Klammern: bis zur schließenden Klammer übernehmen
            If lPosBeginI_iAutoText < lPosEndAutoText Then
                strPhonPart = Mid(vstrPhon, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                ' A token starting with '[' becomes a single word that runs up to the next ']'
                ' anywhere in the string, spaces included. If there is no ']', only the '[' is
                ' dropped and the token goes through the normal handling below.
                If StrBeginsWith(strPhonPart, "[", True) Then
                    lPosBeginI_iAutoText = lPosBeginI_iAutoText + "[".Length
                    Dim lPosBracketEnd As Integer = InStr(lPosBeginI_iAutoText, vstrPhon, "]")
                    If lPosBracketEnd <> 0 Then
                        Dim lngFoundPos As Integer = 0
                        ' Depending on whether a space follows the ']', the next pass starts past
                        ' that space or on the character right after ']', so text attached to the
                        ' bracket becomes a token of its own.
                        If StrContainsAt(vstrPhon, lPosBracketEnd + "]".Length, " ", True, lngFoundPos) Then
                            lPosBeginAutoText = lPosBracketEnd + "]".Length
                        Else
                            lPosBeginAutoText = lPosBracketEnd
                        End If
                        ' The end is recomputed from the bracket, so the word keeps the spaces and
                        ' skip characters inside it: '[a, b]' gives 'a, b', although the first
                        ' token had been trimmed to '[a'.
                        lPosEndAutoText = lPosBracketEnd
                        strPhonPart = Mid(vstrPhon, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                        mintNWord = mintNWord + 1
                        If mintNWord > mintMWord Then ReDimWord(mintNWord + 5)
                        ' Positions here refer to the phonetic string, not to mstrVokText.
                        ' IPAPhonSequence never maps them, because it returns early for FromPhon.
                        mWord(mintNWord) = New clsVPhonWord(veintHAPILang, strPhonPart, lPosBeginI_iAutoText, (lPosEndAutoText - lPosBeginI_iAutoText), lngWord2LinkWithNext, lngInParenthesis, True)
                        ' Marks the token as finished, so the closing-parenthesis and placeholder
                        ' handling below does not run on it.
                        blnWordDone = True
                    End If
                End If
            End If

            If Not blnWordDone Then
                ' Wort-Nachspann: Klammer
                If lPosBeginI_iAutoText < lPosEndAutoText Then
                    strPhonPart = Mid(vstrPhon, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                    ' A bare ')' token makes no word but lowers the depth for the tokens after it.
                    If strPhonPart = ")" Then
                        ' Klammer zu am Ende?
                        lPosEndAutoText = lPosEndAutoText - 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                    ElseIf StrEndsWith(strPhonPart, ")", True) Then
                        ' Klammer zu am Ende?
                        lPosBeginWord = InStrRev(strPhonPart, "(", strPhonPart.Length - 1)
                        ' Both reverse searches start just before the final ')'. With no '('
                        ' before it, as in 'ab)', the group closes after this word. A '(' in first
                        ' place with no ')' before the final one is a one-word group: '((ab)'
                        ' arrives here as '(ab)', gets its depth raised twice and loses one level
                        ' after the word. With a ')' after the last '(', as in 'a(b)c)', the group
                        ' also closes after this word.
                        lPosEndWord = InStrRev(strPhonPart, ")", strPhonPart.Length - 1)
                        If lPosBeginWord = 0 Then
                            lPosEndAutoText = lPosEndAutoText - 1
                            lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                        ElseIf lPosEndWord = 0 Then
                            If lPosBeginWord = 1 Then
                                lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                                lPosEndAutoText = lPosEndAutoText - 1
                                lngInParenthesis = lngInParenthesis + 1
                                lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                                lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                            End If
                        ElseIf lPosEndWord > lPosBeginWord Then
                            lPosEndAutoText = lPosEndAutoText - 1
                            lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                        End If
                    End If
                End If

                ' Vorspann eingetütet, Grundwort herausholen...
                If lPosEndAutoText > lPosBeginI_iAutoText Then
                    strPhonPart = Mid(vstrPhon, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                    ' kommt manchmal vor in der Lautschrift:
                    Select Case strPhonPart
                        Case ""
                            ' keine AKtion
                        Case "."
                            '
                        Case ".."
                            '
                        Case mstrPHON_OF_WORD_UNKNOWN
                            '
                        Case "/"
                            '
                        Case "-" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                            '
                        Case "--" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                        Case "->"
                            '
                        Case "'" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                            '
                        Case "`" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                            '
                        Case Else
                            'Wird durchgeführt
                            If strPhonPart <> "()" Then
                                ' jetzt: Einzelwort mit der Nase drauf gestoßen, so wie auch die Klammern schön beinaneander sind
                                mintNWord = mintNWord + 1
                                If mintNWord > mintMWord Then ReDimWord(mintNWord + 5)
                                mWord(mintNWord) = New clsVPhonWord(veintHAPILang, strPhonPart, lPosBeginI_iAutoText, (lPosEndAutoText - lPosBeginI_iAutoText), lngWord2LinkWithNext, lngInParenthesis, False)
                            End If

                    End Select
                End If
            End If

            ' The clamp keeps a surplus ')' from pushing the depth below 0: a ')' at depth 0 sets
            ' the stand to -1, which becomes 0.
            If lngAnreihungszählerStand < 0 Then lngAnreihungszählerStand = 0
            lngWord2LinkWithNext = lngAnreihungszählerStand

        Loop While lPosBeginAutoText <= vstrPhon.Length

        ' mintNBrack receives the total number of opening parentheses, not the depth still open at
        ' the end.
        mintNBrack = lngInParenthesis

    End Sub

    ''' <summary>
    ''' Erzeugen der Sprechsequenz aus dem Hauptwort.
    ''' Hierbei erfolgt eine Interpretation.
    ''' </summary>
    ''' <param name="veintHAPILang">Dialekt</param>
    Private Sub FromText(ByVal vstrText As String, ByVal veintHAPILang As clsHAPI.menuLang, ByVal vPhonSources As clsMediaTypeSources)

        ' FromText first tries the whole trimmed text as one lookup key. Otherwise it scans
        ' mstrText with FromPhon's token rules, without the square-bracket case, and looks up each
        ' remaining token. This flag records whether any of those single-word lookups succeeded.
        Dim blnIgnoreHAPITexts As Boolean
        Dim blnWordInIPAFormFound As Boolean
        Dim lPosEndWord As Integer
        Dim lPosBeginWord As Integer
        Dim lPosBeginAutoText As Integer
        Dim lPosEndAutoText As Integer
        Dim lPosBeginI_iAutoText As Integer
        Dim lngInParenthesis As Integer
        Dim lngWord2LinkWithNext As Integer
        Dim strPhonPart As String
        Dim strHAPI As String
        Dim lngAnreihungszählerStand As Integer
        Dim strSkipChars As String

        ' der Text ist bereits auf Existenz geprüft. Nur das, was noch nicht benötigt wird, wird geprüft...
        meintConstructor = menuConstructor.FromText
        ' mstrVokText keeps the untrimmed argument, while the word positions come from mstrText;
        ' IPAPhonSequence applies those positions to mstrVokText.
        mstrVokText = vstrText
        ' This stays empty unless the whole-text lookup below succeeds, in which case FromPhon
        ' overwrites it.
        mstrPhonIPA = ""

        ' Trivials abhandeln
        Dim strVTFN As String = Trim(vstrText)
        ' This trimmed copy, with its spaces normalised, serves only as the whole-text lookup key;
        ' the word scan below works on mstrText.
        strVTFN = SReplace(strVTFN, ChrW(&HA0), " ", False) ' verwende nur gewöhnliche Leerzeichen

        ' Wurde ein kompletter Ersetzungstext dazwischen gemogelt?
        Dim strDialect As String ' !!!
        If InStr(strVTFN, " ") > 0 Then ' Ein Inline-Text enthält per definition immer Spaces!
            ' A single word skips this step, because the loop below looks up each token in the
            ' same way.
            strDialect = GetPhonDialectOfText(strVTFN, veintHAPILang, vPhonSources)
            If strDialect <> "" Then
                ' gefunden...
                FromPhon(vstrText, veintHAPILang, strDialect)
                Return
            End If
        End If

        strSkipChars = mstrSKIP_CHARS
        blnIgnoreHAPITexts = True
        blnWordInIPAFormFound = False
        mintNWord = 0

        ' leerzeichen durch Spaces ersetzen
        Dim tstrHF As String = SReplace(mstrText, ChrW(&HA0), " ", False)

        ' Einzelwörter darstellen...
        lPosBeginAutoText = 0
        lngWord2LinkWithNext = 0 ' !!!
        lngAnreihungszählerStand = 0
        lngInParenthesis = 0 ' !!!
        ' The token scan is the same as FromPhon's apart from the '[' case; the position and depth
        ' rules described there apply here too.
        Do

            ' Einzelwort extrahieren
            lPosBeginI_iAutoText = lPosBeginAutoText + 1
            lPosEndAutoText = InStr(lPosBeginI_iAutoText, tstrHF, " ")
            If lPosEndAutoText = 0 Then lPosEndAutoText = tstrHF.Length + 1
            lPosBeginAutoText = lPosEndAutoText
            ' führende SKIP-Chars überspringen
            Do While lPosBeginI_iAutoText < lPosEndAutoText And lPosBeginI_iAutoText <= tstrHF.Length
                If InStr(strSkipChars, tstrHF.Chars(lPosBeginI_iAutoText - 1)) = 0 Then ' Kein SKIP-Char
                    Exit Do
                End If
                lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
            Loop
            Do While lPosEndAutoText > lPosBeginI_iAutoText

                If InStr(strSkipChars, tstrHF.Chars(lPosEndAutoText - 2)) = 0 Then
                    Exit Do
                End If
                lPosEndAutoText = lPosEndAutoText - 1

            Loop

            ' Wort-Vorspann: Klammer
            If lPosBeginI_iAutoText < lPosEndAutoText Then
                strPhonPart = Mid(tstrHF, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                If strPhonPart = "(" Then
                    ' Klammer auf am Beginn?
                    lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                    lngInParenthesis = lngInParenthesis + 1
                    lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                    lngAnreihungszählerStand = lngWord2LinkWithNext
                ElseIf StrBeginsWith(strPhonPart, "(", True) Then
                    ' Klammer auf am Beginn?
                    lPosBeginWord = InStr(2, strPhonPart, "(")
                    lPosEndWord = InStr(2, strPhonPart, ")")
                    If lPosEndWord = 0 Then
                        lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                        lngInParenthesis = lngInParenthesis + 1
                        lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext
                    ElseIf lPosBeginWord = 0 Then
                        If lPosEndWord = strPhonPart.Length Then
                            lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                            lPosEndAutoText = lPosEndAutoText - 1
                            lngInParenthesis = lngInParenthesis + 1
                            lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                            lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                        End If
                    ElseIf lPosBeginWord < lPosEndWord Then
                        lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                        lngInParenthesis = lngInParenthesis + 1
                        lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext
                    End If
                End If
            End If

            ' Wort-Nachspann: Klammer
            If lPosBeginI_iAutoText < lPosEndAutoText Then
                strPhonPart = Mid(tstrHF, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                If strPhonPart = ")" Then
                    ' Klammer zu am Ende?
                    lPosEndAutoText = lPosEndAutoText - 1
                    lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                ElseIf StrEndsWith(strPhonPart, ")", True) Then
                    ' Klammer zu am Ende?
                    lPosBeginWord = InStrRev(strPhonPart, "(", strPhonPart.Length - 1)
                    lPosEndWord = InStrRev(strPhonPart, ")", strPhonPart.Length - 1)
                    If lPosBeginWord = 0 Then
                        lPosEndAutoText = lPosEndAutoText - 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                    ElseIf lPosEndWord = 0 Then
                        If lPosBeginWord = 1 Then
                            lPosBeginI_iAutoText = lPosBeginI_iAutoText + 1
                            lPosEndAutoText = lPosEndAutoText - 1
                            lngInParenthesis = lngInParenthesis + 1
                            lngWord2LinkWithNext = lngWord2LinkWithNext + 1
                            lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                        End If
                    ElseIf lPosEndWord > lPosBeginWord Then
                        lPosEndAutoText = lPosEndAutoText - 1
                        lngAnreihungszählerStand = lngWord2LinkWithNext - 1
                    End If
                End If
            End If

            ' Vorspann eingetütet, Grundwort herausholen...
            If lPosEndAutoText > lPosBeginI_iAutoText Then
                strPhonPart = Mid(tstrHF, lPosBeginI_iAutoText, lPosEndAutoText - lPosBeginI_iAutoText)
                ' kommt manchmal vor in der Lautschrift:
                Select Case strPhonPart
                    Case ""
                        ' keine AKtion
                    Case "."
                        '
                    Case ".."
                        '
                    Case mstrPHON_OF_WORD_UNKNOWN
                        '
                    Case "/"
                        '
                    Case "-" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                        '
                    Case "--" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                    Case "->"
                        '
                    Case "'" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                        '
                    Case "`" ' vor DUDEN_INTERVAL_SEP abfangen, da oftmals nicht spaces drumherumstehen
                        '
                    Case Else
                        'Wird durchgeführt
                        strHAPI = GetPhonDialectOfText(strPhonPart, veintHAPILang, vPhonSources)
                        ' Each token is looked up after trimming, so 'word,' is looked up as
                        ' 'word'. A miss still creates a word, with mstrPHON_OF_WORD_UNKNOWN as
                        ' its pronunciation.
                        If strHAPI <> "" Then
                            blnWordInIPAFormFound = True
                        Else
                            strHAPI = mstrPHON_OF_WORD_UNKNOWN
                        End If
                        ' The test is on the lookup result, not on the token, so a token whose
                        ' looked-up pronunciation is exactly '()' is left out.
                        If strHAPI <> "()" Then
                            ' jetzt: Einzelwort mit der Nase drauf gestoßen, so wie auch die Klammern schön beinaneander sind
                            mintNWord = mintNWord + 1
                            If mintNWord > mintMWord Then ReDimWord(mintNWord + 5)

                            ' Unlike in FromPhon, the word receives both the original token and
                            ' its pronunciation, with the token's position in mstrText.
                            mWord(mintNWord) = New clsVPhonWord(veintHAPILang, strPhonPart, strHAPI, lPosBeginI_iAutoText,
                                                       (lPosEndAutoText - lPosBeginI_iAutoText), lngWord2LinkWithNext,
                                                       lngInParenthesis)


                        End If

                End Select
            End If

            If lngAnreihungszählerStand < 0 Then lngAnreihungszählerStand = 0
            lngWord2LinkWithNext = lngAnreihungszählerStand

        Loop While lPosBeginAutoText <= tstrHF.Length

        ' Nur für Automatiktexte:
        mintNBrack = lngInParenthesis
        ' Not binds tighter than And and And tighter than Or, so this holds exactly when no word's
        ' pronunciation was found. Then every word is disposed and the count reset, and IPAPhonSequence
        ' returns "".
        If Not blnWordInIPAFormFound Or Not blnIgnoreHAPITexts And False Then
            Dim m As Integer
            ' The slots keep their disposed objects; setting mintNWord to 0 is what hides them
            ' from every property.
            For m = 1 To mintNWord
                mWord(m).Dispose()
            Next m
            mintNWord = 0
        End If
    End Sub

    ''' <summary>
    ''' Default property. For FromPhon it converts the whole stored IPA string with clsIPA, to LS
    ''' notation or to a caption as vblnLSPhonetic selects. Otherwise it walks the words in order.
    ''' Before each word it copies the text of mstrVokText between the previous word's end and this
    ''' word's start, either verbatim or reduced by IPACaptionNoPunctuation, then adds the word's
    ''' own caption. Any text after the last word is added the same way.
    ''' </summary>
    Default Friend ReadOnly Property IPAPhonSequence(ByVal vblnIncludePunctuation As Boolean,
                                        Optional ByVal vblnLSPhonetic As Boolean = False) As String
        Get
            Dim i_i As Integer
            Dim Word As clsVPhonWord
            Dim strIPACaption As New StringBuilder()
            Dim lPosBeginScan As Integer

            ' bei IPAPhon: Gesamtsprechsequenz
            ' bei IPAText: Einzelworte durch Leerzeichen getrennt
            If mintNWord = 0 Then Return ""
            ' This check comes after the zero-word test, so FromPhon with no words also returns
            ' ''.
            If meintConstructor = menuConstructor.FromPhon Then
                If vblnLSPhonetic Then
                    Return clsIPA.LSPhoneticOfIPA(mstrPhonIPA, False, False)
                Else
                    Return clsIPA.CaptionOfIPA(mstrPhonIPA)
                End If
            End If

            ' First position of mstrVokText that has not been copied yet.
            lPosBeginScan = 1
            For i_i = 1 To mintNWord
                Word = CType(mWord(i_i), clsVPhonWord)
                ' Leerzeichen
                If lPosBeginScan < Word.mintFullVokTextSelStart Then
                    If vblnIncludePunctuation Then
                        strIPACaption.Append(Mid(mstrVokText, lPosBeginScan, Word.mintFullVokTextSelStart - lPosBeginScan))
                    Else
                        strIPACaption.Append(IPACaptionNoPunctuation(Mid(mstrVokText, lPosBeginScan, Word.mintFullVokTextSelStart - lPosBeginScan)))
                    End If
                End If
                ' Wort
                strIPACaption.Append(Word.IPACaption((mintNWord > 1), vblnLSPhonetic))
                ' nächste Position...
                lPosBeginScan = Word.mintFullVokTextSelEnd + 1
            Next i_i
            ' auf in keinem Wort gefundenes Ende überprüfen...
            If lPosBeginScan <= mstrVokText.Length Then
                If vblnIncludePunctuation Then
                    strIPACaption.Append(Mid(mstrVokText, lPosBeginScan))
                Else
                    strIPACaption.Append(IPACaptionNoPunctuation(Mid(mstrVokText, lPosBeginScan)))
                End If
            End If

            ' One replace pass turns a run of three spaces into two, so the loop repeats until no
            ' double space is left: after Trim, 'a   b' becomes 'a b'.
            Dim strIPASeq As String = Trim(strIPACaption.ToString)

            Do While InStr(strIPASeq, "  ") > 0
                strIPASeq = SReplace(strIPASeq, "  ", " ", False)
            Loop

            Return strIPASeq

        End Get
    End Property

    ''' <summary>
    ''' Keeps only spaces, parentheses and non-breaking spaces, so ', (' becomes ' ('; the grouping
    ''' stays visible while every other gap character is dropped.
    ''' </summary>
    Private Function IPACaptionNoPunctuation(ByVal vstrText As String) As String

        Dim Ch As Char
        Dim strNoPunctuation As New StringBuilder(vstrText.Length)

        For Each Ch In vstrText
            If InStr(" ()" & ChrW(&HA0), Ch) > 0 Then
                strNoPunctuation.Append(Ch)
            End If
        Next Ch
        Return strNoPunctuation.ToString

    End Function

    ''' <summary>
    ''' Appends each word's HAPIPhonSequence followed by ';', including after the last word, so two
    ''' words give 'x;y;' and no words give ''.
    ''' </summary>
    Friend ReadOnly Property HAPIPhonSequence() As String
        Get
            Dim i_i As Integer
            Dim retstrHAPISeq As New StringBuilder()

            ' bei HAPIPhon: Gesamtsprechsequenz
            ' bei HAPIText: Einzelworte durch Leerzeichen getrennt

            For i_i = 1 To mintNWord
                retstrHAPISeq.Append(CType(mWord(i_i), clsVPhonWord).HAPIPhonSequence)
                retstrHAPISeq.Append(";")
            Next i_i

            Return retstrHAPISeq.ToString

        End Get
    End Property

    ''' <summary>
    ''' Joins the words' HAPIPhonSequence1 values with '-' between them and none at the ends, giving
    ''' 'x-y' for two words.
    ''' </summary>
    Friend ReadOnly Property HAPIPhonSequence1() As String
        Get
            Dim i_i As Integer
            Dim retstrHAPISeq As New StringBuilder()

            ' bei IPAPhon: Gesamtsprechsequenz
            ' bei HAPIText: Einzelworte durch Leerzeichen getrennt
            For i_i = 1 To mintNWord
                If i_i > 1 Then retstrHAPISeq.Append("-")
                retstrHAPISeq.Append(CType(mWord(i_i), clsVPhonWord).HAPIPhonSequence1)
            Next i_i

            Return retstrHAPISeq.ToString

        End Get

    End Property

    ''' <summary>
    ''' Builds one reference per word from vintPhonNum and the 1-based word index: '[', the phon
    ''' number, '.', the word index, '],' and then ';'.
    ''' </summary>
    Friend ReadOnly Property HAPITextSequence(ByVal vintPhonNum As Integer) As String
        Get
            Dim i_i As Integer
            Dim retstrHAPISeq As New StringBuilder()

            ' bei IPAPhon: Gesamtsprechsequenz
            ' bei HAPIText: Einzelworte durch Leerzeichen getrennt
            For i_i = 1 To mintNWord
                retstrHAPISeq.Append("[" & DataStr(vintPhonNum) & "." & DataStr(i_i) & "],")
                retstrHAPISeq.Append(";")
            Next i_i

            Return retstrHAPISeq.ToString

        End Get

    End Property

    ''' <summary>
    ''' Returns '' when there are no sources. Otherwise it asks vPhonSources.GetPhon for the text
    ''' and, for UK or US, keeps only the part before or after mstrPHON_DIALECT_SEP: 'x//y' gives
    ''' 'x' for UK and 'y' for US. A result without the separator, or any other language, is
    ''' returned whole.
    ''' </summary>
    Private Function GetPhonDialectOfText(ByVal vstrText As String, ByVal veintHAPILang As clsHAPI.menuLang,
                                          ByVal vPhonSources As clsMediaTypeSources) As String

        Dim lPosSep As Integer
        If vPhonSources Is Nothing Then Return ""

        Dim strPhon As String = vPhonSources.GetPhon(vstrText, True)

        Select Case veintHAPILang
            Case clsHAPI.menuLang.UK
                lPosSep = InStr(strPhon, mstrPHON_DIALECT_SEP)
                If lPosSep > 0 Then
                    Return Left(strPhon, lPosSep - 1)
                Else
                    Return strPhon
                End If
            Case clsHAPI.menuLang.US
                lPosSep = InStr(strPhon, mstrPHON_DIALECT_SEP)
                If lPosSep > 0 Then
                    Return Mid(strPhon, lPosSep + mstrPHON_DIALECT_SEP.Length)
                Else
                    Return strPhon
                End If
            Case Else
                Return strPhon
        End Select

    End Function

    ''' <summary>
    ''' True when no word's mstrPhonIPA equals mstrPHON_OF_WORD_UNKNOWN. It is also True with no
    ''' words, so an object whose words FromText discarded reports True.
    ''' </summary>
    Friend ReadOnly Property AllWordsKnown() As Boolean
        Get

            Dim i_i As Integer
            Dim blnAllWordsKnown As Boolean

            blnAllWordsKnown = True
            For i_i = 1 To mintNWord
                Select Case CType(mWord(i_i), clsVPhonWord).mstrPhonIPA
                    Case mstrPHON_OF_WORD_UNKNOWN
                        blnAllWordsKnown = False
                        Exit For
                End Select
            Next i_i
            Return blnAllWordsKnown

        End Get
    End Property

    ''' <summary>
    ''' Adds the mPhonMatch of each word's first variant into one clsVPhonMatch and skips words
    ''' without variants. A word with more than one variant is reported through UnexpectedCase but
    ''' still contributes only its first. Returns Nothing instead of an object whose Count is 0.
    ''' </summary>
    Friend ReadOnly Property PhonMatchSum() As clsVPhonMatch
        Get

            Dim i_i As Integer
            Dim retPhonMatchSum As New clsVPhonMatch
            Dim Word As clsVPhonWord

            For i_i = 1 To mintNWord
                Word = CType(mWord(i_i), clsVPhonWord)
                If Word.mintNVar > 0 Then
                    If Word.mintNVar > 1 Then Call UnexpectedCase("")
                    retPhonMatchSum.Add(Word.mVar(1).mPhonMatch)
                End If
            Next i_i
            If retPhonMatchSum.Count = 0 Then Return Nothing
            Return retPhonMatchSum

        End Get
    End Property

    ''' <summary>
    ''' Diese Funktion erkennt, ob die ''Lautschrift'' (englischer Begriff "Phonetic") eine
    ''' unabängige Lautschrift ist, oder erst dabei ist, von einem HAPI-Text abgeleitet zu werden.
    ''' Anders gesagt: True, wenn die Lautschrift nicht erst in einem HAPI-Text auftaucht, sondern
    ''' "immer da ist".
    ''' </summary>
    Friend Shared Function PhonIsIndependent(ByVal vstrPhon As String) As Boolean

        ' These are the same case-insensitive prefixes the second constructor uses to choose
        ' FromHAPI or FromPhon; any other text, which that constructor sends to FromText, gives
        ' False.
        If StrBeginsWith(vstrPhon.ToUpper, "HAPI:".ToUpper, True) Then
            Return True
        ElseIf StrBeginsWith(vstrPhon.ToUpper, "IPA:".ToUpper, True) Then
            Return True
        End If
        Return False

    End Function

End Class
