''' <summary>
''' Base for an entry keyed by VocID that remembers the hash of its vocabulary row, with binary Save
''' and Load left to subclasses. RefreshHash finds the row in vVF.mdtabVoc by key and stores
''' clsVF.Hash of it. With vblnOnlyIfMissing, only a zero hash is replaced, and a row that is not
''' found leaves the hash unchanged.
''' </summary>
Friend MustInherit Class clsVocIDItem
    Friend mintVocID As Integer
    Friend mintLastHash As Integer

    Friend MustOverride Sub Save(ByVal vbwrNN As System.IO.BinaryWriter)

    Friend MustOverride Sub Load(ByVal veintVersion As genuVersion, ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer)

    Friend Sub New()
        MyBase.New()
    End Sub

    Friend Sub RefreshHash(ByVal vVF As clsVF, ByVal vblnOnlyIfMissing As Boolean)
        'Hash aktualisieren
        Dim rowVoc As DataRow

        If vblnOnlyIfMissing And Not mintLastHash = 0 Then Exit Sub
        rowVoc = vVF.mdtabVoc.Rows.Find(mintVocID)
        If Not rowVoc Is Nothing Then mintLastHash = clsVF.Hash(rowVoc)
    End Sub

End Class
