Friend Interface ISortedArrayItem(Of clsSortType)

    ''' <summary>
    ''' Items must save and load through both binary and text streams. Load gets the file version.
    ''' </summary>
    Sub Save(ByVal bwr As System.IO.BinaryWriter)
    Sub Load(ByVal brd As System.IO.BinaryReader, vintFileVersion As Integer)
    Sub Save(ByVal swr As System.IO.StreamWriter)
    Sub Load(ByVal srd As System.IO.StreamReader, vintFileVersion As Integer)

    ''' <summary>
    ''' The value the items are sorted and found by.
    ''' </summary>
    Property SortValue() As clsSortType

End Interface
