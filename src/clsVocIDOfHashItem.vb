''' <summary>
''' Entry for a hash-keyed lookup that carries only the current VocID for its hash. It is kept in
''' memory only, so the binary Load and Save do nothing and the stream overloads report
''' UnexpectedCase.
''' </summary>
Friend Class clsVocIDOfHashItem
    Inherits clsHashItem

    Friend mintCurVocID As Integer

    Public Sub New()
        MyBase.New()
    End Sub

    Friend Overrides Sub Load(ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer)
        'Not used
    End Sub

    Friend Overrides Sub Save(ByVal vbwrNN As System.IO.BinaryWriter)
        'Not used
    End Sub

    Friend Overrides Sub Load(ByVal vsrdNN As System.IO.StreamReader, ByVal vintFileVersion As Integer)
        Call UnexpectedCase("")
    End Sub

    Friend Overrides Sub Save(ByVal vswrNN As System.IO.StreamWriter)
        Call UnexpectedCase("")
    End Sub

End Class
