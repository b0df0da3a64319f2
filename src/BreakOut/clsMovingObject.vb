' Moves a circular object and predicts its collisions with bats, bricks, walls, glass panes and
' transmitters within a time window. Each public CollisionWith rejects repeat hits on the last
' object and builds or reuses a per-refresh clsMovement. It then culls far objects with a bounding
' circle and reduces the object to line segments offset by the radius, plus zero-radius corner
' circles. The private line and circle tests rotate everything so the ball travels along +x from
' the origin, compute the hit distance and the mirrored direction, and rotate the new speed back.
' SetLastCollision and the shared counters carry state between calls; Move and Transmit change the
' position and invalidate the repaint area.
Namespace BreakOut
Friend Class clsMovingObject
    ''' <summary>
    ''' Minimum gap in seconds between two hits on the same object while the ball spins; closer
    ''' repeat hits are discarded by the bat, brick and wall overloads.
    ''' </summary>
    Friend Const mdblROTATING_COLLISION_GAP_S As Double = 0.0001
    ''' <summary>
    ''' Used three ways: extra margin in the bat cull distance, weight when combining a moving bat's
    ''' speed, and normal length for a Turn glass deflection.
    ''' </summary>
    Friend Const mdblSPIN As Double = 0.5
    ''' <summary>
    ''' Shared by all instances: mlngCollTotal counts every bounding-circle test in the bat and
    ''' rectangle paths, and mlngCollShort counts those that stopped there because the object was
    ''' out of reach.
    ''' </summary>
    Friend Shared mlngCollTotal As Long
    Friend Shared mlngCollShort As Long
    Friend mCentre As clsVector
    Friend mSpeed As clsVector
    Friend mdblRadius As Double
    ''' <summary>
    ''' Spin rate read by the repeat-hit filters; when nonzero, the last object may be hit again
    ''' once the gap has passed.
    ''' </summary>
    Friend mdblRotateAnglePerSec As Double
    ''' <summary>
    ''' Refresh ID for which mMovement was last built by CalcMovement.
    ''' </summary>
    Private mintLastRefreshID As Integer
    ''' <summary>
    ''' Object hit last, compared by reference with Is, so the next checks can skip or filter a hit
    ''' on that same object.
    ''' </summary>
    Friend mobjLastCollision As Object
    ''' <summary>
    ''' Time of the last collision; together with vdtmLastRefresh it measures the gap for spinning
    ''' balls.
    ''' </summary>
    Private mdtmLastCollision As DateTime
    ''' <summary>
    ''' Count of consecutive near-zero-gap collisions set through SetLastCollision; above 5, the bat
    ''' and wall checks return no collision.
    ''' </summary>
    Private mintSimultaneousCollisions As Integer

    ''' <summary>
    ''' Rotation data for mSpeed, cached once per refresh by CalcMovement and shared by the brick,
    ''' wall, glass and transmitter checks.
    ''' </summary>
    Private mMovement As clsMovement
    '----------------------------------------------------------------------------
    Friend Function Touches(ByVal vRectangle As clsRectangle) As Boolean
        Return Touches(vRectangle, mdblRadius)
    End Function
    ''' <summary>
    ''' Tests overlap of a circle of radius vdblMyRadius at mCentre with an axis-aligned rectangle;
    ''' the corners in mEdgeTL and mEdgeBR may come in either order, so each axis is sorted into min
    ''' and max first.
    ''' </summary>
    Friend Function Touches(ByVal vRectangle As clsRectangle, ByVal vdblMyRadius As Double) As Boolean

        Dim blnInHorInterval As Boolean
        Dim blnInVerInterval As Boolean
        Dim dblMinX, dblMaxX As Double
        Dim dblMinY, dblMaxY As Double

        '   minimum and maximum of rectangle
        If vRectangle.mEdgeTL.mdblX < vRectangle.mEdgeBR.mdblX Then
            dblMinX = vRectangle.mEdgeTL.mdblX
            dblMaxX = vRectangle.mEdgeBR.mdblX
        Else
            dblMinX = vRectangle.mEdgeBR.mdblX
            dblMaxX = vRectangle.mEdgeTL.mdblX
        End If
        If vRectangle.mEdgeTL.mdblY < vRectangle.mEdgeBR.mdblY Then
            dblMinY = vRectangle.mEdgeTL.mdblY
            dblMaxY = vRectangle.mEdgeBR.mdblY
        Else
            dblMinY = vRectangle.mEdgeBR.mdblY
            dblMaxY = vRectangle.mEdgeTL.mdblY
        End If


        ' A centre inside the rectangle on both axes means overlap whatever the radius.
        blnInHorInterval = IntervalContains(mCentre.mdblX, dblMinX, dblMaxX, True)
        blnInVerInterval = IntervalContains(mCentre.mdblY, dblMinY, dblMaxY, True)

        '   -------- enclosed -------
        If blnInHorInterval And blnInVerInterval Then
            Return True
        End If

        '   --------- 1 Circle longer than 1 edge --------

        '   not in any interval
        If Not IntervalContains(mCentre.mdblX, dblMinX - vdblMyRadius, dblMaxX + vdblMyRadius, True) Then
            ' The centre lies outside the rectangle widened by the radius on this axis, so no part
            ' of the circle can reach it.
            Return False
        End If
        If Not IntervalContains(mCentre.mdblY, dblMinY - vdblMyRadius, dblMaxY + vdblMyRadius, True) Then
            Return False
        End If

        '   ------- two circles shorter than 1 edge ----------

        '   in one interval AND maybe in the other at its end point
        If blnInHorInterval Or blnInVerInterval Then
            ' Here the centre is inside one axis interval and within the radius band of the other,
            ' so the circle meets a side straight on; e.g. rectangle x 0..100, y 0..10, radius 5
            ' and centre (50, 13) return True.
            Return True
        End If

        '   ------- other extremes -----

        '   maybe in no interval at end point of one edge
        If Touches(dblMinX, dblMinY, vdblMyRadius) Then
            ' Only the corner regions remain, where the widened box overstates the reach, so a
            ' corner must lie within the radius; e.g. centre (104, 14) with radius 5 passes the
            ' widened checks but is √32 ≈ 5.66 from corner (100, 10), so the result is False.
            Return True
        End If
        If Touches(dblMaxX, dblMinY, vdblMyRadius) Then
            Return True
        End If
        If Touches(dblMinX, dblMaxY, vdblMyRadius) Then
            Return True
        End If
        If Touches(dblMaxX, dblMaxY, vdblMyRadius) Then
            Return True
        End If

        '   not Touches or IsInside
        Return False
    End Function
    '----------------------------------------------------------------------------
    Friend Function IsInside(ByVal vRectangle As clsRectangle) As Boolean
        '   no collision with outer Rect (even maximum before last refresh)
        Dim blnInHorInterval As Boolean
        ' True when the whole circle lies inside the rectangle: each side is pulled in by
        ' mdblRadius and the centre must fall in the smaller box, e.g. x 0..100 with radius 5
        ' leaves 5..95.
        Dim blnInVerInterval As Boolean
        Dim dblMinX, dblMaxX As Double
        Dim dblMinY, dblMaxY As Double

        '   minimum and maximum of rectangle
        dblMinX = MinDbl(vRectangle.mEdgeTL.mdblX, vRectangle.mEdgeBR.mdblX)
        dblMaxX = MaxDbl(vRectangle.mEdgeTL.mdblX, vRectangle.mEdgeBR.mdblX)
        dblMinY = MinDbl(vRectangle.mEdgeTL.mdblY, vRectangle.mEdgeBR.mdblY)
        dblMaxY = MaxDbl(vRectangle.mEdgeTL.mdblY, vRectangle.mEdgeBR.mdblY)

        dblMinX += mdblRadius
        dblMaxX -= mdblRadius
        dblMinY += mdblRadius
        dblMaxY -= mdblRadius

        blnInHorInterval = IntervalContains(mCentre.mdblX, dblMinX, dblMaxX, True)
        blnInVerInterval = IntervalContains(mCentre.mdblY, dblMinY, dblMaxY, True)

        Return blnInHorInterval And blnInVerInterval
    End Function
    '----------------------------------------------------------------------------
    Friend Function Touches(ByVal vdblX As Double, ByVal vdblY As Double, ByVal vdblMyRadius As Double) As Boolean
        Dim dblDiffX As Double
        Dim dblDiffY As Double

        dblDiffX = vdblX - mCentre.mdblX
        dblDiffY = vdblY - mCentre.mdblY
        Return (dblDiffX * dblDiffX + dblDiffY * dblDiffY) <= vdblMyRadius * vdblMyRadius
    End Function
    '----------------------------------------------------------------------------
    Friend Function Touches(ByVal vCircle As clsCircle) As Boolean
        Dim dblDiffX As Double
        Dim dblDiffY As Double

        dblDiffX = vCircle.mCentre.mdblX - mCentre.mdblX
        dblDiffY = vCircle.mCentre.mdblY - mCentre.mdblY

        Return (dblDiffX * dblDiffX + dblDiffY * dblDiffY) <= _
                    (mdblRadius + vCircle.mdblRadius) * (mdblRadius + vCircle.mdblRadius)
    End Function
    '----------------------------------------------------------------------------
    Friend Function Touches(ByVal vBat As clsBat) As Boolean

        ' A bat is treated as its middle rectangle plus the circles Circle1 and Circle2; the first
        ' part touched ends the test.
        If Touches(vBat.MiddleRectangle) Then
            Return True
        End If
        If Touches(vBat.Circle1) Then
            Return True
        End If
        If Touches(vBat.Circle2) Then
            Return True
        End If
        Return False
    End Function
    '----------------------------------------------------------------------------
    Private Sub CalcMovement(ByVal vScreen As clsScreen)
        ' mMovement is rebuilt only when the refresh ID changes, so all checks in one refresh
        ' share matrices built from mSpeed as it was at the first call.
        If vScreen.mintRefreshID = mintLastRefreshID Then Exit Sub

        mMovement = New clsMovement(mSpeed)
        mintLastRefreshID = vScreen.mintRefreshID
    End Sub
    '----------------------------------------------------------------------------
    Friend Function CollisionWith( _
                    ByVal vBat As clsBat, ByVal vintBatIndex As Integer, _
                    ByVal vScreen As clsScreen, ByVal vdblTestUntil_s As Double, _
                    ByVal vdtmLastRefresh As DateTime) _
                    As clsFirstCollision1OfFixObj

        Dim dblCollDist As Double
        Dim VertEdgeTL As clsVector
        Dim VertEdgeBR As clsVector
        Dim LocalMovement As clsMovement
        ' Every early Return hands this back as constructed, before any candidate has been passed
        ' to Check.
        Dim FirstCollision As New clsFirstCollision1OfFixObj(vBat, vintBatIndex, vdblTestUntil_s)

        '   check collision with
        '       - left edge of BAT if BAT Vertical and ballspeed > 0
        '       - right edge of BAT if BAT Vertical and ballspeed < 0
        '       - upper edge of BAT if BAT Horizontal and ballspeed < 0
        '       - lower edge of BAT if BAT Horizontal and ballspeed > 0

        If mSpeed.IsZero Then
            Return FirstCollision
        End If
        '   same object (circle or line of bat) with same speed -> no collision
        If vBat Is mobjLastCollision And mdblRotateAnglePerSec = 0 Then
            Return FirstCollision
        End If

        ' More than 5 near-simultaneous collisions in a row (see SetLastCollision): the bat is not
        ' tested until the counter resets.
        If mintSimultaneousCollisions > 5 Then
            Return FirstCollision
        End If

        CalcMovement(vScreen)
        ' Against a moving bat, the ball's speed relative to the bat is used so the bat can be
        ' treated as standing still; a still bat reuses the cached mMovement.
        If vBat.mSpeed.IsZero Then
            LocalMovement = mMovement
        Else
            LocalMovement = New clsMovement(mSpeed.Subtract(vBat.mSpeed))
        End If

        ' Example: radius 5, relative speed 200, 0.05 s, half length 40 gives 5 + 10 + 0.5 + 40 = 55.5.
        dblCollDist = mdblRadius + LocalMovement.mdblSpeedLength * vdblTestUntil_s _
                                       + mdblSPIN + vBat.mdblHalfLength

        ' If the bat centre is farther than dblCollDist, no part of the bat is reachable within
        ' vdblTestUntil_s, and the test ends counted as short.
        mlngCollTotal += 1
        If vBat.mCentre.DistanceSquare(mCentre) > dblCollDist * dblCollDist Then
            mlngCollShort += 1
            Return FirstCollision
        End If

        '   relative coordinates
        VertEdgeTL = vBat.EdgeTL.Subtract(mCentre)
        VertEdgeBR = vBat.EdgeBR.Subtract(mCentre)

        ' Bat corners are now relative to the ball centre, because the line test treats the ball
        ' as sitting at the origin.
        If vBat.meintOrientation = clsBat.menuOrientation.Horizontal Then
            Dim dblMinY As Double
            Dim dblMaxY As Double

            ' The long sides are moved out by the ball radius, so the centre reaching one of these
            ' lines is the moment the rim touches the side; the span of each line stays the bat's
            ' own corner span.
            dblMinY = MinDbl(VertEdgeTL.mdblY - mdblRadius, VertEdgeBR.mdblY - mdblRadius)
            dblMaxY = MaxDbl(VertEdgeTL.mdblY + mdblRadius, VertEdgeBR.mdblY + mdblRadius)

            '   check topedge and botedge of bat
            FirstCollision.Check(CollisionWith(New clsLine(VertEdgeTL.mdblX, dblMinY, _
                                                           VertEdgeBR.mdblX, dblMinY), _
                        LocalMovement, clsScreen.menuFixObjType.Bat))
            FirstCollision.Check(CollisionWith(New clsLine(VertEdgeTL.mdblX, dblMaxY, _
                                                           VertEdgeBR.mdblX, dblMaxY), _
                        LocalMovement, clsScreen.menuFixObjType.Bat))
        Else
            Dim dblMinX As Double
            Dim dblMaxX As Double

            ' Vertical bat: the same radius offset, applied to the left and right sides.
            dblMinX = MinDbl(VertEdgeTL.mdblX - mdblRadius, VertEdgeBR.mdblX - mdblRadius)
            dblMaxX = MaxDbl(VertEdgeTL.mdblX + mdblRadius, VertEdgeBR.mdblX + mdblRadius)

            '   check lonedge and hiredge of bat
            FirstCollision.Check(CollisionWith( _
                    New clsLine(dblMinX, VertEdgeTL.mdblY, dblMinX, VertEdgeBR.mdblY), _
                        LocalMovement, clsScreen.menuFixObjType.Bat))
            FirstCollision.Check(CollisionWith( _
                    New clsLine(dblMaxX, VertEdgeTL.mdblY, dblMaxX, VertEdgeBR.mdblY), _
                        LocalMovement, clsScreen.menuFixObjType.Bat))
        End If

        '   check collision with corners of bat
        FirstCollision.Check(CollisionWith(vBat.Circle1, LocalMovement, mdblRadius))
        ' Circle1 and Circle2 are passed in screen coordinates, unlike the lines above, because
        ' the circle test subtracts mCentre itself and adds the ball radius.
        FirstCollision.Check(CollisionWith(vBat.Circle2, LocalMovement, mdblRadius))

        '   moving BAT: add its speed to the new speed
        If FirstCollision.mCollision IsNot Nothing AndAlso Not vBat.mSpeed.IsZero Then
            ' The bounced direction is combined with the bat's speed through Add with mdblSPIN;
            ' SetLength then restores the ball's own speed, so a moving bat changes only the
            ' direction.
            FirstCollision.mCollision.mNewSpeed = _
                    FirstCollision.mCollision.mNewSpeed.Add(vBat.mSpeed, mdblSPIN)

            FirstCollision.mCollision.mNewSpeed.SetLength(mSpeed.Length)
        End If
        '-------------------------------------------------------------
        '   eliminate rotating collision detection
        '-------------------------------------------------------------
        If vBat Is mobjLastCollision And Not mdblRotateAnglePerSec = 0 _
                    AndAlso FirstCollision.mCollision IsNot Nothing _
                    AndAlso (vdtmLastRefresh.Subtract(mdtmLastCollision).TotalSeconds _
                        + FirstCollision.mCollision.mdblTime_s) _
                        < mdblROTATING_COLLISION_GAP_S Then
            ' While spinning, the same object may be hit again, but not within
            ' mdblROTATING_COLLISION_GAP_S: the gap is the time from the last collision to
            ' vdtmLastRefresh plus the new hit time, e.g. 0.00003 s + 0.00005 s = 0.00008 s drops
            ' the hit.
            FirstCollision.mCollision = Nothing
        End If
        Return FirstCollision
    End Function
    '----------------------------------------------------------------------------
    Friend Function CollisionWith( _
                    ByVal vBrick As clsBrick, ByVal vintBrickIndex As Integer, _
                    ByVal vScreen As clsScreen, ByVal vdblTestUntil_s As Double, _
                    ByVal vdtmLastRefresh As DateTime) _
                    As clsFirstCollision1OfFixObj

        Dim FirstCollision As New clsFirstCollision1OfFixObj(vBrick, vintBrickIndex, vdblTestUntil_s)
        '   same object (circle or line of bat) with same speed -> no collision
        '-------------------------------------------------------------
        '   fix, and less whipping
        '-------------------------------------------------------------
        If vBrick Is mobjLastCollision And mdblRotateAnglePerSec = 0 Then
            Return FirstCollision
        End If

        ' Bricks have no zero-speed or simultaneous-collision check here; a zero speed yields an
        ' mMovement of length 0, which the rectangle test rejects at once.
        CalcMovement(vScreen)
        CollisionWith(vBrick, mMovement, vdblTestUntil_s, FirstCollision, _
                   mdblRadius, clsScreen.menuFixObjType.Brick)

        '-------------------------------------------------------------
        '   eliminate rotating collision detection
        '-------------------------------------------------------------
        If vBrick Is mobjLastCollision And Not mdblRotateAnglePerSec = 0 _
                    AndAlso FirstCollision.mCollision IsNot Nothing _
                    AndAlso (vdtmLastRefresh.Subtract(mdtmLastCollision).TotalSeconds _
                        + FirstCollision.mCollision.mdblTime_s) _
                        < mdblROTATING_COLLISION_GAP_S Then
            ' Same spinning repeat-hit filter as for the bat.
            FirstCollision.mCollision = Nothing
        End If
        Return FirstCollision
    End Function
    '----------------------------------------------------------------------------
    Friend Function CollisionWith( _
                   ByVal vWall As clsWall, ByVal vintWallIndex As Integer, _
                   ByVal vScreen As clsScreen, ByVal vdblTestUntil_s As Double, _
                   ByVal vdtmLastRefresh As DateTime) _
                   As clsFirstCollision1OfFixObj

        Dim dblMyRadius As Double
        Dim FirstCollision As New clsFirstCollision1OfFixObj(vWall, vintWallIndex, vdblTestUntil_s)

        '   same object (circle or line of bat) with same speed -> no collision
        '-------------------------------------------------------------
        '   fix, and less whipping
        '-------------------------------------------------------------
        If vWall Is mobjLastCollision And mdblRotateAnglePerSec = 0 Then
            Return FirstCollision
        End If

        ' Same limit as in the bat check; bricks, glass and transmitters are still tested when it
        ' applies.
        If mintSimultaneousCollisions > 5 Then
            Return FirstCollision
        End If

        CalcMovement(vScreen)
        '----------------------------------------------------------------------------
        '   fix every ball from a trap
        '   corner collision of ball and Trapstrip wall
        '   collision of corner of ball with a line of the trap wall
        '----------------------------------------------------------------------------
        If vWall.meintType = clsWall.menuType.Trap _
                    And clsWall.mdblTrapToWall = 0 Then
            ' A trap wall, while clsWall.mdblTrapToWall is 0, is tested along its Merian line with
            ' the radius from IIfDbl rather than as a full outline with mdblRadius.
            dblMyRadius = IIfDbl(True, 0, mdblRadius)
            CollisionWith(vWall, mMovement, vdblTestUntil_s, FirstCollision, _
                       dblMyRadius, clsScreen.menuFixObjType.Wall, clsGlass.menuType.None, True)
        Else
            CollisionWith(vWall, mMovement, vdblTestUntil_s, FirstCollision, _
                       mdblRadius, clsScreen.menuFixObjType.Wall)
        End If

        '-------------------------------------------------------------
        '   eliminate rotating collision detection
        '-------------------------------------------------------------
        If vWall Is mobjLastCollision And Not mdblRotateAnglePerSec = 0 _
                    AndAlso FirstCollision.mCollision IsNot Nothing _
                    AndAlso (vdtmLastRefresh.Subtract(mdtmLastCollision).TotalSeconds _
                        + FirstCollision.mCollision.mdblTime_s) _
                        < mdblROTATING_COLLISION_GAP_S Then
            FirstCollision.mCollision = Nothing
        End If
        Return FirstCollision
    End Function
    '----------------------------------------------------------------------------
    Friend Function CollisionWith( _
               ByVal vGlass As clsGlass, ByVal vintGlassIndex As Integer, _
               ByVal vScreen As clsScreen, ByVal vdblTestUntil_s As Double) _
               As clsFirstCollision1OfFixObj

        Dim dblMyRadius As Double
        Dim FirstCollision As New clsFirstCollision1OfFixObj(vGlass, vintGlassIndex, vdblTestUntil_s)

        '   same object (circle or line of bat) with same speed -> no collision
        If vGlass Is mobjLastCollision Then
            ' A pane is skipped after any hit on it until another object becomes the last
            ' collision; its speed change keeps the ball moving forward, so it must not fire again
            ' while the ball crosses it.
            Return FirstCollision
        End If

        CalcMovement(vScreen)
        '----------------------------------------------------------------------------
        '   to fix every Ball from a trap
        '   corner collision of ball and Glass wall
        '   collision of corner of ball with a line of the trap wall
        '----------------------------------------------------------------------------
        dblMyRadius = IIfDbl(True, 0, mdblRadius)
        ' The glass type selects the speed change inside the line test; glass gets no corner
        ' circles.
        CollisionWith(vGlass, mMovement, vdblTestUntil_s, FirstCollision, _
                   dblMyRadius, clsScreen.menuFixObjType.Glass, vGlass.meintType)
        Return FirstCollision
    End Function
    '----------------------------------------------------------------------------
    Friend Function CollisionWith( _
                ByVal vTransmitter As clsTransmitter, ByVal vintTransmitterIndex As Integer, _
                ByVal vScreen As clsScreen, ByVal vdblTestUntil_s As Double) _
                As clsFirstCollision1OfFixObj

        Dim FirstCollision As New clsFirstCollision1OfFixObj(vTransmitter, vintTransmitterIndex, vdblTestUntil_s)

        '   same object (circle or line of bat) with same speed -> no collision
        If vTransmitter Is mobjLastCollision Then
            ' A transmitter likewise fires only once until another object is hit.
            Return FirstCollision
        End If

        CalcMovement(vScreen)
        ' Inside the rectangle test the transmitter box is shrunk by the radius, so the ball
        ' counts as hitting a side only once it has fully entered across it.
        CollisionWith(vTransmitter, mMovement, vdblTestUntil_s, FirstCollision, _
                   mdblRadius, clsScreen.menuFixObjType.Transmitter)
        Return FirstCollision
    End Function
    '----------------------------------------------------------------------------
    Private Sub CollisionWith( _
                  ByVal vRectangle As clsRectangle, ByVal vMovement As clsMovement, _
                  ByVal vdblTestUntil_s As Double, _
                  ByVal vFirstCollision As clsFirstCollision1OfFixObj, _
                  ByVal vdblMyRadius As Double, _
                  ByVal veintFixObjectType As clsScreen.menuFixObjType, _
                  Optional ByVal veintGlassType As clsGlass.menuType = clsGlass.menuType.None, _
                  Optional ByVal vblnUseMerian As Boolean = False)

        ' Tests the moving ball against a rectangle-shaped object: culls by distance, then passes
        ' each edge line and corner point to the private line and circle tests, handing every
        ' result to vFirstCollision.Check.
        Dim dblEnclosingCircleRadius As Double
        Dim dblDistanceSquare As Double
        Dim dblMinX, dblMaxX As Double
        Dim dblMinY, dblMaxY As Double
        Dim VertEdgeTL As clsVector
        Dim VertEdgeBR As clsVector

        ' With zero speed nothing can be hit, and the matrices of vMovement are Nothing.
        If vMovement.mdblSpeedLength = 0 Then Exit Sub

        '-------------------------------------------------------------
        '   eliminate unnecessary test
        '-------------------------------------------------------------
        '   maximum collision distance
        '   BRICK: fix collision before collision occurs
        '-------------------------------------------------------------
        If veintFixObjectType = clsScreen.menuFixObjType.Transmitter Then
            dblEnclosingCircleRadius = mMovement.mdblSpeedLength * vdblTestUntil_s + vRectangle.mdblCentreToEdgeLength - vdblMyRadius
        ElseIf vblnUseMerian Then
            dblEnclosingCircleRadius = vdblMyRadius + mMovement.mdblSpeedLength * vdblTestUntil_s + vRectangle.mdblCentreToMerianEnd
        Else
            dblEnclosingCircleRadius = vdblMyRadius + mMovement.mdblSpeedLength * vdblTestUntil_s + vRectangle.mdblCentreToEdgeLength
        End If

        ' The cull radius is the farthest the centre can travel in vdblTestUntil_s plus the
        ' object's reach from its centre; e.g. radius 5, speed 200, 0.05 s and centre-to-edge 30
        ' give 45, so centres more than 45 apart are skipped.
        mlngCollTotal += 1
        dblDistanceSquare = vRectangle.mCentre.DistanceSquare(mCentre)
        If dblDistanceSquare > dblEnclosingCircleRadius * dblEnclosingCircleRadius Then
            mlngCollShort += 1
            Exit Sub
        End If

        ' The Merian path uses the two points mMerian1 and mMerian2 instead of the corners; either
        ' way, the points become relative to the ball centre for the line test.
        If vblnUseMerian Then
            '   relative coordinates
            VertEdgeTL = vRectangle.mMerian1.Subtract(mCentre)
            VertEdgeBR = vRectangle.mMerian2.Subtract(mCentre)
        Else
            '   relative coordinates - transmitter round to center
            VertEdgeTL = vRectangle.mEdgeTL.Subtract(mCentre)
            VertEdgeBR = vRectangle.mEdgeBR.Subtract(mCentre)
        End If

        ' A transmitter box shrinks by the radius, and an empty result (box narrower than the
        ' ball) ends the test; other objects grow by the radius.
        If veintFixObjectType = clsScreen.menuFixObjType.Transmitter Then
            '   transmitter around center
            dblMinX = MinDbl(VertEdgeTL.mdblX + vdblMyRadius, VertEdgeBR.mdblX + vdblMyRadius)
            dblMaxX = MaxDbl(VertEdgeTL.mdblX - vdblMyRadius, VertEdgeBR.mdblX - vdblMyRadius)
            dblMinY = MinDbl(VertEdgeTL.mdblY + vdblMyRadius, VertEdgeBR.mdblY + vdblMyRadius)
            dblMaxY = MaxDbl(VertEdgeTL.mdblY - vdblMyRadius, VertEdgeBR.mdblY - vdblMyRadius)

            '-------------------------------------------------------------
            '   BRICK: fix collision before collision occurs
            '   or collision with tangled points at other brick
            '-------------------------------------------------------------
            If dblMinX > dblMaxX Or dblMinY > dblMaxY Then Exit Sub
        Else
            '   smaller with Radius of MyCircle  ( no effect fur BRICKs )
            dblMinX = MinDbl(VertEdgeTL.mdblX - vdblMyRadius, VertEdgeBR.mdblX - vdblMyRadius)
            dblMaxX = MaxDbl(VertEdgeTL.mdblX + vdblMyRadius, VertEdgeBR.mdblX + vdblMyRadius)
            dblMinY = MinDbl(VertEdgeTL.mdblY - vdblMyRadius, VertEdgeBR.mdblY - vdblMyRadius)
            dblMaxY = MaxDbl(VertEdgeTL.mdblY + vdblMyRadius, VertEdgeBR.mdblY + vdblMyRadius)
        End If

        ' Transmitter sides run between the shrunken corners; for other objects each side moves
        ' out by the radius but keeps the unshifted corner span, leaving the corners to the circle
        ' checks below.
        If veintFixObjectType = clsScreen.menuFixObjType.Transmitter Then
            '   each of the 4 Edges
            vFirstCollision.Check(CollisionWith(New clsLine( _
                    dblMinX, dblMinY, dblMinX, dblMaxY), _
                    vMovement, veintFixObjectType, veintGlassType))
            vFirstCollision.Check(CollisionWith(New clsLine( _
                    dblMaxX, dblMinY, dblMaxX, dblMaxY), _
                    vMovement, veintFixObjectType, veintGlassType))
            vFirstCollision.Check(CollisionWith(New clsLine( _
                    dblMinX, dblMinY, dblMaxX, dblMinY), _
                    vMovement, veintFixObjectType, veintGlassType))
            vFirstCollision.Check(CollisionWith(New clsLine( _
                    dblMinX, dblMaxY, dblMaxX, dblMaxY), _
                    vMovement, veintFixObjectType, veintGlassType))
        Else
            If vblnUseMerian Then
                '   only one vertical and one horizontal line of each brick
                Select Case vRectangle.meintOrientation
                    Case clsRectangle.menuOrientation.Horizontal
                        ' Horizontal Merian line: the offset line above, and for a nonzero radius
                        ' the one below; with radius 0 both offsets are the same line.
                        vFirstCollision.Check(CollisionWith(New clsLine( _
                                VertEdgeTL.mdblX, dblMinY, VertEdgeBR.mdblX, dblMinY), _
                                vMovement, veintFixObjectType, veintGlassType))
                        If vdblMyRadius <> 0 Then
                            vFirstCollision.Check(CollisionWith(New clsLine( _
                                    VertEdgeTL.mdblX, dblMaxY, VertEdgeBR.mdblX, dblMaxY), _
                                    vMovement, veintFixObjectType, veintGlassType))
                        End If

                    Case clsRectangle.menuOrientation.Vertical
                        vFirstCollision.Check(CollisionWith(New clsLine( _
                                dblMinX, VertEdgeTL.mdblY, dblMinX, VertEdgeBR.mdblY), _
                                vMovement, veintFixObjectType, veintGlassType))
                        If vdblMyRadius <> 0 Then
                            vFirstCollision.Check(CollisionWith(New clsLine( _
                                    dblMaxX, VertEdgeTL.mdblY, dblMaxX, VertEdgeBR.mdblY), _
                                    vMovement, veintFixObjectType, veintGlassType))
                        End If

                    Case Else
                        UnexpectedCase("")
                End Select
                ' The Merian path returns here, so the corner-circle checks below are not run for
                ' it.
                Exit Sub
            Else
                '   each horiz and vert. line of Wall
                vFirstCollision.Check(CollisionWith(New clsLine( _
                        dblMinX, VertEdgeTL.mdblY, dblMinX, VertEdgeBR.mdblY), _
                        vMovement, veintFixObjectType, veintGlassType))
                ' With radius 0 the min and max offsets coincide, so the second line would repeat
                ' the first.
                If vdblMyRadius <> 0 Then
                    vFirstCollision.Check(CollisionWith(New clsLine( _
                            dblMaxX, VertEdgeTL.mdblY, dblMaxX, VertEdgeBR.mdblY), _
                            vMovement, veintFixObjectType, veintGlassType))
                End If

                vFirstCollision.Check(CollisionWith(New clsLine( _
                        VertEdgeTL.mdblX, dblMinY, VertEdgeBR.mdblX, dblMinY), _
                        vMovement, veintFixObjectType, veintGlassType))
                If vdblMyRadius <> 0 Then
                    vFirstCollision.Check(CollisionWith(New clsLine( _
                            VertEdgeTL.mdblX, dblMaxY, VertEdgeBR.mdblX, dblMaxY), _
                            vMovement, veintFixObjectType, veintGlassType))
                End If
            End If
        End If

        ' Glass and transmitters get no corner checks; other objects add zero-radius circles at
        ' the corners, which the circle test grows by vdblMyRadius into the rounded corners of the
        ' widened outline.
        If veintFixObjectType = clsScreen.menuFixObjType.Glass _
                    Or veintFixObjectType = clsScreen.menuFixObjType.Transmitter Then
        Else
            '   extremes points of each edge of Wall
            vFirstCollision.Check(CollisionWith(New clsCircle( _
                        New clsVector(vRectangle.mEdgeTL), 0), vMovement, vdblMyRadius))
            ' Corner points stay in screen coordinates because the circle test subtracts mCentre
            ' itself.
            vFirstCollision.Check(CollisionWith(New clsCircle( _
                        New clsVector(vRectangle.mEdgeBR), 0), vMovement, vdblMyRadius))
            If Not vblnUseMerian Then
                vFirstCollision.Check(CollisionWith(New clsCircle( _
                            New clsVector(vRectangle.mEdgeTL.mdblX, vRectangle.mEdgeBR.mdblY), 0), _
                            vMovement, vdblMyRadius))
                vFirstCollision.Check(CollisionWith(New clsCircle( _
                            New clsVector(vRectangle.mEdgeBR.mdblX, vRectangle.mEdgeTL.mdblY), 0), _
                            vMovement, vdblMyRadius))
            End If
        End If

    End Sub
    '----------------------------------------------------------------------------
    Private Function CollisionWith( _
                    ByVal vLine As clsLine, ByVal vMovement As clsMovement, _
                    ByVal veintFixObjectType As clsScreen.menuFixObjType, _
                    Optional ByVal veintGlassType As clsGlass.menuType = clsGlass.menuType.None) _
                    As clsCollision

        ' Rotates the line into the frame where the ball centre sits at the origin and moves along
        ' +x; a hit is where the line crosses the positive x axis, and that x is the distance
        ' travelled.
        Dim dblDistance As Double
        Dim dblNewSpeedLength As Double
        Dim dblCollTime_s As Double
        Dim PointP1AfterCoord As clsVector
        Dim PointP2AfterCoord As clsVector
        Dim LineSpeedAfterCoord As clsVector
        Dim NewSpeedAfterCoord As clsVector
        Dim NewSpeedBeforeCoord As clsVector

        '   line before coordinate transformation
        '   negativ moving is invers to positiv moving  -> mirror at axis
        PointP1AfterCoord = vMovement.mInvMatrix.Transform(vLine.mPoint1)
        PointP2AfterCoord = vMovement.mInvMatrix.Transform(vLine.mPoint2)

        '   no collision of line with x-axis
        If PointP1AfterCoord.mdblY > 0 And PointP2AfterCoord.mdblY > 0 Then Return Nothing
        ' Both endpoints on one side of the x axis means the path misses; an endpoint exactly on
        ' the axis still counts.
        If PointP1AfterCoord.mdblY < 0 And PointP2AfterCoord.mdblY < 0 Then Return Nothing

        '   no relevant collision with negative part
        If PointP1AfterCoord.mdblX < 0 And PointP2AfterCoord.mdblX < 0 Then Return Nothing

        ' The crossing x is interpolated from P1 along the line; e.g. P1 (10, -2) and P2 (14, 6)
        ' give 10 + 4 × 2/8 = 11.
        LineSpeedAfterCoord = PointP2AfterCoord.Subtract(PointP1AfterCoord)
        If PointP1AfterCoord.mdblY = 0 Then
            dblDistance = PointP1AfterCoord.mdblX
        ElseIf PointP2AfterCoord.mdblY = 0 Then
            dblDistance = PointP2AfterCoord.mdblX
        Else
            dblDistance = PointP1AfterCoord.mdblX _
                  + LineSpeedAfterCoord.mdblX * (-PointP1AfterCoord.mdblY / LineSpeedAfterCoord.mdblY)
        End If

        ' A crossing behind the ball, possible when the endpoints straddle x = 0, is no hit.
        If dblDistance < 0 Then Return Nothing

        NewSpeedBeforeCoord = Nothing
        dblNewSpeedLength = vMovement.mdblSpeedLength

        '   mirror line at vertical axis
        If LineSpeedAfterCoord.mdblY < 0 Then
            ' The normal is the line direction turned by 90 degrees, with its sign chosen so its x
            ' part is never positive, i.e. facing back against the travel; e.g. direction (4, 8)
            ' gives (-8, 4).
            NewSpeedAfterCoord = New clsVector(LineSpeedAfterCoord.mdblY, _
                        -LineSpeedAfterCoord.mdblX)
        Else
            NewSpeedAfterCoord = New clsVector(-LineSpeedAfterCoord.mdblY, _
                        LineSpeedAfterCoord.mdblX)
        End If
        ' Glass does not reflect. Turn keeps the forward direction (1, 0) and adds the normal
        ' scaled to mdblSPIN, bending the path. SlowDown and Accelerate keep the direction and
        ' change the speed by 3 percent, e.g. 200 becomes 194 or 206, kept within clsBall's slow
        ' and high speeds by MinMaxDbl.
        If veintFixObjectType = clsScreen.menuFixObjType.Glass Then
            Select Case veintGlassType
                Case clsGlass.menuType.Turn
                    NewSpeedAfterCoord.SetLength(mdblSPIN)
                    NewSpeedBeforeCoord = NewSpeedAfterCoord.Add(1, 0)
                Case clsGlass.menuType.SlowDown
                    NewSpeedBeforeCoord = New clsVector(1, 0)
                    dblNewSpeedLength *= 0.97
                Case clsGlass.menuType.Accelerate
                    NewSpeedBeforeCoord = New clsVector(1, 0)
                    dblNewSpeedLength *= 1.03
                Case Else
                    UnexpectedCase("")
            End Select
            dblNewSpeedLength = MinMaxDbl(dblNewSpeedLength, clsBall.mdblSPEED_SLOW, clsBall.mdblSPEED_HIGH)
        Else
            ' Mirrors the travel direction (1, 0) at the unit normal (nx, ny): the reflection (1 -
            ' 2nx², -2nx·ny), scaled by -1/(2nx) and using nx² + ny² = 1. A line crossed at right
            ' angles gives (-0.5, 0), straight back; a 45° line gives (0, 0.707), a quarter turn.
            NewSpeedAfterCoord.SetLength(1)
            NewSpeedBeforeCoord = New clsVector( _
                        (NewSpeedAfterCoord.mdblX * NewSpeedAfterCoord.mdblX _
                        - NewSpeedAfterCoord.mdblY * NewSpeedAfterCoord.mdblY) / (2 * NewSpeedAfterCoord.mdblX), _
                                                      NewSpeedAfterCoord.mdblY)
        End If
        ' Only a direction was built, so the speed length (changed by glass if any) is applied
        ' here; the hit time is distance over speed, floored at 0, and mMatrix turns the result
        ' back to screen axes.
        NewSpeedBeforeCoord.SetLength(dblNewSpeedLength)
        '   line after coordinate transformation
        dblCollTime_s = MaxDbl(dblDistance / vMovement.mdblSpeedLength, 0)

        '   new line speed after coordinate back transformation
        Return New clsCollision(dblCollTime_s, Me, _
                vMovement.mMatrix.Transform(NewSpeedBeforeCoord))
    End Function
    '----------------------------------------------------------------------------
    Private Function CollisionWith( _
                ByVal vCircle As clsCircle, _
                ByVal vMovement As clsMovement, _
                ByVal vdblMyRadius As Double) As clsCollision
        ' Same frame as the line test, here for the ball against a circle: contact occurs when the
        ' centres are the sum of both radii apart.
        If vMovement.mdblSpeedLength = 0 Then Return Nothing

        Dim dblAddDist2 As Double
        Dim dblDistance As Double
        Dim dblY1 As Double
        Dim dblTotalRadius As Double
        Dim dblCollTime_s As Double
        Dim PointP_AfterCoord As clsVector
        Dim NewSpeedBeforeCoord As clsVector
        Dim NewSpeedAfterCoord As clsVector
        Dim CollisionCandidate As clsCollision

        CollisionCandidate = Nothing
        '   balls distance before any collsiion
        PointP_AfterCoord = vCircle.mCentre.Subtract(mCentre)

        ' The offset to the circle centre is rotated into the travel frame; its y part is how far
        ' the circle lies off the ball's path.
        PointP_AfterCoord = vMovement.mInvMatrix.Transform(PointP_AfterCoord)

        dblTotalRadius = vdblMyRadius + vCircle.mdblRadius

        '   movement passes beside the circle
        If Math.Abs(PointP_AfterCoord.mdblY) >= dblTotalRadius Then Return Nothing
        '   circle is lost in negative direction
        If PointP_AfterCoord.mdblX < -dblTotalRadius Then Return Nothing

        ' Half chord: how far before closest approach the ball makes contact. Rejecting |y| >=
        ' total radius above keeps this positive, so the divisor 2·nx below is never 0; e.g. total
        ' 10 and offset (30, 6) give 8 and a hit after 22 units.
        dblY1 = Math.Sqrt(dblTotalRadius * dblTotalRadius _
                      - PointP_AfterCoord.mdblY * PointP_AfterCoord.mdblY _
                     )

        '   coordinate transformation:
        '       y always 0
        '       x positive or 0 with  abs(x1) = abs(x2)  ( y1 and y2 not inter. )
        '   it is confirmed that there is a x1 at the x-axis
        '   it is confirmed that ther e is a 2. point x2 out of the  x-axis
        dblDistance = PointP_AfterCoord.mdblX - dblY1

        NewSpeedBeforeCoord = Nothing

        '--------------------------------------------------------------------------
        '   circle too nearly and no collision
        '--------------------------------------------------------------------------
        '   circle distance  <  windiness of Ball
        If dblDistance < 0 Then
            ' A negative distance means the circles already overlap or the circle lies behind;
            ' both cases return no collision.
            dblAddDist2 = PointP_AfterCoord.mdblX + dblY1
            '   move circle in negativ direction
            If dblAddDist2 < 0 Then
                '   no collision
                Return Nothing
            Else
                Return Nothing
            End If
        End If

        '   mirroring at a fix circle
        '   movement and circle center not parallel
        '   collision without winding
        '   collision with mirroring

        '   speed after coordinate transformation  (mirror at vertical axis)
        NewSpeedAfterCoord = New clsVector(-dblY1, -PointP_AfterCoord.mdblY)
        ' At contact, the vector from the circle centre to the ball centre is (-dblY1, -y);
        ' normalised, it is the normal for the same mirror formula as the line test, e.g. (-0.8,
        ' -0.6) gives (-0.175, -0.6), the direction of the reflection (-0.28, -0.96).
        NewSpeedAfterCoord.SetLength(1)
        '   new speed after back coordinate transformation

        NewSpeedBeforeCoord = New clsVector( _
                  (NewSpeedAfterCoord.mdblX * NewSpeedAfterCoord.mdblX _
                  - NewSpeedAfterCoord.mdblY * NewSpeedAfterCoord.mdblY) / (2 * NewSpeedAfterCoord.mdblX), _
                                                NewSpeedAfterCoord.mdblY)

        ' The mirrored direction gets the movement's speed, and the hit time is distance over
        ' speed, e.g. 22 at speed 200 is 0.11 s.
        NewSpeedBeforeCoord.SetLength(vMovement.mdblSpeedLength)
        dblCollTime_s = MaxDbl(dblDistance / vMovement.mdblSpeedLength, 0)

        '   new speed after back coordinate transformation
        CollisionCandidate = New clsCollision(dblCollTime_s, Me, _
                    vMovement.mMatrix.Transform(NewSpeedBeforeCoord))
        Return CollisionCandidate
    End Function
    '----------------------------------------------------------------------------
    Friend Sub Move(ByVal vdblTimeElapsed_s As Double, _
                    ByVal vArgs As clsPaintArgs, _
                    Optional ByVal vdblRotateAnglePerSec As Double = 0)
        ' Invalidates the old and the new position, so both areas are repainted, then advances the
        ' centre by mSpeed over the elapsed time.
        Dim dblDelta As Double

        InvalidateRegion(vArgs)
        mCentre.Move(mSpeed, vdblTimeElapsed_s)
        InvalidateRegion(vArgs)
        If vdblRotateAnglePerSec = 0 Then Exit Sub

        ' A nonzero rate turns the speed by rate × time radians with a rotation matrix from the
        ' unit vector (cos, sin); e.g. π/2 per second over 1 s turns (100, 0) into (0, 100). The
        ' turn comes after the move, so it takes effect next step.
        dblDelta = vdblTimeElapsed_s * vdblRotateAnglePerSec
        Dim Matrix As New clsMatrix( _
                        (New clsVector(Math.Cos(dblDelta), Math.Sin(dblDelta))), _
                        1, False)
        mSpeed = Matrix.Transform(mSpeed)
    End Sub
    '----------------------------------------------------------------------------
    Friend Sub Move(ByVal vDiff As clsVector, ByVal vArgs As clsPaintArgs)
        '----------------------------------------------------------------------------
        '   move a stopped ball against the speed of other objects(only)
        '   -> no collision with circle or line needed
        '----------------------------------------------------------------------------

        InvalidateRegion(vArgs)
        ' Shifts by vDiff without using or changing mSpeed, repainting the old and the new area.
        mCentre.Move(vDiff)
        InvalidateRegion(vArgs)
    End Sub
    '----------------------------------------------------------------------------
    Friend Sub Transmit(ByVal vNewCentre As clsVector, ByVal vArgs As clsPaintArgs)

        InvalidateRegion(vArgs)
        ' Jumps to vNewCentre with no path in between, so only the two end areas are repainted.
        mCentre = vNewCentre
        InvalidateRegion(vArgs)
    End Sub
    '----------------------------------------------------------------------------
    Friend Sub InvalidateRegion(ByVal vArgs As clsPaintArgs)
        vArgs.InvalidateRegion(mCentre, mdblRadius, mSpeed)
    End Sub
    '----------------------------------------------------------------------------
    Friend Sub SetLastCollision(ByVal vobjLastCollision As Object, _
                                     ByVal vdtmCollisionTime As DateTime, _
                                     ByVal vdblTimeSinceLastCollision As Double)
        ' Records what was hit and when; the CollisionWith overloads compare against both to
        ' filter repeat hits.
        mobjLastCollision = vobjLastCollision
        mdtmLastCollision = vdtmCollisionTime
        With Me
            ' A gap below 1e-13 s counts as simultaneous; e.g. six such calls in a row push the
            ' counter to 6, and bat and wall checks return no collision until a call with a larger
            ' gap or ClearSimultaneousCollisions resets it.
            If vdblTimeSinceLastCollision < 0.0000000000001 Then
                mintSimultaneousCollisions += 1
            Else
                mintSimultaneousCollisions = 0
            End If
        End With
    End Sub
    '----------------------------------------------------------------------------
    Friend Sub ClearSimultaneousCollisions()
        ' Resets the counter so bat and wall checks resume.
        mintSimultaneousCollisions = 0
    End Sub

End Class
End Namespace
