' Tracks one player's score, name and score-box colour for a clsPlayers owner, which holds the
' shared lives and the info display. Points arrive through GivePoints, are doubled while
' mblnDoubleScore is set, are kept at zero or above and may add a shared life; score and colour
' changes ask the owner to repaint. NewBall clears the doubling and resets the score colour.
Option Explicit On
Option Strict On


Namespace BreakOut

    Friend Class clsPlayer
        Friend Const mintBONUS_LIVE_EVERY As Integer = 10000
        Friend Const mdblSCORE_BACK_COLOR_TRANSITION_NORMAL As Double = 0.5
        Friend Const mdblSCORE_BACK_COLOR_TRANSITION_MIN As Double = 0.3
        Friend Const mdblSCORE_BACK_COLOR_TRANSITION_MAX As Double = 0.7

        Friend Shared mcolSCORE_BACK_COLOR_TRANSITION As Color = Color.White

        Friend mParentPlayers As clsPlayers
        Friend mintIndex As Integer
        Friend mstrName As String
        Friend mstrDefaultUserName As String
        Friend mcolNameBackColor As Color
        Friend mcolScoreBackColor As Color
        Friend mdblScore As Double
        Friend mblnDoubleScore As Boolean
        ''' <summary>
        ''' vParentPlayers must already be able to repaint, because the NewBall call below ends in
        ''' its RefreshInfo; vintIndex picks this player's bat colour in vArgs.
        ''' </summary>
        Friend Sub New(ByVal vParentPlayers As clsPlayers, ByVal vintIndex As Integer, ByVal vstrName As String, ByVal vstrDefaultUserName As String, ByVal vArgs As clsPaintArgs)
            mParentPlayers = vParentPlayers
            mintIndex = vintIndex
            mstrName = vstrName
            mstrDefaultUserName = vstrDefaultUserName
            mcolNameBackColor = clsColors.ColTransition(vArgs.mcolBatMid(vintIndex), mcolSCORE_BACK_COLOR_TRANSITION, CSng(mdblSCORE_BACK_COLOR_TRANSITION_NORMAL))

            mdblScore = 0

            NewBall(vArgs) ' streng g.H. es wird niemals vor dem ersten Ball an diesen Player Points verschickt
        End Sub
        Friend Sub Dispose()
            mParentPlayers = Nothing
        End Sub
        Friend Sub NewGame(ByVal vblnDummy As Boolean)
            mdblScore = 0
            mblnDoubleScore = False
        End Sub
        Friend Sub NewBall(ByVal vArgs As clsPaintArgs)
            mblnDoubleScore = False
            SetScoreBackColor(vArgs, mdblSCORE_BACK_COLOR_TRANSITION_NORMAL)
        End Sub
        ''' <summary>
        ''' A life is added when the integer-converted score passes a multiple of
        ''' mintBONUS_LIVE_EVERY: from 9,800 with 300 points, CInt(10,100)\10,000 = 1 exceeds
        ''' CInt(9,800)\10,000 = 0, so the owner's lives rise by one.
        ''' </summary>
        Friend Sub GivePoints(ByVal vdblPoints As Double)
            If mblnDoubleScore Then
                vdblPoints *= 2
            End If

            mdblScore = MaxDbl(mdblScore + vdblPoints, 0)

            If CInt(mdblScore) \ mintBONUS_LIVE_EVERY > CInt(mdblScore - vdblPoints) \ mintBONUS_LIVE_EVERY Then
                mParentPlayers.mintLives += 1
            End If

            mParentPlayers.RefreshInfo()
        End Sub
        ''' <summary>
        ''' Writes the name, then the score, on separate lines; Load reads them back in the same
        ''' order.
        ''' </summary>
        Friend Sub Save(ByVal swr As IO.StreamWriter)
            swr.WriteLine(IOText(mstrName))
            swr.WriteLine(DataStr(mdblScore))
        End Sub
        Friend Sub Load(ByVal srd As IO.StreamReader)
            mstrName = IOTextRestore(srd.ReadLine)
            mdblScore = DataDbl(srd.ReadLine, 0)
        End Sub
        ''' <summary>
        ''' Blends this player's middle bat colour towards white by vdblTransition, which is 0.5 on
        ''' each new ball, then repaints.
        ''' </summary>
        Friend Sub SetScoreBackColor(ByVal vArgs As clsPaintArgs, ByVal vdblTransition As Double)
            mcolScoreBackColor = clsColors.ColTransition(vArgs.mcolBatMid(mintIndex), mcolSCORE_BACK_COLOR_TRANSITION, CSng(vdblTransition))
            mParentPlayers.RefreshInfo()
        End Sub
    End Class

End Namespace
