Partial Friend Class clsVP

    '****
    '* Calculates the gaps.
    '****
    Private Sub LayoutCalcGaps(ByVal veintCT As genuCT, ByVal vblnEditFillIn As Boolean, ByVal vCell As clsVPLayoutCell)
        Dim lngPrin As Integer
        Dim lngFillIn As Integer
        Dim lngCont As Integer
        Dim lngLin As Integer
        Dim lngColAddOnMark As Integer
        Dim blnSearchRangeColOK As Boolean
        Dim blnSearchRangeColNextOK As Boolean
        Dim vFillIn As clsFillIn
        Dim vPrin1st As clsPrin
        Dim vPrinLast As clsPrin
        Dim vPrinGap As clsPrinGap
        Dim vPrinPrev As clsPrin
        Dim vPrinNext As clsPrin
        Dim vPrinCol As clsPrinCol

        '---- Count all gaps. ----
        mintNPrinGap = 0

        If vblnEditFillIn Then
            '* Reset the minimum gap number and the scale addition of each Fill-in, first. *
            For lngFillIn = 1 To mFillIns.mintNFillIn
                With mFillIns.mFillIn(lngFillIn)
                    ' Reset only in edit mode, so the first-gap test further down sees 0 for every
                    ' Fill-in.
                    .mintPrinGapMinOfCT(veintCT) = 0
                    .mintScaleAddOfCT(veintCT) = 0
                End With
            Next
        End If

        lngPrin = 1
        Do
            vPrin1st = mPrin(lngPrin)
            lngFillIn = vPrin1st.mintFillIn

            ' 1000 marks "not yet set"; only the first Text or TextSep Prin of the run sets the
            ' value, and it is stored into the Fill-in only if it changed.
            lngColAddOnMark = 1000 'will be set by first text or text-separator

            If lngFillIn <= 0 Then
                '* If it is no Fill-in gap, then continue with the next. *
                lngPrin = lngPrin + 1
            Else
                vFillIn = mFillIns.mFillIn(lngFillIn)
                '* Search for the last Prin of the same Fill-in, but not of the previous or following line. *
                lngLin = vPrin1st.mintLin
                lngCont = lngPrin
                Do
                    vPrinLast = mPrin(lngCont)
                    If (vPrinLast.meintCont = menuCont.Text Or vPrinLast.meintCont = menuCont.TextSep) And lngColAddOnMark = 1000 Then
                        ' Difference between the font size index actually used and the style's own
                        ' size index, e.g. index 5 against 3 gives 2.
                        lngColAddOnMark = gFontSizes.IndexOfSize(vPrinLast.mPrinSty.msngSize) - gFontSizes.IndexOfSize(mStys.StyToFontSize(vPrinLast.mintISty, 0, False))
                    End If
                    lngCont = lngCont + 1
                Loop While lngCont <= mintNPrin AndAlso Not (mPrin(lngCont).mintFillIn <> lngFillIn Or mPrin(lngCont).mintLin <> lngLin)
                lngCont = lngCont - 1
                vPrinLast = mPrin(lngCont)
                '* Count up and reserve memory. *
                mintNPrinGap = mintNPrinGap + 1
                ReDimPrinGap(mintNPrinGap)
                vPrinGap = mPrinGap(mintNPrinGap)
                '* Fill then in first Prin-Obj, last Prin-Obj and Fillin-Nr. *
                With vPrinGap
                    .mintXPosText = vPrin1st.mintXPos
                    .mintXEndText = vPrinLast.mintXEnd
                    .mintXPosMark = vPrin1st.mintXPos  'if the text is not longer than the gap, it will be centered
                    .mintXEndMark = vPrinLast.mintXEnd 'if the text is not longer than the gap, it will be centered
                    .mintYPos = mPrinLin(lngLin).mintYPos
                    .mintYEnd = mPrinLin(lngLin).mintYEnd
                    .mintFirstPrin = lngPrin
                    .mintFillIn = lngFillIn
                End With
                '* Look for a space-character at the end of the previous text, or a space or an NBSP at the beginning of the next text. *
                vPrinPrev = mPrin(lngPrin - 1)
                If vPrinPrev Is Nothing Then
                    blnSearchRangeColOK = False
                Else
                    blnSearchRangeColOK = vPrinPrev.mintCol = vPrin1st.mintCol
                End If
                If lngPrin > 1 AndAlso (vPrinPrev.mintLin = vPrin1st.mintLin And vPrinPrev.IsTextOrTextSep) Then
                    Select Case Right(vPrinPrev.mstrText, 1)
                        Case " "
                            'ok, keep search range
                        Case ChrW(160)
                            'ok, keep search range
                        Case Else 'past of the line or no text
                            blnSearchRangeColOK = False
                    End Select
                End If

                ' With lngCont = mintNPrin this reads the sentinel slot, so the line below guards
                ' on lngCont < mintNPrin before using its fields.
                vPrinNext = mPrin(lngCont + 1)
                If vPrinNext Is Nothing Then
                    blnSearchRangeColNextOK = False
                Else
                    blnSearchRangeColNextOK = vPrinNext.mintCol = vPrinLast.mintCol
                End If
                If lngCont < mintNPrin AndAlso (vPrinNext.mintLin = vPrinLast.mintLin And vPrinNext.IsTextOrTextSep) Then
                    Select Case Left(vPrinNext.mstrText, 1)
                        Case " "
                            'ok, keep search range
                        Case ChrW(160)
                            'ok, keep search range
                        Case Else 'past of the line or no text
                            blnSearchRangeColNextOK = False
                    End Select
                End If
                '* If there is a space-character at the end of the previous text, then decrease the left Mark X-Position. *
                If blnSearchRangeColOK Then vPrinGap.mintXPosMark = vPrinGap.mintXPosMark - vPrin1st.ExtraGapMarkSpace
                '* If there is a space or an NBSP at the beginning of the next text, then increase the right Mark X-End. *
                If blnSearchRangeColNextOK Then vPrinGap.mintXEndMark = vPrinGap.mintXEndMark + vPrinLast.ExtraGapMarkSpace

                '* If it is in a table, then set the Text-X-positions in the way to see the gap in the middle of the cell. *
                If vPrin1st.mintCol > 0 Then
                    ' Columns of all tables are stored in one flat array; a table's columns start
                    ' after its mintColOffset.
                    vPrinCol = mPrinCol(mPrinTab(vPrin1st.mintTable).mintColOffset + vPrin1st.mintCol)
                    If vPrinCol.mintLeft + vCell.InsetLeftForText >= vPrin1st.mintXPos Then
                        vPrinGap.mintXPosText = vPrinCol.mintLeft + vCell.InsetLeftForText
                        vPrinGap.mintXPosMark = vPrinCol.mintLeft + vCell.InsetLeftForMark
                    End If
                    ' The gap is stretched to the cell's right inset when the text reaches it,
                    ' when this is the last Prin, or when the next Prin lies in another column or
                    ' Par.
                    If vPrinCol.Right - vCell.InsetRightForText <= vPrinLast.mintXEnd Then
                        vPrinGap.mintXEndText = vPrinCol.Right - vCell.InsetRightForText
                        vPrinGap.mintXEndMark = vPrinCol.Right - vCell.InsetRightForMark
                    ElseIf lngCont = mintNPrin Then
                        vPrinGap.mintXEndText = vPrinCol.Right - vCell.InsetRightForText
                        vPrinGap.mintXEndMark = vPrinCol.Right - vCell.InsetRightForMark
                    ElseIf lngCont < mintNPrin AndAlso (vPrinNext.mintCol <> vPrinLast.mintCol Or vPrinNext.mintPar <> vPrinLast.mintPar) Then
                        vPrinGap.mintXEndText = vPrinCol.Right - vCell.InsetRightForText
                        vPrinGap.mintXEndMark = vPrinCol.Right - vCell.InsetRightForMark
                    End If
                End If

                If vblnEditFillIn Then
                    '* Remember first and last gap. *
                    If vFillIn.mintPrinGapMinOfCT(veintCT) = 0 Then vFillIn.mintPrinGapMinOfCT(veintCT) = mintNPrinGap
                    vFillIn.mintPrinGapMaxOfCT(veintCT) = mintNPrinGap
                    vFillIn.mintParOfCT(veintCT) = vPrin1st.mintPar
                    vFillIn.mintColOfCT(veintCT) = vPrin1st.mintCol
                    If lngColAddOnMark <> 1000 Then vFillIn.mintScaleAddOfCT(veintCT) = lngColAddOnMark
                End If

                lngPrin = lngCont + 1
            End If
        Loop Until lngPrin > mintNPrin
    End Sub

    '****
    '* Create additional gaps between certain Prin-Objs on the same Mc-Line.
    '****
    Private Sub LayoutCreateMCGaps(ByVal veintCT As genuCT)
        Dim lngPrin As Integer
        Dim lngCont As Integer
        Dim vPrinText1st As clsPrin
        Dim vPrinTextLast As clsPrin
        Dim vPrinGap As clsPrinGap

        If veintCT <> genuCT.MC Then Exit Sub 'only in the MC context type, more than 1 intervals are inside a single Voc-Line.

        lngPrin = 1
        Do While lngPrin <= mintNPrin
            If mPrin(lngPrin).meintCont <> menuCont.Text Then 'only exchanged Prins are interesting here
                lngPrin = lngPrin + 1
            Else
                vPrinText1st = mPrin(lngPrin)
                ' If Exit For is never taken, lngCont ends as mintNPrin (and stays lngPrin when
                ' lngPrin = mintNPrin), so mPrin(lngCont) is always the last Prin of the run.
                For lngCont = lngPrin To mintNPrin - 1
                    vPrinTextLast = mPrin(lngCont + 1)
                    ' A run needs the same VLin object by reference, the same line, and Text
                    ' content; any change ends it.
                    If Not (vPrinTextLast.mVLin Is vPrinText1st.mVLin) Or vPrinTextLast.mintLin <> vPrinText1st.mintLin Or vPrinTextLast.meintCont <> menuCont.Text Then Exit For
                Next
                vPrinTextLast = mPrin(lngCont)

                '* Adds a gap. *
                mintNPrinGap = mintNPrinGap + 1
                ReDimPrinGap(mintNPrinGap)
                vPrinGap = mPrinGap(mintNPrinGap)

                With vPrinGap
                    .mintXPosText = vPrinText1st.mintXPos
                    .mintXEndText = vPrinTextLast.mintXEnd
                    .mintXPosMark = vPrinText1st.mintXPos - vPrinText1st.ExtraGapMarkSpace
                    .mintXEndMark = vPrinTextLast.mintXEnd + vPrinTextLast.ExtraGapMarkSpace
                    .mintYPos = mPrinLin(vPrinText1st.mintLin).mintYPos
                    .mintYEnd = mPrinLin(vPrinText1st.mintLin).mintYEnd
                    .mintFirstPrin = lngPrin
                    .mintFillIn = vPrinText1st.mVLin.IndexInEntry + 1
                End With
                lngPrin = lngCont + 1
            End If
        Loop
    End Sub

    '****
    '* Calculates the common base line of each Prin-Line. -> Sets mintYPos and mintYEnd of each Prin.
    '****
    Private Sub LayoutSetBaseLine()
        Dim lngPrin As Integer
        Dim lngPrinLastInLin As Integer
        Dim lngPrinCont As Integer
        Dim lngYPosLin As Integer
        Dim lngYEndLin As Integer
        Dim lngLin As Integer
        Dim lngYEndText As Integer
        Dim lngMaxAscent As Integer
        Dim lngMaxDescent As Integer
        Dim vPrinLin As clsPrinLin
        Dim vPrin As clsPrin
        Dim vPrinCont As clsPrin

        ' The slot at mintNPrin + 1 serves as a sentinel: Lin -1 never equals a real line number,
        ' so every scan for "same line" stops at the end.
        mPrin(mintNPrin + 1).mintLin = -1

        lngPrin = 1
        lngPrinLastInLin = 1
        Do
            Dim lngYBase As Integer
            Dim lngHeightLin As Integer
            Dim lngHeightText As Integer
            lngLin = mPrin(lngPrin).mintLin
            lngPrinLastInLin = lngPrin + 1
            ' And does not short-circuit, so mPrin(lngPrinLastInLin) is read even one past
            ' mintNPrin; the Lin -1 sentinel written above makes that read valid and ends the
            ' scan.
            Do While mPrin(lngPrinLastInLin).mintLin = mPrin(lngPrin).mintLin And lngPrinLastInLin <= mintNPrin
                lngPrinLastInLin = lngPrinLastInLin + 1
            Loop
            lngPrinLastInLin = lngPrinLastInLin - 1
            If lngPrinLastInLin <= lngPrin Then
                '* Only one Prin in this Lin. *
                lngPrin = lngPrin + 1
            Else
                '* More than one Prin in this Lin. *
                '* Calculates the Base Line of the Lin. *
                vPrinLin = mPrinLin(lngLin)
                ' The line top starts from the first Prin, while the bottom starts from the stored
                ' line values.
                lngYPosLin = mPrin(lngPrin).mintYPos
                lngYEndLin = vPrinLin.mintYEnd
                lngYEndText = vPrinLin.mintYEndText
                lngMaxAscent = vPrinLin.mintMaxAscent
                lngMaxDescent = vPrinLin.mintMaxDescent
                For lngPrinCont = lngPrin To lngPrinLastInLin
                    vPrinCont = mPrin(lngPrinCont)
                    lngYPosLin = MinInt(lngYPosLin, vPrinCont.mintYPos)
                    lngYEndLin = MaxInt(lngYEndLin, vPrinCont.mintYEnd)
                    lngMaxAscent = MaxInt(lngMaxAscent, vPrinCont.mintAscent)
                    lngMaxDescent = MaxInt(lngMaxDescent, vPrinCont.mintDescent)
                    ' Pictures do not count toward the text end.
                    If Not vPrinCont.IsPic(mLayoutPicStyle) Then lngYEndText = MaxInt(lngYEndText, vPrinCont.mintYEnd)
                Next
                lngHeightLin = lngYEndLin - lngYPosLin
                lngHeightText = lngYEndText - lngYPosLin
                lngYBase = lngMaxAscent

                '* Add space for all not picture Prins. *
                For lngPrinCont = lngPrin To lngPrinLastInLin
                    vPrin = mPrin(lngPrinCont)
                    ' Prins that already reach the line bottom are not moved.
                    If vPrin.mintYEnd < lngYEndLin Then
                        Dim lngYEndDiff As Integer
                        Dim lngYShift As Integer
                        lngYEndDiff = vPrin.mintYEnd - vPrin.mintYPos
                        If Not vPrin.IsPic(mLayoutPicStyle) Then
                            ' Shift that puts this Prin's ascent on the common base line: max
                            ' ascent 20 and own ascent 14 give a shift of 6.
                            lngYShift = lngYBase - vPrin.Ascent 'positioning by background line
                            ' The bounds passed are the moves that would put the Prin's top on the
                            ' line top and its bottom on the line bottom.
                            lngYShift = MinMaxInt(lngYShift, lngYPosLin - vPrin.mintYPos, lngYEndLin - vPrin.mintYEnd)
                        Else
                            If lngYEndDiff < lngHeightLin Then
                                ' For a picture that starts at the line top this moves its bottom
                                ' onto the line bottom: line height 40 and picture height 30 give
                                ' a shift of 10.
                                lngYShift = lngHeightLin - lngYEndDiff 'positioning by top of cell
                            Else
                                lngYShift = 0
                            End If
                        End If
                        vPrin.MoveY(lngYShift)
                    End If
                Next
                lngPrin = lngPrinLastInLin + 1
            End If
        Loop Until lngPrin > mintNPrin
    End Sub

    '****
    '* Shifts all Objects of the Prins horizontally for right, left or center alignment on the pagewidth in
    '* writing direction.
    '* The sent pagewidth (vintWidth) and left top are based on the printable area, without first indentation.
    '****
    Private Sub LayoutXAlign(ByVal vshoXAlign As Short, ByVal vintWide As Integer)
        Dim lngPrin As Long
        Dim lngGap As Long
        Dim lngCol As Long
        Dim lngPrinCont As Long
        Dim lngPrinLast As Long
        Dim lngXEnd As Integer
        Dim shoAlignOfL1 As Short
        Dim vPrin1stInLin As clsPrin
        Dim vPrinTab As clsPrinTab
        Dim vPrinGap As clsPrinGap

        'calculate the mirrored aligning of line1
        Select Case vshoXAlign
            Case eshoXAlign.Left
                shoAlignOfL1 = eshoXAlign.Right
            Case eshoXAlign.Right
                shoAlignOfL1 = eshoXAlign.Left
            Case Else
                shoAlignOfL1 = vshoXAlign
        End Select
        Select Case mVEntry.mintILang
            Case enuILang.Std, enuILang.VF
                vshoXAlign = IIfSho(mLayoutOpts.mblnVFAlignMirror(mVEntry.mintILang), shoAlignOfL1, vshoXAlign)
        End Select
        ' Left and smaller values mean no horizontal alignment.
        If vshoXAlign <= eshoXAlign.Left Then Exit Sub

        If mintNPrinPar > 1 And Not mLayoutOpts.mblnOpAlignSent Then
            '* If there is more then one Par and it is not required to align it sentence by sentence, then align it par by par only at once. *
            Dim lngXMax As Long
            '* Calculates the displacement. *
            lngXMax = 0
            For lngPrin = 1 To mintNPrin
                If mPrin(lngPrin).mintXEnd > lngXMax Then lngXMax = mPrin(lngPrin).mintXEnd
            Next lngPrin
            ' One shift for the whole layout, taken from the rightmost Prin end: width 500 and end
            ' 420 give 80, or 40 when centered (integer division truncates).
            lngXMax = vintWide - lngXMax
            If vshoXAlign = eshoXAlign.Center Then lngXMax = lngXMax \ 2
            '* Add this displacement to all Prins. *
            For lngPrin = 1 To mintNPrin
                mPrin(lngPrin).MoveX(lngXMax)
            Next
            '* Add this displacement to all PrinCols. *
            For lngCol = 1 To mintNPrinCol
                mPrinCol(lngCol).MoveX(lngXMax)
            Next
            '* Add this displacement to all PrinGaps. *
            For lngGap = 1 To mintNPrinGap
                mPrinGap(lngGap).MoveX(lngXMax)
            Next

        Else
            '* If it is required to align it sentence by sentence or if there is just one Par, then align Par by Par. *
            mPrin(mintNPrin + 1).mintLin = -1
            mPrin(mintNPrin + 1).mintTable = -1
            lngPrin = 1
            Do
                vPrin1stInLin = mPrin(lngPrin)
                vPrinTab = Nothing
                lngPrinLast = lngPrin

                If vPrin1stInLin.mintTable > 0 Then
                    'if Lin is a table, then calculate match by table
                    vPrinTab = mPrinTab(vPrin1stInLin.mintTable)
                    ' All Prins of one table are shifted as a block, even when they span several
                    ' lines.
                    Do
                        lngPrinLast = lngPrinLast + 1
                    Loop While mPrin(lngPrinLast).mintTable = vPrin1stInLin.mintTable
                Else
                    'otherwise calculate match by line
                    Do
                        lngPrinLast = lngPrinLast + 1
                    Loop While mPrin(lngPrinLast).mintLin = vPrin1stInLin.mintLin
                End If

                lngPrinLast = lngPrinLast - 1
                If lngPrinLast > mintNPrin Then Exit Do

                If vPrinTab Is Nothing Then
                    'calculate displacement from last prin
                    lngXEnd = vintWide - mPrin(lngPrinLast).mintXEnd
                Else
                    'calculate displacement from last PrinCol
                    lngXEnd = vintWide - mPrinCol(vPrinTab.mintColOffset + vPrinTab.mintCols).Right
                End If
                If vshoXAlign = eshoXAlign.Center Then lngXEnd = lngXEnd \ 2

                '* Add this displacement to the Prins. *
                For lngPrinCont = lngPrin To lngPrinLast
                    mPrin(lngPrinCont).MoveX(lngXEnd)
                Next

                If vPrinTab IsNot Nothing Then
                    '* Add this displacement to the PrinCols. *
                    For lngCol = 1 To vPrinTab.mintCols
                        mPrinCol(vPrinTab.mintColOffset + lngCol).MoveX(lngXEnd)
                    Next
                End If

                '* Add this displacement to all PrinGaps. *
                For lngGap = 1 To mintNPrinGap
                    vPrinGap = mPrinGap(lngGap)
                    ' A gap moves with the range that holds its first Prin.
                    If vPrinGap.mintFirstPrin >= lngPrin And vPrinGap.mintFirstPrin <= lngPrinLast Then 'Prin-Obj is within the displaced range
                        vPrinGap.MoveX(lngXEnd)
                    End If
                Next

                lngPrin = lngPrinLast + 1

            Loop Until lngPrin > mintNPrin
        End If
    End Sub

    '****
    '* Shifts all Objects of the Prins vertically for up, down or center alignment and calculates the real total height.
    '* The sent pageheight (vintHigh) and top are based on the printable area, without repetition lines.
    '****
    Private Sub LayoutYAlign(ByVal vshoYAlign As Short, ByVal vintHigh As Integer, ByVal vParYRange As clsVPLayoutParYRange)
        Dim lngPrin As Integer
        Dim lngGap As Integer
        Dim lngPar As Integer
        Dim lngLin As Integer
        Dim lngYAdd As Integer

        If vshoYAlign > eshoYAlign.Top And vParYRange.MaxYEnd < vintHigh Then  'it is not a top-alignment and therefore something is to shift (no fooling of small inaccuracies)
            ' Height 600 and MaxYEnd 450 give a shift of 150, or 75 when centered, making the
            ' total height 525.
            lngYAdd = vintHigh - vParYRange.MaxYEnd
            If vshoYAlign = eshoYAlign.Center Then lngYAdd = lngYAdd \ 2

            '* Add this displacement to all Prins. *
            For lngPrin = 1 To mintNPrin
                mPrin(lngPrin).MoveY(lngYAdd)
            Next
            '* Add this displacement to all Pars. *
            For lngPar = 1 To mintNPrinPar
                mPrinPar(lngPar).MoveY(lngYAdd)
            Next
            '* Add this displacement to all PrinGaps. *
            For lngGap = 1 To mintNPrinGap
                mPrinGap(lngGap).MoveY(lngYAdd)
            Next
            '* Add this displacement to all PrinLins. *
            For lngLin = 1 To mintNPrinLin
                mPrinLin(lngLin).MoveY(lngYAdd)
            Next

            mintTotalHeight = vParYRange.MaxYEnd + lngYAdd

        Else
            mintTotalHeight = vParYRange.MaxYEnd 'total height of layout
        End If

        ' Both values use the unshifted MaxYEnd; a shift happens only when MaxYEnd < vintHigh, so
        ' the scroll bar is never on after a shift.
        mblnUseVsb = vParYRange.MaxYEnd > vintHigh 'layout is longer than visible area
        mintYEnd_Px = vParYRange.MaxYEnd 'end of the layout

    End Sub

End Class
