''' <summary>
''' Builds and holds the ranked sets of axis scales for a diagram. clsDiaSkals fills one array of
''' horizontal scales, chosen by diagram type, and one fixed array of 33 vertical scales. clsDiaSkal
''' stores one scale's value range, its tick spacings and its pixel measures. Each scale starts with
''' only its range and spacings. GetSize derives its pixel width or height from the picture box,
''' CalcUnitsPerPix turns that into units per pixel, and PixOfValue uses the result to map a value
''' to a pixel offset.
''' </summary>
Friend Class clsDiaSkals

    ''' <summary>
    ''' Kept so GetSize can pass it on, because GetWidth picks its width and blur factors from it.
    ''' </summary>
    Private meintDiaType As clsDia.menuType
    Friend mDiaX() As clsDiaSkal
    ''' <summary>
    ''' Highest index of mDiaX, not its length: ReDim allocates the array up to this bound, so there
    ''' are mintNDiaX + 1 slots.
    ''' </summary>
    Friend mintNDiaX As Int32
    Friend mDiaY() As clsDiaSkal
    Friend mintNDiaY As Int32

    ''' <summary>
    ''' Private, so a scale set can only be made for a given diagram type.
    ''' </summary>
    Private Sub New()

    End Sub
    Friend Sub New(ByVal veintDiaType As clsDia.menuType)

        meintDiaType = veintDiaType

        ' Any type other than these three leaves mDiaX as Nothing and mintNDiaX at 0.
        Select Case veintDiaType

            ' Ranges start at -0.5 so that each whole value sits in the middle of a one-unit slot.
            ' For example, -0.5 to 2.5 shows the values 0, 1 and 2 with half a unit spare on each
            ' side, and later entries widen the range and the spacings.
            Case clsDia.menuType.Mis

                mintNDiaX = 10

                ReDim mDiaX(mintNDiaX)
                mDiaX(0) = New clsDiaSkal
                mDiaX(1) = New clsDiaSkal(
                    -0.5, 2.5, -10, 10, _
                    1, 1)
                mDiaX(2) = New clsDiaSkal(
                    -0.5, 4.5, -7, 7, _
                    1, 1)
                mDiaX(3) = New clsDiaSkal(
                    -0.5, 7.5, -4, 4, _
                    1, 5)
                mDiaX(4) = New clsDiaSkal(
                    -0.5, 11.5, -3, 3, _
                    1, 5)
                mDiaX(5) = New clsDiaSkal(
                    -0.5, 23.5, -1, 1, _
                    1, 5)
                mDiaX(6) = New clsDiaSkal(
                    -0.5, 47.5, -1, 1, _
                    2, 10)
                mDiaX(7) = New clsDiaSkal(
                    -0.5, 95.5, -1, 1, _
                    5, 20)
                mDiaX(8) = New clsDiaSkal(
                    -0.5, 191.5, -1, 1, _
                    10, 50)
                mDiaX(9) = New clsDiaSkal(
                    -0.5, 383.5, -1, 1, _
                    20, 100)
                mDiaX(10) = New clsDiaSkal(
                    -0.5, 999.5, -1, 1, _
                    50, 200)

            ' Same half-step layout with a step of 100: -50 to 250 covers 0, 100 and 200. The blur
            ' counts stay at -4 and 4 in every entry.
            Case clsDia.menuType.Time

                mintNDiaX = 10

                ReDim mDiaX(mintNDiaX)
                mDiaX(0) = New clsDiaSkal
                mDiaX(1) = New clsDiaSkal(
                    -50, 250, -4, 4,
                    100, 100)
                mDiaX(2) = New clsDiaSkal(
                    -50, 450, -4, 4,
                    100, 100)
                mDiaX(3) = New clsDiaSkal(
                    -50, 750, -4, 4,
                    100, 500)
                mDiaX(4) = New clsDiaSkal(
                    -50, 1150, -4, 4,
                    100, 500)
                mDiaX(5) = New clsDiaSkal(
                    -50, 2350, -4, 4,
                    100, 500)
                mDiaX(6) = New clsDiaSkal(
                    -50, 4750, -4, 4,
                    200, 1000)
                mDiaX(7) = New clsDiaSkal(
                    -50, 9550, -4, 4,
                    500, 2000)
                mDiaX(8) = New clsDiaSkal(
                    -50, 19150, -4, 4,
                    1000, 5000)
                mDiaX(9) = New clsDiaSkal(
                    -50, 38350, -4, 4,
                    2000, 10000)
                mDiaX(10) = New clsDiaSkal(
                    -50, 99950, -4, 4,
                    5000, 20000)

            ' Only this type uses the eight-argument constructor, which also sets the first scale
            ' value and the first position alongside their spacings.
            Case clsDia.menuType.User

                mintNDiaX = 5

                ReDim mDiaX(mintNDiaX)
                mDiaX(0) = New clsDiaSkal
                mDiaX(1) = New clsDiaSkal(
                    -0.5, 7.5, -50, 50, _
                    0, 1, _
                    0, 7)
                mDiaX(2) = New clsDiaSkal(
                    -3.5, 28.5, -10, 10, _
                    -3, 1, _
                    0, 7)
                mDiaX(3) = New clsDiaSkal(
                    -10.5, 84.5, -2, 2, _
                    -7, 7, _
                    0, 28)
                mDiaX(4) = New clsDiaSkal(
                    -0.5, 392.5, -1, 1, _
                    0, 7, _
                    0, 56)
                mDiaX(5) = New clsDiaSkal(
                    -0.5, 1124.5, -1, 1, _
                    0, 30, _
                    0, 180)

        End Select

        ' The vertical scales are the same for every diagram type. All start at 0, and their
        ' maxima rise from 5 to 10,000,000,000, in 1, 2.5, 5 steps from 10,000 on; values beyond
        ' the Int32 range are held as Single.
        mintNDiaY = 32

        ReDim mDiaY(mintNDiaY)
        mDiaY(0) = New clsDiaSkal
        mDiaY(1) = New clsDiaSkal(
            5, 1, 1)
        mDiaY(2) = New clsDiaSkal(
            8, 1, 5)
        mDiaY(3) = New clsDiaSkal(
            16, 1, 5)
        mDiaY(4) = New clsDiaSkal(
            32, 1, 10)
        mDiaY(5) = New clsDiaSkal(
            48, 5, 20)
        mDiaY(6) = New clsDiaSkal(
            80, 5, 20)
        mDiaY(7) = New clsDiaSkal(
            120, 5, 25)
        mDiaY(8) = New clsDiaSkal(
            160, 10, 50)
        mDiaY(9) = New clsDiaSkal(
            320, 25, 100)
        mDiaY(10) = New clsDiaSkal(
            640, 50, 200)
        mDiaY(11) = New clsDiaSkal(
            1280, 100, 500)
        mDiaY(12) = New clsDiaSkal(
            2560, 250, 1000)
        mDiaY(13) = New clsDiaSkal(
            5000, 500, 2000)
        mDiaY(14) = New clsDiaSkal(
            10000, 1000, 5000)
        mDiaY(15) = New clsDiaSkal(
            25000, 2500, 10000)
        mDiaY(16) = New clsDiaSkal(
            50000, 5000, 20000)
        mDiaY(17) = New clsDiaSkal(
            100000, 10000, 50000)
        mDiaY(18) = New clsDiaSkal(
            250000, 25000, 100000)
        mDiaY(19) = New clsDiaSkal(
            500000, 50000, 200000)
        mDiaY(20) = New clsDiaSkal(
            1000000, 100000, 500000)
        mDiaY(21) = New clsDiaSkal(
            2500000, 250000, 1000000)
        mDiaY(22) = New clsDiaSkal(
            5000000, 500000, 2000000)
        mDiaY(23) = New clsDiaSkal(
            10000000, 1000000, 5000000)
        mDiaY(24) = New clsDiaSkal(
            25000000, 2500000, 10000000)
        mDiaY(25) = New clsDiaSkal(
            50000000, 5000000, 20000000)
        mDiaY(26) = New clsDiaSkal(
            100000000, 10000000, 50000000)
        mDiaY(27) = New clsDiaSkal(
            250000000, 25000000, 100000000)
        mDiaY(28) = New clsDiaSkal(
            500000000, 50000000, 200000000)
        mDiaY(29) = New clsDiaSkal(
            1000000000, 100000000, 500000000)
        mDiaY(30) = New clsDiaSkal(
            2500000000, 250000000, 1000000000)
        mDiaY(31) = New clsDiaSkal(
            5000000000, 500000000, 2000000000)
        mDiaY(32) = New clsDiaSkal(
            10000000000, 1000000000, 5000000000)

    End Sub
    ''' <summary>
    ''' Resets the pixel-derived fields of every scale, slot 0 included; the ranges and spacings set
    ''' by the constructor stay.
    ''' </summary>
    Friend Sub ClearTempValues()

        Dim vX As Int32
        Dim vY As Int32

        For vX = 0 To mintNDiaX
            mDiaX(vX).ClearTempValues()
        Next vX
        For vY = 0 To mintNDiaY
            mDiaY(vY).ClearTempValues()
        Next vY

    End Sub
    ''' <summary>
    ''' Loops start at 1, so slot 0 keeps a zero width. CalcUnitsPerPix is not called here, so each
    ''' scale still needs it before PixOfValue.
    ''' </summary>
    Friend Sub GetSize(ByVal pic As System.Windows.Forms.PictureBox)

        Dim vX As Int32
        Dim vY As Int32

        For vX = 1 To mintNDiaX
            mDiaX(vX).GetWidth(meintDiaType, pic.ClientRectangle.Width)
        Next vX
        For vY = 1 To mintNDiaY
            mDiaY(vY).GetHeight(meintDiaType, pic.ClientRectangle.Height)
        Next vY

    End Sub

End Class

''' <summary>
''' One axis scale, used for both horizontal and vertical axes. The constructor values stay fixed,
''' while the pixel fields are filled by GetWidth or GetHeight and cleared by ClearTempValues.
''' </summary>
Friend Class clsDiaSkal

    ' Works for DiagramX(s) and Y(s)

    Friend msngMin As Single
    Friend msngMax As Single
    ''' <summary>
    ''' Counts of blur steps, each step being a per-type fraction of the pixel width; GetWidth turns
    ''' them into pixels. The presets give the right count as a negative number.
    ''' </summary>
    Friend mshoBlurRight As Short
    Friend mshoBlurLeft As Short
    ' value (date, number) on an left Position:
    Friend msngSkal1 As Single  ' Datum
    ' value difference between each Skal
    Friend msngSkalDif As Single 'Diff in Days or in Units
    ' Skal position left:
    Friend msngNum1 As Single ' Datum
    ' Position difference between each Skal:
    Friend msngNumDif As Single

    ''' <summary>
    ''' Set to 0 by ClearTempValues and carried over by CopyFrom.
    ''' </summary>
    Friend mintOverflow As Int32

    ' Width in Pix
    Friend mintWidth_Px As Int32
    Friend mintBlurRight_Px As Int32
    Friend mintBlurLeft_Px As Int32

    ' gets value using CalcUnitsPerPix
    Friend msngUnitsPerPix As Single

    ''' <summary>
    ''' Leaves every field at zero; used for slot 0 of each array.
    ''' </summary>
    Friend Sub New()

    End Sub
    Friend Sub New(ByVal vsngMin As Single, ByVal vsngMax As Single, _
            ByVal vshoBlurRight As Short, ByVal vshoBlurLeft As Short, _
            ByVal vsngSkal1 As Single, ByVal vsngSkalDif As Single, _
            ByVal vsngNum1 As Single, ByVal vsngNumDif As Single)

        msngMin = vsngMin
        msngMax = vsngMax
        mshoBlurRight = vshoBlurRight
        mshoBlurLeft = vshoBlurLeft
        msngSkal1 = vsngSkal1
        msngSkalDif = vsngSkalDif
        msngNum1 = vsngNum1
        msngNumDif = vsngNumDif

    End Sub
    ''' <summary>
    ''' Skal1 and Num1 are fixed at 0.
    ''' </summary>
    Friend Sub New(ByVal vsngMin As Single, ByVal vsngMax As Single, _
            ByVal vshoBlurRight As Short, ByVal vshoBlurLeft As Short, _
            ByVal vsngSkalDif As Single, ByVal vsngNumDif As Single)

        msngMin = vsngMin
        msngMax = vsngMax
        mshoBlurRight = vshoBlurRight
        mshoBlurLeft = vshoBlurLeft
        msngSkal1 = 0
        msngSkalDif = vsngSkalDif
        msngNum1 = 0
        msngNumDif = vsngNumDif

    End Sub
    ''' <summary>
    ''' Used for vertical scales: the range runs from 0 to vsngMax, with no blur.
    ''' </summary>
    Friend Sub New(ByVal vsngMax As Single, ByVal vsngSkalDif As Single, _
            ByVal vsngNumDif As Single)

        msngMin = 0
        msngMax = vsngMax
        mshoBlurRight = 0
        mshoBlurLeft = 0
        msngSkal1 = 0
        msngSkalDif = vsngSkalDif
        msngNum1 = 0
        msngNumDif = vsngNumDif

    End Sub
    ''' <summary>
    ''' Copies the settings and pixel fields, then recomputes msngUnitsPerPix from the copied range
    ''' and width, replacing the copied value. A source whose width is still 0 raises the
    ''' unexpected-case report and gives 0.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsDiaSkal)

        msngMin = vSource.msngMin
        msngMax = vSource.msngMax
        mshoBlurRight = vSource.mshoBlurRight
        mshoBlurLeft = vSource.mshoBlurLeft
        msngSkal1 = vSource.msngSkal1
        msngSkalDif = vSource.msngSkalDif
        msngNum1 = vSource.msngNum1
        msngNumDif = vSource.msngNumDif

        mintOverflow = vSource.mintOverflow
        mintWidth_Px = vSource.mintWidth_Px
        mintBlurRight_Px = vSource.mintBlurRight_Px
        mintBlurLeft_Px = vSource.mintBlurLeft_Px

        msngUnitsPerPix = vSource.msngUnitsPerPix
        CalcUnitsPerPix()

    End Sub
    Friend Sub ClearTempValues()

        mintOverflow = 0
        mintWidth_Px = 0
        mintBlurRight_Px = 0
        mintBlurLeft_Px = 0

        msngUnitsPerPix = 0

    End Sub
    ''' <summary>
    ''' Example for a non-User diagram in a picture 1000 px wide: the width is 0.85 × 1000 = 850 px
    ''' and one blur step is 0.01 × 850 = 8.5 px, so blur counts of -10 and 10 give -85 and 85 px.
    ''' Results are rounded when assigned to Int32.
    ''' </summary>
    Friend Sub GetWidth(ByVal veintDiaType As clsDia.menuType, _
            ByVal vintPicClientWidth As Int32)

        Dim vsngWidthFactor As Single
        Dim vsngBlurrFactor As Single


        Select Case veintDiaType
            Case clsDia.menuType.User
                vsngWidthFactor = 0.83
                vsngBlurrFactor = 0.001
            Case Else
                vsngWidthFactor = 0.85
                vsngBlurrFactor = 0.01
        End Select
        mintWidth_Px = vsngWidthFactor * vintPicClientWidth

        mintBlurRight_Px = ((vsngBlurrFactor * mintWidth_Px) * mshoBlurRight)
        mintBlurLeft_Px = ((vsngBlurrFactor * mintWidth_Px) * mshoBlurLeft)

    End Sub
    ''' <summary>
    ''' For vertical scales the height is stored in mintWidth_Px, which CalcUnitsPerPix, ContainsPix
    ''' and PixOfValue then read; a picture 500 px high gives 400.
    ''' </summary>
    Friend Sub GetHeight(ByVal veintDiaType As clsDia.menuType, _
            ByVal vintPicClientHeight As Int32)

        mintWidth_Px = 0.8 * vintPicClientHeight

    End Sub
    ''' <summary>
    ''' Example: a vertical scale from 0 to 32 over 400 px gives 0.08 units per pixel. A zero width
    ''' is reported and leaves 0 instead of dividing.
    ''' </summary>
    Friend Sub CalcUnitsPerPix()

        If mintWidth_Px = 0 Then
            UnexpectedCase("")
            msngUnitsPerPix = 0
        Else
            msngUnitsPerPix = (msngMax - msngMin) / mintWidth_Px
        End If

    End Sub
    ''' <summary>
    ''' Works in value units, not pixels: the date's day offset from the current date is added to
    ''' the whole part of msngMax. The current date therefore lands on Int(msngMax), for example 2
    ''' for a maximum of 2.5, and the day before lands on 1.
    ''' </summary>
    Friend Function XDayOfDate( _
            ByVal vintDate As Int32, ByVal vintNowDate As Int32) As Int32

        ' Nachher Absolut OnScreenPosition
        Return CInt(Int(msngMax)) + (vintDate - vintNowDate)

    End Function
    ''' <summary>
    ''' Both bounds are inclusive.
    ''' </summary>
    Friend Function ContainsValue(ByVal vintValue As Int32) As Boolean

        Return vintValue >= msngMin And vintValue <= msngMax

    End Function
    ''' <summary>
    ''' Inclusive from 0 to the stored pixel width or height.
    ''' </summary>
    Friend Function ContainsPix(ByVal vintPix As Int32) As Boolean

        Return vintPix >= 0 And vintPix <= mintWidth_Px

    End Function
    ''' <summary>
    ''' Returns the offset in pixels from the scale's minimum, rounded to the nearest whole number
    ''' with halves going to even. With 0.08 units per pixel from the CalcUnitsPerPix example, the
    ''' value 8 gives 100. CalcUnitsPerPix must have run with a nonzero width first.
    ''' </summary>
    Friend Function PixOfValue(ByVal vintValue As Int32) As Int32

        ' Nachher Absolut OnScreenPosition
        Return Math.Round((vintValue - msngMin) / msngUnitsPerPix)

    End Function

End Class
