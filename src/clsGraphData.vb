''' <summary>
''' Computes the pixel layout of a row of card stacks for one picture size and box count, and
''' pre-renders the slanted base and card bitmaps drawn onto it. The constructor only sizes the
''' per-column arrays and records a background color, so every other field keeps its default until
''' Calc runs; Calc must run again whenever size, box count, style or background change. Calc takes
''' proportions, fonts and colors from a clsGraphStyle. It first stacks the text rows and the
''' picture band, then derives one width unit from which all base and card sizes, offsets and column
''' positions follow. Finally it paints four base bitmaps and three card bitmaps pixel by pixel
''' through clsBitmap.
''' </summary>
Friend Class clsGraphData

#Region " - Instance Variables (Data) "

    ''' <summary>
    ''' Number of boxes between the first and last column; Calc fills the position arrays for
    ''' indices 0 to this value plus 1.
    ''' </summary>
    Friend mintNBox As Integer
    Friend mblnShowVocMarkCount As Boolean
    Friend mblnShowDelay As Boolean

    Friend mintClientRectWidth_px As Integer
    Friend mintClientRectHeight_px As Integer

    ''' <summary>
    ''' Horizontal drawing range, 3 px inside each edge of the client width.
    ''' </summary>
    Friend msngPicXMin As Single
    Friend msngPicXMax As Single

    ''' <summary>
    ''' Vertical band for the card stacks: the min sits 2 px under the count text, the max 2 px
    ''' above the lowest text row below it.
    ''' </summary>
    Friend msngPicYMin As Single
    Friend msngPicYMax As Single

    ''' <summary>
    ''' Top y of each text row in pixels; without a delay row mintTextDelayY equals the picture
    ''' height, so the rows above it measure from the bottom edge.
    ''' </summary>
    Friend mintTextVocMarkCountY As Integer
    Friend mintTextVocCountY As Integer
    Friend mintTextBoxNumY As Integer
    Friend mintTextDelayY As Integer

    ''' <summary>
    ''' Base geometry: W and H are the front face, WAdd and HAdd the depth receding up and to the
    ''' left, the Sum fields the full extent, GapX the column pitch, and XAdd and YAdd the offset
    ''' from a base to its card slot.
    ''' </summary>
    Friend mintBaseW As Integer
    Friend mintBaseH As Integer
    Friend mintBaseWAdd As Integer
    Friend mintBaseHAdd As Integer
    Friend mintBaseWSum As Integer
    Friend mintBaseHSum As Integer
    Friend mintBaseGapX As Integer
    Friend mintBaseXAdd As Integer
    Friend mintBaseYAdd As Integer

    Friend mintCardPosX() As Integer ' left-top, outer border: including shade
    Friend mintCardPosY() As Integer ' left-top, outer border: including shade

    ''' <summary>
    ''' Card geometry mirrors the base fields with the width unit scaled by msngBaseCardFac;
    ''' mintCardGapY is the vertical pitch of stacked cards and mintCardnMax how many fit in the
    ''' band.
    ''' </summary>
    Friend mintCardW As Integer
    Friend mintCardH As Integer
    Friend mintCardWAdd As Integer
    Friend mintCardHAdd As Integer
    Friend mintCardWSum As Integer
    Friend mintCardHSum As Integer
    Friend mintCardGapY As Integer
    Friend mintCardnMax As Integer

    ''' <summary>
    ''' LightOn gets ColBaseLight on its front face; LightOff and the other two get the front color
    ''' of their position.
    ''' </summary>
    Friend mbmpBaseSupply As Bitmap
    Friend mbmpBaseLearned As Bitmap
    Friend mbmpBaseLightOn As Bitmap
    Friend mbmpBaseLightOff As Bitmap

    Friend mbmpCardNormal As Bitmap
    Friend mbmpCardMark As Bitmap
    ''' <summary>
    ''' Same silhouette as the other cards, but every face is painted in mcolBackColor.
    ''' </summary>
    Friend mbmpCardClear As Bitmap

    Friend mcolBackColor As Color

    ''' <summary>
    ''' Per column, the menuCardPos ordinal used for that base: 0 for column 0, 1 for each box, 2
    ''' for the last column.
    ''' </summary>
    Friend mintColOfBase() As Integer

#End Region

#Region " - Functions "

    Friend Sub New(ByVal vcolBackColor As Color)
        MyBase.New()
        Me.mcolBackColor = vcolBackColor
        ' Calc writes index vintNBox + 1 into these arrays, so it stays within bounds only while
        ' vintNBox is at most 16.
        ReDim mintCardPosX(17)
        ReDim mintCardPosY(17)
        ReDim mintColOfBase(17)
    End Sub

    Friend Sub Calc(ByVal vGraphStyle As clsGraphStyle, ByVal vintNBox As Integer, ByVal vblnShowVocMarkCount As Boolean, ByVal vblnShowDelay As Boolean, ByVal vintPicWidth_Px As Integer, ByVal vintPicHeight_Px As Integer, ByVal vcolBackColor As Color,  _
Optional ByVal vintBoxCountForFullWidth As Integer = 3)

        mintNBox = vintNBox
        mblnShowVocMarkCount = vblnShowVocMarkCount
        mblnShowDelay = vblnShowDelay And gShow.GraphState_Delay
        mcolBackColor = vcolBackColor

        mintClientRectWidth_px = vintPicWidth_Px
        mintClientRectHeight_px = vintPicHeight_Px

        msngPicXMin = 3
        msngPicXMax = vintPicWidth_Px - 3

        ' Text rows stack from y = 1 downward, each one font height plus 1 px below the previous;
        ' two 14 px fonts put the mark count at 1, the count at 16 and msngPicYMin at 32.
        If vblnShowVocMarkCount Then
            mintTextVocMarkCountY = 1
            mintTextVocCountY = mintTextVocMarkCountY + vGraphStyle.mfntVocMarkCount.Height + 1
        Else
            mintTextVocCountY = 1
        End If
        msngPicYMin = mintTextVocCountY + vGraphStyle.mfntVocCount.Height + 2

        If mblnShowDelay Then
            mintTextDelayY = vintPicHeight_Px - 1 - vGraphStyle.mfntDelay.Height
        Else
            mintTextDelayY = vintPicHeight_Px
        End If

        Dim sngTmp As Single

        ' One width unit: the usable width divided by the span of all columns in units, that is
        ' (boxes + 1) pitches plus one base plus its depth. With 294 px, 5 boxes and factors 1.4
        ' and 0.3 this is 294 / (6 * 1.4 + 1 + 0.3) ≈ 30.3. Smaller counts use
        ' vintBoxCountForFullWidth instead, so a few boxes do not grow wider.
        sngTmp = (msngPicXMax - msngPicXMin) / ((MaxInt(vintNBox, vintBoxCountForFullWidth) + 1) * vGraphStyle.msngBaseGapFac + 1 + vGraphStyle.msngPropFacX)

        ' With numbers on the base, the base front goes through MaxInt with the box-number font
        ' height plus 2, and the number is centered in the BaseH rows ending at msngPicYMax.
        If vGraphStyle.mblnPaintBoxNumOnBase Then
            msngPicYMax = mintTextDelayY - 2
            mintBaseH = MaxInt(sngTmp * vGraphStyle.msngBaseThickFac, vGraphStyle.mfntBoxNum.Height + 2)
            mintTextBoxNumY = CInt(msngPicYMax) - (mintBaseH + vGraphStyle.mfntBoxNum.Height) \ 2
        Else
            mintTextBoxNumY = mintTextDelayY - 1 - vGraphStyle.mfntBoxNum.Height
            msngPicYMax = mintTextBoxNumY - 2
            mintBaseH = sngTmp * vGraphStyle.msngBaseThickFac
        End If

        ' Int truncates, while the Single-to-Integer assignments below round to nearest with ties
        ' to even; sngTmp ≈ 30.3 gives BaseW 30, BaseWAdd 9, BaseHAdd 15 and BaseGapX 42.
        mintBaseW = Int(sngTmp)

        mintBaseWAdd = sngTmp * vGraphStyle.msngPropFacX
        mintBaseHAdd = sngTmp * vGraphStyle.msngPropFacY
        mintBaseWSum = mintBaseW + mintBaseWAdd
        mintBaseHSum = mintBaseH + mintBaseHAdd
        mintBaseGapX = sngTmp * vGraphStyle.msngBaseGapFac

        Dim sngCardTmp As Single = sngTmp * vGraphStyle.msngBaseCardFac
        mintCardW = Int(sngCardTmp)
        ' MaxInt gives card thickness a floor of 1 and the pitch a floor of mintCardH + 1, which
        ' decides the result when the style's card factors are 0.
        mintCardH = MaxInt(sngCardTmp * vGraphStyle.msngCardThickFac, 1)
        mintCardWAdd = sngCardTmp * vGraphStyle.msngPropFacX
        mintCardHAdd = sngCardTmp * vGraphStyle.msngPropFacY
        mintCardWSum = mintCardW + mintCardWAdd
        mintCardHSum = mintCardH + mintCardHAdd
        mintCardGapY = MaxInt(sngCardTmp * vGraphStyle.msngCardThickFac * vGraphStyle.msngCardGapFac, mintCardH + 1)

        ' These place a card stack on its base: XAdd takes half the width difference between base
        ' and card negatively, plus the vertical offset converted by the slant ratio PropFacX /
        ' PropFacY. With BaseWAdd 9, BaseHAdd 15, CardH 1 and sngTmp 30.3, YAdd = -6 \ 2 + 1 = -2
        ' and XAdd ≈ -3.79 - 1.8, rounded to -6.
        mintBaseYAdd = (mintBaseWAdd - mintBaseHAdd) \ 2 + mintCardH
        mintBaseXAdd = -sngTmp * (1 - vGraphStyle.msngBaseCardFac) / 2 + (mintBaseYAdd - mintCardH) * vGraphStyle.msngPropFacX / vGraphStyle.msngPropFacY

        ' Column 0 is worked back from the picture limits: the base front height, its depth and
        ' mintBaseYAdd are taken off msngPicYMax.
        mintCardPosX(0) = msngPicXMin - mintBaseXAdd
        mintCardPosY(0) = msngPicYMax - mintBaseH - mintBaseHAdd - mintBaseYAdd

        Dim i As Integer

        ' Each further column sits one pitch right of column 0 on the same row.
        For i = 1 To vintNBox + 1
            mintCardPosX(i) = mintCardPosX(0) + i * mintBaseGapX
            mintCardPosY(i) = mintCardPosY(0)
        Next

        ' Stack capacity is the distance from the bottom slot up to msngPicYMin in card pitches,
        ' rounded, plus the bottom card; 100 px at a pitch of 2 gives 51.
        mintCardnMax = CInt((mintCardPosY(0) - msngPicYMin) / mintCardGapY) + 1

        mintColOfBase(0) = 0
        For i = 1 To vintNBox
            mintColOfBase(i) = 1
        Next
        mintColOfBase(vintNBox + 1) = 2

        Dim bln As Boolean
        Dim blnLight As Boolean
        Dim enumCardPos As clsGraphStyle.menuCardPos
        Dim i1 As Integer
        Dim j As Integer
        Dim j1 As Integer
        Dim k As Integer
        Dim k1 As Integer
        Dim colBase As Color
        Dim clsBase As clsBitmap
        Dim clsCard As clsBitmap
        Dim clsCardMark As clsBitmap
        Dim clsCardClear As clsBitmap
        Dim i2 As Short

        ' Pass 0 builds Supply, pass 1 Learned, passes 2 and 3 Boxes, with pass 3 the lit one; bln
        ' is true on every pass, so each base gets top and side faces.
        For i2 = 0 To 3
            bln = i2 <= 3
            If i2 = 3 Or i2 = 5 Then blnLight = True Else blnLight = False

            Select Case i2
                Case 0 : enumCardPos = clsGraphStyle.menuCardPos.Supply
                Case 1 : enumCardPos = clsGraphStyle.menuCardPos.Learned
                Case Else : enumCardPos = clsGraphStyle.menuCardPos.Boxes
            End Select

            ' One pixel larger than the Sum extents, because the front face runs from column
            ' mintBaseWAdd through mintBaseWSum inclusive.
            clsBase = New clsBitmap(mintBaseWSum + 1, mintBaseHSum + 1, clsBitmap.mcolDEFAULT_TRANSPARENT, True)

            If bln Then

                i1 = 0
                Dim sngTmp3 As Single
                ' Row j of the top face starts at Int(j * slope + 0.5) + 1, so the first row
                ' starts at x = 1 and the last at mintBaseWAdd; WAdd 9 and HAdd 15 give slope 8/14
                ' and row 14 starts at 9.
                sngTmp3 = CSng(mintBaseWAdd - 1) / CSng(mintBaseHAdd - 1)

                For j = 0 To mintBaseHAdd - 1
                    j1 = Int(j * sngTmp3 + 0.5) + 1
                    colBase = vGraphStyle.ColBaseTop(enumCardPos)
                    For k = j1 To j1 + mintBaseW - 1
                        clsBase.SetPixel(k, j, colBase)
                    Next
                    colBase = vGraphStyle.ColBaseSide(enumCardPos)
                    ' i1 is not reset per row: after this loop it equals j1, so each row fills
                    ' only the side columns newly uncovered by its shift, each column BaseH +
                    ' mintBaseSideLarger rows tall from that row down.
                    For i1 = i1 To j1 - 1
                        For k1 = j To j + mintBaseH - 1 + vGraphStyle.mintBaseSideLarger
                            clsBase.SetPixel(i1, k1, colBase)
                        Next
                    Next
                Next

            End If

            colBase = IIfCol(blnLight, vGraphStyle.ColBaseLight, vGraphStyle.ColBaseFront(enumCardPos))
            ' Front face: BaseH rows directly under the top face, from column mintBaseWAdd to
            ' mintBaseWSum.
            For j = 0 To mintBaseH - 1
                For i1 = mintBaseWAdd To mintBaseWSum
                    clsBase.SetPixel(i1, mintBaseHAdd + j, colBase)
                Next
            Next

            Select Case i2
                Case 0 : mbmpBaseSupply = clsBase.ToBitmap
                Case 1 : mbmpBaseLearned = clsBase.ToBitmap
                Case 2 : mbmpBaseLightOff = clsBase.ToBitmap
                Case 3 : mbmpBaseLightOn = clsBase.ToBitmap
            End Select

        Next

        ' The three cards share one geometry and are painted together with the same steps as the
        ' bases.
        clsCard = New clsBitmap(mintCardWSum + 1, mintCardHSum + 1, clsBitmap.mcolDEFAULT_TRANSPARENT, True)
        clsCardMark = New clsBitmap(mintCardWSum + 1, mintCardHSum + 1, clsBitmap.mcolDEFAULT_TRANSPARENT, True)
        clsCardClear = New clsBitmap(mintCardWSum + 1, mintCardHSum + 1, clsBitmap.mcolDEFAULT_TRANSPARENT, True)

        ' The front-face loop left i1 at mintBaseWSum + 1; the side fill below needs it to start
        ' at 0.
        i1 = 0
        Dim sngTmp2 As Single
        Dim colCardMark, colCardNormal As Color
        sngTmp2 = CSng(mintCardWAdd - 1) / CSng(mintCardHAdd - 1)
        For j = 0 To mintCardHAdd - 1
            j1 = Int(j * sngTmp2 + 0.5) + 1
            colCardNormal = vGraphStyle.ColCardNormalTop
            colCardMark = vGraphStyle.ColCardMarkTop
            For k = j1 To j1 + mintCardW - 1
                clsCard.SetPixel(k, j, colCardNormal)
                clsCardMark.SetPixel(k, j, colCardMark)
                clsCardClear.SetPixel(k, j, mcolBackColor)
            Next
            colCardNormal = vGraphStyle.ColCardNormalSide
            colCardMark = vGraphStyle.ColCardMarkSide
            For i1 = i1 To j1 - 1
                For k1 = j To j + mintCardH - 1 + vGraphStyle.mintCardSideLarger
                    clsCard.SetPixel(i1, k1, colCardNormal)
                    clsCardMark.SetPixel(i1, k1, colCardMark)
                    clsCardClear.SetPixel(i1, k1, mcolBackColor)
                Next
            Next
        Next

        colCardNormal = vGraphStyle.ColCardNormalFront
        colCardMark = vGraphStyle.ColCardMarkFront
        For j = 0 To mintCardH - 1
            For i1 = mintCardWAdd To mintCardWSum
                clsCard.SetPixel(i1, mintCardHAdd + j, colCardNormal)
                clsCardMark.SetPixel(i1, mintCardHAdd + j, colCardMark)
                clsCardClear.SetPixel(i1, mintCardHAdd + j, mcolBackColor)
            Next
        Next

        mbmpCardNormal = clsCard.ToBitmap
        mbmpCardMark = clsCardMark.ToBitmap
        mbmpCardClear = clsCardClear.ToBitmap

    End Sub

#End Region

End Class
