Option Strict On
Option Explicit On

''' <summary>
''' Values of the crossword print options kept in the old flat fields of clsWinOpt
''' (mshoCrwd*_OLD, see SetPrefsCrossword); they are the indexes of the option boxes of
''' uctPrintCross, where 0 is the first (standard) entry.
''' </summary>
Friend Class clsCrossword

    ''' <summary>
    ''' Slot 0 of the old fields is the crossword, slot 1 the word search.
    ''' </summary>
    Friend Enum menuOption
        solution = 0
        search = 1
    End Enum

    Friend Enum menuContent
        Standard = 0
    End Enum

    Friend Enum menuBlacks
        Standard = 0
    End Enum

    Friend Enum menuNumFields
        Standard = 0
    End Enum

    Friend Enum menuSearchLetters
        Standard = 0
    End Enum

    Friend Enum menuSearchMarks
        Standard = 0
    End Enum

    Friend Enum menuSearchText
        PicOnly = 0
    End Enum

End Class
