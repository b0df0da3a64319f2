' Holds one record of a sorted index: a key, a type byte that marks a word, form or phrase line, a
' vocabulary ID or dictionary entry number, and where the key lies in the data area. SaveIndex and
' LoadIndex move the fixed-size record, whose last fields depend on the index type. SaveKey and
' LoadKey move the key text separately, as UTF-8 at the data start plus mintRefPos. LoadIndex
' expects the caller to have read the type byte already, as clsIndexLang.GetEntry does.
Option Compare Binary
Option Explicit On
Option Strict On

Friend Class clsIndexEntry
    Friend mebytType As menuType
    Friend mintVocIDOrDictEntry As Integer
    Friend mstrKey As String
    ''' <summary>
    ''' Byte offset of the key relative to the language's data start. SortEntry borrows it for a
    ''' while to hold the entry's slot number before sorting.
    ''' </summary>
    Friend mintRefPos As Integer
    ''' <summary>
    ''' Byte length of the encoded key, which LoadKey reads back exactly; the building constructor
    ''' leaves it 0.
    ''' </summary>
    Friend mshoRefLen As Short
    Friend mshoIVLin As Short

    Friend Sub New(ByVal vintVocIDOrDictEntry As Integer, ByVal vintIVLin As Integer, ByVal vblnIsPhr As Boolean, ByVal vstrKey As String)
        If vblnIsPhr Then
            mebytType = menuType.LinePhr
        Else
            mebytType = menuType.LineWrd
        End If
        mstrKey = vstrKey
        mintRefPos = 0
        mshoRefLen = 0
        mintVocIDOrDictEntry = vintVocIDOrDictEntry
        mshoIVLin = CShort(MinInt(vintIVLin, 32767))
    End Sub

    Friend Sub New(ByVal veintIndexType As clsIndex.menuType, ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vebytType As menuType)
        LoadIndex(veintIndexType, veintVersion, brd, vebytType)
    End Sub

    ''' <summary>
    ''' Writes the type byte, an Int32 offset and an Int16 length, then fields per index type:
    ''' IndexOfVF adds an Int32 ID and an Int16 line (13 bytes), IndexOfXML adds only the Int32 (11
    ''' bytes), and IndexOfEDict adds nothing (7 bytes). GetEntry steps through records by EntryLen,
    ''' so these sizes must agree with it.
    ''' </summary>
    Friend Sub SaveIndex(ByVal veintIndexType As clsIndex.menuType, ByVal bwr As IO.BinaryWriter)
        With bwr
            .Write(CByte(mebytType))
            .Write(mintRefPos)
            .Write(mshoRefLen)
            Select Case veintIndexType
                Case clsIndex.menuType.IndexOfVF
                    .Write(mintVocIDOrDictEntry)
                    .Write(mshoIVLin)
                Case clsIndex.menuType.IndexOfEDict
                    'nothing to do
                Case clsIndex.menuType.IndexOfXML
                    .Write(mintVocIDOrDictEntry)
                Case Else
                    UnexpectedCase("")
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Reads the fields in SaveIndex's order, except the type byte, which is passed in. V1 and V2
    ''' layouts go to UnexpectedCase.
    ''' </summary>
    Friend Sub LoadIndex(ByVal veintIndexType As clsIndex.menuType, ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vebytType As menuType)
        With brd
            Select Case veintVersion
                Case modMain.genuVersion.V1, modMain.genuVersion.V2
                    UnexpectedCase("")
                Case Else
                    mebytType = vebytType
                    mintRefPos = .ReadInt32
                    mshoRefLen = .ReadInt16
                    Select Case veintIndexType
                        Case clsIndex.menuType.IndexOfVF
                            mintVocIDOrDictEntry = .ReadInt32
                            mshoIVLin = .ReadInt16
                        Case clsIndex.menuType.IndexOfEDict
                            'nothing to do
                        Case clsIndex.menuType.IndexOfXML
                            mintVocIDOrDictEntry = .ReadInt32
                        Case Else
                            UnexpectedCase("")
                    End Select
            End Select
        End With
    End Sub

    Friend Sub SaveKey(ByVal bwr As IO.BinaryWriter, ByVal vintDataStart As Integer)
        SetFileStreamPosition(bwr.BaseStream, vintDataStart + mintRefPos)
        bwr.Write(clsIndex.mencUTF8.GetBytes(mstrKey))
    End Sub

    ''' <summary>
    ''' Reads mshoRefLen bytes, so that field must hold the UTF-8 byte count, not the character
    ''' count.
    ''' </summary>
    Friend Sub LoadKey(ByVal vParentLang As clsIndexLang, ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader, ByVal vintDataStart As Integer)
        With brd
            Select Case veintVersion
                Case modMain.genuVersion.V1, modMain.genuVersion.V2
                    UnexpectedCase("")
                Case Else
                    SetFileStreamPosition(brd.BaseStream, vintDataStart + mintRefPos)
                    mstrKey = clsIndex.mencUTF8.GetString(.ReadBytes(mshoRefLen))
            End Select
        End With
    End Sub

    ''' <summary>
    ''' Two entries count as the same vocabulary line when their ID and line index match, whatever
    ''' their key or type. Two Nothing values are equal; a single Nothing is not.
    ''' </summary>
    Friend Shared Function VLinsAreEqual(ByVal vEntry1 As clsIndexEntry, ByVal vEntry2 As clsIndexEntry) As Boolean
        If vEntry1 Is Nothing And vEntry2 Is Nothing Then
            Return True
        ElseIf vEntry1 Is Nothing Or vEntry2 Is Nothing Then
            Return False
        Else
            Return vEntry1.mintVocIDOrDictEntry = vEntry2.mintVocIDOrDictEntry And vEntry1.mshoIVLin = vEntry2.mshoIVLin
        End If
    End Function

    Friend Enum menuType As Byte
        LineWrd = 0
        LineForm = 1
        LinePhr = 2
    End Enum
End Class
