' Caches the speed length and the forward and inverse rotation matrices for one speed. For a zero
' speed only the length 0 is set, and both matrices stay Nothing.
Namespace BreakOut
Friend Class clsMovement
    Friend mdblSpeedLength As Double
    Friend mInvMatrix As clsMatrix
    Friend mMatrix As clsMatrix
    Friend Sub New(ByVal vSpeed As clsVector)
        If vSpeed.IsZero Then
            mdblSpeedLength = 0
        Else
            mdblSpeedLength = vSpeed.Length
            mInvMatrix = New clsMatrix(vSpeed, mdblSpeedLength, True)
            mMatrix = New clsMatrix(vSpeed, mdblSpeedLength, False)
        End If
    End Sub

End Class
End Namespace
