' Collects candidate collisions and keeps the earliest one at three levels. A
' clsFirstCollision1OfFixObj keeps the earliest clsCollision found against one fixed object. A
' clsFirstCollision2OfMovingObj keeps the earliest of those fixed-object results for one moving
' object. A clsFirstCollision3OfScreen keeps the earliest of the moving-object results for the
' whole screen. At each level, a successful Check lowers mdblTestUntil_s to the winning time, so
' callers can hold later tests to that bound.
Namespace BreakOut
#Region "1. First collision between moving object and fix object"
#Region "clsCollision"
    ''' <summary>
    ''' One candidate impact: when it happens, where the moving object is at that moment, and the
    ''' speed it leaves with.
    ''' </summary>
    Friend Class clsCollision
        Friend mdblTime_s As Double
        Friend mMovingObjectPos As clsVector
        Friend mNewSpeed As clsVector
        Friend mblnMovingObjectIsRotating As Boolean

        Friend Sub New(ByVal vdblTime_s As Double, ByVal vMovingObject As clsMovingObject, ByVal vNewSpeed As clsVector)
            mdblTime_s = vdblTime_s
            ' The position is built from the moving object's centre, its speed and the collision
            ' time, so it matches the instant stored in mdblTime_s.
            mMovingObjectPos = New clsVector(vMovingObject.mCentre, vMovingObject.mSpeed, vdblTime_s)
            mNewSpeed = vNewSpeed
            ' Any nonzero rotation rate, positive or negative, counts as rotating.
            mblnMovingObjectIsRotating = (vMovingObject.mdblRotateAnglePerSec <> 0)
        End Sub
    End Class
#End Region

#Region "clsFirstCollision1OfFixObj"
    ''' <summary>
    ''' Tracks the earliest collision against a single fixed object, which is identified only by its
    ''' type tag and index.
    ''' </summary>
    Friend Class clsFirstCollision1OfFixObj
        Friend mCollision As clsCollision
        Friend mintFixObjIndex As Integer
        Friend meintFixObjType As clsScreen.menuFixObjType
        ''' <summary>
        ''' Upper time limit for further collision tests against this object; Check can only lower
        ''' it.
        ''' </summary>
        Friend mdblTestUntil_s As Double

#Region "New"
        ''' <summary>
        ''' Each overload stores the type tag and index but not the object passed in, and starts
        ''' with no collision recorded.
        ''' </summary>
        Friend Sub New(ByVal vBat As clsBat, ByVal vintBatIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintFixObjType = clsScreen.menuFixObjType.Bat
            mintFixObjIndex = vintBatIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub

        Friend Sub New(ByVal vBrick As clsBrick, ByVal vintBrickIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintFixObjType = clsScreen.menuFixObjType.Brick
            mintFixObjIndex = vintBrickIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub

        Friend Sub New(ByVal vWall As clsWall, ByVal vintWallIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintFixObjType = clsScreen.menuFixObjType.Wall
            mintFixObjIndex = vintWallIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub

        Friend Sub New(ByVal vGlass As clsGlass, ByVal vintGlassIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintFixObjType = clsScreen.menuFixObjType.Glass
            mintFixObjIndex = vintGlassIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub

        Friend Sub New(ByVal vTransmitter As clsTransmitter, ByVal vintTransmitterIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintFixObjType = clsScreen.menuFixObjType.Transmitter
            mintFixObjIndex = vintTransmitterIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub
#End Region

        ''' <summary>
        ''' Keeps the collision with the smaller time, and ignores Nothing. The comparison is
        ''' strict, so on a tie the one recorded first stays. For example, Check with time 0.5 and
        ''' then with 0.3 leaves 0.3, and the limit becomes MinDbl of the old limit and 0.3.
        ''' </summary>
        Friend Sub Check(ByVal vCollision As clsCollision)
            If vCollision Is Nothing Then Exit Sub
            If mCollision Is Nothing Then
                mCollision = vCollision
            ElseIf vCollision.mdblTime_s < mCollision.mdblTime_s Then
                mCollision = vCollision
                ' The limit is narrowed only when an earlier collision replaces a stored one; the
                ' first collision recorded leaves it unchanged.
                mdblTestUntil_s = MinDbl(mdblTestUntil_s, mCollision.mdblTime_s)
            End If
        End Sub
    End Class
#End Region

#End Region

#Region "2. FirstCollision2ofMovingObj"
#Region "2.1 clsFirstCollision2OfMovingObj"
    ''' <summary>
    ''' For one ball, bonus or bullet, holds the earliest collision found among all fixed objects,
    ''' together with that fixed object's type and index.
    ''' </summary>
    Friend Class clsFirstCollision2OfMovingObj
        Friend mintMovingObjIndex As Integer
        Friend meintMovingObjType As clsScreen.menuMovingObjType
        Friend mCollision As clsCollision
        Friend mintFixObjIndex As Integer
        Friend meintFixObjType As clsScreen.menuFixObjType
        Friend mdblTestUntil_s As Double

#Region "2.1 New"
        ''' <summary>
        ''' Only the moving object's type tag and index are kept; the fixed-object fields stay at
        ''' their defaults until a Check succeeds.
        ''' </summary>
        Friend Sub New(ByVal vBall As clsBall, ByVal vintBallIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintMovingObjType = clsScreen.menuMovingObjType.Ball
            mintMovingObjIndex = vintBallIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub

        Friend Sub New(ByVal vBonus As clsBonus, ByVal vintBonusIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintMovingObjType = clsScreen.menuMovingObjType.Bonus
            mintMovingObjIndex = vintBonusIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub

        Friend Sub New(ByVal vBullet As clsBullet, ByVal vintBulletIndex As Integer, ByVal vdblTestUntil_s As Double)
            meintMovingObjType = clsScreen.menuMovingObjType.Bullet
            mintMovingObjIndex = vintBulletIndex
            mCollision = Nothing
            mdblTestUntil_s = vdblTestUntil_s
        End Sub
#End Region

#Region "2.1 Check"
        ''' <summary>
        ''' Takes over the fixed-object result when it is earlier than the current one, or when none
        ''' is stored yet. Results that are Nothing, or that hold no collision, are skipped.
        ''' </summary>
        Friend Sub Check(ByVal vFirstCollision1OfFixObj As clsFirstCollision1OfFixObj)
            If vFirstCollision1OfFixObj IsNot Nothing Then
                If vFirstCollision1OfFixObj.mCollision Is Nothing Then
                    Exit Sub
                ElseIf mCollision Is Nothing OrElse _
                       vFirstCollision1OfFixObj.mCollision.mdblTime_s < mCollision.mdblTime_s Then
                    ' The collision, fixed index and fixed type are copied together, so they
                    ' always describe the same impact.
                    mCollision = vFirstCollision1OfFixObj.mCollision
                    mintFixObjIndex = vFirstCollision1OfFixObj.mintFixObjIndex
                    meintFixObjType = vFirstCollision1OfFixObj.meintFixObjType
                    mdblTestUntil_s = MinDbl(mdblTestUntil_s, mCollision.mdblTime_s)
                End If
            End If
        End Sub
#End Region

    End Class
#End Region

#Region "2.2 clsFirstCollision3OfScreen"
    ''' <summary>
    ''' Holds the earliest collision on the whole screen, across every moving object checked into
    ''' it.
    ''' </summary>
    Friend Class clsFirstCollision3OfScreen
        Friend mintMovingObjIndex As Integer
        Friend meintMovingObjType As clsScreen.menuMovingObjType
        Friend mCollision As clsCollision
        Friend mintFixObjIndex As Integer
        Friend meintFixObjType As clsScreen.menuFixObjType
        Friend mdblTestUntil_s As Double

#Region "2.2 New"
        ''' <summary>
        ''' Only the time limit is set; the index and type fields mean nothing while mCollision is
        ''' Nothing.
        ''' </summary>
        Friend Sub New(ByVal vdblTestUntil_s As Double)
            mdblTestUntil_s = vdblTestUntil_s
        End Sub
#End Region

#Region "2.2 Check"
        ''' <summary>
        ''' Same rule as the moving-object level: a strictly earlier time replaces the stored
        ''' result, and every identifying field is copied from the winner.
        ''' </summary>
        Friend Sub Check(ByVal vFirstCollision2OfMovingObj As clsFirstCollision2OfMovingObj)
            If vFirstCollision2OfMovingObj IsNot Nothing Then
                If vFirstCollision2OfMovingObj.mCollision Is Nothing Then
                    Exit Sub
                ElseIf mCollision Is Nothing OrElse _
                       vFirstCollision2OfMovingObj.mCollision.mdblTime_s < mCollision.mdblTime_s Then
                    mintMovingObjIndex = vFirstCollision2OfMovingObj.mintMovingObjIndex
                    meintMovingObjType = vFirstCollision2OfMovingObj.meintMovingObjType
                    mCollision = vFirstCollision2OfMovingObj.mCollision
                    mintFixObjIndex = vFirstCollision2OfMovingObj.mintFixObjIndex
                    meintFixObjType = vFirstCollision2OfMovingObj.meintFixObjType
                    mdblTestUntil_s = MinDbl(mdblTestUntil_s, mCollision.mdblTime_s)
                End If
            End If
        End Sub
#End Region

#Region "2.2 Time"
        ''' <summary>
        ''' Returns Double.MaxValue when no collision is stored, so an empty result compares as
        ''' later than any real collision time.
        ''' </summary>
        Friend ReadOnly Property Time() As Double
            Get
                If mCollision Is Nothing Then
                    Time = Double.MaxValue
                Else : Time = mCollision.mdblTime_s
                End If
            End Get
        End Property
#End Region
    End Class
#End Region
#End Region
End Namespace
