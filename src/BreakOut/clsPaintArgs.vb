' Converts game coordinates into pixel rectangles and points using the per-axis scale factors
' mdblFacX and mdblFacY, and supplies the pens and brushes used to draw bats, balls, shots,
' bricks, glass, transmitters, walls and the map. The Rectangle* helpers feed
' InvalidationRectangle, which InvalidateRegion passes to the PictureBox. The Bru* and Pen*
' factories derive colours through the private MainCol overloads. They create a new GDI+ object on
' every call, so callers own the result and can release it with DisposeObj. SetPaintFac must be
' called whenever the drawing scale changes, or every later conversion uses the old factors.
Imports System.Drawing.Drawing2D

Namespace BreakOut
Friend Class clsPaintArgs

    ''' <summary>
    ''' Divisor that turns a Multiple brick's remaining touches into a colour factor in
    ''' MainCol(clsBrick).
    ''' </summary>
    Private Const mintN_MULTIPLE As Integer = 8

    ''' <summary>
    ''' Look-ahead time for invalidation: moving objects also invalidate where they will be after
    ''' moving by their speed over this time, so the next frame's position is already repainted.
    ''' </summary>
    Private Const mdblEXTRA_INVALIDATE_TIME_S As Double = 0.04

    ''' <summary>
    ''' Hatch patterns that tell the hard brick, glass and transmitter kinds apart. Each factory
    ''' pairs one of them with the element's MainCol colour.
    ''' </summary>
    Private Shared mhstBrickHard As HatchStyle = HatchStyle.DarkUpwardDiagonal, _
        mhstBrickHardMid As HatchStyle = HatchStyle.LightDownwardDiagonal, _
        mhstGlassTurn As HatchStyle = HatchStyle.Shingle, _
        mhstGlassSlowDown As HatchStyle = HatchStyle.LargeConfetti, _
        mhstGlassAccelerate As HatchStyle = HatchStyle.SmallConfetti, _
        mhstTransmitter As HatchStyle = HatchStyle.Sphere

    ''' <summary>
    ''' Factors passed to clsColors.ColTransition to derive border and body colours from an
    ''' element's main colour.
    ''' </summary>
    Private Const msngGLASS As Single = 0.5!, _
        msngTRANSMITTER = 0.7!, _
        msngLIGHT As Single = 0.6!, _
        msngLIGHT_GLASS = 0.2!, _
        msngLIGHT_TRANSMITTER = 0.1!, _
        msngSHADOW As Single = 0.6!, _
        msngSHADOW_HARD_MID As Single = 0!

    'Gray
    Private Shared mcolGRAY_211_LIGHT As Color = Color.LightGray, _
        mcolGRAY_169_DARK As Color = Color.DarkGray, _
        mcolGRAY_128 As Color = Color.FromArgb(&H80, &H80, &H80), _
        mcolGRAY_64 As Color = Color.FromArgb(&H40, &H40, &H40)
    'Spectrum
    'Orange
    Private Shared mcolSPECTRUM_ORANGE_WW As Color = Color.FromArgb(&HE6, &H8F, &H39), _
        mcolSPECTRUM_ORANGE_W As Color = Color.FromArgb(&HE6, &H7E, &H17), _
        mcolSPECTRUM_ORANGE As Color = Color.FromArgb(&HE6, &H72, &H0), _
        mcolSPECTRUM_ORANGE_B As Color = Color.FromArgb(&HCF, &H66, &H0)
    'Yellow
    Private Shared mcolSPECTRUM_YELLOW As Color = Color.FromArgb(&HFA, &HE7, &H0)
    'Green
    Private Shared mcolSPECTRUM_LGREEN As Color = Color.FromArgb(&H8F, &HDA, &H18), _
        mcolSPECTRUM_DGREEN As Color = Color.FromArgb(&H1B, &HB6, &H2B)
    'Cyan
    Private Shared mcolSPECTRUM_CYAN As Color = Color.FromArgb(0, &HC6, &HA9)
    'Blue
    Private Shared mcolSPECTRUM_LBLUE_WW As Color = Color.FromArgb(&H30, &H87, &HC3), _
        mcolSPECTRUM_LBLUE_W As Color = Color.FromArgb(&H13, &H7B, &HC3), _
        mcolSPECTRUM_LBLUE As Color = Color.FromArgb(0, &H76, &HC3), _
        mcolSPECTRUM_LBLUE_B As Color = Color.FromArgb(0, &H66, &HAF), _
        mcolSPECTRUM_DBLUE_WW As Color = Color.FromArgb(&H23, &H28, &H8F), _
        mcolSPECTRUM_DBLUE_W As Color = Color.FromArgb(&HE, &H14, &H8F), _
        mcolSPECTRUM_DBLUE As Color = Color.FromArgb(0, &HA, &H8F)
    'Red
    Private Shared mcolSPECTRUM_RED_WW As Color = Color.FromArgb(&H9A, &H38, &H3C), _
        mcolSPECTRUM_RED_W As Color = Color.FromArgb(&H9A, &H24, &H2A), _
        mcolSPECTRUM_RED As Color = Color.FromArgb(&H9A, &H17, &H20), _
        mcolSPECTRUM_RED_B As Color = Color.FromArgb(&H8A, &H15, &H1B)

    ''' <summary>
    ''' PictureBox that is drawn on and invalidated. Its BackColor is also a colour source for
    ''' Multiple bricks and traps.
    ''' </summary>
    Friend mpic As PictureBox
    ''' <summary>
    ''' Scale from game units to pixels on each axis. Every non-NoFac conversion multiplies by these
    ''' factors.
    ''' </summary>
    Friend mdblFacX As Double, mdblFacY As Double
    ''' <summary>
    ''' The bat and ball arrays hold two entries: index 0 is the blue set and index 1 is the red
    ''' set, filled in by the constructor.
    ''' </summary>
    Friend mcolBatMid(1) As Color, mbruBatMid(1) As Brush
    Friend mcolBatEnds(1) As Color, mpenBatEnds(1) As Pen, mbruBatEnds(1) As Brush
    Friend mpenBatGlue As New Pen(Color.Yellow), mpenBatInvertDirection As New Pen(Color.Black)
    'Ball
    Private mcolBallNeutral As Color = mcolGRAY_211_LIGHT
    Friend mpenBallNeutral As New Pen(mcolBallNeutral), mbruBallNeutral As New SolidBrush(mcolBallNeutral)
    Private mcolBall(1) As Color
    Friend mpenBall(1) As Pen, mbruBall(1) As SolidBrush
    Friend mpenBallBreakBrick As New Pen(mcolSPECTRUM_ORANGE_WW)
    Private mcolBullet As Color = Color.LightGray, _
        mcolMissile As Color = Color.Gold, _
        mcolSuperMissile As Color = Color.DarkOrange
    Friend mpenBullet As New Pen(mcolBullet), mpenMissile As New Pen(mcolMissile), mpenSuperMissile As New Pen(mcolSuperMissile)
    Friend mbruBullet As New SolidBrush(mcolBullet), mbruMissile As New SolidBrush(mcolMissile), mbruSuperMissile As New SolidBrush(mcolSuperMissile)
    'Bonus
    Friend mpenBonus As New Pen(Color.Goldenrod), mpenBonusHit As New Pen(Color.Gold)
    Private mcolWall As Color = Color.LightGray, mcolTrap As Color = mcolSPECTRUM_LBLUE
    'Map
    Friend mbruMapBackground As New HatchBrush(HatchStyle.Percent60, Color.Gray, Color.Transparent), mcolMapLink As Color = Color.LightGray
    Friend mbruMapScreenCur As New SolidBrush(Color.FromArgb(&HE6, &H72, &H0)), mbruMapScreenCompleted As New SolidBrush(Color.White), mbruMapScreenUnknown As New HatchBrush(HatchStyle.Percent60, Color.Gray, Color.Black), mpenMapScreenUnknown As New Pen(Color.White)

    ''' <summary>
    ''' Stores the target and scale, then builds the two colour sets. Index 0 gets the light-blue
    ''' bat middle and the darker blue ends, and index 1 gets the red pair. Each ball takes the
    ''' colour of the bat middle with the same index.
    ''' </summary>
    Friend Sub New(ByVal vpic As PictureBox, ByVal vdblFacX As Double, ByVal vdblFacY As Double)
        Dim n As Integer

        mpic = vpic
        mdblFacX = vdblFacX
        mdblFacY = vdblFacY

        For n = 0 To 1
            If n Mod 2 = 0 Then
                mcolBatMid(n) = mcolSPECTRUM_LBLUE_WW
                mcolBatEnds(n) = mcolSPECTRUM_LBLUE_B
            Else
                mcolBatMid(n) = mcolSPECTRUM_RED_WW
                mcolBatEnds(n) = mcolSPECTRUM_RED_B
            End If
            mbruBatMid(n) = New SolidBrush(mcolBatMid(n))
            mpenBatEnds(n) = New Pen(mcolBatEnds(n))
            mbruBatEnds(n) = New SolidBrush(mcolBatEnds(n))

            mcolBall(n) = mcolBatMid(n)
            mpenBall(n) = New Pen(mcolBall(n))
            mbruBall(n) = New SolidBrush(mcolBall(n))
        Next n
    End Sub

    ''' <summary>
    ''' Returns the pixel bounding box of a circle whose centre is scaled by the instance factors.
    ''' The optional factors stretch the radius only. For example, centre (100,50), radius 5 and
    ''' both factors 2 give (190,90,20,20) for filling and (190,90,19,19) for outlining. The outline
    ''' version is one pixel smaller because GDI+ outlines cover width+1 pixels, so both variants
    ''' touch the same pixels.
    ''' </summary>
    Friend Function RectangleOfCircle(ByVal vCentre As clsVector, ByVal vdblRadius As Double, ByVal vblnForFill As Boolean, Optional ByVal vdblFacX As Double = 1, Optional ByVal vdblFacy As Double = 1) As Rectangle
        Dim sngX0 As Double, sngY0 As Double, sngR_X As Double, sngR_Y As Double

        sngX0 = vCentre.mdblX * mdblFacX
        sngY0 = vCentre.mdblY * mdblFacY
        sngR_X = vdblFacX * vdblRadius * mdblFacX
        sngR_Y = vdblFacy * vdblRadius * mdblFacX

        ' The Double arguments are converted to Integer implicitly, which rounds to the nearest
        ' value rather than truncating.
        If vblnForFill Then
            Return New Rectangle(sngX0 - sngR_X, sngY0 - sngR_Y, 2 * sngR_X, 2 * sngR_Y)
        Else
            Return New Rectangle(sngX0 - sngR_X, sngY0 - sngR_Y, CInt(2 * sngR_X) - 1, CInt(2 * sngR_Y) - 1)
        End If
    End Function

    ''' <summary>
    ''' Scales the top-left edge and the span between the edges. For example, edges (10,20) and
    ''' (30,25) with factors 2 and 3 give (20,60,40,15) for filling and (20,60,39,14) for outlining.
    ''' With the extra-pixel option the fill becomes (19,59,42,17), growing by one pixel on every
    ''' side. Outlines again lose one pixel of width and height.
    ''' </summary>
    Friend Function RectangleOfEdges(ByVal vEdge1 As clsVector, ByVal vEdge2 As clsVector, ByVal vblnForFill As Boolean, Optional ByVal vblnAddOnePixelToEachDirection As Boolean = False) As Rectangle
        Dim intAddOnePixel As Integer = 1

        If vblnAddOnePixelToEachDirection Then
            If vblnForFill Then
                Return New Rectangle(CInt(vEdge1.mdblX * mdblFacX) - intAddOnePixel, CInt(vEdge1.mdblY * mdblFacY) - intAddOnePixel, CInt((vEdge2.mdblX - vEdge1.mdblX) * mdblFacX) + 2 * intAddOnePixel, CInt((vEdge2.mdblY - vEdge1.mdblY) * mdblFacY) + 2 * intAddOnePixel)
            Else
                Return New Rectangle(CInt(vEdge1.mdblX * mdblFacX) - intAddOnePixel, CInt(vEdge1.mdblY * mdblFacY) - intAddOnePixel, CInt((vEdge2.mdblX - vEdge1.mdblX) * mdblFacX) + 2 * intAddOnePixel - 1, CInt((vEdge2.mdblY - vEdge1.mdblY) * mdblFacY) + 2 * intAddOnePixel - 1)
            End If
        Else
            If vblnForFill Then
                Return New Rectangle(vEdge1.mdblX * mdblFacX, vEdge1.mdblY * mdblFacY, (vEdge2.mdblX - vEdge1.mdblX) * mdblFacX, (vEdge2.mdblY - vEdge1.mdblY) * mdblFacY)
            Else
                Return New Rectangle(vEdge1.mdblX * mdblFacX, vEdge1.mdblY * mdblFacY, CInt((vEdge2.mdblX - vEdge1.mdblX) * mdblFacX) - 1, CInt((vEdge2.mdblY - vEdge1.mdblY) * mdblFacY) - 1)
            End If
        End If
    End Function

    ''' <summary>
    ''' Same box as RectangleOfCircle but in unscaled coordinates, for callers that already work in
    ''' pixels. Being Shared, it does not depend on the instance factors.
    ''' </summary>
    Friend Shared Function RectangleOfCircleNoFac(ByVal vCentre As clsVector, ByVal vdblRadius As Double, ByVal vblnForFill As Boolean) As Rectangle
        Dim sngR_X As Double, sngR_Y As Double

        sngR_X = vdblRadius
        sngR_Y = vdblRadius

        If vblnForFill Then
            Return New Rectangle(vCentre.mdblX - sngR_X, vCentre.mdblY - sngR_X, 2 * sngR_X, 2 * sngR_Y)
        Else
            Return New Rectangle(vCentre.mdblX - sngR_X, vCentre.mdblY - sngR_Y, CInt(2 * sngR_X) - 1, CInt(2 * sngR_Y) - 1)
        End If
    End Function

    ''' <summary>
    ''' Unscaled counterpart of RectangleOfEdges, without the extra-pixel option.
    ''' </summary>
    Friend Shared Function RectangleOfEdgesNoFac(ByVal vEdge1 As clsVector, ByVal vEdge2 As clsVector, ByVal vblnForFill As Boolean) As Rectangle
        If vblnForFill Then
            Return New Rectangle(vEdge1.mdblX, vEdge1.mdblY, vEdge2.mdblX - vEdge1.mdblX, vEdge2.mdblY - vEdge1.mdblY)
        Else
            Return New Rectangle(vEdge1.mdblX, vEdge1.mdblY, CInt(vEdge2.mdblX - vEdge1.mdblX) - 1, CInt(vEdge2.mdblY - vEdge1.mdblY) - 1)
        End If
    End Function

    ''' <summary>
    ''' The four corner helpers give the outermost pixels of the scaled rectangle. Right and bottom
    ''' coordinates are reduced by one so the corners fall on the same pixels as an outline from
    ''' RectangleOfEdges.
    ''' </summary>
    Friend Function TopLeftPoint(ByVal vEdge1 As clsVector, ByVal vEdge2 As clsVector) As Point
        Return New Point(vEdge1.mdblX * mdblFacX, vEdge1.mdblY * mdblFacY)
    End Function
    Friend Function TopRightPoint(ByVal vEdge1 As clsVector, ByVal vEdge2 As clsVector) As Point
        Return New Point(CInt(vEdge2.mdblX * mdblFacX) - 1, vEdge1.mdblY * mdblFacY)
    End Function
    Friend Function BottomLeftPoint(ByVal vEdge1 As clsVector, ByVal vEdge2 As clsVector) As Point
        Return New Point(vEdge1.mdblX * mdblFacX, CInt(vEdge2.mdblY * mdblFacY) - 1)
    End Function
    Friend Function BottomRightPoint(ByVal vEdge1 As clsVector, ByVal vEdge2 As clsVector) As Point
        Return New Point(CInt(vEdge2.mdblX * mdblFacX) - 1, CInt(vEdge2.mdblY * mdblFacY) - 1)
    End Function

    Friend Function PointOfVector(ByVal vVector As clsVector) As Point
        Return New Point(vVector.mdblX * mdblFacX, vVector.mdblY * mdblFacY)
    End Function

    ''' <summary>
    ''' Scales a single coordinate. For example, 12.5 with mdblFacX 2 returns 25. The conversion to
    ''' Integer rounds.
    ''' </summary>
    Friend Function PaintX(ByVal vdblValueX As Double) As Integer
        Return vdblValueX * mdblFacX
    End Function
    Friend Function PaintY(ByVal vdblValueY As Double) As Integer
        Return vdblValueY * mdblFacY
    End Function

#Region "Invalidate"
    ''' <summary>
    ''' Passes False so only the PictureBox itself is invalidated, not its child controls.
    ''' </summary>
    Friend Sub InvalidateRegion(ByVal vRectangle As Rectangle)
        mpic.Invalidate(vRectangle, False)
    End Sub
    Friend Sub InvalidateRegion(ByVal vCentre As clsVector, ByVal vdblRadius As Double, ByVal vSpeed As clsVector)
        InvalidateRegion(InvalidationRectangle(vCentre, vdblRadius, vSpeed))
    End Sub
    Friend Sub InvalidateRegion(ByVal vEdgeTL As clsVector, ByVal vEdgeBR As clsVector, ByVal vSpeed As clsVector, ByVal vblnAddOnePixelToEachDirection As Boolean)
        InvalidateRegion(InvalidationRectangle(vEdgeTL, vEdgeBR, vSpeed, vblnAddOnePixelToEachDirection))
    End Sub

    ''' <summary>
    ''' Covers the circle now and, when it is moving, the circle at the look-ahead position, joined
    ''' with Rectangle.Union. The result is then widened by one pixel on every side to catch
    ''' rounding at the rim. A Nothing or zero speed skips the look-ahead part.
    ''' </summary>
    Friend Function InvalidationRectangle(ByVal vCentre As clsVector, ByVal vdblRadius As Double, ByVal vSpeed As clsVector) As Rectangle
        Dim recInv As Rectangle

        recInv = RectangleOfCircle(vCentre, vdblRadius, True, 1, 1)
        If (Not vSpeed Is Nothing AndAlso Not vSpeed.IsZero) Then
            recInv = Rectangle.Union(recInv, RectangleOfCircle(vCentre.Add(vSpeed, mdblEXTRA_INVALIDATE_TIME_S), vdblRadius, True, 1, 1))
        End If

        Return New Rectangle(recInv.X - 1, recInv.Y - 1, recInv.Width + 2, recInv.Height + 2)
    End Function
    ''' <summary>
    ''' Edge-based version of the same idea. Unlike the circle version it adds no fixed margin, so
    ''' any margin comes only from vblnAddOnePixelToEachDirection.
    ''' </summary>
    Friend Function InvalidationRectangle(ByVal vEdgeTL As clsVector, ByVal vEdgeBR As clsVector, ByVal vSpeed As clsVector, ByVal vblnAddOnePixelToEachDirection As Boolean) As Rectangle
        Dim recInv As Rectangle

        recInv = RectangleOfEdges(vEdgeTL, vEdgeBR, True, vblnAddOnePixelToEachDirection)
        If (Not vSpeed Is Nothing AndAlso Not vSpeed.IsZero) Then
            recInv = Rectangle.Union(recInv, RectangleOfEdges(vEdgeTL.Add(vSpeed, mdblEXTRA_INVALIDATE_TIME_S), vEdgeBR.Add(vSpeed, mdblEXTRA_INVALIDATE_TIME_S), True, vblnAddOnePixelToEachDirection))
        End If

        Return recInv
    End Function

    Friend Sub InvalidateAll()
        mpic.Invalidate()
    End Sub
#End Region

    Friend Sub SetPaintFac(ByVal vdblFacX As Double, ByVal vdblFacY As Double)
        mdblFacX = vdblFacX
        mdblFacY = vdblFacY
    End Sub

    ''' <summary>
    ''' Draws light lines on the top and left edges and shadow lines on the bottom and right, giving
    ''' a raised look. The corners are shared between lines.
    ''' </summary>
    Friend Sub Draw3dBorder(ByVal g As Graphics, ByVal vEdgeTL As clsVector, ByVal vEdgeBR As clsVector, ByVal vpenLight As Pen, ByVal vpenShadow As Pen)
        g.DrawLine(vpenLight, TopLeftPoint(vEdgeTL, vEdgeBR), TopRightPoint(vEdgeTL, vEdgeBR))
        g.DrawLine(vpenLight, TopLeftPoint(vEdgeTL, vEdgeBR), BottomLeftPoint(vEdgeTL, vEdgeBR))
        g.DrawLine(vpenShadow, BottomLeftPoint(vEdgeTL, vEdgeBR), BottomRightPoint(vEdgeTL, vEdgeBR))
        g.DrawLine(vpenShadow, TopRightPoint(vEdgeTL, vEdgeBR), BottomRightPoint(vEdgeTL, vEdgeBR))
    End Sub

    ''' <summary>
    ''' Disposes the object when it is not Nothing, so callers can pass unassigned pens and brushes.
    ''' </summary>
    Friend Sub DisposeObj(ByVal vbru As Brush)
        If Not vbru Is Nothing Then vbru.Dispose()
    End Sub
    Friend Sub DisposeObj(ByVal vpen As Pen)
        If Not vpen Is Nothing Then vpen.Dispose()
    End Sub

    ''' <summary>
    ''' Maps a palette number to a base colour: 1 and 2 are grays, and 3 to 8 are red, cyan, orange,
    ''' light green, light blue and yellow. Any other number, including 0, gives Black.
    ''' </summary>
    Friend Shared Function MainCol(ByVal vintPalette As Integer) As Color
        Select Case vintPalette
            Case 1 : Return mcolGRAY_169_DARK
            Case 2 : Return mcolGRAY_211_LIGHT
            Case 3 : Return mcolSPECTRUM_RED
            Case 4 : Return mcolSPECTRUM_CYAN
            Case 5 : Return mcolSPECTRUM_ORANGE
            Case 6 : Return mcolSPECTRUM_LGREEN
            Case 7 : Return mcolSPECTRUM_LBLUE
            Case 8 : Return mcolSPECTRUM_YELLOW
            Case Else : Return Color.Black
        End Select
    End Function

    ''' <summary>
    ''' Multiple bricks fade from the background toward white as touches remain. For example,
    ''' mintMaxTouches 5 and mintTouches 1 pass 4/8 = 0.5 to ColTransition. Every other brick type
    ''' uses its own stored colour.
    ''' </summary>
    Private Function MainCol(ByVal vBrick As clsBrick) As Color
        Select Case vBrick.meintType
            Case clsBrick.menuType.Multiple
                Return clsColors.ColTransition(mpic.BackColor, Color.White, (vBrick.mintMaxTouches - vBrick.mintTouches) / mintN_MULTIPLE)
            Case Else
                Return vBrick.mcolColor
        End Select
    End Function
    ''' <summary>
    ''' Glass and transmitters take their stored colour passed through ColTransition toward black
    ''' before any pattern is applied.
    ''' </summary>
    Private Function MainCol(ByVal vGlass As clsGlass) As Color
        Return clsColors.ColTransition(vGlass.mcolColor, Color.Black, 0.5)
    End Function
    Private Function MainCol(ByVal vTransmitter As clsTransmitter) As Color
        Return clsColors.ColTransition(vTransmitter.mcolColor, Color.Black, msngTRANSMITTER)
    End Function
    Private Function MainCol(ByVal vWall As clsWall) As Color
        Select Case vWall.meintType
            Case clsWall.menuType.Wall : Return mcolWall
            Case clsWall.menuType.Trap : Return mcolTrap
            Case Else : UnexpectedCase("")
        End Select
    End Function

    ''' <summary>
    ''' Each brick factory returns a new object built from MainCol(vBrick). The hard variants add a
    ''' hatch pattern over that colour.
    ''' </summary>
    Friend Function BruBrickSoft(ByVal vBrick As clsBrick) As Brush
        Return New SolidBrush(MainCol(vBrick))
    End Function
    Friend Function BruBrickHard(ByVal vBrick As clsBrick) As Brush
        Return New HatchBrush(mhstBrickHard, MainCol(vBrick))
    End Function
    Friend Function BruBrickHardMid(ByVal vBrick As clsBrick) As Brush
        ' The middle of a hard brick uses a second hatch and passes msngSHADOW_HARD_MID to
        ' ColTransition.
        Return New HatchBrush(mhstBrickHardMid, clsColors.ColTransition(MainCol(vBrick), Color.Black, msngSHADOW_HARD_MID))
    End Function
    Friend Function BruBrickMultiple(ByVal vBrick As clsBrick) As Brush
        Return New SolidBrush(MainCol(vBrick))
    End Function

    ''' <summary>
    ''' Border pens for 3D edges: the Light variants pass msngLIGHT toward white and the Shadow
    ''' variants pass msngSHADOW toward black. They are meant to pair with Draw3dBorder.
    ''' </summary>
    Friend Function PenBrickSoftBorderLight(ByVal vBrick As clsBrick) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vBrick), Color.White, msngLIGHT))
    End Function
    Friend Function PenBrickSoftBorderShadow(ByVal vBrick As clsBrick) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vBrick), Color.Black, msngSHADOW))
    End Function
    ''' <summary>
    ''' Photo bricks ignore the brick and always use fixed mid and dark gray borders.
    ''' </summary>
    Friend Function PenBrickSoftPhotoBorderLight(ByVal vBrick As clsBrick) As Pen
        Return New Pen(mcolGRAY_128)
    End Function
    Friend Function PenBrickSoftPhotoBorderShadow(ByVal vBrick As clsBrick) As Pen
        Return New Pen(mcolGRAY_64)
    End Function
    Friend Function PenBrickHardBorderLight(ByVal vBrick As clsBrick) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vBrick), Color.White, msngLIGHT))
    End Function
    Friend Function PenBrickHardBorderShadow(ByVal vBrick As clsBrick) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vBrick), Color.Black, msngSHADOW))
    End Function
    Friend Function PenBrickMultipleBorderLight(ByVal vBrick As clsBrick) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vBrick), Color.White, msngLIGHT))
    End Function
    Friend Function PenBrickMultipleBorderShadow(ByVal vBrick As clsBrick) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vBrick), Color.Black, msngSHADOW))
    End Function

    ''' <summary>
    ''' The three glass brushes differ only in hatch style, so the kind of glass can be read from
    ''' the pattern.
    ''' </summary>
    Friend Function BruGlassTurn(ByVal vGlass As clsGlass) As Brush
        Return New HatchBrush(mhstGlassTurn, MainCol(vGlass))
    End Function
    Friend Function BruGlassSlowDown(ByVal vGlass As clsGlass) As Brush
        Return New HatchBrush(mhstGlassSlowDown, MainCol(vGlass))
    End Function
    Friend Function BruGlassAccelerate(ByVal vGlass As clsGlass) As Brush
        Return New HatchBrush(mhstGlassAccelerate, MainCol(vGlass))
    End Function
    ''' <summary>
    ''' Both glass border pens pass toward black, the light one with the smaller factor.
    ''' </summary>
    Friend Function PenGlassLight(ByVal vGlass As clsGlass) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vGlass), Color.Black, msngLIGHT_GLASS))
    End Function
    Friend Function PenGlassShadow(ByVal vGlass As clsGlass) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vGlass), Color.Black, msngSHADOW))
    End Function

    ''' <summary>
    ''' Transmitters use a sphere hatch over their darkened colour, with border pens built the same
    ''' way as the glass ones.
    ''' </summary>
    Friend Function BruTransmitter(ByVal vTransmitter As clsTransmitter) As Brush
        Return New HatchBrush(mhstTransmitter, MainCol(vTransmitter))
    End Function
    Friend Function PenTransmitterLight(ByVal vTransmitter As clsTransmitter) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vTransmitter), Color.Black, msngLIGHT_TRANSMITTER))
    End Function
    Friend Function PenTransmitterShadow(ByVal vTransmitter As clsTransmitter) As Pen
        Return New Pen(clsColors.ColTransition(MainCol(vTransmitter), Color.Black, msngSHADOW))
    End Function

    ''' <summary>
    ''' A plain wall is solid. A trap is a wave hatch, either in trap colour over transparent, or,
    ''' while the shared clsWall.mdblTrapToWall is above zero, with both hatch colours passed toward
    ''' the wall colour by that factor.
    ''' </summary>
    Friend Function BruWall(ByVal vWall As clsWall) As Brush
        Select Case vWall.meintType
            Case clsWall.menuType.Wall
                Return New SolidBrush(MainCol(vWall))
            Case clsWall.menuType.Trap
                If clsWall.mdblTrapToWall > 0 Then
                    Return New HatchBrush(HatchStyle.Wave, clsColors.ColTransition(mcolTrap, mcolWall, clsWall.mdblTrapToWall), clsColors.ColTransition(mpic.BackColor, mcolWall, clsWall.mdblTrapToWall))
                Else
                    Return New HatchBrush(HatchStyle.Wave, MainCol(vWall), Color.Transparent)
                End If
            Case Else
                UnexpectedCase("")
        End Select
    End Function

End Class
End Namespace
