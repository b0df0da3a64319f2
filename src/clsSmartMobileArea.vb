''' <summary>
''' Steps a vertical paint offset through an extent that ends at mVP.mintYEnd_Px, moving ninety
''' percent of the area height at a time. FurtherOffsetRequired() tests the current
''' mintPaintOffsetY_px and IncreaseOffset advances it. OffsetCount predicts the number of paints
''' from offset 0 without touching that field.
''' </summary>
Friend Class clsSmartMobileArea
    Friend mVP As clsVP
    Friend mintPaintOffsetY_px As Integer
    Friend mintSizeX As Integer
    Friend mintSizeY As Integer
    Friend mintOffsetX As Integer
    Friend mintOffsetY As Integer
    Friend mblnVisible As Boolean

    Friend Sub New()
        mVP = New clsVP
    End Sub

    Friend Sub Dispose()
        If mVP IsNot Nothing Then _
            mVP.Dispose()
    End Sub

    Friend Sub SetSizeAndOffset(vintSizeX As Integer, vintSizeY As Integer, vintOffsetX As Integer, vintOffsetY As Integer)
        mintSizeX = vintSizeX
        mintSizeY = vintSizeY
        mintOffsetX = vintOffsetX
        mintOffsetY = vintOffsetY
    End Sub

    ''' <summary>
    ''' Gives 1 when mVP is not too small. Otherwise it counts the first paint plus one per
    ''' simulated step while more is needed, capped at 9.
    ''' </summary>
    Friend Function OffsetCount() As Integer
        Dim intOffsetCount As Integer
        Dim intPaintOffsetY_px As Integer

        If mVP.mblnTooSmall Then
            intOffsetCount += 1

            Do While FurtherOffsetRequired(intPaintOffsetY_px) And intOffsetCount < 9
                intPaintOffsetY_px += OffsetStepY
                intOffsetCount += 1
            Loop

        Else
            intOffsetCount = 1
        End If

        Return intOffsetCount
    End Function

    Friend Function FurtherOffsetRequired() As Boolean
        Return FurtherOffsetRequired(mintPaintOffsetY_px)
    End Function

    Private Function FurtherOffsetRequired(vintPaintOffsetY_px As Integer) As Boolean
        ' Pix(4) is added to the area height, so another step is needed only while the shifted
        ' lower edge plus that margin stays above mintYEnd_Px.
        If vintPaintOffsetY_px + mintSizeY + Pix(4) < mVP.mintYEnd_Px Then
            Return True
        Else
            Return False
        End If
    End Function

    Friend Sub IncreaseOffset()
        mintPaintOffsetY_px += OffsetStepY
    End Sub

    Private ReadOnly Property OffsetStepY As Integer
        Get
            ' Example: mintSizeY 100 gives a step of 90, so successive paints overlap by 10.
            Return CInt(0.9 * mintSizeY)
        End Get
    End Property

End Class
