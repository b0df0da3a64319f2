' Holds one vocabulary entry as an ordered array of clsVLin lines: the first mintNWrd lines form
' the word section and the rest form the phrase section. An entry is built by FromString, which
' parses tagged "[ent] … [lin]…[/lin] … [phr] … [/ent]" text. InsertEmptyLin, AddEmptyLin and
' DeleteVLin then change it, and ToStringV writes it back. Each method that adds or removes lines
' ends by calling RefreshLinNum, which keeps the per-section Num values current for DisplayInfo,
' WrdNumMax and PhrNumMax. The remaining methods walk the lines for info strings, media lookups,
' auto texts, lemma keys, gap guessing and whitespace trimming.
Option Strict On
Option Explicit On

Friend Class clsVEntry
#Region "Felder"

    'Variables
    Friend mVLin() As clsVLin
    ''' <summary>
    ''' Count of used slots in mVLin. Indexes 0 to mintNWrd - 1 hold word lines and mintNWrd to
    ''' mintNVLin - 1 hold phrase lines, so the only boundary between the sections is the value of
    ''' mintNWrd.
    ''' </summary>
    Friend mintNVLin As Integer 'Anzahl der Zeilen
    ''' <summary>
    ''' Upper bound of mVLin; -1 means no array exists yet. It grows one slot at a time through
    ''' ReDimVLin, and DeleteVLin does not lower it.
    ''' </summary>
    Private mintMVLin As Integer = -1 'Grösse von mVLin()
    Friend mintNWrd As Integer 'Anzahl der Wörter
    ''' <summary>
    ''' Language index used to pick per-language data from clsVF in ExtractLemmaCore and GuessGaps,
    ''' and to choose the branches in CorrectGruWo2009.
    ''' </summary>
    Friend mintILang As Integer 'Spracheindex

    ''' <summary>
    ''' When True, each section ends in an extra empty line added by FromString. ToStringV skips
    ''' that line and WrdNumMax and PhrNumMax subtract it.
    ''' </summary>
    Friend mblnBlankLines As Boolean 'Leerzeilen zwischen einzelnen Sätzen

    ''' <summary>
    ''' Default style tags per context. Only the constructor that gets a clsVF and a nonzero
    ''' language index fills them; DefSty returns them, and new empty lines get them after their
    ''' separator.
    ''' </summary>
    Friend mstrDefStyWrd As String = ""
    Friend mstrDefStyPhr As String = ""
    Friend mstrDefStyAddInf As String = ""

    ''' <summary>
    ''' Set by FromString from its argument, so it stays Nothing when the entry is built without a
    ''' clsVF.
    ''' </summary>
    Friend mMediaSources As clsMediaSources
    Friend meintHAPILang As clsHAPI.menuLang

    'Constructors
    Friend Sub New(ByVal vintILang As Integer)

        ' Creates an entry with no lines; mVLin stays Nothing until InsertEmptyLin, BuildAddWrd or
        ' BuildAddPhr grow it, and the First/Last properties return Nothing until then.
        mintILang = vintILang

    End Sub
    ''' <summary>
    ''' Parses vstrText into lines and optionally adds auto texts; the auto-text, media and HAPI
    ''' settings are taken from vVF for the given language.
    ''' </summary>
    Friend Sub New(ByVal vintILang As Integer, ByVal vstrText As String, Optional ByVal vblnCreateAutoTextRigPuz As Boolean = False, _
                  Optional ByVal vblnCreateAutoTextAudPho As Boolean = False, Optional ByVal vblnCreateAutoTextPicVidTxt As Boolean = False, _
                  Optional ByVal vblnOnlyIfExisting As Boolean = False, Optional ByVal vVF As clsVF = Nothing, _
                  Optional ByVal vintInfoMx As Integer = -1, Optional ByVal vblnBlankLines As Boolean = False, Optional ByVal vstrHapiInitSum As String = "")

        mblnBlankLines = vblnBlankLines 'Leerzeilen zwischen einzelnen Sätzen

        ' Without a clsVF, or with language index 0, parsing ignores all auto-text flags, uses no
        ' default styles and uses the GE HAPI language. In that case an empty text falls back to
        ' the standard style tag.
        If vVF Is Nothing Or vintILang = 0 Then
            FromString(vintILang, vstrText, False, False, False, Nothing, Nothing, False, Nothing, vintInfoMx, vblnBlankLines, clsHAPI.menuLang.GE)
        Else
            ' The default styles must be set before FromString runs, because both the empty-text
            ' fallback and the blank lines added there read them.
            mstrDefStyWrd = vVF.DefSty(vintILang, clsVF.menuDefStyContext.Wrd, True)
            mstrDefStyPhr = vVF.DefSty(vintILang, clsVF.menuDefStyContext.Phr, True)
            mstrDefStyAddInf = vVF.DefSty(vintILang, clsVF.menuDefStyContext.AddInf, True)
            FromString(vintILang, vstrText, vblnCreateAutoTextRigPuz, vblnCreateAutoTextAudPho, vblnCreateAutoTextPicVidTxt, vVF.mAutoTexts(vintILang), vVF.Stys, vblnOnlyIfExisting, _
                vVF.mMediaSources(vintILang), vintInfoMx, vblnBlankLines, clsHAPI.HAPILangDialect(vVF.meintHAPILang(vintILang), vstrHapiInitSum))

        End If

    End Sub

    'Die folgenden Ein-/Ausgabeprozeduren und ihre Hilfsprozeduren gehören hierhin und nicht zu baspers, weil das Ein-/Lesen eines Vokabeleintrags nicht nur spezifisch für Personen ist
    Friend Sub BuildAddWrd(ByVal veintType As clsVLin.menuType, ByVal vstrSep As String, ByVal vstrText As String)

        ' Inserting at mintNWrd places the line at the end of the word section; InsertEmptyLin
        ' raises mintNWrd, so the new line then sits at mintNWrd - 1.
        InsertEmptyLin(False, mintNWrd)
        With mVLin(mintNWrd - 1)
            .mstrSepText = vstrSep
            .mstrText = vstrText
            .meintType = veintType
        End With
        ' Called again because the type set above can differ from the Normal type that
        ' InsertEmptyLin numbered; for example, a Comment placed first turns into a GeneralComment
        ' here.
        RefreshLinNum()

    End Sub

    Friend Sub BuildAddPhr(ByVal veintType As clsVLin.menuType, ByVal vstrSep As String, ByVal vstrText As String)

        ' A phrase line is appended after the last used slot, which is always the end of the
        ' phrase section.
        InsertEmptyLin(True, mintNVLin)
        With mVLin(mintNVLin - 1)
            .mstrSepText = vstrSep
            .mstrText = vstrText
            .meintType = veintType
        End With
        RefreshLinNum()

    End Sub

    ''' <summary>
    ''' Scans the text for "[lin]", "[lin.c]" and "[lin.f]" tags and builds one clsVLin from each
    ''' tag's content up to "[/lin]". Lines whose content starts before the first "[phr]" after
    ''' "[ent]" count as words. The method also stores the media sources and HAPI language,
    ''' optionally adds blank lines, and adds the requested auto texts.
    ''' </summary>
    Private Sub FromString(ByVal vintILang As Integer, ByVal vstrText As String, Optional ByVal vblnCreateAutoTextRigPuz As Boolean = False, _
                            Optional ByVal vblnCreateAutoTextAudPho As Boolean = False, Optional ByVal vblnCreateAutoTextPicVidTxt As Boolean = False, _
                            Optional ByVal vAutoTexts As clsAutoTexts = Nothing, Optional ByVal vStys As clsStys = Nothing, Optional ByVal vblnOnlyIfExisting As Boolean = False, _
                            Optional ByVal vMediaSources As clsMediaSources = Nothing, Optional ByVal vintInfoMx As Integer = -1, Optional ByVal vblnBlankLines As Boolean = False, _
                            Optional ByVal veintHAPILAng As clsHAPI.menuLang = clsHAPI.menuLang.GE)

        ' blnEntWroteEmptyLin is also passed to each new clsVLin in the argument position where
        ' AddEmptyLin passes its for-phrase flag, so it is True exactly for the lines found after
        ' the "[phr]" position.
        Dim blnEntWroteEmptyLin As Boolean, intAPhrIndex As Integer 'Um automatisch eine Leerzeile einzufügen, wenn der Eintrag kein [lin] enthält
        Dim intThisLin As Integer, intNextLin As Integer, enuType As clsVLin.menuType

        mintILang = vintILang
        mMediaSources = vMediaSources
        meintHAPILang = veintHAPILAng

        ' Empty input becomes an entry with one word line in the default style. Blank lines are
        ' still added if asked.
        If String.IsNullOrEmpty(vstrText) Then
            vstrText = EmptyEntryText(mstrDefStyWrd)
        End If

        intThisLin = InStr(vstrText, "[ent]")
        ' intAPhrIndex is where the phrase section starts. Without "[phr]" it is set past the end
        ' of the text, so every line counts as a word. Without "[ent]", InStr returns 0 and the
        ' search starts at position 5.
        intAPhrIndex = InStr(intThisLin + "[ent]".Length, vstrText, "[phr]")
        If intAPhrIndex = 0 Then intAPhrIndex = vstrText.Length + 1

        Do
            intThisLin = InStr(intThisLin + 1, vstrText, "[lin")
            ' Runs once: at the first "[lin" tag found after "[phr]", or when no more tags are
            ' found. This puts the blank word line after the last word line and before any phrase
            ' line.
            If Not blnEntWroteEmptyLin And (intThisLin > intAPhrIndex Or intThisLin = 0) Then
                If vblnBlankLines Then AddEmptyLin(False, vintInfoMx)
                blnEntWroteEmptyLin = True
            End If
            If intThisLin = 0 Then Exit Do
            ' A tag is closed by the next "]". A "[lin" tag without "]", or without a following
            ' "[/lin]", ends parsing, so that line and any later lines are dropped.
            intNextLin = InStr(intThisLin, vstrText, "]")
            If intNextLin = 0 Then Exit Do
            intNextLin += "]".Length

            With Mid(vstrText, intThisLin, intNextLin - intThisLin)
                ' Only these three exact tags set the type; any other tag starting with "[lin"
                ' keeps whatever type enuType held before.
                If .Equals("[lin]") Then
                    enuType = clsVLin.menuType.Normal
                ElseIf .Equals("[lin.c]") Then
                    enuType = clsVLin.menuType.Comment
                ElseIf .Equals("[lin.f]") Then
                    enuType = clsVLin.menuType.Form
                End If
            End With
            intThisLin = intNextLin

            intNextLin = InStr(intThisLin, vstrText, "[/lin]")
            If intNextLin = 0 Then Exit Do
            ' The array grows only when the next slot index passes the current upper bound.
            If mintNVLin > mintMVLin Then ReDimVLin(mintNVLin)
            mVLin(mintNVLin) = New clsVLin(Me, enuType, Mid(vstrText, intThisLin, intNextLin - intThisLin), vintInfoMx, vblnBlankLines, blnEntWroteEmptyLin, vMediaSources, veintHAPILAng)
            mintNVLin += 1

            ' intThisLin now points at the line content. Example:
            ' "[ent][wrd][lin]a[/lin][lin.c]b[/lin][/wrd][phr][lin]c[/lin][/phr][/ent]" gives 3
            ' lines with mintNWrd = 2. With blank lines it gives a, b, a blank word line, c and a
            ' blank phrase line, so mintNVLin = 5 and mintNWrd = 3.
            If intThisLin < intAPhrIndex Then mintNWrd += 1
        Loop Until intThisLin = 0

        ' The closing blank phrase line is added even when the entry has no phrase lines.
        If vblnBlankLines Then AddEmptyLin(True, vintInfoMx)
        RefreshLinNum()

        ' Auto texts are added in pairs, Rig with Puz and Aud with Pho. Only Pho receives the HAPI
        ' language.
        If vblnCreateAutoTextRigPuz Then
            AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Rig, vStys)
            AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Puz, vStys)
        End If
        If vblnCreateAutoTextAudPho Then
            AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Aud, vStys, vblnOnlyIfExisting, vMediaSources)
            AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Pho, vStys, vblnOnlyIfExisting, vMediaSources, veintHAPILAng)
        End If
        ' Pic, Vid and Txt auto texts are each added only when the media sources for that type
        ' contain a MediaColl source.
        If vblnCreateAutoTextPicVidTxt Then
            If vMediaSources(genuMT.Pic).HasSource(clsMediaTypeSource.menuType.MediaColl, "") Then _
                AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Pic, vStys, vblnOnlyIfExisting, vMediaSources)
            If vMediaSources(genuMT.Vid).HasSource(clsMediaTypeSource.menuType.MediaColl, "") Then _
                AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Vid, vStys, vblnOnlyIfExisting, vMediaSources)
            If vMediaSources(genuMT.Txt).HasSource(clsMediaTypeSource.menuType.MediaColl, "") Then _
                AddAutoText(vAutoTexts, clsAutoText.menuAutoType.Txt, vStys, vblnOnlyIfExisting, vMediaSources)
        End If

    End Sub

    ''' <summary>
    ''' Disposes every line and clears its slot but leaves mintNVLin and mintNWrd unchanged, so
    ''' other members would then reach Nothing slots.
    ''' </summary>
    Friend Sub Dispose()

        Dim intNVLin As Integer

        If mintNVLin > 0 Then
            For intNVLin = 0 To mintNVLin - 1
                mVLin(intNVLin).Dispose()
                mVLin(intNVLin) = Nothing
            Next
        End If

    End Sub

    ''' <summary>
    ''' Callers pass mintNVLin when it exceeds the upper bound, so each call adds exactly one slot.
    ''' Example: with mintMVLin = -1 and mintNVLin = 0, the array becomes mVLin(0).
    ''' </summary>
    Private Sub ReDimVLin(ByVal vintNewDim As Integer)

        If vintNewDim > mintMVLin Then

            mintMVLin = vintNewDim
            ReDim Preserve mVLin(mintMVLin)

        End If

    End Sub

    ''' <summary>
    ''' Compares by reference, not by content, and returns -1 when the line is not part of this
    ''' entry.
    ''' </summary>
    Friend Function IndexOf(ByVal vVLin As clsVLin) As Integer

        Dim intIVLin As Integer

        IndexOf = -1
        For intIVLin = 0 To mintNVLin - 1
            If vVLin Is mVLin(intIVLin) Then
                IndexOf = intIVLin
                Exit For
            End If
        Next

    End Function

    Friend Function LinIsWrd(ByVal vintIVLin As Integer) As Boolean

        LinIsWrd = (vintIVLin < mintNWrd)

    End Function

    ''' <summary>
    ''' A line that is not in this entry gets index -1 and therefore counts as a word line here.
    ''' </summary>
    Friend Function LinIsWrd(ByVal vVLin As clsVLin) As Boolean

        LinIsWrd = (IndexOf(vVLin) < mintNWrd)

    End Function

    Friend Function LinIsPhr(ByVal vintIVLin As Integer) As Boolean

        LinIsPhr = (vintIVLin >= mintNWrd)

    End Function

    ''' <summary>
    ''' A line that is not in this entry gets index -1, so this returns False for it.
    ''' </summary>
    Friend Function LinIsPhr(ByVal vVLin As clsVLin) As Boolean

        LinIsPhr = (IndexOf(vVLin) >= mintNWrd)

    End Function

#End Region 'Felder


#Region "Dateioperationen"

    ''' <summary>
    ''' Writes the entry back in the tagged form that FromString reads. Empty lines are left out,
    ''' and a "[wrd]" or "[phr]" block is written only if at least one non-empty line belongs to it.
    ''' </summary>
    Friend Function ToStringV(ByVal vblnAllowSplit As Boolean) As String

        Dim intNFilledLin As Integer, intThisLin As Integer
        Dim intOffset As Integer = IIfInt(mblnBlankLines, 1, 0)
        Dim sb As New System.Text.StringBuilder

        sb.Append(vbNewLine & "[ent]")

        If mintNWrd > intOffset Then

            intNFilledLin = 0
            For intThisLin = 0 To mintNWrd - 1 - intOffset
                If Not mVLin(intThisLin).IsEmpty Then
                    intNFilledLin += 1
                    If intNFilledLin = 1 Then sb.Append(vbNewLine & " [wrd]")
                    sb.Append(mVLin(intThisLin).ToStringV(vblnAllowSplit, False))
                End If
            Next intThisLin

            If intNFilledLin > 0 Then sb.Append(vbNewLine & " [/wrd]")
        End If

        ' The phrase loop runs only if phrase lines remain after excluding the trailing blank
        ' line.
        If mintNWrd < mintNVLin - intOffset Then

            intNFilledLin = 0
            For intThisLin = mintNWrd To mintNVLin - 1 - intOffset
                If Not mVLin(intThisLin).IsEmpty Then
                    intNFilledLin += 1
                    If intNFilledLin = 1 Then sb.Append(vbNewLine & " [phr]")
                    sb.Append(mVLin(intThisLin).ToStringV(vblnAllowSplit, False))
                End If
            Next intThisLin

            If intNFilledLin > 0 Then sb.Append(vbNewLine & " [/phr]")
        End If

        sb.Append(vbNewLine & "[/ent]")

        Return sb.ToString

    End Function

#End Region


#Region "VLin-Dynamik"

    ''' <summary>
    ''' Appends a Normal line at the end of the array, made of a computed separator plus the default
    ''' style for its section. A word line raises mintNWrd, so callers must append word lines before
    ''' any phrase line exists.
    ''' </summary>
    Private Sub AddEmptyLin(ByVal vblnForPhr As Boolean, ByVal vintInfoMx As Integer)

        Dim strPreSty As String

        If mintNVLin > mintMVLin Then ReDimVLin(mintNVLin)
        If vblnForPhr Then
            strPreSty = DefSty(clsVF.menuDefStyContext.Phr, True)
        Else
            strPreSty = DefSty(clsVF.menuDefStyContext.Wrd, True)
        End If
        ' Added lines always get the blank-lines flag True and no media sources, whatever the
        ' entry's own settings.
        mVLin(mintNVLin) = New clsVLin(Me, clsVLin.menuType.Normal, SepTextForVLin(vblnForPhr, mintNVLin) & strPreSty, vintInfoMx, True, vblnForPhr, Nothing, clsHAPI.menuLang.None)
        mintNVLin += 1
        If Not vblnForPhr Then mintNWrd += 1

        RefreshLinNum()

    End Sub

    ''' <summary>
    ''' Derives the separator for a new line at vintIVLin from the line before it and returns it
    ''' wrapped in "[sep]…[/sep]", or "" when there is no separator. A number inside the separator
    ''' is raised by one, so numbered lists continue.
    ''' </summary>
    Friend Function SepTextForVLin(ByVal vblnForPhr As Boolean, ByVal vintIVLin As Integer) As String

        Dim strPrevSep As String = "", strSepText As String, intIOfFoundNum As Integer, intINextChar As Integer, intNum As Integer

        If Not vblnForPhr Then
            If vintIVLin > 0 Then strPrevSep = mVLin(vintIVLin - 1).mstrSepText 'Dieser Block muss weiter oben stehen, damit die der vorangegangenen Zeile entnommene Trennung nachher erhöht wird

            ' For words, the first line has no separator. The second line gets ", " if the first
            ' line's separator is empty, the same separator if it starts with a non-digit, or
            ' "[par]" plus that separator if it starts with a digit. Later lines copy the previous
            ' separator.
            Select Case vintIVLin
                Case 0
                    strSepText = ""
                Case 1
                    If strPrevSep = "" Then
                        strSepText = ", "
                    ElseIf String.IsNullOrEmpty(strPrevSep) OrElse Not Char.IsDigit(strPrevSep(0)) Then
                        strSepText = strPrevSep
                    Else
                        strSepText = "[par]" & strPrevSep
                    End If
                Case Else : strSepText = strPrevSep
            End Select

        Else
            ' For phrases, the first phrase line starts a paragraph and later lines copy the
            ' previous line's separator.
            If vintIVLin > mintNWrd Then strPrevSep = mVLin(vintIVLin - 1).mstrSepText
            Select Case vintIVLin - mintNWrd
                Case 0
                    strSepText = "[par]"
                Case 1
                    If strPrevSep = "[par]" Then
                        strSepText = "[par]"
                    Else
                        strSepText = strPrevSep
                    End If
                Case Else : strSepText = strPrevSep
            End Select
        End If

        ' An empty separator is returned without the "[sep]" wrapper; the first word line is one
        ' such case.
        If String.IsNullOrEmpty(strSepText) Then Return ""

        'Falls die Trennung eine Zahl enthält, diese um 1 erhöhen
        For intIOfFoundNum = 0 To strSepText.Length - 1
            ' Only the first run of digits is changed. Example: ") " has no digits and stays; "1)
            ' " finds "1" at index 0, the run ends at index 1, and the result is "2) ".
            If Not Char.IsDigit(strSepText(intIOfFoundNum)) Then Continue For

            intINextChar = intIOfFoundNum
            Do
                intINextChar += 1
            Loop Until intINextChar >= strSepText.Length OrElse Not Char.IsDigit(strSepText(intINextChar))

            ' Converts the 0-based scan positions to the 1-based positions that Mid and Left use.
            intIOfFoundNum += 1
            intINextChar += 1

            intNum = DataInt(Mid(strSepText, intIOfFoundNum, intINextChar - intIOfFoundNum), Integer.MinValue)
            ' If the digits cannot be read as a number, the separator is kept unchanged.
            If intNum = Integer.MinValue Then Exit For
            strSepText = Left(strSepText, intIOfFoundNum - 1) & DataStr(intNum + 1) & Mid(strSepText, intINextChar)

            Exit For
        Next intIOfFoundNum

        Return "[sep]" & strSepText & "[/sep]"

    End Function

    ''' <summary>
    ''' Removes the line by shifting later lines down one slot; the capacity stays the same. The
    ''' removed line is not disposed here.
    ''' </summary>
    Friend Sub DeleteVLin(ByVal vintDeleteAt As Integer)

        Dim intThisVLin As Integer, strFirstSep As String

        If vintDeleteAt < mintNVLin - 1 Then
            For intThisVLin = vintDeleteAt To mintNVLin - 2
                mVLin(intThisVLin) = mVLin(intThisVLin + 1)
            Next intThisVLin
        End If
        mintNVLin -= 1
        mVLin(mintNVLin) = Nothing
        ' Only deleting inside the word section moves the boundary; deleting a phrase line leaves
        ' mintNWrd alone.
        If vintDeleteAt < mintNWrd Then mintNWrd -= 1

        ' Only ", ", "; " and " / " are cleared; any other separator, such as a numbered one,
        ' stays on the new first word.
        If vintDeleteAt = 0 And mintNWrd > 0 Then
            'First remaining sep in front of word should be ""
            strFirstSep = mVLin(0).mstrSepText
            If strFirstSep = ", " OrElse strFirstSep = "; " OrElse strFirstSep = " / " Then
                mVLin(0).mstrSepText = ""
            End If
        End If

        RefreshLinNum()

    End Sub

    ''' <summary>
    ''' Inserts a new empty line at vintInsertAt and returns it. A word line must be inserted at or
    ''' before mintNWrd, and a phrase line at or after it, because raising mintNWrd is the only way
    ''' the boundary moves.
    ''' </summary>
    Friend Function InsertEmptyLin(ByVal vblnForPhr As Boolean, ByVal vintInsertAt As Integer, Optional ByVal veintType As clsVLin.menuType = clsVLin.menuType.Normal) As clsVLin

        Dim intThisVLin As Integer, strPreSty As String

        If mintNVLin > mintMVLin Then ReDimVLin(mintNVLin)

        ' Shifts lines up from the end so that no slot is overwritten before it has been copied.
        If vintInsertAt < mintNVLin Then
            For intThisVLin = mintNVLin - 1 To vintInsertAt Step -1
                mVLin(intThisVLin + 1) = mVLin(intThisVLin)
            Next intThisVLin
        End If

        If vblnForPhr Then
            strPreSty = DefSty(clsVF.menuDefStyContext.Phr, True)
        Else
            strPreSty = DefSty(clsVF.menuDefStyContext.Wrd, True)
        End If
        ' The separator is computed before any count changes. SepTextForVLin reads the slot before
        ' vintInsertAt, which the shift left untouched. New lines get no info string (-1) and the
        ' entry's own blank-lines setting.
        mVLin(vintInsertAt) = New clsVLin(Me, veintType, SepTextForVLin(vblnForPhr, vintInsertAt) & strPreSty, -1, mblnBlankLines, vblnForPhr, Nothing, clsHAPI.menuLang.None)
        mintNVLin += 1
        If Not vblnForPhr Then mintNWrd += 1

        RefreshLinNum()

        Return mVLin(vintInsertAt)

    End Function

#End Region


#Region "Zusatzangaben"

    ''' <summary>
    ''' Joins each line's gap info strings and then the line's own info string, each followed by
    ''' "$". Example: two lines, the first with one gap, give "gap0$line0$line1$".
    ''' </summary>
    Friend Property InfoMx() As String
        Get
            Dim lIAdd As Integer, intThisVLin As Integer, sb As New System.Text.StringBuilder

            For intThisVLin = 0 To mintNVLin - 1
                If mVLin(intThisVLin).mintNVGap > 0 Then
                    For lIAdd = 0 To mVLin(intThisVLin).mintNVGap - 1
                        'Mögliche Zusatzangaben zu einem unbekannten Wort haben noch keine Bedeutung und gehören zur Zeile des Wortes
                        sb.Append(mVLin(intThisVLin).mVGap(lIAdd).mVAdds.mstrInfoMx & "$")
                    Next
                End If
                sb.Append(mVLin(intThisVLin).mVAdds.mstrInfoMx & "$")
            Next

            Return sb.ToString

        End Get
        Set(ByVal value As String)

            Dim strInfoMx As String, intThisVLin As Integer, lIAdd As Integer

            ' Reads the pieces back in the same order that the getter writes them, so the value is
            ' meaningful only for the same line and gap layout.
            strInfoMx = value
            For intThisVLin = 0 To mintNVLin - 1
                If mVLin(intThisVLin).mintNVGap > 0 Then
                    For lIAdd = 0 To mVLin(intThisVLin).mintNVGap - 1
                        mVLin(intThisVLin).mVGap(lIAdd).mVAdds.mstrInfoMx = NextStr(strInfoMx, "$")
                    Next
                End If
                mVLin(intThisVLin).mVAdds.mstrInfoMx = NextStr(strInfoMx, "$")
            Next intThisVLin

        End Set
    End Property

    ''' <summary>
    ''' Changes the characters '1' and '2' in the lines' info strings to '3', and stops at the first
    ''' line where something changed unless vblnDisplayAll is set. Without vblnDisplayAll, up to
    ''' three passes run: phrase lines numbered vintShowTillSent, then word lines, then all lines.
    ''' </summary>
    Friend Sub DisplayInfo(ByVal vblnDisplayAll As Boolean, ByVal vintShowTillSent As Integer)

        Dim blnAnyDisplayed As Boolean = False
        Dim lIWrd As Integer, intThisVLin As Integer, intVLinNumToStopAt As Integer
        Dim refVLin As clsVLin

        ' An entry with no lines has no info to change.
        If mintNVLin <= 0 Then Exit Sub

        ' A stop value above 0 selects the phrase lines with that Num; -1 selects word lines, and
        ' -2, set later, selects every line.
        If Not vblnDisplayAll Then
            If vintShowTillSent > 0 Then
                intVLinNumToStopAt = vintShowTillSent
            Else
                'Criterium to stop searching for info when first line of next sentence is reached already
                intVLinNumToStopAt = -1
            End If
        End If

        Do

            For intThisVLin = 0 To mintNVLin - 1
                refVLin = mVLin(intThisVLin)

                ' When vintShowTillSent is zero or more, phrase lines numbered after it are
                ' skipped in every pass, including with vblnDisplayAll.
                If vintShowTillSent >= 0 And intThisVLin >= mintNWrd And vintShowTillSent < refVLin.Num Then Continue For

                ' And binds tighter than Or here, so each Or branch is one complete pass
                ' condition.
                If vblnDisplayAll Or intVLinNumToStopAt = -2 Or intVLinNumToStopAt = -1 And intThisVLin < mintNWrd Or intVLinNumToStopAt > 0 And intThisVLin >= mintNWrd And intVLinNumToStopAt = refVLin.Num Then

                    'Word gaps / infos only for unknown words, so they must be in the word section
                    If refVLin.mintNVGap > 0 Then
                        For lIWrd = 0 To refVLin.mintNVGap - 1
                            ' Without vblnDisplayAll, only the first non-empty change is made:
                            ' once blnAnyDisplayed is True, no further string is touched.
                            If vblnDisplayAll OrElse Not blnAnyDisplayed Then _
                                blnAnyDisplayed = blnAnyDisplayed Or DisplayInfoSReplace(refVLin.mVGap(lIWrd).mVAdds.mstrInfoMx, vblnDisplayAll)
                        Next lIWrd
                    End If
                    If vblnDisplayAll OrElse Not blnAnyDisplayed Then _
                        blnAnyDisplayed = blnAnyDisplayed Or DisplayInfoSReplace(refVLin.mVAdds.mstrInfoMx, vblnDisplayAll)

                    ' Ends as soon as one line changed. The ByRef call has already written the new
                    ' string back into the field.
                    If blnAnyDisplayed And Not vblnDisplayAll Then Exit Sub

                End If
            Next intThisVLin

            ' Falls back from a specific phrase number to words, then from words to all lines.
            ' After the all-lines pass, the loop ends even if nothing changed.
            If vblnDisplayAll OrElse blnAnyDisplayed Then
                Exit Do
            ElseIf intVLinNumToStopAt > 0 Then
                intVLinNumToStopAt = -1
            ElseIf intVLinNumToStopAt = -1 Then
                intVLinNumToStopAt = -2
            Else
                Exit Do
            End If

        Loop

    End Sub

    ''' <summary>
    ''' Replaces the first '1' or '2' in the string with '3', or all of them with vblnDisplayAll.
    ''' Example: "0120" becomes "0320", or "0330" with vblnDisplayAll. The change reaches the caller
    ''' through ByRef.
    ''' </summary>
    Private Shared Function DisplayInfoSReplace(ByRef rstrInfoMx As String, ByVal vblnDisplayAll As Boolean) As Boolean

        Dim blnAnyDisplayed As Boolean = False, intComma As Integer, intSemicolon As Integer

        intComma = 0
        Do
            intSemicolon = InStr(intComma + 1, rstrInfoMx, "1")
            intComma = InStr(intComma + 1, rstrInfoMx, "2")
            ' Takes the '1' if it comes before the '2', or if there is no '2'; otherwise it keeps
            ' the '2' position.
            If intComma = 0 Or intSemicolon > 0 And intSemicolon < intComma Then intComma = intSemicolon
            If intComma > 0 Then
                Mid(rstrInfoMx, intComma, 1) = "3"
                blnAnyDisplayed = True
                If Not vblnDisplayAll Then Exit Do
            End If
        Loop Until intComma = 0

        Return blnAnyDisplayed

    End Function

    ''' <summary>
    ''' Builds one character per line. Normal and Form lines take successive characters from
    ''' vstrVocMx (for words) or vstrSentMx (for phrases), and other line types get '0'. Example:
    ''' word types Normal, Comment, Normal with "ab" give "a0b".
    ''' </summary>
    Friend Function TransMatrix(ByVal vstrVocMx As String, ByVal vstrSentMx As String) As String

        Dim biIRed As Integer, intThisVLin As Integer, sb As New System.Text.StringBuilder(mintNVLin)

        biIRed = 0
        For intThisVLin = 0 To mintNWrd - 1
            ' When the source string runs out, the rest of the section is padded with '0'.
            ' Example: "a" for the types above gives "a00".
            If biIRed >= vstrVocMx.Length Then Exit For
            Select Case mVLin(intThisVLin).Type
                Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                    sb.Append(vstrVocMx(biIRed))
                    biIRed += 1
                Case Else : sb.Append("0"c)
            End Select
        Next
        If sb.Length < mintNWrd Then sb.Append("0"c, mintNWrd - sb.Length)

        biIRed = 0
        For intThisVLin = mintNWrd To mintNVLin - 1
            If biIRed >= vstrSentMx.Length Then Exit For
            Select Case mVLin(intThisVLin).Type
                Case clsVLin.menuType.Normal, clsVLin.menuType.Form
                    sb.Append(vstrSentMx(biIRed))
                    biIRed += 1
                Case Else : sb.Append("0"c)
            End Select
        Next
        If sb.Length < mintNVLin Then sb.Append("0"c, mintNVLin - sb.Length)

        Return sb.ToString

    End Function

    Friend Sub RefreshLinNum()

        Dim lINum As Integer, intThisVLin As Integer

        lINum = 0
        For intThisVLin = 0 To mintNVLin - 1
            ' Numbering restarts at the first phrase line.
            If intThisVLin = mintNWrd Then lINum = 0
            Select Case mVLin(intThisVLin).Type
                Case clsVLin.menuType.Normal, clsVLin.menuType.Form : lINum += 1
                Case clsVLin.menuType.Comment
                    If lINum = 0 Then mVLin(intThisVLin).meintType = clsVLin.menuType.GeneralComment
            End Select
            mVLin(intThisVLin).mintNum = lINum
        Next intThisVLin

    End Sub

    ''' <summary>
    ''' Builds the text of an entry with a single word line that holds only a style tag; the
    ''' standard style tag is used when no default style is given.
    ''' </summary>
    Friend Shared Function EmptyEntryText(ByVal vstrPreStyForMain As String) As String

        If vstrPreStyForMain = "" Then
            vstrPreStyForMain = clsSty.TagOfStandardStyle()
        End If
        Return vbNewLine & "[ent]" & vbNewLine & " [wrd]" & vbNewLine & "  [lin]" & vstrPreStyForMain & "[/lin]" & vbNewLine & " [/wrd]" & vbNewLine & "[/ent]"

    End Function

    ''' <summary>
    ''' Hands the auto-text request to every line in order, word lines first.
    ''' </summary>
    Friend Sub AddAutoText(ByVal vAutoTexts As clsAutoTexts, ByVal veintAutoTextType As clsAutoText.menuAutoType, ByVal vStys As clsStys, Optional ByVal vblnOnlyIfExisting As Boolean = False, _
                            Optional ByVal vMediaSources As clsMediaSources = Nothing, Optional ByVal veintHAPILAng As clsHAPI.menuLang = clsHAPI.menuLang.GE)

        Dim intIVLin As Integer

        If mintNVLin > 0 Then
            For intIVLin = 0 To mintNVLin - 1
                mVLin(intIVLin).AddAutoText(vAutoTexts, veintAutoTextType, vStys, vblnOnlyIfExisting, vMediaSources, veintHAPILAng)
            Next intIVLin
        End If

    End Sub

    Friend Sub DelAutoText(ByVal vAutoTexts As clsAutoTexts, ByVal veintAutoTextType As clsAutoText.menuAutoType, ByVal vStys As clsStys)

        Dim intIVLin As Integer

        If mintNVLin > 0 Then
            For intIVLin = 0 To mintNVLin - 1
                mVLin(intIVLin).DelAutoText(vAutoTexts, veintAutoTextType, vStys)
            Next intIVLin
        End If

    End Sub

    ''' <summary>
    ''' Every line handles the removal of the media type itself.
    ''' </summary>
    Friend Sub DelMedType(ByVal veintMedType As genuMT, Optional ByVal vblnTransformHomographs As Boolean = False)

        Dim intIVLin As Integer

        If mintNVLin = 0 Then Exit Sub

        For intIVLin = 0 To mintNVLin - 1
            mVLin(intIVLin).DelMedType(veintMedType, vblnTransformHomographs)
        Next

    End Sub

    ''' <summary>
    ''' Finds the media collection that a signature points to: a line, optionally a gap in it,
    ''' optionally an additional-info type and an element of it. It returns Nothing if any required
    ''' index is out of range.
    ''' </summary>
    Friend Function VMedsOfSignature(ByVal vSignature As clsVMedsSignature) As clsVMeds

        Dim refVAddType As clsVAddType = Nothing
        Dim refVMed As clsVMeds = Nothing
        Dim refVGap As clsVGap

        If vSignature Is Nothing Then Return Nothing
        With vSignature
            ' An out-of-range line index returns Nothing before any slot is read.
            If 0 > .mintIVLin Or .mintIVLin >= mintNVLin Then Return Nothing

            With mVLin(.mintIVLin)
                ' An out-of-range gap index, for example -1, makes the lookup use the line itself
                ' instead of a gap.
                If 0 <= vSignature.mintIVGap And vSignature.mintIVGap < .mintNVGap Then
                    refVGap = .mVGap(vSignature.mintIVGap)
                    If vSignature.meintIVAddType = genuAT.None Then
                        refVMed = refVGap.mVMeds
                    Else
                        refVAddType = refVGap.mVAdds.mType(vSignature.meintIVAddType)
                    End If
                Else
                    If vSignature.meintIVAddType = genuAT.None Then
                        refVMed = .mVMeds
                    Else
                        refVAddType = .mVAdds.mType(vSignature.meintIVAddType)
                    End If
                End If
            End With

            ' With an additional-info type chosen, the media come from its element; an element
            ' index out of range leaves the result Nothing.
            If refVAddType IsNot Nothing AndAlso (0 <= .mintIVAddElem And .mintIVAddElem < refVAddType.mintNElem) Then
                refVMed = refVAddType.mElem(.mintIVAddElem).mVMeds
            End If
        End With

        Return refVMed

    End Function

    ''' <summary>
    ''' mintIVLinIndexPlus1 is the slot index plus one, so 0 means no line. Example: 3 addresses
    ''' mVLin(2).
    ''' </summary>
    Friend Function VLinOfFillIn(ByVal vFillIn As clsFillIn) As clsVLin

        If vFillIn.mintIVLinIndexPlus1 > 0 And vFillIn.mintIVLinIndexPlus1 <= mintNVLin Then
            Return mVLin(vFillIn.mintIVLinIndexPlus1 - 1)
        Else
            Return Nothing
        End If

    End Function

#End Region 'Zusatzangaben


#Region "Abfragen"

    Friend ReadOnly Property FirstVLin() As clsVLin
        Get
            If Not mintNVLin > 0 Then Return Nothing
            Return mVLin(0)
        End Get
    End Property

    Friend ReadOnly Property FirstVLinOfWrd() As clsVLin
        Get
            If Not mintNWrd > 0 Then Return Nothing
            Return mVLin(0)
        End Get
    End Property

    Friend ReadOnly Property FirstVLinOfPhr() As clsVLin
        Get
            ' Returns Nothing when the entry has no phrase lines.
            If Not mintNVLin > mintNWrd Then Return Nothing
            Return mVLin(mintNWrd)
        End Get
    End Property

    Friend ReadOnly Property LastVLin() As clsVLin
        Get
            If Not mintNVLin > 0 Then Return Nothing
            Return mVLin(mintNVLin - 1)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first line of the run of empty or whitespace-only lines at the end of the word
    ''' section. Example: words "a", "", " " give the line at index 1, and words "a", "b" give "b".
    ''' With a single word line, that line is returned whatever its content.
    ''' </summary>
    Friend ReadOnly Property LastEmptyVLinOfWrd() As clsVLin
        Get
            Dim intIVLin As Integer, refVLin As clsVLin

            If Not mintNWrd > 0 Then Return Nothing
            If mintNWrd = 1 Then Return mVLin(0)
            refVLin = mVLin(mintNWrd - 1)
            For intIVLin = mintNWrd - 1 To 0 Step -1
                If Not mVLin(intIVLin).IsEmptyOrSpaceOnly Then Exit For
                refVLin = mVLin(intIVLin)
            Next
            Return refVLin
        End Get
    End Property

    Friend ReadOnly Property LastVLinOfWrd() As clsVLin
        Get
            If Not mintNWrd > 0 Then Return Nothing
            Return mVLin(mintNWrd - 1)
        End Get
    End Property

    ''' <summary>
    ''' Searches backwards through the word section only and returns Nothing when no line has the
    ''' type.
    ''' </summary>
    Friend ReadOnly Property LastVLinOfWrd(ByVal veintType As clsVLin.menuType) As clsVLin
        Get
            Dim intIVLin As Integer, refVLin As clsVLin = Nothing

            If mintNWrd > 0 Then
                For intIVLin = mintNWrd - 1 To 0 Step -1
                    If mVLin(intIVLin).meintType = veintType Then
                        refVLin = mVLin(intIVLin)
                        Exit For
                    End If
                Next
            End If
            Return refVLin
        End Get
    End Property

    Friend ReadOnly Property LastVLinOfPhr() As clsVLin
        Get
            If Not mintNVLin > mintNWrd Then Return Nothing
            Return mVLin(mintNVLin - 1)
        End Get
    End Property

    ''' <summary>
    ''' Searches backwards through the phrase section only and returns Nothing when no line has the
    ''' type.
    ''' </summary>
    Friend ReadOnly Property LastVLinOfPhr(ByVal veintType As clsVLin.menuType) As clsVLin
        Get
            Dim intIVLin As Integer, refVLin As clsVLin = Nothing

            If mintNVLin > mintNWrd Then
                For intIVLin = mintNVLin - 1 To mintNWrd Step -1
                    If mVLin(intIVLin).meintType = veintType Then
                        refVLin = mVLin(intIVLin)
                        Exit For
                    End If
                Next
            End If
            Return refVLin
        End Get
    End Property

    ''' <summary>
    ''' The Num of the last word line, minus the added blank line when blank lines are on. Example:
    ''' three Normal words plus a blank line give Num 4, so the result is 3.
    ''' </summary>
    Friend ReadOnly Property WrdNumMax() As Integer
        Get
            If mintNWrd = 0 Then Return 0
            If mblnBlankLines Then
                Return mVLin(mintNWrd - 1).Num - 1
            Else
                Return mVLin(mintNWrd - 1).Num
            End If
        End Get
    End Property

    Friend ReadOnly Property PhrNumMax() As Integer
        Get
            ' Returns 0 when there are no phrase lines; otherwise it works like WrdNumMax for the
            ' last phrase line.
            If mintNVLin = mintNWrd Then Return 0
            If mblnBlankLines Then
                Return mVLin(mintNVLin - 1).Num - 1
            Else
                Return mVLin(mintNVLin - 1).Num
            End If
        End Get
    End Property

    ''' <summary>
    ''' Hashes two entries together: first all word lines of the first entry, then all of the
    ''' second, then phrase lines taken in turns, one from each entry. The result depends on
    ''' argument order. Slot 0 of refVEntries is unused so that the indexes match the 1-to-2 loop.
    ''' </summary>
    Friend Shared Function Hash(ByVal vVEntry1 As clsVEntry, ByVal vVEntry2 As clsVEntry) As Integer

        Dim intI As Integer, intUseVEntry As Integer, intIVLin As Integer, refVEntry As clsVEntry
        Dim refVEntries(2) As clsVEntry, sb As New System.Text.StringBuilder

        refVEntries(1) = vVEntry1
        refVEntries(2) = vVEntry2
        For intUseVEntry = 1 To 2
            refVEntry = refVEntries(intUseVEntry)
            For intIVLin = 0 To refVEntry.mintNWrd - 1
                sb.Append(refVEntry.mVLin(intIVLin).HashText)
            Next intIVLin
        Next intUseVEntry
        intI = 0
        ' Continues until both entries run out of phrase lines; an entry with fewer phrase lines
        ' simply stops adding text.
        Do While vVEntry1.mintNWrd + intI < vVEntry1.mintNVLin Or vVEntry2.mintNWrd + intI < vVEntry2.mintNVLin
            For intUseVEntry = 1 To 2
                refVEntry = refVEntries(intUseVEntry)
                If refVEntry.mintNWrd + intI < refVEntry.mintNVLin Then sb.Append(refVEntry.mVLin(refVEntry.mintNWrd + intI).HashText)
            Next intUseVEntry
            intI += 1
        Loop

        Return sb.ToString.GetHashCode

    End Function

    ''' <summary>
    ''' Returns the default style stored for a context; this is "" unless the constructor read the
    ''' styles from a clsVF.
    ''' </summary>
    Friend Function DefSty(ByVal veintContext As clsVF.menuDefStyContext, ByVal vblnForMain As Boolean) As String

        Select Case veintContext
            Case clsVF.menuDefStyContext.Wrd : Return mstrDefStyWrd
            Case clsVF.menuDefStyContext.Phr : Return mstrDefStyPhr
            Case clsVF.menuDefStyContext.AddInf : Return mstrDefStyAddInf
            ' An unknown context is reported and falls back to the word style.
            Case Else : UnexpectedCase("") : Return mstrDefStyWrd
        End Select

    End Function

    'Computes boldness for keywords i.e. heteronyms in words or keywords in phrases
    '"rintStyIndTextBold" is used for text after keyword
    '"rintStyIndGrammarNormal" is used for a sequence of word divider symbols after a keyword
    '(This is simply the fastest way to code this)
    Friend Function StyBoldForKeywords(ByVal vStys As clsStys, ByVal vstrAutoTextRigPrefix() As String, _
                    Optional ByRef rintStyIndTextNormal As Integer = -1, _
                    Optional ByRef rintStyIndTextBold As Integer = -1, _
                    Optional ByRef rintStyIndGrammarNormal As Integer = -1, _
                    Optional ByVal vblnMayInsertSort As Boolean = True) As Boolean

        ' Only word lines are checked. The ByRef style indexes pass through each line's call, so
        ' values set by one line are seen by the next, and the result is True if any line reported
        ' bold.
        Dim intIVLin As Integer, blnMidSentBold As Boolean
        Dim blnAnyBold As Boolean = False

        For intIVLin = 0 To mintNWrd - 1
            blnMidSentBold = mVLin(intIVLin).StyBoldForKeyword(vStys, vstrAutoTextRigPrefix, rintStyIndTextNormal, rintStyIndTextBold, rintStyIndGrammarNormal, vblnMayInsertSort)
            If blnMidSentBold Then blnAnyBold = True
        Next

        Return blnAnyBold

    End Function

    ''' <summary>
    ''' Collects search keys from every non-comment word line, plus the text after "Plural: " in the
    ''' first element of a line's additional-info type 3, plus vstrExtraKeys. Returns Nothing when
    ''' no key was found; duplicate keys are kept.
    ''' </summary>
    Friend Function ExtractLemmaCore(ByVal vVF As clsVF, Optional ByVal vstrExtraKeys() As String = Nothing) As String()

        Dim lNWrd As Integer, refVLin As clsVLin, lang As clsISOLang
        Dim strKey As String, strKeys() As String = Nothing
        Const cstrPluralPrefix As String = "Plural: "

        'Abfragen sammeln
        lang = vVF.Lang(mintILang).ISOLang
        For lNWrd = 0 To mintNWrd - 1

            refVLin = mVLin(lNWrd)
            Select Case refVLin.meintType
                Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                Case Else
                    strKey = refVLin.ExtractLemmaCore(vVF)
                    ExtractLemmaCore_AddKey(strKey, strKeys)

                    If refVLin.mVAdds.HasInf Then
                        strKey = refVLin.mVAdds.mType(3).mElem(0).mstrText
                        ' No-break spaces (U+00A0) become normal spaces so that the prefix check
                        ' also matches text typed with them.
                        strKey = SReplace(strKey, ChrW(&HA0), " ", False)

                        If StrBeginsWith(strKey, cstrPluralPrefix, True) Then
                            strKey = NoPrefix(strKey, cstrPluralPrefix, False)
                            strKey = clsVLin.ExtractLemmaCoreRemoveWords(strKey, lang)
                            ExtractLemmaCore_AddKey(strKey, strKeys)
                        End If
                    End If

            End Select
        Next

        If Not vstrExtraKeys Is Nothing AndAlso vstrExtraKeys.Length > 0 Then
            For Each strKey In vstrExtraKeys
                ExtractLemmaCore_AddKey(strKey, strKeys)
            Next
        End If

        Return strKeys

    End Function

    ''' <summary>
    ''' Empty or Nothing keys are skipped; otherwise the array grows by one slot per key. For
    ''' example, Nothing becomes a one-element array.
    ''' </summary>
    Private Sub ExtractLemmaCore_AddKey(ByVal vstrIKey As String, ByRef rstrKeys() As String)

        If String.IsNullOrEmpty(vstrIKey) Then Exit Sub
        If rstrKeys Is Nothing Then
            ReDim Preserve rstrKeys(0)
        Else
            ReDim Preserve rstrKeys(rstrKeys.Length)
        End If
        rstrKeys(rstrKeys.Length - 1) = vstrIKey

    End Sub

    ''' <param name="vstrKeys">If vstrKeys Is Nothing or vstrKeys.Length = 0, then don't guess Gaps</param>
    Friend Function GuessGaps(ByVal vVF As clsVF, ByVal vstrKeys() As String, ByVal veintRequiredCertainty As clsZGapGuessing.menuCertainty, _
                              Optional ByRef rSpelling As clsSpelling = Nothing, _
                              Optional ByVal vResultLine() As clsZGapGuessingLine = Nothing, _
                              Optional ByVal vStats As clsZGapGuessingStats = Nothing) As Boolean

        ' Lets every phrase line guess its gaps against the keys and returns True only if some
        ' line actually changed values.
        Dim intNWrd As Integer, dblRequiredCertainty As Double, lang As clsISOLang

        ' Maps the certainty level to a threshold of 45, 60 or 80; an unexpected level is reported
        ' and the threshold stays 0.
        Select Case veintRequiredCertainty
            Case clsZGapGuessing.menuCertainty.Low : dblRequiredCertainty = 45
            Case clsZGapGuessing.menuCertainty.Medium : dblRequiredCertainty = 60
            Case clsZGapGuessing.menuCertainty.High : dblRequiredCertainty = 80
            Case Else
                UnexpectedCase("")
        End Select

        ' Without keys, the method returns before creating a clsSpelling, so rSpelling stays as
        ' the caller passed it.
        If vstrKeys Is Nothing OrElse vstrKeys.Length() = 0 Then Return False
        lang = vVF.Lang(mintILang).ISOLang
        ' The created clsSpelling goes back through ByRef so that the caller can reuse it for
        ' later entries.
        If rSpelling Is Nothing Then rSpelling = New clsSpelling
        GuessGaps = False
        For intNWrd = mintNWrd To mintNVLin - 1
            If mVLin(intNWrd).GuessGaps(vVF, lang, rSpelling, dblRequiredCertainty, vstrKeys, vStats, Nothing) Then _
                GuessGaps = True 'Use GuessGaps=True only when values where actively changed by GuessGaps
        Next

    End Function


#End Region


#Region "Update"

    ''' <summary>
    ''' Turns Form word lines into Normal lines. For language index 1, when there are such lines and
    ''' more than one word line, it moves all elements of additional-info type 3 from earlier word
    ''' lines to the last one. For language index 2, it removes noun markers placed after the "k"
    ''' style tag.
    ''' </summary>
    Friend Sub CorrectGruWo2009()

        Dim blnAnyForm As Boolean = False, intThisVLin As Integer
        Dim refVLin As clsVLin, refVAddType1 As clsVAddType, refVAddType2 As clsVAddType
        Dim strPluralInfNounSuffix As String, strNounSuffix As String, strPluralInfNounPrefix As String, strPluralInfNounBecomes As String

        For intThisVLin = 0 To mintNWrd - 1
            refVLin = mVLin(intThisVLin)
            If refVLin.meintType = clsVLin.menuType.Form Then
                blnAnyForm = True
                refVLin.meintType = clsVLin.menuType.Normal
            End If
        Next intThisVLin

        'Zusatzangaben der vorangehenden Wortzeilen an die letzte Wortzeile verschieben
        If blnAnyForm And mintILang = 1 And mintNWrd > 1 Then
            ' Elements are appended to the last word line in their original order; each one is
            ' copied through ToStringV before it is deleted from its old line.
            refVAddType1 = mVLin(mintNWrd - 1).mVAdds.mType(3)
            For intThisVLin = 0 To mintNWrd - 2
                refVLin = mVLin(intThisVLin)
                If Not refVLin.mVAdds.HasInf Then Continue For
                refVAddType2 = refVLin.mVAdds.mType(3)
                Do While refVAddType2.HasElem
                    refVAddType1.AddElem(refVAddType2.mElem(0).ToStringV(), False)
                    refVAddType2.DeleteVElem(0)
                Loop
            Next intThisVLin
        End If

        If mintILang = 2 Then
            strPluralInfNounSuffix = clsSty.Tag("k") & " n pl"
            strNounSuffix = clsSty.Tag("k") & " n"
            strPluralInfNounPrefix = clsSty.Tag("k") & " n "
            strPluralInfNounBecomes = clsSty.Tag("k") & " "
            For intThisVLin = 0 To mintNWrd - 1
                refVLin = mVLin(intThisVLin)
                ' The " n pl" suffix is removed before " n" is checked, so a text ending in the
                ' tag plus " n pl" loses the whole suffix in one step.
                If StrEndsWith(refVLin.mstrText, strPluralInfNounSuffix, True) Then 'Find entry "Knoten"
                    refVLin.mstrText = NoSuffix(refVLin.mstrText, strPluralInfNounSuffix, True)
                End If
                If StrEndsWith(refVLin.mstrText, strNounSuffix, True) Then 'Find entry "Knoten"
                    refVLin.mstrText = NoSuffix(refVLin.mstrText, strNounSuffix, True)
                End If
                ' A marker inside the text, the tag followed by " n ", is shortened to the tag
                ' plus a space.
                If InStr(refVLin.mstrText, strPluralInfNounPrefix) > 0 Then 'Find "der Knoten"
                    refVLin.mstrText = SReplace(refVLin.mstrText, strPluralInfNounPrefix, strPluralInfNounBecomes, False)
                End If
            Next
        End If

    End Sub

#End Region


#Region "Entry control and cleanup"

    ''' <summary>
    ''' Trims surrounding spaces from every line's text and from the elements of its additional-info
    ''' type 3. Returns True if anything changed. rblnCollision is only ever set to True here, never
    ''' reset, when a trim could join two words.
    ''' </summary>
    Friend Function Trim(ByRef rblnCollision As Boolean) As Boolean

        Dim intIVLin As Integer, refVLin As clsVLin, refVAddType As clsVAddType, lIElem As Integer, refVAddElem As clsVAddElem
        Dim blnRetVal As Boolean = False

        For intIVLin = 0 To mintNVLin - 1
            refVLin = mVLin(intIVLin)
            If intIVLin < mintNVLin - 1 Then
                TrimLine(refVLin.mstrText, intIVLin = 0, False, refVLin.mstrSepText, mVLin(intIVLin + 1).mstrSepText, blnRetVal, rblnCollision) 'Parameter blnIsFirst beinhaltet die Annahme, daß die erste Zeile bereits geprüft wurde und daher vorn kein Leerzeichen hat
            Else
                TrimLine(refVLin.mstrText, intIVLin = 0, True, refVLin.mstrSepText, "", blnRetVal, rblnCollision)
            End If
            If Not refVLin.mVAdds.HasInf Then Continue For
            refVAddType = refVLin.mVAdds.mType(3)
            For lIElem = 0 To refVAddType.mintNElem - 1
                refVAddElem = refVAddType.mElem(lIElem)
                If lIElem < refVAddType.mintNElem - 1 Then
                    TrimLine(refVAddElem.mstrText, lIElem = 0, False, refVAddElem.mstrSepText, refVAddType.mElem(lIElem + 1).mstrSepText, blnRetVal, rblnCollision)
                Else
                    TrimLine(refVAddElem.mstrText, lIElem = 0, True, refVAddElem.mstrSepText, "", blnRetVal, rblnCollision)
                End If
            Next
        Next intIVLin

        Return blnRetVal

    End Function

    ''' <summary>
    ''' Removes spaces at the start of the text (after a leading "[sty …]" tag) and at its end. It
    ''' flags a collision when the neighbouring separator gives no word break. Example: "[sty x]
    ''' Haus " with a previous separator "-" becomes "[sty x]Haus" and flags a collision; a next
    ''' separator ", " adds none.
    ''' </summary>
    Private Sub TrimLine(ByRef rstrText As String, ByVal vblnIsFirst As Boolean, ByVal vblnIsLast As Boolean, ByRef rstrPrevSep As String, ByVal vstrNextSep As String, _
                          ByRef rblnRetVal As Boolean, ByRef rblnCollision As Boolean)

        Dim intIRed As Integer

        If vblnIsFirst AndAlso StrBeginsWith(rstrPrevSep, " ", True) Then 'Unnötige Leerzeichen bei der Verarbeitung hinzugefügt
            rblnRetVal = True
            rstrPrevSep = LTrim(rstrPrevSep)
        End If

        intIRed = 1
        ' A leading style tag is skipped so that the space check looks at the first real
        ' character.
        If StrContainsAt(rstrText, intIRed, "[sty ", True) Then
            intIRed = InStr(intIRed, rstrText, "]")
            ' A style tag without "]" is reported and the text is left as it is.
            If intIRed = 0 Then
                UnexpectedCase("")
                Exit Sub
            End If
            intIRed += "]".Length
        End If
        ' After removing a leading space, the previous separator decides whether a collision is
        ' flagged; the first line has no previous word to join.
        If StrContainsAt(rstrText, intIRed, " ", True) Then
            rblnRetVal = True
            rstrText = Left(rstrText, intIRed - 1) & LTrim(Mid(rstrText, intIRed))
            'Verschmelzungs-Einschränkung
            If Not vblnIsFirst AndAlso TrimLeftCollision(rstrPrevSep) Then
                rblnCollision = True
            End If
        End If

        If StrEndsWith(rstrText, " ", True) Then 'muß wegen Style-Tag am Ende noch geschehen
            rblnRetVal = True
            rstrText = RTrim(rstrText)
            If Not vblnIsLast AndAlso TrimRightCollision(vstrNextSep) Then 'Am Ende unvermeidliche Verschmelzungs-Einschränkungen (ein Leerzeichen am Ende des Texts o. der Trennung ist kein Leerzeichen)
                rblnCollision = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns False when the separator before a line already breaks words: one containing "[par]"
    ''' or "[tab]", or ending in a space or "(". Any other separator, including an empty one, counts
    ''' as a collision.
    ''' </summary>
    Private Function TrimLeftCollision(ByVal vstrSepText As String) As Boolean

        'Trennungen, die darauf hindeuten daß es sich um verschiedene Worte handelt
        If InStr(vstrSepText, "[par]") > 0 Then Return False 'Absatz, Seitenwechsel...
        If InStr(vstrSepText, "[tab]") > 0 Then Return False 'Tab funktioniert nicht, da in den Eingabefeldern zur Vokabelerfassung dann kein Absatz möglich wäre
        If StrEndsWith(vstrSepText, " ", True) Or StrEndsWith(vstrSepText, "(", True) Then Return False 'Leerzeichen weglassen am Ende: 'ferner liefen' soll aus 'fern laufen' entstehen können, also darf kein Leerzeichen eingetragen werden
        'Darf nicht weggelassen werden, weil sonst auch "Vampyrbiss" aus "Vampyr beißt" entstehen könnte, wenn Regel hier nicht vorhanden wäre

        Return True

    End Function

    ''' <summary>
    ''' Returns False when the separator after a line breaks words: one containing "[par]" or
    ''' "[tab]", or starting with a space, ')', ',', '/', ':' or ';'.
    ''' </summary>
    Private Function TrimRightCollision(ByVal vstrSepText As String) As Boolean

        'Trennungen, die darauf hindeuten daß es sich um verschiedene Worte handelt
        If InStr(vstrSepText, "[par]") > 0 Then Return False 'Absatz, Seitenwechsel...
        If InStr(vstrSepText, "[tab]") > 0 Then Return False 'Tab funktioniert nicht, da in den Eingabefeldern zur Vokabelerfassung dann kein Absatz möglich wäre
        ' An empty next separator means the words would touch directly, so it counts as a
        ' collision.
        If String.IsNullOrEmpty(vstrSepText) Then Return True
        Select Case vstrSepText(0)
            Case " "c, ")"c, ","c, "/"c, ":"c, ";"c
                Return False
            Case Else
                Return True
        End Select

    End Function

#End Region 'Entry control and cleanup

End Class
