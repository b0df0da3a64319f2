' Projectiles fired from a bat: each starts at the bat's centre, heads in the bat's fire
' direction, and takes its radius and speed from its type. The firing bat and that bat's player at
' the moment of firing are stored with it.
Option Explicit On
Option Strict On
Namespace BreakOut
Class clsBullet
  Inherits clsMovingObject
  Friend Const mdblRADIUS_BULLET As Double = 0.2
  Friend Const mdblRADIUS_MISSILE As Double = 0.3
  Friend Const mdblRADIUS_SUPER_MISSILE As Double = 0.25
  Friend Const mdblSPEED_BULLET As Double = 30.0
  Friend Const mdblSPEED_MISSILE As Double = 25.0
  Friend Const mdblSPEED_SUPER_MISSILE As Double = 15.0
  Friend Enum menuType
    Bullet
    Missile
    SuperMissile
  End Enum
  Friend meintType As menuType
  Friend mFiredByBat As clsBat
  Friend mintFiredByPlayer As Integer
  Friend mblnIgnoreTransmitter As Boolean
  Friend Sub New(vBat As clsBat, veintType As menuType)
    mCentre = New clsVector(vBat.mCentre)
    mSpeed = New clsVector(vBat.BulletDirectionVector)
    ' A moving bat tilts the shot: a component of length 0.2 along the bat's speed is added to the
    ' unit fire direction before SetLength gets the type's speed, e.g. firing up (0, -1) from a
    ' bat moving right gives (0.2, -1) before scaling.
    Dim vecBatSpeedContribution As New clsVector(vBat.mSpeed)
    If Not (vecBatSpeedContribution.IsZero()) Then
      vecBatSpeedContribution.SetLength(mdblRADIUS_BULLET)
      mSpeed = mSpeed.Add(vecBatSpeedContribution)
    End If
    meintType = veintType
    Select Case meintType
      Case menuType.Bullet : mdblRadius = mdblRADIUS_BULLET : mSpeed.SetLength(mdblSPEED_BULLET)
      Case menuType.Missile : mdblRadius = mdblRADIUS_MISSILE : mSpeed.SetLength(mdblSPEED_MISSILE)
      Case menuType.SuperMissile : mdblRadius = mdblRADIUS_SUPER_MISSILE : mSpeed.SetLength(mdblSPEED_SUPER_MISSILE)
      Case Else : UnexpectedCase("")
    End Select
    mFiredByBat = vBat
    ' The player is copied at firing, so a later change to the bat's player does not change this
    ' bullet's player.
    mintFiredByPlayer = vBat.mintPlayer
    mblnIgnoreTransmitter = False
  End Sub
  Friend Sub Paint(g As Graphics, vArgs As clsPaintArgs)
    Select Case meintType
      Case menuType.Bullet : g.FillEllipse(CType(vArgs.mbruBullet, Brush), vArgs.RectangleOfCircle(mCentre, mdblRadius, True, 1, 1))
      Case menuType.Missile : g.FillEllipse(CType(vArgs.mbruMissile, Brush), vArgs.RectangleOfCircle(mCentre, mdblRadius, True, 1, 1))
      Case menuType.SuperMissile : g.FillEllipse(CType(vArgs.mbruSuperMissile, Brush), vArgs.RectangleOfCircle(mCentre, mdblRadius, True, 1, 1))
      Case Else : UnexpectedCase("")
    End Select
  End Sub
End Class
End Namespace
