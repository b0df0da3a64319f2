Class clsRecListFiles
    'Hilfsklasse für Listen von Files bei Aufruf rekursiver Traversierungen
    'VFBase:        Base des durchzusuchenden Verzeichisbaums
    'VFPathFile:    FilePfadpfade Pfade für Files, ab Base (darüber: 0, darunter 1,2,.)
    'VFShort:       Kurrzform des Path-Files, mit ":" statt "\"
    Friend mstrVFBase As String
    Friend mstrVFPathFile() As String
    Friend mstrVFShort() As String
    Friend mintNFile As Integer
    Private Sub New()
    End Sub
    Friend Sub New(ByVal vstrVFBase As String)
        mstrVFBase = vstrVFBase
    End Sub
    Friend Sub Clear()
        ' Arrays keep their old entries; Add overwrites them.
        mintNFile = 0
    End Sub
    Friend Sub Add(ByVal vstrShort As String, ByVal vstrFolderFile As String)
        mintNFile = mintNFile + 1
        ' Slot 0 stays unused; both arrays grow together, so index mintNFile pairs a path with its
        ' short form.
        ReDim Preserve mstrVFPathFile(mintNFile), mstrVFShort(mintNFile)
        mstrVFPathFile(mintNFile) = PathAndFile(mstrVFBase, vstrFolderFile)
        mstrVFShort(mintNFile) = vstrShort
    End Sub
End Class
