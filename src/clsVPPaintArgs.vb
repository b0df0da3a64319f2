''' <summary>
''' Bundle of arguments handed down through painting: the Graphics target, content type, offsets,
''' out-of-canvas policy, client size, active gap and choice, highlight state and DPI factors.
''' Dispose only drops the references to the Graphics, the active gap and the highlighted media; it
''' does not dispose the Graphics object.
''' </summary>
Friend Class clsVPPaintArgs
    Friend g As Graphics
    Friend meintCT As genuCT
    Friend mblnOnPrinter As Boolean
    Friend mintOffsetX As Int32
    Friend mintOffsetY As Int32
    Friend meintOutOfCanvasAction As menuOutOfCanvasAction
    Friend mintClientWidth As Int32
    Friend mintClientHeight As Int32
    Friend mblnTransTask As Boolean
    Friend mstrTransQMx As String
    Friend mstrTransAMx As String
    Friend mblnNoTextInGaps As Boolean
    Friend mblnRtfInputVisible As Boolean
    Friend mblnHighlightMx3 As Boolean
    Friend mblnAllowClear As Boolean
    Friend msngFadeFac As Single
    Friend mcolBackGrdCol As Color
    Friend mActiveFillIn As clsFillIn
    Friend mintActiveMChoice As Int32
    Friend msngDpiFacX As Single
    Friend msngDpiFacY As Single
    Friend mVMedsToHighlight As clsVMeds
    Friend mintActiveFillInIndex As Int32
    Friend mblnShowGapBackgrounds As Boolean
    Friend mblnHasMx2 As Boolean
    Friend mintPrinterSubX As Int32
    Friend mintCurTop As Int32

    Friend Enum menuOutOfCanvasAction As Integer
        PrintIfPartlyVisible = 1
        PrintIfClipable = 2
        PrintIfFullyVisible = 3
        StopAtSBottom = 4 ' On screen with a scroll bar: what reaches into the view is painted
    End Enum

    Friend Sub Dispose()
        g = Nothing
        mActiveFillIn = Nothing
        mVMedsToHighlight = Nothing
    End Sub
End Class
