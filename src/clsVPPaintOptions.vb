''' <summary>
''' Paint settings: the rate limit, the unit's train type and nine palette colours. Initialize
''' clears first, and a source passed as Nothing leaves its group at the defaults, with colours at
''' clsColors.ClearColor.
''' </summary>
Friend Class clsVPPaintOptions
    Friend mshoOpRateLimit As Short
    Friend mblnOpRateLimitUse As Boolean
    Friend meintUnTrainType As genuTT
    Friend mcolTableCellFix As Color
    Friend mcolTableCell As Color
    Friend mcolGapInactive As Color
    Friend mcolGapActive As Color
    Friend mcolGapCur As Color
    Friend mcolResultPerfect As Color
    Friend mcolResultGood As Color
    Friend mcolResultMedium As Color
    Friend mcolResultBad As Color

    ''' <summary>
    ''' Unlike the compose and layout options, Clear is Friend, so callers can reset these settings
    ''' without supplying new sources.
    ''' </summary>
    Friend Sub Clear()
        mshoOpRateLimit = 0
        mblnOpRateLimitUse = False
        meintUnTrainType = genuTT.None
        mcolTableCellFix = clsColors.ClearColor()
        mcolTableCell = clsColors.ClearColor()
        mcolGapInactive = clsColors.ClearColor()
        mcolGapActive = clsColors.ClearColor()
        mcolGapCur = clsColors.ClearColor()
        mcolResultPerfect = clsColors.ClearColor()
        mcolResultGood = clsColors.ClearColor()
        mcolResultMedium = clsColors.ClearColor()
        mcolResultBad = clsColors.ClearColor()

    End Sub

    Friend Sub Initialize(ByVal vUnitOpt As clsUnitOpt, ByVal vOptionsOpt As clsOptionsOpt, ByVal vColors As clsColors)
        Clear()
        If Not (vOptionsOpt Is Nothing) Then
            mshoOpRateLimit = vOptionsOpt.mshoRateLimit
            mblnOpRateLimitUse = vOptionsOpt.mblnRateLimitUse
        End If
        If Not (vUnitOpt Is Nothing) Then
            meintUnTrainType = vUnitOpt.meintTrainType
        End If
        If Not (vColors Is Nothing) Then
            ' Each colour is read through the clsColors indexer, keyed by its menuType value.
            mcolTableCellFix = vColors(clsColors.menuType.TableCellFix)
            mcolTableCell = vColors(clsColors.menuType.TableCell)
            mcolGapInactive = vColors(clsColors.menuType.GapInactive)
            mcolGapActive = vColors(clsColors.menuType.GapActive)
            mcolGapCur = vColors(clsColors.menuType.GapCur)
            mcolResultPerfect = vColors(clsColors.menuType.ResultPerfect)
            mcolResultGood = vColors(clsColors.menuType.ResultGood)
            mcolResultMedium = vColors(clsColors.menuType.ResultMedium)
            mcolResultBad = vColors(clsColors.menuType.ResultBad)
        End If
    End Sub
End Class
