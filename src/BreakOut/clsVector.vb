Namespace BreakOut
''' <summary>
''' A point or a direction of the playing field, in field units. Add, Subtract and Multiply return
''' a new vector; SetLength, Move and Invert change this one.
''' </summary>
Friend Class clsVector
    Friend mdblX As Double
    Friend mdblY As Double

    Friend Sub New(ByVal vdblX As Double, ByVal vdblY As Double)
        mdblX = vdblX
        mdblY = vdblY
    End Sub

    Friend Sub New(ByVal vVector As clsVector)
        mdblX = vVector.mdblX
        mdblY = vVector.mdblY
    End Sub

    ''' <summary>
    ''' Where vPosition gets to moving with vSpeed for vdblTime_s seconds.
    ''' </summary>
    Friend Sub New(ByVal vPosition As clsVector, ByVal vSpeed As clsVector, ByVal vdblTime_s As Double)
        mdblX = vPosition.mdblX + vSpeed.mdblX * vdblTime_s
        mdblY = vPosition.mdblY + vSpeed.mdblY * vdblTime_s
    End Sub

    Friend Sub New(ByVal srd As IO.StreamReader)
        Call Load(srd)
    End Sub

    ''' <summary>
    ''' Two lines, x then y; Load reads them in the same order.
    ''' </summary>
    Friend Sub Save(ByVal swr As IO.StreamWriter)
        swr.WriteLine(DataStr(mdblX))
        swr.WriteLine(DataStr(mdblY))
    End Sub

    Private Sub Load(ByVal srd As IO.StreamReader)
        mdblX = DataDbl(srd.ReadLine, 0)
        mdblY = DataDbl(srd.ReadLine, 0)
    End Sub

    Friend Function Add(ByVal vVector As clsVector) As clsVector
        Return New clsVector(mdblX + vVector.mdblX, mdblY + vVector.mdblY)
    End Function

    ''' <summary>
    ''' This vector plus vVector times vdblFac, e.g. a position plus a speed times a time.
    ''' </summary>
    Friend Function Add(ByVal vVector As clsVector, ByVal vdblFac As Double) As clsVector
        Return New clsVector(mdblX + vVector.mdblX * vdblFac, mdblY + vVector.mdblY * vdblFac)
    End Function

    Friend Function Add(ByVal vVector1 As clsVector, ByVal vVector2 As clsVector) As clsVector
        Return New clsVector(mdblX + vVector1.mdblX + vVector2.mdblX, mdblY + vVector1.mdblY + vVector2.mdblY)
    End Function

    Friend Function Add(ByVal vdblX As Double, ByVal vdblY As Double) As clsVector
        Return New clsVector(mdblX + vdblX, mdblY + vdblY)
    End Function

    Friend Function Subtract(ByVal vVector As clsVector) As clsVector
        Return New clsVector(mdblX - vVector.mdblX, mdblY - vVector.mdblY)
    End Function

    Friend Function Subtract(ByVal vVector1 As clsVector, ByVal vVector2 As clsVector) As clsVector
        Return New clsVector(mdblX - vVector1.mdblX - vVector2.mdblX, mdblY - vVector1.mdblY - vVector2.mdblY)
    End Function

    Friend Function Subtract(ByVal vdblX As Double, ByVal vdblY As Double) As clsVector
        Return New clsVector(mdblX - vdblX, mdblY - vdblY)
    End Function

    Friend Function Multiply(ByVal vdblFac As Double) As clsVector
        Return New clsVector(mdblX * vdblFac, mdblY * vdblFac)
    End Function

    Friend ReadOnly Property Length() As Double
        Get
            Return Math.Sqrt(mdblX * mdblX + mdblY * mdblY)
        End Get
    End Property

    Friend Function DistanceSquare(ByVal vVector As clsVector) As Double
        Dim dblDX As Double = mdblX - vVector.mdblX
        Dim dblDY As Double = mdblY - vVector.mdblY
        Return dblDX * dblDX + dblDY * dblDY
    End Function

    Friend Function IsZero() As Boolean
        Return mdblX = 0 And mdblY = 0
    End Function

    ''' <summary>
    ''' Keeps the direction; a zero vector has none and stays zero.
    ''' </summary>
    Friend Sub SetLength(ByVal vdblLength As Double)
        Dim dblLength As Double = Length
        If dblLength = 0 Then Exit Sub
        mdblX = mdblX * vdblLength / dblLength
        mdblY = mdblY * vdblLength / dblLength
    End Sub

    ''' <summary>
    ''' Moves by vSpeed for vdblTime_s seconds.
    ''' </summary>
    Friend Sub Move(ByVal vSpeed As clsVector, ByVal vdblTime_s As Double)
        mdblX = mdblX + vSpeed.mdblX * vdblTime_s
        mdblY = mdblY + vSpeed.mdblY * vdblTime_s
    End Sub

    Friend Sub Move(ByVal vDiff As clsVector)
        mdblX = mdblX + vDiff.mdblX
        mdblY = mdblY + vDiff.mdblY
    End Sub

    Friend Sub Invert()
        mdblX = -mdblX
        mdblY = -mdblY
    End Sub

    Public Overrides Function ToString() As String
        Return "(" & DataStr(mdblX) & ", " & DataStr(mdblY) & ")"
    End Function

End Class
End Namespace
