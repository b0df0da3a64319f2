' A breakout ball that is created either at the centre of a field cell with a random direction, or
' split from an existing ball by passing its velocity through a matrix while copying the rest of
' its state. SetSpeed rescales the shared speed levels, so every ball reads the same values. Paint
' shows the ball's state: an outline when it is weak, a fill in the colour of the player who last
' hit it, and an extra ring while it still breaks bricks. UseNewSpeed consumes the brick-breaking
' count, and SetRadius lets the ball grow only where it has room.
Namespace BreakOut
Friend Class clsBall
	Inherits clsMovingObject
	
	''' <summary>
	''' Radii are in field-cell units, so even the large radius 0.49 fits inside one cell.
	''' </summary>
	Friend Const mdblRADIUS_NORMAL As Double = 0.35
	Friend Const mdblRADIUS_LARGE As Double = 0.49
	Friend Const mdblRADIUS_SMALL As Double = 0.2
	
	Friend mHitByBat As clsBat
	Friend mintHitByPlayer As Integer
	Friend mintBreakBricks As Integer = 0
	Friend mGluedToBat As clsBat
	Friend mblnWeak As Boolean
	Friend mblnIgnoreGlass As Boolean
	Friend mblnIgnoreTransmitter As Boolean
	Friend mdblSpeedNormalOfField As Double
	''' <summary>
	''' These are Shared, so a change made through SetSpeed applies to every ball at once.
	''' </summary>
	Friend Shared mdblSPEED_NORMAL As Double = 16
	Friend Shared mdblSPEED_HIGH As Double = 32
	Friend Shared mdblSPEED_SLOW As Double = 8
	''' <summary>
	''' This is Shared, so the assignment in NewBall makes all balls visible, not just this one.
	''' </summary>
	Friend Shared mblnVisible As Boolean = True
	
	''' <summary>
	''' The high and slow speeds always follow the normal speed: 20 gives a high speed of 40 and a
	''' slow speed of 10.
	''' </summary>
	Friend Shared Sub SetSpeed(ByVal vdblSpeedNormal As Double)
		mdblSPEED_NORMAL = vdblSpeedNormal
		mdblSPEED_HIGH = mdblSPEED_NORMAL * 2
		mdblSPEED_SLOW = mdblSPEED_NORMAL / 2
	End Sub
	
	Friend Sub New(ByVal vintFieldX As Integer, ByVal vintFieldY As Integer, ByVal vdblSpeedNormalOfField As Double)
		MyBase.New()
		
		' Adding 0.5 puts the centre in the middle of the cell, so cell (3, 4) gives (3.5, 4.5).
		mCentre = New clsVector(vintFieldX + 0.5, vintFieldY + 0.5)
		mdblRadius = mdblRADIUS_NORMAL
		NewBall(vdblSpeedNormalOfField)
	End Sub

    Friend Sub New(ByVal vSplitBall As clsBall, ByVal vMatrix As clsMatrix)
        MyBase.New()

        mCentre = New clsVector(vSplitBall.mCentre)
        ' Only the velocity is transformed, which sends the new ball away from the same point in a
        ' different direction.
        mSpeed = vMatrix.Transform(vSplitBall.mSpeed)
        mdblRadius = vSplitBall.mdblRadius
        mHitByBat = vSplitBall.mHitByBat
        mintHitByPlayer = vSplitBall.mintHitByPlayer
		mintBreakBricks = vSplitBall.mintBreakBricks
		mGluedToBat = vSplitBall.mGluedToBat
        mblnWeak = vSplitBall.mblnWeak
        ' Rotation is the one value not inherited; the split ball starts without spin.
        mdblRotateAnglePerSec = 0
        mblnIgnoreGlass = vSplitBall.mblnIgnoreGlass
        mblnIgnoreTransmitter = vSplitBall.mblnIgnoreTransmitter
        mdblSpeedNormalOfField = vSplitBall.mdblSpeedNormalOfField
    End Sub

    Friend Sub NewBall(ByVal vdblSpeedNormalOfField As Double)
        Dim dblAngle As Double

        mdblSpeedNormalOfField = vdblSpeedNormalOfField
        ' The loop rejects directions where either component is 0.05 or less, so the ball never
        ' moves almost parallel to an axis. At an angle of exactly π/2 the X component is about 0,
        ' so another angle is drawn.
        Do
            dblAngle = RndDbl(0, 2 * Math.PI)
            mSpeed = New clsVector(mdblSpeedNormalOfField * Math.Cos(dblAngle), mdblSpeedNormalOfField * Math.Sin(dblAngle))
        Loop Until (Math.Abs(mSpeed.mdblX) > 0.05 And Math.Abs(mSpeed.mdblY) > 0.05)
        mdblRadius = mdblRADIUS_NORMAL
        mblnVisible = True
        mHitByBat = Nothing
        ' A value of -1 means no player has hit the ball yet, which Paint draws in the neutral
        ' colour.
        mintHitByPlayer = -1
        mintBreakBricks = 0
        mGluedToBat = Nothing
        mblnWeak = False
        mdblRotateAnglePerSec = 0
        mblnIgnoreGlass = False
        mblnIgnoreTransmitter = False
    End Sub
	
	Friend Sub Paint(ByVal g As System.Drawing.Graphics, ByVal vArgs As clsPaintArgs)
		Dim penActive As System.Drawing.Pen
		Dim bruActive As System.Drawing.Brush
		
		If mblnVisible Then
			If mblnWeak Then 
				' A negative player index selects the neutral pen; any other value indexes the
				' per-player pens.
				If mintHitByPlayer < 0 Then 
					penActive = vArgs.mpenBallNeutral
				Else
					penActive = vArgs.mpenBall(mintHitByPlayer)
				End If
				g.DrawEllipse(penActive, vArgs.RectangleOfCircle(mCentre, mdblRadius, False, 1, 1))
			Else
				If mintHitByPlayer < 0 Then 
					bruActive = vArgs.mbruBallNeutral
				Else
					bruActive = vArgs.mbruBall(mintHitByPlayer)
				End If
				g.FillEllipse(bruActive, vArgs.RectangleOfCircle(mCentre, mdblRadius, True, 1, 1))
				If mintBreakBricks > 0 Then 
					g.DrawEllipse(vArgs.mpenBallBreakBrick, vArgs.RectangleOfCircle(mCentre, mdblRadius, False, 1, 1))
				End If
			End If
		End If
		
	End Sub
	
	''' <summary>
	''' The result is True only once the count has reached 0 or below. Otherwise the count drops by
	''' one and the function returns the default False. A count of 2 gives False (leaving 1), then
	''' False (leaving 0), then True.
	''' </summary>
	Friend Function UseNewSpeed() As Boolean
		
		If mintBreakBricks <= 0 Then
			UseNewSpeed = True
		Else
			mintBreakBricks = mintBreakBricks - 1
		End If
		
	End Function
	
	Friend Sub SetRadius(ByVal vdblRadius As Double, ByVal vArgs As clsPaintArgs, ByVal vScreen As clsScreen)
		Dim lngN As Integer
		
		' Only growth is checked, since any touching wall or brick cancels it and leaves the
		' radius unchanged; shrinking is always applied.
		If vdblRadius > mdblRadius Then 
			For lngN = 0 To vScreen.mintNWall - 1
				If Touches(vScreen.mWall(lngN), vdblRadius) Then Exit Sub
			Next lngN
			For lngN = 0 To vScreen.mintNBrick - 1
				If Touches(vScreen.mBrick(lngN), vdblRadius) Then Exit Sub
			Next lngN
		End If
		
		' The region is invalidated with the old radius and again with the new one, so both areas
		' repaint.
		InvalidateRegion(vArgs)
		mdblRadius = vdblRadius
		InvalidateRegion(vArgs)
	End Sub
End Class
End Namespace
