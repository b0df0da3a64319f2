''' <summary>
''' Horizontal alignment, in the order of the alignment combo boxes. The layout starts left
''' aligned, so Left needs no shift.
''' </summary>
Friend Enum eshoXAlign As Short
    Left = 0
    Right = 1
    Center = 2
End Enum
