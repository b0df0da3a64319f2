''' <summary>
''' Vertical alignment, in the order of the alignment combo boxes.
''' </summary>
Friend Enum eshoYAlign As Short
    Top = 0
    Bottom = 1
    Center = 2
End Enum
