''' <summary>
''' The two sides of a vocabulary file, as the index of its per-language arrays (0 is unused).
''' </summary>
Friend Enum genuQA As Integer
    Que = 1
    Ans = 2
End Enum
