''' <summary>
''' Cell spacing for table layout, made from fixed pixel constants passed through Pix. When
''' printing, each value is also multiplied by the printer's DPI factor for its axis. Mark insets
''' are measured inside the text insets, so the mark sits nearer the cell edge than the text.
''' </summary>
Friend Class clsVPLayoutCell
    'Layout parameters, all units Px
    Private Const mintINSET_LEFT_px As Int32 = 4
    Private Const mintINSET_RIGHT_px As Int32 = 4
    Private Const mintINSET_TOP_px As Int32 = 2
    Private Const mintINSET_BOTTOM_px As Int32 = 2
    Private Const mintINSET_MARK_LEFT_px As Int32 = 2
    Private Const mintINSET_MARK_RIGHT_px As Int32 = 2
    Private Const mintBORDER_px As Int32 = 1
    Private Const mintGAP_X_px As Int32 = 1
    Private Const mintGAP_Y_px As Int32 = 1

    'Layout parameters for textline
    Private mintInsetLeft As Int32
    Private mintInsetRight As Int32
    Friend mintInsetTop As Int32
    Friend mintInsetBottom As Int32
    Private mintInsetMarkLeft As Int32
    Private mintInsetMarkRight As Int32
    Friend mintGapX As Int32
    Friend mintGapY As Int32

    Friend Sub New(ByVal vblnOnPrinter As Boolean, _
                   ByVal vsngDpiFacX As Single, _
                   ByVal vsngDpiFacY As Single)

        If vblnOnPrinter Then
            ' The Single product is rounded into Int32 with halves going to even; e.g. 4 × 1.125 =
            ' 4.5 becomes 4.
            mintInsetLeft = Pix(mintINSET_LEFT_px) * vsngDpiFacX
            mintInsetRight = Pix(mintINSET_RIGHT_px) * vsngDpiFacX
            mintInsetTop = Pix(mintINSET_TOP_px) * vsngDpiFacY
            mintInsetBottom = Pix(mintINSET_BOTTOM_px) * vsngDpiFacY
            mintInsetMarkLeft = Pix(mintINSET_MARK_LEFT_px) * vsngDpiFacX
            mintInsetMarkRight = Pix(mintINSET_MARK_RIGHT_px) * vsngDpiFacX
            mintGapX = Pix(mintGAP_X_px) * vsngDpiFacX
            mintGapY = Pix(mintGAP_Y_px) * vsngDpiFacY
        Else
            mintInsetLeft = Pix(mintINSET_LEFT_px)
            mintInsetRight = Pix(mintINSET_RIGHT_px)
            mintInsetTop = Pix(mintINSET_TOP_px)
            mintInsetBottom = Pix(mintINSET_BOTTOM_px)
            mintInsetMarkLeft = Pix(mintINSET_MARK_LEFT_px)
            mintInsetMarkRight = Pix(mintINSET_MARK_RIGHT_px)
            mintGapX = Pix(mintGAP_X_px)
            mintGapY = Pix(mintGAP_Y_px)
        End If
    End Sub

    Friend ReadOnly Property InsetLeftForText() As Int32
        Get
            Return mintInsetLeft
        End Get
    End Property
    ''' <summary>
    ''' Mark inset is the text inset minus the mark margin, on screen Pix(4) minus Pix(2).
    ''' </summary>
    Friend ReadOnly Property InsetLeftForMark() As Int32
        Get
            Return mintInsetLeft - mintInsetMarkLeft
        End Get
    End Property
    Friend ReadOnly Property InsetRightForText() As Int32
        Get
            Return mintInsetRight
        End Get
    End Property
    Friend ReadOnly Property InsetRightForMark() As Int32
        Get
            Return mintInsetRight - mintInsetMarkRight
        End Get
    End Property
    ''' <summary>
    ''' Total horizontal text inset, to subtract from a cell width.
    ''' </summary>
    Friend ReadOnly Property InsetLeftAndRight() As Int32
        Get
            Return mintInsetLeft + mintInsetRight
        End Get
    End Property
End Class
