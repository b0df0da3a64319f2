''' <summary>
''' Holds one gap of an exercise: its type, its given, current and solution texts, layout numbers,
''' and the inclusive index ranges of its choices and right answers inside a shared clsFillIns. Calc
''' builds a gap from source text and compose options. It appends wrong choices, taken from wrong
''' alternatives or from generated misspellings, then the correct choice, and sorts or mixes that
''' range. It then appends the solution and any further right alternatives. Save and Load persist
''' the fields one per line in a single fixed order, LoadVT2 reads an older file-number layout, and
''' both loaders start from Clear.
''' </summary>
Friend Class clsFillIn
    Friend meintType As menuType
    Friend mstrGiven As String
    Friend mstrCurrent As String
    Friend mstrSpChMark As String = "" 'VT2.1a 2003-03-01
    Friend mstrSolve As String
    ''' <summary>
    ''' These two fields bound the inclusive range of this gap's entries in the clsFillIns choice
    ''' list, numbered as mintNFillChoice counts them. Calc sets both to 0 for every type except
    ''' MultipleChoice.
    ''' </summary>
    Friend mintChoiceMin As Integer
    Friend mintChoiceMax As Integer
    Friend mintCurChoice As Integer
    ''' <summary>
    ''' mintRightMin marks the solution's entry in the clsFillIns right list. mintRightMax is that
    ''' list's count after any right alternatives are added.
    ''' </summary>
    Friend mintRightMin As Integer
    Friend mintRightMax As Integer
    ''' <summary>
    ''' These arrays, mintScaleAddOfCT included, have elements 0 to 4. Save, Load and LoadVT2 move
    ''' only elements 1 to 4, while Clear zeroes all five.
    ''' </summary>
    Friend mintPrinGapMinOfCT(4) As Integer
    Friend mintPrinGapMaxOfCT(4) As Integer
    Friend mintParOfCT(4) As Integer
    Friend mintColOfCT(4) As Integer
    Friend mblnUseMisGen As Boolean
    ''' <summary>
    ''' Visible length with bracketed spans excluded by CountChars. For a gap with choices it
    ''' becomes the average over those choices, otherwise it is the solution's length.
    ''' </summary>
    Friend mintAvgLen As Integer
    Friend mintGapLen As Integer
    Friend mintIVLinIndexPlus1 As Integer
    Friend mVMedsSignature As clsVMedsSignature
    Friend mblnSolved As Boolean
    ''' <summary>
    ''' Calc sets this to -1 for a freshly built gap.
    ''' </summary>
    Friend mshoPerc As Short
    Friend mblnPercByHAPI As Boolean
    Friend mintLang As Integer
    Friend mshoFate As Short
    Friend mintScaleAddOfCT(4) As Integer
    Friend mstrChoiceRightPreserve_VT2 As String

    Friend Enum menuType
        ViewFull = -2
        ViewEmpty = -1
        Undefined = 0
        Input = 1
        MultipleChoice = 2
        LargeChoice = 3
        Translation = 4
    End Enum

    Friend Sub New(ByVal vintLang As Integer, ByVal veintType As clsFillIn.menuType)
        mintLang = vintLang
        meintType = veintType
    End Sub

    Friend Sub New(ByVal vintNFile As Integer)
        LoadVT2(vintNFile)
    End Sub

    Friend Sub New(ByVal veintVersion As modMain.genuVersion, ByVal srd As IO.StreamReader)
        Load(veintVersion, srd)
    End Sub

    ''' <summary>
    ''' Resets every field, each whole array included, so a loader that fills only some positions
    ''' keeps no values from an earlier state.
    ''' </summary>
    Private Sub Clear()
        Dim intCt As Short

        meintType = menuType.Undefined
        mstrGiven = ""
        mstrCurrent = ""
        mstrSpChMark = ""
        mstrSolve = ""
        mintChoiceMin = 0
        mintChoiceMax = 0
        mintCurChoice = 0
        mintRightMin = 0
        mintRightMax = 0
        mblnUseMisGen = False
        mintAvgLen = 0
        mintGapLen = 0
        mintIVLinIndexPlus1 = 0
        mVMedsSignature = Nothing
        mblnSolved = False
        mshoPerc = 0
        mblnPercByHAPI = False
        mintLang = 0
        mshoFate = 0
        mstrChoiceRightPreserve_VT2 = ""
        For intCt = 0 To 4
            mintPrinGapMinOfCT(intCt) = 0
            mintPrinGapMaxOfCT(intCt) = 0
            mintParOfCT(intCt) = 0
            mintColOfCT(intCt) = 0
            mintScaleAddOfCT(intCt) = 0
        Next intCt

    End Sub

    ''' <summary>
    ''' Reads the fields with the Input statement in the order Save writes them, plus a trailing
    ''' string. Texts go through IOTextVT2Restore, and the UseMisGen and Solved flags are stored as
    ''' Short values converted by BlnOfShoVT2.
    ''' </summary>
    Private Sub LoadVT2(ByVal vintNFile As Integer)
        Dim intNElem As Integer
        Dim intElem As Integer
        Dim shoType As Short
        Dim shoBln As Short
        Dim strSignature As String
        Dim intCt As Integer
        Dim strText As String = ""

        Clear()
        Input(vintNFile, shoType)
        meintType = CType(shoType, menuType)
        Input(vintNFile, strText)
        mstrGiven = IOTextVT2Restore(strText)
        Input(vintNFile, strText)
        mstrCurrent = IOTextVT2Restore(strText)
        Input(vintNFile, strText)
        mstrSpChMark = IOTextVT2Restore(strText)
        Input(vintNFile, strText)
        mstrSolve = IOTextVT2Restore(strText)

        Input(vintNFile, mintChoiceMin)
        Input(vintNFile, mintChoiceMax)
        Input(vintNFile, mintCurChoice)
        Input(vintNFile, mintRightMin)
        Input(vintNFile, mintRightMax)
        For intCt = 1 To 4
            Input(vintNFile, mintPrinGapMinOfCT(intCt))
            Input(vintNFile, mintPrinGapMaxOfCT(intCt))
            Input(vintNFile, mintParOfCT(intCt))
            Input(vintNFile, mintColOfCT(intCt))
        Next
        Input(vintNFile, shoBln)
        mblnUseMisGen = BlnOfShoVT2(shoBln)
        Input(vintNFile, mintAvgLen)
        Input(vintNFile, mintGapLen)
        Input(vintNFile, mintIVLinIndexPlus1)
        ' The element count and the signature are read only to move past their fields. Neither is
        ' kept, and mVMedsSignature stays Nothing.
        Input(vintNFile, intNElem)
        strSignature = ""
        Input(vintNFile, strSignature)
        mVMedsSignature = Nothing
        Input(vintNFile, shoBln)
        mblnSolved = BlnOfShoVT2(shoBln)
        Input(vintNFile, mshoPerc)
        Input(vintNFile, mblnPercByHAPI)
        Input(vintNFile, mintLang)
        Input(vintNFile, mshoFate)
        For intCt = 1 To 4
            Input(vintNFile, mintScaleAddOfCT(intCt))
        Next intCt

        'mstrChoiceRightPreserve_VT2 entsprechend mintChoiceRightPreserveFromGradeLog_VT2
        Input(vintNFile, strText)
        mstrChoiceRightPreserve_VT2 = IOTextVT2Restore(strText)
    End Sub

    ''' <summary>
    ''' Writes one line per field, in exactly the order Load reads them. Numbers go through DataStr
    ''' and texts through IOText, so adding or moving a field means changing both methods together.
    ''' </summary>
    Friend Sub Save(ByVal swr As IO.StreamWriter)

        swr.WriteLine(DataStr(CInt(meintType)))
        swr.WriteLine(IOText(mstrGiven))
        swr.WriteLine(IOText(mstrCurrent))
        swr.WriteLine(IOText(mstrSpChMark))
        swr.WriteLine(IOText(mstrSolve))

        swr.WriteLine(DataStr(mintChoiceMin))
        swr.WriteLine(DataStr(mintChoiceMax))
        swr.WriteLine(DataStr(mintCurChoice))
        swr.WriteLine(DataStr(mintRightMin))
        swr.WriteLine(DataStr(mintRightMax))
        For intCt As Short = 1 To 4
            swr.WriteLine(DataStr(mintPrinGapMinOfCT(intCt)))
            swr.WriteLine(DataStr(mintPrinGapMaxOfCT(intCt)))
            swr.WriteLine(DataStr(mintParOfCT(intCt)))
            swr.WriteLine(DataStr(mintColOfCT(intCt)))
        Next intCt

        swr.WriteLine(DataStr(mblnUseMisGen))
        swr.WriteLine(DataStr(mintAvgLen))
        swr.WriteLine(DataStr(mintGapLen))
        swr.WriteLine(DataStr(mintIVLinIndexPlus1))
        ' The element count line is written as 0 from a fresh local, keeping the line position
        ' Load expects. Load reads that line and discards it.
        Dim mintNElem As Integer
        swr.WriteLine(DataStr(mintNElem))
        ' A missing signature is written as an empty text, which Load turns back into Nothing.
        If mVMedsSignature Is Nothing Then
            swr.WriteLine(IOText(""))
        Else
            swr.WriteLine(IOText(mVMedsSignature.ToStringV))
        End If
        swr.WriteLine(DataStr(mblnSolved))
        swr.WriteLine(DataStr(mshoPerc))
        swr.WriteLine(DataStr(mblnPercByHAPI))
        swr.WriteLine(DataStr(mintLang))
        swr.WriteLine(DataStr(mshoFate))
        For intCt As Short = 1 To 4
            swr.WriteLine(DataStr(mintScaleAddOfCT(intCt)))
        Next intCt
    End Sub

    ''' <summary>
    ''' Versions V1 and V2 go to UnexpectedCase. Every later version clears the gap first and then
    ''' reads the layout Save writes, line for line.
    ''' </summary>
    Private Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
        Dim intNElem As Integer
        Dim intElem As Integer
        Dim intType As Integer
        Dim strSignature As String
        Dim intCt As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                intType = DataInt(srd.ReadLine, 0)
                Try
                    meintType = CType(intType, menuType)
                Catch excpt As Exception
                    meintType = menuType.Undefined
                End Try
                mstrGiven = IOTextRestore(srd.ReadLine)
                mstrCurrent = IOTextRestore(srd.ReadLine)
                mstrSpChMark = IOTextRestore(srd.ReadLine)
                mstrSolve = IOTextRestore(srd.ReadLine)

                mintChoiceMin = DataInt(srd.ReadLine, 0)
                mintChoiceMax = DataInt(srd.ReadLine, 0)
                mintCurChoice = DataInt(srd.ReadLine, 0)
                mintRightMin = DataInt(srd.ReadLine, 0)
                mintRightMax = DataInt(srd.ReadLine, 0)
                For intCt = 1 To 4
                    mintPrinGapMinOfCT(intCt) = DataInt(srd.ReadLine, 0)
                    mintPrinGapMaxOfCT(intCt) = DataInt(srd.ReadLine, 0)
                    mintParOfCT(intCt) = DataInt(srd.ReadLine, 0)
                    mintColOfCT(intCt) = DataInt(srd.ReadLine, 0)
                Next intCt

                mblnUseMisGen = DataBln(srd.ReadLine)
                mintAvgLen = DataInt(srd.ReadLine, 0)
                mintGapLen = DataInt(srd.ReadLine, 0)
                mintIVLinIndexPlus1 = DataInt(srd.ReadLine, 0)
                ' Read only to keep the reader on the right line; the count is not stored.
                intNElem = DataInt(srd.ReadLine, 0)
                strSignature = IOTextRestore(srd.ReadLine)
                ' An empty signature line leaves mVMedsSignature Nothing, mirroring Save.
                If String.IsNullOrEmpty(strSignature) Then
                    mVMedsSignature = Nothing
                Else
                    mVMedsSignature = New clsVMedsSignature(strSignature)
                End If
                mblnSolved = DataBln(srd.ReadLine)
                mshoPerc = DataSho(srd.ReadLine, 0)
                mblnPercByHAPI = DataBln(srd.ReadLine)
                mintLang = DataInt(srd.ReadLine, 0)
                mshoFate = DataSho(srd.ReadLine, 0)
                For intCt = 1 To 4
                    mintScaleAddOfCT(intCt) = DataInt(srd.ReadLine, 0)
                Next intCt
        End Select
    End Sub

    ''' <summary>
    ''' Returns True for both view types, for Undefined and for any value outside the enum. Only the
    ''' four answerable types return False.
    ''' </summary>
    Friend ReadOnly Property IsTypeView() As Boolean
        Get
            Select Case meintType
                Case menuType.Input, _
                        menuType.MultipleChoice, _
                        menuType.LargeChoice, _
                        menuType.Translation
                    IsTypeView = False
                Case Else
                    IsTypeView = True
            End Select
        End Get
    End Property

    Friend ReadOnly Property SolveFirstStyle() As String
        Get
            SolveFirstStyle = StyleAtBeginning(mstrSolve)
        End Get
    End Property

    ''' <summary>
    ''' Builds the gap for one text. It rewrites the current, given and solution texts, appends this
    ''' gap's choices and right answers to vFillIns, records their ranges, and resets the solved
    ''' state. vFillIns is shared across gaps, so its counts before the call decide where this gap's
    ''' ranges start.
    ''' </summary>
    Friend Sub Calc(ByVal vstrText As String, ByVal vComposeFillIn As clsVPComposeFillIn, ByVal vFillIns As clsFillIns, ByVal vIVMeds As clsVMeds, _
                ByVal vIVAdds As clsVAdds, ByVal vintIVLinIndexPlus1 As Integer, ByVal vComposeOpts As clsVPComposeOptions, _
                ByVal veintVisibility As clsVP.menuComposeVisibility, ByVal vstrGiveStyle As String, ByVal vSWLang As clsLanguage, _
                ByVal vblnHasAdd As Boolean, ByVal vintILang As Integer)
        Dim intAddElem As Integer
        Dim intElem As Integer
        Dim intNMisChoice As Integer
        Dim intChoice As Integer
        Dim strMisGenSeq As String = ""
        Dim intAddElemCount As Integer
        Dim intNMisGen As Integer


        ' Separators and medium references are stripped before the text is used for the solution,
        ' the misspellings and the correct choice.
        vstrText = NoSepText(vstrText)
        vstrText = NoMedRefs(vstrText)
        mintIVLinIndexPlus1 = vintIVLinIndexPlus1
        mVMedsSignature = vIVMeds.Signature

        Select Case meintType
            Case menuType.ViewFull, menuType.ViewEmpty
                If (veintVisibility = clsVP.menuComposeVisibility.Blank) Then
                    mstrCurrent = vstrGiveStyle
                ElseIf StrBeginsWith(vstrText, vstrGiveStyle, True) Then
                    mstrCurrent = vstrText
                Else
                    mstrCurrent = vstrGiveStyle & vstrText
                End If
        End Select
        ' Input keeps an existing given text as its current text. Every other type, the view types
        ' included, ends with both current and given equal to the give style.
        If meintType = menuType.Input Then
            If mstrGiven <> "" Then
                mstrCurrent = mstrGiven
            Else
                mstrCurrent = vstrGiveStyle
            End If
        Else
            mstrCurrent = vstrGiveStyle
            mstrGiven = vstrGiveStyle
        End If
        ' The solution always starts with the give style, which is prepended unless the text
        ' already begins with it.
        If StrBeginsWith(vstrText, vstrGiveStyle, True) Then
            mstrSolve = vstrText
        Else
            mstrSolve = vstrGiveStyle & vstrText
        End If
        mintAvgLen = CountChars(mstrSolve)
        mintChoiceMin = 0
        mintChoiceMax = 0
        If meintType = menuType.MultipleChoice Then
            intAddElemCount = 0
            ' Wrong alternatives become choices only when the text has additions, at least one
            ' wrong entry exists and mblnUnAltWrong is set. Their range starts right after the
            ' choices earlier gaps left in vFillIns.
            If vblnHasAdd And (vIVAdds.mType(CInt(genuAT.Wro)).mintNElem > 0) And vComposeOpts.mblnUnAltWrong Then
                mintChoiceMin = vFillIns.mintNFillChoice + 1
                intNMisChoice = vIVAdds.mType(CInt(genuAT.Wro)).mintNElem
                If vComposeOpts.mblnUnGapFixAltNumUse Then
                    ' With a fixed number of alternatives, the count is clamped to leave one slot
                    ' for the correct choice. For example, 5 wrong entries with mshoUnGapFixAltNum
                    ' 4 give 3.
                    intNMisChoice = MinMaxInt(intNMisChoice, 1, vComposeOpts.mshoUnGapFixAltNum - 1)
                End If
                For intAddElem = 1 To intNMisChoice
                    vFillIns.AddFillChoice _
                            (New clsFillChoice(vIVAdds.mType(CInt(genuAT.Wro)).mElem(intAddElem - 1).mstrText, _
                            vIVAdds.mType(CInt(genuAT.Wro)).mElem(intAddElem - 1).mVMeds.Signature))
                Next intAddElem
                mintChoiceMax = vFillIns.mintNFillChoice
                mblnUseMisGen = False
                intAddElemCount = intNMisChoice
            End If
            If intAddElemCount = 0 And vComposeOpts.mblnUnAltMisGen And Not vComposeOpts.mblnUnGapFixAltNumUse Then
                intNMisChoice = vComposeOpts.mshoUnGapFixAltNum
            End If
            ' Misspellings are generated when mblnUnAltMisGen is set and at least one of these
            ' holds: generation is not limited to need, no wrong alternatives were added, or the
            ' fixed number of alternatives still exceeds the added ones plus the correct choice.
            If vComposeOpts.mblnUnAltMisGen And (Not vComposeOpts.mblnUnAltMisGenIfNec _
                        Or (vComposeOpts.mblnUnGapFixAltNumUse _
                        And vComposeOpts.mshoUnGapFixAltNum > intAddElemCount + 1) _
                        Or intAddElemCount = 0) Then
                If mintChoiceMin = 0 Then mintChoiceMin = vFillIns.mintNFillChoice + 1
                ' Asks SpellWrong only for the slots still free. With mshoUnGapFixAltNum 4 and one
                ' wrong alternative already added, 4 - 1 - 1 = 2 misspellings are requested.
                intNMisChoice = vComposeOpts.mshoUnGapFixAltNum - 1
                strMisGenSeq = vComposeOpts.mSpellWrong.SpellWrong _
                            (vstrText, vSWLang, vComposeOpts.mshoOpSpellMisMin, vComposeOpts.mshoOpSpellMisMax, _
                            intNMisChoice - intAddElemCount, vComposeFillIn.mStys)
                intNMisGen = 0
                intChoice = 0
                ' Splits the returned text at each "<+>" plus CR LF and adds every non-empty
                ' piece, led by the give style, as a choice without a signature. For "ab<+>" CR LF
                ' "cd" (9 chars), the marker is found at 3 and "ab" is added. The scan resumes at
                ' 8, finds no marker, treats 10 as the end and adds "cd". An empty result adds
                ' nothing.
                Do
                    intNMisGen = InStr(intNMisGen + 1, strMisGenSeq, "<+>" & vbCrLf)
                    If intNMisGen = 0 Then intNMisGen = Len(strMisGenSeq) + 1
                    If intNMisGen - 1 > intChoice Then
                        vFillIns.AddFillChoice(New clsFillChoice(vstrGiveStyle & Mid(strMisGenSeq, intChoice + 1, intNMisGen - intChoice - 1), Nothing))
                    End If
                    intChoice = intNMisGen + ("<+>" & vbCrLf).Length - 1
                Loop Until intChoice >= Len(strMisGenSeq)
                mintChoiceMax = vFillIns.mintNFillChoice
                mblnUseMisGen = True
                ' Counts every choice in the range, including wrong alternatives added above; the
                ' count is 0 when the range stayed empty.
                intAddElemCount = mintChoiceMax - mintChoiceMin + 1
            End If
            ' The correct choice is appended last. The average adds the wrong choices' lengths to
            ' the solution's length and divides by the choice count. For example, a solution of 10
            ' with wrong choices of 8 and 12 gives (10 + 8 + 12) / 3 = 10.
            If intAddElemCount > 0 Then
                vFillIns.AddFillChoice(New clsFillChoice(vstrGiveStyle & vstrText, vIVMeds.Signature))
                mintChoiceMax = vFillIns.mintNFillChoice
                For intElem = mintChoiceMin To mintChoiceMax - 1
                    mintAvgLen += CountChars(vFillIns.mFillChoice(intElem).mstrText)
                Next intElem
                mintAvgLen = CInt(mintAvgLen / (mintChoiceMax - mintChoiceMin + 1))
            End If
        End If
        mintCurChoice = 0
        ' For gaps of other types the range is 0 to 0, and that range is passed to SortChoice or
        ' MixChoice as well.
        If vComposeOpts.mblnOpMcSort Then
            vFillIns.SortChoice(mintChoiceMin, mintChoiceMax)
        Else
            vFillIns.MixChoice(mintChoiceMin, mintChoiceMax)
        End If
        ' LargeChoice gaps hand the wrong alternatives to the compose fill-in instead of adding
        ' them as choices. This needs the same addition checks, plus a positive mshoUnGapAddWrong
        ' with its use flag set.
        If (meintType = menuType.LargeChoice) _
               AndAlso (vComposeOpts.mblnUnGapAddWrongUse And vComposeOpts.mshoUnGapAddWrong > 0 And vComposeOpts.mblnUnAltWrong) _
               AndAlso (vblnHasAdd And (vIVAdds.mType(CInt(genuAT.Wro)).mintNElem > 0)) Then
            vComposeFillIn.AddWrong(vIVAdds.mType(CInt(genuAT.Wro)))
        End If
        ' The solution becomes this gap's first right answer, and both bounds point at it until
        ' right alternatives are added.
        vFillIns.AddFillRight(New clsFillRight(mstrSolve, vIVMeds.Signature, 0, False), False, 1)
        mintRightMin = vFillIns.mintNFillRight
        mintRightMax = vFillIns.mintNFillRight
        mblnSolved = False
        mshoPerc = -1
        mblnPercByHAPI = False
        mintLang = vintILang
        ' Right alternatives from the additions are added with mintRightMin passed along.
        ' mintRightMax then becomes the right-list count.
        If vblnHasAdd And (vIVAdds.mType(CInt(genuAT.Rig)).mintNElem > 0) Then
            For intAddElem = 1 To vIVAdds.mType(CInt(genuAT.Rig)).mintNElem
                vFillIns.AddFillRight(New clsFillRight(vIVAdds.mType(CInt(genuAT.Rig)).mElem(intAddElem - 1).mstrText, _
                        vIVAdds.mType(CInt(genuAT.Rig)).mElem(intAddElem - 1).mVMeds.Signature, 0, False), True, mintRightMin)
            Next intAddElem
            mintRightMax = vFillIns.mintNFillRight
        End If
        ' Every right answer of this gap, the solution included, is put into group 0.
        For intElem = mintRightMin To mintRightMax
            vFillIns.mFillRight(intElem).mintGroup = 0
        Next intElem
    End Sub

    ''' <summary>
    ''' Counts the characters outside square-bracket spans: the length minus each span from "[" to
    ''' the next "]", brackets included. For "ab[cd]e", the length is 7 and the span from 3 to 6
    ''' removes 4, giving 3. A "[" without a closing "]" ends the scan, and the rest counts in full.
    ''' </summary>
    Private Function CountChars(ByVal vstrCountMe As String) As Integer
        Dim intBackmark As Integer
        Dim intNextmark As Integer

        CountChars = Len(vstrCountMe)
        intBackmark = 0
        Do
            intBackmark = InStr(intBackmark + 1, vstrCountMe, "[")
            If intBackmark > 0 Then
                intNextmark = InStr(intBackmark + 1, vstrCountMe, "]")
                If intNextmark = 0 Then Exit Do
                CountChars = CountChars - (intNextmark - intBackmark + 1)
                intBackmark = intNextmark
            End If
        Loop Until intBackmark = 0
    End Function
End Class
