''' <summary>
''' Animates one card flying in a parabolic arc from the top of one box's stack to the top of
''' another's on a PictureBox. Layout comes from clsGraphData, stack counts from clsGraphState, and
''' font and colour from clsGraphStyle. The constructor fixes the start and end points, picks a
''' third point so the arc stays above the stacks of any boxes in between, and stores the
''' coefficients of y = A·x² + B·x + C. Each DrawState call repairs what the card covered at its old
''' position, moves it along the arc by elapsed time and draws it again. The caller calls DrawState
''' until Done is true and then calls Dispose, which releases the Graphics created here.
''' </summary>
Friend Class clsGraphStateJump

    Private mpic As PictureBox
    Private mGraphState As clsGraphState
    Private mGraphData As clsGraphData
    Private mGraphStyle As clsGraphStyle
    Private mblnShowNums As Boolean
    ''' <summary>
    ''' Box indices from 0 to 17, matching the per-box arrays in clsGraphData and clsGraphState.
    ''' </summary>
    Private mintBoxFrom As Integer
    Private mintBoxTo As Integer
    ''' <summary>
    ''' Speed multiplier: the flight lasts msngDuration_s divided by this value. The constructor
    ''' replaces zero or negative values with 1.
    ''' </summary>
    Private msngQuotFact As Single
    ''' <summary>
    ''' When set, the source stack is redrawn with two cards fewer instead of one.
    ''' </summary>
    Private mblnDoubleCard As Boolean
    Private msngDuration_s As Single

    'calculated values
    Friend mintJumpingCardX_px As Integer    'x-position of stuff which is jumping
    Friend mintJumpingCardY_px As Integer    'y-position at the beginning
    Private mblnDone As Boolean
    Private mintYFrom As Integer
    Private mintYTo As Integer
    Private msngXFrom As Single
    Private msngXTo As Single
    Private msngFacA As Single
    Private msngFacB As Single
    Private msngFacC As Single 'jump: y = Fac A * x^2 + Fac B * x + Fac C
    ''' <summary>
    ''' Created once in the constructor and reused by every DrawState. It stays Nothing when
    ''' clsMonoProblem.CreateGraphicsProblem is set, and DrawState then invalidates the PictureBox
    ''' instead of drawing.
    ''' </summary>
    Private mGraphics As Graphics
    ''' <summary>
    ''' Progress is measured from this moment, so the card's place on the arc depends only on
    ''' elapsed time and not on how often DrawState runs.
    ''' </summary>
    Private mdtmStart As Date
    Private msngQuot As Single 'quotient of done ['msngDuration_s' only defines physical speed, 'msngQuotFact' will be considered]
    Friend Sub New(ByVal vpic As PictureBox, ByVal vGraphState As clsGraphState, ByVal vGraphData As clsGraphData, ByVal vGraphStyle As clsGraphStyle, ByVal vblnShowNums As Boolean, ByVal vintBoxFrom As Integer, ByVal vintBoxTo As Integer, ByVal vsngQuotFact As Single, ByVal vblnDoubleCard As Boolean, ByVal vsngDuration_s As Single)
        mpic = vpic
        mGraphState = vGraphState
        mGraphData = vGraphData
        mGraphStyle = vGraphStyle
        mblnShowNums = vblnShowNums
        mintBoxFrom = vintBoxFrom
        mintBoxTo = vintBoxTo
        msngQuotFact = vsngQuotFact
        mblnDoubleCard = vblnDoubleCard
        msngDuration_s = vsngDuration_s

        Dim intBD1 As Integer
        Dim intYMx2(17) As Integer
        Dim sngXFrom As Single
        Dim sngYFrom As Single
        Dim sngXTo As Single
        Dim sngYTo As Single
        Dim sngXLight As Single
        Dim sngYLight As Single
        Dim intB1 As Integer
        Dim intB2 As Integer
        Dim intB3 As Integer
        Dim intB4 As Integer
        Dim intB5 As Integer
        Dim sngXMx() As Single
        Dim sngYMx() As Single
        Dim blnPasst As Boolean
        Dim sngX As Single


        'PseudoTest  Ich vermute, daß man hiermit testet ob die Quelle die selbe Kartei ist wie das Ziel.
        'Dieser Test widerspricht aber dem Konzept so daß er in kommenden Versionen attenat_ für außer Betrieb gesetzt werden kann
        'wenn man von der Prämisse ausgeht daß u.U. auch eine Box übersprungen wird.
        If mintBoxFrom = mintBoxTo Then
            mblnDone = True
            Exit Sub
        End If
        mblnDone = False

        If msngQuotFact <= 0 Then msngQuotFact = 1
        ' Gets the visible stack height per box, capped at mintCardnMax. Only the source box may
        ' reach one card above the cap.
        For intBD1 = 0 To 17
            With mGraphState
                Dim intVocCount1 As Integer
                intVocCount1 = .mintVocCount(intBD1)
                If intBD1 = mintBoxFrom Then
                    intYMx2(intBD1) = MinInt(intVocCount1, mGraphData.mintCardnMax + 1)
                Else
                    intYMx2(intBD1) = MinInt(intVocCount1, mGraphData.mintCardnMax)
                End If
            End With
        Next

        '
        ' Quellkasten berechnen
        '
        mintYFrom = CType(intYMx2(mintBoxFrom), Integer)
        ' The target height includes the arriving card, so it is the current stack plus one, still
        ' capped at mintCardnMax.
        mintYTo = MinInt(CType(intYMx2(mintBoxTo) + 1, Integer), CType(mGraphData.mintCardnMax, Integer))

        ' Start and end are the top card of each stack, since card n sits mintCardGapY above card
        ' n−1. For example, PosY 300, gap 4 and 5 cards give 300 − 4·4 = 284.
        sngXFrom = CType(mGraphData.mintCardPosX(mintBoxFrom), Single)
        sngYFrom = CType((mGraphData.mintCardPosY(mintBoxFrom) - (mintYFrom - 1) * mGraphData.mintCardGapY), Single)
        sngXTo = CType(mGraphData.mintCardPosX(mintBoxTo), Single)
        sngYTo = CType(mGraphData.mintCardPosY(mintBoxTo) - (mintYTo - 1) * mGraphData.mintCardGapY, Single)

        ' The third point sits mintCardWSum beside and a card height sum above the taller of the
        ' two stacks (the source when heights are equal). Which side it goes on depends on which
        ' box index is larger. Smaller y is higher on screen.
        If mintBoxFrom < mintBoxTo Then
            If mintYFrom < mintYTo Then
                sngXLight = CType(sngXTo - mGraphData.mintCardWSum, Single)
                sngYLight = CType(sngYTo - mGraphData.mintCardHSum - mGraphData.mintCardHAdd, Single)
            Else
                sngXLight = CType(sngXFrom + mGraphData.mintCardWSum, Single)
                sngYLight = CType(sngYFrom - mGraphData.mintCardHSum, Single)
            End If
        Else
            If mintYFrom < mintYTo Then
                sngXLight = CType(sngXTo + mGraphData.mintCardWSum, Single)
                sngYLight = CType(sngYTo - mGraphData.mintCardHSum, Single)
            Else
                sngXLight = CType(sngXFrom - mGraphData.mintCardWSum, Single)
                sngYLight = CType(sngYFrom - mGraphData.mintCardHSum, Single)
            End If
        End If

        ' With at least one box in between, the arc must also pass above those stacks, so
        ' candidate third points are tried.
        If Math.Abs(mintBoxFrom - mintBoxTo) > 1 Then
            '
            ' Berechnung des unteren Randes
            '

            ' hier mal die Nummern der "unteren Kartei" ermitteln
            If mintBoxFrom < mintBoxTo Then
                intB4 = mintBoxFrom : intB5 = mintBoxTo
            Else
                intB4 = mintBoxTo : intB5 = mintBoxFrom
            End If

            ' Candidates start at index 1: first the default point, then two per intermediate box,
            ' to the left and right of its stack top. Sixteen intermediate boxes at most give 33
            ' entries, which fits the 35 allocated.
            ReDim sngXMx(34) '(Überschuss geschaffen)
            ReDim sngYMx(34) '(Überschuss geschaffen)
            intB3 = 1 : sngXMx(intB3) = sngXLight : sngYMx(intB3) = sngYLight 'untere Kartei rechts berücksichtigen
            For intB1 = intB4 + 1 To intB5 - 1
                intB3 = intB3 + 1
                sngXMx(intB3) = CType(mGraphData.mintCardPosX(intB1) - mGraphData.mintCardWSum, Single)
                sngYMx(intB3) = CType(mGraphData.mintCardPosY(intB1) - mGraphData.mintCardGapY * intYMx2(intB1) - mGraphData.mintCardHSum - mGraphData.mintCardHAdd, Single)
                intB3 = intB3 + 1
                'bis zur Obergrenze der Kartei
                sngXMx(intB3) = CType(mGraphData.mintCardPosX(intB1) + mGraphData.mintCardWSum, Single)
                sngYMx(intB3) = CType(mGraphData.mintCardPosY(intB1) - mGraphData.mintCardGapY * intYMx2(intB1) - mGraphData.mintCardHSum, Single)
            Next intB1
            'gesamtparabel muss unter jedem Punkt aus SngXMX liegen, SngXMX entspricht dabei immer dem Prozess, für den das errechnen der Gesamtparabel trotzdem durchgeführt werden muss,
            'da es mehrere SngXMX  gab (unterer Kastenrand, welcher Quadratisch verläuft (Mehrere Punkte, da Kastenzahl ja variabel)

            For intB1 = 1 To intB3
                ' Each candidate in turn gets a parabola through start, end and a point one pixel
                ' above it. A candidate is accepted when the curve's y is no greater than every
                ' candidate's y. If none passes, the last candidate stays in sngXLight and
                ' sngYLight.
                sngXLight = sngXMx(intB1)
                sngYLight = sngYMx(intB1) - 1
                ' Fits the parabola through three points. A is the difference of the two chord
                ' slopes over (xFrom − xLight), written as x² quotients; B comes from start and
                ' end, C from start. Example: (0,100), (200,100) and (100,0) give A = 0.01, B =
                ' −2, C = 100, so y(100) = 0.
                msngFacA = ((sngYFrom - sngYTo) / (sngXFrom - sngXTo) - (sngYTo - sngYLight) / (sngXTo - sngXLight)) / ((sngXFrom * sngXFrom - sngXTo * sngXTo) / (sngXFrom - sngXTo) - (sngXTo * sngXTo - sngXLight * sngXLight) / (sngXTo - sngXLight))
                msngFacB = (sngYFrom - sngYTo - msngFacA * (sngXFrom * sngXFrom - sngXTo * sngXTo)) / (sngXFrom - sngXTo)
                msngFacC = sngYFrom - msngFacA * sngXFrom * sngXFrom - msngFacB * sngXFrom

                '
                ' Preparation for optimzation of function
                '
                blnPasst = True
                For intB2 = 1 To intB3
                    sngX = sngXMx(intB2)
                    If msngFacA * sngX * sngX + msngFacB * sngX + msngFacC > sngYMx(intB2) Then
                        blnPasst = False
                        Exit For
                    End If
                Next intB2
                If blnPasst Then Exit For
            Next intB1

        End If
        '
        'Optimization
        '
        msngFacA = ((sngYFrom - sngYTo) / (sngXFrom - sngXTo) - (sngYTo - sngYLight) / (sngXTo - sngXLight)) / ((sngXFrom * sngXFrom - sngXTo * sngXTo) / (sngXFrom - sngXTo) - (sngXTo * sngXTo - sngXLight * sngXLight) / (sngXTo - sngXLight))
        msngFacB = (sngYFrom - sngYTo - msngFacA * (sngXFrom * sngXFrom - sngXTo * sngXTo)) / (sngXFrom - sngXTo)
        msngFacC = sngYFrom - msngFacA * sngXFrom * sngXFrom - msngFacB * sngXFrom

        msngXFrom = sngXFrom             'x-value of flying card at the beginning
        msngXTo = sngXTo               'x-value of flying card at the end

        ' The start position is also the first place DrawState erases.
        mintJumpingCardX_px = CType(sngXFrom, Integer)
        mintJumpingCardY_px = CType(sngYFrom, Integer)
        msngQuot = 0 'nothing has happened at the beginning
        mdtmStart = Now
        If Not clsMonoProblem.CreateGraphicsProblem Then
            mGraphics = mpic.CreateGraphics
        End If

    End Sub

    Friend Sub Dispose()
        '
        'Dispose will only be called once from clsGraphStates.Dispose() which in turn dispose the items
        'The items have therefore no need to set their Dispose() to nothing as nobody will list to notices raised from the items!
        'I consumes only lines of code
        '
        mpic = Nothing
        mGraphState = Nothing
        mGraphData = Nothing
        mGraphStyle = Nothing
        ' The Graphics from CreateGraphics is disposed here; the other objects are only
        ' dereferenced.
        If Not mGraphics Is Nothing Then
            mGraphics.Dispose()
            mGraphics = Nothing
        End If
    End Sub

    Friend ReadOnly Property Done() As Boolean
        Get
            ' True when there is nothing to animate, or once elapsed time times msngQuotFact
            ' reaches msngDuration_s.
            Return mblnDone OrElse msngQuot >= 1
        End Get
    End Property

    Friend Sub DrawState()

        Dim intOldJumpingCardX As Integer
        Dim intOldJumpingCardY As Integer
        Dim intY As Integer
        Dim sng1 As Single
        Dim intX As Integer


        ' The repair pass runs only when drawing directly. In the fallback, only the invalidated
        ' rectangles below are refreshed.
        If Not clsMonoProblem.CreateGraphicsProblem AndAlso Not mGraphics Is Nothing Then

            '
            ' Flug Transfer
            '
            mGraphics.DrawImage(mGraphData.mbmpCardClear, mintJumpingCardX_px, mintJumpingCardY_px)
            ' Handles the card within mintCardWSum of the source box horizontally. If its bottom
            ' reaches past the base top, the base is redrawn (mintColOfBase 0 supply, 1 light on,
            ' 2 learned) with all remaining cards; otherwise only the top remaining card can be
            ' touched.
            If Math.Abs(mintJumpingCardX_px - mGraphData.mintCardPosX(mintBoxFrom)) < mGraphData.mintCardWSum Then
                If mintJumpingCardY_px + mGraphData.mintCardHSum > mGraphData.mintCardPosY(mintBoxFrom) + mGraphData.mintBaseYAdd Then
                    With mGraphData
                        Dim bmpTmp1 As Bitmap
                        Select Case .mintColOfBase(mintBoxFrom)
                            Case 0 : bmpTmp1 = .mbmpBaseSupply
                            Case 1 : bmpTmp1 = .mbmpBaseLightOn
                            Case 2 : bmpTmp1 = .mbmpBaseLearned
                            Case Else : bmpTmp1 = Nothing
                        End Select
                        mGraphics.DrawImage(bmpTmp1, .mintCardPosX(mintBoxFrom) + .mintBaseXAdd, .mintCardPosY(mintBoxFrom) + .mintBaseYAdd)
                        ' The remaining stack leaves out the card in flight, or two cards with
                        ' mblnDoubleCard. For example, 5 cards with a double card redraws cards 1
                        ' to 3.
                        If mintYFrom > IIfInt(mblnDoubleCard, 2, 1) Then
                            For intY = 1 To mintYFrom - IIfInt(mblnDoubleCard, 2, 1)
                                mGraphics.DrawImage(.mbmpCardNormal, .mintCardPosX(mintBoxFrom), .mintCardPosY(mintBoxFrom) - .mintCardGapY * (intY - 1))
                            Next
                        End If
                    End With
                ElseIf mintYFrom > 1 Then
                    If mintJumpingCardY_px + mGraphData.mintCardHSum > mGraphData.mintCardPosY(mintBoxFrom) - mGraphData.mintCardGapY * (mintYFrom - 2) Then
                        mGraphics.DrawImage(mGraphData.mbmpCardNormal, mGraphData.mintCardPosX(mintBoxFrom), mGraphData.mintCardPosY(mintBoxFrom) - mGraphData.mintCardGapY * (mintYFrom - 2))
                    End If
                End If
            End If

            '
            ' Ziel
            '
            If Math.Abs(mintJumpingCardX_px - mGraphData.mintCardPosX(mintBoxTo)) < mGraphData.mintCardWSum Then
                If mintJumpingCardY_px + mGraphData.mintCardHSum > mGraphData.mintCardPosY(mintBoxTo) + mGraphData.mintBaseYAdd Then
                    With mGraphData
                        Dim bmpTmp2 As Bitmap
                        Select Case .mintColOfBase(mintBoxTo)
                            Case 0 : bmpTmp2 = .mbmpBaseSupply
                            Case 1 : bmpTmp2 = .mbmpBaseLightOff
                            Case 2 : bmpTmp2 = .mbmpBaseLearned
                            Case Else : bmpTmp2 = Nothing
                        End Select
                        mGraphics.DrawImage(bmpTmp2, .mintCardPosX(mintBoxTo) + .mintBaseXAdd, .mintCardPosY(mintBoxTo) + .mintBaseYAdd)
                        If mintYTo > 1 Then
                            For intY = 1 To mintYTo - 1
                                mGraphics.DrawImage(.mbmpCardNormal, .mintCardPosX(mintBoxTo), .mintCardPosY(mintBoxTo) - .mintCardGapY * (intY - 1))
                            Next
                        End If
                    End With
                ElseIf mintYTo > 1 Then
                    If mintJumpingCardY_px + mGraphData.mintCardHSum > mGraphData.mintCardPosY(mintBoxTo) - mGraphData.mintCardGapY * (mintYTo - 2) Then
                        mGraphics.DrawImage(mGraphData.mbmpCardNormal, mGraphData.mintCardPosX(mintBoxTo), mGraphData.mintCardPosY(mintBoxTo) - mGraphData.mintCardGapY * (mintYTo - 2))
                    End If
                End If
            End If
            '
            ' Anzahl der Vokabeln
            '
            If mintJumpingCardY_px < mGraphData.msngPicYMin Then
                'Auch wenn das Fenster sehr klein ist, würde das von Innen nicht benötigt
                If mGraphData.mblnShowVocMarkCount Then
                    UnexpectedCase("")
                End If

                With clsGraphState.mTextRenderer
                    .Font = mGraphStyle.mfntVocCount
                    Dim intBD1 As Integer
                    Dim strCount As String

                    ' Uses step −1 when flying toward a lower box index, so the range from source
                    ' to target is never empty.
                    For intBD1 = mintBoxFrom To mintBoxTo Step IIfInt(mintBoxTo < mintBoxFrom, -1, 1)
                        If Math.Abs(mintJumpingCardX_px - mGraphData.mintCardPosX(intBD1)) < mGraphData.mintCardWSum Then
                            ' Empty boxes, or hidden numbers, get no text.
                            If mGraphState.mintVocCount(intBD1) <= 0 Or Not mblnShowNums Then Continue For
                            strCount = CultStr(mGraphState.mintVocCount(intBD1))
                            intX = CType(mGraphData.mintCardPosX(intBD1) + (mGraphData.mintCardW - .Width(strCount)) / 2, Integer)
                            intY = mGraphData.mintTextVocCountY
                            .DrawText(mGraphics, strCount, intX, intY, mGraphStyle.ColTextVocCount)
                        End If
                    Next intBD1
                End With
            End If

        End If

        ' Keeps the old position for the invalidate fallback, which needs both rectangles.
        intOldJumpingCardX = mintJumpingCardX_px
        intOldJumpingCardY = mintJumpingCardY_px

        'newtime
        msngQuot = CType(Now.Subtract(mdtmStart).TotalSeconds / msngDuration_s * msngQuotFact, Single)
        msngQuot = MinMaxSng(msngQuot, 0, 1)
        ' x moves linearly with time, and y is the parabola at that x, so the card follows the
        ' arc.
        sng1 = msngXFrom + (msngXTo - msngXFrom) * msngQuot
        mintJumpingCardY_px = CType(msngFacA * sng1 * sng1 + msngFacB * sng1 + msngFacC, Integer)
        mintJumpingCardX_px = CType(sng1, Integer)

        ' Without a Graphics, the old and new card rectangles are invalidated and Refresh repaints
        ' them at once.
        If clsMonoProblem.CreateGraphicsProblem OrElse mGraphics Is Nothing Then
            mpic.Invalidate(New Rectangle(intOldJumpingCardX, intOldJumpingCardY, mGraphData.mbmpCardNormal.Width, mGraphData.mbmpCardNormal.Height))
            mpic.Invalidate(New Rectangle(mintJumpingCardX_px, mintJumpingCardY_px, mGraphData.mbmpCardNormal.Width, mGraphData.mbmpCardNormal.Height))
            mpic.Refresh()
        Else
            mGraphics.DrawImage(mGraphData.mbmpCardNormal, mintJumpingCardX_px, mintJumpingCardY_px)
        End If

    End Sub
End Class
