''' <summary>
''' Builds the shared answer list for large-choice gaps in a fill-in set. A caller empties the set
''' and the wrong-word pool with ResetFillIn, fills the pool through AddWrong, then calls
''' CreateLargeChoice. CreateLargeChoice appends every large-choice solution and a share of
''' distractors to the set's choice list, sorts or shuffles that new block, and points each
''' large-choice gap at its index range. Words drawn from the pool are removed from it, so a later
''' call only sees what is left or added again.
''' </summary>
Friend Class clsVPComposeFillIn
    Friend mStys As clsStys
    Private mintNLcWrong As Int32
    ''' <summary>
    ''' 1-based pool of wrong words; mintNLcWrong counts the filled slots and slot 0 stays unused.
    ''' </summary>
    Private mstrLcWrong() As String

    Friend Sub New(ByVal vStys As clsStys)
        mStys = vStys
    End Sub

    Friend Sub ResetFillIn(ByVal vFillIns As clsFillIns)
        vFillIns.ClearShallow()
        mintNLcWrong = 0
        ' Shrinks the pool to just the unused slot 0, so the first AddWrong has to grow it.
        ReDim mstrLcWrong(0)
    End Sub

    Friend Sub SetFillInTypes(ByVal vFillIns As clsFillIns, ByVal vComposeOpts As clsVPComposeOptions, ByVal veintCT As genuCT)
        vFillIns.SetFillInTypes(vComposeOpts, veintCT)
    End Sub

    Friend Sub AddWrong(ByVal vVAddTypeWro As clsVAddType)
        ' Grows with 10 spare slots to avoid a ReDim on every call; e.g. an empty pool and 3 new
        ' elements gives 3 > 0, so the upper bound becomes 13.
        If mintNLcWrong + vVAddTypeWro.mintNElem > UBound(mstrLcWrong) Then
            ReDim Preserve mstrLcWrong(mintNLcWrong + vVAddTypeWro.mintNElem + 10)
        End If

        For intAdd As Int32 = 0 To vVAddTypeWro.mintNElem - 1
            ' The count is raised before storing, so the first word lands in slot 1.
            mintNLcWrong = mintNLcWrong + 1
            mstrLcWrong(mintNLcWrong) = NoSepText(vVAddTypeWro.mElem(intAdd).ToStringV)
        Next
    End Sub

    Friend Sub CreateLargeChoice(ByVal vFillIns As clsFillIns, ByVal vComposeOpts As clsVPComposeOptions, ByVal vSWLang As clsLanguage)
        Dim intFillOld As Int32
        Dim intFillChoice As Int32
        Dim intChoiceMin As Int32
        Dim intChoiceMax As Int32
        Dim intRnd As Int32
        Dim intNFillChoiceWro As Int32
        Dim intLrgChoFill As Int32
        Dim intNWro As Int32

        'for all LargeChoice fills
        If vFillIns.mintNFillIn > 0 Then
            ' Marks where this call's block starts; every choice after this index belongs to the
            ' large-choice gaps of this call.
            intFillOld = vFillIns.mintNFillChoice

            'Add solution words to FillChoice
            For intLrgChoFill = 1 To vFillIns.mintNFillIn
                If vFillIns.mFillIn(intLrgChoFill).meintType = clsFillIn.menuType.LargeChoice Then
                    vFillIns.AddFillChoice(New clsFillChoice(vFillIns.mFillIn(intLrgChoFill).mstrSolve, Nothing))
                End If
            Next

            'Add wrong words to FillChoice
            If vComposeOpts.mblnUnGapAddWrongUse And vComposeOpts.mshoUnGapAddWrong > 0 Then
                ' The distractor count is a percentage of the solutions just added, rounded half
                ' up; e.g. 7 solutions at 30% gives 2.1 + 0.5 = 2.6, and Int makes it 2.
                intNWro = Int((vFillIns.mintNFillChoice - intFillOld) * (vComposeOpts.mshoUnGapAddWrong / 100) + 0.5)
                If intNWro > 0 Then  'UnGapAddWrong
                    'add large-choice-words of MisGen
                    If mintNLcWrong > 0 And ((Not vComposeOpts.mblnUnAltMisGen) Or vComposeOpts.mblnUnAltMisGenIfNec) Then
                        Do
                            intRnd = RndInt(1, mintNLcWrong)
                            vFillIns.AddFillChoice(New clsFillChoice(NoMedRefs(mstrLcWrong(intRnd)), Nothing))
                            ' Moves the last pool word into the drawn slot and shortens the pool,
                            ' so no word is drawn twice and nothing has to shift.
                            mstrLcWrong(intRnd) = mstrLcWrong(mintNLcWrong)
                            mintNLcWrong = mintNLcWrong - 1
                            intNWro = intNWro - 1
                        Loop Until intNWro <= 0 Or mintNLcWrong <= 0
                    End If

                    ' Whatever count is still missing is made by misspelling a random choice from
                    ' this call's block, which can include pool words drawn just above; the
                    ' source's media signature is carried over.
                    If intNWro > 0 And vComposeOpts.mblnUnAltMisGen Then
                        ' add small-choice-words of MisGen, instead of large-choice-words of MisGen
                        intNFillChoiceWro = (vFillIns.mintNFillChoice - intFillOld)
                        Do
                            intFillChoice = intFillOld + RndInt(1, intNFillChoiceWro)
                            vFillIns.AddFillChoice(New clsFillChoice(vComposeOpts.mSpellWrong.SpellWrong(vFillIns.mFillChoice(intFillChoice).mstrText, vSWLang, vComposeOpts.mshoOpSpellMisMin, vComposeOpts.mshoOpSpellMisMax, 1, mStys), vFillIns.mFillChoice(intFillChoice).mVMedsSignature))
                            intNWro = intNWro - 1
                        Loop Until intNWro <= 0
                    End If
                End If
            End If

            ' The range spans both solutions and distractors, and every large-choice gap gets this
            ' same range.
            intChoiceMin = intFillOld + 1
            intChoiceMax = vFillIns.mintNFillChoice

            If vComposeOpts.mblnOpMcSort Then
                vFillIns.SortChoice(intChoiceMin, intChoiceMax)
            Else
                vFillIns.MixChoice(intChoiceMin, intChoiceMax)
            End If
            ' Nothing is added when there are no large-choice gaps, because zero solutions also
            ' gives zero distractors; the gaps' ranges are then left as they were.
            If vFillIns.mintNFillChoice > intFillOld Then
                For intLrgChoFill = 1 To vFillIns.mintNFillIn
                    With vFillIns.mFillIn(intLrgChoFill)
                        If .meintType = clsFillIn.menuType.LargeChoice Then
                            .mintChoiceMin = intChoiceMin
                            .mintChoiceMax = intChoiceMax
                        End If
                    End With
                Next intLrgChoFill
            End If
        End If
    End Sub
End Class
