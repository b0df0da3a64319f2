' Lays out a picture box, a controls panel and an info panel inside a form area given in pixels,
' and returns through ByRef arguments the rectangle left over for the main element. SetBounds
' first trims the usable area to the maximum size, then sizes the info panel and its button from
' the options. It then puts the three controls in one strip along the top, bottom, left or right
' edge, either side by side or with the two panels stacked. The strip's size decides the returned
' rectangle. Only the references captured by the constructor are shared between calls.
Option Strict Off
Option Explicit On

Friend Class clsAbfForm

    Private picBox As PictureBox
    Private pnlControls As Panel
    Private pnlInfo As Panel
    Private cmdExamEval As Button

    ''' <summary>
    ''' Kept private so an instance can only be built with all four controls supplied.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Stores the controls that SetBounds later resizes and moves; the instance does not create
    ''' them.
    ''' </summary>
    Friend Sub New(ByVal vpicBox As PictureBox, _
                            ByVal vpnlControls As Panel, _
                            ByVal vpnlInfo As Panel, _
                            ByVal vcmdExamEval As Button)

        picBox = vpicBox
        pnlControls = vpnlControls
        pnlInfo = vpnlInfo
        cmdExamEval = vcmdExamEval

    End Sub

    ''' <summary>
    ''' The border arguments are ByVal, so widening them below stays local. The four ByRef values
    ''' end as the element rectangle, or all zero when the strip leaves too little room.
    ''' </summary>
    Friend Sub SetBounds(ByVal vOptionsOpt As clsOptionsOpt, ByVal vUnitStat As clsUnitStat, ByVal vblnShowControls As Boolean, _
                                            ByVal vshoPosControl As Short, _
                                            ByVal vintFrmW_Px As Integer, ByVal vintFrmH_Px As Integer, _
                                            ByVal vintMaxW_Px As Integer, ByVal vintMaxH_Px As Integer, _
                                            ByVal vintBrdL_Px As Integer, ByVal vintBrdR_Px As Integer, _
                                            ByVal vintBrdT_Px As Integer, ByVal vintBrdB_Px As Integer, _
                                            ByVal vintInnerGap_Px As Integer, _
                                            ByVal vintMinPicSpaceX_Px As Integer, ByVal vintMinPicSpaceY_Px As Integer, _
                                            ByVal vshoPosBox As Short, _
                                            ByVal vshoPosStat As Short, _
                                            ByRef rintElemX_Px As Integer, ByRef rintElemY_Px As Integer, ByRef rintElemW_Px As Integer, ByRef rintElemH_Px As Integer)

        ' A factor of 1 means a single-height or single-width strip; the next constant adds to 1
        ' to cap the picture's aspect factor at 3 in the horizontal strip.
        Const ELASTIC_CORR As Single = 1
        Const ELASTIC_GAP As Single = 2

        ' Any exception is caught and dropped, so controls and outputs keep whatever values they
        ' had reached.
        Try

            Dim intGap_Px As Integer
            Dim intBrdWNet_Px As Integer
            Dim intBrdHNet_Px As Integer
            Dim intCtrlW_Px As Integer
            Dim intCtrlH_Px As Integer
            Dim intStatW_Px As Integer
            Dim intStatH_Px As Integer
            Dim intElemCtrl_Px As Integer
            Dim intElemStat_Px As Integer
            Dim intNGaps As Integer
            Dim intHalf_Px As Integer
            Dim i As Short
            ' Slots 1 to 3 hold the order of the strip elements, where 0 is the picture, 1 the
            ' controls panel and 2 the info panel; slot 0 is not used.
            Dim shoPosElem(3) As Short
            Dim sngCtrlMinFct As Single
            Dim sngCtrlMaxFct As Single

            intGap_Px = Pix(8)
            intBrdWNet_Px = vintFrmW_Px - vintBrdL_Px - vintBrdR_Px
            intBrdHNet_Px = vintFrmH_Px - vintBrdT_Px - vintBrdB_Px

            ' Extra width beyond the maximum goes into both side borders, rounded up. For example,
            ' a net width of 1001 with a maximum of 900 adds Int(50.5 + 0.999) = 51 to each side,
            ' leaving 899.
            If intBrdWNet_Px > vintMaxW_Px Then

                intHalf_Px = Int((intBrdWNet_Px - vintMaxW_Px) / 2 + 0.999)
                vintBrdL_Px = vintBrdL_Px + intHalf_Px
                vintBrdR_Px = vintBrdR_Px + intHalf_Px
                intBrdWNet_Px = vintFrmW_Px - vintBrdL_Px - vintBrdR_Px

            End If

            If intBrdHNet_Px > vintMaxH_Px Then

                intHalf_Px = Int((intBrdHNet_Px - vintMaxH_Px) / 2 + 0.999)
                vintBrdT_Px = vintBrdT_Px + intHalf_Px
                vintBrdB_Px = vintBrdB_Px + intHalf_Px
                intBrdHNet_Px = vintFrmH_Px - vintBrdT_Px - vintBrdB_Px

            End If

            ' Both branches give the same width, so the info panel width does not depend on the
            ' symbol option.
            intStatW_Px = IIfInt(vOptionsOpt.mblnInfoSymbols, Pix(200), Pix(200))
            pnlInfo.Width = intStatW_Px
            ' The unit statistics object is told the panel width and back colour before the panel
            ' itself is styled.
            vUnitStat.Positions(intStatW_Px, vOptionsOpt.StatBackColor)
            cmdExamEval.Width = intStatW_Px - Pix(16)
            pnlInfo.BorderStyle = vOptionsOpt.StatBorderStyle
            pnlInfo.BackColor = vOptionsOpt.StatBackColor

            ' With the controls hidden, the whole net area inside the borders goes to the element
            ' and nothing is moved.
            If Not vblnShowControls Then

                rintElemX_Px = vintBrdL_Px
                rintElemY_Px = vintBrdT_Px
                rintElemW_Px = intBrdWNet_Px
                rintElemH_Px = intBrdHNet_Px
                Exit Sub

            End If

            ' A minimum factor of 2 stacks the two panels and doubles the strip's thickness. A
            ' maximum factor of 0 lets the strip span the full width instead of shrinking to its
            ' natural size. Values outside 0 to 4 leave both factors at 0.
            Select Case vshoPosBox

                Case 0, 2, 3

                    sngCtrlMinFct = 1
                    sngCtrlMaxFct = 1

                Case 1, 4

                    sngCtrlMinFct = 2
                    sngCtrlMaxFct = 0

            End Select

            ' Chooses the element order for side-by-side placement from the box and info
            ' positions.
            Select Case vshoPosBox

                Case 0, 1

                    If vshoPosStat = 2 Then

                        shoPosElem(1) = 0
                        shoPosElem(2) = 1
                        shoPosElem(3) = 2

                    Else

                        shoPosElem(1) = 0
                        shoPosElem(2) = 2
                        shoPosElem(3) = 1

                    End If

                Case 2

                    If vshoPosStat = 0 Then

                        shoPosElem(1) = 2
                        shoPosElem(2) = 0
                        shoPosElem(3) = 1

                    Else

                        shoPosElem(1) = 1
                        shoPosElem(2) = 0
                        shoPosElem(3) = 2

                    End If

                Case 3, 4

                    If vshoPosStat = 0 Then

                        shoPosElem(1) = 2
                        shoPosElem(2) = 1
                        shoPosElem(3) = 0

                    Else

                        shoPosElem(1) = 1
                        shoPosElem(2) = 2
                        shoPosElem(3) = 0

                    End If

            End Select

            ' Zeroed first so that either early exit below returns an empty rectangle.
            rintElemX_Px = 0
            rintElemY_Px = 0
            rintElemW_Px = 0
            rintElemH_Px = 0

            ' Position values 0 and 1 give a horizontal strip at the top or bottom. Any other
            ' value gives a vertical strip, handled in the Else branch.
            If vshoPosControl = 0 Or vshoPosControl = 1 Then

                intCtrlH_Px = MaxInt(pnlControls.Height, pnlInfo.Height) * MaxSng(sngCtrlMinFct, ELASTIC_CORR)

                ' If a doubled strip leaves less than the minimum picture height, it falls back to
                ' a single-height strip before giving up.
                If intBrdHNet_Px - intCtrlH_Px - vintInnerGap_Px < vintMinPicSpaceY_Px And sngCtrlMinFct > ELASTIC_CORR Then

                    sngCtrlMinFct = 1
                    intCtrlH_Px = MaxInt(pnlControls.Height, pnlInfo.Height)

                End If

                If intBrdHNet_Px - intCtrlH_Px - vintInnerGap_Px < vintMinPicSpaceY_Px Then

                    Exit Sub

                End If

                If sngCtrlMinFct < 2 Then

                    intCtrlW_Px = pnlControls.Width + pnlInfo.Width
                    ' Natural strip width assumes a picture as wide as the controls panel, plus
                    ' two gaps.
                    intElemCtrl_Px = 2 * pnlControls.Width + pnlInfo.Width + 2 * intGap_Px
                    intNGaps = 2

                Else

                    ' Stacked panels need at least both heights plus a gap. Their width is the
                    ' wider panel, and the natural width counts one panel's width for the picture.
                    intCtrlH_Px = MaxInt(intCtrlH_Px, pnlControls.Height + pnlInfo.Height + intGap_Px)
                    intCtrlW_Px = MaxInt(pnlControls.Width, pnlInfo.Width)
                    intElemCtrl_Px = intCtrlW_Px + pnlControls.Width + intGap_Px
                    intNGaps = 1

                End If

                ' In the roomy case, maxFct 1 shrinks the strip to its natural width and centres
                ' it, while maxFct 0 keeps the full width. Example with a net width of 1000, two
                ' 200x60 panels and a gap of 8: the natural width is 616, so X moves right by 192
                ' and the width becomes 616.
                If intBrdWNet_Px > intElemCtrl_Px Then

                    rintElemX_Px = vintBrdL_Px + sngCtrlMaxFct * (intBrdWNet_Px - intElemCtrl_Px) / 2
                    rintElemW_Px = intBrdWNet_Px - sngCtrlMaxFct * (intBrdWNet_Px - intElemCtrl_Px)

                    ' The factor is reused here as the picture's width-to-height ratio, capped at
                    ' 3. Continuing the example, (616 - 416) / 60 = 3.33 is capped to 3, so the
                    ' picture is 180x60 and the spacing is (616 - 580) / 2 = 18.
                    sngCtrlMaxFct = MinSng(CSng((rintElemW_Px - (intCtrlW_Px + intNGaps * intGap_Px)) / intCtrlH_Px), ELASTIC_GAP + 1)
                    intStatW_Px = intCtrlH_Px * sngCtrlMaxFct
                    intStatH_Px = intCtrlH_Px

                    If sngCtrlMinFct < 1 Then intStatH_Px = intCtrlH_Px * sngCtrlMinFct

                    ' The spacing is the leftover width shared across the gaps. For the example,
                    ' (1000 - 800) / 2 = 100.
                    intElemStat_Px = (rintElemW_Px - (intStatW_Px + intCtrlW_Px)) / intNGaps

                Else

                    ' When the area is too narrow, the ratio still has a floor of two thirds. The
                    ' strip is then sized around the picture and centred, so its X can fall left
                    ' of the border.
                    sngCtrlMaxFct = MaxSng(CSng((intBrdWNet_Px - (intCtrlW_Px + intNGaps * intGap_Px)) / intCtrlH_Px), 0.6666667!)
                    intStatW_Px = intCtrlH_Px * sngCtrlMaxFct
                    intStatH_Px = intCtrlH_Px

                    If sngCtrlMinFct < 1 Then intStatH_Px = intCtrlH_Px * sngCtrlMinFct

                    intElemCtrl_Px = intStatW_Px + intCtrlW_Px + intNGaps * intGap_Px

                    rintElemX_Px = vintBrdL_Px + (intBrdWNet_Px - intElemCtrl_Px) / 2
                    rintElemW_Px = intElemCtrl_Px
                    intElemStat_Px = intGap_Px

                End If

                rintElemY_Px = vintBrdT_Px

                ' A bottom strip sits flush with the lower edge of the net area.
                If vshoPosControl = 1 Then rintElemY_Px = vintBrdT_Px + intBrdHNet_Px - intCtrlH_Px

                picBox.Width = intStatW_Px
                picBox.Height = intStatH_Px

                If sngCtrlMinFct < 2 Then

                    ' Places each element in the chosen order, moving right by its width plus the
                    ' computed spacing.
                    For i = 1 To 3

                        Select Case shoPosElem(i)

                            Case 0

                                SetBoundsLocation(picBox, rintElemX_Px, rintElemY_Px)
                                rintElemX_Px = rintElemX_Px + picBox.Width + intElemStat_Px

                            Case 1

                                SetBoundsLocation(pnlControls, rintElemX_Px, rintElemY_Px)
                                rintElemX_Px = rintElemX_Px + pnlControls.Width + intElemStat_Px

                            Case 2

                                SetBoundsLocation(pnlInfo, rintElemX_Px, rintElemY_Px)
                                rintElemX_Px = rintElemX_Px + pnlInfo.Width + intElemStat_Px

                        End Select

                    Next

                Else

                    ' In stacked mode the picture goes either before the panel column or after it,
                    ' offset by the column width and spacing.
                    If vshoPosBox = 0 Or vshoPosBox = 1 Then

                        SetBoundsLocation(picBox, rintElemX_Px, rintElemY_Px)
                        rintElemX_Px = rintElemX_Px + picBox.Width + intElemStat_Px

                    Else

                        SetBoundsLocation(picBox, rintElemX_Px + intCtrlW_Px + intElemStat_Px, rintElemY_Px)

                    End If

                    ' Decides which panel is on top; the lower one is aligned to the bottom of the
                    ' strip.
                    If (vshoPosBox = 1 And vshoPosStat = 1) Or (vshoPosBox = 4 And vshoPosStat = 0) Then

                        SetBoundsLocation(pnlInfo, rintElemX_Px, rintElemY_Px)
                        SetBoundsLocation(pnlControls, rintElemX_Px, rintElemY_Px + intCtrlH_Px - pnlControls.Height)

                    Else

                        SetBoundsLocation(pnlControls, rintElemX_Px, rintElemY_Px)
                        SetBoundsLocation(pnlInfo, rintElemX_Px, rintElemY_Px + intCtrlH_Px - pnlInfo.Height)

                    End If

                End If

                ' The returned rectangle spans the full net width and takes the height that the
                ' strip and inner gap do not use, placed below the strip when the strip is at the
                ' top.
                rintElemX_Px = vintBrdL_Px
                rintElemW_Px = intBrdWNet_Px

                rintElemY_Px = vintBrdT_Px

                If vshoPosControl = 0 Then rintElemY_Px = vintBrdT_Px + intCtrlH_Px + vintInnerGap_Px

                rintElemH_Px = intBrdHNet_Px - intCtrlH_Px - vintInnerGap_Px

            Else

                ' The vertical strip mirrors the horizontal logic with width and height swapped,
                ' using its own ratio cap of 1.5 and floor of one third.
                intCtrlW_Px = MaxInt(pnlControls.Width, pnlInfo.Width) * MaxSng(sngCtrlMinFct, ELASTIC_CORR)

                ' A doubled-width column that leaves less than the minimum picture width falls
                ' back to single width before giving up.
                If intBrdWNet_Px - intCtrlW_Px - vintInnerGap_Px < vintMinPicSpaceX_Px And sngCtrlMinFct > ELASTIC_CORR Then

                    sngCtrlMinFct = 1
                    intCtrlW_Px = MaxInt(pnlControls.Width, pnlInfo.Width)

                End If

                If intBrdWNet_Px - intCtrlW_Px - vintInnerGap_Px < vintMinPicSpaceX_Px Then

                    Exit Sub

                End If

                ' Side by side here means stacked vertically in one column, with the column width
                ' taken from the doubled or single panel width.
                If sngCtrlMinFct < 2 Then

                    intCtrlH_Px = pnlControls.Height + pnlInfo.Height
                    intElemCtrl_Px = 2 * pnlControls.Height + pnlInfo.Height + 2 * intGap_Px
                    intNGaps = 2

                Else

                    intCtrlW_Px = MaxInt(intCtrlW_Px, pnlControls.Width + pnlInfo.Width + intGap_Px)
                    intCtrlH_Px = MaxInt(pnlControls.Height, pnlInfo.Height)
                    intElemCtrl_Px = intCtrlH_Px + pnlControls.Height + intGap_Px
                    intNGaps = 1

                End If

                ' Centring and full-height behaviour follow the same maxFct rule as in the
                ' horizontal case.
                If intBrdHNet_Px > intElemCtrl_Px Then

                    rintElemY_Px = vintBrdT_Px + sngCtrlMaxFct * (intBrdHNet_Px - intElemCtrl_Px) / 2
                    rintElemH_Px = intBrdHNet_Px - sngCtrlMaxFct * (intBrdHNet_Px - intElemCtrl_Px)

                    sngCtrlMaxFct = MinSng(CSng((rintElemH_Px - (intCtrlH_Px + intNGaps * intGap_Px)) / intCtrlW_Px), 1.5!)
                    intStatH_Px = intCtrlW_Px * sngCtrlMaxFct
                    intStatW_Px = intCtrlW_Px

                    If sngCtrlMinFct < 1 Then intStatW_Px = intCtrlW_Px * sngCtrlMinFct

                    intElemStat_Px = (rintElemH_Px - (intStatH_Px + intCtrlH_Px)) / intNGaps

                Else

                    sngCtrlMaxFct = MaxSng(CSng((intBrdHNet_Px - (intCtrlH_Px + intNGaps * intGap_Px)) / intCtrlW_Px), 0.33333334!)
                    intStatH_Px = intCtrlW_Px * sngCtrlMaxFct
                    intStatW_Px = intCtrlW_Px

                    If sngCtrlMinFct < 1 Then intStatW_Px = intCtrlW_Px * sngCtrlMinFct

                    intElemCtrl_Px = intStatH_Px + intCtrlH_Px + intNGaps * intGap_Px

                    rintElemY_Px = vintBrdT_Px + (intBrdHNet_Px - intElemCtrl_Px) / 2
                    rintElemH_Px = intElemCtrl_Px
                    intElemStat_Px = intGap_Px

                End If

                rintElemX_Px = vintBrdL_Px

                ' A right-hand strip is placed flush with the right edge of the net area.
                If vshoPosControl = 3 Then rintElemX_Px = vintBrdL_Px + intBrdWNet_Px - intCtrlW_Px

                picBox.Width = intStatW_Px
                picBox.Height = intStatH_Px

                If sngCtrlMinFct < 2 Then

                    For i = 1 To 3

                        Select Case shoPosElem(i)

                            Case 0

                                ' Each element is centred horizontally in the column by integer
                                ' division, and the loop moves down by its height plus the
                                ' spacing.
                                SetBoundsLocation(picBox, rintElemX_Px + (intCtrlW_Px - picBox.Width) \ 2, rintElemY_Px)
                                rintElemY_Px = rintElemY_Px + picBox.Height + intElemStat_Px

                            Case 1

                                SetBoundsLocation(pnlControls, rintElemX_Px + (intCtrlW_Px - pnlControls.Width) \ 2, rintElemY_Px)
                                rintElemY_Px = rintElemY_Px + pnlControls.Height + intElemStat_Px

                            Case 2

                                SetBoundsLocation(pnlInfo, rintElemX_Px + (intCtrlW_Px - pnlInfo.Width) \ 2, rintElemY_Px)
                                rintElemY_Px = rintElemY_Px + pnlInfo.Height + intElemStat_Px

                        End Select

                    Next

                Else

                    If vshoPosBox = 0 Or vshoPosBox = 1 Then

                        SetBoundsLocation(picBox, rintElemX_Px + (intCtrlW_Px - intStatW_Px) \ 2, rintElemY_Px)
                        rintElemY_Px = rintElemY_Px + picBox.Height + intElemStat_Px

                    Else

                        ' In stacked mode the picture is either above the panel row or below it,
                        ' offset by the row height and spacing.
                        SetBoundsLocation(picBox, rintElemX_Px + (intCtrlW_Px - intStatW_Px) \ 2, rintElemY_Px + intCtrlH_Px + intElemStat_Px)

                    End If

                    ' The two panels share one row here, with the second one aligned to the right
                    ' edge of the column.
                    If (vshoPosBox = 1 And vshoPosStat = 1) Or (vshoPosBox = 4 And vshoPosStat = 0) Then

                        SetBoundsLocation(pnlInfo, rintElemX_Px, rintElemY_Px)
                        SetBoundsLocation(pnlControls, rintElemX_Px + intCtrlW_Px - pnlControls.Width, rintElemY_Px)

                    Else

                        SetBoundsLocation(pnlControls, rintElemX_Px, rintElemY_Px)
                        SetBoundsLocation(pnlInfo, rintElemX_Px + intCtrlW_Px - pnlInfo.Width, rintElemY_Px)

                    End If

                End If

                rintElemY_Px = vintBrdT_Px
                rintElemH_Px = intBrdHNet_Px

                rintElemX_Px = vintBrdL_Px

                ' The returned rectangle takes the full net height and the remaining width, to the
                ' right of the strip when the strip is on the left.
                If vshoPosControl = 2 Then rintElemX_Px = vintBrdL_Px + intCtrlW_Px + vintInnerGap_Px

                rintElemW_Px = intBrdWNet_Px - intCtrlW_Px - vintInnerGap_Px

            End If

            ' Bit 0 of the box style turns on the border.
            If (vOptionsOpt.mshoStyleBox And 1) Then
                picBox.BorderStyle = BorderStyle.FixedSingle
            Else
                picBox.BorderStyle = BorderStyle.None
            End If

            ' Styles 0 and 1 use the system control colour and styles 2 and 3 the training picture
            ' colour; other values keep the current colour.
            Select Case vOptionsOpt.mshoStyleBox

                Case 0, 1

                    picBox.BackColor = gColors(clsColors.menuType.SystemControl)

                Case 2, 3

                    picBox.BackColor = gColors(clsColors.menuType.TrainPicSys)

            End Select

        Catch exc As Exception

        End Try

    End Sub

End Class
