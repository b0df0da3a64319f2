' Models a bat that slides along one axis, shaped as two end circles of radius 0.5 joined by a
' rectangle, and holds its length, position, effects and arms state. Both constructors end in
' Init, which sets the start centre, has the screen compute the movement borders, then calls
' NewBall to size and place the bat; that order lets SetHalfLength cap the length and
' CorrectCentre clamp the centre. Move and SetHalfLength keep the centre inside the borders and
' invalidate the old and new areas for repainting. Collision shapes are built from the current
' geometry on each access, and firing runs through ActivateArms, MayFire and
' BulletDirectionVector.
Option Strict On
Option Explicit On

Namespace BreakOut
Class clsBat
  Friend Enum menuOrientation
    Horizontal
    Vertical
  End Enum

  ''' <summary>
  ''' Half lengths run from the centre to the outer tip of an end circle; SetHalfLength turns them
  ''' into the geometry vectors, so NORMAL 2.0 gives a bat 4 units long and 1 unit thick.
  ''' </summary>
  Friend Const mdblHALF_LENGTH_NORMAL As Double = 2.0
  Friend Const mdblHALF_LENGTH_LARGE As Double = 3.0
  Friend Const mdblHALF_LENGTH_SMALL As Double = 1.3
  Friend Const mdblRADIUS As Double = 0.5
  Friend Const mdblSPEED_HIGH_FAC As Double = 2.2
  ''' <summary>
  ''' Minimum seconds between shots per bullet type, compared by MayFire against the time of the
  ''' last shot.
  ''' </summary>
  Friend Const mdblFIRE_DELAY_BULLET_S As Double = 0.2
  Friend Const mdblFIRE_DELAY_MISSILE_S As Double = 0.5
  Friend Const mdblFIRE_DELAY_SUPER_MISSILE_S As Double = 0.5
  ''' <summary>
  ''' Shared by all bats and changed through SetSpeed, so a new value applies to every bat at once.
  ''' </summary>
  Friend Shared mdblSPEED_NORMAL_MAX As Double = 12.0
  Friend Shared Sub SetSpeed(vdblSpeedNormal As Double)
    mdblSPEED_NORMAL_MAX = vdblSpeedNormal
  End Sub
  Friend Enum menuBulletDirection
    Unknown = -1
    Left
    Right
    Up
    Down
  End Enum
  ''' <summary>
  ''' Shared offset added to each bat's mintPlayerStart in SetPlayer, so changing it moves every bat
  ''' to another player at its next SetPlayer call.
  ''' </summary>
  Friend Shared mintPlayerSwap As Integer
  '
  Friend mParentScreen As clsScreen
  Friend mintFieldX As Integer
  Friend mintFieldY As Integer
  Friend meintOrientation As menuOrientation
  Friend mintPlayerStart As Integer
  ''' <summary>
  ''' Centre of the bat's field cell, where NewBall places the bat when it has no position yet.
  ''' </summary>
  Friend mStartCentre As clsVector
  '
  Friend mCentre As clsVector
  ''' <summary>
  ''' Geometry vectors along the bat's axis, rebuilt by SetHalfLength: centre to an end circle's
  ''' centre, centre to the outer tip, and centre to the top edge, which is half the thickness,
  ''' perpendicular to the axis.
  ''' </summary>
  Friend mCenterToCircle As clsVector
  Friend mCenterToEnd As clsVector
  Friend mCenterToTop As clsVector
  Friend mSpeed As clsVector
  Friend mdblHalfLength As Double
  ''' <summary>
  ''' Movement limits set by the screen in CalcBatBorders; while either is Nothing, SetHalfLength
  ''' does not cap the length and CorrectCentre does not clamp.
  ''' </summary>
  Friend mBorderMin As clsVector
  Friend mBorderMax As clsVector
  Friend meintBulletDirection As menuBulletDirection
  Friend mintPlayer As Integer
  Friend mblnParalysed As Boolean
  Friend mblnInvertDirection As Boolean
  Friend mblnGlue As Boolean
  Friend mblnWeakenBalls As Boolean
  '
  Friend meintBulletType As clsBullet.menuType
  Friend mintNBullet As Integer
  Friend mdtmLastBullet As DateTime
  Friend mdblSpeedFac As Double
  '
  Friend Sub New(vParentScreen As clsScreen, vintFieldX As Integer, vintFieldY As Integer, _
                 veintOrientation As menuOrientation, vintPlayerStart As Integer)
    'Used to create a bat (during screen creation)
    mParentScreen = vParentScreen
    mintFieldX = vintFieldX
    mintFieldY = vintFieldY
    meintOrientation = veintOrientation
    mintPlayerStart = vintPlayerStart
    Init()
  End Sub

  Friend Sub New(vParentScreen As clsScreen, srd As IO.StreamReader)
    'Used to load a bat
    mParentScreen = vParentScreen
    Load(srd)
  End Sub

  Private Sub Init()
    ' The +0.5 puts the start in the middle of the field cell, e.g. cell (4, 20) gives (4.5,
    ' 20.5); it must be set before NewBall, which copies it when the bat has no centre yet.
    mStartCentre = New clsVector(mintFieldX + 0.5, mintFieldY + 0.5)
    meintBulletDirection = menuBulletDirection.Unknown
    mParentScreen.CalcBatBorders(Me)
    NewBall(Nothing)
  End Sub

  ''' <summary>
  ''' Resets the bat for a new ball. The current position is kept unless there is none yet or it is
  ''' the zero vector, in which case the start centre is used; length, speed, player, effects and
  ''' arms all return to defaults. Passing Nothing for vPlayers assigns player 0.
  ''' </summary>
  Friend Sub NewBall(vPlayers As clsPlayers)
    If mCentre Is Nothing OrElse mCentre.IsZero Then mCentre = New clsVector(mStartCentre)
    SetHalfLength(mdblHALF_LENGTH_NORMAL, Nothing)
    CorrectCentre()
    mSpeed = New clsVector(0, 0)
    SetPlayer(vPlayers)
    mblnParalysed = False
    mblnInvertDirection = False
    mblnGlue = False
    mblnWeakenBalls = False
    '
    mintNBullet = 0
    ' MinValue equals the Date default, which MayFire treats as no shot fired yet.
    mdtmLastBullet = System.DateTime.MinValue
    mdblSpeedFac = 1.0
  End Sub
  '
  Friend Sub Save(swr As IO.StreamWriter)
    ' Only the four layout fields are written, in this order; Load must read them in the same
    ' order, and all runtime state is rebuilt by Init.
    swr.WriteLine(DataStr(mintFieldX))
    swr.WriteLine(DataStr(mintFieldY))
    swr.WriteLine(DataStr(CInt(meintOrientation)))
    swr.WriteLine(DataStr(mintPlayerStart))
  End Sub

  '
  Private Sub Load(srd As IO.StreamReader)
    ' Reads the four lines in the order Save writes them, then runs Init as the creating
    ' constructor does, so a loaded bat starts in the same state as a newly created one.
    mintFieldX = DataInt(srd.ReadLine, 0)
    mintFieldY = DataInt(srd.ReadLine, 0)
    meintOrientation = CType(DataInt(srd.ReadLine, 0), menuOrientation)
    mintPlayerStart = DataInt(srd.ReadLine, 0)

    Init()
  End Sub

  Friend Sub SetPlayer(vPlayers As clsPlayers)
    If vPlayers Is Nothing Then
      mintPlayer = 0
    Else
      ' Rotates bats among players: e.g. start 1, swap 2, 2 players gives (1 + 2) Mod 2 = 1; with
      ' swap 1 it gives 0. mintNPlayer must not be zero, since Integer Mod 0 throws.
      mintPlayer = (mintPlayerStart + mintPlayerSwap) Mod vPlayers.mintNPlayer
    End If
  End Sub

  Friend Sub SetHalfLength(vdblHalfLength As Double, vArgs As clsPaintArgs)
    ' Invalidating before and after the change repaints both the old and the new extent, which
    ' matters when the bat shrinks.
    If vArgs IsNot Nothing Then InvalidateRegion(vArgs)
    ' Without borders, which are set by CalcBatBorders, the half length is unlimited. Otherwise it
    ' is capped at half the distance between the borders on the long axis.
    Dim dblMaxHalfLength As Double = Double.MaxValue
    If mBorderMin IsNot Nothing And mBorderMax IsNot Nothing Then
      If meintOrientation = menuOrientation.Horizontal Then
        dblMaxHalfLength = Math.Abs(mBorderMax.mdblX - mBorderMin.mdblX) / 2.0
      Else
        dblMaxHalfLength = Math.Abs(mBorderMax.mdblY - mBorderMin.mdblY) / 2.0
      End If
    End If
    ' Example: horizontal borders at x = 2 and x = 6 give a cap of 2, so a request for the large
    ' half length 3.0 yields 2.0.
    mdblHalfLength = MinDbl(vdblHalfLength, dblMaxHalfLength)
    If meintOrientation = menuOrientation.Horizontal Then
      '        x
      mCenterToCircle = New clsVector(mdblHalfLength - 0.5, 0)
      mCenterToEnd = New clsVector(mdblHalfLength, 0)
      mCenterToTop = New clsVector(0, 0.5)
    Else
      '        y
      mCenterToCircle = New clsVector(0, mdblHalfLength - 0.5)
      mCenterToEnd = New clsVector(0, mdblHalfLength)
      mCenterToTop = New clsVector(0.5, 0)
    End If
    ' A longer bat may now reach past a border, so the centre is pushed back inside.
    CorrectCentre()
    If vArgs IsNot Nothing Then InvalidateRegion(vArgs)
  End Sub

  Friend Sub Paint(g As Graphics, vArgs As clsPaintArgs)
    ' Drawn as two end circles plus a rectangle between their centres widened by mCenterToTop; the
    ' ends are outlined instead of filled while the bat weakens balls, and glue adds outlines
    ' around the circles and along the long edges.
    Dim vecCentre1 As clsVector = mCentre.Subtract(mCenterToCircle)
    Dim vecCentre2 As clsVector = mCentre.Add(mCenterToCircle)
    If mblnWeakenBalls Then
      g.DrawEllipse(vArgs.mpenBatEnds(mintPlayer), vArgs.RectangleOfCircle(vecCentre1, mdblRADIUS, False, 1, 1))
      g.DrawEllipse(vArgs.mpenBatEnds(mintPlayer), vArgs.RectangleOfCircle(vecCentre2, mdblRADIUS, False, 1, 1))
    Else
      g.FillEllipse(vArgs.mbruBatEnds(mintPlayer), vArgs.RectangleOfCircle(vecCentre1, mdblRADIUS, True, 1, 1))
      g.FillEllipse(vArgs.mbruBatEnds(mintPlayer), vArgs.RectangleOfCircle(vecCentre2, mdblRADIUS, True, 1, 1))
    End If
    If mblnGlue Then
      g.DrawEllipse(vArgs.mpenBatGlue, vArgs.RectangleOfCircle(vecCentre1, mdblRADIUS, False, 1, 1))
      g.DrawEllipse(vArgs.mpenBatGlue, vArgs.RectangleOfCircle(vecCentre2, mdblRADIUS, False, 1, 1))
    End If
    g.FillRectangle(vArgs.mbruBatMid(mintPlayer), vArgs.RectangleOfEdges(vecCentre1.Subtract(mCenterToTop), vecCentre2.Add(mCenterToTop), True, False))
    If mblnGlue Then
      g.DrawLine(vArgs.mpenBatGlue, vArgs.PointOfVector(vecCentre1.Subtract(mCenterToTop)), vArgs.PointOfVector(vecCentre2.Subtract(mCenterToTop)))
      g.DrawLine(vArgs.mpenBatGlue, vArgs.PointOfVector(vecCentre1.Add(mCenterToTop)), vArgs.PointOfVector(vecCentre2.Add(mCenterToTop)))
    End If
    ' Arms indicator at the centre: filled when MayFire allows a shot now, outlined while
    ' reloading; the radius is the per-type value capped at 0.45, inside the bat's 0.5 half
    ' thickness.
    If mintNBullet > 0 Then
      Dim bruePaint As Brush = Nothing
      Dim pnePaint As Pen = Nothing
      Dim dblHalfFacSec As Double
      Select Case meintBulletType
        Case clsBullet.menuType.Bullet : bruePaint = vArgs.mbruBullet : pnePaint = vArgs.mpenBullet : dblHalfFacSec = mdblFIRE_DELAY_BULLET_S
        Case clsBullet.menuType.Missile : bruePaint = vArgs.mbruMissile : pnePaint = vArgs.mpenMissile : dblHalfFacSec = 0.3
        Case clsBullet.menuType.SuperMissile : bruePaint = vArgs.mbruSuperMissile : pnePaint = vArgs.mpenSuperMissile : dblHalfFacSec = 0.25
        Case Else : UnexpectedCase("")
      End Select
      If Me.MayFire(Now) Then
        g.FillEllipse(bruePaint, vArgs.RectangleOfCircle(mCentre, MinDbl(dblHalfFacSec, 0.45), True, 1, 1))
      Else
        g.DrawEllipse(pnePaint, vArgs.RectangleOfCircle(mCentre, MinDbl(dblHalfFacSec, 0.45), True, 1, 1))
      End If
    End If
    ' Inverted direction shows two arrows, one on each side, with shafts from 0.9 to 0.3 of
    ' mCenterToCircle and tips at 0.3 pointing toward the centre; the barbs start at 0.44, offset
    ' by 0.3 of the half thickness.
    If mblnInvertDirection Then
      Dim vecToTop As clsVector = mCenterToTop.Multiply(0.3)
      Dim vec1 As clsVector
      Dim vec2 As clsVector
      vec1 = mCentre.Subtract(mCenterToCircle.Multiply(0.44)) : vec2 = mCentre.Subtract(mCenterToCircle.Multiply(0.3))
      g.DrawLine(vArgs.mpenBatInvertDirection, vArgs.PointOfVector(mCentre.Subtract(mCenterToCircle.Multiply(0.9))), vArgs.PointOfVector(vec2))
      g.DrawLine(vArgs.mpenBatInvertDirection, vArgs.PointOfVector(vec2), vArgs.PointOfVector(vec1.Add(vecToTop)))
      g.DrawLine(vArgs.mpenBatInvertDirection, vArgs.PointOfVector(vec2), vArgs.PointOfVector(vec1.Subtract(vecToTop)))
      '
      vec1 = mCentre.Add(mCenterToCircle.Multiply(0.44)) : vec2 = mCentre.Add(mCenterToCircle.Multiply(0.3))
      g.DrawLine(vArgs.mpenBatInvertDirection, vArgs.PointOfVector(mCentre.Add(mCenterToCircle.Multiply(0.9))), vArgs.PointOfVector(vec2))
      g.DrawLine(vArgs.mpenBatInvertDirection, vArgs.PointOfVector(vec2), vArgs.PointOfVector(vec1.Add(vecToTop)))
      g.DrawLine(vArgs.mpenBatInvertDirection, vArgs.PointOfVector(vec2), vArgs.PointOfVector(vec1.Subtract(vecToTop)))
    End If
  End Sub

  ''' <summary>
  ''' Returns the displacement actually applied after clamping, e.g. centre x 17, speed 12, 0.5 s,
  ''' with the border letting the centre reach only 18, returns (1, 0) rather than (6, 0). A
  ''' paralysed bat returns zero and only repaints in place.
  ''' </summary>
  Friend Function Move(vdblTimeElapsed_s As Double, vArgs As clsPaintArgs) As clsVector
    InvalidateRegion(vArgs)
    If Not (mblnParalysed) Then
      Dim vecOld As clsVector = New clsVector(mCentre)
      mCentre.Move(mSpeed, vdblTimeElapsed_s)
      CorrectCentre()
      InvalidateRegion(vArgs)
      Move = mCentre.Subtract(vecOld)
    Else
      Move = New clsVector(0, 0)
    End If
  End Function

  Private Sub CorrectCentre()
    ' Keeps both tips inside the borders along the bat's axis only; e.g. left border 0, half
    ' length 2, centre x 1 moves the centre to 2.
    If mBorderMin Is Nothing OrElse mBorderMax Is Nothing Then Return
    Select Case meintOrientation
      Case menuOrientation.Horizontal
        If mCentre.Subtract(mCenterToEnd).mdblX < mBorderMin.mdblX Then mCentre.mdblX = mBorderMin.mdblX + mCenterToEnd.mdblX
        If mCentre.Add(mCenterToEnd).mdblX > mBorderMax.mdblX Then mCentre.mdblX = mBorderMax.mdblX - mCenterToEnd.mdblX
      Case menuOrientation.Vertical
        If mCentre.Subtract(mCenterToEnd).mdblY < mBorderMin.mdblY Then mCentre.mdblY = mBorderMin.mdblY + mCenterToEnd.mdblY
        If mCentre.Add(mCenterToEnd).mdblY > mBorderMax.mdblY Then mCentre.mdblY = mBorderMax.mdblY - mCenterToEnd.mdblY
    End Select
  End Sub

  Friend Sub InvalidateRegion(vArgs As clsPaintArgs)
    ' The region spans tip to tip and the full thickness, not only the middle rectangle.
    vArgs.InvalidateRegion(mCentre.Subtract(mCenterToEnd, mCenterToTop), mCentre.Add(mCenterToEnd, mCenterToTop), mSpeed, True)
  End Sub

  Friend Function EdgeTL() As clsVector
    ' Corners of the straight middle part between the end circle centres; the round ends are
    ' covered by Circle1 and Circle2.
    Return mCentre.Subtract(mCenterToCircle, mCenterToTop)
  End Function

  Friend Function EdgeBR() As clsVector
    Return mCentre.Add(mCenterToCircle, mCenterToTop)
  End Function

  Friend ReadOnly Property MiddleRectangle As clsRectangle
    Get
      ' Collision shapes are built fresh on each access, so they follow the current centre and
      ' length.
      Return New clsRectangle(EdgeTL, EdgeBR, 0, clsRectangle.menuOrientation.Irrelevant)
    End Get
  End Property

  Friend ReadOnly Property Circle1 As clsCircle
    Get
      Return New clsCircle(mCentre.Subtract(mCenterToCircle), mdblRADIUS)
    End Get
  End Property

  Friend ReadOnly Property Circle2 As clsCircle
    Get
      Return New clsCircle(mCentre.Add(mCenterToCircle), mdblRADIUS)
    End Get
  End Property
  '
  Friend ReadOnly Property MayFire(vdtmNow As DateTime) As Boolean
    Get
      ' Delay by loaded type: 0.2 s for bullets, 0.5 s for missiles and super missiles. False with
      ' no shots left; true when no shot is recorded (Date default) or the delay has passed, e.g.
      ' a bullet fired at t gives false at t + 0.15 s and true at t + 0.2 s.
      Dim dblHalfFacSec As Double
      Select Case meintBulletType
        Case clsBullet.menuType.Bullet : dblHalfFacSec = mdblFIRE_DELAY_BULLET_S
        Case clsBullet.menuType.Missile : dblHalfFacSec = 0.5
        Case clsBullet.menuType.SuperMissile : dblHalfFacSec = 0.5
        Case Else : UnexpectedCase("")
      End Select
      If mintNBullet <= 0 Then Return False
      If mdtmLastBullet = Nothing OrElse (vdtmNow.Subtract(mdtmLastBullet).TotalSeconds >= dblHalfFacSec) Then
        Return True
      End If
      Return False
    End Get
  End Property
  '
  Friend ReadOnly Property BulletDirectionVector As clsVector
    Get
      ' Unknown, the value Init sets, falls to Case Else: UnexpectedCase is called and the vector
      ' points right.
      Select Case meintBulletDirection
        Case menuBulletDirection.Left : BulletDirectionVector = New clsVector(-1, 0)
        Case menuBulletDirection.Right : BulletDirectionVector = New clsVector(+1, 0)
        Case menuBulletDirection.Up : BulletDirectionVector = New clsVector(0, -1)
        Case menuBulletDirection.Down : BulletDirectionVector = New clsVector(0, +1)
        Case Else : UnexpectedCase("") : BulletDirectionVector = New clsVector(+1, 0)
      End Select
    End Get
  End Property
  '
  Friend Sub ActivateArms(veintBulletType As clsBullet.menuType, vintNumber As Integer, vArgs As clsPaintArgs, vdtmCurrent As Date)
    ' Setting the last-shot time to now makes the first shot wait one full delay for its type; the
    ' invalidation shows the new arms indicator at once.
    meintBulletType = veintBulletType
    mintNBullet = vintNumber
    mdtmLastBullet = vdtmCurrent
    InvalidateRegion(vArgs)
  End Sub
End Class
End Namespace
