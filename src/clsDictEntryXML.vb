''' <summary>
''' Parses one dictionary entry's text into a chain of tags and groups them into entries, each made
''' of per-language, per-block line lists. It then renders the chain as formatted rich text, fills a
''' checklist for choosing lines, and hands the chosen lines to vocabulary entry building. The
''' constructor does all the parsing. ToRTF walks the tag chain directly, while ShowInLstChoice and
''' EnterToVoc walk the grouped entries in mEntry. Entry 0 collects everything before the first tag
''' named by mstrPOSSeparatingNum, and each later slot holds one section after such a tag. Dispose
''' only drops references, after which ToRTF writes an empty italic box.
''' </summary>
Friend Class clsDictEntryXML
    ''' <summary>
    ''' One RichTextBox shared by all instances. It is cleared before each text piece is formatted
    ''' in it, and that piece's RTF is then copied into the target box.
    ''' </summary>
    Private Shared mrtfTemp As New RichTextBox
    Private mXMLTag As clsDictEntryXMLTag
    Private mEDict As clsEDict
    Private mDict As clsDict

    ''' <summary>
    ''' Indexed 1 and 2 for the two languages; slot 0 stays unused.
    ''' </summary>
    Friend mLangInDict(2) As clsLanguage
    ''' <summary>
    ''' Tag name that starts a new entry section; both the parser and the renderer compare tag names
    ''' with it.
    ''' </summary>
    Friend mstrPOSSeparatingNum As String
    ''' <summary>
    ''' Starts with one slot, so entry 0 exists even when parsing stops early.
    ''' </summary>
    Private mEntry() As clsDictEntryXMLEntry = {Nothing}

    ''' <summary>
    ''' Index of the last used slot in mEntry, so 0 means only entry 0 exists; a text with two
    ''' separator tags ends with 2.
    ''' </summary>
    Private mintNEntryNumI As Integer

    Friend Sub New(ByVal vstrText As String, ByVal veintTextDataType As clsDicts.menuDataType, ByVal vEDict As clsEDict, ByVal vDict As clsDict)
        Dim curEntry As clsDictEntryXMLEntry
        Dim curTag As clsDictEntryXMLTag
        Dim CurLinTag As clsDictEntryXMLTag
        Dim curLin As clsDictEntryXMLLin

        ' When both dictionaries are given, the languages of vDict are the ones kept, since they
        ' are assigned second.
        mEDict = vEDict
        If mEDict IsNot Nothing Then
            mLangInDict(1) = mEDict.Lang1
            mLangInDict(2) = mEDict.Lang2
        End If
        mDict = vDict
        If mDict IsNot Nothing Then
            mLangInDict(1) = mDict.mLang1
            mLangInDict(2) = mDict.mLang2
        End If

        mEntry(0) = New clsDictEntryXMLEntry(True, Me)
        mstrPOSSeparatingNum = clsEDict.PosSeparatingNum(vEDict)

        Select Case veintTextDataType
            Case clsDicts.menuDataType.XML, clsDicts.menuDataType.EDict
                '   Ok
            Case Else
                ' Any other data type leaves mXMLTag empty, which ToRTF shows as an empty box, and
                ' entry 0 stays without lines.
                UnexpectedCase("")
                Exit Sub
        End Select
        mXMLTag = New clsDictEntryXMLTag(vstrText, vEDict, vDict)

        ' The entry tag must be the first or second tag of the chain. Otherwise parsing stops with
        ' only an empty entry 0, but mXMLTag stays set, so ToRTF still renders the text.
        CurLinTag = mXMLTag
        If CurLinTag.mstrName <> "entry" Then
            CurLinTag = CurLinTag.NextTag
            If CurLinTag Is Nothing OrElse CurLinTag.mstrName <> "entry" Then
                UnexpectedCase("")
                Exit Sub
            End If
        End If
        CurLinTag.PrepareEnterToVoc(vstrText, vEDict)
        curTag = CurLinTag

        mintNEntryNumI = 0
        curEntry = mEntry(0)
        ' Each outer pass starts one line at CurLinTag, in the block matching its language and
        ' block number. Tags whose language or block has no block here are walked over without
        ' building a line.
        Do
            Dim currBlock As clsDictEntryXMLBlock = Nothing

            currBlock = curEntry.Block(CurLinTag.mintLang, CurLinTag.meintBlock)
            If currBlock IsNot Nothing Then
                curLin = New clsDictEntryXMLLin(currBlock, CurLinTag)
                currBlock.Add(curLin)
            Else
                curLin = Nothing
            End If

            curTag = CurLinTag
            Do
                CurLinTag = CurLinTag.NextTag

                If CurLinTag Is Nothing Then
                    Exit Do
                End If

                ' The separator tag is not added to the current line; the outer pass that follows
                ' begins the next line with it, inside the new entry.
                If CurLinTag.mstrName = mstrPOSSeparatingNum Then
                    'New Entry
                    mintNEntryNumI += 1
                    ReDim Preserve mEntry(mintNEntryNumI)
                    mEntry(mintNEntryNumI) = New clsDictEntryXMLEntry(False, Me)
                    curEntry = mEntry(mintNEntryNumI)

                    Exit Do
                End If
                ' A change of language or block number ends the line, and the differing tag
                ' becomes the start of the next line.
                If CurLinTag.IsSameLangBlockNumAs(curTag) = False Then
                    Exit Do
                End If
                If curLin Is Nothing = False Then
                    curLin.LastTag = CurLinTag
                End If
            Loop While True

            ' Lines left empty at the end of the block are dropped before the next line is
            ' started.
            If currBlock Is Nothing = False Then
                currBlock.RemoveLastLinIfEmpty()
            End If
        Loop While CurLinTag IsNot Nothing
    End Sub

    Friend Sub Dispose()
        With Me
            .mXMLTag = Nothing
            .mEDict = Nothing
            .mDict = Nothing
        End With
    End Sub

    Friend ReadOnly Property EDict() As clsEDict
        Get
            Return mEDict
        End Get
    End Property

    Friend ReadOnly Property Dict() As clsDict
        Get
            Return mDict
        End Get
    End Property

    Friend Function IsDictType(ByVal veintType As clsDict.menuType) As Boolean
        If mDict Is Nothing Then Return False
        Return mDict.meintType = veintType
    End Function

    Friend Sub ToRTF(ByVal rtf As RichTextBox, ByVal vsngFontSize As Single)
        Dim curTag As clsDictEntryXMLTag
        Dim CurLinTag As clsDictEntryXMLTag
        Dim blnSquareBracket As Boolean

        If mXMLTag Is Nothing Then
            rtf.Text = ""
            rtf.Font = NewSecureFont("Arial", 12, FontStyle.Italic, GraphicsUnit.Point, 0)
            rtf.Text = ""
            Exit Sub
        End If

        clsMonoProblem.RTF_Rtf_set(rtf, "")

        curTag = mXMLTag
        CurLinTag = mXMLTag

        ' CurLinTag follows the first tag of the current run of equal language and block number.
        ' ToRTFTreatTag passes it on as the line start when building each tag's text.
        Do While curTag IsNot Nothing
            If curTag.IsSameLangBlockNumAs(CurLinTag) = False Then
                CurLinTag = curTag
            End If
            If curTag.IsTextTag Then
                ToRTFTreatTag(curTag, rtf, vsngFontSize, blnSquareBracket, CurLinTag)
            End If

            curTag = curTag.NextTag
        Loop

        ' Puts the caret back at the start after all pieces were inserted near the end.
        rtf.SelectionStart = 0
        rtf.SelectionLength = 0
    End Sub
    Private Sub ToRTFTreatTag(ByVal vTag As clsDictEntryXMLTag, ByVal rtf As RichTextBox, ByVal vsngFontSize As Single, ByRef rblnSquareBracket As Boolean, ByVal vFirstLinTag As clsDictEntryXMLTag)
        Dim curStyle As clsDictEntryXMLStyle
        Dim curText As String

        curStyle = vTag.Style
        curText = curStyle.Text(vTag.UnicodeText(True, vFirstLinTag, False, True, mEDict, mDict))
        If vTag.IsTextTag Then
            ' Layout comes from the parent tag name. A separator's text begins after two line
            ' breaks and a num.1 text after one. A num.a text begins after two spaces when its
            ' parent directly follows a br tag, and after one space otherwise.
            Select Case vTag.ParentTag.mstrName
                Case mstrPOSSeparatingNum
                    curText = vbCrLf & vbCrLf & curText
                Case "num.1"
                    curText = vbCrLf & curText
                Case "num.a"
                    If vTag.HasParent Then
                        If vTag.ParentTag.HasPrevBrotherTag Then
                            If vTag.ParentTag.PrevBrotherTag.mstrName = "br" Then
                                curText = "  " & curText
                            Else
                                curText = " " & curText
                            End If
                        Else
                            curText = " " & curText
                        End If
                    Else
                        curText = " " & curText
                    End If
            End Select
        End If
        ' Every prefix makes the text non-empty, so only a tag with another parent name and empty
        ' styled text is skipped here.
        If String.IsNullOrEmpty(curText) Then Exit Sub

        ' The piece gets its font, colour and, when not zero, its character offset in the temp
        ' box, so the formatting never touches text already in the target.
        clsDictEntryXML.mrtfTemp.Clear()
        clsDictEntryXML.mrtfTemp.Text = curText
        clsDictEntryXML.mrtfTemp.SelectAll()
        clsDictEntryXML.mrtfTemp.SelectionFont = curStyle.Font(vsngFontSize)
        clsMonoProblem.RTF_SelectionColor_set(clsDictEntryXML.mrtfTemp, curStyle.ForeColor)
        If curStyle.CharOffset(vsngFontSize) <> 0 Then
            clsMonoProblem.RTF_SelectionCharOffset_set(clsDictEntryXML.mrtfTemp, curStyle.CharOffset(vsngFontSize))
        End If

        ' The insertion point in the target depends on whether its RTF names any of these four
        ' font charsets; when it does, positions are computed from twice the text length. If the
        ' text ends with a line break, those two characters are selected so the new piece replaces
        ' them; in the plain case a four-character text ending in a line break gets start 2,
        ' length 2.
        If InStr(rtf.Rtf, "fcharset128") > 0 Or
            InStr(rtf.Rtf, "fcharset129") > 0 Or
            InStr(rtf.Rtf, "fcharset134") > 0 Or
            InStr(rtf.Rtf, "fcharset136") > 0 Then
            'bimodale Sprache
            If StrEndsWith(rtf.Text, vbCrLf, True) Then
                'Select the "new line" at the end of the Rtf.Text
                rtf.SelectionStart = 2 * Len(rtf.Text)
                rtf.SelectionStart = MaxInt(rtf.SelectionStart - 2, 0)
                rtf.SelectionLength = MaxInt(vbCrLf.Length, 0)
            Else
                rtf.SelectionStart = 2 * Len(rtf.Text)
            End If
        Else
            'NICHT bimodale Sprache
            If StrEndsWith(rtf.Text, vbCrLf, True) Then
                'Select the "new line" at the end of the Rtf.Text
                rtf.SelectionStart = MaxInt(Len(rtf.Text) - vbCrLf.Length, 0)
                rtf.SelectionLength = MaxInt(vbCrLf.Length, 0)
            Else
                rtf.SelectionStart = Len(rtf.Text)
            End If
        End If
        ' The temp box selection covers its whole text, doubled by the same charset test, and that
        ' selected RTF is pasted over the target's selection.
        clsDictEntryXML.mrtfTemp.SelectionStart = 0
        If InStr(clsDictEntryXML.mrtfTemp.Rtf, "fcharset128") > 0 Or
            InStr(clsDictEntryXML.mrtfTemp.Rtf, "fcharset129") > 0 Or
            InStr(clsDictEntryXML.mrtfTemp.Rtf, "fcharset134") > 0 Or
            InStr(clsDictEntryXML.mrtfTemp.Rtf, "fcharset136") > 0 Then
            'bimodale Sprache
            clsDictEntryXML.mrtfTemp.SelectionLength = 2 * Len(clsDictEntryXML.mrtfTemp.Text)
        Else
            'NICHT bimodale Sprache
            clsDictEntryXML.mrtfTemp.SelectionLength = Len(clsDictEntryXML.mrtfTemp.Text)
        End If
        clsMonoProblem.RTF_SelectedRtf_set(rtf, clsDictEntryXML.mrtfTemp.SelectedRtf)
    End Sub

    ''' <summary>
    ''' Entry 0 is listed first, and each later entry follows an unchecked separator item.
    ''' </summary>
    Friend Sub ShowInLstChoice(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt)
        mEntry(0).ShowInLstChoice(lstChoice, vDictOpt)
        If mintNEntryNumI > 0 Then
            For i As Integer = 1 To mintNEntryNumI
                lstChoice.Items.Add(frmDict.mstrCHOICE_PHR_SEP)
                lstChoice.SetItemChecked(lstChoice.Items.Count - 1, False)
                mEntry(i).ShowInLstChoice(lstChoice, vDictOpt)
            Next
        End If
    End Sub

    ''' <summary>
    ''' One builder serves all entries and is disposed at the end. Without separator tags only entry
    ''' 0 is entered. Otherwise entry 0 is not entered on its own, but is passed to each later entry
    ''' so its word lines begin every one of them.
    ''' </summary>
    Friend Sub EnterToVoc(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, ByVal vNewEntry As clsDictNewEntry, ByVal vActDest As clsAct, ByVal vUser As clsUser)
        Dim cur As clsEntryBuilder

        cur = New clsEntryBuilder(vNewEntry, vActDest.mVF, vActDest, vUser)
        If mintNEntryNumI < 1 Then
            mEntry(0).EnterToVoc(cur, lstChoice, vDictOpt)
        Else
            For i As Integer = 1 To mintNEntryNumI
                mEntry(i).EnterToVoc(cur, lstChoice, vDictOpt, mEntry(0))
            Next
        End If
        cur.Dispose()
    End Sub

End Class
