' Falling bonus items: each is a moving object started at a position and speed, remembering the
' ball that released it, and drawn as two ellipses that pulse with the clock. Shared tables
' indexed by the integer value of menuType hold each type's relative weight and its positive,
' neutral or negative effect, filled once by the shared constructor. RandomType draws a type from
' these weights, with per-effect factors that scale, damp or exclude whole groups.
Option Explicit On
Option Strict On
Namespace BreakOut
Class clsBonus
  Inherits clsMovingObject
  Friend Const mdblSTART_RADIUS As Double = 0.5
  Friend Const mdblSPEED As Double = 5.0
  Friend Enum menuType
    None = -1
    BallsSlower = 0
    BallX2 = 1
    BallX3 = 2
    BallX5 = 3
    BallBreaksBricks = 4
    BallsBreakBricks = 5
    BatLarger = 6
    BallsLarger = 7
    TrapsToWalls = 8
    BatFiresBullets = 9
    BatFiresMissiles = 10
    BatFiresSuperMissiles = 11
    ScreenFinish = 12
    BatGlues = 13
    PlayersExtraLife = 14
    PlayerDoubleScore = 15
    BallRotate = 16
    BallsRotate = 17
    BallsRadiusPulse = 18
    BallsFaster = 19
    BallsInvisible = 20
    BatParalyze = 21
    BatSmaller = 22
    BallsSmaller = 23
    BallSerpents = 24
    BallsSerpents = 25
    BatLengthPulse = 26
    BatDirectionInverted = 27
    BatWeakensBalls = 28
    BatSlower = 29
  End Enum
  '
  Friend Enum menuEffect
    Positive
    Neutral
    Negative
  End Enum
  Friend mCreatedByBall As clsBall
  ''' <summary>
  ''' Must equal the count of menuType values 0 to 29, since both tables are indexed by the integer
  ''' value of the type.
  ''' </summary>
  Friend Const mintN_TYPE As Integer = 30
  Friend Shared mdblProbability(mintN_TYPE - 1) As Double
  Friend Shared meintEffect(mintN_TYPE - 1) As menuEffect
  Shared Sub New()
    ' Weights are relative, not percentages: the 30 weights sum to 121, of which positive types
    ' take 79, neutral 10 and negative 32.
    mdblProbability(0) = 2.0
    mdblProbability(1) = 10.0
    mdblProbability(2) = 5.0
    mdblProbability(3) = 3.0
    mdblProbability(4) = 10.0
    mdblProbability(5) = 5.0
    mdblProbability(6) = 10.0
    mdblProbability(7) = 2.0
    mdblProbability(8) = 5.0
    mdblProbability(9) = 10.0
    mdblProbability(10) = 5.0
    mdblProbability(11) = 3.0
    mdblProbability(12) = 2.0
    mdblProbability(13) = 2.0
    mdblProbability(14) = 2.0
    mdblProbability(15) = 3.0
    mdblProbability(16) = 3.0
    mdblProbability(17) = 5.0
    mdblProbability(18) = 2.0
    mdblProbability(19) = 3.0
    mdblProbability(20) = 3.0
    mdblProbability(21) = 2.0
    mdblProbability(22) = 5.0
    mdblProbability(23) = 2.0
    mdblProbability(24) = 2.0
    mdblProbability(25) = 3.0
    mdblProbability(26) = 3.0
    mdblProbability(27) = 3.0
    mdblProbability(28) = 3.0
    mdblProbability(29) = 3.0
    ' Indices 0 to 15 are positive, 16 to 18 neutral and 19 to 29 negative; RandomType scales
    ' weights by group.
    meintEffect(0) = menuEffect.Positive
    meintEffect(1) = menuEffect.Positive
    meintEffect(2) = menuEffect.Positive
    meintEffect(3) = menuEffect.Positive
    meintEffect(4) = menuEffect.Positive
    meintEffect(5) = menuEffect.Positive
    meintEffect(6) = menuEffect.Positive
    meintEffect(7) = menuEffect.Positive
    meintEffect(8) = menuEffect.Positive
    meintEffect(9) = menuEffect.Positive
    meintEffect(10) = menuEffect.Positive
    meintEffect(11) = menuEffect.Positive
    meintEffect(12) = menuEffect.Positive
    meintEffect(13) = menuEffect.Positive
    meintEffect(14) = menuEffect.Positive
    meintEffect(15) = menuEffect.Positive
    meintEffect(16) = menuEffect.Neutral
    meintEffect(17) = menuEffect.Neutral
    meintEffect(18) = menuEffect.Neutral
    meintEffect(19) = menuEffect.Negative
    meintEffect(20) = menuEffect.Negative
    meintEffect(21) = menuEffect.Negative
    meintEffect(22) = menuEffect.Negative
    meintEffect(23) = menuEffect.Negative
    meintEffect(24) = menuEffect.Negative
    meintEffect(25) = menuEffect.Negative
    meintEffect(26) = menuEffect.Negative
    meintEffect(27) = menuEffect.Negative
    meintEffect(28) = menuEffect.Negative
    meintEffect(29) = menuEffect.Negative
  End Sub
  Friend Sub New(vCentre As clsVector, vSpeed As clsVector, vCreatedByBall As clsBall)
    mCentre = New clsVector(vCentre)
    mSpeed = New clsVector(vSpeed)
    mdblRadius = mdblSTART_RADIUS
    mCreatedByBall = vCreatedByBall
  End Sub
  Friend Sub Paint(g As Graphics, vArgs As clsPaintArgs, Optional vblnHitByBat As Boolean = False)
    Dim dblT As Double, dblDX As Double, dblDY As Double
    Dim penPaint As Pen
    If vblnHitByBat Then
      ' The angle cycles with the time of day; a bonus hit by the bat turns three times as fast
      ' and uses its own pen.
      dblT = (3.0 * (Now.TimeOfDay.TotalSeconds)) Mod (2 * Math.PI)
      penPaint = vArgs.mpenBonusHit
    Else
      dblT = Now.TimeOfDay.TotalSeconds Mod (2 * Math.PI)
      penPaint = vArgs.mpenBonus
    End If
    ' The two factors, each between 0 and 0.99, are swapped for the second ellipse, so one ellipse
    ' narrows as the other widens.
    dblDY = Math.Abs(Math.Sin(dblT)) * 0.99
    dblDX = Math.Abs(Math.Cos(dblT)) * 0.99
    g.DrawEllipse(penPaint, vArgs.RectangleOfCircle(mCentre, mdblRadius, False, dblDY, dblDX))
    g.DrawEllipse(penPaint, vArgs.RectangleOfCircle(mCentre, mdblRadius, False, dblDX, dblDY))
  End Sub
  Friend Shared Function RandomType(Optional vdblFacPositive As Double = 1.0, Optional vdblFacNeutral As Double = 1.0, Optional vdblFacNegative As Double = 1.0) As menuType
    Dim dblProbSum As Double
    Dim dblFac As Double
    Dim eintType As menuType = menuType.None
    Dim intType As Integer
    Dim intFindingPhase As Integer
    Dim dblRnd As Double = 0.0
    ' Two passes over the same weighted sum: pass 1 totals all weights scaled by their group
    ' factor and draws dblRnd in 0 to total; pass 2 accumulates again and stops at the first type
    ' whose running sum reaches dblRnd. Example with default factors: total 121, dblRnd 11 stops
    ' at index 1 (2 + 10 = 12), BallX2.
    For intFindingPhase = 1 To 2
      dblProbSum = 0.0
      For intType = 0 To mintN_TYPE - 1
        Select Case meintEffect(intType)
          Case menuEffect.Positive : dblFac = vdblFacPositive
          Case menuEffect.Neutral : dblFac = vdblFacNeutral
          Case menuEffect.Negative : dblFac = vdblFacNegative
          Case Else : UnexpectedCase("")
        End Select
        ' A factor of 0 or below removes the whole group, e.g. vdblFacNegative = 0 draws only from
        ' the 89 positive and neutral weight. If every factor is 0, no type is chosen and None
        ' goes to UnexpectedCase.
        If dblFac > 0 Then
          dblProbSum += (mdblProbability(intType) * dblFac)
          If intFindingPhase = 2 And dblProbSum >= dblRnd Then
            eintType = CType(intType, menuType)
            Exit For
          End If
        End If
      Next
      If intFindingPhase = 1 Then dblRnd = RndDbl(0.0, dblProbSum)
    Next
    If eintType = menuType.None Then UnexpectedCase("")
    RandomType = eintType
  End Function
End Class
End Namespace
