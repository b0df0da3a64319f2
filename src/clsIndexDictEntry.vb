''' <summary>
''' Stores a start position and length as two Int32 values, saved and loaded as eight bytes in the
''' same fixed order.
''' </summary>
Friend Class clsIndexDictEntry

#Region "Felder"

    Friend mintStartPos As Integer
    Friend mintLength As Integer

#End Region

#Region "Konstrukt/Destrukt"

    Friend Sub New(ByVal vintStartPos As Integer, ByVal vintLength As Integer)
        mintStartPos = vintStartPos
        mintLength = vintLength
    End Sub


    ''' <summary>
    ''' Consumes eight bytes from the reader's current position; a stream that ends sooner raises an
    ''' end-of-stream exception.
    ''' </summary>
    Friend Sub New(ByVal vbrdNN As IO.BinaryReader)
        Load(vbrdNN)
    End Sub

#End Region

#Region "Speichern und Laden"

    Friend Sub Save(ByVal vbwrNN As IO.BinaryWriter)
        '---------------------------------------------------------------
        'Speichert Startposition und Länge des Eintrags.
        'vbwrNN       BinaryWriter    Binary-Schreib-Implementierung

        vbwrNN.Write(mintStartPos)
        vbwrNN.Write(mintLength)
    End Sub


    Private Sub Load(ByVal vbrdNN As IO.BinaryReader)
        '----------------------------------------------------------------------
        'Liest Startposition und Länge des Eintrags aus dem File.
        'vbrdNN       BinaryReader    Binary-Lese-Implementierung

        mintStartPos = vbrdNN.ReadInt32
        ' Reads in the order Save writes, start before length; swapping either side exchanges the
        ' two values.
        mintLength = vbrdNN.ReadInt32
    End Sub

#End Region

End Class
