Option Strict On
Option Explicit On

Friend Class clsStopWatch
    ' --- counts time to expire
    '     typically used with parallel timer, ex. bi- or trifocal windows
    Private mdtmDate As Date
    Private mdblAdd As Double
    Private mblnPaused As Boolean

    ''' <summary>
    ''' The optional start value lets SWResume carry the time already accumulated.
    ''' </summary>
    Friend Sub SWSet(Optional ByVal vdblStateInSec As Double = 0)
        ' --- init sw
        mdblAdd = vdblStateInSec
        mdtmDate = Now
        mblnPaused = False
    End Sub

    Friend Function SWTime(Optional ByVal vdblMaxTimeInSec As Double = -1) As Double
        ' --- yields time elapsed in sec
        '     opt. vdblMaxTimeInSec: limit elapsed time to max time

        If mblnPaused Then
            SWTime = mdblAdd
        Else
            SWTime = Now.Subtract(mdtmDate).TotalSeconds + mdblAdd
        End If

        ' Zero or a negative limit means no limit, so SWPause never clamps the stored time.
        If vdblMaxTimeInSec > 0 Then
            If SWTime > vdblMaxTimeInSec Then
                SWTime = vdblMaxTimeInSec
            End If
        End If
    End Function

    Friend Sub SWPause()
        ' --- pause sw
        mdblAdd = SWTime(0)
        mblnPaused = True
    End Sub

    Friend Function SWPaused() As Boolean
        SWPaused = mblnPaused
    End Function

    Friend Sub SWResume()
        ' --- resume sw

        SWSet(mdblAdd)
    End Sub

End Class
