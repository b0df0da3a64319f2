Namespace BreakOut
''' <summary>
''' A timed effect of the game, kept in clsScreen.mTask. A punctual task runs once when it is due
''' (mdtmComplete); a continuous task changes a value from mdtmStart to mdtmComplete, either
''' linearly from one value to another, or as a swing between a minimum and a maximum.
''' </summary>
Friend Class clsTask

    Friend Enum menuType
        Swap_Players
        NewBall
        NewLevel
        FinishLevel
        Balls_Speed_Normalize
        Balls_Visible
        Balls_Radius_Change
        Balls_Radius_Pulse
        Balls_Stop_Rotate
        Balls_Serpents
        Bat_Length_Change
        Bat_Length_Pulse
        Bat_Unparalyse
        Bat_NoGlue
        Bat_Stop_Invert_Direction
        Bat_Stop_Weaken_Balls
        Bat_Speed_Normalize
        Player_Double_Score
        Player_Double_Score_Stop
        TrapToWall
    End Enum

    Friend Enum menuExtent
        Punctual
        ContinuousLinear
        ContinuousSinus
    End Enum

    Friend mGame As clsGame
    Friend mScreen As clsScreen
    Friend meintType As menuType
    Friend meintExtent As menuExtent
    Friend mdtmStart As Date
    Friend mdtmComplete As Date
    Friend mblnCompleted As Boolean
    ''' <summary>
    ''' The bat and ball the task acts on; Nothing means every ball.
    ''' </summary>
    Friend mBat As clsBat
    Friend mBall As clsBall
    ''' <summary>
    ''' The player of mBat when the task was made, -1 without a bat.
    ''' </summary>
    Friend mintPlayer As Integer
    Private mdblStart As Double
    Private mdblEnd As Double
    Private mdblMin As Double
    Private mdblMax As Double
    Private mdblPeriod_s As Double
    Private mintBricksAtStart As Integer = -1

    ''' <summary>
    ''' A punctual task, due vdblDelay_s seconds after vdtmCurrent.
    ''' </summary>
    Friend Sub New(ByVal vGame As clsGame, ByVal vScreen As clsScreen, ByVal veintType As menuType, ByVal vdtmCurrent As Date, ByVal vdblDelay_s As Double, ByVal vBat As clsBat, ByVal vBall As clsBall)
        Init(vGame, vScreen, veintType, vBat, vBall)
        meintExtent = menuExtent.Punctual
        mdtmStart = vdtmCurrent
        mdtmComplete = vdtmCurrent.AddSeconds(vdblDelay_s)
    End Sub

    ''' <summary>
    ''' A linear change from vdblStart to vdblEnd, beginning vdblDelay_s seconds after vdtmCurrent
    ''' and lasting vdblDuration_s seconds.
    ''' </summary>
    Friend Sub New(ByVal vGame As clsGame, ByVal vScreen As clsScreen, ByVal veintType As menuType, ByVal vdtmCurrent As Date, ByVal vdblDelay_s As Double, ByVal vdblDuration_s As Double, ByVal vBat As clsBat, ByVal vBall As clsBall, ByVal vdblStart As Double, ByVal vdblEnd As Double)
        Init(vGame, vScreen, veintType, vBat, vBall)
        meintExtent = menuExtent.ContinuousLinear
        mdtmStart = vdtmCurrent.AddSeconds(vdblDelay_s)
        mdtmComplete = mdtmStart.AddSeconds(vdblDuration_s)
        mdblStart = vdblStart
        mdblEnd = vdblEnd
    End Sub

    ''' <summary>
    ''' A swing between vdblMin and vdblMax with the period vdblPeriod_s, drifting from vdblStart to
    ''' vdblEnd; a duration of whole periods ends exactly at vdblEnd.
    ''' </summary>
    Friend Sub New(ByVal vGame As clsGame, ByVal vScreen As clsScreen, ByVal veintType As menuType, ByVal vdtmCurrent As Date, ByVal vdblDelay_s As Double, ByVal vdblDuration_s As Double, ByVal vBat As clsBat, ByVal vBall As clsBall, ByVal vdblStart As Double, ByVal vdblMin As Double, ByVal vdblMax As Double, ByVal vdblEnd As Double, ByVal vdblPeriod_s As Double)
        Me.New(vGame, vScreen, veintType, vdtmCurrent, vdblDelay_s, vdblDuration_s, vBat, vBall, vdblStart, vdblEnd)
        meintExtent = menuExtent.ContinuousSinus
        mdblMin = vdblMin
        mdblMax = vdblMax
        mdblPeriod_s = vdblPeriod_s
    End Sub

    Private Sub Init(ByVal vGame As clsGame, ByVal vScreen As clsScreen, ByVal veintType As menuType, ByVal vBat As clsBat, ByVal vBall As clsBall)
        mGame = vGame
        mScreen = vScreen
        meintType = veintType
        mBat = vBat
        mBall = vBall
        mintPlayer = -1
        If vBat IsNot Nothing Then mintPlayer = vBat.mintPlayer
        mblnCompleted = False
    End Sub

    ''' <summary>
    ''' Runs the task at the simulated time vdtmNow. A continuous task does nothing before its
    ''' start, and takes its end value once it is complete.
    ''' </summary>
    Friend Sub Execute(ByVal vdtmNow As Date, ByVal vArgs As clsPaintArgs)
        Dim dblT_s As Double
        Dim dblDuration_s As Double
        Dim dblValue As Double

        If meintExtent = menuExtent.Punctual Then
            ExecutePunctual(vdtmNow, vArgs)
            mblnCompleted = True
            Exit Sub
        End If

        If vdtmNow < mdtmStart Then Exit Sub
        dblDuration_s = mdtmComplete.Subtract(mdtmStart).TotalSeconds
        dblT_s = vdtmNow.Subtract(mdtmStart).TotalSeconds
        If dblT_s >= dblDuration_s Then
            dblValue = mdblEnd
            mblnCompleted = True
        Else
            dblValue = mdblStart + (mdblEnd - mdblStart) * dblT_s / dblDuration_s
            If meintExtent = menuExtent.ContinuousSinus Then
                dblValue = MinMaxDbl(dblValue + (mdblMax - mdblMin) / 2 * Math.Sin(2 * Math.PI * dblT_s / mdblPeriod_s), mdblMin, mdblMax)
            End If
        End If
        SetValue(dblValue, vdtmNow, vArgs)
    End Sub

    Private Sub ExecutePunctual(ByVal vdtmNow As Date, ByVal vArgs As clsPaintArgs)
        Dim i As Integer

        Select Case meintType
            Case menuType.Swap_Players
                SwapPlayers(mGame, mScreen, vArgs, vdtmNow)
            Case menuType.Balls_Speed_Normalize
                For i = 0 To mScreen.mintNBall - 1
                    mScreen.mBall(i).mSpeed.SetLength(mScreen.mBall(i).mdblSpeedNormalOfField)
                Next i
            Case menuType.Balls_Visible
                clsBall.mblnVisible = True
            Case menuType.Balls_Stop_Rotate
                For i = 0 To mScreen.mintNBall - 1
                    If mBall Is Nothing OrElse mScreen.mBall(i) Is mBall Then mScreen.mBall(i).mdblRotateAnglePerSec = 0
                Next i
            Case menuType.Bat_Unparalyse
                mBat.mblnParalysed = False
            Case menuType.Bat_NoGlue
                mBat.mblnGlue = False
                mScreen.Balls_NoGlue(mBat)
                mBat.InvalidateRegion(vArgs)
            Case menuType.Bat_Stop_Invert_Direction
                mBat.mblnInvertDirection = False
                mBat.InvalidateRegion(vArgs)
            Case menuType.Bat_Stop_Weaken_Balls
                mBat.mblnWeakenBalls = False
                mBat.InvalidateRegion(vArgs)
            Case menuType.Bat_Speed_Normalize
                mBat.mdblSpeedFac = 1.0
            Case menuType.Player_Double_Score_Stop
                With mGame.mPlayers.mPlayer(mintPlayer)
                    .mblnDoubleScore = False
                    .SetScoreBackColor(vArgs, clsPlayer.mdblSCORE_BACK_COLOR_TRANSITION_NORMAL)
                End With
            Case menuType.NewBall, menuType.NewLevel
                ' clsScreen.Refresh handles these itself.
            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    Private Sub SetValue(ByVal vdblValue As Double, ByVal vdtmNow As Date, ByVal vArgs As clsPaintArgs)
        Dim i As Integer

        Select Case meintType
            Case menuType.Bat_Length_Change, menuType.Bat_Length_Pulse
                mBat.SetHalfLength(vdblValue, vArgs)
            Case menuType.Balls_Radius_Change, menuType.Balls_Radius_Pulse
                For i = 0 To mScreen.mintNBall - 1
                    If mBall Is Nothing OrElse mScreen.mBall(i) Is mBall Then mScreen.mBall(i).SetRadius(vdblValue, vArgs, mScreen)
                Next i
            Case menuType.Balls_Serpents
                For i = 0 To mScreen.mintNBall - 1
                    If mBall Is Nothing OrElse mScreen.mBall(i) Is mBall Then mScreen.mBall(i).mdblRotateAnglePerSec = vdblValue
                Next i
            Case menuType.TrapToWall
                clsWall.mdblTrapToWall = vdblValue
                For i = 0 To mScreen.mintNWall - 1
                    If mScreen.mWall(i).meintType = clsWall.menuType.Trap Then mScreen.mWall(i).InvalidateRegion(vArgs)
                Next i
            Case menuType.Player_Double_Score
                mGame.mPlayers.mPlayer(mintPlayer).SetScoreBackColor(vArgs, vdblValue)
            Case menuType.FinishLevel
                FinishLevelStep(vdblValue, vdtmNow, vArgs)
            Case Else
                UnexpectedCase("")
        End Select
    End Sub

    ''' <summary>
    ''' Removes the breakable bricks in step with the value (0 to 1), crediting the bat's player; with
    ''' the last one gone, the next level is queued.
    ''' </summary>
    Private Sub FinishLevelStep(ByVal vdblValue As Double, ByVal vdtmNow As Date, ByVal vArgs As clsPaintArgs)
        Dim intLeft As New List(Of Integer)
        Dim i As Integer

        For i = 0 To mScreen.mintNBrick - 1
            If mScreen.mBrick(i).meintType <> clsBrick.menuType.Hard Then intLeft.Add(i)
        Next i
        If mintBricksAtStart < 0 Then mintBricksAtStart = intLeft.Count
        If intLeft.Count = 0 Then Exit Sub
        Do While intLeft.Count > CInt(Math.Floor((1 - vdblValue) * mintBricksAtStart))
            ' Deleting moves the last brick into the freed index, so the list is built anew.
            mScreen.DeleteBrick(intLeft(RndInt(0, intLeft.Count - 1)), vArgs, mGame, mintPlayer)
            intLeft.Clear()
            For i = 0 To mScreen.mintNBrick - 1
                If mScreen.mBrick(i).meintType <> clsBrick.menuType.Hard Then intLeft.Add(i)
            Next i
            If intLeft.Count = 0 Then mScreen.CheckIfBricksLeft(vdtmNow, mGame)
        Loop
    End Sub

    ''' <summary>
    ''' Hands every bat on to the next player. With vdtmCurrent = Date.MinValue (the number of
    ''' players has changed) the owners are only worked out again; otherwise the next swap is
    ''' queued.
    ''' </summary>
    Friend Shared Sub SwapPlayers(ByVal vGame As clsGame, ByVal vScreen As clsScreen, ByVal vArgs As clsPaintArgs, ByVal vdtmCurrent As Date)
        Dim i As Integer

        If vdtmCurrent <> Date.MinValue Then
            clsBat.mintPlayerSwap = (clsBat.mintPlayerSwap + 1) Mod MaxInt(vGame.mPlayers.mintNPlayer, 1)
            vScreen.AddTask(New clsTask(vGame, vScreen, menuType.Swap_Players, vdtmCurrent, RndDbl(clsScreen.mdblPLAYER_SWAP_MIN_S, clsScreen.mdblPLAYER_SWAP_MAX_S), Nothing, Nothing))
        End If
        For i = 0 To vScreen.mintNBat - 1
            vScreen.mBat(i).SetPlayer(vGame.mPlayers)
            If vArgs IsNot Nothing Then vScreen.mBat(i).InvalidateRegion(vArgs)
        Next i
        vGame.mPlayers.RefreshInfo()
    End Sub

    ''' <summary>
    ''' Gives every moving ball the speed vdblSpeed, keeping its direction.
    ''' </summary>
    Friend Shared Sub Balls_Speed_Set(ByVal vScreen As clsScreen, ByVal vdblSpeed As Double)
        Dim i As Integer
        For i = 0 To vScreen.mintNBall - 1
            vScreen.mBall(i).mSpeed.SetLength(vdblSpeed)
        Next i
    End Sub

End Class
End Namespace
