''' <summary>
''' Builds a vocabulary entry from an open file number when constructed, consuming its next six
''' fields in sequence.
''' </summary>
Friend Class clsConvertVT1Voc

    Friend mstrWord As String
    Friend mstrMean As String
    Friend mshoChap As Short
    Friend mshoStar As Short
    Friend mshoMark As Short
    Friend mstrAttr As String

    Friend Sub New(ByVal vintNFile As Integer)

        LoadVT1(vintNFile)

    End Sub

    Private Sub LoadVT1(ByVal vintNFile As Integer)

        ' File order differs from declaration order: chapter, star, mark, attribute, then word and
        ' meaning.
        Input(vintNFile, mshoChap)
        Input(vintNFile, mshoStar)
        Input(vintNFile, mshoMark)
        Input(vintNFile, mstrAttr)
        Input(vintNFile, mstrWord)
        Input(vintNFile, mstrMean)

    End Sub

End Class
