''' <summary>
''' Holds the lines of one language and one block kind inside an entry, along with the smallest and
''' largest phrase number seen. Lines are stored from index 1 and counted by mintNLin, and each Add
''' also makes the owning entry refresh its phrase range. ToLst and EnterToVoc can pair this block
''' with another-language block, matching lines by phrase number. Both stop at the smaller line
''' count of the two blocks.
''' </summary>
Friend Class clsDictEntryXMLBlock
    Friend mParentEntry As clsDictEntryXMLEntry
    Private meintBlock As clsAbf.menuBlock
    Private mintLangInDict As Integer
    ''' <summary>
    ''' Used from index 1; index 0 stays empty.
    ''' </summary>
    Private mLin() As clsDictEntryXMLLin
    Private mintNLin As Integer

    ''' <summary>
    ''' Starts at Integer.MaxValue so the first Add sets it to that line's phrase number; the
    ''' maximum starts at 0.
    ''' </summary>
    Private mintMinPhrNum As Integer = Integer.MaxValue
    Private mintMaxPhrNum As Integer

    Friend Sub New(ByVal vParentEntry As clsDictEntryXMLEntry, ByVal vintLangInDict As Integer, ByVal veintBlock As clsAbf.menuBlock)
        mParentEntry = vParentEntry
        mintLangInDict = vintLangInDict
        meintBlock = veintBlock
    End Sub

    Friend ReadOnly Property LinCount() As Integer
        Get
            Return mintNLin
        End Get
    End Property

    Friend ReadOnly Property MinPhrNum() As Integer
        Get
            Return mintMinPhrNum
        End Get
    End Property

    Friend ReadOnly Property MaxPhrNum() As Integer
        Get
            Return mintMaxPhrNum
        End Get
    End Property

    Friend ReadOnly Property LangInDict() As Integer
        Get
            Return mintLangInDict
        End Get
    End Property

    Friend ReadOnly Property Block() As clsAbf.menuBlock
        Get
            Return meintBlock
        End Get
    End Property

    ''' <summary>
    ''' Any index outside 1 to LinCount, including lines dropped by RemoveLastLinIfEmpty, gives
    ''' Nothing.
    ''' </summary>
    Friend Function Lin(ByVal vintIndex As Integer) As clsDictEntryXMLLin
        If vintIndex > 0 And vintIndex <= mintNLin Then
            Return mLin(vintIndex)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' The array grows by one slot per added line.
    ''' </summary>
    Friend Sub Add(ByVal vNewLin As clsDictEntryXMLLin)
        mintNLin += 1
        ReDim Preserve mLin(mintNLin)
        mLin(mintNLin) = vNewLin
        mintMinPhrNum = MinInt(mintMinPhrNum, vNewLin.mintPhrNum)
        mintMaxPhrNum = MaxInt(mintMaxPhrNum, vNewLin.mintPhrNum)
        mParentEntry.RefreshCount()
    End Sub

    ''' <summary>
    ''' Only the count shrinks. The array slots and the phrase-number range keep the dropped lines'
    ''' values, and the next Add overwrites the first dropped slot.
    ''' </summary>
    Friend Sub RemoveLastLinIfEmpty()
        Do While mintNLin > 0
            If mLin(mintNLin).IsEmpty = False Then
                Exit Do
            Else
                mintNLin -= 1
            End If
        Loop
    End Sub

    Friend Sub ToLst(ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, Optional ByVal vOtherLangBlock As clsDictEntryXMLBlock = Nothing)
        Dim i As Integer
        Dim blnChoice As Boolean
        Dim vintOffset As Integer
        Dim curLin As clsDictEntryXMLLin
        Dim blnChoiceAdd As Boolean
        Dim curCheckedItemI As Integer
        Dim mintMax As Integer

        ' Word blocks read option slot 0 and phrase blocks slot 1. Any other block kind reports
        ' the case and leaves every row unchecked.
        Select Case meintBlock
            Case clsAbf.menuBlock.Wrd
                vintOffset = 0
                blnChoice = vDictOpt.mblnMeanSent(vintOffset)
            Case clsAbf.menuBlock.Phr
                vintOffset = 1
                blnChoice = vDictOpt.mblnMeanSent(vintOffset)
            Case Else
                UnexpectedCase("")
                blnChoice = False
        End Select

        ' With a paired block, rows stop at the smaller count; 3 lines here and 2 in the other
        ' block give 2 rows.
        mintMax = mintNLin
        If vOtherLangBlock Is Nothing = False Then
            mintMax = MinInt(mintMax, vOtherLangBlock.mintNLin)
        End If
        If mintMax = 0 Then Exit Sub

        For i = 1 To mintMax
            curLin = mLin(i)
            ' A limit of 0 means no limit. With a limit of 2, rows 1 and 2 may be checked and row
            ' 3 is not.
            blnChoiceAdd = (vDictOpt.mintMaxTotal(vintOffset) = 0) Or (i <= vDictOpt.mintMaxTotal(vintOffset))
            ' The line records the index its item will get, since the item is added right after.
            curCheckedItemI = lstChoice.Items.Count
            curLin.mintLstChoiceItem = curCheckedItemI
            If vOtherLangBlock Is Nothing Then
                lstChoice.Items.Add(curLin(False))
            Else
                Dim curText As New System.Text.StringBuilder
                Dim blnFirstP2 As Boolean
                Dim yLinP2 As Integer
                Dim curLinP2 As clsDictEntryXMLLin

                ' Each row shows this line, then every other-language line with the same phrase
                ' number; the first is read with False and the rest with True. Those lines record
                ' the same item index, so one checkbox stands for all of them.
                curText.Append("     " & curLin(False) & " = ")
                blnFirstP2 = True
                For yLinP2 = 1 To vOtherLangBlock.LinCount
                    curLinP2 = vOtherLangBlock.Lin(yLinP2)
                    If curLinP2.mintPhrNum = curLin.mintPhrNum Then
                        curText.Append(curLinP2(Not blnFirstP2))
                        curLinP2.mintLstChoiceItem = curCheckedItemI
                        blnFirstP2 = False
                    End If
                Next yLinP2
                lstChoice.Items.Add(curText.ToString())
            End If
            lstChoice.SetItemChecked(curCheckedItemI, blnChoice And blnChoiceAdd)
        Next

    End Sub

    ''' <summary>
    ''' Enters lines in the same order and count as ToLst, and returns True when any line's
    ''' EnterToVoc returned True; with no lines it returns False at once.
    ''' </summary>
    Friend Function EnterToVoc(ByVal vEntryBuilder As clsEntryBuilder, ByVal lstChoice As CheckedListBox, ByVal vDictOpt As clsDictOpt, Optional ByVal vOtherLangBlock As clsDictEntryXMLBlock = Nothing, Optional ByVal vblnAppendToLastLin As Boolean = False) As Boolean
        Dim mintMax As Integer
        Dim blnAppendToLastLin As Boolean
        Dim blnCanBeDoubleLined As Boolean
        Dim i As Integer
        Dim curLin As clsDictEntryXMLLin
        Dim blnTagLinL1OK As Boolean
        Dim curOtherLangLin As clsDictEntryXMLLin
        Dim yOtherLin As Integer

        mintMax = mintNLin
        If vOtherLangBlock Is Nothing = False Then
            mintMax = MinInt(mintMax, vOtherLangBlock.mintNLin)
        End If
        If mintMax = 0 Then Return False
        blnAppendToLastLin = vblnAppendToLastLin
        For i = 1 To mintMax
            curLin = mLin(i)
            If vOtherLangBlock Is Nothing Then
                ' Without a pair, only the first line may be appended to the previous line, and
                ' only when vblnAppendToLastLin is set.
                If curLin.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, blnAppendToLastLin) = True Then blnCanBeDoubleLined = True
                blnAppendToLastLin = False
            Else
                blnTagLinL1OK = curLin.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, False)
                If blnTagLinL1OK Then blnCanBeDoubleLined = True
                blnAppendToLastLin = False
                ' The first matching other-language line that is entered starts a new line; later
                ' matches are appended to it.
                For yOtherLin = 1 To vOtherLangBlock.LinCount
                    curOtherLangLin = vOtherLangBlock.Lin(yOtherLin)
                    If curOtherLangLin.mintPhrNum = curLin.mintPhrNum Then
                        If curOtherLangLin.EnterToVoc(vEntryBuilder, lstChoice, vDictOpt, blnAppendToLastLin) = True Then
                            blnCanBeDoubleLined = True
                            blnAppendToLastLin = True
                        End If
                    End If
                Next yOtherLin
                ' When only one side of the pair was entered, a "[par]" line with "??" is added on
                ' the other side, so both languages get a line for this phrase.
                If blnTagLinL1OK And blnAppendToLastLin = False Then
                    vEntryBuilder.AddLin(vOtherLangBlock.LangInDict, vOtherLangBlock.Block, clsVLin.menuType.Normal, "[par]", "??")
                ElseIf blnTagLinL1OK = False And blnAppendToLastLin Then
                    vEntryBuilder.AddLin(LangInDict, Block, clsVLin.menuType.Normal, "[par]", "??")
                End If

            End If
        Next i

        Return blnCanBeDoubleLined

    End Function
End Class
