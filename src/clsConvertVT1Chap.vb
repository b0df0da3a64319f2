''' <summary>
''' Builds a chapter record from an open file number when constructed, consuming its next three
''' fields.
''' </summary>
Friend Class clsConvertVT1Chap

    Friend mstrName As String
    Friend mshoVMin As Short
    Friend mshoVMax As Short

    Friend Sub New(ByVal vintNFile As Integer)

        LoadVT1(vintNFile)

    End Sub

    Private Sub LoadVT1(ByVal vintNFile As Integer)

        ' Reads must follow the file's field order: name, then min, then max.
        Input(vintNFile, mstrName)
        Input(vintNFile, mshoVMin)
        Input(vintNFile, mshoVMax)

    End Sub

End Class
