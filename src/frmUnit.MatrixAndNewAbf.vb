' Builds, for one selected vocabulary entry, digit strings with one character per "[lin]" or
' "[lin.f]" line of the entry's word part and phrase part, and turns them into new query records.
' StartCMakeMatrix derives four strings: question words, answer words, question phrases and answer
' phrases. It sets their characters from the block being trained, the content type and the form's
' check boxes, then optionally limits how many lines stay asked. It hands the result to
' StartNewAbf once, or once per asked line. StartNewAbf fills in the answer strings when no
' translation is asked, adds the record to mAbfs and adds to the caller's exam counters. The
' remaining handlers revalidate the pair counts, route closing through the cancel button, and map
' a learn mode to its time text boxes.
Option Strict Off
Option Explicit On
Partial Friend Class frmUnit
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One character is appended per line tag, in text order. The codes are "3" (counted as
    ''' examined by StartNewAbf), "0", "2", "1" (used only when limiting word lines) and "f", a
    ''' placeholder for form lines that is resolved right after each scan. rintNLim and
    ''' rintExamVoc/rintExamSent are outputs. The exam counters are only added to, so the caller
    ''' must reset them.
    ''' </summary>
    Private Sub StartCMakeMatrix(ByVal vSelection As clsSelection, ByVal vintISelItem As Integer, ByVal veintDirec As clsAbf.menuDirec, ByVal veintBlock As clsAbf.menuBlock, ByVal vintLimitWrd As Integer, ByVal vintLimitPhr As Integer, ByVal vintLim() As Integer, ByRef rintNLim As Integer, ByVal vblnTranslationAsked As Boolean, ByRef rintExamVoc As Integer, ByRef rintExamSent As Integer, ByVal vblnUseTutSysGroup As Boolean)
        Dim mdatrowVoc As DataRow
        Dim strViewMx As String
        Dim strQVM As String
        Dim strQSM As String
        Dim strAVM As String
        Dim strASM As String
        Dim strQS As String
        Dim strAS As String
        Dim intBi As Integer
        Dim intNi As Integer
        Dim i As Integer
        Dim j As Integer
        Dim intFi As Integer
        Dim intFj As Integer
        Dim intLi As Integer
        Dim intLj As Integer
        Dim intEnti As Integer
        Dim intEntj As Integer
        Dim intPhri As Integer
        Dim intPhrj As Integer
        Dim strSubFV As String
        Dim strSubAV As String
        Dim strSubFS As String
        Dim strSubAS As String
        Dim strLineS As String
        Dim strZSS As String
        Dim strNAV As String
        Dim strNAS As String
        Dim strFind As String
        Dim v As String
        Dim strReplace As String
        Dim strTmp As String
        Dim strLV As String
        Dim strLH As String
        Dim blnTmp As Boolean
        Dim strDirec As String

        '- Vokabeln zuordnen, Matrix erzeugen
        mdatrowVoc = mVF.mdtabVoc.Rows.Find(vSelection.mItem(vintISelItem).mintVocID)
        If veintDirec = clsAbf.menuDirec.Lang1ToLang2 Then
            strNAV = mVF.VEntry1(mdatrowVoc)
            strNAS = mVF.VEntry2(mdatrowVoc)
        Else
            strNAV = mVF.VEntry2(mdatrowVoc)
            strNAS = mVF.VEntry1(mdatrowVoc)
        End If

        '/ Setzen der Variablen, die zur Steuerung der Matrix benötigt werden
        '-Vokabeln
        intEnti = InStr(strNAV, "[ent]")
        If intEnti > 0 Then
            strNAV = Mid(strNAV, intEnti)
        Else
            strNAV = ""
        End If
        intEnti = InStr(strNAS, "[ent]")
        If intEnti > 0 Then
            strNAS = Mid(strNAS, intEnti)
        Else
            strNAS = ""
        End If
        intPhri = InStr(strNAV, "[phr]")
        ' With no "[phr]", the phrase start is set one past the end. The word scan then covers the
        ' whole text, and the phrase scan, which starts one further on, finds nothing.
        If intPhri = 0 Then intPhri = Len(strNAV) + 1
        intPhrj = InStr(strNAS, "[phr]")
        If intPhrj = 0 Then intPhrj = Len(strNAS) + 1

        '- Matrix erzeugen
        '- Wörter Frage
        strSubAV = ""
        intBi = 0
        ' Each pass finds the next "[lin" before the phrase start. Tags with other suffixes keep
        ' the loop going but add no character, so positions in the matrix count only "[lin]" and
        ' "[lin.f]" lines.
        Do
            blnTmp = False
            intBi = InStr(intBi + 1, strNAV, "[lin")
            If intBi > 0 And intBi < intPhri Then
                blnTmp = True
                If StrContainsAt(strNAV, intBi, "[lin]") Or StrContainsAt(strNAV, intBi, "[lin.f]") Then

                    ' When words are trained with translation content, plain lines are always
                    ' asked and form lines become the "f" placeholder if forms are shown, else
                    ' "0". With other content, form lines are asked, and a plain line is asked
                    ' only if it contains a gap.
                    If veintBlock = clsAbf.menuBlock.Wrd Then
                        If meintCurCont = clsAbf.menuCont.Translation Then
                            If StrContainsAt(strNAV, intBi, "[lin.f]") Then
                                strSubAV = strSubAV & IIfStr(BlnOfChk(chkShowForms(0)), "f", "0") 'bei Wörtern ist alles zu sehen. Bei Phrasen hängt das von den Optionen ab.
                            Else
                                strSubAV = strSubAV & "3"
                            End If
                        Else
                            If StrContainsAt(strNAV, intBi, "[lin.f]") Then
                                strSubAV = strSubAV & "3"
                            Else
                                ' A "[gap]" counts only if it lies before the next "[lin" tag or
                                ' the phrase start. Example: "[lin]a [gap][lin]b" gives "3" for
                                ' the first line, and "2" or "0" for the second, depending on
                                ' chkShowForms(0).
                                intLi = InStr(intBi + 4, strNAV, "[lin")
                                If intLi = 0 Or intLi > intPhri Then intLi = intPhri
                                intLj = InStr(intBi, strNAV, "[gap]")
                                If intLj > 0 And intLj < intLi Then
                                    strSubAV = strSubAV & "3"
                                Else
                                    strSubAV = strSubAV & IIfStr(BlnOfChk(chkShowForms(0)), "2", "0")
                                End If
                            End If
                        End If
                    ElseIf Not BlnOfChk(chkShowOtherBlock(1)) Then
                        strSubAV = strSubAV & "0"
                    ElseIf BlnOfChk(chkShowOtherBlockF(1)) Then
                        strSubAV = strSubAV & "2"
                    Else
                        strSubAV = strSubAV & IIfStr(StrContainsAt(strNAV, intBi, "[lin.f]"), "0", "2")
                    End If
                End If
            End If
        Loop Until Not blnTmp
        ' Form placeholders become "2" when some word line is already asked, else "3". Example:
        ' "3f" becomes "32", and "f" alone becomes "3".
        strLV = IIfStr(InStr(strSubAV, "3") > 0, "2", "3") '  Hierdurch wird bewirkt, dass Wörter, die in der Frage abgefragt werden, in der Antwort nicht mehr abgefragt werden.
        intBi = 0
        Do
            intBi = InStr(intBi + 1, strSubAV, "f")
            If intBi > 0 Then Mid(strSubAV, intBi, 1) = strLV
        Loop Until intBi = 0
        '- Wörter Antwort
        If vblnTranslationAsked Then
            strSubAS = ""
            intBi = 0
            Do
                blnTmp = False
                intBi = InStr(intBi + 1, strNAS, "[lin")
                If intBi > 0 And intBi < intPhrj Then
                    blnTmp = True
                    If StrContainsAt(strNAS, intBi, "[lin]") Or StrContainsAt(strNAS, intBi, "[lin.f]") Then
                        If veintBlock = clsAbf.menuBlock.Wrd Then
                            If StrContainsAt(strNAS, intBi, "[lin.f]") Then
                                strSubAS = strSubAS & IIfStr(BlnOfChk(chkShowForms(0)), "f", "0") ' bei Words ist alles zusehen und bei Phrasen hängt es von den Optionen ab.
                            Else
                                strSubAS = strSubAS & "3"
                            End If
                        ElseIf Not BlnOfChk(chkShowOtherBlock(1)) Then
                            strSubAS = strSubAS & "0"
                        ElseIf BlnOfChk(chkShowOtherBlockF(1)) Then
                            strSubAS = strSubAS & "2"
                        Else
                            strSubAS = strSubAS & IIfStr(StrContainsAt(strNAS, intBi, "[lin.f]"), "0", "2")
                        End If
                    End If
                End If
            Loop Until Not blnTmp
            ' The answer placeholders become "2" only when both the question and the answer
            ' contain a "3". Otherwise they become "3".
            strLV = IIfStr(strLV = "2" And InStr(strSubAS, "3") > 0, "2", "3")  ' Hierdurch wird bewirkt, dass Wörter, die in der Frage abgefragt werden, in der Antwort nicht mehr Abgefragt werden
            intBi = 0
            Do
                intBi = InStr(intBi + 1, strSubAS, "f")
                If intBi > 0 Then Mid(strSubAS, intBi, 1) = strLV
            Loop Until intBi = 0
        Else
            ' Without a translation the answer matrix is only a copy here. StartNewAbf rebuilds it
            ' from the question matrix before storing it.
            strSubAS = strSubAV
        End If

        '- Phrasen Frage
        strSubFV = ""
        ' The phrase scan starts just after the "[" of "[phr]" and runs to the end of the text. It
        ' uses index 1 of chkShowForms and index 0 of the other-block boxes.
        intBi = intPhri
        Do
            blnTmp = False
            intBi = InStr(intBi + 1, strNAV, "[lin")
            If intBi > 0 Then
                blnTmp = True
                If StrContainsAt(strNAV, intBi, "[lin]") Or StrContainsAt(strNAV, intBi, "[lin.f]") Then
                    If veintBlock = clsAbf.menuBlock.Phr Then
                        If meintCurCont = clsAbf.menuCont.Translation Then
                            If StrContainsAt(strNAV, intBi, "[lin.f]") Then
                                strSubFV = strSubFV & IIfStr(BlnOfChk(chkShowForms(1)), "f", "0")
                            Else
                                strSubFV = strSubFV & "3"
                            End If
                        Else
                            If StrContainsAt(strNAV, intBi, "[lin.f]") Then
                                strSubFV = strSubFV & "3"
                            Else
                                ' For phrases, the gap search is bounded by the next "[lin" tag
                                ' or, for the last line, by the end of the text.
                                intLi = InStr(intBi + 4, strNAV, "[lin")
                                If intLi = 0 Then intLi = Len(strNAV) + 1
                                intLj = InStr(intBi, strNAV, "[gap]")
                                If intLj <> 0 And intLj < intLi Then
                                    strSubFV = strSubFV & "3"
                                Else
                                    strSubFV = strSubFV & IIfStr(BlnOfChk(chkShowForms(1)), "2", "0")
                                End If
                            End If
                        End If
                    ElseIf Not BlnOfChk(chkShowOtherBlock(0)) Then
                        strSubFV = strSubFV & "0"
                    ElseIf BlnOfChk(chkShowOtherBlockF(0)) Then
                        strSubFV = strSubFV & "2"
                    Else
                        strSubFV = strSubFV & IIfStr(StrContainsAt(strNAV, intBi, "[lin.f]"), "0", "2")
                    End If
                End If
            End If
        Loop Until Not blnTmp
        ' This is recomputed from the phrase question alone and does not depend on the word result
        ' in strLV.
        strLV = IIfStr(InStr(strSubFV, "3") > 0, "2", "3")
        intBi = 0
        Do
            intBi = InStr(intBi + 1, strSubFV, "f")
            If intBi > 0 Then Mid(strSubFV, intBi, 1) = strLV
        Loop Until intBi = 0

        '- Phrasen Antwort
        If vblnTranslationAsked Then
            strSubFS = ""
            intBi = intPhrj
            Do
                blnTmp = False
                intBi = InStr(intBi + 1, strNAS, "[lin")
                If intBi > 0 Then
                    blnTmp = True
                    If StrContainsAt(strNAS, intBi, "[lin]") Or StrContainsAt(strNAS, intBi, "[lin.f]") Then
                        If veintBlock = clsAbf.menuBlock.Phr Then
                            If StrContainsAt(strNAS, intBi, "[lin.f]") Then
                                strSubFS = strSubFS & IIfStr(BlnOfChk(chkShowForms(1)), "f", "0")
                            Else
                                strSubFS = strSubFS & "3"
                            End If
                        ElseIf Not BlnOfChk(chkShowOtherBlock(0)) Then
                            strSubFS = strSubFS & "0"
                        ElseIf BlnOfChk(chkShowOtherBlockF(0)) Then
                            strSubFS = strSubFS & "2"
                        Else
                            strSubFS = strSubFS & IIfStr(StrContainsAt(strNAS, intBi, "[lin.f]"), "0", "2")
                        End If
                    End If
                End If
            Loop Until Not blnTmp
            ' As for words, answer placeholders become "2" only if both phrase matrices contain a
            ' "3".
            strLV = IIfStr(strLV = "2" And InStr(strSubFS, "3") > 0, "2", "3")
            intBi = 0
            Do
                intBi = InStr(intBi + 1, strSubFS, "f")
                If intBi > 0 Then Mid(strSubFS, intBi, 1) = strLV
            Loop Until intBi = 0
        Else
            strSubFS = strSubFV
        End If

        ' Word limiting: the 1-based positions of every "3" are collected in vintLim(1..rintNLim).
        ' Positions past vintLimitWrd are then downgraded to "2" or "1", depending on
        ' chkShowRest(0).
        If veintBlock = clsAbf.menuBlock.Wrd And Not vblnTranslationAsked And BlnOfChk(chkLimitUse(0)) Then
            If UBound(vintLim) < Len(strSubAV) Then ReDim vintLim(Len(strSubAV))
            rintNLim = 0
            If Len(strSubAV) > 0 Then
                For intBi = 1 To Len(strSubAV)
                    If StrContainsAt(strSubAV, intBi, "3") Then
                        rintNLim = rintNLim + 1
                        vintLim(rintNLim) = intBi
                    End If
                Next
            End If
            ' Unless chkLimitFirst(0) is set, each slot is swapped with a slot picked by RndInt,
            ' so the lines kept as asked are a random subset instead of the first ones.
            If rintNLim > 1 And Not BlnOfChk(chkLimitFirst(0)) Then 'This 'Vocabulary Selection Randomized 
                For intBi = 1 To rintNLim
                    intNi = RndInt(1, rintNLim)
                    SwapInt(vintLim(intBi), vintLim(intNi))
                Next
            End If
            ' Example without shuffling: "3323" with a limit of 2 gives vintLim = 1, 2, 4.
            ' Position 4 is rewritten, which yields "3322" or "3321".
            If rintNLim > vintLimitWrd Then
                strZSS = IIfStr(BlnOfChk(chkShowRest(0)), "2", "1")
                For intBi = vintLimitWrd + 1 To rintNLim
                    Mid(strSubAV, vintLim(intBi), 1) = strZSS
                Next
            End If
        End If


        ' Both branches of the IIfStr yield "0", so rest phrase lines become "2" when
        ' chkShowRest(1) is set and "0" otherwise.
        If BlnOfChk(chkShowRest(1)) Then
            strZSS = "2"
        Else
            strZSS = IIfStr(meintCurCont = clsAbf.menuCont.Translation, "0", "0")
        End If
        '- Ausgedehnte Meldung phrasen (zum austesten ob die Lernboxen gefüllt werden sollen)
        If veintBlock = clsAbf.menuBlock.Phr And vblnTranslationAsked Then
            intLj = MaxInt(Len(strSubFV), Len(strSubFS))
            For intBi = 1 To intLj
                If intBi > Len(strSubFV) Then If StrContainsAt(strSubFS, intBi, "3") Then Mid(strSubFS, intBi, 1) = strZSS
                If intBi > Len(strSubFS) Then If StrContainsAt(strSubFV, intBi, "3") Then Mid(strSubFV, intBi, 1) = strZSS
                If intBi <= Len(strSubFV) And intBi <= Len(strSubFS) Then If StrContainsAt(strSubFV, intBi, "3") And StrContainsAt(strSubFS, intBi, "0") Then Mid(strSubFS, intBi, 1) = "2"
            Next
        End If
        ' Phrase limiting works like word limiting, but one shuffle is applied to both phrase
        ' matrices. After the alignment above, every remaining "3" of strSubFV lies within
        ' strSubFS, so the same position can be written there.
        If veintBlock = clsAbf.menuBlock.Phr And BlnOfChk(chkLimitUse(1)) Then
            If UBound(vintLim) < Len(strSubFV) Then ReDim vintLim(Len(strSubFV))
            rintNLim = 0
            If Len(strSubFV) > 0 Then
                For intBi = 1 To Len(strSubFV)
                    If StrContainsAt(strSubFV, intBi, "3") Then
                        rintNLim = rintNLim + 1
                        vintLim(rintNLim) = intBi
                    End If
                Next
            End If
            If rintNLim > 1 And Not BlnOfChk(chkLimitFirst(1)) Then
                For intBi = 1 To rintNLim 'aus Symetrie Gründen nur einmal berechnen aber auf zwei Matrixen anwenden
                    intNi = RndInt(1, rintNLim)
                    SwapInt(vintLim(intBi), vintLim(intNi))
                Next
            End If
            If rintNLim > vintLimitPhr Then
                For intBi = vintLimitPhr + 1 To rintNLim 'Ergebnis der Randomisierung beschneiden
                    Mid(strSubFV, vintLim(intBi), 1) = strZSS
                    If vblnTranslationAsked Then Mid(strSubFS, vintLim(intBi), 1) = strZSS
                Next
            End If
        End If

        '/ Matrizen erzeugen
        If veintBlock = clsAbf.menuBlock.Wrd Then
            ' A record is created only if some word line is asked. A translation query, or an
            ' unchecked chkAskSeply(0), gives one record for all asked lines together.
            If InStr(strSubAV, "3") > 0 Then
                If vblnTranslationAsked Or Not BlnOfChk(chkAskSeply(0)) Then
                    StartNewAbf(strSubAV, strSubFV, strSubAS, strSubFS, strNAV, strNAS, vSelection, vintISelItem, vblnTranslationAsked, veintDirec, meintCurCont, veintBlock, rintExamVoc, rintExamSent, vblnUseTutSysGroup)
                Else
                    ' Asking separately: strTmp keeps the original asked positions. All of them
                    ' are downgraded in strSubAV, and v keeps that baseline.
                    strTmp = strSubAV

                    strZSS = IIfStr(BlnOfChk(chkShowRest(0)), "2", "1")
                    intBi = 0
                    Do
                        intBi = InStr(intBi + 1, strSubAV, "3")
                        If intBi > 0 Then Mid(strSubAV, intBi, 1) = strZSS
                    Loop Until intBi = 0
                    ' Each pass restores the baseline and re-marks exactly one original "3".
                    ' Example with chkShowRest(0) unchecked: "303" gives the baseline "101" and
                    ' records "301" and "103".
                    v = strSubAV

                    intBi = 0
                    Do
                        strSubAV = v
                        intBi = InStr(intBi + 1, strTmp, "3")
                        If intBi > 0 Then
                            Mid(strSubAV, intBi, 1) = "3"
                            StartNewAbf(strSubAV, strSubFV, strSubAS, strSubFS, strNAV, strNAS, vSelection, vintISelItem, vblnTranslationAsked, veintDirec, meintCurCont, veintBlock, rintExamVoc, rintExamSent, vblnUseTutSysGroup)
                        End If
                    Loop Until intBi = 0
                End If
            End If
        ElseIf veintBlock = clsAbf.menuBlock.Phr Then
            ' Phrases are split per asked line whenever chkAskSeply(1) is set, even when a
            ' translation is asked, unlike words.
            If InStr(strSubFV, "3") > 0 Then
                If Not BlnOfChk(chkAskSeply(1)) Then
                    StartNewAbf(strSubAV, strSubFV, strSubAS, strSubFS, strNAV, strNAS, vSelection, vintISelItem, vblnTranslationAsked, veintDirec, meintCurCont, veintBlock, rintExamVoc, rintExamSent, vblnUseTutSysGroup)
                Else
                    ' strTmp and strLH keep the original question and answer phrase matrices,
                    ' because both are rewritten below.
                    strTmp = strSubFV
                    strLH = strSubFS
                    If BlnOfChk(chkShowRest(1)) Then
                        strZSS = "2"
                    Else
                        strZSS = IIfStr(meintCurCont = clsAbf.menuCont.Translation, "0", "0")
                    End If
                    intBi = 0
                    Do
                        intBi = InStr(intBi + 1, strSubFV, "3")
                        If intBi > 0 Then Mid(strSubFV, intBi, 1) = strZSS
                    Loop Until intBi = 0
                    v = strSubFV

                    ' Answer "3"s are downgraded only for translation queries. Otherwise the
                    ' answer matrix is passed on unchanged and rebuilt by StartNewAbf.
                    If vblnTranslationAsked Then
                        intBi = 0
                        Do
                            intBi = InStr(intBi + 1, strSubFS, "3")
                            If intBi > 0 Then Mid(strSubFS, intBi, 1) = strZSS
                        Loop Until intBi = 0
                        strLV = strSubFS
                    Else
                        strLV = strSubFS
                    End If

                    ' Each pass restores both baselines and asks a single phrase line. The answer
                    ' line is asked too only where the original answer matrix had a "3" at that
                    ' position.
                    intBi = 0
                    Do
                        strSubFV = v
                        strSubFS = strLV
                        intBi = InStr(intBi + 1, strTmp, "3")
                        If intBi > 0 Then
                            Mid(strSubFV, intBi, 1) = "3"
                            If vblnTranslationAsked Then If StrContainsAt(strLH, intBi, "3") Then Mid(strSubFS, intBi, 1) = "3"
                            StartNewAbf(strSubAV, strSubFV, strSubAS, strSubFS, strNAV, strNAS, vSelection, vintISelItem, vblnTranslationAsked, veintDirec, meintCurCont, veintBlock, rintExamVoc, rintExamSent, vblnUseTutSysGroup)
                        End If
                    Loop Until intBi = 0

                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' rstrAVM and rstrASM are ByRef, so the answer matrices built here replace the caller's
    ''' strSubAS/strSubFS. In a split loop, that is why the caller passes its own variables on every
    ''' call.
    ''' </summary>
    Private Sub StartNewAbf(ByVal vstrQVM As String, ByVal vstrQSM As String, ByRef rstrAVM As String, ByRef rstrASM As String, ByVal vstrX As String, ByVal vstrY As String, ByVal vSelection As clsSelection, ByVal vintISelItem As Integer, ByVal vblnTranslationAsked As Boolean, ByVal veintDirec As clsAbf.menuDirec, ByVal veintCont As clsAbf.menuCont, ByVal veintBlock As clsAbf.menuBlock, ByRef rintExamVoc As Integer, ByRef rintExamSent As Integer, ByVal vblnUseTutSysGroup As Boolean)
        Dim intHji As Integer
        Dim mAbf As clsAbf
        Dim tutresult As clsTutResult
        Dim TutBox As Integer

        Dim i As Integer

        '- Antwortmatrix anlegen
        If Not vblnTranslationAsked Then
            rstrAVM = New String("2"c, Len(vstrQVM))
            intHji = 0
            Do
                intHji = InStr(intHji + 1, vstrQVM, "0")
                If intHji > 0 Then Mid(rstrAVM, intHji, 1) = "0"
            Loop Until intHji = 0

            rstrASM = New String("2"c, Len(vstrQSM))
            intHji = 0
            Do
                intHji = InStr(intHji + 1, vstrQSM, "0")
                If intHji > 0 Then Mid(rstrASM, intHji, 1) = "0"
            Loop Until intHji = 0
        End If

        '- Hier wird ein neuer Datensatz angelegt
        mAbf = mAbfs.AddNew
        With mAbf
            '/ Allgemeines
            .mintVocID = vSelection.mItem(vintISelItem).mintVocID
            .mintHash = vSelection.mItem(vintISelItem).mintHash
            ' System 1 is the default. It is replaced below only when the tutorial system group is
            ' used.
            .mintISys = 1
            .mintISum = vintISelItem
            .meintDirec = veintDirec
            .meintCont = veintCont
            .meintBlock = veintBlock
            '/ Fragematrixen
            .mstrQVocMx = vstrQVM
            .mstrQSentMx = vstrQSM
            '/ Antworttexte
            .mstrAVocMx = rstrAVM
            .mstrASentMx = rstrASM
            '/ Hilfswerte
            .mintSuperLenQ = 0
            .mintSuperLenA = 0

        End With

        ' This runs after the With block, so for Speak training it overrides the content passed in
        ' veintCont.
        If mUnitOpt.meintTrainType = genuTT.Speak Then mAbf.meintCont = clsAbf.menuCont.Translation

        ' The box comes from the tutorial result for this VocID. With no result, UnexpectedCase is
        ' reported and the default system 1 stays. A supply box is mapped to box 1, and values
        ' outside 1..mintNBox are reported through UnexpectedCase.
        If vblnUseTutSysGroup Then
            '/ Wählen des Systems, in den die Karte gehören sollte.
            tutresult = mAct.mTutResults.ItemOfVocID(mAbf.mintVocID, False)
            If tutresult Is Nothing Then
                UnexpectedCase("")
            Else
                TutBox = tutresult.TutBox
                If TutBox = clsTutResult.TutBoxSupply Then TutBox = 1
                If TutBox < 1 Or TutBox > mAct.mTutorial.TutSys.mintNBox Then UnexpectedCase("")

                mAbf.mintISys = TutBox
            End If
        End If

        ' Each "3" in the question matrices adds one to the caller's counters. When lines are
        ' split into several records, each record adds its own asked line.
        intHji = 0
        Do
            intHji = InStr(intHji + 1, vstrQVM, "3")
            If intHji > 0 Then rintExamVoc = rintExamVoc + 1
        Loop Until intHji = 0
        intHji = 0
        Do
            intHji = InStr(intHji + 1, vstrQSM, "3")
            If intHji > 0 Then rintExamSent = rintExamSent + 1
        Loop Until intHji = 0

        'hier wird für super training ermittelt, wie viele Wörter die quest parts maximal enthalten so können kongruente Matrizen erzeugt werden.
        If mUnitOpt.meintTrainType = genuTT.Super Then
            '- super learning
            mAbf.mintSuperLenQ = SuperLenCount(vstrX, mAbf.mstrQVocMx, mAbf.mstrQSentMx)
            ' The question count uses the question text with the question matrices, and this one
            ' pairs the answer text with the answer matrices. Both stay 0 for other training
            ' types.
            mAbf.mintSuperLenA = SuperLenCount(vstrY, mAbf.mstrAVocMx, mAbf.mstrASentMx)
        End If
    End Sub

    ''' <summary>
    ''' Paints the graph with the learning system currently picked in cboLearnSys.
    ''' </summary>
    Private Sub picBox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBox.Paint
        Dim objLearnSys As clsSys

        objLearnSys = gLearnSystems.CboSelectedSys(cboLearnSys, True, False)
        mGraphState.Paint(e.Graphics, mGraphData, gGraphStyleLearn, objLearnSys, True, False)
    End Sub

    ''' <summary>
    ''' Nothing happens until the form is initialized. Afterwards the pair count bounds the two
    ''' wrong-count text boxes, which are revalidated against the new limit before the options are
    ''' read back and the controls refreshed.
    ''' </summary>
    Private Sub nudConPairs_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudConPairs.Validating
        If Not mblnInitializeDone Then Exit Sub

        mNudConPairs.Validating(sender, e)
        ' Example: with 6 pairs, each wrong-count box allows at most 14.
        mTxtConWrongL.msngMaxValue = 20 - mNudConPairs.ToSho()
        mTxtConWrongL.Validating(txtConWrongL, e)
        mTxtConWrongR.msngMaxValue = 20 - mNudConPairs.ToSho()
        mTxtConWrongR.Validating(txtConWrongR, e)

        OptionsGet(False)
        ShowControls()
    End Sub

    ''' <summary>
    ''' This forwards to the Validating handler with a fresh CancelEventArgs, so any cancel it sets
    ''' is discarded.
    ''' </summary>
    Private Sub nudConPairs_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudConPairs.ValueChanged
        If Not mblnInitializeDone Then Exit Sub

        nudConPairs_Validating(sender, New System.ComponentModel.CancelEventArgs())
    End Sub

    ''' <summary>
    ''' Like the pair-count handler, but only the view-pair value is validated and the options are
    ''' read back.
    ''' </summary>
    Private Sub nudViewPairs_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles nudViewPairs.Validating
        If Not mblnInitializeDone Then Exit Sub

        mNudViewPairs.Validating(sender, e)
        OptionsGet(False)
    End Sub

    Private Sub nudViewPairs_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudViewPairs.ValueChanged
        If Not mblnInitializeDone Then Exit Sub

        nudViewPairs_Validating(sender, New System.ComponentModel.CancelEventArgs())
    End Sub

    ''' <summary>
    ''' A close started by the user goes through the cancel button's path. The event itself is
    ''' cancelled, and CloseForm does the closing.
    ''' </summary>
    Private Sub frmUnit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' mblnCancel is set before validation, so code run by ValidateControls or CloseForm can see
    ''' that the form is being cancelled.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        mblnCancel = True
        ValidateControls(Me)
        MousePointerHourglass()
        CloseForm()
    End Sub

    ''' <summary>
    ''' Setting Cancel stops Windows Forms from entering its default help-cursor mode after the hint
    ''' is shown.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Returns the total-time box for the given learn mode, or Nothing for any mode other than
    ''' Learn, Exam or Traz.
    ''' </summary>
    Friend Function txtTimeAll(ByVal veintLearnMode As genuLearnMode) As TextBox
        Select Case veintLearnMode
            Case genuLearnMode.Learn : Return txtTimeAllLearn
            Case genuLearnMode.Exam : Return txtTimeAllExam
            Case genuLearnMode.Traz : Return txtTimeAllTraz
            Case Else : Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Like txtTimeAll, but for the per-vocabulary time boxes.
    ''' </summary>
    Friend Function txtTimeVoc(ByVal veintLearnMode As genuLearnMode) As TextBox
        Select Case veintLearnMode
            Case genuLearnMode.Learn : Return txtTimeVocLearn
            Case genuLearnMode.Exam : Return txtTimeVocExam
            Case genuLearnMode.Traz : Return txtTimeVocTraz
            Case Else : Return Nothing
        End Select
    End Function
End Class
