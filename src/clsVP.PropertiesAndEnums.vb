' Lays out a view's print items (mPrin, 1-based, counted by mintNPrin) and works on them: it turns
' a line's main, right and wrong texts into the fill-in set, sizes the vertical scrollbar from
' content height against picture height, finds the item under the mouse, and aligns phrases across
' two or three views. AdjustPhrYPos rewrites mintTotalHeight, mblnUseVsb and mintYEnd_Px, which
' MakeVsbText reads, so the scrollbar matches the alignment only when it is made afterwards.
' PrinOfMouseDownPos relies on mintCurTop, which MakeVsbText resets to 0. The remaining members
' expose flags, style enums and counts over the pre-print items.
Partial Class clsVP
    '
    Private Sub FillInForTranslationAddVLin(ByVal vVLin As clsVLin, ByRef rintNGroup As Integer, ByRef rstrSol As String, ByRef rstrGiven As String, ByVal vblnAvoidTwins As Boolean, ByVal vblnFromExternalEntry As Boolean)
        '
        With vVLin
            '
            rintNGroup += 1
            '
            'MainStr:
            mFillIns.AddFillRight(New clsFillRight(.SepTextAndText, .mVMeds.Signature, rintNGroup, vblnFromExternalEntry), vblnAvoidTwins, 1)
            ' If the fill set is still empty after the add, the solution takes the given text
            ' carried in by reference; otherwise it appends the text of the newest stored right
            ' answer, since mFillRight is indexed 1 to mintNFillRight.
            If mFillIns.mintNFillRight = 0 Then
                ' For example, with nothing stored, rstrSol "ab" and rstrGiven "c", rstrSol
                ' becomes "abc".
                rstrSol = rstrSol & rstrGiven
            Else
                rstrSol = rstrSol & mFillIns.mFillRight(mFillIns.mintNFillRight).mstrText
            End If
            '
            With .mVAdds
                '
                'GivStr:
                If .mType(genuAT.Giv).mintNElem > 0 And mFillIns.mintNFillRight = 1 Then
                    ' Only the first given element is taken, and only while exactly one right
                    ' answer is stored; the value goes back by reference to the caller and is
                    ' appended by the next call if its add stores nothing.
                    rstrGiven = .mType(genuAT.Giv).mElem(0).SepTextAndText
                End If
                '
                'RigStr:
                If .HasRig Then
                    ' Every right element is added under the same rintNGroup as the main text, so
                    ' all alternatives of one line count as one group of accepted answers.
                    For I = 0 To .mType(genuAT.Rig).mintNElem - 1
                        With .mType(genuAT.Rig).mElem(I)
                            mFillIns.AddFillRight(New clsFillRight(.SepTextAndText, .mVMeds.Signature, rintNGroup, vblnFromExternalEntry), vblnAvoidTwins, 1)
                        End With
                    Next I
                End If
                '
                'WroStr:
                If .HasWro Then
                    For I = 0 To .mType(genuAT.Wro).mintNElem - 1
                        With .mType(genuAT.Wro).mElem(I)
                            ' Wrong elements become choices only: they carry no group number and
                            ' no external-entry flag, and they never enter the solution string.
                            mFillIns.AddFillChoice(New clsFillChoice(.SepTextAndText, .mVMeds.Signature))
                        End With
                    Next I
                End If
                '
            End With
            '
        End With
        '
    End Sub
    '
    Friend Sub MakeVsbText(ByVal vsb As VScrollBar, ByVal vsngPosQuot As Single)
        '
        Try
            '
            If mblnUseVsb And mintNPrin > 0 Then
                '
                gNotify.All_mblnChangingVsb = True
                '
                Dim sngPrZo As Single
                '
                sngPrZo = MaxSng((mintTotalHeight / mintPicHeight) - 1, 0.000001)
                '
                If sngPrZo > 1 Then
                    ' The bar works on a fixed scale of 1,000,000, and sngPrZo is the hidden part
                    ' of the content measured in picture heights; its floor of 0.000001 keeps the
                    ' division finite. For example, total 3000 and picture 1000 give sngPrZo 2, so
                    ' the maximum is 1,000,000 and the large change 500,000.
                    ScrollBarMinMaxLarge(vsb, vsb.Minimum, 1000000, CInt(1000000 / sngPrZo))
                Else
                    ' When no more than one extra picture height is hidden, the maximum shrinks
                    ' instead and the large change stays full. For example, total 1500 and picture
                    ' 1000 give sngPrZo 0.5, so the maximum is 500,000 and the large change
                    ' 1,000,000.
                    ScrollBarMinMaxLarge(vsb, vsb.Minimum, CInt(1000000 * sngPrZo), 1000000)
                End If
                '
                If mintTotalHeight <> 0 And mPrin(mintNPrin).mintLin <> 0 Then
                    'smallchange := dev of text / lin of text
                    vsb.SmallChange = CShort(MinMaxSng((vsb.Maximum - vsb.LargeChange + 1) / ((mintTotalHeight - mintPicHeight) / mintTotalHeight * mPrin(mintNPrin).mintLin), 1, 32000))
                End If
                '
                vsb.Minimum = 0
                ' vsngPosQuot is a fraction of the scrollable range (Maximum - LargeChange + 1),
                ' clamped into that range. For example, 0.5 with Maximum 1,000,000 and LargeChange
                ' 500,000 gives a value of about 250,000.
                vsb.Value = MinMaxInt(vsngPosQuot * (vsb.Maximum - vsb.LargeChange + 1), vsb.Minimum, vsb.Maximum - vsb.LargeChange + 1)
                '
                mintCurTop = 0
                '
                gNotify.All_mblnChangingVsb = False
                ' The shared changing flag is cleared before the bar is shown, so it is True only
                ' while the range, small change and value are being set.
                vsb.Visible = True
                vsb.BringToFront()
                '
            Else
                '
                vsb.Visible = False
                ' Without a scrollbar the view is always drawn from its top.
                mintCurTop = 0
                '
            End If
            ' mblnVsbMade is set on every path, including the failure path below, so it only
            ' records that a call happened, not that the bar is usable.
            mblnVsbMade = True
            '
        Catch ex As Exception
            ' Any exception falls back to the no-scrollbar state: the bar is hidden and the view
            ' starts at its top.
            vsb.Visible = False
            mintCurTop = 0
            mblnVsbMade = True
        End Try
    End Sub
    '
    Friend Property VEntry() As clsVEntry
        Get
            Return mVEntry
        End Get
        Set(ByVal value As clsVEntry)
            ' Clear runs before the new entry is stored, and composing is re-enabled after it, so
            ' AllowsCompose reads True after every assignment, including an assignment of Nothing.
            Clear()
            mVEntry = value
            mblnAllowCompose = True
        End Set
    End Property
    '
    Friend Property FillIns() As clsFillIns
        Get
            Return mFillIns
        End Get
        Set(ByVal value As clsFillIns)
            mFillIns = value
        End Set
    End Property
    '
    Friend Sub CreateNewFillIns()
        ' The old set is replaced, not merged; unlike the FillIns setter, the new set is created
        ' here and bound to this view.
        mFillIns = New clsFillIns(Me)
    End Sub
    '
    Friend Function PrinOfMouseDownPos(ByVal vintX As Integer, ByVal vintY As Integer, ByVal vVPLayoutArgs As clsVPLayoutArgs) As clsPrin
        '
        Dim I As Integer
        Dim lPrin As clsPrin
        Dim PrinOfMouse As clsPrin
        '
        If Not mblnAllowPaint Then Return Nothing
        ' Nothing is returned when painting is not allowed or no items exist.
        If mintNPrin = 0 Then Return Nothing
        '
        vintX = vintX - vVPLayoutArgs.mintInsetX_Px
        ' Moves the mouse point into content coordinates by removing the insets and adding the
        ' scroll offset. For example, Y 40 with inset 10 and mintCurTop 200 gives 230.
        vintY = vintY + (mintCurTop - vVPLayoutArgs.mintInsetY_Px)
        '
        PrinOfMouse = Nothing
        ' The first visible item whose inclusive box holds the point wins, so later overlapping
        ' items are never returned.
        For I = 1 To mintNPrin
            lPrin = mPrin(I)
            With lPrin
                If .mblnVisible _
                AndAlso (.mintXPos <= vintX And .mintXEnd >= vintX) _
                AndAlso (.mintYPos <= vintY And .mintYEnd >= vintY) _
                Then
                    PrinOfMouse = lPrin
                    Exit For
                End If
            End With
        Next I
        '
        Return PrinOfMouse
        '
    End Function
    '
    Friend Shared Sub AdjustPhrYPos(ByVal vVP1 As clsVP, ByVal vVP2 As clsVP, Optional ByVal vVP3 As clsVP = Nothing)
        '
        Dim intNVP_Max As Integer = 3
        ' The arrays hold slot 0 unused; views are indexed 1 to 3 throughout.
        Dim VP(intNVP_Max) As clsVP
        Dim VLin As clsVLin
        Dim Prin As clsPrin
        '
        Dim intMaxPhr As Integer
        Dim intMinPrinYPos(intNVP_Max) As Integer
        Dim intMaxPrinYEnd(intNVP_Max) As Integer
        Dim blnPhrPassed() As Boolean
        '
        Dim intNVP As Integer
        Dim intNPhr(,) As Integer
        Dim intPhrYPos(,) As Integer
        Dim intPhrYEnd(,) As Integer
        '
        Dim iVP As Integer
        Dim iPrin As Integer
        Dim iPhr As Integer
        Dim iPhrNext As Integer
        Dim blnPhrFound As Boolean
        '
        Dim intYSpace(,) As Integer
        Dim intSpaceMax As Integer
        '
        Dim intYPos(,) As Integer
        Dim intPhrYPosNew As Integer
        '
        Dim intDeltaY As Integer
        Dim intMinVPHeight As Integer
        Dim intHeight As Integer
        Dim intNotPassedMinYPos As Integer
        '
        Dim intNVPNotPhrPassed As Integer
        '
        Dim blnLinPassed() As Boolean
        Dim blnParPassed() As Boolean
        '
        Dim PrinLin As clsPrinLin
        '
        Dim iVal As Integer
        Dim PrinGap As clsPrinGap
        '
        If Not vVP1.mblnAllowPaint Or Not vVP2.mblnAllowPaint Then Exit Sub
        '
        '1. INIT
        VP(1) = vVP1
        VP(2) = vVP2
        ' A third view takes part only if it is given and may be painted; the first two must both
        ' be paintable, or nothing moves.
        If vVP3 Is Nothing OrElse Not vVP3.mblnAllowPaint Then
            intNVP = 2
        Else
            VP(3) = vVP3
            intNVP = 3
        End If
        '
        intMaxPhr = 0
        ' intMaxPhr is the highest phrase number in any view; it sizes the per-phrase tables
        ' below.
        For iVP = 1 To intNVP
            With VP(iVP)
                For iPrin = 1 To .mintNPrin
                    With .mPrin(iPrin)
                        VLin = .mVLin
                        If VLin IsNot Nothing AndAlso VLin.IsPhr Then
                            intMaxPhr = MaxInt(intMaxPhr, VLin.Num)
                        End If
                    End With
                Next iPrin
            End With
        Next iVP
        '
        ReDim intPhrYPos(intNVP, intMaxPhr)
        ReDim intPhrYEnd(intNVP, intMaxPhr)
        ReDim intNPhr(intNVP, intMaxPhr)
        For iVP = 1 To intNVP
            For iPhr = 0 To intMaxPhr
                ' MaxValue and MinValue are sentinels that mark a phrase with no items in that
                ' view.
                intPhrYPos(iVP, iPhr) = Integer.MaxValue
                intPhrYEnd(iVP, iPhr) = Integer.MinValue
            Next iPhr
        Next iVP
        '
        For iVP = 1 To intNVP
            intMinPrinYPos(iVP) = Integer.MaxValue
            intMaxPrinYEnd(iVP) = Integer.MinValue
            With VP(iVP)
                For iPrin = 1 To .mintNPrin
                    With .mPrin(iPrin)
                        VLin = .mVLin
                        If VLin IsNot Nothing Then
                            ' Items of lines that are not phrases are gathered under phrase 0.
                            If VLin.IsPhr Then iPhr = VLin.Num Else iPhr = 0
                            '
                            intPhrYPos(iVP, iPhr) = MinInt(.mintYPos, intPhrYPos(iVP, iPhr))
                            intPhrYEnd(iVP, iPhr) = MaxInt(.mintYEnd, intPhrYEnd(iVP, iPhr))
                            '
                            intMinPrinYPos(iVP) = MinInt(.mintYPos, intMinPrinYPos(iVP))
                            intMaxPrinYEnd(iVP) = MaxInt(.mintYEnd, intMaxPrinYEnd(iVP))
                            '
                            intNPhr(iVP, iPhr) = MaxInt(.mintLin, intNPhr(iVP, iPhr))
                        End If
                    End With
                Next iPrin
            End With
        Next iVP
        '
        ReDim blnPhrPassed(intNVP)
        intNVPNotPhrPassed = 0
        For iVP = 1 To intNVP
            ' A view with no item that has a line is treated as already passed and is left
            ' untouched; alignment needs at least two active views.
            If intMinPrinYPos(iVP) < Integer.MaxValue Then
                intNVPNotPhrPassed += 1
                blnPhrPassed(iVP) = False
            Else
                blnPhrPassed(iVP) = True '... is already considered as "passed"
            End If
        Next iVP
        '
        If intNVPNotPhrPassed < 2 Then Exit Sub
        '
        ReDim intYSpace(intNVP, intMaxPhr)
        For iVP = 1 To intNVP
            If Not blnPhrPassed(iVP) Then
                With VP(iVP)
                    For iPhr = 0 To intMaxPhr
                        '
                        If intPhrYPos(iVP, iPhr) = Integer.MaxValue Or intPhrYEnd(iVP, iPhr) = Integer.MinValue Then
                            intYSpace(iVP, iPhr) = 0
                        Else
                            ' A phrase's space is its own height; for any phrase except the
                            ' highest, it is stretched to the top of the next phrase present in
                            ' the same view, so gaps between phrases count too.
                            intYSpace(iVP, iPhr) = intPhrYEnd(iVP, iPhr) - intPhrYPos(iVP, iPhr)
                            If iPhr <> intMaxPhr Then
                                'yspace reaches up to the top of the next phr
                                blnPhrFound = False
                                For iPhrNext = iPhr + 1 To intMaxPhr
                                    If intPhrYPos(iVP, iPhrNext) < Integer.MaxValue Then
                                        intYSpace(iVP, iPhr) = intPhrYPos(iVP, iPhrNext) - intPhrYPos(iVP, iPhr)
                                        blnPhrFound = True
                                        Exit For
                                    End If
                                Next iPhrNext
                                If Not blnPhrFound And intNPhr(iVP, iPhr) > 0 Then
                                    'no next phr: add the paragraph spacing of the lin
                                    PrinLin = .mPrinLin(intNPhr(iVP, iPhr))
                                    ' If no later phrase exists, the paragraph spacing of the
                                    ' phrase's last line is added. For example, a text height of
                                    ' 20 with msngParaFact 1.5 adds 10.
                                    intYSpace(iVP, iPhr) += CInt((PrinLin.mintYEndText - PrinLin.mintYPos) * (.msngParaFact - 1))
                                End If
                            End If
                        End If
                    Next iPhr
                End With
            End If
        Next iVP
        '
        ReDim intYPos(intNVP, intMaxPhr) 'a vp, b phr
        '3. VERTSCHIEBEN: absteigend pro vp, pro vp ist Anzahl Phrasen gleich!!!:
        '   Kriterium: intYSpaceNew zwischen phrases = max(intYSpace, minimale Anzahl, damit vp1prin komplett oberhalb ypos(vp2)+height(vp2)
        intPhrYPosNew = Integer.MaxValue 'Phr
        ' intPhrYPosNew is the highest top (smallest y) among the active views and becomes the
        ' common start.
        For iVP = 1 To intNVP
            If Not blnPhrPassed(iVP) Then
                intPhrYPosNew = MinInt(intPhrYPosNew, intMinPrinYPos(iVP))
            End If
        Next iVP
        For iVP = 1 To intNVP
            If Not blnPhrPassed(iVP) Then
                ' A view that starts lower gets a negative offset that lifts it to the common
                ' start. For example, tops 30 and 50 give view 2 an offset of -20.
                If intMinPrinYPos(iVP) > intPhrYPosNew Then
                    intYPos(iVP, 0) = intPhrYPosNew - intMinPrinYPos(iVP)
                Else
                    intYPos(iVP, 0) = 0
                End If
            End If
        Next iVP
        ' For each phrase, every view is padded to the largest space of any view. For example,
        ' spaces 40 and 60 push view 1's next phrase 20 down and view 2's by 0. Passed views have
        ' space 0, so they never raise the maximum.
        For iPhr = 0 To intMaxPhr - 1
            intSpaceMax = 0
            For iVP = 1 To intNVP
                intSpaceMax = MaxInt(intSpaceMax, intYSpace(iVP, iPhr))
            Next iVP
            For iVP = 1 To intNVP
                intYPos(iVP, iPhr + 1) = intYPos(iVP, iPhr) + intSpaceMax - intYSpace(iVP, iPhr)
            Next iVP
        Next iPhr
        For iVP = 1 To intNVP
            If Not blnPhrPassed(iVP) Then
                ' The first item moves with the phrase 0 offset and the last with the highest
                ' phrase offset.
                intMinPrinYPos(iVP) += intYPos(iVP, 0)
                intMaxPrinYEnd(iVP) += intYPos(iVP, intMaxPhr)
            End If
        Next iVP
        '
        intMinVPHeight = Integer.MaxValue
        intHeight = 0
        intNotPassedMinYPos = 0
        For iVP = 1 To intNVP
            If Not blnPhrPassed(iVP) Then
                intMinVPHeight = MinInt(intMinVPHeight, VP(iVP).mintPicHeight)
                intHeight = MaxInt(intHeight, intMaxPrinYEnd(iVP))
                ' After the shift above, every active view starts at the same y, so taking the
                ' value of any single active view gives the common top.
                intNotPassedMinYPos = intMinPrinYPos(iVP)
            End If
        Next iVP
        ' intHeight is the aligned content height, and intDeltaY first moves the common top to 0.
        intHeight = intHeight - intNotPassedMinYPos
        intDeltaY = 0 - intNotPassedMinYPos
        If intHeight < intMinVPHeight Then
            ' When the content is shorter than the smallest picture, the first view's alignment
            ' adds no slack for 0, all of it for 1, and half for 2 (integer division). For
            ' example, picture 400 and height 300 with mode 2 add 50.
            Select Case vVP1.mshoYAlign
                Case 0
                Case 1
                    intDeltaY += (intMinVPHeight - intHeight)
                Case 2
                    intDeltaY += (intMinVPHeight - intHeight) \ 2
            End Select
        End If
        'For all not passed vps: move down according to height of top line of phr
        For iVP = 1 To intNVP
            ' Every phrase offset of an active view gets the same final shift.
            If Not blnPhrPassed(iVP) Then
                For iPhr = 0 To intMaxPhr
                    intYPos(iVP, iPhr) += intDeltaY
                Next iPhr
                intMaxPrinYEnd(iVP) += intDeltaY
            End If
        Next iVP
        '
        iPhr = 0
        For iVP = 1 To intNVP
            If Not blnPhrPassed(iVP) Then
                With VP(iVP)
                    ' Many items share one line or paragraph, so these flags make sure each line
                    ' and paragraph moves only once, by the offset of the first item that belongs
                    ' to it.
                    ReDim blnLinPassed(.mintNPrinLin)
                    ReDim blnParPassed(.mintNPrinPar)
                    For iPrin = 1 To .mintNPrin
                        Prin = .mPrin(iPrin)
                        VLin = Prin.mVLin
                        If VLin IsNot Nothing Then
                            ' An item without a line keeps the phrase index of the item handled
                            ' before it, so it moves with its neighbour.
                            If VLin.IsPhr Then iPhr = VLin.Num Else iPhr = 0
                        End If
                        intDeltaY = intYPos(iVP, iPhr)
                        Prin.MoveY(intDeltaY)
                        If Prin.mintLin > 0 AndAlso Not blnLinPassed(Prin.mintLin) Then
                            .mPrinLin(Prin.mintLin).MoveY(intDeltaY)
                            blnLinPassed(Prin.mintLin) = True
                        End If
                        If Prin.mintPar > 0 AndAlso Not blnParPassed(Prin.mintPar) Then
                            .mPrinPar(Prin.mintPar).MoveY(intDeltaY)
                            blnParPassed(Prin.mintPar) = True
                        End If
                    Next iPrin
                    'Gaps:
                    'prins of gap might have no vlin (but inf/add entry) -> move y of gap
                    For iVal = 1 To .mintNPrinGap
                        PrinGap = .mPrinGap(iVal)
                        ' Gaps move with the phrase of their first item, because gap items may
                        ' have no line of their own.
                        iPrin = PrinGap.mintFirstPrin
                        Prin = .mPrin(iPrin)
                        VLin = Prin.mVLin
                        If VLin IsNot Nothing Then
                            If VLin.IsPhr Then iPhr = VLin.Num Else iPhr = 0
                        End If
                        intDeltaY = intYPos(iVP, iPhr)
                        PrinGap.MoveY(intDeltaY)
                    Next iVal
                    '
                    .mintTotalHeight += intYPos(iVP, intMaxPhr) - intYPos(iVP, 0)
                    ' The end grows by the highest phrase offset, which then drives the scrollbar
                    ' and too-small flags.
                    .mintYEnd_Px += intYPos(iVP, intMaxPhr)
                    'Vsb?
                    .mblnUseVsb = intMaxPrinYEnd(iVP) > .mintPicHeight
                    '
                    'Too small pic?
                    .mblnTooSmall = .mintYEnd_Px > .mintPicHeight
                    '
                End With
            End If
        Next iVP
    End Sub
    '
    Friend ReadOnly Property AllowsCompose() As Boolean
        Get
            Return mblnAllowCompose
        End Get
    End Property
    '
    Friend ReadOnly Property AllowsLayout() As Boolean
        Get
            Return mblnAllowLayout
        End Get
    End Property
    '
    Friend ReadOnly Property AllowsPaint() As Boolean
        Get
            Return mblnAllowPaint
        End Get
    End Property
    '
    Friend ReadOnly Property PicStyleEmbedded() As Boolean
        Get
            ' Without a picture style the picture counts as not embedded.
            If mLayoutPicStyle Is Nothing Then Return False
            Return mLayoutPicStyle.mblnPicEmbedded
        End Get
    End Property
    '
    Friend Enum menuComposeVisibility
        Invisible
        Blank
        Visible
        AskedFor
        LeaveEmptySpace
    End Enum
    '
    Friend Enum menuField
        None = -1
        Main = 0
        Add = 1
        Gap = 2
        FileName = 3
    End Enum
    '
    Friend Enum menuCont
        Unknown
        Text
        TextSep
        SymbolMed
        SymbolInf
        SymbolPhr
        ''' <summary>
        ''' The earlier members number on from 0 (Unknown 0 up to SymbolPhr 5); SymbolSep is set to
        ''' -2 so it stays apart from them.
        ''' </summary>
        SymbolSep = -2
    End Enum
    '
    Friend Enum menuIPAStyle
        None = -1
        SmallSymbol = 0
        LargeSymbol = 1
        Text = 2
    End Enum
    '
    Friend Enum menuStyAdd
        None = -1
        MainWrd = 0
        MainPhr = 1
        MainGap = 2
        AddGiv = 3
        AddRig = 4
        AddWro = 5
        AddInf = 6
        AddPuz = 7
        Sep = 8
        MedFile = 9
        IPA = 10
        VocInf = genuAT.Inf ' Index of the info slot in clsVAdds.mType, not a + style
    End Enum
    '
    ''' <summary>
    ''' How an info element is shown, one digit of clsVAdds.mstrInfoMx each. Showing an info turns
    ''' its digit into ShowGiven (clsVEntry.DisplayInfo).
    ''' </summary>
    Friend Enum ecintAdd As Short
        DoNotShow = 0
        ConstructNew = 1
        LeaveEmpty = 2
        ShowGiven = 3
    End Enum
    '
    Friend Enum menuSortStyle
        Delete = 0
        Ignore = 1
        Replace = 2
    End Enum
    '
    Friend Enum menuMedStyle
        None = -1
        SmallSymbol = 0
        LargeSymbol = 1
        File = 2
        FolderFile = 3
        PathFile = 4
    End Enum
    '
    Friend Enum menuAddInfSymbol
        Normal = 0
        Kanji = 1
        Chinese = 2
    End Enum
    '
    Private ReadOnly Property MedTypeInf() As Bitmap
        Get
            '
            Dim lAddInfSymbol As menuAddInfSymbol
            '
            If mVEntry IsNot Nothing Then
                ' The symbol style is chosen by the language index of the current entry; without
                ' an entry the normal symbol is used.
                lAddInfSymbol = meintAddInfSymbol(mVEntry.mintILang)
            Else
                lAddInfSymbol = menuAddInfSymbol.Normal
            End If
            '
            Select Case lAddInfSymbol
                Case menuAddInfSymbol.Normal
                    Return My.Resources.MedTypeInf
                Case menuAddInfSymbol.Kanji
                    Return My.Resources.MedTypeInf_Kanji
                Case menuAddInfSymbol.Chinese
                    ' Chinese uses the same bitmap as Normal.
                    Return My.Resources.MedTypeInf
                Case Else
                    ' An unknown style is reported and still gets the normal bitmap, so a bitmap
                    ' is always returned.
                    Call UnexpectedCase("")
                    Return My.Resources.MedTypeInf
            End Select
            '
        End Get
    End Property
    '
    Friend enum menuGapWizard
        DontUse = 0
        CreateFillIns = 1
        UseFillIns = 2
    End Enum
    '
    Friend enum menuGapCont
        Empty = 0
        Current = 1
        Solution = 2
    End enum
    '
    Friend Enum menuGapStyle
        None = -1
        NoMark = 0
        Underline = 1
        Border = 2
        Block = 3
    End Enum
    '
    Friend ReadOnly Property ReadingTimeCharCount() As Integer
        Get
            '
            Dim intNChar As Integer
            Dim iPre As Integer
            '
            intNChar = 0
            ' Counts only characters of visible text items outside the add field; symbols, add
            ' texts and null or empty texts add nothing.
            For iPre = 1 To mintNPrePrin
                With mPrePrin(iPre)
                    If .meintCont = menuCont.Text AndAlso .meintField <> menuField.Add Then
                        If .mblnVisible Then
                            If Not String.IsNullOrEmpty(.mstrText) Then
                                intNChar += .mstrText.Length
                            End If
                        End If
                    End If
                End With
            Next iPre
            '
            Return intNChar
            '
        End Get
    End Property
    '
    Friend ReadOnly Property Stys As clsStys
        Get
            Return mStys
        End Get
    End Property
    '
    Friend ReadOnly Property ContainsAudElem As Boolean
        Get
            Dim blnHasAudElem As Boolean
            blnHasAudElem = False
            ' Stops at the first pre-print item with non-empty audio text; the result is False
            ' when there are no items.
            For I = 1 To mintNPrePrin
                If Not String.IsNullOrEmpty(mPrePrin(I).VMedsAudElemText) Then
                    blnHasAudElem = True
                    Exit For
                End If
            Next I
            Return blnHasAudElem
        End Get
    End Property
    '
    Private Class clsParCol
        Friend mintPar As Integer
        Friend mintCol As Integer
    End Class
End Class
