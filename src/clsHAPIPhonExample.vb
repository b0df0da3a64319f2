''' <summary>
''' Pairs a phoneme with an example text and an inclusive pixel rectangle. The caller places the
''' example on screen with SetPosition and can then hit-test clicks against it with Contains.
''' </summary>
Friend Class clsHAPIPhonExample

    Private mstrPhon As String
    Private mstrExample As String
    Private mintXMin As Integer
    Private mintXMax As Integer
    Private mintYMin As Integer
    Private mintYMax As Integer

    Friend Sub New(ByVal vstrPhon As String, ByVal vstrExample As String)
        mstrPhon = vstrPhon
        mstrExample = vstrExample
    End Sub

    Friend Sub SetPosition(ByVal vintXMin As Integer, ByVal vintXMax As Integer, ByVal vintYMin As Integer, ByVal vintYMax As Integer)
        mintXMin = vintXMin
        mintXMax = vintXMax
        mintYMin = vintYMin
        mintYMax = vintYMax
    End Sub

    Friend Function Contains(ByVal vintX As Integer, ByVal vintY As Integer) As Boolean
        ' All four bounds are inclusive. Until SetPosition is called every bound is zero, so only
        ' the point (0,0) matches.
        Return vintX >= mintXMin And vintX <= mintXMax And vintY >= mintYMin And vintY <= mintYMax
    End Function

    Friend ReadOnly Property Phon() As String
        Get
            Return mstrPhon
        End Get
    End Property

    Friend ReadOnly Property Example() As String
        Get
            Return mstrExample
        End Get
    End Property

End Class
