' Holds the options of a text search read from a uctDBEdit form, compares two option sets, and
' scans a clsPrePrin array for the search text. GetFromFrm turns caret escapes into private
' character codes, which FindMatch treats as wildcards for a paragraph boundary, a column
' boundary, any character, any digit, any letter, or a non-breaking space. FindMatch walks the
' text of consecutive PrePrin elements as one stream and gives each visited character a running
' search position ID, so a later call can resume after an earlier hit. On a complete match it
' applies the whole-word checks and SelStart to build a clsSearchResult. IsSimilarTo lets a stored
' hit be recognised as coming from the same options.
Option Strict On
Option Explicit On

Friend Class clsSearchArgs

    ' Bündelt Args für eine Suche.

    Private Const mchrEXP As Char = "^"c
    Friend Const mstrJOKER_PAR As String = mchrEXP & "a"
    Friend Const mstrJOKER_TAB As String = mchrEXP & "t"
    Friend Const mstrJOKER_ANY_CHAR As String = mchrEXP & "?"
    Friend Const mstrJOKER_ANY_NUMBER As String = mchrEXP & "#"
    Friend Const mstrJOKER_ANY_LETTER As String = mchrEXP & "$"
    Friend Const mstrJOKER_NBSP As String = mchrEXP & "_"
    Friend Const mstrJOKER_EXP As String = mchrEXP & mchrEXP

    ''' <summary>
    ''' These codes replace the caret escapes in mstrSearchText, and FindMatch compares each search
    ''' character against them; mchrJOKER_NBSP is the real non-breaking space, so it simply matches
    ''' literally.
    ''' </summary>
    Private Const mchrJOKER_PAR As Char = Chr(1)
    Private Const mchrJOKER_TAB As Char = Chr(2)
    Private Const mchrJOKER_ANY_CHAR As Char = Chr(3)
    Private Const mchrJOKER_ANY_NUMBER As Char = Chr(4)
    Private Const mchrJOKER_ANY_LETTER As Char = Chr(5)
    Private Const mchrJOKER_NBSP As Char = ChrW(160)
    ''' <summary>
    ''' Marks an escaped caret while the other escapes are replaced, and is turned back into a
    ''' single '^' at the end.
    ''' </summary>
    Private Const mchrJOKER_EXP_TEMP As Char = Chr(6)

    Private mstrSearchText As String

    ' Sty kann einen Wert zwischen -1 und n haben. -1 bedeutet: Egal
    Private mintSty As Integer
    Private mblnCaseSensitive As Boolean, mblnFullWord As Boolean
    ''' <summary>
    ''' Only indices 1 and 2 are used; element 0 stays unused.
    ''' </summary>
    Private mblnInLang(2) As Boolean
    Private mblnInWrd As Boolean, mblnInPhr As Boolean
    Private mblnInAdd As Boolean, mblnInMed As Boolean, mblnInCat As Boolean
    Private mblnSearchUp As Boolean

    Friend Sub New()

    End Sub

    Friend Sub New(ByVal vSource As clsSearchArgs)
        Call CopyFrom(vSource)
    End Sub

    Friend Sub GetFromFrm(ByVal frm As uctDBEdit)
        With Me
            .mstrSearchText = frm.txtSearch.Text
            ' Order matters. '^^' is replaced first, so "^^a" becomes marker plus "a" and is not
            ' read as a paragraph wildcard. The marker is turned back into '^' only after all
            ' other escapes, which leaves a literal "^a".
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_EXP, mchrJOKER_EXP_TEMP, False)
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_PAR, mchrJOKER_PAR, False)
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_TAB, mchrJOKER_TAB, False)
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_ANY_CHAR, mchrJOKER_ANY_CHAR, False)
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_ANY_NUMBER, mchrJOKER_ANY_NUMBER, False)
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_ANY_LETTER, mchrJOKER_ANY_LETTER, False)
            .mstrSearchText = SReplace(.mstrSearchText, mstrJOKER_NBSP, mchrJOKER_NBSP, False)
            .mstrSearchText = SReplace(.mstrSearchText, mchrJOKER_EXP_TEMP, mchrEXP, False)

            ' List index 0 gives -1, meaning any style; index k selects style k-1.
            .mintSty = frm.cboSearchFont.SelectedIndex - 1
            .mblnCaseSensitive = BlnOfChk(frm.chkSearchCase)
            .mblnFullWord = BlnOfChk(frm.chkSearchFullWord)
            .mblnInLang(1) = BlnOfChk(frm.chkSearchLang_1)
            .mblnInLang(2) = BlnOfChk(frm.chkSearchLang_2)
            .mblnInWrd = BlnOfChk(frm.chkSearchWrd)
            .mblnInPhr = BlnOfChk(frm.chkSearchPhr)
            ' The additional and media areas are searched only when chkAdd1 or chkMed1 is also
            ' checked.
            .mblnInAdd = BlnOfChk(frm.chkSearchAdd) And BlnOfChk(frm.chkAdd1)
            .mblnInMed = BlnOfChk(frm.chkSearchMed) And BlnOfChk(frm.chkMed1)
            .mblnInCat = BlnOfChk(frm.chkSearchCat)
            ' Direction index 0 means searching upward.
            .mblnSearchUp = (frm.cboSearchDirec.SelectedIndex = 0)
        End With
    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsSearchArgs)

        ' Überträgt die Werte des Args-Objekts vSource in dieses Objekt.

        With Me
            .mstrSearchText = vSource.mstrSearchText
            .mintSty = vSource.mintSty
            .mblnCaseSensitive = vSource.mblnCaseSensitive
            .mblnFullWord = vSource.mblnFullWord
            .mblnInLang(1) = vSource.mblnInLang(1)
            .mblnInLang(2) = vSource.mblnInLang(2)
            .mblnInWrd = vSource.mblnInWrd
            .mblnInPhr = vSource.mblnInPhr
            .mblnInAdd = vSource.mblnInAdd
            .mblnInMed = vSource.mblnInMed
            .mblnInCat = vSource.mblnInCat
            .mblnSearchUp = vSource.mblnSearchUp
        End With
    End Sub

    Friend ReadOnly Property SearchUp() As Boolean
        Get
            SearchUp = mblnSearchUp
        End Get
    End Property

    ''' <summary>
    ''' For any index other than 1 or 2, the function value is never assigned and stays False.
    ''' </summary>
    Friend Function SearchInLang(ByVal vintILang As Integer) As Boolean
        Select Case vintILang
            Case 1, 2
                SearchInLang = mblnInLang(vintILang)
        End Select
    End Function

    ''' <summary>
    ''' Every Exit Function leaves the default False, so True comes only when the text, style, both
    ''' options, both language flags, all five area flags and the direction are all equal.
    ''' </summary>
    Friend Function IsSimilarTo(ByVal vArgs As clsSearchArgs) As Boolean

        ' Stellt fest, ob vArgs mit diesen Args übereinstimmen.

        ' 1.: Suchtext prüfen
        If mstrSearchText <> vArgs.mstrSearchText Then
            Exit Function
        End If

        ' 2.: Sty prüfen
        If mintSty <> vArgs.mintSty Then
            Exit Function
        End If

        ' 3.: Optionen prüfen
        If (mblnCaseSensitive <> vArgs.mblnCaseSensitive) Then Exit Function
        If (mblnFullWord <> vArgs.mblnFullWord) Then Exit Function

        ' 4.: In welchen Sprachen wird gesucht
        ' FAST-Variante für nur 2 Sprachen!
        If (mblnInLang(1) <> vArgs.mblnInLang(1)) Or (mblnInLang(2) <> vArgs.mblnInLang(2)) Then
            Exit Function
        End If

        ' 5.: In welchen Bereichen wird gesucht:
        If (mblnInWrd <> vArgs.mblnInWrd) Or (mblnInPhr <> vArgs.mblnInPhr) Or (mblnInAdd <> vArgs.mblnInAdd) Or (mblnInMed <> vArgs.mblnInMed) Or (mblnInCat <> vArgs.mblnInCat) Then
            Exit Function
        End If

        ' 6.: Suchrichtung prüfen
        If (mblnSearchUp <> vArgs.mblnSearchUp) Then
            Exit Function
        End If

        Return True
    End Function

    ''' <summary>
    ''' The flags for additional and media content decide whether those building blocks are added at
    ''' all. Media are shown as folder and file, and gaps are shown with their solution text and no
    ''' marking.
    ''' </summary>
    Friend Function ComposeFormat(ByVal vStys As clsStys) As clsVPComposeFormat

        Dim Format As New clsVPComposeFormat

        With Format
            .Clear()

            ' Bausteine festlegen:
            .SetLinMainForEditSearch(mblnInWrd, mblnInPhr)
            If mblnInAdd Then
                .SetLinAddForEditSearch(vStys)
            End If
            If mblnInMed Then
                .SetLinMediaForEditSearch(vStys)
            End If
            .SetMedStyle(True, True, clsVP.menuMedStyle.FolderFile, clsVP.menuIPAStyle.Text, _
                True, clsVP.menuSortStyle.Delete, "")

            .SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.NoMark, "", "")
        End With

        Return Format
    End Function

    ''' <summary>
    ''' Requires a search text of at least one character. intIPP1 and intIPC1 are the current
    ''' element and its 1-based character, and intIS is the 1-based position in mstrSearchText.
    ''' Characters whose ID is below vintStartFromSearchPosID are skipped, so passing a previous
    ''' hit's ID plus one yields the next hit.
    ''' </summary>
    Friend Function FindMatch(ByVal vintNPrePrin As Integer, ByVal vPrePrin() As clsPrePrin, _
        ByVal vintStartFromSearchPosID As Integer) As clsSearchResult

        ' Durchsucht die mit NewComposer zusammengestellte Konzeptzeichenkette
        ' PrePrin() nach dem angegebenen Text und liefert die gefundene Stelle
        ' oder Nothing.

        Dim intIPP1 As Integer, intIPC1 As Integer, intISearchPosID1 As Integer
        Dim intIPP2 As Integer, intIC2 As Integer, intISearchPosID2 As Integer
        Dim blnContinueWithNextPP As Boolean
        Dim intIS As Integer

        Dim blnCurMatchesChar As Boolean
        Dim strPP As String = ""
        Dim chrConcept As Char
        Dim chrSearch As Char

        intIS = 1   ' Die Position im Suchstring
        blnContinueWithNextPP = False
        intIPP1 = 1
        intIPC1 = 0
        intISearchPosID1 = 0
        FindMatch = Nothing
        Do
            If blnContinueWithNextPP Then
                ' Das aktuelle Zeichen wird mit dem nächsten Suchzeichen verglichen.
                blnContinueWithNextPP = False
            Else
                ' Moves to the next character of the stream and skips elements with empty text.
                ' intIPC1 is reset to 0 so that the increment at the top lands on character 1 of
                ' the next element.
                Do While intIPP1 <= vintNPrePrin
                    intIPC1 += 1
                    strPP = vPrePrin(intIPP1).mstrText
                    If Not String.IsNullOrEmpty(strPP) AndAlso intIPC1 <= strPP.Length Then
                        Exit Do
                    End If
                    intIPP1 += 1
                    intIPC1 = 0
                Loop

                ' Running past the last element without a complete match returns Nothing.
                If intIPP1 > vintNPrePrin Then Exit Do

                intISearchPosID1 += 1
                ' Skipped characters still receive an ID, so the IDs stay the same from call to
                ' call for unchanged input.
                If intISearchPosID1 < vintStartFromSearchPosID Then
                    Continue Do
                End If
            End If

            ' String.Chars is 0-based, hence the -1 on both 1-based positions.
            chrConcept = strPP.Chars(intIPC1 - 1)
            chrSearch = mstrSearchText.Chars(intIS - 1)

            ' Standard: Aktuelles Zeichen ist ein 'match'
            blnCurMatchesChar = True
            blnContinueWithNextPP = False

            Select Case chrSearch
                ' A paragraph boundary exists only before character 1 of an element whose mintPar
                ' differs from the previous element's, so it never matches at element 1. On a
                ' match, blnContinueWithNextPP keeps the same concept character for the next
                ' search character. For example, "x^ay" matches an 'x' ending one paragraph
                ' followed by a 'y' starting the next, and ^a consumes no text.
                Case mchrJOKER_PAR
                    ' ok, wenn:
                    ' - Concept = Par2 UND
                    ' - Auf Concept = Par1 folgt oder Concept den Anfang von
                    '   PP(1) bildet.
                    If intIPC1 > 1 Then
                        blnCurMatchesChar = False
                    Else
                        If intIPP1 = 1 Then
                            blnCurMatchesChar = False
                        Else
                            If vPrePrin(intIPP1).mintPar = vPrePrin(intIPP1 - 1).mintPar Then
                                blnCurMatchesChar = False
                            Else
                                blnCurMatchesChar = True
                                blnContinueWithNextPP = True
                            End If
                        End If
                    End If

                ' A column boundary is before character 1 of an element whose mintCol is greater
                ' than the previous element's in the same table, or greater than 0 at element 1 or
                ' when the table changes. Like ^a, it consumes no text.
                Case mchrJOKER_TAB
                    ' ok, wenn:
                    ' - Concept = Spalte2 UND
                    ' - Auf Concept = Spalte1 folgt, BZW:
                    ' - Concept = Zelle2 UND
                    ' - Concept den Anfang von PP(1) bildet.
                    If intIPC1 > 1 Then
                        blnCurMatchesChar = False
                    Else
                        If intIPP1 = 1 Then
                            blnCurMatchesChar = (vPrePrin(intIPP1).mintCol > 0)
                        Else
                            If (vPrePrin(intIPP1).mintTable = vPrePrin(intIPP1 - 1).mintTable) Then
                                blnCurMatchesChar = (vPrePrin(intIPP1).mintCol > vPrePrin(intIPP1 - 1).mintCol)
                            Else
                                blnCurMatchesChar = (vPrePrin(intIPP1).mintCol > 0)
                            End If
                        End If
                    End If
                    blnContinueWithNextPP = blnCurMatchesChar

                Case Else
                    ' A fixed style must equal the element's mintISty for ordinary characters and
                    ' the character wildcards; the ^a and ^t wildcards skip this test.
                    If mintSty >= 0 Then
                        If mintSty <> vPrePrin(intIPP1).mintISty Then
                            blnCurMatchesChar = False
                            GoTo LabEnde1
                        End If
                    End If

                    Select Case chrSearch
                        Case mchrJOKER_ANY_CHAR
                            blnCurMatchesChar = True
                            GoTo LabEnde1

                        Case mchrJOKER_ANY_NUMBER
                            ' Only the ASCII digits 0 to 9 count.
                            blnCurMatchesChar = (InStr("0123456789", CStr(chrConcept)) > 0)
                            GoTo LabEnde1

                        Case mchrJOKER_ANY_LETTER
                            ' A letter is any character whose upper-case and lower-case strings
                            ' differ, so digits, punctuation and 'ß' do not match ^$.
                            blnCurMatchesChar = _
                                (chrConcept.ToString.ToUpper <> chrConcept.ToString.ToLower)
                            GoTo LabEnde1
                    End Select

                    If mblnCaseSensitive Then
                        blnCurMatchesChar = (chrConcept = chrSearch)
                    Else
                        ' StrComp with vbTextCompare makes the comparison ignore case.
                        blnCurMatchesChar = (StrComp(chrConcept.ToString, chrSearch.ToString, vbTextCompare) = 0)
                    End If

            End Select

LabEnde1:
            ' blnCurMatchesChar zeigt an, ob aktuelles Zeichen ein 'match' ist.
            If blnCurMatchesChar Then
                ' Remembers where the current attempt began, so a failure can restart there and
                ' the result points at the first matched character.
                If intIS = 1 Then
                    ' Start des NFind
                    intIPP2 = intIPP1
                    intIC2 = intIPC1
                    intISearchPosID2 = intISearchPosID1
                End If

                If intIS < mstrSearchText.Length Then
                    ' Weitermachen mit nächstem Zeichen
                    intIS += 1
                Else
                    ' Suchtext war identifiziert, wenn FullWord-Kriterium erfüllt
                    ' ist.
                    If (mblnFullWord) Then
                        ' The whole-word test checks the character before the first match position
                        ' and the character after the last one. If either is not a separator, the
                        ' hit is rejected and the scan backtracks.
                        If Not CharIsStartOfFullWord(vintNPrePrin, vPrePrin, intIPP2, intIC2) _
                            OrElse Not CharIsEndOfFullWord(vintNPrePrin, vPrePrin, intIPP1, intIPC1) Then
                            blnCurMatchesChar = False
                        End If
                    End If
                    If blnCurMatchesChar Then
                        Dim intSelStart As Integer
                        ' The match start is given to SelStart, which adds the lengths of earlier
                        ' elements with the same owner.
                        intSelStart = SelStart(vintNPrePrin, vPrePrin, intIPP2, intIC2)
                        ' Der selStart im Composer ist i.A. falsch.
                        ' Mit s.g. VEntries bestimmen:
                        FindMatch = New clsSearchResult(vPrePrin(intIPP2), intSelStart, mstrSearchText.Length, intISearchPosID2)
                        Exit Do
                    End If
                End If

            End If

            ' After a mismatch with partial progress, the scan returns to the attempt's first
            ' character, and the next advance moves one past it. For "aab" in "aaab", the attempt
            ' at character 1 fails at character 3, and the retry from character 2 succeeds.
            If Not blnCurMatchesChar Then
                If intIS > 1 Then
                    intIPP1 = intIPP2
                    intIPC1 = intIC2
                    intISearchPosID1 = intISearchPosID2
                    intIS = 1
                End If
                blnContinueWithNextPP = False
            End If

        Loop

    End Function

    ''' <summary>
    ''' Returns vintIChar plus the lengths of earlier elements with the same owner. For example,
    ''' character 3 of element 7, preceded by elements 5 and 6 of the same line and content holding
    ''' "ab" and "cde", gives 3+2+3=8.
    ''' </summary>
    Private Function SelStart(ByVal vintNPrePrin As Integer, ByVal vPrePrin() As clsPrePrin, _
        ByVal vintIPrePrin As Integer, ByVal vintIChar As Integer) As Integer

        ' Löst einen falschen SelStart des TextComposers auf, indem die Längen
        ' der vorangehenden Elemente addiert werden, die zum selben Element wie
        ' (vintIPrePrin, vintIChar) gehören.

        Dim blnMatchAgain As Boolean
        Dim intI As Integer
        Dim intSelStart As Integer

        intSelStart = vintIChar

        ' For a media or additional element, the walk stops at the first earlier element with a
        ' different owner or content kind. For a plain line, non-matching elements are passed over
        ' and the walk continues to element 1.
        With vPrePrin(vintIPrePrin)
            intI = vintIPrePrin
            Do While intI > 1
                blnMatchAgain = False
                intI = intI - 1

                Dim PrevPrePrin As clsPrePrin = vPrePrin(intI)
                If Not IsNothing(.mVMedElem) Then
                    If Not Object.ReferenceEquals(.mVMedElem, PrevPrePrin.mVMedElem) _
                        OrElse (.meintCont <> PrevPrePrin.meintCont) Then
                        Exit Do
                    End If
                    blnMatchAgain = True
                ElseIf Not IsNothing(.mVAddElem) Then
                    If Not Object.ReferenceEquals(.mVAddElem, PrevPrePrin.mVAddElem) _
                        OrElse (.meintCont <> PrevPrePrin.meintCont) _
                        OrElse Not IsNothing(PrevPrePrin.mVMedElem) Then
                        Exit Do
                    End If
                    blnMatchAgain = True
                ElseIf Object.ReferenceEquals(.mVLin, PrevPrePrin.mVLin) _
                    AndAlso (.meintCont = PrevPrePrin.meintCont) _
                    AndAlso (PrevPrePrin.mVAddElem Is Nothing) _
                    AndAlso (PrevPrePrin.mVMedElem Is Nothing) Then
                    blnMatchAgain = True
                End If

                If blnMatchAgain AndAlso Not String.IsNullOrEmpty(PrevPrePrin.mstrText) Then
                    intSelStart += PrevPrePrin.mstrText.Length
                End If
            Loop
        End With

        SelStart = intSelStart
    End Function

    ''' <summary>
    ''' Inside an element, the preceding character decides. At character 1, a new paragraph, a
    ''' higher column in the same table, or a change of table counts as a word start. Otherwise the
    ''' last character of the nearest earlier non-empty element decides.
    ''' </summary>
    Private Function CharIsStartOfFullWord(ByVal vintNPrePrin As Integer, _
            ByVal vPrePrin() As clsPrePrin, _
            ByVal vintIPrePrin As Integer, ByVal vintIChar As Integer) As Boolean

        ' Liefert True, wenn das angegebene PrePrin(vintIPrePrin) an Position
        ' vintIChar den Anfang eines Wortes bilden würde.

        Dim blnContinueSearch As Boolean

        ' Sonderfall PrePrin(1)
        If vintIPrePrin = 1 And vintIChar = 1 Then
            CharIsStartOfFullWord = True
            Exit Function
        End If

        ' Falls der Vorgänger im gleichen Concept vorkommt:
        ' Prüfen, ob das gefundene Wort ein Trennzeichen als Vorgänger hat.
        If vintIChar > 1 Then
            ' Index vintIChar - 2 in the 0-based Chars is the character before 1-based position
            ' vintIChar.
            CharIsStartOfFullWord = CharIsSepChar(vPrePrin(vintIPrePrin).mstrText.Chars(vintIChar - 2))
            Exit Function
        End If

        ' At this point vintIChar is 1 and vintIPrePrin is above 1, because element 1 character 1
        ' returned earlier, so vintIPrePrin - 1 is a valid index.
        With vPrePrin(vintIPrePrin)
            ' Ansonsten prüfen, ob Paragraphen- oder Tabellenzellenanfang vorliegt.
            If .mintPar > vPrePrin(vintIPrePrin - 1).mintPar Then
                ' Zeichen 1 eines Paragraphen -> Autostart-Trennzeichen:
                CharIsStartOfFullWord = True
            ElseIf .mintTable = vPrePrin(vintIPrePrin - 1).mintTable Then
                If .mintCol > vPrePrin(vintIPrePrin - 1).mintCol Then
                    ' Zeichen 1 einer Tabellenspalte -> Autostart-Trennzeichen:
                    CharIsStartOfFullWord = True
                End If
            Else
                ' Neue Tabelle eingetreten -> Autostart-Trennzeichen:
                CharIsStartOfFullWord = True
            End If
        End With
        If CharIsStartOfFullWord Then
            Exit Function                 ' Keine Auswertung mehr nötig
        End If

        ' Steps back over empty elements; running past element 1 means no preceding character
        ' exists.
        blnContinueSearch = True
        Do
            vintIChar -= 1
            If vintIChar > 0 Then
                Exit Do
            End If
            ' Vorgänger-Concept ermitteln, Ende des Vorgänger-Concepts nehmen:
            vintIPrePrin -= 1
            If vintIPrePrin <= 0 Then
                blnContinueSearch = False
                Exit Do
            End If
            If Not String.IsNullOrEmpty(vPrePrin(vintIPrePrin).mstrText) Then
                vintIChar = vPrePrin(vintIPrePrin).mstrText.Length   ' Ende des vorangegangenen Concepts
                Exit Do
            End If
            vintIChar = 1
        Loop

        If Not blnContinueSearch Then
            ' Da kein Vorgabe-Zeichen existiert, kann der gesuchte Text nur
            ' der Paragraphen- bzw. Textanfang sein.
            Return True
        End If

        ' Was gibt es am Zeichen beim richtigen Concept vorher?
        Return CharIsSepChar(vPrePrin(vintIPrePrin).mstrText(vintIChar - 1))
    End Function

    ''' <summary>
    ''' Mirrors CharIsStartOfFullWord in the forward direction. The next character inside the
    ''' element decides, then a paragraph, column or table change, then the first character of the
    ''' next non-empty element.
    ''' </summary>
    Private Function CharIsEndOfFullWord(ByVal vintNPrePrin As Integer, _
            ByVal vPrePrin() As clsPrePrin, _
            ByVal vintIPrePrin As Integer, ByVal vintIChar As Integer) As Boolean

        ' Liefert True, wenn das angegebene PrePrin(vintIPrePrin) an Position
        ' vintIChar das Ende eines Wortes bilden würde.

        Dim blnContinueSearch As Boolean

        ' Sonderfall letztes PrePrin
        If (vintIPrePrin = vintNPrePrin) _
            AndAlso Not String.IsNullOrEmpty(vPrePrin(vintIPrePrin).mstrText) _
            AndAlso (vPrePrin(vintIPrePrin).mstrText.Length = vintIChar) Then

            Return True
        End If

        ' Falls der Nachfolger im gleichen Concept vorkommt:
        ' Prüfen, ob das gefundene Wort ein Trennzeichen als Nachfolger hat.
        If Not String.IsNullOrEmpty(vPrePrin(vintIPrePrin).mstrText) AndAlso (vPrePrin(vintIPrePrin).mstrText.Length > vintIChar) Then
            Return CharIsSepChar(vPrePrin(vintIPrePrin).mstrText(vintIChar))
        End If

        ' Here vintIChar is the element's last character and the element is not the last one, so
        ' vintIPrePrin + 1 is a valid index.
        With vPrePrin(vintIPrePrin)
            ' Ansonsten prüfen, ob Paragraphen- oder Tabellenzellenende vorliegt.
            If .mintPar < vPrePrin(vintIPrePrin + 1).mintPar Then
                ' Paragraphenende -> Autostart-Trennzeichen:
                Return True
            ElseIf .mintTable = vPrePrin(vintIPrePrin + 1).mintTable Then
                If .mintCol < vPrePrin(vintIPrePrin + 1).mintCol Then
                    ' Tabellenzellenende -> Autostart-Trennzeichen:
                    Return True
                End If
            Else
                ' Neue Tabelle -> Autostart-Trennzeichen:
                Return True
            End If
        End With

        blnContinueSearch = True
        ' Setting vintIChar to 0 makes the next increment point at character 1 of the following
        ' element; empty elements are skipped.
        Do
            vintIChar += 1
            If (Not String.IsNullOrEmpty(vPrePrin(vintIPrePrin).mstrText)) _
                AndAlso (vintIChar <= vPrePrin(vintIPrePrin).mstrText.Length) Then

                ' Hier alles gut, aus Concept heraus gucken:
                Exit Do
            End If
            ' Nachfolger-Concept ermitteln, Anfang des Concepts nehmen:
            vintIPrePrin += 1
            If vintIPrePrin > vintNPrePrin Then
                blnContinueSearch = False
                Exit Do
            End If
            vintIChar = 0   ' Anfang des nächsten Concept
        Loop

        If Not blnContinueSearch Then
            ' Da kein Folge-Zeichen existiert, kann der gesuchte Text nur
            ' am Paragraphen- bzw. Textende stehen.
            CharIsEndOfFullWord = True
            Exit Function
        End If

        ' Was gibt es am Zeichen beim richtigen Concept danach?
        CharIsEndOfFullWord = CharIsSepChar(vPrePrin(vintIPrePrin).mstrText(vintIChar - 1))
    End Function

    ''' <summary>
    ''' A letter, meaning its upper and lower case differ, returns False at once. Among the
    ''' remaining characters, the listed punctuation returns True, 'ß' returns False so it stays
    ''' part of a word, and all others, digits included, return True.
    ''' </summary>
    Private Function CharIsSepChar(ByVal vchrChar As Char) As Boolean

        ' Liefert, ob das angegebene Zeichen ein Wort-Trennzeichen ist,
        ' d.h. ob es kein Buchstaben ist.

        CharIsSepChar = (vchrChar.ToString.ToUpper = vchrChar.ToString.ToLower)
        If Not CharIsSepChar Then
            Exit Function                 ' Definitiv kein Trennzeichen
        End If

        If InStr(" ,.;:-!?/\""(){}[]", CStr(vchrChar)) > 0 Then
            CharIsSepChar = True
            Exit Function                 ' Definitiv ein Trennzeichen
        ElseIf InStr("ß", CStr(vchrChar)) > 0 Then
            CharIsSepChar = False
            Exit Function                 ' Definitiv kein Trennzeichen
        End If

        Return True
    End Function

End Class
