' Holds a circle as a centre vector and a radius, both supplied at construction.
Namespace BreakOut
    Friend Class clsCircle
        Friend mCentre As clsVector
        Friend mdblRadius As Double

        Friend Sub New(ByVal vCentre As clsVector, ByVal vdblRadius As Double)
            mCentre = vCentre
            mdblRadius = vdblRadius
        End Sub


    End Class
End Namespace
