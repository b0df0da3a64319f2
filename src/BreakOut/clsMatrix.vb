' Builds 2×2 rotation matrices from a speed vector, so collision code can turn the plane until the
' motion runs along +x and then turn results back. The inverted form is the transpose of the plain
' one. For speed (3, 4) and length 5, the inverted form maps (3, 4) to (5, 0), and the plain form
' maps (5, 0) back to (3, 4).
Namespace BreakOut
Friend Class clsMatrix
    Friend mdblX1 As Double
    Friend mdblX2 As Double
    Friend mdblY1 As Double
    Friend mdblY2 As Double
    '---------------------------------------------------------------------------
    Friend Sub New(ByVal vSpeed As clsVector, _
                   ByVal vdblSpeedLength As Double, _
                   ByVal vblnInvert As Boolean)
        ' vdblSpeedLength must be the nonzero length of vSpeed; only then are the rows unit length
        ' and the matrix a pure rotation.
        If vblnInvert Then
            mdblX1 = vSpeed.mdblX / vdblSpeedLength
            mdblX2 = vSpeed.mdblY / vdblSpeedLength
            mdblY1 = -vSpeed.mdblY / vdblSpeedLength
            mdblY2 = vSpeed.mdblX / vdblSpeedLength
        Else
            mdblX1 = vSpeed.mdblX / vdblSpeedLength
            mdblX2 = -vSpeed.mdblY / vdblSpeedLength
            mdblY1 = vSpeed.mdblY / vdblSpeedLength
            mdblY2 = vSpeed.mdblX / vdblSpeedLength
        End If
    End Sub
    '---------------------------------------------------------------------------
    Friend Sub New(ByVal vdblX1 As Double, _
                   ByVal vdblX2 As Double, _
                   ByVal vdblY1 As Double, _
                   ByVal vdblY2 As Double)
        mdblX1 = vdblX1
        mdblX2 = vdblX2
        mdblY1 = vdblY1
        mdblY2 = vdblY2
    End Sub
    '---------------------------------------------------------------------------
    Friend Function Transform(ByVal vVector As clsVector) As clsVector
        Return New clsVector(mdblX1 * vVector.mdblX + mdblX2 * vVector.mdblY, _
                             mdblY1 * vVector.mdblX + mdblY2 * vVector.mdblY)
    End Function
End Class
End Namespace
