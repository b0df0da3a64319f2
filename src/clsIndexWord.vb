' Holds one word cut out of an index entry's key: the entry's slot, the word's 1-based start and
' length within that key, and whether the key came from a phrase. Only these numbers are stored on
' disk, as a 9-byte record. LoadKey rebuilds the text by loading the source entry through the
' parent clsIndexLang and taking a substring. mintSourceEntry must therefore match the entry's
' slot as written, which SortEntry's remapping maintains.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Class clsIndexWord
    Friend mebytType As menuType
    Friend mintSourceEntry As Integer
    Friend mshoSelStart As Short
    Friend mshoSelLength As Short
    Friend mstrKey As String

    Friend Sub New(ByVal vintSourceEntry As Integer, ByVal vintSelStart As Integer, ByVal vintSelLength As Integer, ByVal vblnFromPhr As Boolean, ByVal vstrKey As String)
        If vblnFromPhr Then
            mebytType = menuType.WordFromPhr
        Else
            mebytType = menuType.WordFromWrd
        End If
        mintSourceEntry = vintSourceEntry
        ' Clamping to the Short range keeps CShort from throwing on an out-of-range position.
        mshoSelStart = CShort(MinMaxInt(vintSelStart, -32768, 32767))
        mshoSelLength = CShort(MinMaxInt(vintSelLength, -32768, 32767))
        mstrKey = vstrKey
    End Sub

    Friend Sub New(ByVal veintIndexType As clsIndex.menuType, ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vebytType As menuType)
        LoadIndex(veintIndexType, veintVersion, brd, vebytType)
    End Sub

    ''' <summary>
    ''' Writes the type byte, an Int32 source entry, an Int16 start and an Int16 length: 9 bytes for
    ''' every accepted index type. Any other index type reaches UnexpectedCase before the length is
    ''' written.
    ''' </summary>
    Friend Sub SaveIndex(ByVal veintIndexType As clsIndex.menuType, ByVal bwr As IO.BinaryWriter)
        With bwr
            .Write(CByte(mebytType))
            .Write(mintSourceEntry)
            .Write(mshoSelStart)
            Select Case veintIndexType
                Case clsIndex.menuType.IndexOfVF
                    'nothing to do
                Case clsIndex.menuType.IndexOfEDict
                    'nothing to do
                Case clsIndex.menuType.IndexOfXML
                    'nothing to do
                Case Else
                    UnexpectedCase("")
            End Select
            .Write(mshoSelLength)
        End With
    End Sub

    ''' <summary>
    ''' Reads the fields in SaveIndex's order, after the caller has used up the type byte.
    ''' </summary>
    Friend Sub LoadIndex(ByVal veintIndexType As clsIndex.menuType, ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vebytType As menuType)
        With brd
            Select Case veintVersion
                Case modMain.genuVersion.V1, modMain.genuVersion.V2
                    UnexpectedCase("")
                Case Else
                    mebytType = vebytType
                    mintSourceEntry = .ReadInt32
                    mshoSelStart = .ReadInt16
                    Select Case veintIndexType
                        Case clsIndex.menuType.IndexOfVF
                            'nothing to do
                        Case clsIndex.menuType.IndexOfEDict
                            'nothing to do
                        Case clsIndex.menuType.IndexOfXML
                            'nothing to do
                        Case Else
                            UnexpectedCase("")
                    End Select
                    mshoSelLength = .ReadInt16
            End Select
        End With
    End Sub

    Private Sub SaveKey(ByVal bwr As IO.BinaryWriter, ByVal vintDataStart As Integer)
        UnexpectedCase("")
    End Sub

    ''' <summary>
    ''' Uses the cached entry if present and falls back to GetEntry, loading the key if it is still
    ''' empty. The word is then cut out with Mid: for key "etw. (sich) ansehen", start 7 and length
    ''' 4 give "sich".
    ''' </summary>
    Friend Sub LoadKey(ByVal vParentLang As clsIndexLang, ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vintDataStart As Integer)
        Dim Entry As clsIndexEntry = vParentLang.mEntry(mintSourceEntry)
        If Entry Is Nothing Then
            Entry = vParentLang.GetEntry(brd, mintSourceEntry)
        End If
        If String.IsNullOrEmpty(Entry.mstrKey) Then
            Entry.LoadKey(vParentLang, veintVersion, brd, vintDataStart)
        End If
        mstrKey = Mid(Entry.mstrKey, mshoSelStart, mshoSelLength)
    End Sub

    ''' <summary>
    ''' Words count as equal when their source entries share ID and line. mEntry is read directly,
    ''' without GetEntry, so slots not yet loaded count as Nothing.
    ''' </summary>
    Friend Shared Function VLinsAreEqual(ByVal vEntry1 As clsIndexWord, ByVal vEntry2 As clsIndexWord, ByVal vParentLang As clsIndexLang) As Boolean
        If vEntry1 Is Nothing And vEntry2 Is Nothing Then
            Return True
        ElseIf vEntry1 Is Nothing Or vEntry2 Is Nothing Then
            Return False
        Else
            Return clsIndexEntry.VLinsAreEqual(vParentLang.mEntry(vEntry1.mintSourceEntry), vParentLang.mEntry(vEntry2.mintSourceEntry))
        End If
    End Function

    Friend Enum menuType As Byte
        WordFromWrd = 0
        WordFromForm = 1
        WordFromPhr = 2
    End Enum

End Class
