' Dictionary window logic for looking up entries, showing them as rich text and turning the user's
' text selections into searches. SearchDictTreatEntry compares one entry from a raw read buffer
' with the search term and, on a miss, narrows the caller's FMin/FMax file range from an ordering
' that ignores punctuation, ligatures and accents. The RTFFormat* methods fill the two result
' panes for XML/EDict, SGML/LFG and VF data, and keep the last shown text and data type in form
' fields. cmdOptions_Click reads those fields back to redraw the entry after the options dialog.
' The mouse and key handlers share the flags mblnRtfTextDblClick, mblnLastEntryWasRtf and
' mblnLastFocusWasRtf, which decide where a double-clicked word goes and which field a search
' reads.
Imports System.IO
Imports System.Text
Imports Vokabeltrainer.clsDicts

Partial Friend Class frmDict
	Inherits System.Windows.Forms.Form
	
    ''' <summary>
    ''' Checks one entry spanning vintIPos up to vintJPos (the start of its closing tag) in
    ''' vstrReadBuf. An exact or punctuation-blind match sets rblnFound and rblnExitDo. Otherwise
    ''' the first lemma decides the direction: lemma before the search term moves rlngFMin past the
    ''' entry, anything else sets rlngFMax to vlngFMid. Later lemmas in the same entry, and every
    ''' lemma on the last attempt, are only tested for equality. When not case sensitive,
    ''' vstrLSearch must already be lower case, because only the lemma is lowercased here.
    ''' </summary>
    Private Shared Sub SearchDictTreatEntry(ByVal vintIPos As Integer, ByVal vintJPos As Integer, ByVal vlngFMid As Long, _
            ByRef rlngFMin As Long, ByRef rlngFMax As Long, ByRef rblnFound As Boolean, ByVal vstrReadBuf As String, _
            ByRef rstrLemma As String, ByRef rstrBestLemma As String, ByRef rlngBestLemmaPos As Long, ByRef rstrBestLemmaText As String, _
            ByVal vstrLSearch As String, ByVal vblnLastAttempt As Boolean, ByVal vlngReadBufPos As Long, _
            ByRef rblnExitDo As Boolean, _
            ByRef rstrTagEntry1 As String, _
            ByRef rstrTagEntry2 As String, _
            ByVal vstrTagLemma1X As String, _
            ByVal vstrTagLemma2X As String, _
            ByVal veintDDT As clsDicts.menuDataType, _
            ByVal vblnCaseSensitive As Boolean, _
            ByVal vstrDictFile As String)
        Dim lintI As Integer
        Dim lintJ As Integer
        Dim lintK As Integer
        Dim lintIPos As Integer
        Dim lintJPos As Integer
        Dim lsngX As Short
        Dim lsngY As Short
        Dim lsngInByte As Short
        Dim lstrBuf() As String
        Dim lstrChar(1) As String
        Dim lstrCharNormal(1) As String
        ' Two parallel tables: the accented letter at position n of the source string maps to the
        ' plain letter at position n of the destination string. For example "é" is 9th in the
        ' source and maps to "e", and "ñ" is 16th and maps to "n".
        Const mcstrNordischDstSpecialChars As String = "aaaaaaceeeeiiiinoooooouuuuyy"
        Const mcstrNordischSrcSpecialChars As String = "àáâãäåçèéêëìíîïñòóôõöøùúûüýÿ"

        ReDim lstrBuf(1)

        ' The loop below is left by Exit Sub after a single pass unless a GoTo NextLemma2 sends it
        ' round again with a new lintIPos.
        lintIPos = InStr(vintIPos, vstrReadBuf, vstrTagLemma1X)
        lintK = 0
        Do
            ' lintK counts the lemmas visited in this entry; only the first one (lintK = 1) takes
            ' part in the ordering decision.
            lintK = lintK + 1
            ' A lemma is taken only when its opening tag, the tag's closing ">" and the end tag
            ' all lie before vintJPos. Otherwise rstrLemma keeps whatever value it already had.
            If lintIPos > 0 And lintIPos < vintJPos Then
                lintIPos = InStr(lintIPos, vstrReadBuf, ">")
                If lintIPos > 0 And lintIPos < vintJPos Then
                    lintIPos = lintIPos + 1
                    lintJPos = InStr(lintIPos, vstrReadBuf, vstrTagLemma2X)
                    If lintJPos > 0 And lintJPos < vintJPos Then
                        Select Case veintDDT
                            Case clsDicts.menuDataType.SGML
                                rstrLemma = clsDictEntrySGML.ExtractLemmaFromSGML(Mid(vstrReadBuf, lintIPos, lintJPos - lintIPos))
                            Case Else
                                rstrLemma = clsDictEntrySGML.ExtractLemmaFromLFG(Mid(vstrReadBuf, lintIPos, lintJPos - lintIPos))
                        End Select
                    End If
                End If
            End If

            ' Outside the last attempt, remember this entry as the best candidate. Its position is
            ' made absolute by adding the buffer's file offset to the 1-based string index. Its
            ' text runs from the entry start through the end of the closing entry tag.
            If Not vblnLastAttempt And rstrLemma <> "" Then
                rstrBestLemma = rstrLemma
                rlngBestLemmaPos = vlngReadBufPos + vintIPos - 1
                rstrBestLemmaText = Mid(vstrReadBuf, vintIPos, vintJPos - vintIPos + Len(rstrTagEntry2))
            End If

            ' The first test is a plain equality of the search term against the lemma, lowercased
            ' unless the search is case sensitive.
            If rstrLemma <> "" Then
                lstrBuf(0) = vstrLSearch
                lstrBuf(1) = IIfStr(vblnCaseSensitive, rstrLemma, LCase(rstrLemma))
                If lstrBuf(1) = lstrBuf(0) Then
                    rblnFound = True
                    rblnExitDo = True
                    Exit Sub
                Else
                    ' For any lemma after the first, or on the last attempt, look for another
                    ' lemma tag later in the same entry and loop to test it. If there is none, the
                    ' last attempt advances rlngFMin past this entry's closing tag, and a normal
                    ' attempt returns with the range unchanged.
                    If lintK > 1 Or vblnLastAttempt Then
                        lintIPos = InStr(lintJPos, vstrReadBuf, vstrTagLemma1X)
                        If lintIPos > 0 And lintIPos < vintJPos Then
                            GoTo NextLemma2
                        Else
                            If Not vblnLastAttempt Then Exit Sub

                            rlngFMin = rlngFMin + (vintJPos + Len(rstrTagEntry2) - 1)
                            Exit Sub
                        End If
                    Else
                        ' -1 means "not decided yet". lsngX ends as 0 when the search term
                        ' (lstrBuf(0)) sorts after the lemma (lstrBuf(1)), and as 1 when it sorts
                        ' before. lsngY holds the first difference that comes from accents alone,
                        ' used only as a tie-breaker.
                        lsngX = -1
                        lsngY = -1
                        ' First normalisation, applied to both the search term and the lemma:
                        ' strip spaces, apostrophes and accent marks, hyphens, dots and several
                        ' symbols. For example "t-shirt" and "T.Shirt" (not case sensitive) both
                        ' become "tshirt" and count as a match.
                        For lsngInByte = 0 To 1
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), " ", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "´", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "’", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "`", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "'", "", False)
                            ' Spaces were already removed above, so in this one dictionary file a
                            ' hyphen survives as a single space between word parts. In every other
                            ' file the hyphen is dropped.
                            Select Case LCase(vstrDictFile)
                                Case "fachk-wi-en-de.lfg"
                                    'note: "katalysator, entry "Bar-Katalysatoren"
                                    lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "-", " ", False)
                                Case Else
                                    lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "-", "", False)
                            End Select
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), ".", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "&", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "~", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "°", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "¿", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "¡", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "·", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "_", "", False)
                            lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), ChrW(129), "", False)
                        Next lsngInByte
                        ' Equality after punctuation stripping is treated as a real hit, not just
                        ' as an ordering hint.
                        If lstrBuf(1) = lstrBuf(0) Then
                            rblnFound = True
                            rblnExitDo = True
                            Exit Sub
                        Else
                            ' Second normalisation expands ligatures and "ß". The upper-case
                            ' ligatures only need handling in case-sensitive mode, since otherwise
                            ' the lemma was lowercased. A match at this stage is not a hit; it is
                            ' only used for ordering.
                            For lsngInByte = 0 To 1
                                lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "ß", "ss", False)
                                lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "æ", "ae", False)
                                lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "œ", "oe", False)
                                If vblnCaseSensitive Then
                                    lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "Æ", "Ae", False)
                                    lstrBuf(lsngInByte) = SReplace(lstrBuf(lsngInByte), "Œ", "Oe", False)
                                End If
                            Next lsngInByte

                            ' Both forms became equal only through these expansions. The tie is
                            ' broken by whether the search term came through all normalisation
                            ' unchanged: if it did, it sorts before the lemma (lsngX = 1),
                            ' otherwise after it.
                            If lstrBuf(1) = lstrBuf(0) Then
                                ' zusammengesetztes Wort, z.B. "Beifahrer" und "Beifahrersitz"
                                lsngX = IIfSho(lstrBuf(0) = vstrLSearch, 1, 0)
                            Else
                                ' Compare character by character over the common length. Each
                                ' character is lowercased and stripped of its accent through the
                                ' tables, and the first base-letter difference decides lsngX.
                                ' Example: search "cafe" against lemma "cafard": the first three
                                ' characters are equal, then "e" > "a", so lsngX = 0 and the lower
                                ' bound moves past "cafard".
                                For lintI = 1 To MinInt(Len(lstrBuf(0)), Len(lstrBuf(1)))
                                    For lsngInByte = 0 To 1
                                        lstrChar(lsngInByte) = LCase(Mid(lstrBuf(lsngInByte), lintI, 1))
                                        lintJ = InStr(mcstrNordischSrcSpecialChars, lstrChar(lsngInByte))
                                        If lintJ > 0 Then
                                            lstrCharNormal(lsngInByte) = Mid(mcstrNordischDstSpecialChars, lintJ, 1)
                                        Else
                                            lstrCharNormal(lsngInByte) = lstrChar(lsngInByte)
                                        End If
                                    Next lsngInByte
                                    Select Case lstrCharNormal(0)
                                        Case Is < lstrCharNormal(1)
                                            ' vor-jetzt signifikanter Unterschied
                                            lsngX = 1
                                            Exit For
                                        Case Is > lstrCharNormal(1)
                                            ' vor-jetzt signifikanter Unterschied
                                            lsngX = 0
                                            Exit For
                                        Case Else
                                            ' For equal base letters, plain "n" always sorts
                                            ' before "ñ", and that difference decides at once
                                            ' rather than being kept as a tie-breaker.
                                            If lstrCharNormal(1) = "n" Then
                                                If lstrChar(0) = "n" And lstrChar(1) = "ñ" Then
                                                    ' vor-jetzt signifikanter Unterschied
                                                    lsngX = 1
                                                    Exit For
                                                ElseIf lstrChar(0) = "ñ" And lstrChar(1) = "n" Then
                                                    ' vor-jetzt signifikanter Unterschied
                                                    lsngX = 0
                                                    Exit For
                                                End If
                                            End If

                                            ' Only the first accent-only difference is kept. An
                                            ' accent on the search side only gives 0 (search after
                                            ' lemma), an accent on the lemma side only gives 1,
                                            ' and two different accents are ordered by the raw
                                            ' lowercased characters.
                                            If lsngY = -1 Then
                                                If Not lstrCharNormal(0) = lstrChar(0) And lstrCharNormal(1) = lstrChar(1) Then
                                                    lsngY = 0
                                                ElseIf Not lstrCharNormal(1) = lstrChar(1) And lstrCharNormal(0) = lstrChar(0) Then
                                                    lsngY = 1
                                                ElseIf lstrChar(0) <> lstrChar(1) Then
                                                    lsngY = IIfSho(lstrChar(0) > lstrChar(1), 0, 1) 'zuerst (a~à~á~â~ã), dann (A~À~Á~Â~Ã) - ACHTUNG: Ã, â, ã hängen von Microsoft Office ab!
                                                End If
                                            End If
                                    End Select
                                Next lintI

                                ' No base-letter difference within the common prefix, so the
                                ' shorter string sorts first. For example, search "schluss"
                                ' against lemma "schlussverkauf" gives lsngX = 1.
                                If lsngX = -1 Then
                                    '==> sort "schluss-verkauf" before "schluss-machen"
                                    Select Case Len(lstrBuf(0))
                                        Case Is > Len(lstrBuf(1))
                                            ' vor-jetzt signifikanter Unterschied
                                            lsngX = 0
                                        Case Is < Len(lstrBuf(1))
                                            ' vor-jetzt signifikanter Unterschied
                                            lsngX = 1
                                    End Select
                                End If
                                ' Same length and same base letters: use the accent tie-breaker.
                                ' If there was none, the buffers can differ only in letter case,
                                ' and a whole-string comparison decides.
                                If lsngX = -1 Then lsngX = lsngY
                                If lsngX = -1 Then lsngX = IIfSho(lstrBuf(0) > lstrBuf(1), 0, 1) 'zuerst (a~à~á~â~ã), dann (A~À~Á~Â~Ã) - ACHTUNG: Ã, â, ã hängen von Microsoft Office ab!
                            End If
                        End If
                    End If

                    ' lsngX = 0 moves the lower bound just past this entry's closing tag, using
                    ' vlngFMid as the buffer's file offset. It then clears the lemma and, if
                    ' another lemma tag follows anywhere in the buffer, loops to test it for
                    ' equality only.
                    Select Case lsngX
                        Case 0
                            rlngFMin = vlngFMid + vintJPos + Len(rstrTagEntry2) - 1
                            If rstrLemma <> "" Then
                                rstrLemma = ""
                                lintIPos = InStr(lintJPos, vstrReadBuf, vstrTagLemma1X)
                                If lintIPos > 0 Then
                                    GoTo NextLemma2
                                End If
                            End If
                        Case Else
                            rlngFMax = vlngFMid
                    End Select
                End If
            End If
            ' Reached with an empty lemma or after the range was adjusted; the caller sees
            ' rblnFound still unchanged.
            Exit Sub

NextLemma2:
        Loop
    End Sub

    Friend Sub TextSourceFontSet()
        ' Applies the source-text font to the current selection of the source box and switches
        ' bullets off there.
        rtfText(3).SelectionFont = mfntTextSource
        clsMonoProblem.RTF_SelectionBullet_set(rtfText(3), False)
    End Sub

    Friend Sub ShowEnteredVocID(ByVal vintVocID As Integer, ByVal vblnJustEntered As Boolean)
        Dim lstrEnterID As String
        ' An ID of 0 clears the label. Otherwise the label reports, in green, an entry just added
        ' or, in orange, an entry that already existed, with the ID formatted by CultStr.
        If vintVocID = 0 Then
            lblEnterID.Text = ""
        Else
            If vblnJustEntered Then
                lstrEnterID = Tx(Ty("-> Eintrag Nr. ~1 hinzugefügt§08076§"), New String() {CultStr(vintVocID, True)})
                lblEnterID.ForeColor = gColors(clsColors.menuType.StyTextDarkGreen)
            Else
                lstrEnterID = Tx(Ty("-> in Eintrag Nr. ~1 bereits vorhanden§08077§"), New String() {CultStr(vintVocID, True)})
                lblEnterID.ForeColor = gColors(clsColors.menuType.StyTextDarkOrange)
            End If

            lblEnterID.Text = lstrEnterID
        End If
    End Sub

    Friend Sub TextSourceInit()
        Dim lstrText As String

        lstrText = Ty("Hinweis: In dieses Textfeld können Sie einen fremdsprachigen oder deutschen Text einfügen, den Sie vorher z.B. aus einem Textdokument oder aus dem Internet in die Zwischenablage kopiert haben (Menü 'Bearbeiten / Kopieren').§08078§")
        lstrText = lstrText & " " & Ty("Anschließend können Sie per Doppelklick Wörter dieses Textes aus dem Wörterbuch heraussuchen, um unbekannte V+n{{keywords}} nachzuschlagen oder in Ihre V+datei zu übernehmen.§08079§")
        lstrText = lstrText & " " & Ty("Verwenden Sie die Option 'Mehrzeiliges Suchfeld einblenden', um das Feld ein- und auszublenden.§08080§")

        ' The box is emptied before the selection font and then the control font are set, so the
        ' hint text added afterwards takes the source font.
        rtfText(3).Text = ""
        TextSourceFontSet()
        rtfText(3).Font = mfntTextSource
        rtfText(3).Text = lstrText
    End Sub

    Friend Function CharIsSep(ByVal vstrIChar As String) As Boolean
        ' Code points below 48 (space and ASCII punctuation), except "-", count as separators, as
        ' do the listed ASCII symbols and "·". Digits and letters do not, so "," gives True while
        ' "-" and "5" give False.
        CharIsSep = False
        If AscW(vstrIChar) < 48 And Not vstrIChar = "-" Then
            CharIsSep = True
        ElseIf InStr(":;<=>?@[\]^_`{|}~·", vstrIChar) > 0 Then
            CharIsSep = True
        ElseIf AscO(vstrIChar) > 127 And AscO(vstrIChar) < 192 Then
            '¢Æœàáâæèéêíð×ŠÝÞß
            If mRtfSearch.mblnShowRtfSearch Then
                ' In the 128–191 range of AscO, characters count as separators only when the
                ' multi-line search is active and the folder's language info exists with char set
                ' 0. When the multi-line search is hidden, every character in that range is a
                ' separator.
                CharIsSep = If(mLangInfoOfFolder Is Nothing OrElse mLangInfoOfFolder.mshoCharSet <> 0, False, True)
            Else
                'irgendeine Fremdsprache
                CharIsSep = True
            End If
        End If
    End Function

    Friend Sub MoveSearchElements()
        Dim lngLeft As Integer

        ' When the multi-line search box is shown, the combo box starts 1 pixel to its right;
        ' otherwise the combo takes the box's left edge. In both cases it stretches to 3 pixels
        ' before the search button.
        lngLeft = IIfInt(mRtfSearch.mblnShowRtfSearch, rtfSearch.Right + Pix(1), rtfSearch.Left)
        SetBoundsXAndWidth(cboSearch, lngLeft, cmdSearch.Left - Pix(3) - lngLeft)
        rtfSearch.Visible = mRtfSearch.mblnShowRtfSearch
        If mRtfSearch.mblnShowRtfSearch And Not mLangInfoOfFolder Is Nothing Then
            lblSearch.Text = Tx(Ty("S&uchbegriff ~1 / ~2:§01115§"), New String() {cboFolder.Text, Ty("Deutsch{{Muttersprache der Zielgruppe}}§01116§")})
        Else
            lblSearch.Text = Ty("S&uchbegriff:§01117§")
        End If
    End Sub

    Friend Sub RtfSearchSetStyle()
        Dim lintSelSta As Integer
        Dim lintSelLen As Integer

        ' The style has to be filled first, because SetRTFToStyle below reads mStysSearch.
        Style1Set()

        ' A single space ensures the select-all range below is never empty, so the style always
        ' has text to apply to.
        If rtfSearch.Text = "" Then rtfSearch.Text = " "

        ' The user's selection is saved, the whole text is restyled, and the selection is then
        ' restored, clamped to be non-negative.
        lintSelSta = rtfSearch.SelectionStart
        lintSelLen = rtfSearch.SelectionLength
        rtfSearch.SelectionStart = 0
        rtfSearch.SelectionLength = Len(rtfSearch.Text)
        clsRTF.SetRTFToStyle(rtfSearch, mStysSearch, 0, mRtfSearch.mbytCharSet, 1, 0, gColors, False, 0, clsRTF.menuMeta.None)
        rtfSearch.SelectionStart = MaxInt(lintSelSta, 0)
        rtfSearch.SelectionLength = MaxInt(lintSelLen, 0)

        ' Right-to-left languages are right aligned, following the folder's mirror setting stored
        ' in the style by Style1Set.
        If mStysSearch.mSty(0).mblnRightToLeft Then
            rtfSearch.SelectionAlignment = HorizontalAlignment.Right
        Else
            rtfSearch.SelectionAlignment = HorizontalAlignment.Left
        End If

        MoveSearchElements()
    End Sub

    Private Sub Style1Set()
        Dim lstrFont As String
        Dim lblnReverse As Boolean
        Dim lsngSize As Single

        ' Only the two listed font names turn on the reverse flag. The style's size always comes
        ' from SuggestFontSize for the current folder.
        lstrFont = mRtfSearch.mstrFont
        lblnReverse = False
        Select Case LCase(lstrFont)
            Case "bwhebb", "bwhebl"
                lsngSize = 14
                lblnReverse = True
            Case "bwgrkl", "bwgrki"
                lsngSize = 12
            Case Else
                lsngSize = 11
        End Select

        With mStysSearch.mSty(0)
            .mstrStyleName = "Standard"
            .mstrShortcut = "0"

            .mstrName = lstrFont
            .msngSize = gLangInfos.SuggestFontSize(cboFolder.Text, 11, 1.6)
            .mblnReverse = lblnReverse
            .mblnRightToLeft = gLangInfos.AlignMirror(cboFolder.Text)
        End With
    End Sub

    Private Sub picSpecialChar_Paint(ByVal sender As Object, ByVal e As PaintEventArgs) Handles picSpecialChar.Paint
        ' The special-character strip is drawn with the search styles, so its glyphs match the
        ' multi-line search box.
        If Not mSpecialChar Is Nothing Then mSpecialChar.Paint(e.Graphics, mStysSearch)
    End Sub

    Private Sub cboSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboSearch.Click
        CboSearchGetPos()
    End Sub

    Private Sub rtfText_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfText_3.MouseUp, rtfText_2.MouseUp, rtfText_1.MouseUp
        ' The three result boxes share this handler; Index is taken from the sender's name.
        Dim Index As Short = IndexOfName(CType(sender, RichTextBox).Name)
        Dim lstrSelectedText As String

        ' Line breaks become spaces so that a selection across lines becomes a one-line search
        ' term.
        lstrSelectedText = Trim(SReplace(rtfText(Index).SelectedText, vbCrLf, " ", False))

        ' mblnRtfTextDblClick is set in MouseDown for a second click and cleared in Click and at
        ' the end of this handler. Only a double-click with selected text starts a search here.
        If mblnRtfTextDblClick And Len(lstrSelectedText) > 0 Then
            ' The target field depends on the layout. Without the multi-line search the word goes
            ' to the combo. With both panes visible, pane 1 fills the multi-line field and the
            ' other panes fill the combo. Otherwise both fields get the word. mblnLastEntryWasRtf
            ' records which field the search should use.
            If Not (mRtfSearch.mblnShowRtfSearch And rtfSearch.Visible) Then
                cboSearch.Text = Trim(lstrSelectedText)
                rtfSearch.Text = " "
                mblnLastEntryWasRtf = False
            ElseIf rtfText(2).Visible Then
                If Index = 1 Then
                    rtfSearch.Text = Trim(lstrSelectedText)
                    cboSearch.Text = ""
                    mblnLastEntryWasRtf = True
                Else
                    cboSearch.Text = Trim(lstrSelectedText)
                    rtfSearch.Text = " "
                    mblnLastEntryWasRtf = False
                End If
            Else
                rtfSearch.Text = Trim(lstrSelectedText)
                cboSearch.Text = Trim(lstrSelectedText)
            End If
            cmdSearch_Click(cmdSearch, New System.EventArgs())

            ' After a successful search, the selection in the source-text box is coloured as
            ' found.
            If lvwResult.SelectedIndices.Count > 0 Then
                clsMonoProblem.RTF_SelectionColor_set(rtfText(3), gColors(clsColors.menuType.DictEntryFound))
            End If
        ElseIf (Index = 1 Or Index = 2) And (gWinOpt.mshoDictMedPlay >= 0 And gWinOpt.mshoDictMedPlay < 3) Then
            If Not mDictResultCur Is Nothing AndAlso Not mblnEnterToVocRunning Then
                mDictMedSymbols(Index).PlaySelection(gOptionsOpt, mDictResultCur.mMediaSources(Index), rtfText(Index).SelectionStart, rtfText(Index).SelectionLength, gUser.TempPath)
            End If
        End If
        mblnRtfTextDblClick = False
    End Sub

    Private Sub rtfText_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfText_3.Click, rtfText_2.Click, rtfText_1.Click
        Dim Index As Short = IndexOfName(CType(eventSender, RichTextBox).Name)

        mblnRtfTextDblClick = False
    End Sub

    Private Sub _rtfText_1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtfText_3.MouseDown, rtfText_2.MouseDown, rtfText_1.MouseDown
        Dim Index As Short = IndexOfName(CType(sender, RichTextBox).Name)

        mblnRtfTextDblClick = e.Clicks >= 2
    End Sub

    Private Sub rtfSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfSearch.Click
        mblnLastFocusWasRtf = True
    End Sub

    Private Sub rtfSearch_KeyDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyEventArgs) Handles rtfSearch.KeyDown
        If eventArgs.KeyCode = System.Windows.Forms.Keys.Return Then
            ' Return is consumed here; the search itself is started in KeyPress.
            eventArgs.Handled = True
        End If
        Dim lintSearchLen As Integer
        Dim lchrSpecialChar As Char

        lchrSpecialChar = ChrW(0)
        If Not mSpecialChar Is Nothing Then
            ' A function key mapped to a special character inserts that character. ChrW(0) means
            ' no mapping.
            lchrSpecialChar = mSpecialChar.CharOfFuncKey(eventArgs, True, True, lintSearchLen)
        End If
        If lchrSpecialChar <> ChrW(0) Then
            SpecialCharClicked(lchrSpecialChar, gColors)
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub rtfSearch_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles rtfSearch.Enter
        mblnLastFocusWasRtf = True
        ' mblnNoGotFocus suppresses the select-all, so focus can be set in code without losing the
        ' user's selection.
        If mblnNoGotFocus Then Exit Sub
        rtfSearch.SelectionStart = 0
        rtfSearch.SelectionLength = MaxInt(Len(rtfSearch.Text), 0)
    End Sub

    Private Sub rtfSearch_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles rtfSearch.KeyPress
        ' Typing in the multi-line field empties the combo, so that a search started next uses
        ' this field.
        cboSearch.Text = ""
        mblnLastEntryWasRtf = True

        If eventArgs.KeyChar = ControlChars.Cr Then
            cmdSearch_Click(cmdSearch, New System.EventArgs())
            eventArgs.Handled = True
            Exit Sub
        End If

        ' The style is rebuilt before each keystroke so that RTFKeyPress formats new characters
        ' with the current font and direction.
        Style1Set()
        mRTF.RTFKeyPress(rtfSearch, eventArgs, False, 0, 1, 0, False, mStysSearch, 0, mRtfSearch.mbytCharSet, gColors)
    End Sub

    Private Function RTFFormatDictXML(ByVal vDictResult As clsDictResult, Optional ByVal vDictScroll As clsDictScroll = Nothing, Optional ByVal vblnToRTF As Boolean = True) As clsDictEntryXML
        Dim lstrSGML As String

        ' The entry text is loaded lazily from the dictionary file and cached in mstrSGML of the
        ' result, or of the scroll line when one is given. It is loaded only when nothing is
        ' cached and a positive read length is known.
        If vDictScroll Is Nothing Then
            If String.IsNullOrEmpty(vDictResult.mstrSGML) And vDictResult.mintReadLength > 0 Then
                vDictResult.mstrSGML = RTFFormatDictXMLGetContent( _
                        vDictResult.DictPathFile, _
                        vDictResult.mlngReadPos, _
                        vDictResult.mintReadLength, _
                        vDictResult.mDict)
            End If
            lstrSGML = vDictResult.mstrSGML
        Else
            If String.IsNullOrEmpty(vDictScroll.mstrSGML) And vDictScroll.mintReadLength > 0 Then
                ' Scroll lines carry only a position and length; the file path and dictionary come
                ' from the result.
                vDictScroll.mstrSGML = RTFFormatDictXMLGetContent( _
                        vDictResult.DictPathFile, _
                        vDictScroll.mlngReadPos, _
                        vDictScroll.mintReadLength, _
                        vDictResult.mDict)
            End If
            lstrSGML = vDictScroll.mstrSGML
        End If

        ' The text and data type are kept so that cmdOptions_Click can redraw after the options
        ' change. Pane 2 and both media symbol lists are emptied, since XML entries fill pane 1
        ' only.
        mstrLastTextRTF(1) = lstrSGML
        mstrLastTextRTF(2) = ""

        meintLastTextDataType = vDictResult.meintDataType
        mDictMedSymbols(1).Clear()
        mDictMedSymbols(2).Clear()

        ' The parsed entry is returned even when vblnToRTF is False, so a caller can use it
        ' without drawing.
        RTFFormatDictXML = New clsDictEntryXML( _
                        lstrSGML, _
                        vDictResult.meintDataType, _
                        vDictResult.mEDict, _
                        vDictResult.mDict)
        If vblnToRTF Then RTFFormatDictXML.ToRTF(rtfText(1), RTFFontSize())
    End Function

    Private Function RTFFormatDictXMLGetContent( _
            ByVal vstrDictPathFile As String, _
            ByVal vlngReadPos As Long, _
            ByVal vintReadLength As Integer, _
            ByVal vDict As clsDict _
            ) As String
        Dim lFS As FileStream
        Dim lbytReadBuf() As Byte
        Dim lintBytesRead As Integer
        ' The file is opened read-only and allows other readers; vintReadLength must be at least 1
        ' for a real read.
        lFS = New FileStream(vstrDictPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
        ReDim lbytReadBuf(vintReadLength - 1)
        lFS.Position = vlngReadPos
        lintBytesRead = lFS.Read(lbytReadBuf, 0, vintReadLength)
        ' A short read is reported, but only the bytes actually read are decoded, using the
        ' dictionary's own encoding.
        If lintBytesRead <> vintReadLength Then UnexpectedCase("")
        SecureClose(lFS)
        Return New String(vDict.Encoding.GetChars(lbytReadBuf, 0, lintBytesRead))
    End Function

    Private Sub RTFFormatDict(ByVal vDictResult As clsDictResult, Optional ByVal vDictScroll As clsDictScroll = Nothing, Optional ByVal vblnToRTF As Boolean = True)
        Dim lstrSGML As String

        ' Unlike the XML path, nothing is loaded here; the cached mstrSGML is used as it stands.
        If vDictScroll Is Nothing Then
            lstrSGML = vDictResult.mstrSGML
        Else
            lstrSGML = vDictScroll.mstrSGML
        End If

        meintLastTextDataType = vDictResult.meintDataType

        mstrLastTextRTF(1) = lstrSGML
        mstrLastTextRTF(2) = ""

        mDictMedSymbols(1).Clear()
        mDictMedSymbols(2).Clear()
        If vblnToRTF Then clsDictEntrySGML.ToRTF(lstrSGML, rtfText(1), vDictResult.meintDataType)
    End Sub

    Private Sub RTFFormatVoc(ByVal vDictResult As clsDictResult, Optional ByVal vDictScroll As clsDictScroll = Nothing)
        Dim lintID As Integer
        Dim lrowSourceVoc As DataRow = Nothing
        Dim lstrTx4 As String
        Dim lex As Exception

        If vDictScroll Is Nothing Then
            lintID = vDictResult.mintVocID
        Else
            lintID = vDictScroll.mintVocID
        End If

        Try
            ' The file path is stored so that cmdOptions_Click can reopen the same vocabulary file
            ' for a redraw.
            mstrLastTextDBPathFile = vDictResult.DictPathFile
            meintLastTextDataType = vDictResult.meintDataType

            VFTempOpen(vDictResult.DictPathFile)

            lrowSourceVoc = mVFTemp.mdtabVoc.Rows.Find(lintID)
            ' A missing ID puts the same "not found" text into both panes instead of failing. Pane
            ' 1 gets the first-language entry and pane 2 the second.
            If lrowSourceVoc Is Nothing Then
                lstrTx4 = Tx(Ty("~1: V+eintrag Nr. ~2 nicht gefunden!§01118§"), New String() {vDictResult.DictPathFile, CultStr(lintID, True)})
                mstrLastTextRTF(1) = "<recordset not found>" & lstrTx4
                mstrLastTextRTF(2) = "<recordset not found>" & lstrTx4
            Else
                mstrLastTextRTF(1) = mVFTemp(lrowSourceVoc)
                mstrLastTextRTF(2) = mVFTemp.VEntry2(lrowSourceVoc)
            End If
            clsDictEntryVF.ToRTF( _
                        mVFTemp, _
                        mstrLastTextRTF(1), _
                        rtfText(1), _
                        1, _
                        mDictMedSymbols(1), _
                        RTFFontSize(), _
                        gWinOpt.mblnDictMedSymbol, gColors)
            clsDictEntryVF.ToRTF( _
                        mVFTemp, _
                        mstrLastTextRTF(2), _
                        rtfText(2), _
                        2, _
                        mDictMedSymbols(2), _
                        RTFFontSize(), _
                        gWinOpt.mblnDictMedSymbol, gColors)
        Catch lex
            MsgBoxWithProgramTitle(lex.Message, MsgBoxStyle.OkOnly)
        Finally
            lrowSourceVoc = Nothing
        End Try
    End Sub

    Private Function RTFFontSize() As Single
        ' The stored option indexes the size table; any index outside the table falls back to 12
        ' points.
        If gWinOpt.mshoDictRtfFontSize >= 0 And gWinOpt.mshoDictRtfFontSize < msngRtfFontSize.Length Then
            Return msngRtfFontSize(gWinOpt.mshoDictRtfFontSize)
        Else
            Return 12
        End If
    End Function

    Friend Function DictResultCurMediaSources(ByVal vintILang As Integer) As clsMediaSources
        ' Both accessors tolerate having no current result: they return Nothing, or the Unknown
        ' author type.
        If mDictResultCur Is Nothing Then
            Return Nothing
        Else
            Return mDictResultCur.mMediaSources(vintILang)
        End If
    End Function
    Friend Function DictResultCurVocAuthorType() As clsVF.menuAuthorType
        If mDictResultCur Is Nothing Then
            Return clsVF.menuAuthorType.Unknown
        Else
            Return mDictResultCur.meintVocAuthorType
        End If
    End Function

    Private Sub imgHint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles picHint.Click
        gHelp.ShowHint(False, gWinOpt)
    End Sub

    Private Sub cmdDictSelAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDictSelAll.Click
        LstCheck(lstDict, True)
    End Sub

    Private Sub cmdDictSelNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDictSelNone.Click
        LstCheck(lstDict, False)
    End Sub

    Private Sub cmdOptions_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOptions.Click
        Call frmDictOpt.CallShow(mblnDictInstalled, mRtfSearch)

        ' The options dialog may have changed the search settings, so the search state is rebuilt
        ' from the folder and options before being restyled.
        mRtfSearch = New clsDictRtfSearch(cboFolder.Text, mLangInfoOfFolder, gWinOpt)
        RtfSearchSetStyle()
        ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)

        ' The last shown entry is drawn again from the saved text so that new font sizes and
        ' symbol options take effect. XML and EDict reuse the parsed mDictEntryXML instead of the
        ' text.
        Select Case meintLastTextDataType
            Case clsDicts.menuDataType.VF
                VFTempOpen(mstrLastTextDBPathFile)
                clsDictEntryVF.ToRTF( _
                        mVFTemp, _
                        mstrLastTextRTF(1), _
                        rtfText(1), _
                        1, _
                        mDictMedSymbols(1), _
                        RTFFontSize(), _
                        gWinOpt.mblnDictMedSymbol, gColors)
                clsDictEntryVF.ToRTF( _
                        mVFTemp, _
                        mstrLastTextRTF(2), _
                        rtfText(2), _
                        2, _
                        mDictMedSymbols(2), _
                        RTFFontSize(), _
                        gWinOpt.mblnDictMedSymbol, gColors)
            Case clsDicts.menuDataType.SGML, clsDicts.menuDataType.LFG
                mDictMedSymbols(1).Clear()
                mDictMedSymbols(2).Clear()
                clsDictEntrySGML.ToRTF( _
                        mstrLastTextRTF(1), _
                        rtfText(1), _
                        meintLastTextDataType)

            Case clsDicts.menuDataType.XML, clsDicts.menuDataType.EDict
                mDictMedSymbols(1).Clear()
                mDictMedSymbols(2).Clear()
                If Not mDictEntryXML Is Nothing Then mDictEntryXML.ToRTF(rtfText(1), RTFFontSize())

            ' None means nothing has been shown yet, so there is nothing to redraw.
            Case clsDicts.menuDataType.None
            Case Else
                UnexpectedCase("")
        End Select

        ShowChoice()
    End Sub

    Private Sub chkShowEnterToVoc_CheckStateChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkShowEnterToVoc.CheckStateChanged
        ' Events raised while the form is still initialising are ignored.
        If Not mblnInitializeDone Then Exit Sub
        If BlnOfChk(chkShowEnterToVoc) Then
            chkShowEnterToVoc.Text = Ty("Eintrag in eine &V+datei speichern:§08081§")
        Else
            chkShowEnterToVoc.Text = Ty("Eintrag in eine &V+datei speichern ...§08082§")
        End If

        If chkShowEnterToVoc.Visible Then
            ' The entry panel opens only when the caller allows entering into a vocabulary file
            ' and the box is checked; any other state hides it.
            If mblnCall_AllowEnterToVoc And BlnOfChk(chkShowEnterToVoc) Then
                ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.True)
                ShowChoice()
            Else
                ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.False)
            End If
        End If
    End Sub

    Private Sub spcContent_Layout(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.LayoutEventArgs) Handles spcContent.Layout
        Dim lintSpaceBelowListInPix As Integer

        ' The scroll list fills the lower panel but leaves 40 pixels free below it.
        LayoutBlockMidAndRight()

        'below allow for scroll text as in Internet-Explorer
        lintSpaceBelowListInPix = Pix(40)

        mintLstScrollHeight_Px = spcContent.Panel2.Height - lintSpaceBelowListInPix - lstScroll.Top
        lstScroll.Height = mintLstScrollHeight_Px
        mDictScrolls.CalcScrollLines(lstScroll)
        ' The choice-list height is reset to -1 before ShowElements, after the scroll line count
        ' has been recalculated for the new height.
        mintLstChoiceHeight_Px = -1
        ShowElements(TriState.UseDefault, TriState.UseDefault, TriState.UseDefault)
        CreateLstScroll()
    End Sub

    Private Sub spcContent_SplitterMoved(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterEventArgs) Handles spcContent.SplitterMoved
        ' Only the middle and right blocks are laid out again; the scroll list is resized in the
        ' Layout handler.
        LayoutBlockMidAndRight()
    End Sub

    Private Sub spcContent_SplitterMoving(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.SplitterCancelEventArgs) Handles spcContent.SplitterMoving
    End Sub

End Class
