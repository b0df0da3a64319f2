' Holds one entry's laid-out print items and paints them on a screen or printer Graphics. Print
' items, pre-print items, columns, tabs, paragraphs, lines and gaps live in parallel pools, and
' each pool has two counters: one for the slots in use and one for the highest allocated index.
' Initialize must run before painting, because it takes styles, media sources and options from a
' clsVF or from default preferences. Clear and ClearPrin reset the counters but keep the pooled
' objects, so later layouts reuse them. The public Paint builds a clsVPPaintArgs and hands it to
' the private Paint, which draws tables, gap backgrounds, media highlights, text and a border in
' that order.
Imports System.Drawing.Drawing2D

Partial Friend Class clsVP

    Private Const msngMED_ICON_WIDTH_FAC_AUD As Single = 1.4
    Private Const msngMED_ICON_WIDTH_FAC_PHO As Single = 1.4

    Private Const mintLAYOUT_ADD_TO_YEND As Integer = 1

    Private mStys As clsStys

    Private mstrTempPath As String
    ''' <summary>
    ''' Slots are indexed by genuMT values; Initialize sets the Aud and Pic slots.
    ''' </summary>
    Private mMedPicSources(2) As clsMediaTypeSources
    Private mVEntry As clsVEntry
    Private mFillIns As clsFillIns
    Private mComposeFillIn As clsVPComposeFillIn
    Private mComposeOpts As New clsVPComposeOptions
    Private mLayoutOpts As New clsVPLayoutOptions
    Private mLayoutPicStyle As New clsPicStyle(clsPicStyle.menuType.Unknown)
    Friend mPaintOpts As New clsVPPaintOptions
    ''' <summary>
    ''' Indexed by genuQA values, one symbol mode each for the question side and the answer side.
    ''' </summary>
    Private meintAddInfSymbol(2) As menuAddInfSymbol
    ''' <summary>
    ''' Phase gates. Initialize turns on mblnAllowSetEntry, and Clear turns off compose, layout and
    ''' paint. The public Paint draws nothing but an optional clear while mblnAllowPaint is False.
    ''' </summary>
    Private mblnAllowSetEntry As Boolean
    Private mblnAllowCompose As Boolean
    Private mblnAllowLayout As Boolean
    Private mblnAllowPaint As Boolean

    ''' <summary>
    ''' Pre-print items sit in slots 1 to mintNPrePrin. mintMPrePrin is the top allocated index, and
    ''' ReDimPrePrin leaves new slots as Nothing.
    ''' </summary>
    Friend mPrePrin() As clsPrePrin
    Friend mintNPrePrin As Integer
    Friend mblnPrinParIsPrecededByBrOnly() As Boolean
    Private mintMPrePrin As Integer

    Private meintGapStyle As menuGapStyle
    Private meintMedStyle As menuMedStyle
    Private meintIPAStyle As menuIPAStyle

    ''' <summary>
    ''' Each pool keeps used items in slots 1 to mintN... and owns objects up to mintM.... The ReDim
    ''' helpers raise mintM... only, and ClearPrin lowers mintN... only.
    ''' </summary>
    Friend mPrin() As clsPrin
    Friend mintNPrin As Integer
    Private mintMPrin As Integer
    Private mPrinCol() As clsPrinCol
    Private mintNPrinCol As Integer
    Private mintMPrinCol As Integer
    Private mPrinTab() As clsPrinTab
    Private mintNPrinTab As Integer
    Private mintMPrinTab As Integer
    Friend mPrinPar() As clsPrinPar
    Private mintNPrinPar As Integer
    Private mintMPrinPar As Integer
    Friend mPrinLin() As clsPrinLin
    Private mintNPrinLin As Integer
    Private mintMPrinLin As Integer
    Friend mPrinGap() As clsPrinGap
    Friend mintNPrinGap As Integer
    Private mintMPrinGap As Integer

    Friend mblnUseVsb As Boolean
    Friend mintPicHeight As Integer
    Friend mintTotalHeight As Integer
    ''' <summary>
    ''' Vertical scroll offset in pixels. It is subtracted from item Y positions when painting and
    ''' added to mouse Y when hit testing.
    ''' </summary>
    Friend mintCurTop As Integer
    Friend mblnVsbMade As Boolean
    Friend mintScaleAdd As Integer
    Friend mshoYAlign As Integer
    Friend msngParaFact As Single

    Friend mImage() As clsVPImage
    Friend mintNImage As Integer

    Friend mintYEnd_Px As Integer
    Friend mblnTooSmall As Boolean
    Friend mintPrintError As Integer


    ''' <summary>
    ''' Creates pools with at least slots 0 and 1 filled with new objects, except mPrePrin, whose
    ''' slots stay empty, plus a placeholder entry.
    ''' </summary>
    Friend Sub New()

        ReDimPrePrin(1)

        ReDimPrin(1)
        ReDimPrinCol(1)
        ReDimPrinTab(1)
        ReDimPrinPar(1)
        ReDimPrinLin(1)
        ReDimPrinGap(1)

        mVEntry = New clsVEntry(1, "", False, False, False, False, Nothing, -1, False, "")

    End Sub

    ''' <summary>
    ''' Order matters: mStys must be set before the clsVPComposeFillIn is built from it. When vVF is
    ''' Nothing, styles, picture style and add-info symbols come from default preferences and there
    ''' are no media sources. Otherwise the styles are shared with vVF.
    ''' </summary>
    Friend Sub Initialize(ByVal vVF As clsVF, _
                            ByVal vUnitOpt As clsUnitOpt, _
                            ByVal vOptionsOpt As clsOptionsOpt, _
                            ByVal vColors As clsColors, _
                            ByVal vSpellWrong As clsSpellWrong, _
                            ByVal vUser As clsUser, _
                            ByVal veintPicStyle As clsPicStyle.menuType)

        If vVF Is Nothing Then

            mStys = New clsStys
            mStys.SetPrefs()

            mMedPicSources(genuMT.Aud) = Nothing
            mMedPicSources(genuMT.Pic) = Nothing

            mLayoutPicStyle.SetPrefs()

            meintAddInfSymbol(genuQA.Que) = menuAddInfSymbol.Normal
            meintAddInfSymbol(genuQA.Ans) = menuAddInfSymbol.Normal

        Else

            mStys = vVF.Stys

            ' Both media slots take the question-side sources of vVF.
            mMedPicSources(genuMT.Aud) = vVF.mMediaSources(genuQA.Que)(genuMT.Aud)
            mMedPicSources(genuMT.Pic) = vVF.mMediaSources(genuQA.Que)(genuMT.Pic)

            ' An unknown picture style falls back to preferences with embedding switched off. Any
            ' other style is copied from the matching style in vVF.
            If veintPicStyle = clsPicStyle.menuType.Unknown Then
                mLayoutPicStyle.SetPrefs()
                mLayoutPicStyle.mblnPicEmbedded = False
            Else
                mLayoutPicStyle.CopyFrom(vVF.Stys.mPicStyles.PicStyle(veintPicStyle))
            End If

            meintAddInfSymbol(genuQA.Que) = vVF.meintAddInfSymbol(genuQA.Que)
            meintAddInfSymbol(genuQA.Ans) = vVF.meintAddInfSymbol(genuQA.Ans)

        End If

        ' With no user, the temp path is the common Data_Temp folder; otherwise it is the user's
        ' own temp path.
        If vUser Is Nothing Then mstrTempPath = gInstallInfo.Path(clsFile.menuLocation.Common, _
                        clsFile.menuFolder.Data_Temp, vUser) _
                Else mstrTempPath = vUser.TempPath

        mComposeFillIn = New clsVPComposeFillIn(mStys)

        mComposeOpts.Initialize(vVF, vUnitOpt, vOptionsOpt, vSpellWrong)
        mLayoutOpts.Initialize(vVF, vOptionsOpt)
        mPaintOpts.Initialize(vUnitOpt, vOptionsOpt, vColors)

        mblnAllowSetEntry = True

    End Sub


    ''' <summary>
    ''' Grows mPrin to exactly vintNewDim and creates an object in each new slot. On first use
    ''' (mintMPrin = 0) it fills from slot 0, and later it fills from mintMPrin + 1. A smaller
    ''' request does nothing, so the pool never shrinks.
    ''' </summary>
    Private Sub ReDimPrin(ByVal vintNewDim As Integer)

        Dim i As Integer

        If vintNewDim > mintMPrin Then
            ReDim Preserve mPrin(vintNewDim)
            For i = IIfInt(mintMPrin = 0, 0, mintMPrin + 1) To vintNewDim
                mPrin(i) = New clsPrin
            Next i
            mintMPrin = vintNewDim
        End If

    End Sub

    ''' <summary>
    ''' Over-allocates by half to avoid frequent growth. A request for index 10 gives (10 + 1) * 1.5
    ''' = 16.5, which the Integer assignment rounds to 16, so slots up to 16 are created.
    ''' </summary>
    Private Sub ReDimPrinCol(ByVal vintNewDim As Integer)

        Dim i As Integer

        If vintNewDim > mintMPrinCol Then
            vintNewDim = (vintNewDim + 1) * 1.5
            ReDim Preserve mPrinCol(vintNewDim)
            For i = IIfInt(mintMPrinCol = 0, 0, mintMPrinCol + 1) To vintNewDim
                mPrinCol(i) = New clsPrinCol
            Next i
            mintMPrinCol = vintNewDim
        End If

    End Sub

    Private Sub ReDimPrinTab(ByVal vintNewDim As Integer)

        Dim i As Integer

        If vintNewDim > mintMPrinTab Then
            vintNewDim = (vintNewDim + 1) * 1.5
            ReDim Preserve mPrinTab(vintNewDim)
            For i = IIfInt(mintMPrinTab = 0, 0, mintMPrinTab + 1) To vintNewDim
                mPrinTab(i) = New clsPrinTab
            Next i
            mintMPrinTab = vintNewDim
        End If

    End Sub

    Private Sub ReDimPrinPar(ByVal vintNewDim As Integer)

        Dim i As Integer

        If vintNewDim > mintMPrinPar Then
            vintNewDim = (vintNewDim + 1) * 1.5
            ReDim Preserve mPrinPar(vintNewDim)
            For i = IIfInt(mintMPrinPar = 0, 0, mintMPrinPar + 1) To vintNewDim
                mPrinPar(i) = New clsPrinPar
            Next i
            mintMPrinPar = vintNewDim
        End If

    End Sub

    Private Sub ReDimPrinLin(ByVal vintNewDim As Integer)

        Dim i As Integer

        If vintNewDim > mintMPrinLin Then
            vintNewDim = (vintNewDim + 1) * 1.5
            ReDim Preserve mPrinLin(vintNewDim)
            For i = IIfInt(mintMPrinLin = 0, 0, mintMPrinLin + 1) To vintNewDim
                mPrinLin(i) = New clsPrinLin
            Next i
            mintMPrinLin = vintNewDim
        End If

    End Sub

    Private Sub ReDimPrinGap(ByVal vintNewDim As Integer)

        Dim i As Integer

        If vintNewDim > mintMPrinGap Then
            vintNewDim = (vintNewDim + 1) * 1.5
            ReDim Preserve mPrinGap(vintNewDim)
            For i = IIfInt(mintMPrinGap = 0, 0, mintMPrinGap + 1) To vintNewDim
                mPrinGap(i) = New clsPrinGap
            Next i
            mintMPrinGap = vintNewDim
        End If

    End Sub

    ''' <summary>
    ''' Only the array is grown, to the exact size asked for. Callers must create the clsPrePrin
    ''' objects themselves.
    ''' </summary>
    Private Sub ReDimPrePrin(ByVal vintNewDim As Integer)

        If vintNewDim > mintMPrePrin Then
            mintMPrePrin = vintNewDim
            ReDim Preserve mPrePrin(mintMPrePrin)
        End If

    End Sub


    ''' <summary>
    ''' Releases the entry and drops every pooled object from slot 0 to the top allocated index.
    ''' Only print items get their own Dispose call, and images are disposed last.
    ''' </summary>
    Friend Sub Dispose()

        Dim i As Integer

        If mVEntry IsNot Nothing Then

            mVEntry.Dispose()
            mVEntry = Nothing

        End If

        ' A top index of 0 means the pool was never allocated, so it is skipped.
        If mintMPrePrin > 0 Then
            For i = 0 To mintMPrePrin
                mPrePrin(i) = Nothing
            Next i
        End If

        If mintMPrin > 0 Then
            For i = 0 To mintMPrin
                mPrin(i).Dispose()
                mPrin(i) = Nothing
            Next i
        End If
        If mintMPrinCol > 0 Then
            For i = 0 To mintMPrinCol
                mPrinCol(i) = Nothing
            Next i
        End If
        If mintMPrinTab > 0 Then
            For i = 0 To mintMPrinTab
                mPrinTab(i) = Nothing
            Next i
        End If
        If mintMPrinPar > 0 Then
            For i = 0 To mintMPrinPar
                mPrinPar(i) = Nothing
            Next i
        End If
        If mintMPrinLin > 0 Then
            For i = 0 To mintMPrinLin
                mPrinLin(i) = Nothing
            Next i
        End If
        If mintMPrinGap > 0 Then
            For i = 0 To mintMPrinGap
                mPrinGap(i) = Nothing
            Next i
        End If

        DisposeImages()

    End Sub

    ''' <summary>
    ''' Images occupy slots 1 to mintNImage, and empty slots are skipped. The count goes back to 0,
    ''' but the array references stay in place.
    ''' </summary>
    Friend Sub DisposeImages()

        Dim i As Integer

        If mintNImage > 0 Then
            For i = 1 To mintNImage
                If Not mImage(i) Is Nothing _
                        Then mImage(i).Dispose()
            Next i
            mintNImage = 0
        End If

    End Sub

    ''' <summary>
    ''' Turns off compose, layout and paint, so a Paint call after this only clears the background.
    ''' Pooled objects stay allocated for the next layout.
    ''' </summary>
    Friend Sub Clear()

        mblnAllowCompose = False
        mblnAllowLayout = False
        mblnAllowPaint = False

        If mVEntry IsNot Nothing Then mVEntry.Dispose()
        mVEntry = Nothing

        mFillIns = Nothing

        mintNPrePrin = 0

        ClearPrin()

        DisposeImages()

    End Sub

    Friend Sub ClearPrin()

        mintNPrin = 0
        mintNPrinCol = 0
        mintNPrinPar = 0
        mintNPrinLin = 0
        mintNPrinGap = 0

    End Sub

    ''' <summary>
    ''' True when no print items are laid out, whatever the other pools hold.
    ''' </summary>
    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            IsEmpty = (mintNPrin = 0)
        End Get
    End Property


    ''' <summary>
    ''' Sets the PictureBox cursor from the print item under the mouse. Any exception is swallowed,
    ''' leaving the cursor as it was.
    ''' </summary>
    Friend Sub Pic_MouseMove(ByVal pic As PictureBox, _
                        ByVal e As MouseEventArgs, _
                        ByVal vVPLayoutArgs As clsVPLayoutArgs, _
                        ByVal vblnSymbolInfAndPhrActive As Boolean, _
                        ByVal vblnHapiUse As Boolean)

        Dim intX As Integer
        Dim intY As Integer

        Dim CurCursor As Cursor

        Dim i As Integer
        Dim Prin As clsPrin
        Dim CorrespondingVMeds As clsVMeds

        Try
            ' Maps mouse coordinates into layout coordinates: insets are removed and the scroll
            ' offset is added. For example, e.Y = 50, mintCurTop = 200 and an inset of 10 give
            ' intY = 240.
            intX = e.X - vVPLayoutArgs.mintInsetX_Px
            intY = e.Y + mintCurTop - vVPLayoutArgs.mintInsetY_Px

            CurCursor = Cursors.Default

            If mintNPrin > 0 Then
                For i = 1 To mintNPrin
                    Prin = mPrin(i)
                    If Prin.mblnVisible Then
                        If Prin.Contains(intX, intY) Then
                            ' A media symbol always shows the hand and stops the search. Info and
                            ' phrase symbols show the hand only when active and also stop the
                            ' search. Any other hit shows the hand if its media hold more than
                            ' phonetics, or if it is a HAPI phonetic view and HAPI is in use. In
                            ' that case the loop goes on, and a later symbol hit can still reset
                            ' the cursor.
                            Select Case Prin.meintCont
                                Case menuCont.SymbolMed
                                    CurCursor = Cursors.Hand
                                    Exit For
                                Case menuCont.SymbolInf, menuCont.SymbolPhr
                                    If vblnSymbolInfAndPhrActive _
                                            Then CurCursor = Cursors.Hand _
                                            Else CurCursor = Cursors.Default
                                    Exit For
                                Case Else
                                    CorrespondingVMeds = Prin.CorrespondingVMeds()
                                    If CorrespondingVMeds IsNot Nothing Then
                                        If CorrespondingVMeds.HasAnythingButPho _
                                                    Or (vblnHapiUse And Prin.meintMedTypeView = genuMTView.PhoHAPI) Then
                                            CurCursor = Cursors.Hand
                                        End If
                                    End If
                            End Select
                        End If
                    End If
                Next i
            End If

            pic.Cursor = CurCursor

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' vVPLayoutArgs must be supplied whenever painting is allowed, because its insets are read
    ''' without a check.
    ''' </summary>
    Friend Sub Paint(ByVal veintCT As genuCT, _
                        ByVal vblnOnPrinter As Boolean, _
                        ByVal g As Drawing.Graphics, _
                        ByVal vsb As VScrollBar, _
                        Optional ByVal vintOffsetX As Integer = 0, _
                        Optional ByVal vintOffsetY As Integer = 0, _
                        Optional ByVal vVPLayoutArgs As clsVPLayoutArgs = Nothing, _
                        Optional ByVal veintOutOfCanvasAction As clsVPPaintArgs.menuOutOfCanvasAction = clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, _
                        Optional ByVal vintClientWidth As Integer = 0, _
                        Optional ByVal vintClientHeight As Integer = 0, _
                        Optional ByVal vblnTransTask As Boolean = False, _
                        Optional ByVal vstrTransQMx As String = "", _
                        Optional ByVal vstrTransAMx As String = "", _
                        Optional ByVal vblnNoTextInGaps As Boolean = False, _
                        Optional ByVal vblnRtfInputVisible As Boolean = False, _
                        Optional ByVal vblnHighlightMx3 As Boolean = False, _
                        Optional ByVal vblnAllowClear As Boolean = False, _
                        Optional ByVal vsngFadeFac As Single = 1, _
                        Optional ByVal vcolBackGrdCol As Drawing.Color = Nothing, _
                        Optional ByVal vActiveFillIn As clsFillIn = Nothing, _
                        Optional ByVal vintActiveMChoice As Integer = -1, _
                        Optional ByVal vBorderArgs As clsVPPaintBorderArgs = Nothing, _
                        Optional ByVal vintCurTopIfNoVsb As Integer = 0, _
                        Optional ByVal vsngDpiFacX As Single = 1, _
                        Optional ByVal vsngDpiFacY As Single = 1, _
                        Optional ByVal vVMedsToHighlight As clsVMeds = Nothing)

        ' A Static local is kept per instance. It makes a nested call to Paint return at once
        ' while a paint is in progress.
        Static sblnPaintCalledNow As Boolean

        Dim PaintArgs As clsVPPaintArgs

        If sblnPaintCalledNow Then Exit Sub
        sblnPaintCalledNow = True

        If Not mblnAllowPaint Then

            ' When painting is not allowed, the only drawing is a background clear, and only on
            ' screen when the caller allows clearing.
            If vblnAllowClear And Not vblnOnPrinter Then
                g.Clear(vcolBackGrdCol)
            End If

        Else

            PaintArgs = New clsVPPaintArgs
            With PaintArgs
                .g = g
                .meintCT = veintCT
                .mblnOnPrinter = vblnOnPrinter
                .mintOffsetX = vintOffsetX + vVPLayoutArgs.mintInsetX_Px
                .mintOffsetY = vintOffsetY + vVPLayoutArgs.mintInsetY_Px
                .meintOutOfCanvasAction = veintOutOfCanvasAction
                .mintClientWidth = vintClientWidth
                .mintClientHeight = vintClientHeight
                .mblnTransTask = vblnTransTask
                .mstrTransQMx = vstrTransQMx
                .mstrTransAMx = vstrTransAMx
                .mblnNoTextInGaps = vblnNoTextInGaps
                .mblnRtfInputVisible = vblnRtfInputVisible
                .mblnHighlightMx3 = vblnHighlightMx3
                .mblnAllowClear = vblnAllowClear
                .msngFadeFac = vsngFadeFac
                .mcolBackGrdCol = vcolBackGrdCol
                .mActiveFillIn = vActiveFillIn
                .mintActiveMChoice = vintActiveMChoice
                .msngDpiFacX = vsngDpiFacX
                .msngDpiFacY = vsngDpiFacY
                .mVMedsToHighlight = vVMedsToHighlight
            End With

            ' Gives -1 when there are no fill-ins; otherwise the result is the position of the
            ' active fill-in in mFillIns.
            If mFillIns IsNot Nothing _
                    Then PaintArgs.mintActiveFillInIndex = mFillIns.IndexOf(PaintArgs.mActiveFillIn) _
                    Else PaintArgs.mintActiveFillInIndex = -1

            Dim vblnShowGapBackgrounds As Boolean

            ' Gap backgrounds are hidden in translation tasks for View, MChoice, Cross and
            ' Connect. Connect still shows them if any print item is plain text outside the Add
            ' field and not part of a fill-in. All other train types always show them.
            Select Case mPaintOpts.meintUnTrainType
                Case genuTT.View, genuTT.MChoice
                    vblnShowGapBackgrounds = Not vblnTransTask
                Case genuTT.Connect
                    vblnShowGapBackgrounds = Not vblnTransTask
                    If mintNPrin > 0 Then
                        For i As Integer = 1 To mintNPrin
                            If mPrin(i).meintCont = menuCont.Text And Not (mPrin(i).meintField = menuField.Add) AndAlso mPrin(i).mintFillIn = 0 Then '---28-10-2015
                                vblnShowGapBackgrounds = True
                                Exit For
                            End If
                        Next
                    End If
                Case genuTT.Cross
                    vblnShowGapBackgrounds = Not vblnTransTask
                Case Else
                    vblnShowGapBackgrounds = True
            End Select

            PaintArgs.mblnShowGapBackgrounds = vblnShowGapBackgrounds
            Dim vblnHasMx2 As Boolean
            vblnHasMx2 = False
            If mintNPrin > 0 Then
                For i As Integer = 1 To mintNPrin
                    Dim VLin As clsVLin
                    VLin = mPrin(i).mVLin
                    If VLin Is Nothing Then
                        Continue For
                    End If
                    Dim vIndex1 As Integer
                    vIndex1 = VLin.IndexInEntry + 1
                    If vIndex1 > 0 Then
                        If veintCT = genuCT.QU And Mid(vstrTransQMx, vIndex1, 1) = "2" Then
                            vblnHasMx2 = True
                            Exit For
                        ElseIf veintCT = genuCT.AN And Mid(vstrTransAMx, vIndex1, 1) = "2" Then
                            vblnHasMx2 = True
                            Exit For
                        End If
                    End If
                Next i
            End If
            PaintArgs.mblnHasMx2 = vblnHasMx2
            ' On the printer, 1 is taken off right edges of gap marks and highlights; on screen
            ' nothing is taken off.
            PaintArgs.mintPrinterSubX = IIfInt(vblnOnPrinter, 1, 0)

            ' The scrollbar text is made once, before the first paint that has a scrollbar.
            If Not mblnVsbMade And Not vsb Is Nothing Then MakeVsbText(vsb, 0)

            Do

                ' Maps the scrollbar value onto the scrollable height. For example, Maximum 109
                ' and LargeChange 10 give a range of 100. Value 50 is then 0.5, and with
                ' mintTotalHeight 1000 and mintPicHeight 400 mintCurTop becomes 300. Without a
                ' scrollbar, or on a printer, the caller's fixed offset is used.
                If mblnUseVsb And Not vblnOnPrinter And Not vsb Is Nothing _
                        Then mintCurTop = vsb.Value / (vsb.Maximum - vsb.LargeChange + 1) * (mintTotalHeight - mintPicHeight) _
                        Else mintCurTop = vintCurTopIfNoVsb
                PaintArgs.mintCurTop = mintCurTop
                Paint(PaintArgs, vBorderArgs, vVPLayoutArgs)

                ' The offset is recomputed after painting with the same formula and CInt
                ' rounding as the assignment above. If the scrollbar moved while painting, the
                ' loop paints again at the new offset. On screen it ends only once both values agree.
                If mblnUseVsb And Not vblnOnPrinter And Not vsb Is Nothing _
                        AndAlso mintCurTop <> CInt(vsb.Value / (vsb.Maximum - vsb.LargeChange + 1) * (mintTotalHeight - mintPicHeight)) Then
                    'Remedy for a strange problem: Pic_Paint exits with same curtop and different value of vsb.Value...
                Else
                    Exit Do
                End If

            Loop

            ' The paint arguments are disposed only after the loop has finished.
            PaintArgs.Dispose()

        End If

        sblnPaintCalledNow = False

    End Sub


    ''' <summary>
    ''' Draws in layers, so later layers cover earlier ones: tables, then gap backgrounds, then
    ''' media highlights, then text and symbols, then the border. mintPrintError is reset here and
    ''' collects range errors reported by PaintRangeVisible.
    ''' </summary>
    Private Sub Paint(ByVal vArgs As clsVPPaintArgs, _
                        ByVal vBorderArgs As clsVPPaintBorderArgs, _
                        ByVal vLayoutArgs As clsVPLayoutArgs)

        Dim i As Integer
        Dim bln2Mx As Boolean
        Dim lngXStart As Integer
        Dim lngXEnd As Integer
        Dim lngYPos As Integer
        Dim lngYEnd As Integer
        Dim colHighlightColor As System.Drawing.Color

        mintPrintError = 0

        If vArgs.mblnAllowClear And Not vArgs.mblnOnPrinter Then
            vArgs.g.Clear(vArgs.mcolBackGrdCol)
        End If

        ' Without print items nothing more is drawn, not even tables or the border.
        If mintNPrin = 0 Then Exit Sub

        PaintTables(vArgs, vLayoutArgs)

        If mintNPrinGap > 0 And vArgs.mblnShowGapBackgrounds Then
            Dim thisGap As clsPrinGap
            Dim GapStyle As clsPrinGapStyle
            For i = 1 To mintNPrinGap


                thisGap = mPrinGap(i) 'Don't draw underline in pres. With Color Card there is a black underline and not in normal pres 

                GapStyle = PaintGetGapStyle(thisGap, vArgs)

                lngYPos = thisGap.mintYPos - vArgs.mintCurTop
                ' Gaps end one pixel above their layout end, so stacked gaps do not share a row.
                lngYEnd = thisGap.mintYEnd - 1 - vArgs.mintCurTop

                If vArgs.mblnOnPrinter Then


                    ' On the printer the gap style decides the mark. Block fills the gap,
                    ' Underline draws a one-pixel-high rectangle on the bottom row, Border
                    ' outlines the whole gap, and NoMark draws nothing.
                    Select Case meintGapStyle

                        Case menuGapStyle.NoMark
                            '(don't draw)
                        Case menuGapStyle.Block
                            If PaintRangeVisible(lngYPos, lngYEnd, vArgs, vLayoutArgs, mintPrintError, False) Then
                                PaintFillRect(GapStyle.mcolBack, thisGap.mintXPosMark, lngYPos, thisGap.mintXEndMark - vArgs.mintPrinterSubX, lngYEnd, vArgs) 'End <-6-X
                            End If
                        Case menuGapStyle.Underline
                            If PaintRangeVisible(lngYPos, lngYEnd, vArgs, vLayoutArgs, mintPrintError, False) Then
                                PaintDrawRect(GapStyle.mcolBorder, thisGap.mintXPosMark - 1 + vArgs.mintPrinterSubX, lngYEnd - 1, thisGap.mintXEndMark - vArgs.mintPrinterSubX, lngYEnd - 1, vArgs) 'End <-6-X
                            End If
                        Case menuGapStyle.Border
                            If PaintRangeVisible(lngYPos, lngYEnd, vArgs, vLayoutArgs, mintPrintError, False) Then
                                PaintDrawRect(GapStyle.mcolBorder, thisGap.mintXPosMark - 1 + vArgs.mintPrinterSubX, lngYPos - 1, thisGap.mintXEndMark - vArgs.mintPrinterSubX, lngYEnd, vArgs) 'End <-6-X
                            End If

                    End Select

                Else

                    ' On screen every visible gap is filled. An extra border is drawn inside the
                    ' fill for content type MC, and one pixel further left and up for other
                    ' content types.
                    If PaintRangeVisible(lngYPos, lngYEnd, vArgs, vLayoutArgs, mintPrintError, False) Then

                        PaintFillRect(GapStyle.mcolBack, thisGap.mintXPosMark, lngYPos, thisGap.mintXEndMark, lngYEnd, vArgs) 'End <-3-X

                        If GapStyle.mblnExtraBorder Then
                            If vArgs.meintCT = genuCT.MC Then
                                PaintDrawRect(GapStyle.mcolBorder, thisGap.mintXPosMark, lngYPos, thisGap.mintXEndMark, lngYEnd, vArgs) 'End <-2-X
                            Else
                                PaintDrawRect(GapStyle.mcolBorder, thisGap.mintXPosMark - 1, lngYPos - 1, thisGap.mintXEndMark, lngYEnd, vArgs) 'End <-2-X
                            End If
                        End If

                    End If

                End If

            Next i
        End If

        ' Highlights the text of items that belong to the given media. Both brushes fade from the
        ' background colour towards the mark colours by msngFadeFac.
        If Not vArgs.mVMedsToHighlight Is Nothing Then
            Dim br As New SolidBrush(clsColors.ColTransition(vArgs.mcolBackGrdCol, gColors(clsColors.menuType.TextMarkMedia), vArgs.msngFadeFac))
            Dim brGap As New SolidBrush(clsColors.ColTransition(vArgs.mcolBackGrdCol, gColors(clsColors.menuType.TextMarkMediaGap), vArgs.msngFadeFac))
            Dim brCurrent As SolidBrush = br
            Dim blnAudFound As Boolean
            Dim blnDone As Boolean
            Dim blnHighlight As Boolean
            blnAudFound = False
            blnDone = False
            ' The first pass skips items whose pre-print style auto-deletes audio. If that pass
            ' highlights nothing, a second pass runs with those items included. The loop ends
            ' after any pass that highlights something, or after the second pass.
            Do
                For i = 1 To mintNPrin
                    With mPrin(i)
                        blnHighlight = False
                        Select Case .meintField
                            Case menuField.Main
                                If Not .mVLin Is Nothing AndAlso .mVLin.mVMeds Is vArgs.mVMedsToHighlight Then
                                    blnHighlight = True
                                    brCurrent = br
                                End If
                            ' In a gap, media of the gap itself use the normal brush. Media of the
                            ' whole line use the gap brush, so they look different from a direct
                            ' match.
                            Case menuField.Gap
                                If .mVGap IsNot Nothing Then
                                    If .mVGap.mVMeds Is vArgs.mVMedsToHighlight Then
                                        blnHighlight = True
                                        brCurrent = br
                                    ElseIf .mVLin.mVMeds Is vArgs.mVMedsToHighlight Then
                                        blnHighlight = True
                                        brCurrent = brGap
                                    End If
                                End If
                            Case menuField.Add
                                If Not .mVAddElem Is Nothing AndAlso .mVAddElem.mVMeds Is vArgs.mVMedsToHighlight Then
                                    blnHighlight = True
                                    brCurrent = br
                                End If
                        End Select
                        ' Only text items are ever highlighted.
                        If .meintCont <> menuCont.Text Then
                            blnHighlight = False
                        ElseIf Not blnDone AndAlso .mintIPP > 0 AndAlso mStys.ValidSty(mPrePrin(.mintIPP).mintISty).mblnAutoAudDel Then
                            blnHighlight = False
                        End If

                        If blnHighlight Then
                            PaintFillRect(brCurrent, .mintXPos, .mintYPos - vArgs.mintCurTop, .mintXEnd, .mintYEnd - vArgs.mintCurTop, vArgs)
                            blnAudFound = True
                        End If
                    End With
                Next i
                If blnAudFound Then
                    Exit Do
                Else
                    If blnDone Then
                        Exit Do
                    Else
                        blnDone = True
                    End If
                End If
            Loop
            brCurrent = Nothing
            br.Dispose()
            brGap.Dispose()
        End If

        For i = 1 To mintNPrin
            With mPrin(i)

                ' Invisible items are never drawn.
                If Not .mblnVisible Then
                    Continue For
                End If

                bln2Mx = False

                If .IsSymbol Then

                    ' PaintSymbol returning True means the symbol is finished. Otherwise the item
                    ' falls through and is drawn as text.
                    If PaintSymbol(mPrin(i), vArgs, vLayoutArgs) Then Continue For

                ElseIf .mintFillIn > 0 And vArgs.mblnNoTextInGaps Then

                    Continue For

                End If

                If .IsSymbol Then
                ElseIf vArgs.mblnTransTask Then
                    ' In a translation task with mode-2 lines present, main-field text of lines
                    ' whose mode character is "3" and that have no media element is marked with
                    ' the TextMark colour.
                    If vArgs.mblnHasMx2 And vArgs.mblnHighlightMx3 Then
                        If .mVLin IsNot Nothing AndAlso .meintField = menuField.Main And .meintCont = menuCont.Text And .mVMedElem Is Nothing Then
                            If vArgs.meintCT = genuCT.QU And Mid(vArgs.mstrTransQMx, .mVLin.IndexInEntry + 1, 1) = "3" Or vArgs.meintCT = genuCT.AN And Mid(vArgs.mstrTransAMx, .mVLin.IndexInEntry + 1, 1) = "3" Then
                                colHighlightColor = gColors(clsColors.menuType.TextMark)
                                bln2Mx = True
                            End If
                        End If
                    End If
                ElseIf .mintFillIn > 0 Then
                    ' The active input fill-in in the question is skipped while the RTF input is
                    ' visible.
                    If vArgs.meintCT = genuCT.QU And _
                            .mintFillIn = vArgs.mintActiveFillInIndex And _
                            mFillIns.mFillIn(.mintFillIn).meintType = clsFillIn.menuType.Input And vArgs.mblnRtfInputVisible Then
                        Continue For
                    ElseIf vArgs.meintCT = genuCT.AN And _
                                Not mFillIns.mFillIn(.mintFillIn).mblnSolved And _
                                Not mFillIns.mFillIn(.mintFillIn).IsTypeView Then

                        Select Case mPaintOpts.meintUnTrainType
                            Case genuTT.Train, genuTT.Dictation
                                Continue For
                        End Select

                    End If
                End If

                If String.IsNullOrEmpty(.mstrText) Then Continue For

                lngXStart = .mintXPos
                lngXEnd = .mintXEnd
                ' Narrows the drawn range to the text's true width. Right-to-left text is anchored
                ' at the right edge. For example, with XPos 100, XEnd 300 and true width 80,
                ' left-to-right text spans 100 to 180 and right-to-left text spans 220 to 300.
                If .mintTrueWidth > 0 Then
                    If .mPrinSty.mblnRightToLeft Then
                        lngXStart = .mintXEnd - .mintTrueWidth
                    Else
                        lngXEnd = .mintXPos + .mintTrueWidth
                    End If
                End If

                lngYPos = .mintYPos - vArgs.mintCurTop
                lngYEnd = .mintYEnd - vArgs.mintCurTop

                If Not PaintRangeVisible(lngYPos, lngYEnd, vArgs, vLayoutArgs, mintPrintError, False) Then Continue For

                ' The mode-3 mark spans the full height of the item's line, not just the item's
                ' own height.
                If bln2Mx And .mintLin > 0 Then
                    With mPrinLin(.mintLin)
                        PaintFillRect(colHighlightColor, lngXStart, .mintYPos - vArgs.mintCurTop, lngXEnd - vArgs.mintPrinterSubX, .mintYEnd - 1 - vArgs.mintCurTop, vArgs)
                    End With
                End If

                ' Only the text position gets the canvas offset added here; the rectangles above
                ' are passed without it.
                PaintText(mPrin(i), lngXStart + vArgs.mintOffsetX, lngYPos + vArgs.mintOffsetY, vArgs)

            End With
        Next i
        If Not vBorderArgs Is Nothing Then
            Dim penBorder As New Pen(vBorderArgs.mcolColor, 1)
            ' Draws the border as nested one-pixel rectangles, each one pixel further in and two
            ' pixels smaller. A border width of 3 gives rectangles at insets 0, 1 and 2.
            For i = 0 To vBorderArgs.mintBorderWidth_px - 1
                vArgs.g.DrawRectangle(penBorder, _
                                i, _
                                i, _
                                vArgs.mintClientWidth - 1 - 2 * i, _
                                vArgs.mintClientHeight - 1 - 2 * i _
                        )
            Next
            penBorder.Dispose()
        End If
    End Sub

End Class
