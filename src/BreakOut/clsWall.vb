Namespace BreakOut
''' <summary>
''' A wall strip, or a trap strip that swallows the ball. While the TrapToWall bonus runs,
''' mdblTrapToWall rises above 0 and every trap acts as a wall.
''' </summary>
Friend Class clsWall
    Inherits clsRectangle

    Friend Enum menuType
        Wall = 0
        Trap = 1
    End Enum

    ''' <summary>
    ''' 0: traps are traps; 1: traps are walls. Shared by all traps; NewBall sets it back to 0.
    ''' </summary>
    Friend Shared mdblTrapToWall As Double

    Friend meintType As menuType
    ''' <summary>
    ''' Per player: the player's bat guards this trap, so a ball lost in it costs that player the
    ''' points (set by clsScreen.CalcSpeedFactor).
    ''' </summary>
    Friend mblnProtectedByPlayer(clsPlayers.mintN_PLAYER_MAX - 1) As Boolean

    Friend Sub New(ByVal vintFieldXMin As Integer, ByVal vintFieldXMax As Integer, ByVal vintFieldYMin As Integer, ByVal vintFieldYMax As Integer, ByVal veintType As menuType, ByVal veintOrientation As clsRectangle.menuOrientation)
        MyBase.New(vintFieldXMin, vintFieldXMax, vintFieldYMin, vintFieldYMax, 0, veintOrientation)
        meintType = veintType
    End Sub

    Friend Sub New(ByVal srd As IO.StreamReader)
        MyBase.New(srd)
        Load(srd)
    End Sub

    ''' <summary>
    ''' After the base rectangle: the type, then one protection flag per player.
    ''' </summary>
    Friend Sub Save(ByVal swr As IO.StreamWriter)
        Dim i As Integer
        MyBase.Save(swr)
        swr.WriteLine(DataStr(CInt(meintType)))
        For i = 0 To mblnProtectedByPlayer.Length - 1
            swr.WriteLine(DataStr(mblnProtectedByPlayer(i)))
        Next i
    End Sub

    Private Sub Load(ByVal srd As IO.StreamReader)
        Dim i As Integer
        meintType = CType(DataInt(srd.ReadLine, 0), menuType)
        For i = 0 To mblnProtectedByPlayer.Length - 1
            mblnProtectedByPlayer(i) = DataBln(srd.ReadLine)
        Next i
    End Sub

    Friend Sub NewBall()
        mdblTrapToWall = 0
    End Sub

    ''' <summary>
    ''' A trap swallows the ball only while no trap has begun to turn into a wall.
    ''' </summary>
    Friend ReadOnly Property TreatAsTrap() As Boolean
        Get
            Return meintType = menuType.Trap AndAlso mdblTrapToWall = 0
        End Get
    End Property

    Friend Sub Paint(ByVal g As Graphics, ByVal vArgs As clsPaintArgs)
        Dim bru As Brush = vArgs.BruWall(Me)
        g.FillRectangle(bru, vArgs.RectangleOfEdges(mEdgeTL, mEdgeBR, True, False))
        vArgs.DisposeObj(bru)
    End Sub

End Class
End Namespace
