' Renders one side of a dictionary entry into a RichTextBox, and lets the user choose lines of a
' two-language entry to enter into a vocabulary. ToRTF walks the entry's lines and their
' additions, building each piece in a shared staging RichTextBox and pasting its RTF at the end of
' the target. For vocabulary entry, the calls must come in order. GetFromVEntry fills the instance
' list mDictVocLin, ShowInLstChoice turns that list into checklist rows, and EnterToVoc maps the
' checked rows back onto the same entry texts. Media files that are kept are queued for copying as
' [mc-n] tags.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms
Imports System.Drawing
Friend Class clsDictEntryVF

    ''' <summary>
    ''' ToRTF checks for this prefix without regard to case and shows the text after it in plain
    ''' italic Arial instead of rendering it.
    ''' </summary>
    Friend Const mstrRECORD_SET_NOT_FOUND As String = "<recordset not found>"
    ''' <summary>
    ''' Shared converter and staging box used by every rendering call: each ToRTFAddText call
    ''' overwrites their content before pasting, so rendering calls must not overlap.
    ''' </summary>
    Private Shared mRTF As New clsRTF
    Private Shared mrtfTemp As New System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Clears vDictMedSymbols and refills it with the text position of every media item written, so
    ''' positions stay valid only for this rendering of rtf.
    ''' </summary>
    Friend Shared Sub ToRTF(ByVal vVF As clsVF, ByVal vstrText As String, ByVal rtf As RichTextBox, ByVal vintIPart As Integer, ByVal vDictMedSymbols As clsDictMedSymbols, ByVal vsngFontSize As Single, ByVal vblnMedSymbol As Boolean, ByVal vColors As clsColors)

        Dim lblnCloseBracket As Boolean
        Dim lblnIsAdd As Boolean
        Dim lLin As Integer, lAdd As Integer, lintAddCount As Integer
        Dim lLinObj As clsVEntry
        Dim lVLin As clsVLin
        Dim lVAddElem As clsVAddElem
        Dim lVAddType As clsVAddType
        Dim lstrSepObj As String = ""
        Dim lSizeRatio As Integer

        vDictMedSymbols.Clear()


        If StrBeginsWith(vstrText, mstrRECORD_SET_NOT_FOUND, True) Then
            rtf.Text = ""
            rtf.Font = NewSecureFont("Arial", 12, FontStyle.Italic, GraphicsUnit.Point, 0)
            rtf.Text = Mid(vstrText, Len(mstrRECORD_SET_NOT_FOUND) + 1)
            Exit Sub
        End If

        ' The scale is the difference between two steps in gFontSizes: the requested size and
        ' style 0's size. For example, a request two steps above style 0's size gives +2, which
        ' every ToControl call then applies.
        lSizeRatio = gFontSizes.IndexOfSize(vsngFontSize) - gFontSizes.IndexOfSize(vVF.Stys.mSty(0).msngSize)
        clsMonoProblem.RTF_Rtf_set(rtf, "")

        ' The parsed entry is disposed at the end of the With block, once every line has been
        ' rendered.
        lLinObj = New clsVEntry(vintIPart, vstrText, False, True, False, True, vVF, -1, False, "")
        With lLinObj
            For lLin = 0 To (.mintNVLin - 1)
                lVLin = .mVLin(lLin)
                lblnIsAdd = False
                ' With lblnIsAdd False, ToRTFTreatText neither sets the bracket flag nor uses the
                ' addition count for the line text itself.
                ToRTFTreatText(vVF, lVLin.mstrSepText, lVLin.mstrText, lVLin.mVMeds, rtf, vintIPart, lVLin.DefStyContext, lblnIsAdd, lSizeRatio, lblnCloseBracket, lintAddCount, vDictMedSymbols, vsngFontSize, vblnMedSymbol, vColors, lVLin.IsPhr)
                ' Only the additions held at type index 3 are rendered after each line.
                lVAddType = lVLin.mVAdds.mType(3)
                ' The count and bracket flag are reset per line, so each line's additions open
                ' their own bracket group.
                lintAddCount = 0
                lblnIsAdd = True
                lblnCloseBracket = False
                For lAdd = 0 To lVAddType.mintNElem - 1
                    lVAddElem = lVAddType.mElem(lAdd)
                    lintAddCount += 1
                    ToRTFTreatText(vVF, lVAddElem.mstrSepText, lVAddElem.mstrText, lVAddElem.mVMeds, rtf, vintIPart, lVAddElem.DefStyContext, lblnIsAdd, lSizeRatio, lblnCloseBracket, lintAddCount, vDictMedSymbols, vsngFontSize, vblnMedSymbol, vColors, lVLin.IsPhr)
                Next lAdd
                ' Closes the group opened by the first addition. For example, a line "house" with
                ' additions "a" and "b" in bracket format renders as "house (a; b)".
                If lblnCloseBracket And lintAddCount > 0 Then
                    lstrSepObj = ")"
                    ToRTFTreatSep(vVF, vintIPart, rtf, lSizeRatio, lVLin.DefStyContext, lblnIsAdd, lstrSepObj, vColors)
                End If
            Next lLin
            .Dispose()
        End With


        ' Called after the last segment as well as at the start of each segment, so the final
        ' content of rtf is taken into account.
        vDictMedSymbols.RestrictPosMax(rtf)

        ' The insertions leave the caret at the end, so it is moved back to the start with nothing
        ' selected.
        rtf.SelectionStart = 0
        rtf.SelectionLength = 0

    End Sub

    ''' <summary>
    ''' Writes a separator, then a marker for each media item, then the text itself, all appended at
    ''' the end of rtf.
    ''' </summary>
    Private Shared Sub ToRTFTreatText(ByVal vVF As clsVF, ByVal vstrSepText As String, ByVal vstrText As String, ByVal vVMeds As clsVMeds, ByVal rtf As RichTextBox, ByVal vintIPart As Integer, ByVal veintDefStyContext As clsVF.menuDefStyContext, ByVal vblnIsAdd As Boolean, ByVal vintScaleAdd As Integer, ByRef rblnCloseBracket As Boolean, ByVal vintNAdd As Integer, ByVal vDictMedSymbols As clsDictMedSymbols, ByVal vsngFontSize As Single, ByVal vblnMedSymbol As Boolean, ByVal vColors As clsColors, ByVal vblnIsPhr As Boolean)


        Dim lintMed As Integer, lintMT As Integer, lstrMedSymbol As String
        Dim lVMedElem As clsVMedElem


        vDictMedSymbols.RestrictPosMax(rtf)

        ' For the first addition of a line, the compose format replaces any separator given with
        ' an opening one. It sets the ByRef bracket flag so that ToRTF later writes ")". Later
        ' additions fall back to "; " only when they have no separator of their own.
        If vblnIsAdd Then
            If vintNAdd = 1 Then
                Select Case vVF.StysCommon.ComposeFormatInf(vblnIsPhr)
                    Case clsStys.menuComposeFormat.Bracks
                        vstrSepText = " ("
                        rblnCloseBracket = True
                    Case clsStys.menuComposeFormat.NoBracks
                        vstrSepText = " "
                    Case clsStys.menuComposeFormat.ParBracks
                        vstrSepText = "[par]("
                        rblnCloseBracket = True
                    Case clsStys.menuComposeFormat.ParNoBracks
                        vstrSepText = "[par]"
                    Case Else
                        UnexpectedCase("")
                End Select
            Else
                If String.IsNullOrEmpty(vstrSepText) Then vstrSepText = "; "
            End If
        End If

        ' Separators are always styled in the word context, whatever context the text uses.
        If Not String.IsNullOrEmpty(vstrSepText) Then
            ToRTFTreatSep(vVF, vintIPart, rtf, vintScaleAdd, clsVF.menuDefStyContext.Wrd, vblnIsAdd, vstrSepText, vColors)
        End If

        ' Only media types 0 to 3 are handled; the pass with index 4 matches no case and does
        ' nothing.
        For lintMT = 0 To 4
            Select Case lintMT
                Case 0 To 3
                    For lintMed = 0 To vVMeds.mType(lintMT).mintNElem - 1
                        lVMedElem = vVMeds.mType(lintMT).mElem(lintMed)
                        ' The position is where the next text will go. It is the text length,
                        ' minus 2 when rtf ends in CRLF, because ToRTFAddText inserts before that
                        ' trailing break.
                        vDictMedSymbols.Add(CType(lintMT, modMain.genuMT), lVMedElem.mstrText, Len(rtf.Text) - IIfInt(Right(rtf.Text, vbCrLf.Length) = Chr(13) & Chr(10), 2, 0), 0)
                        If vblnMedSymbol Then

                            Select Case lintMT
                                Case 0
                                    lstrMedSymbol = "¤  "
                                Case 1
                                    lstrMedSymbol = ""
                                Case 2
                                    lstrMedSymbol = ""
                                Case 3
                                    lstrMedSymbol = ""
                                Case Else
                                    lstrMedSymbol = ""
                            End Select

                            ' A symbol bypasses style conversion: it is loaded into the staging
                            ' box in bold Arial of at least 6 points, then pasted as is with
                            ' vblnCallTextToRTF False.
                            If lstrMedSymbol <> "" Then
                                clsMonoProblem.RTF_Rtf_set(mrtfTemp, "")
                                With mrtfTemp
                                    .Font = NewSecureFont("Arial", MaxSng(vsngFontSize, 6), FontStyle.Bold, GraphicsUnit.Point, 0)
                                    .Text = lstrMedSymbol
                                End With
                                ToRTFAddText(vVF, vintIPart, rtf, lstrMedSymbol, vintScaleAdd, veintDefStyContext, vblnIsAdd, False, vColors)
                            End If
                        End If
                    Next lintMed
            End Select
        Next lintMT




        ' The item text itself always goes through vocabulary-format conversion in the staging box
        ' before being pasted.
        ToRTFAddText(vVF, vintIPart, rtf, vstrText, vintScaleAdd, veintDefStyContext, vblnIsAdd, True, vColors)

    End Sub

    ''' <summary>
    ''' Pastes the staging box's content at the end of rtf. With vblnCallTextToRTF True, it first
    ''' rebuilds that content from vstrIAddText using the default style for the context; additions
    ''' use the flag Not vblnIsAdd.
    ''' </summary>
    Private Shared Sub ToRTFAddText(ByVal vVF As clsVF, ByVal vintIPart As Integer, ByVal rtf As RichTextBox, ByVal vstrIAddText As String, ByVal vintScaleAdd As Integer, ByVal veintDefStyContext As clsVF.menuDefStyContext, ByVal vblnIsAdd As Boolean, ByVal vblnCallTextToRTF As Boolean, ByVal vColors As clsColors)


        If vblnCallTextToRTF Then
            mRTF.FromVocFormat(vstrIAddText, vVF.DefSty(vintIPart, veintDefStyContext, Not vblnIsAdd), True, True, vVF.Stys)
            mRTF.ToControl(mrtfTemp, 0, vintScaleAdd, "", vVF.Stys, vVF.MainCS(vintIPart), vColors, False)
        End If


        ' When the RTF declares any of these four font charsets, positions are computed from twice
        ' the plain-text length rather than the length itself.
        If InStr(rtf.Rtf, "fcharset128") > 0 Or InStr(rtf.Rtf, "fcharset129") > 0 Or InStr(rtf.Rtf, "fcharset134") > 0 Or InStr(rtf.Rtf, "fcharset136") > 0 Then
            ' When the text ends in CRLF, that break is selected so the pasted RTF replaces it
            ' rather than landing after it.
            If StrEndsWith(rtf.Text, Chr(13) & Chr(10), True) Then
                rtf.SelectionStart = 2 * Len(rtf.Text)
                rtf.SelectionStart = MaxInt(rtf.SelectionStart - 2, 0)
                rtf.SelectionLength = MaxInt(vbCrLf.Length, 0)
            Else
                rtf.SelectionStart = 2 * Len(rtf.Text)
            End If
        Else
            If StrEndsWith(rtf.Text, Chr(13) & Chr(10), True) Then
                rtf.SelectionStart = MaxInt(Len(rtf.Text) - vbCrLf.Length, 0)
                rtf.SelectionLength = MaxInt(vbCrLf.Length, 0)
            Else
                rtf.SelectionStart = Len(rtf.Text)
            End If
        End If


        mrtfTemp.SelectionStart = 0
        ' Selects all of the staging content, using the same doubled length under those charsets,
        ' and its SelectedRtf is pasted over rtf's current selection.
        If InStr(mrtfTemp.Rtf, "fcharset128") > 0 Or InStr(mrtfTemp.Rtf, "fcharset129") > 0 Or InStr(mrtfTemp.Rtf, "fcharset134") > 0 Or InStr(mrtfTemp.Rtf, "fcharset136") > 0 Then
            mrtfTemp.SelectionLength = 2 * Len(mrtfTemp.Text)
        Else
            mrtfTemp.SelectionLength = Len(mrtfTemp.Text)
        End If
        clsMonoProblem.RTF_SelectedRtf_set(rtf, mrtfTemp.SelectedRtf)

    End Sub

    Private Shared Sub ToRTFTreatSep(ByVal vVF As clsVF, ByVal vintIPart As Integer, ByVal rtf As RichTextBox, ByVal vintScaleAdd As Integer, ByVal veintDefStyContext As clsVF.menuDefStyContext, ByVal vblnIsAdd As Boolean, ByRef rstrISep As String, ByVal vColors As clsColors)

        Dim lstrSep As String

        ' "[par]" becomes a CRLF in the caller's variable as well, being ByRef; "[tab]" becomes "
        ' - " only in the pasted text.
        rstrISep = SReplace(rstrISep, "[par]", Chr(13) & Chr(10), False)
        lstrSep = SReplace(rstrISep, "[tab]", " - ", False)
        ToRTFAddText(vVF, vintIPart, rtf, lstrSep, vintScaleAdd, veintDefStyContext, vblnIsAdd, True, vColors)

    End Sub

    Private Function EnterToVocTreatMedElem_OLD(ByVal vintILang As Integer, ByVal veintIMT As modMain.genuMT, ByVal vstrMedElem As String, ByVal vNewEntry As clsDictNewEntry, ByVal vblnInGap As Boolean, ByVal vblnInAdds As Boolean, ByVal vblnInPhr As Boolean) As String

        Dim lstrSourceCapt As String
        Dim lblnIsRef As Boolean
        Dim lSuffix As String
        Dim lMediaInf As Byte

        UnexpectedCase("")

        lblnIsRef = False

        If frmDict.DictResultCurVocAuthorType() = clsVF.menuAuthorType.Publisher Then
            If InstrCount(vstrMedElem, CStr(DirSep()), 0, 0, False) = 1 Then
                lblnIsRef = True
            End If
        End If

        lSuffix = SuffixOfFile(vstrMedElem, False)

        lMediaInf = CType(IIfInt(vblnInAdds, 2, 1), Byte)
        lMediaInf = CType(lMediaInf + IIfInt(vblnInGap, 2, 0), Byte)
        lMediaInf = CType(lMediaInf + IIfInt(vblnInPhr, 4, 0), Byte)
        lMediaInf = CType(lMediaInf + IIfInt(vintILang = 2, 13, 0), Byte)

        lstrSourceCapt = ""

        vNewEntry.AddMed(New clsDictNewEntryMed(vintILang, veintIMT, frmDict.DictResultCurMediaSources(vintILang)(veintIMT), vstrMedElem, lblnIsRef, lSuffix, CType(96 + lMediaInf, Byte), lstrSourceCapt, False))

        Return "[mc-" & DataStr(vNewEntry.CountMed) & "]"

    End Function

    ''' <summary>
    ''' Queues one media file in vNewEntry and returns the [mc-n] tag that stands for it, where n is
    ''' the media count after adding. For example, the third file queued gives "[mc-3]".
    ''' </summary>
    Private Function EnterToVocTreatMedElem(ByVal vintILang As Integer, ByVal veintIMT As modMain.genuMT, ByVal vVMeds As clsVMeds, ByVal vVMedElem As clsVMedElem, ByVal vNewEntry As clsDictNewEntry, ByVal vDestVF As clsVF) As String

        Dim lstrSourceCapt As String
        Dim lblnIsRef As Boolean
        Dim lSuffix As String
        Dim lMediaInf As Byte
        Dim oAutoText As clsAutoText
        Dim laResult() As String

        lblnIsRef = False

        ' For a publisher vocabulary, a path with exactly one directory separator is marked as a
        ' reference.
        If frmDict.DictResultCurVocAuthorType() = clsVF.menuAuthorType.Publisher Then
            If InstrCount(vVMedElem.mstrText, CStr(DirSep()), 0, 0, False) = 1 Then
                lblnIsRef = True
            End If
        End If

        lSuffix = SuffixOfFile(vVMedElem.mstrText, False)

        ' The media info byte adds up flags: 1 for a line or 2 for an addition, +2 in a gap, +4 in
        ' a phrase, +13 for language 2. For example, a phrase addition in language 2 gives
        ' 2+4+13=19, stored as 96+19=115.
        lMediaInf = CType(IIfInt(vVMeds.BelongsToAddElem, 2, 1), Byte)
        lMediaInf = CType(lMediaInf + IIfInt(vVMeds.BelongsToGap, 2, 0), Byte)
        lMediaInf = CType(lMediaInf + IIfInt(vVMeds.ParentLin.IsPhr, 4, 0), Byte)
        lMediaInf = CType(lMediaInf + IIfInt(vintILang = 2, 13, 0), Byte)

        lstrSourceCapt = ""
        ' When the destination defines an auto text for this media type, its first result, applied
        ' to the owning gap, addition or line text, becomes the source caption.
        oAutoText = vDestVF.mAutoTexts(vintILang).AutoText(vVMeds.ParentLin.IsPhr, veintIMT)
        frmDict.DictResultCurVocAuthorType()
        If Not oAutoText Is Nothing Then
            Dim lstrText As String
            If vVMeds.BelongsToGap Then
                lstrText = vVMeds.ParentGap.Text
            ElseIf vVMeds.BelongsToAddElem Then
                lstrText = vVMeds.ParentAddElem.mstrText
            Else
                lstrText = vVMeds.ParentLin.mstrText
            End If
            laResult = oAutoText.Result(lstrText, vDestVF.StysCommon)
            If Not laResult Is Nothing AndAlso laResult.Length > 0 Then
                lstrSourceCapt = laResult(0)
            End If
        End If

        vNewEntry.AddMed(New clsDictNewEntryMed(vintILang, veintIMT, frmDict.DictResultCurMediaSources(vintILang)(veintIMT), vVMedElem.mstrText, lblnIsRef, lSuffix, CType(96 + lMediaInf, Byte), lstrSourceCapt, vVMeds.BelongsToLin))

        Return "[mc-" & DataStr(vNewEntry.CountMed) & "]"

    End Function

    ''' <summary>
    ''' Rebuilds mDictVocLin from both language texts: word lines first, then phrase pairs. The
    ''' items are numbered exactly as EnterToVoc counts them.
    ''' </summary>
    Friend Sub GetFromVEntry(ByVal vstrEntry() As String, ByVal vStysCommon As clsStys)

        Dim lshoILang As Short, lblnIsPhr As Boolean, lintLinCount As Integer
        Dim laEntry(2) As String
        Dim laStartObj(2) As Integer, laBeginObj(2) As Integer
        Dim laStr(2) As String
        Dim lStartTestLinObj As Integer

        mintNDictVocLin = 0
        For lshoILang = 1 To 2
            laEntry(lshoILang) = TagCont(0, vstrEntry(lshoILang), "[ent]", "[/ent]", True, "")
            ' Separators, additions, media and gap references are stripped, so captions show only
            ' the line text.
            laEntry(lshoILang) = NoGapRefs(NoMedCont(NoAddCont(RemoveTags(laEntry(lshoILang), "[sep]", "[/sep]"))))
            laEntry(lshoILang) = SReplace(laEntry(lshoILang), "[srt]", "", False)
            ' Lines from the first "[phr]" on are phrases. Without one, the start is set past the
            ' end, so every line counts as a word line.
            laStartObj(lshoILang) = InStr(laEntry(lshoILang), "[phr]") : If laStartObj(lshoILang) = 0 Then laStartObj(lshoILang) = Len(laEntry(lshoILang)) + 1
            laBeginObj(lshoILang) = 0
        Next lshoILang

        lblnIsPhr = False
        For lshoILang = 1 To 2
            lintLinCount = 0
            lStartTestLinObj = laBeginObj(lshoILang)
            Do
                lStartTestLinObj = InStr(lStartTestLinObj + 1, laEntry(lshoILang), "[lin")
                ' Stops at the first line past the phrase start. It keeps that position minus 1 so
                ' the phrase pass's InStr from position+1 finds the same line again; 0 means no
                ' lines remain.
                If lStartTestLinObj = 0 Or lStartTestLinObj > laStartObj(lshoILang) Then
                    laBeginObj(lshoILang) = IIfInt(lStartTestLinObj = 0, 0, lStartTestLinObj - 1)
                    Exit Do
                Else
                    ' Comment lines ("[lin.c]") get no item and no number, matching the
                    ' non-comment counting in EnterToVocLin.
                    If Not StrContainsAt(laEntry(lshoILang), lStartTestLinObj, "[lin.c]", True, 0) Then
                        lintLinCount += 1
                        laStr(lshoILang) = TagCont(lStartTestLinObj, laEntry(lshoILang), "[lin", "[/lin]", True, "")
                        AddDictVocLin(laStr, lshoILang, lblnIsPhr, lintLinCount, vStysCommon)
                    End If
                End If
            Loop
            ' One word separator item is placed after language 1's word lines.
            If lshoILang = 1 Then AddDictVocLinSep(lblnIsPhr)
        Next lshoILang


        lblnIsPhr = True
        lintLinCount = 0
        Do
            For lshoILang = 1 To 2
                laStr(lshoILang) = ""
                ' Each pass advances a language to its next non-comment line. A language that runs
                ' out reaches 0 and contributes "" from then on, so uneven sides still pair by
                ' position.
                Do While laBeginObj(lshoILang) > 0
                    laBeginObj(lshoILang) = InStr(laBeginObj(lshoILang) + 1, laEntry(lshoILang), "[lin")
                    If laBeginObj(lshoILang) > 0 Then
                        If Not StrContainsAt(laEntry(lshoILang), laBeginObj(lshoILang), "[lin.c]", True, 0) Then
                            laStr(lshoILang) = TagCont(laBeginObj(lshoILang), laEntry(lshoILang), "[lin", "[/lin]", True, "")
                            Exit Do
                        End If
                    End If
                Loop
            Next lshoILang

            lintLinCount += 1

            If laStr(1) <> "" Or laStr(2) <> "" Then
                ' The phrase separator is added only before the first pair and only when that pair
                ' has text.
                If lintLinCount = 1 Then
                    AddDictVocLinSep(lblnIsPhr)
                End If

                AddDictVocLin(laStr, lshoILang, lblnIsPhr, lintLinCount, vStysCommon)
            End If

        Loop Until laBeginObj(1) = 0 And laBeginObj(2) = 0

    End Sub

    ''' <summary>
    ''' Enters the lines checked in lstChoice, whose items GetFromVEntry built from the same texts
    ''' vstrEntry(1) and vstrEntry(2): word item c of a language is the c-th word line of that side
    ''' that is no comment, phrase item c the c-th such phrase line of both sides. With
    ''' mblnPhraseSingle each checked phrase pair becomes an entry of its own.
    ''' </summary>
    Friend Sub EnterToVoc(ByVal vstrEntry() As String, ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, ByVal vNewEntry As clsDictNewEntry, ByVal vActDest As clsAct, ByVal vUser As clsUser)

        Dim lVEntry(2) As clsVEntry
        Dim lstrWrd(2) As String, lstrPhr(2) As String
        Dim lshoILang As Short
        Dim lintItem As Integer

        For lshoILang = 1 To 2
            lVEntry(lshoILang) = New clsVEntry(lshoILang, vstrEntry(lshoILang))
            lstrWrd(lshoILang) = ""
            lstrPhr(lshoILang) = ""
        Next lshoILang

        vNewEntry.ClearMed()
        For lintItem = 1 To mintNDictVocLin
            If Not IsChosen(lstChoice, lintItem) Then Continue For
            With mDictVocLin(lintItem)
                If Not .mblnIsPhr Then
                    lstrWrd(.mshoLang) &= EnterToVocLin(lVEntry(.mshoLang), False, .mintLinCount, lstrWrd(.mshoLang) = "", vDictOpt, vNewEntry, vActDest.mVF)
                ElseIf Not vDictOpt.mblnPhraseSingle Then
                    For lshoILang = 1 To 2
                        lstrPhr(lshoILang) &= EnterToVocLin(lVEntry(lshoILang), True, .mintLinCount, lstrPhr(lshoILang) = "", vDictOpt, vNewEntry, vActDest.mVF)
                    Next lshoILang
                End If
            End With
        Next lintItem
        For lshoILang = 1 To 2
            vNewEntry.PartClear(lshoILang)
            vNewEntry.PartAddWrd(lshoILang, lstrWrd(lshoILang))
            vNewEntry.PartAddPhr(lshoILang, lstrPhr(lshoILang))
        Next lshoILang
        vNewEntry.EnterToVoc(vActDest, vDictOpt, vUser)

        If vDictOpt.mblnPhraseSingle Then
            For lintItem = 1 To mintNDictVocLin
                If Not IsChosen(lstChoice, lintItem) OrElse Not mDictVocLin(lintItem).mblnIsPhr Then Continue For
                vNewEntry.ClearMed()
                For lshoILang = 1 To 2
                    vNewEntry.PartClear(lshoILang)
                    vNewEntry.PartAddWrd(lshoILang, EnterToVocLin(lVEntry(lshoILang), True, mDictVocLin(lintItem).mintLinCount, True, vDictOpt, vNewEntry, vActDest.mVF))
                Next lshoILang
                vNewEntry.EnterToVoc(vActDest, vDictOpt, vUser)
            Next lintItem
        End If

        lVEntry(1).Dispose()
        lVEntry(2).Dispose()

    End Sub

    ''' <summary>
    ''' Separator items (line count 0) are never chosen.
    ''' </summary>
    Private Function IsChosen(ByVal lstChoice As CheckedListBox, ByVal vintItem As Integer) As Boolean
        ' Item numbers are 1-based and list rows 0-based, so item n is row n-1.
        If mDictVocLin(vintItem).mintLinCount = 0 Or vintItem > lstChoice.Items.Count Then Return False
        Return lstChoice.GetItemChecked(vintItem - 1)
    End Function

    ''' <summary>
    ''' The [lin] text of the vintCount-th line of the block, or "" when that side has none. The
    ''' first line of a block loses its separator. Additions stay only with mblnEnterAdd, media only
    ''' with mblnEnterMedRef; with mblnEnterMedFile as well, each kept media file is queued in
    ''' vNewEntry for copying and stands as its [mc-n] tag.
    ''' </summary>
    Private Function EnterToVocLin(ByVal vVEntry As clsVEntry, ByVal vblnIsPhr As Boolean, ByVal vintCount As Integer, ByVal vblnFirstInBlock As Boolean, ByVal vDictOpt As clsDictOpt, ByVal vNewEntry As clsDictNewEntry, ByVal vDestVF As clsVF) As String

        Dim lVLin As clsVLin = Nothing
        Dim lVMeds As clsVMeds
        Dim lMedsList As clsVMedsList
        Dim lintLin As Integer, lintMT As Integer, lintMed As Integer
        Dim lstrLin As String

        For lintLin = IIfInt(vblnIsPhr, vVEntry.mintNWrd, 0) To IIfInt(vblnIsPhr, vVEntry.mintNVLin, vVEntry.mintNWrd) - 1
            If Not vVEntry.mVLin(lintLin).IsCommentOrGeneralComment Then
                vintCount -= 1
                If vintCount = 0 Then
                    lVLin = vVEntry.mVLin(lintLin)
                    Exit For
                End If
            End If
        Next lintLin
        If lVLin Is Nothing Then Return ""

        ' This changes the shared parsed line, which EnterToVoc keeps for the whole call.
        If vblnFirstInBlock Then lVLin.mstrSepText = ""
        If vDictOpt.mblnEnterMedRef And vDictOpt.mblnEnterMedFile Then
            lMedsList = New clsVMedsList(vVEntry)
            For lintMed = 1 To lMedsList.Count
                lVMeds = lMedsList.Item(lintMed)
                ' Only media of the chosen line are taken, and media of its additions only when
                ' additions are entered.
                If lVMeds.ParentLin Is lVLin And (vDictOpt.mblnEnterAdd Or Not lVMeds.BelongsToAddElem) Then
                    ' Phonetics (genuMT.Pho) is text, not a file.
                    For lintMT = genuMT.Aud To genuMT.Txt
                        With lVMeds.mType(lintMT)
                            For lintElem As Integer = 0 To .mintNElem - 1
                                ' Each file name is replaced in place by its tag, so ToStringV
                                ' below writes the tag in its place.
                                .mElem(lintElem).mstrText = EnterToVocTreatMedElem(vVEntry.mintILang, CType(lintMT, modMain.genuMT), lVMeds, .mElem(lintElem), vNewEntry, vDestVF)
                            Next lintElem
                        End With
                    Next lintMT
                End If
            Next lintMed
            lMedsList.Dispose()
        End If

        lstrLin = lVLin.ToStringV(False)
        If Not vDictOpt.mblnEnterAdd Then lstrLin = NoAddCont(lstrLin)
        If Not vDictOpt.mblnEnterMedRef Then lstrLin = NoMedCont(lstrLin)
        Return lstrLin

    End Function

    ''' <summary>
    ''' Grows mDictVocLin, whose slot 0 stays unused, and creates objects for the new slots; it
    ''' never shrinks the array.
    ''' </summary>
    Private Sub ReDimDictVocLin(ByVal vintNewDim As Integer)

        Dim lintNewObj As Integer

        If vintNewDim > mintMDictVocLin Then
            ReDim Preserve mDictVocLin(CInt(vintNewDim))
            For lintNewObj = mintMDictVocLin + 1 To vintNewDim
                mDictVocLin(lintNewObj) = New clsDictVocEntryLin()
            Next lintNewObj
            mintMDictVocLin = CInt(vintNewDim)
        End If

    End Sub

    Private Sub AddDictVocLin(ByVal vstrCapt As String, ByVal vshoLang As Short, ByVal vblnIsPhr As Boolean, ByVal vintLinCount As Integer)

        mintNDictVocLin += 1
        If mintNDictVocLin > mintMDictVocLin Then
            ' Grows with 10 spare slots: the first item raises the bound from 0 to 11.
            ReDimDictVocLin(mintNDictVocLin + 10)
        End If
        mDictVocLin(mintNDictVocLin).SetAll(vstrCapt, vshoLang, vblnIsPhr, vintLinCount)

    End Sub

    Private Sub AddDictVocLin(ByVal vstrILin() As String, ByVal vshoILang As Short, ByVal vblnIsPhr As Boolean, ByVal vintLinCount As Integer, ByVal vStysCommon As clsStys)

        If vblnIsPhr Then
            ' A phrase item's caption is "language 1 = language 2" and it is stored with language
            ' 3; a word item keeps its own language.
            AddDictVocLin(vStysCommon.VocCapt(CStr(vstrILin(1)), Nothing, TriState.UseDefault, True) & " = " & vStysCommon.VocCapt(CStr(vstrILin(2)), Nothing, TriState.UseDefault, True), 3, vblnIsPhr, vintLinCount)
        Else
            AddDictVocLin(vStysCommon.VocCapt(CStr(vstrILin(vshoILang)), Nothing, TriState.UseDefault, True), vshoILang, vblnIsPhr, vintLinCount)
        End If

    End Sub

    Private Sub AddDictVocLinSep(ByVal vblnIsPhr As Boolean)

        If vblnIsPhr Then
            AddDictVocLin(frmDict.mstrCHOICE_PHR_SEP, 0, vblnIsPhr, 0)
        Else
            AddDictVocLin(frmDict.mstrCHOICE_WRD_SEP, 0, vblnIsPhr, 0)
        End If

    End Sub

    ''' <summary>
    ''' Appends one row per item without clearing the list, so IsChosen's row mapping holds only
    ''' when the list held no earlier rows.
    ''' </summary>
    Friend Sub ShowInLstChoice(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt)

        Dim lintCount As Integer, lshoLangIndex As Short
        Dim lVDictEntry As clsDictVocEntryLin

        If mintNDictVocLin > 0 Then
            For lintCount = 1 To mintNDictVocLin
                lVDictEntry = mDictVocLin(lintCount)
                lstChoice.Items.Add(lVDictEntry.mstrCapt)
                ' Option index 0 applies to word lines and 1 to phrase lines.
                lshoLangIndex = IIfSho(lVDictEntry.mblnIsPhr, 1, 0)
                If lVDictEntry.mintLinCount = 0 Then
                    lstChoice.SetItemChecked(lintCount - 1, False)
                Else
                    ' A line starts checked when its kind is enabled and its number is within the
                    ' limit. For example, with a limit of 3, the first three word lines of each
                    ' language are checked.
                    lstChoice.SetItemChecked(lintCount - 1,
                        vDictOpt.mblnMeanSent(lshoLangIndex) And lVDictEntry.mintLinCount <= vDictOpt.mintMaxTotal(lshoLangIndex))
                End If
            Next lintCount
        End If

    End Sub

    ''' <summary>
    ''' One checklist item. mshoLang is 0 for a separator, 1 or 2 for a word line of that language,
    ''' and 3 for a phrase pair. mintLinCount is 0 for separators, otherwise the line's number
    ''' within its block.
    ''' </summary>
    Private Class clsDictVocEntryLin
        Friend mstrCapt As String
        Friend mshoLang As Short
        Friend mblnIsPhr As Boolean
        Friend mintLinCount As Integer

        Friend Sub Clear()

            mstrCapt = ""
            mshoLang = 0
            mblnIsPhr = False
            mintLinCount = 0

        End Sub

        Friend Sub SetAll(ByVal vstrCapt As String, ByVal vshoLang As Short, ByVal vblnIsPhr As Boolean, ByVal vintLinCount As Integer)

            mstrCapt = vstrCapt
            mshoLang = vshoLang
            mblnIsPhr = vblnIsPhr
            mintLinCount = vintLinCount

        End Sub

    End Class 'clsDictVocEntryLin
    ''' <summary>
    ''' 1-based item list: mintNDictVocLin is the number of items in use, and mintMDictVocLin the
    ''' highest allocated index.
    ''' </summary>
    Private mDictVocLin() As clsDictVocEntryLin
    Private mintNDictVocLin As Integer, mintMDictVocLin As Integer

End Class 'clsDictEntryVF
