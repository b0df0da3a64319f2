''' <summary>
''' Draws a diagram of per-pixel integer values into a Graphics, with the X and Y scales taken from
''' two clsDiaSkal objects. mintVal holds one value per pixel column: GetSize sizes it from a
''' PictureBox, ClearValues zeroes it, Blur smooths it, and Paint draws both scales, the values and
''' a vertical average line. The origin is (mintOffsetX, mintOffsetY), and Y pixel positions are
''' subtracted from mintOffsetY, so larger values are drawn higher. Dispose releases the text
''' renderer used for axis labels.
''' </summary>
Friend Class clsDia

    Friend Enum menuType As Integer
        Mis
        Time
        User
    End Enum

    Private meintDiaType As menuType
    Friend mintOffsetX As Integer
    Friend mintOffsetY As Integer
    ''' <summary>
    ''' Indexed by pixel column 0..mDiaSkalX.mintWidth_Px; Blur and Paint read that whole range, so
    ''' the array must be at least that long.
    ''' </summary>
    Friend mintVal() As Integer
    Friend mDiaSkalX As New clsDiaSkal
    Friend mDiaSkalY As New clsDiaSkal
    Private mTextRenderer As New clsTextRenderer(1, 1)

    Private Sub New()
    End Sub

    Friend Sub New(ByVal veintDiaType As menuType)

        meintDiaType = veintDiaType
        ReDim mintVal(1)
        mTextRenderer.Font = NewSecureFont("Arial", 8.25!)

    End Sub

    Friend Sub Dispose()

        mTextRenderer.Dispose()

    End Sub

    Friend Sub ClearValues()

        Dim i As Integer

        For i = 0 To UBound(mintVal)
            mintVal(i) = 0
        Next i

    End Sub

    ''' <summary>
    ''' Spreads each value over pixels i + mintBlurRight_Px to i + mintBlurLeft_Px with weight (1 -
    ''' cos(2πp)) / 2, p running 0..1, so the ends weigh 0 and the middle 1. Example: offsets -2..2
    ''' turn a single 100 into 0, 50, 100, 50, 0. Sums go into a separate buffer so spread values
    ''' are not spread again, and spill outside 0..width is dropped.
    ''' </summary>
    Friend Sub Blur()

        Dim i As Integer
        Dim j As Integer
        Dim sngPercent As Single
        Dim sngWeight As Single
        Dim intValTemp() As Integer


        ReDim intValTemp(mDiaSkalX.mintWidth_Px)

        For i = 0 To mDiaSkalX.mintWidth_Px
            intValTemp(i) = 0
        Next i


        For i = 0 To mDiaSkalX.mintWidth_Px
            For j = i + mDiaSkalX.mintBlurRight_Px To i + mDiaSkalX.mintBlurLeft_Px

                sngPercent = (j - i - mDiaSkalX.mintBlurRight_Px) / (mDiaSkalX.mintBlurLeft_Px - mDiaSkalX.mintBlurRight_Px)
                sngWeight = (1 - Math.Cos(6.2831855! * sngPercent)) / 2

                If j >= 0 And j <= mDiaSkalX.mintWidth_Px Then
                    intValTemp(j) = intValTemp(j) + CInt(sngWeight * mintVal(i))
                End If

            Next j
        Next i


        For i = 0 To mDiaSkalX.mintWidth_Px
            mintVal(i) = intValTemp(i)
        Next i

    End Sub

    ''' <summary>
    ''' Only grows the array, to 90% of the client width; ReDim without Preserve discards all
    ''' current values.
    ''' </summary>
    Friend Sub GetSize(ByVal pic As PictureBox)

        Dim intWidth As Integer

        intWidth = 0.9 * pic.ClientRectangle.Width

        If intWidth > UBound(mintVal) Then
            ReDim mintVal(intWidth)
        End If

    End Sub


    Friend Sub DrawSkalX(ByVal g As Graphics, ByVal vblnHalfMistakes As Boolean)

        Dim PenAxis As Pen
        Dim colText As Drawing.Color
        Dim sngAxis As Single
        Dim intOffsetXAxis As Integer
        Dim dtDate As Date

        PenAxis = New Pen(gColors(clsColors.menuType.DiaCoor))
        colText = gColors(clsColors.menuType.DiaText)

        g.DrawLine(PenAxis, mintOffsetX, mintOffsetY + 1, mintOffsetX + mDiaSkalX.mintWidth_Px, mintOffsetY + 1)

        sngAxis = mDiaSkalX.msngSkal1
        ' Minor ticks are 4 px long, starting at msngSkal1 and repeating every msngSkalDif; the
        ' loop stops after the first position past the width.
        Do
            intOffsetXAxis = (sngAxis - mDiaSkalX.msngMin) / mDiaSkalX.msngUnitsPerPix

            If intOffsetXAxis <= mDiaSkalX.mintWidth_Px Then
                g.DrawLine(PenAxis, mintOffsetX + intOffsetXAxis, mintOffsetY + 1, _
                          mintOffsetX + intOffsetXAxis, mintOffsetY + 5)
            End If

            sngAxis = sngAxis + mDiaSkalX.msngSkalDif
            ' For Mis with half mistakes, the minor step is doubled.
            If meintDiaType = menuType.Mis And vblnHalfMistakes Then sngAxis = sngAxis + mDiaSkalX.msngSkalDif
        Loop While intOffsetXAxis <= mDiaSkalX.mintWidth_Px


        sngAxis = mDiaSkalX.msngNum1
        Do

            intOffsetXAxis = (sngAxis - mDiaSkalX.msngMin) / mDiaSkalX.msngUnitsPerPix

            If intOffsetXAxis <= mDiaSkalX.mintWidth_Px Then

                g.DrawLine(PenAxis, mintOffsetX + intOffsetXAxis, mintOffsetY + 1, _
                                   mintOffsetX + intOffsetXAxis, mintOffsetY + 9)

                Select Case meintDiaType

                    Case menuType.Mis
                        mTextRenderer.Text = CultStr(Int(sngAxis)) & "%"

                    Case menuType.Time
                        mTextRenderer.Text = CultStr(Int(sngAxis / 100))

                    Case menuType.User
                        ' Dates count back from today: the position equal to msngMax maps to
                        ' today, so with msngMax 30 a value of 20 is ten days ago. Above 730, the
                        ' two-digit year is added.
                        dtDate = Now.AddDays(sngAxis - Int(mDiaSkalX.msngMax))
                        If mDiaSkalX.msngMax > 730 Then
                            mTextRenderer.Text = CultStr(dtDate.Day) & "." & CultStr(dtDate.Month) & "." & _
                                                Right(CultStr(dtDate.Year), 2)
                        Else
                            mTextRenderer.Text = CultStr(dtDate.Day) & "." & CultStr(dtDate.Month) & "."
                        End If

                End Select

                ' The label is centred on its tick by subtracting half its width.
                mTextRenderer.DrawText(g, mintOffsetX + intOffsetXAxis + 1 - (mTextRenderer.Width \ 2), _
                                        mintOffsetY + 12, colText)

            End If

            If meintDiaType = menuType.Mis And vblnHalfMistakes Then
                ' Labelled steps for half mistakes are even: msngNumDif 5 gives 2 * Int(2.5) = 4,
                ' and anything up to 3 gives 2.
                sngAxis = sngAxis + IIfSng(mDiaSkalX.msngNumDif > 3, 2 * Int(mDiaSkalX.msngNumDif / 2), 2)
            Else
                sngAxis = sngAxis + mDiaSkalX.msngNumDif
            End If

        Loop While intOffsetXAxis <= mDiaSkalX.mintWidth_Px

        PenAxis.Dispose()

    End Sub

    Friend Sub DrawSkalY(ByVal g As Graphics, ByVal vintYAxisMin As Integer)

        Dim PenAxis As Pen
        Dim colText As Drawing.Color
        Dim sngAxis As Single
        Dim intOffsetYAxis As Integer
        Dim sngTemp As Single
        Dim strAxis As String

        PenAxis = New Pen(gColors(clsColors.menuType.DiaCoor))
        colText = gColors(clsColors.menuType.DiaText)

        g.DrawLine(PenAxis, mintOffsetX - 1, _
                    mintOffsetY + 1, _
                    mintOffsetX - 1, _
                    mintOffsetY - mDiaSkalY.mintWidth_Px)

        sngAxis = mDiaSkalY.msngSkal1
        Do
            intOffsetYAxis = (sngAxis - mDiaSkalY.msngMin) / mDiaSkalY.msngUnitsPerPix
            If intOffsetYAxis <= mDiaSkalY.mintWidth_Px Then
                g.DrawLine(PenAxis, mintOffsetX - 1, mintOffsetY - intOffsetYAxis, _
                          mintOffsetX - 4, mintOffsetY - intOffsetYAxis)
            End If
            sngAxis = sngAxis + mDiaSkalY.msngSkalDif
        Loop While intOffsetYAxis <= mDiaSkalY.mintWidth_Px

        sngAxis = mDiaSkalY.msngNum1
        Do
            intOffsetYAxis = (sngAxis - mDiaSkalY.msngMin) / mDiaSkalY.msngUnitsPerPix
            If intOffsetYAxis <= mDiaSkalY.mintWidth_Px Then

                g.DrawLine(PenAxis, mintOffsetX - 1, mintOffsetY - intOffsetYAxis, _
                           mintOffsetX - 9, mintOffsetY - intOffsetYAxis)

                ' Each labelled tick also draws a horizontal grid line across the X scale width.
                g.DrawLine(PenAxis, mintOffsetX, mintOffsetY - intOffsetYAxis, _
                                    mintOffsetX + mDiaSkalX.mintWidth_Px, _
                                    mintOffsetY - intOffsetYAxis)

                sngTemp = sngAxis + vintYAxisMin
                ' Round values are shortened: 2000000 shows as 2 M and 20000 as 20 T, while 5000
                ' stays as is because the T form starts at 10000.
                If sngTemp > 0 And sngTemp Mod 1000000 = 0 Then
                    strAxis = CultStr(sngTemp / 1000000) & " M"
                ElseIf sngTemp >= 10000 And sngTemp Mod 1000 = 0 Then
                    strAxis = CultStr(sngTemp / 1000) & " T"
                Else
                    strAxis = CultStr(sngTemp)
                End If

                mTextRenderer.Text = strAxis
                mTextRenderer.DrawText(g, _
                    mintOffsetX - mTextRenderer.Width() - 12, _
                    mintOffsetY - intOffsetYAxis - (mTextRenderer.Height \ 2), _
                    colText)

            End If

            sngAxis = sngAxis + mDiaSkalY.msngNumDif
        Loop While intOffsetYAxis <= mDiaSkalY.mintWidth_Px

        PenAxis.Dispose()

    End Sub

    Friend Sub Paint(ByVal g As Graphics, ByVal vintUnit As Integer, ByVal vsngAvVal As Single, _
                      ByVal vblnHalfMistakes As Boolean)

        Dim BrushMis As SolidBrush = New SolidBrush(gColors(clsColors.menuType.DiaGraphEval))
        Dim intOffsetXAxis1, intOffsetXAxis2, intOffsetYAxis1, intOffsetYAxis2, i As Integer
        Dim PenTimeLine As Pen
        Dim PenKnot As Pen
        Dim PenAverage As Pen
        Dim sngTemp As Single

        PenKnot = New Pen(gColors(clsColors.menuType.DiaGraphEval))
        PenAverage = New Pen(gColors(clsColors.menuType.DiaLineAvg))

        ' Scales are drawn first, so the data lies over the grid lines.
        DrawSkalX(g, vblnHalfMistakes)

        DrawSkalY(g, 0)

        Select Case meintDiaType

            Case menuType.Mis

                For i = 0 To mDiaSkalX.mintWidth_Px

                    If mintVal(i) <> 0 Then

                        ' Each non-zero column becomes a rectangle as wide as its blur span, never
                        ' starting left of the origin, reaching from the value-0 line to the value
                        ' divided by vintUnit. The swaps keep width and height positive.
                        intOffsetXAxis1 = MaxInt(mintOffsetX + i + mDiaSkalX.mintBlurRight_Px, mintOffsetX)
                        intOffsetXAxis2 = mintOffsetX + i + mDiaSkalX.mintBlurLeft_Px

                        If intOffsetXAxis1 > intOffsetXAxis2 Then SwapInt(intOffsetXAxis1, intOffsetXAxis2)

                        intOffsetYAxis2 = mintOffsetY + (mDiaSkalY.msngMin / mDiaSkalY.msngUnitsPerPix)
                        intOffsetYAxis1 = mintOffsetY - ((mintVal(i) / vintUnit - mDiaSkalY.msngMin) / _
                                            mDiaSkalY.msngUnitsPerPix)

                        If intOffsetYAxis2 > intOffsetYAxis1 Then SwapInt(intOffsetYAxis2, intOffsetYAxis1)

                        g.FillRectangle(BrushMis, intOffsetXAxis1, intOffsetYAxis2, _
                                        intOffsetXAxis2 - intOffsetXAxis1 + 1, intOffsetYAxis1 - intOffsetYAxis2 + 1)

                    End If

                Next i

            Case menuType.Time

                ' Draws one vertical line per pixel, from the value-0 line to the value.
                For i = 0 To mDiaSkalX.mintWidth_Px
                    intOffsetYAxis2 = mintOffsetY + (mDiaSkalY.msngMin / mDiaSkalY.msngUnitsPerPix)
                    intOffsetYAxis1 = mintOffsetY - ((mintVal(i) / vintUnit - mDiaSkalY.msngMin) / _
                                            mDiaSkalY.msngUnitsPerPix)
                    g.DrawLine(PenKnot, mintOffsetX + i, intOffsetYAxis2, _
                                        mintOffsetX + i, intOffsetYAxis1)
                Next i

            Case Else

                UnexpectedCase("")

        End Select


        sngTemp = vsngAvVal
        ' The average is placed with the X scale and drawn only when it falls within the width.
        intOffsetXAxis1 = (sngTemp - mDiaSkalX.msngMin) / mDiaSkalX.msngUnitsPerPix


        If intOffsetXAxis1 <= mDiaSkalX.mintWidth_Px Then
            g.DrawLine(PenAverage, mintOffsetX + intOffsetXAxis1, mintOffsetY, _
                                  mintOffsetX + intOffsetXAxis1, mintOffsetY - mDiaSkalY.mintWidth_Px)
        End If

        BrushMis.Dispose()
        PenKnot.Dispose()
        PenAverage.Dispose()

    End Sub

End Class
