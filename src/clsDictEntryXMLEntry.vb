''' <summary>
''' Holds one entry section as four blocks, for languages 1 and 2 and for words and phrases, and
''' passes the work on to them. The parser in clsDictEntryXML picks a block by language and block
''' kind. ShowInLstChoice lists the blocks with separator items, and EnterToVoc turns them into one
''' or more vocabulary entries through a clsEntryBuilder. Entry 0 may be passed into a later entry's
''' EnterToVoc, so its word lines begin that entry.
''' </summary>
Friend Class clsDictEntryXMLEntry
    Friend mParentDictEntry As clsDictEntryXML
    Friend mblnIsEntry0 As Boolean
    Friend mL1Wrd As New clsDictEntryXMLBlock(Me, 1, clsAbf.menuBlock.Wrd)
    Friend mL2Wrd As New clsDictEntryXMLBlock(Me, 2, clsAbf.menuBlock.Wrd)
    Friend mL1Phr As New clsDictEntryXMLBlock(Me, 1, clsAbf.menuBlock.Phr)
    Friend mL2Phr As New clsDictEntryXMLBlock(Me, 2, clsAbf.menuBlock.Phr)

    Private mintMinPhrNum As Integer
    Private mintMaxPhrNum As Integer

    Friend Sub New(ByVal vblnIsEntry0 As Boolean, ByVal vParentDictEntry As clsDictEntryXML)
        mParentDictEntry = vParentDictEntry
        mblnIsEntry0 = vblnIsEntry0
    End Sub

    ''' <summary>
    ''' Any language other than 1 or 2, or any block kind other than words or phrases, gives
    ''' Nothing; the parser then builds no line for those tags.
    ''' </summary>
    Friend Function Block(ByVal vintLang As Integer, ByVal veintBlock As clsAbf.menuBlock) As clsDictEntryXMLBlock
        Select Case vintLang
            Case 1
                Select Case veintBlock
                    Case clsAbf.menuBlock.Wrd
                        Return mL1Wrd
                    Case clsAbf.menuBlock.Phr
                        Return mL1Phr
                    Case Else
                        Return Nothing
                End Select
            Case 2
                Select Case veintBlock
                    Case clsAbf.menuBlock.Wrd
                        Return mL2Wrd
                    Case clsAbf.menuBlock.Phr
                        Return mL2Phr
                    Case Else
                        Return Nothing
                End Select
            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Called on every Add to any block, but reads only the two phrase blocks. A phrase block with
    ''' no lines contributes Integer.MaxValue to the minimum and 0 to the maximum.
    ''' </summary>
    Friend Sub RefreshCount()
        mintMinPhrNum = MinInt(mL1Phr.MinPhrNum, mL2Phr.MinPhrNum)
        mintMaxPhrNum = MaxInt(mL1Phr.MaxPhrNum, mL2Phr.MaxPhrNum)
    End Sub

    Friend Sub ShowInLstChoice(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt)
        mL1Wrd.ToLst(lstChoice, vDictOpt)
        ' An unchecked separator goes between the word blocks only when both have lines. Another
        ' goes before the phrases only when some word line exists and both phrase blocks have
        ' lines.
        If mL1Wrd.LinCount > 0 And mL2Wrd.LinCount > 0 Then
            lstChoice.Items.Add(frmDict.mstrCHOICE_WRD_SEP)
            lstChoice.SetItemChecked(lstChoice.Items.Count - 1, False)
        End If
        mL2Wrd.ToLst(lstChoice, vDictOpt)
        If (mL1Wrd.LinCount > 0 Or mL2Wrd.LinCount > 0) And mL1Phr.LinCount > 0 And mL2Phr.LinCount > 0 Then
            lstChoice.Items.Add(frmDict.mstrCHOICE_WRD_SEP)
            lstChoice.SetItemChecked(lstChoice.Items.Count - 1, False)
        End If
        ' L2 phrase lines appear only inside the paired L1 rows, so an L2 line whose phrase number
        ' matches no L1 line gets no row.
        mL1Phr.ToLst(lstChoice, vDictOpt, mL2Phr)
    End Sub

    Friend Sub EnterToVoc(ByVal vEntryBuilder As clsEntryBuilder, ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, Optional ByVal vEntry0 As clsDictEntryXMLEntry = Nothing)
        Dim GLCertainty As clsZGapGuessing.menuCertainty
        Dim GLCertaintyMin As clsZGapGuessing.menuCertainty
        Dim phrExtraction1() As String
        Dim phrExtraction2() As String
        Dim yL1 As Integer
        Dim yL2 As Integer
        Dim curTagLin As clsDictEntryXMLLin
        Dim CorrectTagLin As clsDictEntryXMLLin
        Dim blnTagLinL1OK As Boolean
        Dim blnOtherLinOK As Boolean

        ' Language 1 gap guessing uses Medium certainty and language 2 uses High.
        GLCertainty = clsZGapGuessing.menuCertainty.Medium
        GLCertaintyMin = clsZGapGuessing.menuCertainty.High
        vEntryBuilder.CreateNewEntry()

        ' With entry 0 given, its word lines come first, and this entry's first L1 word line is
        ' appended to the last line entered.
        If vEntry0 Is Nothing = False Then
            vEntry0.mL1Wrd.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt)
            vEntry0.mL2Wrd.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt)
        End If
        mL1Wrd.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, , Not (vEntry0 Is Nothing))
        mL2Wrd.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt)

        ' The extractions are taken after the word lines were entered, and only when L1 phrase
        ' lines exist. Both later GuessGaps paths also run only when L1 phrase lines exist, so an
        ' extraction is always set whenever it is used.
        If mL1Phr.LinCount > 0 Then
            If vDictOpt.mblnGuessGapsLang1 Then
                '   We need those phrases for gap guessing
                phrExtraction1 = vEntryBuilder.mVEntry(1).ExtractLemmaCore(vEntryBuilder.mVFDest, Nothing)
            End If
            If vDictOpt.mblnGuessGapsLang2 Then
                '   We need those expressions for gap guessing
                phrExtraction2 = vEntryBuilder.mVEntry(2).ExtractLemmaCore(vEntryBuilder.mVFDest, Nothing)
            End If
        End If

        If vDictOpt.mblnPhraseSingle Then
            'Each expression will be entry on its own, if the dictionary tag structure allows it. However, it is possible that phrases in L1 and L2 do not
            'appear in the same order, or do not appear at all. The structure needs to treat this kind of exceptions.
            vEntryBuilder.WriteEntry(vDictOpt)
            ' The word lines are written as their own entry first, then every L1 phrase line
            ' starts a new entry. L2 lines whose phrase number matches no L1 line are not entered.
            For yL1 = 1 To mL1Phr.LinCount
                curTagLin = mL1Phr.Lin(yL1)

                vEntryBuilder.CreateNewEntry()

                blnTagLinL1OK = curTagLin.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, False)
                blnOtherLinOK = False
                For yL2 = 1 To mL2Phr.LinCount
                    CorrectTagLin = mL2Phr.Lin(yL2)
                    ' Every L2 line with the same phrase number goes into this entry. All but
                    ' the first entered one are appended to the previous line.
                    If CorrectTagLin.mintPhrNum = curTagLin.mintPhrNum Then
                        If CorrectTagLin.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, blnOtherLinOK) Then blnOtherLinOK = True
                    End If
                Next yL2
                ' The side with no entered line gets a "[par]" line with "??", so both languages
                ' stay filled.
                If blnTagLinL1OK And blnOtherLinOK = False Then
                    vEntryBuilder.AddLin(mL2Phr.LangInDict, mL2Phr.Block, clsVLin.menuType.Normal, "[par]", "??")
                ElseIf blnTagLinL1OK = False And blnOtherLinOK Then
                    vEntryBuilder.AddLin(mL1Phr.LangInDict, mL1Phr.Block, clsVLin.menuType.Normal, "[par]", "??")
                End If

                ' A phrase entry without a known part of speech is marked as a phrase before gap
                ' guessing and writing.
                If vEntryBuilder.meintPOS = clsDictEntryXMLLin.menuPOS.Unknown Then vEntryBuilder.meintPOS = clsDictEntryXMLLin.menuPOS.Phrase
                If vDictOpt.mblnGuessGapsLang1 Then
                    vEntryBuilder.mVEntry(1).GuessGaps(vEntryBuilder.mVFDest, phrExtraction1, GLCertainty, Nothing, Nothing, Nothing)
                End If
                If vDictOpt.mblnGuessGapsLang2 Then
                    vEntryBuilder.mVEntry(2).GuessGaps(vEntryBuilder.mVFDest, phrExtraction2, GLCertaintyMin, Nothing, Nothing, Nothing)
                End If
                vEntryBuilder.WriteEntry(vDictOpt)
            Next yL1
        Else
            'All expressions will be grouped into the same entry
            blnOtherLinOK = mL1Phr.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, mL2Phr)
            ' Here the phrases go into the entry that already holds the word lines. Part of speech
            ' and gap guessing are applied only when some phrase line was entered, but the entry
            ' is written either way.
            If blnOtherLinOK Then
                If vEntryBuilder.meintPOS = clsDictEntryXMLLin.menuPOS.Unknown Then vEntryBuilder.meintPOS = clsDictEntryXMLLin.menuPOS.Phrase
                If vDictOpt.mblnGuessGapsLang1 Then
                    vEntryBuilder.mVEntry(1).GuessGaps(vEntryBuilder.mVFDest, phrExtraction1, GLCertainty, Nothing, Nothing, Nothing)
                End If
                If vDictOpt.mblnGuessGapsLang2 Then
                    vEntryBuilder.mVEntry(2).GuessGaps(vEntryBuilder.mVFDest, phrExtraction2, GLCertaintyMin, Nothing, Nothing, Nothing)
                End If
            End If
            vEntryBuilder.WriteEntry(vDictOpt)
        End If
    End Sub
End Class
