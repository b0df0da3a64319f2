' An axis-aligned rectangle is stored as a top-left corner and a bottom-right corner that lies one
' unit past the last covered cell. Each constructor or Load sets the corners, orientation and
' palette and then calls Init to fill the derived fields. If the corners change later, the derived
' fields keep their old values until Init runs again. Save and Load write and read the same
' five-item sequence. Touches tests overlap and Contains tests enclosure, both by comparing
' corners.
Namespace BreakOut

Friend Class clsRectangle
    Friend mEdgeTL As clsVector
    Friend mEdgeBR As clsVector
    Friend mCentre As clsVector
    Friend mMerian1 As clsVector
    Friend mMerian2 As clsVector
    Friend mintFieldXMin As Integer
    Friend mintFieldXMax As Integer
    Friend mintFieldYMin As Integer
    Friend mintFieldYMax As Integer
    Friend meintOrientation As menuOrientation
    Friend mdblCentreToEdgeLength As Double
    Friend mdblCentreToMerianEnd As Double
    Friend mintPalette As Integer
    Friend mcolColor As Color

    Friend Enum menuOrientation
        Irrelevant = -1
        Horizontal = 0
        Vertical = 1
    End Enum


    Friend Sub New(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, Optional vintPalette As Integer = 0, Optional veintOrientation As menuOrientation = menuOrientation.Irrelevant)

        mEdgeTL = New clsVector(vintFieldXMin, vintFieldYMin)
        ' The field maximums are inclusive, so one is added to get the exclusive corner. For
        ' example, x 0..9 gives a bottom-right x of 10 and a width of 10.
        mEdgeBR = New clsVector(vintFieldXMax + 1, vintFieldYMax + 1)
        Me.meintOrientation = veintOrientation
        mintPalette = vintPalette

        Call Init()

    End Sub

    Friend Sub New(ByVal vEdgeTL As clsVector, ByVal vEdgeBR As clsVector, Optional vintPalette As Integer = 0, Optional veintOrientation As menuOrientation = menuOrientation.Irrelevant)

        mEdgeTL = vEdgeTL
        mEdgeBR = vEdgeBR
        Me.meintOrientation = veintOrientation
        mintPalette = vintPalette

        Call Init()

    End Sub

    ''' <summary>
    ''' All state comes from the stream, read in the order Save writes it.
    ''' </summary>
    Friend Sub New(ByVal srd As IO.StreamReader)

        Call Load(srd)

    End Sub

    ''' <summary>
    ''' The order is top-left, bottom-right, orientation as its integer value, palette, then colour.
    ''' Load depends on exactly this order.
    ''' </summary>
    Friend Sub Save(ByVal swr As IO.StreamWriter)

        Call mEdgeTL.Save(swr)
        Call mEdgeBR.Save(swr)
        swr.WriteLine(DataStr(CInt(meintOrientation)))
        swr.WriteLine(DataStr(mintPalette))
        swr.WriteLine(DataStr(mcolColor))

    End Sub

    Private Sub Load(ByVal srd As IO.StreamReader)

        mEdgeTL = New clsVector(srd)
        mEdgeBR = New clsVector(srd)
        meintOrientation = DataInt(srd.ReadLine, 0)
        mintPalette = DataInt(srd.ReadLine, 0)
        mcolColor = DataCol(srd.ReadLine)
        Call Init()

    End Sub

    Private Sub Init()

        ' A colour still at its default value is replaced by the palette's main colour.
        If mcolColor = Nothing Then mcolColor = clsPaintArgs.MainCol(mintPalette)

        ' This reverses the constructor's +1, so a bottom-right x of 10 gives an inclusive maximum
        ' of 9.
        mintFieldXMin = CInt(mEdgeTL.mdblX)
        mintFieldXMax = CInt(mEdgeBR.mdblX - 1)
        mintFieldYMin = CInt(mEdgeTL.mdblY)
        mintFieldYMax = CInt(mEdgeBR.mdblY - 1)

        mCentre = New clsVector((mEdgeTL.mdblX + mEdgeBR.mdblX) / 2, (mEdgeTL.mdblY + mEdgeBR.mdblY) / 2)
        ' Half the diagonal: a 6 by 8 rectangle gives 5.
        mdblCentreToEdgeLength = Math.Sqrt(Width * Width + Height * Height) / 2

        ' Only Irrelevant versus anything else matters here. The midline axis follows the longer
        ' side, not the stored orientation. With Irrelevant, both midline ends stay unset.
        If Me.meintOrientation <> menuOrientation.Irrelevant Then
            ' A 40 by 10 rectangle gets a horizontal midline at the centre y, running from the
            ' left edge to the right edge, with an end distance of 20. A square takes the vertical
            ' branch.
            If Math.Abs(Width) > Math.Abs(Height) Then
                mMerian1 = New clsVector(mEdgeTL.mdblX, mCentre.mdblY)
                mMerian2 = New clsVector(mEdgeBR.mdblX, mCentre.mdblY)
                mdblCentreToMerianEnd = Math.Abs((mEdgeBR.mdblX - mEdgeTL.mdblX) / 2)
            Else
                mMerian1 = New clsVector(mCentre.mdblX, mEdgeTL.mdblY)
                mMerian2 = New clsVector(mCentre.mdblX, mEdgeBR.mdblY)
                mdblCentreToMerianEnd = Math.Abs((mEdgeBR.mdblY - mEdgeTL.mdblY) / 2)
            End If
        End If

    End Sub

    Friend ReadOnly Property Width() As Double
        Get
            Return mEdgeBR.mdblX - mEdgeTL.mdblX
        End Get
    End Property

    Friend ReadOnly Property Height() As Double
        Get
            Return mEdgeBR.mdblY - mEdgeTL.mdblY
        End Get
    End Property

    Friend ReadOnly Property AreaCovered() As Double
        Get
            Return Width * Height
        End Get
    End Property

    Friend Sub InvalidateRegion(ByVal vArgs As clsPaintArgs)
        vArgs.InvalidateRegion(mEdgeTL, mEdgeBR, Nothing, False)
    End Sub

    Friend ReadOnly Property ToRectangleF() As RectangleF
        Get
            Return New RectangleF(CSng(mEdgeTL.mdblX), CSng(mEdgeTL.mdblY), CSng(mEdgeBR.mdblX - mEdgeTL.mdblX), CSng(mEdgeBR.mdblY - mEdgeTL.mdblY))
        End Get
    End Property

    Friend Function Touches(ByVal vRectangle As clsRectangle) As Boolean

        ' Because the bottom-right edges are exclusive, rectangles that only share an edge do not
        ' touch. For example, a left x of 10 against another's right x of 10 returns False.
        If Me.mEdgeTL.mdblX >= vRectangle.mEdgeBR.mdblX Then Return False
        If Me.mEdgeBR.mdblX <= vRectangle.mEdgeTL.mdblX Then Return False
        If Me.mEdgeTL.mdblY >= vRectangle.mEdgeBR.mdblY Then Return False
        If Me.mEdgeBR.mdblY <= vRectangle.mEdgeTL.mdblY Then Return False

        Return True

    End Function

    ''' <summary>
    ''' The comparisons are inclusive, so two equal rectangles contain each other.
    ''' </summary>
    Friend Function Contains(ByVal vRectangle As clsRectangle) As Boolean

        If Me.mEdgeTL.mdblX > vRectangle.mEdgeTL.mdblX Then Return False
        If Me.mEdgeBR.mdblX < vRectangle.mEdgeBR.mdblX Then Return False
        If Me.mEdgeTL.mdblY > vRectangle.mEdgeTL.mdblY Then Return False
        If Me.mEdgeBR.mdblY < vRectangle.mEdgeBR.mdblY Then Return False

        Return True

    End Function

    ''' <summary>
    ''' A point lying exactly on the bottom-right corner's x or y still counts as inside.
    ''' </summary>
    Friend Function Contains(ByVal vdblX As Double, ByVal vdblY As Double) As Boolean

        If Me.mEdgeTL.mdblX > vdblX Or Me.mEdgeBR.mdblX < vdblX Then Return False
        If Me.mEdgeTL.mdblY > vdblY Or Me.mEdgeBR.mdblY < vdblY Then Return False

        Return True

    End Function

End Class

End Namespace
