' Drives the chapter-tree and criteria views of the filter control. It works out value, age and
' unit-count bounds from whichever further-filter panel is shown, builds the chapter tree in
' mChapDirs and paints it, then shows selection counts in lblSel and lblLimit. ChapDirCallCreate
' must run before painting has any effect, because picChapDir_Paint and ChapDirShowCount act only
' once mChapDirs.blnMade is set. FilterRangeCalc scans the vocabulary rows once to collect
' per-field minimum and maximum values into mRange, and writes them as captions into mdtabFilter.
' ShowControls switches between the criteria and chapter panels, and the checkbox handlers rerun
' it with mblnShowingCrit before refreshing the tree unless mblnChanging is set.
Option Strict Off
Option Explicit On

Partial Friend Class uctFilter
    Inherits System.Windows.Forms.UserControl

#Region "Declarations"

    ''' <summary>
    ''' Recomputes the selection from the chapter choice and shows the counts. The Static
    ''' strVAltLast keeps the selection string of the last recompute across calls, so task 1, sent
    ''' on every paint, skips the Apply and Limit work while the chapter selection is unchanged.
    ''' Task 0, or a tree that is not built yet, empties that memory, so the next task 1 recomputes.
    ''' </summary>
    Private Sub ChapDirShowCount(ByVal vshoTask As Short) 'Filter
        Static strVAltLast As String
        Dim strVAlt As String

        'Task:
        '0: Clear the display
        '1: Refresh display, if dialog has changed
        '2: Force refresh

        If vshoTask = 0 Or Not mChapDirs.blnMade Then
            strVAltLast = ""
            Exit Sub
        End If

        strVAlt = mChapDirs.strSelect
        ' Task 2 bypasses the equality test and recomputes even when the selection string is the
        ' same as last time.
        If strVAlt = strVAltLast And Not (vshoTask = 2) Then Exit Sub
        strVAltLast = strVAlt

        ' The order matters: Apply fills mSelection from the chapter choice, Limit then trims it
        ' only while the limit panel is visible, and SetToFilter passes on the trimmed result. So
        ' lblLimit shows the count after limiting, while lblSel shows the chapter entry count.
        mChapDirs.Apply(mVF, mSelection)
        If pnlLimit.Visible Then mSelection.Limit(mVF, cboLimitCrit.SelectedIndex, mTxtLimit.ToInt(), mAct, gUser.mTrainResults)
        mSelection.SetToFilter(mAct, False)
        ' Setting lblSel raises lblSel_TextChanged, which updates the singular/plural caption and,
        ' for limit criterion 0, the limit text box.
        lblSel.Text = modCommonVar.CultStr(mChapDirs.intChapDirCount)
        ' Refresh repaints the label at once instead of waiting for the next paint message.
        lblSel.Refresh()

        lblLimit.Text = CultStr(mSelection.Count)
        lblLimit.Refresh()
    End Sub

    ''' <summary>
    ''' Builds mChapDirs from the bounds returned by CalcValAge plus the global window and user
    ''' options. CalcDirPos then lays out the tree positions. mblnCalcAnew is cleared afterwards;
    ''' the paint handler hands that flag to mChapDirs.Show.
    ''' </summary>
    Friend Sub ChapDirCallCreate()
        'Initialize the mChapDirs object.
        'The mChapDirs object will then be ready to be shown.
        Dim intValFrom, intValTo As Integer
        Dim intAgeFrom, intAgeTo As Integer
        Dim intUnitCountFrom, intUnitCountTo As Integer

        CalcValAge(intValFrom, intValTo, intAgeFrom, intAgeTo, intUnitCountFrom, intUnitCountTo)

        mChapDirs.Create(intValFrom, intValTo, intAgeFrom, intAgeTo, intUnitCountFrom, intUnitCountTo,
                  False, gWinOpt.mblnFiltShowId, mVF, mAct, gUser.mTrainResults, gWinOpt, clsChapDirs.menuGroupByTut.None, True, meintCall_PreSelect,
                  False, Nothing, 0)

        mChapDirs.CalcDirPos(False, False, gDirStyles)

        mblnCalcAnew = False
    End Sub

    ''' <summary>
    ''' Starts from the full ranges: value 0..100, age 0..9999 and unit count 0..999.
    ''' pnlFurtherFilter1 reads all six bounds from text boxes, and pnlFurtherFilter2 then
    ''' overwrites all six from combo-box presets, so the combos win if both panels are visible. In
    ''' chapter mode ShowControls makes at most one of the two visible.
    ''' </summary>
    Private Sub CalcValAge(ByRef rintValFrom As Integer, ByRef rintValTo As Integer,
                           ByRef rintAgeFrom As Integer, ByRef rintAgeTo As Integer, ByRef rintUnitCountFrom As Integer, ByRef rintUnitCountTo As Integer)
        'Called from:     ChapDirCallCreate

        rintValFrom = 0 : rintValTo = 100
        rintAgeFrom = 0 : rintAgeTo = 9999
        rintUnitCountFrom = 0 : rintUnitCountTo = 999

        If pnlFurtherFilter1.Visible Then
            rintValFrom = mTxtValFrom.ToInt()
            rintValTo = mTxtValTo.ToInt()
            rintAgeFrom = mTxtAgeFrom.ToInt()
            rintAgeTo = mTxtAgeTo.ToInt()
            rintUnitCountFrom = mTxtUnitCountFrom.ToInt()
            rintUnitCountTo = mTxtUnitCountTo.ToInt()
        End If

        If pnlFurtherFilter2.Visible Then
            rintValFrom = 0 : rintValTo = 100
            ' Index 0, or any index not listed, keeps 0..100. For example, index 5 gives 60..80
            ' and index 1 gives 0..0.
            Select Case cboVal.SelectedIndex
                Case 1 'unknown
                    rintValFrom = 0 : rintValTo = 0
                Case 2 'known
                    rintValFrom = 0 : rintValTo = 60
                Case 3 'asked flashcard only
                    rintValFrom = 1 : rintValTo = 60
                Case 4 'asked vocTrain only
                    rintValFrom = 1 : rintValTo = 80
                Case 5 'known only
                    rintValFrom = 60 : rintValTo = 80
                Case 6 'good only
                    rintValFrom = 60 : rintValTo = 100
                Case 7 'excellent only
                    rintValFrom = 80 : rintValTo = 100
            End Select

            rintAgeFrom = 0 : rintAgeTo = 9999
            ' Each age choice only raises the lower bound and leaves the upper bound at 9999; for
            ' example, index 4 gives 14..9999.
            Select Case cboAge.SelectedIndex
                Case 1
                    rintAgeFrom = 1
                Case 2
                    rintAgeFrom = 3
                Case 3
                    rintAgeFrom = 7
                Case 4
                    rintAgeFrom = 14
                Case 5
                    rintAgeFrom = 28
                Case 6
                    rintAgeFrom = 91
                Case 7
                    rintAgeFrom = 182
                Case 8
                    rintAgeFrom = 365
                Case 9
                    rintAgeFrom = 730
                Case 10
                    rintAgeFrom = 1095
            End Select

            'Filter unit count
            rintUnitCountFrom = 0 : rintUnitCountTo = 999
            ' Each unit-count choice only lowers the upper bound; for example, index 6 gives
            ' 0..10, while index 0 keeps 0..999.
            Select Case cboUnitCount.SelectedIndex
                Case 1
                    rintUnitCountTo = 0
                Case 2
                    rintUnitCountTo = 1
                Case 3
                    rintUnitCountTo = 2
                Case 4
                    rintUnitCountTo = 3
                Case 5
                    rintUnitCountTo = 5
                Case 6
                    rintUnitCountTo = 10
                Case 7
                    rintUnitCountTo = 15
                Case 8
                    rintUnitCountTo = 20
                Case 9
                    rintUnitCountTo = 30
                Case 10
                    rintUnitCountTo = 50
                Case 11
                    rintUnitCountTo = 100
            End Select
        End If
    End Sub

    ''' <summary>
    ''' FilterRead runs for every task, including Clear, and reports through blnForce whether the
    ''' criteria need a recompute. The counts are recomputed only when FilterRead forces it or the
    ''' task is ForceCalc; otherwise both labels keep their previous text. Clear empties only lblSel
    ''' and leaves lblLimit as it was.
    ''' </summary>
    Private Sub FilterShowCount(ByVal veintTask As menuFilterCountTask)
        Dim blnForce As Boolean

        FilterRead(blnForce)
        If veintTask = menuFilterCountTask.Clear Then
            lblSel.Text = ""
        Else
            If blnForce Or veintTask = menuFilterCountTask.ForceCalc Then
                ' lblSel gets the count returned by FilterApply, and lblLimit gets the size of
                ' mSelection after FilterApply has filled it.
                lblSel.Text = CultStr(FilterApply(mSelection, mAct, gUser.mTrainResults, False))
                lblLimit.Text = CultStr(mSelection.Count)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Places the tree picture box and its scroll bar just below the lowest bottom edge of the
    ''' three filter panels, with a Pix(4) gap. They get the remaining height of pnlChapDir, but
    ''' never less than Pix(8). For example, panel bottoms of 40, 90 and 60 put both controls at 90
    ''' plus Pix(4).
    ''' </summary>
    Private Sub MovePicAndVsbChapDir() 'Filter, Line, Click
        'Moving the picture box

        Dim intYDistance, intYPic, intHeightPic As Integer

        intYDistance = Pix(0)
        intYDistance = modCommonVar.MaxInt(intYDistance, pnlFurtherFilter1.Bottom)
        intYDistance = modCommonVar.MaxInt(intYDistance, pnlFurtherFilter2.Bottom)
        intYDistance = modCommonVar.MaxInt(intYDistance, pnlChapter.Bottom)
        intYDistance += Pix(4)

        intHeightPic = modCommonVar.MaxInt(pnlChapDir.Height - intYDistance, Pix(8))
        picChapDir.SetBounds(picChapDir.Left, intYDistance, picChapDir.Width, intHeightPic)
        vsbChapDir.SetBounds(vsbChapDir.Left, intYDistance, vsbChapDir.Width, intHeightPic)

        intYPic = Pix(0)
    End Sub

    ''' <summary>
    ''' Only RefCont fields name their own table, taken from the field name; every other field type
    ''' maps to "Voc".
    ''' </summary>
    Private Shared Function TableOfFT(ByVal veintFieldType As genuFT, ByVal vstrFieldName As String) As String
        'Determine FieldType of a Field

        Select Case veintFieldType
            Case genuFT.RefCont : Return vstrFieldName
            Case Else : Return "Voc"
        End Select
    End Function

    ''' <summary>
    ''' Any field type not listed here, including text and caption fields, falls through to Str.
    ''' </summary>
    Private Shared Function VarTypeOfFT(ByVal veintFieldType As genuFT) As menuVarType
        'Determine VarType of a FieldType

        Select Case veintFieldType
            Case genuFT.Units, genuFT.TutBox, genuFT.Book, genuFT.Value, genuFT.VocID,
                 genuFT.Filter, genuFT.Sort, genuFT.SelRef
                Return menuVarType.Int

            Case genuFT.DateCreated, genuFT.DateChanged
                Return menuVarType.Dtm

            Case genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age, genuFT.SelNum
                Return menuVarType.Sng

            Case Else
                Return menuVarType.Str
        End Select
    End Function

    ''' <summary>
    ''' Makes one pass over all vocabulary rows. For each row it notes which entry markers occur,
    ''' then widens every range in mRange (indices 1 to mintNRange) with that row's value.
    ''' Afterwards it writes marker lists and range captions into the filter table. Any exception
    ''' ends the work silently, leaving whatever captions were already written.
    ''' </summary>
    Private Sub FilterRangeCalc(ByVal vAct As clsAct, ByVal vTrainResults As clsHashItems(Of clsTrainResult))

        'Purpose:         Calculate the range of values that occur with each field used in the filter
        'Effects:         The range of values are saved in mRange and shown in the filter table

        Dim bln_Hat(,) As Boolean
        Dim blnTutSupply, blnTutLearned, blnTutOut, blnTutNew As Boolean

        Dim rowCurr As DataRow = Nothing
        Dim intVocID As Integer
        Dim intValue, intColAfterSep As Integer, strEn As String
        Dim rngCurr As clsFilterRange
        Dim intValue2 As Single
        Dim final_PhaseLastLearned, phase_LastLearned, sngValue As Single
        Dim strValue As String
        Dim strMax As String = ""
        Dim strRangeCaption As String
        Dim strMin As String = ""

        Dim arrstrString() As String
        Dim intColRowIndex As Integer
        Dim intFieldType As genuFT
        Dim intFilterRowIndex As Integer
        Dim filterSort As clsFilterSort
        Dim result As clsTrainResult
        Dim tutResult As clsTutResult
        Dim intRangeIndex As Integer
        Dim intSF As Integer
        Dim strText As String
        Dim Exp As System.Exception

        ' These are the markers searched for in each entry. Their index is the second dimension of
        ' bln_Hat, and this order is also the order they appear in the VocEntry caption.
        arrstrString = {"[wrd]", "[phr]", "[lin.f]", "[lin.c]", "[gap]", "[sty ", "[add]", gstrSfAdd(0), gstrSfAdd(1), gstrSfAdd(2), gstrSfAdd(4), gstrSfAdd(3), "[med]", gstrSfMed(0),
                gstrSfMed(1), gstrSfMed(2), gstrSfMed(3), gstrSfMed(4)}

        ' The first dimension of bln_Hat is indexed by entry column 1 or 2, as read through
        ' VEntry.
        ReDim bln_Hat(2, arrstrString.Length - 1)

        Try

            'Initialize Filter:
            For intFilterRowIndex = 0 To (mdtabFilter.Rows.Count - 1)
                ' VocCapt, RefCont and SelAttr rows get a fixed caption, because no range is
                ' collected for them here.
                intFieldType = meintFilterRowFT(intFilterRowIndex)
                If (intFieldType = genuFT.VocCapt) OrElse
                  (intFieldType = genuFT.RefCont) OrElse
                  (intFieldType = genuFT.SelAttr) Then
                    mdtabFilter.Rows(intFilterRowIndex).Item(mstrCOL_STR_RANGE) = Ty("A ... Z§01601§")
                End If
            Next

            ' With no ranges defined, only those fixed captions are written.
            If mintNRange <= 0 Then Exit Sub

            blnTutSupply = False
            blnTutLearned = False
            blnTutOut = False
            blnTutNew = False

            For intRangeIndex = 1 To mintNRange
                mRange(intRangeIndex).Reset()
            Next

            ' Today's date as a number; Age is measured as the difference from this value.
            phase_LastLearned = IntOfDtm(Now)

            For Each rowCurr In mVF.mdtabVoc.Rows
                intVocID = ObjInt(rowCurr("Nr"), 0, 0)
                For intColRowIndex = 1 To 2
                    strEn = mVF.VEntry(intColRowIndex, rowCurr)

                    For intColAfterSep = 0 To (arrstrString.Length - 1)
                        ' Once a marker has been found in a column, its flag stays set and the
                        ' InStr search is skipped for all later rows.
                        If Not bln_Hat(intColRowIndex, intColAfterSep) AndAlso InStr(strEn, arrstrString(intColAfterSep)) > 0 Then
                            bln_Hat(intColRowIndex, intColAfterSep) = True
                        End If
                    Next

                Next

                'checked 6.0.4:
                tutResult = Nothing
                ' The OrEmptyItem lookups return an item even when no record exists, so the field
                ' reads below need no Nothing checks. Only tutResult can stay Nothing, when vAct
                ' has no tutor results.
                filterSort = vAct.mFilterSorts.ItemOfVocIDOrEmptyItem(intVocID)
                result = vTrainResults.ItemOfHashOrEmptyItem(clsVF.Hash(rowCurr))
                If Not (vAct.mTutResults Is Nothing) Then tutResult = vAct.mTutResults.ItemOfVocIDOrEmptyItem(intVocID)

                ' A value of 0 here is treated below as "no learning date", so such rows do not
                ' widen the LastLearned, FirstLearned or Age ranges.
                final_PhaseLastLearned = SngOfDtm(result.LastLearned.Date)
                For intRangeIndex = 1 To mintNRange
                    rngCurr = mRange(intRangeIndex)

                    Select Case rngCurr.meintFieldType
                        Case genuFT.Value
                            intValue = result.Value
                            rngCurr.mintIntegerMin = MinInt(rngCurr.mintIntegerMin, intValue)
                            rngCurr.mintIntegerMax = MaxInt(rngCurr.mintIntegerMax, intValue)

                        Case genuFT.Units
                            intValue = result.Units
                            rngCurr.mintIntegerMin = MinInt(rngCurr.mintIntegerMin, intValue)
                            rngCurr.mintIntegerMax = MaxInt(rngCurr.mintIntegerMax, intValue)

                        Case genuFT.TutBox
                            ' Special tutor states set flags that later become caption words; the
                            ' first state that matches wins. Only boxes in none of these states
                            ' widen the numeric TutBox range.
                            If tutResult Is Nothing Then
                                blnTutNew = True
                            ElseIf tutResult.IsNew Then
                                blnTutNew = True
                            ElseIf tutResult.IsOut Then
                                blnTutOut = True
                            ElseIf tutResult.IsLearned Then
                                blnTutLearned = True
                            ElseIf tutResult.IsOnSupply Then
                                blnTutSupply = True
                            Else
                                intValue = tutResult.TutBox
                                rngCurr.mintIntegerMin = MinInt(rngCurr.mintIntegerMin, intValue)
                                rngCurr.mintIntegerMax = MaxInt(rngCurr.mintIntegerMax, intValue)
                            End If

                        Case genuFT.LastLearned, genuFT.FirstLearned
                            If final_PhaseLastLearned > 0 Then
                                rngCurr.msngSingleMin = MinSng(rngCurr.msngSingleMin, final_PhaseLastLearned)
                                rngCurr.msngSingleMax = MaxSng(rngCurr.msngSingleMax, final_PhaseLastLearned)
                            End If

                        Case genuFT.Age
                            If final_PhaseLastLearned > 0 Then
                                ' For example, a today value of 45000 and a learning date value of
                                ' 44990 give an age of 10.
                                intValue2 = phase_LastLearned - final_PhaseLastLearned
                                rngCurr.msngSingleMin = MinSng(rngCurr.msngSingleMin, intValue2)
                                rngCurr.msngSingleMax = MaxSng(rngCurr.msngSingleMax, intValue2)
                            End If

                        Case genuFT.Book
                            ' The bookmark is counted as 1 or 0, so the caption ends up as "= 0",
                            ' "= 1" or a range from 0 to 1.
                            intValue = IIfInt(filterSort.Bookmark, 1, 0)
                            rngCurr.mintIntegerMin = MinInt(rngCurr.mintIntegerMin, intValue)
                            rngCurr.mintIntegerMax = MaxInt(rngCurr.mintIntegerMax, intValue)

                        Case Else

                            ' Every other field is read from the row column named mstrFieldName,
                            ' according to its variable type. DBNull values are skipped, so they
                            ' never widen a range.
                            Select Case rngCurr.meintVarType
                                Case menuVarType.Int
                                    If IsDBNull(rowCurr(rngCurr.mstrFieldName)) Then
                                    Else
                                        intValue = ObjInt(rowCurr(rngCurr.mstrFieldName), 0, 0)
                                        rngCurr.mintIntegerMin = MinInt(rngCurr.mintIntegerMin, intValue)
                                        rngCurr.mintIntegerMax = MaxInt(rngCurr.mintIntegerMax, intValue)
                                    End If

                                Case menuVarType.Sng
                                    If IsDBNull(rowCurr(rngCurr.mstrFieldName)) Then
                                    Else
                                        sngValue = ObjSng(rowCurr(rngCurr.mstrFieldName), 0, 0)
                                        rngCurr.msngSingleMin = MinSng(rngCurr.msngSingleMin, sngValue)
                                        rngCurr.msngSingleMax = MaxSng(rngCurr.msngSingleMax, sngValue)
                                    End If

                                Case menuVarType.Dtm
                                    If IsDBNull(rowCurr(rngCurr.mstrFieldName)) Then
                                    Else
                                        sngValue = SngOfDtm(ObjDtm(rowCurr(rngCurr.mstrFieldName)))
                                        rngCurr.msngSingleMin = MinSng(rngCurr.msngSingleMin, sngValue)
                                        rngCurr.msngSingleMax = MaxSng(rngCurr.msngSingleMax, sngValue)
                                    End If

                                Case menuVarType.Str
                                    If IsDBNull(rowCurr(rngCurr.mstrFieldName)) Then
                                    Else
                                        strValue = ObjStr(rowCurr(rngCurr.mstrFieldName), "", "")
                                        ' CompareMethod.Text compares without regard to case,
                                        ' starting from whatever min and max strings Reset left in
                                        ' the range.
                                        If StrComp(rngCurr.mstrStrMin, strValue, CompareMethod.Text) > 0 Then
                                            rngCurr.mstrStrMin = strValue
                                        End If
                                        If StrComp(rngCurr.mstrStrMax, strValue, CompareMethod.Text) < 0 Then
                                            rngCurr.mstrStrMax = strValue
                                        End If
                                    End If

                            End Select

                    End Select
                Next
            Next

            'Adjust min and max in string ranges:
            For intFilterRowIndex = 0 To (mdtabFilter.Rows.Count - 1)

                ' A VocEntry row's caption becomes the list of markers found, using flag row 1 for
                ' field L1 and row 2 otherwise, with brackets removed. For example, finding
                ' "[wrd]" and "[gap]" gives "wrd, gap", and "[sty " becomes "sty ...".
                If meintFilterRowFT(intFilterRowIndex) = genuFT.VocEntry Then
                    'Could be that we have a list of language symbols in the filter range:

                    Dim sb As New System.Text.StringBuilder

                    intSF = IIfInt((mstrFilterRowField(intFilterRowIndex) = "L1"), 1, 2)

                    For intColAfterSep = 0 To (arrstrString.Length - 1)
                        If bln_Hat(intSF, intColAfterSep) Then
                            If sb.Length > 0 Then
                                Select Case arrstrString(intColAfterSep)
                                    Case "[add]", "[med]"
                                        sb.Append(", ")
                                    Case Else
                                        sb.Append(", ")
                                End Select
                            End If
                            strText = arrstrString(intColAfterSep)
                            strText = SReplace(strText, "[", "", False)
                            strText = SReplace(strText, "]", "", False)
                            If arrstrString(intColAfterSep) = "[sty " Then strText = (strText & "...")
                            sb.Append(strText)
                        End If
                    Next

                    mdtabFilter.Rows(intFilterRowIndex).Item(mstrCOL_STR_RANGE) = sb.ToString

                End If

            Next

            ' Turns each collected range into its caption; ClearIfNull runs on each range before
            ' the values are formatted.
            For intRangeIndex = 1 To mintNRange

                rngCurr = mRange(intRangeIndex)
                rngCurr.ClearIfNull()

                Select Case rngCurr.meintVarType
                    Case menuVarType.Int
                        strMin = CultStr(rngCurr.mintIntegerMin)
                        strMax = CultStr(rngCurr.mintIntegerMax)
                    Case menuVarType.Sng, menuVarType.Dtm
                        ' Date-like fields are shown as dates built from the integer part of the
                        ' stored numbers. A minimum of 0 means no date was seen, and it is shown
                        ' as "0" for both ends.
                        If ((rngCurr.mstrFieldName = "DateCreated") Or
                            (rngCurr.mstrFieldName = "DateChanged") Or
                            (rngCurr.meintFieldType = genuFT.FirstLearned) Or
                            (rngCurr.meintFieldType = genuFT.LastLearned)) Then
                            If rngCurr.msngSingleMin = 0 Then
                                strMin = "0"
                                strMax = "0"
                            Else
                                strMin = CultStr(DtmOfDbl(Int(rngCurr.msngSingleMin)), False)
                                strMax = CultStr(DtmOfDbl(Int(rngCurr.msngSingleMax)), False)
                            End If
                        Else
                            strMin = CultStr(rngCurr.msngSingleMin)
                            strMax = CultStr(rngCurr.msngSingleMax)
                        End If
                    Case menuVarType.Str
                        ' Only the first five characters are shown, so "apple" and "applesauce"
                        ' both become "apple" and the caption reads "= apple".
                        strMin = Strings.Left(rngCurr.mstrStrMin, 5)
                        strMax = Strings.Left(rngCurr.mstrStrMax, 5)
                End Select

                ' Equal ends give "= value"; otherwise the caption is min, the translated
                ' separator, then max.
                If strMin = strMax Then
                    strRangeCaption = "= " & strMin
                Else
                    strRangeCaption = strMin & " " & Ty("...§01602§") & " " & strMax
                End If

                ' The supply caption goes in front, and the learned, new and out captions are
                ' appended in that order. For example, supply and new flags with boxes 2 to 5 give
                ' the supply caption, then the range, then the new caption.
                If rngCurr.meintFieldType = genuFT.TutBox Then
                    If blnTutSupply Then strRangeCaption = clsTutResult.TutBoxSupplyCaption(gGraphStyleTut) & ", " & strRangeCaption
                    If blnTutLearned Then strRangeCaption = strRangeCaption & ", " & clsTutResult.TutBoxLearnedCaption(gGraphStyleTut)
                    If blnTutNew Then strRangeCaption = strRangeCaption & ", " & clsTutResult.TutBoxNewCaption
                    If blnTutOut Then strRangeCaption = strRangeCaption & ", " & clsTutResult.TutBoxOutCaption
                End If
                ' The caption goes to the filter-table row that owns this range, as given by
                ' mintRowIndex.
                mdtabFilter.Rows(rngCurr.mintRowIndex).Item(mstrCOL_STR_RANGE) = strRangeCaption

            Next
        Catch Exp
        End Try

    End Sub

    ''' <summary>
    ''' Copies the open, selected and visible chapter strings from mChapDirs into mAct's options, so
    ''' that state is stored before the tree is refreshed.
    ''' </summary>
    Private Sub SetChapState()

        With mAct.mOpt
            .mstrChapOpen = mChapDirs.strOpen
            .mstrChapSelect = mChapDirs.strSelect
            .mstrChapVisib = mChapDirs.strVisib
        End With
    End Sub

    ''' <summary>
    ''' Criteria mode is forced while mblnCall_ShowChange is set, and is otherwise allowed only when
    ''' gShow.Filter_Crit is true. The chosen mode is kept in mblnShowingCrit, which the checkbox
    ''' handlers pass back in. SuspendLayout and ResumeLayout wrap the many visibility and position
    ''' changes so layout is done once.
    ''' </summary>
    Private Sub ShowControls(ByVal vblnForCrit As Boolean)
        'Visible VBFilter Higher Level and Chapter

        Dim blnShowCall_ShowChange As Boolean

        Me.SuspendLayout()

        blnShowCall_ShowChange = mblnCall_ShowChange

        If mblnCall_ShowChange Then
            vblnForCrit = True
        Else
            If Not gShow.Filter_Crit Then vblnForCrit = False
        End If

        cmdCheat.Visible = False

        mblnShowingCrit = vblnForCrit

        pnlCrit.Visible = vblnForCrit
        pnlChapDir.Visible = Not vblnForCrit

        If vblnForCrit Then
            pnlCrit.BringToFront()
        Else
            pnlChapDir.BringToFront()
        End If


        SetFilterMode()
        RefreshUctInfoTitle(vblnForCrit)

        cmdOptions.Visible = gShow.Filter_Options And Not vblnForCrit

        chkFilterCount.Visible = vblnForCrit
        ' The count button appears only in criteria mode, and only while chkFilterCount is
        ' unchecked.
        cmdFilterCount.Visible = vblnForCrit And Not BlnOfChk(chkFilterCount)

        If vblnForCrit Then
            Try
                ' Selects the value cell of the first row before focusing the grid; any exception
                ' from this is ignored.
                If dgvFilter.RowCount > 0 Then dgvFilter.CurrentCell = dgvFilter.Rows(0).Cells(mstrCOL_STR_VALUE)
                SecureSetFocus(dgvFilter)
            Catch ex As Exception

            End Try
            ' The button for the active mode gets highlight colors and the other gets normal
            ' control colors; the inactive buttons are sent to the back.
            CType(cmdChapDir, ButtonBase).BackColor = gColors(clsColors.menuType.SystemControl)
            cmdChapDir.ForeColor = gColors(clsColors.menuType.SystemControlText)
            CType(cmdCrit, ButtonBase).BackColor = gColors(clsColors.menuType.SystemHighlight)
            cmdCrit.ForeColor = gColors(clsColors.menuType.SystemHighlightText)

            cmdChapDir.SendToBack()
            cmdTutor.SendToBack()

        Else
            SecureSetFocus(picChapDir)
            CType(cmdChapDir, ButtonBase).BackColor = gColors(clsColors.menuType.SystemHighlight)
            cmdChapDir.ForeColor = gColors(clsColors.menuType.SystemHighlightText)
            CType(cmdCrit, ButtonBase).BackColor = gColors(clsColors.menuType.SystemControl)
            cmdCrit.ForeColor = gColors(clsColors.menuType.SystemControlText)

            cmdCrit.SendToBack()
            cmdTutor.SendToBack()

        End If
        cmdCrit.Visible = gShow.Filter_Crit
        cmdChapDir.Visible = True
        ' From the Frame client, the tutor, chapter and criteria buttons sit in a row, each
        ' overlapping the previous one by Pix(4). Otherwise the chapter button takes the tutor
        ' button's place, and in show-change mode only the criteria button remains, in that same
        ' place.
        If (meintCall_Client = menuClient.Frame) Then
            cmdTutor.Visible = True
            ' The Nothing checks cover a frame that has no act or options yet; the tutor caption
            ' depends on whether the tutor is active.
            If (gfrmFrame.mAct IsNot Nothing AndAlso
                gfrmFrame.mAct.mOpt IsNot Nothing AndAlso
                gfrmFrame.mAct.mOpt.mblnTutActive) Then
                CType(cmdTutor, ButtonBase).Text = Ty("Tutor§07703§")
            Else
                CType(cmdTutor, ButtonBase).Text = Ty("Tutor ...§07704§")
            End If
            cmdChapDir.Visible = True
            cmdChapDir.Left = cmdTutor.Right - Pix(4)
            cmdCrit.Left = cmdChapDir.Right - Pix(4)
        ElseIf mblnCall_ShowChange = False Then
            cmdTutor.Visible = False
            cmdChapDir.Visible = True
            cmdChapDir.Left = cmdTutor.Left
            cmdCrit.Left = cmdChapDir.Right - Pix(4)
        Else
            cmdTutor.Visible = False
            cmdChapDir.Visible = False
            cmdCrit.Left = cmdTutor.Left
        End If

        chkShowChapter.Visible = gShow.Filter_Chapter
        ' The chapter panel needs three things: global permission, a checked box, and chapter
        ' mode.
        pnlChapter.Visible = gShow.Filter_Chapter And BlnOfChk(chkShowChapter) And Not vblnForCrit

        If vblnForCrit Then
            lblBoole.Visible = gShow.Filter_Boole
            cboBoole.Visible = gShow.Filter_Boole
            cmdApply.Visible = gShow.Filter_Boole
            ' In criteria mode the limit panel is always shown; in chapter mode it follows
            ' gShow.Filter_Limit.
            pnlLimit.Visible = True
        Else
            chkShowFilter.Visible = gShow.Filter_Filter
            ' mintFiltFurtherFilter 0 shows the combo-box panel and 1 shows the text-box panel;
            ' any other value hides both.
            pnlFurtherFilter2.Visible = gShow.Filter_Filter And BlnOfChk(chkShowFilter) And (gWinOpt.mintFiltFurtherFilter = 0)
            pnlFurtherFilter1.Visible = gShow.Filter_Filter And BlnOfChk(chkShowFilter) And (gWinOpt.mintFiltFurtherFilter = 1)
            pnlLimit.Visible = gShow.Filter_Limit
        End If

        cmdChangeReset.Visible = blnShowCall_ShowChange
        pnlChange.Visible = blnShowCall_ShowChange

        Me.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Sets the info panel's title according to whether the criteria view or the chapter view is
    ''' shown.
    ''' </summary>
    Private Sub RefreshUctInfoTitle(ByVal vblnForCrit As Boolean)
        If (vblnForCrit) Then
            mUctInfo.Title = Ty("Datenbankauswahl§06395§")
        Else
            mUctInfo.Title = Ty("Kapitelauswahl§06396§")
        End If
    End Sub

    Friend Sub CloseForm()

        HideForm()

    End Sub

    ''' <summary>
    ''' Draws only after the tree has been built. The following ChapDirShowCount(1) recomputes only
    ''' when the selection string has changed, so a repaint after a selection change also updates
    ''' the counts.
    ''' </summary>
    Private Sub picChapDir_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picChapDir.Paint

        If mChapDirs.blnMade Then
            mChapDirs.Show(e.Graphics, gDirStyles, False, False, mblnCalcAnew, mblnChanging, lblSel, gWinOpt, mVF, gUser.mTrainResults)
            ChapDirShowCount(1)
        End If

    End Sub

    ''' <summary>
    ''' Reads the label text back as a number, with 0 when it cannot be parsed, to choose the
    ''' singular or plural caption. When limit criterion 0 is selected, the same number is copied
    ''' into the limit text box.
    ''' </summary>
    Private Sub lblSel_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSel.TextChanged

        lblSelCapt2.Text = SingOrPl(Ty("Eintrag§07430§"), Ty("Einträge§07431§"), CultSng(lblSel.Text, 0))
        If cboLimitCrit.SelectedIndex = 0 Then mTxtLimit.FromSng(CultSng(lblSel.Text, 0), True)
    End Sub


    ''' <summary>
    ''' Shows the options dialog, switches to the hourglass pointer, applies the options and then
    ''' refreshes the tree.
    ''' </summary>
    Private Sub cmdOptions_Click(sender As Object, e As EventArgs) Handles cmdOptions.Click
        frmFilterOpt.CallShow()
        MousePointerHourglass()
        ExecOptions()
        RefreshChapDir(True, True)
    End Sub

    ''' <summary>
    ''' Gives focus to the scroll bar only while the frame already contains the focus, so another
    ''' window does not lose its focus.
    ''' </summary>
    Private Sub picChapDir_MouseEnter(sender As Object, e As EventArgs) Handles picChapDir.MouseEnter
        If gfrmFrame.ContainsFocus Then SecureSetFocus(vsbChapDir)
    End Sub

    ''' <summary>
    ''' Forwards mouse-leave to the tree only once it has been built.
    ''' </summary>
    Private Sub picChapDir_MouseLeave(sender As Object, e As EventArgs) Handles picChapDir.MouseLeave
        If Not mChapDirs.blnMade Then Exit Sub
        mChapDirs.pic_MouseLeave(picChapDir, gWinOpt.mblnFiltStatsLeft, gDirStyles)
    End Sub

    Private Sub MoveFilterCmdAndHelp()
    End Sub

    ''' <summary>
    ''' Scrolling is ignored before initialization, while mblnChanging is set, and while the tree's
    ''' own drawing is running. Otherwise it calls LastLineClear, marks the tree visible and
    ''' invalidates the picture box so it repaints.
    ''' </summary>
    Private Sub vsbChapDir_ValueChanged(sender As Object, e As EventArgs) Handles vsbChapDir.ValueChanged
        If Not mblnInitializeDone Then Exit Sub
        If Not mblnChanging And Not mChapDirs.blnShowChapDirRunning Then
            mChapDirs.LastLineClear()
            mChapDirs.blnVisible = True
            picChapDir.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Re-lays out the controls in the current mode and then, unless mblnChanging is set, stores
    ''' the chapter state before refreshing the tree.
    ''' </summary>
    Private Sub chkShowFilter_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowFilter.CheckedChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls(mblnShowingCrit)
        If Not mblnChanging Then
            SetChapState()
            RefreshChapDir(False, False)
        End If
    End Sub

    ''' <summary>
    ''' Does the same as the filter checkbox handler but without storing the chapter state first.
    ''' </summary>
    Private Sub chkShowMISC_CheckedChanged(sender As Object, e As EventArgs) Handles chkShowChapter.CheckedChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls(mblnShowingCrit)
        If Not mblnChanging Then
            RefreshChapDir(False, False)
        End If
    End Sub

#End Region

End Class
