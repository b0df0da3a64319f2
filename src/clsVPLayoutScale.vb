''' <summary>
''' Font scale range counted in steps of gFontSizes, relative to the size of the base style mSty(0):
''' a minimum, a maximum and a normal step. A CalcExp* method fills it, ReduceTo caps the maximum at
''' a VP's scale limit, and SetMaximum moves the normal step up to the maximum.
''' </summary>
Friend Class clsVPLayoutScale
    Friend mintExpMax As Int32
    Friend mintExpMin As Int32
    Friend mintExpNorm As Int32

    Friend Sub CopyFrom(ByVal vSource As clsVPLayoutScale)
        mintExpMax = vSource.mintExpMax
        mintExpMin = vSource.mintExpMin
        mintExpNorm = vSource.mintExpNorm
    End Sub

    Friend Sub ReduceTo(ByVal vVP As clsVP)
        If vVP Is Nothing Then Return
        ' A null or empty VP leaves the scale unchanged.
        If vVP.IsEmpty Then Return
        ReduceTo(vVP.mintScaleAdd)
    End Sub

    Friend Sub ReduceTo(ByVal vintScaleAdd As Int32)
        ' Can only lower the maximum; the normal step is pulled down with it, and the minimum is
        ' left alone.
        mintExpMax = MinInt(mintExpMax, vintScaleAdd)
        mintExpNorm = MinInt(mintExpNorm, mintExpMax)
    End Sub

    Friend Sub SetMaximum(ByVal vOptionsOpt As clsOptionsOpt)
        mintExpNorm = mintExpMax
        ' With equalize mode 2 the minimum is pinned as well, so the range shrinks to the single
        ' normal step.
        If vOptionsOpt.mshoEqualizeScale = 2 Then
            mintExpMin = mintExpNorm
        End If
    End Sub

    Private Sub CalcExp(ByVal vStys As clsStys, ByVal vsngFontSizeMin As Single, ByVal vsngFontSizeMax As Single)
        Dim intOld As Int32

        ' All three steps are offsets from the base style's index; e.g. base at index 5, minimum
        ' at 3 and maximum at 9 gives -2, 4 and 1.
        intOld = gFontSizes.IndexOfSize(vStys.mSty(0).msngSize)
        mintExpMin = gFontSizes.IndexOfSize(vsngFontSizeMin) - intOld
        mintExpMax = gFontSizes.IndexOfSize(vsngFontSizeMax) - intOld
        ' CInt rounds halves to even, so -2 and 5 give 1.5, which becomes 2, while -1 and 2 give
        ' 0.5, which becomes 0.
        mintExpNorm = CInt((mintExpMin + mintExpMax) / 2)
    End Sub

    Friend Sub CalcExpSmartMobile(ByVal vVF As clsVF, ByVal vsngFontSizeMin As Single, ByVal vsngFontSizeMax As Single)
        CalcExp(vVF.Stys, vsngFontSizeMin, vsngFontSizeMax)
    End Sub

    Friend Sub CalcExpSmartMobileTitle(ByVal vStys As clsStys, ByVal vsngFontSizeMin As Single, ByVal vsngFontSizeMax As Single)
        CalcExp(vStys, vsngFontSizeMin, vsngFontSizeMax)
    End Sub

    Friend Sub CalcExpEdit(ByVal vVF As clsVF, ByVal vWinOpt As clsWinOpt)
        CalcExp(vVF.Stys, vWinOpt.msngEditExpMin, vWinOpt.msngEditExpMax)
    End Sub

    Friend Sub CalcExpAbf(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt)
        CalcExp(vVF.Stys, vOptionsOpt.msngExpMinAbf, vOptionsOpt.msngExpMaxAbf)
    End Sub

    Friend Sub CalcExpCon(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt)
        CalcExp(vVF.Stys, vOptionsOpt.msngExpMinCon, vOptionsOpt.msngExpMaxCon)
    End Sub

    Friend Sub CalcExpGap(ByVal vVF As clsVF, ByVal vOptionsOpt As clsOptionsOpt)
        CalcExp(vVF.Stys, vOptionsOpt.msngExpMinGap, vOptionsOpt.msngExpMaxGap)
    End Sub

    Friend Sub CalcExpMemoSmall(ByVal vVF As clsVF)
        CalcExp(vVF.Stys, 8, 10)
    End Sub

    Friend Sub CalcExpEntryViewer()
        Dim intOld As Int32

        ' Uses fixed sizes 10 and 24 around a base of 12, not a style.
        intOld = gFontSizes.IndexOfSize(12)
        mintExpMin = gFontSizes.IndexOfSize(10) - intOld
        mintExpMax = gFontSizes.IndexOfSize(24) - intOld
        mintExpNorm = CInt((mintExpMin + mintExpMax) / 2)
    End Sub
End Class
