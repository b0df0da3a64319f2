''' <summary>
''' The two language indices of an entry (clsVEntry.mintILang) and of a file's per-language arrays.
''' </summary>
Friend Enum enuILang As Integer
    VF = 1
    Std = 2
End Enum
