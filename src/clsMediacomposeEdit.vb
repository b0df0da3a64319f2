Option Strict On
Option Explicit On

''' <summary>
''' Values of the media edit options of clsWinOpt (mintMCEd*, see SetPrefsMediaEdit); they are the
''' indexes of the filter boxes of frmMediaEdit, where 0 is "any".
''' </summary>
Friend Class clsMediacomposeEdit

    Friend Enum menuStatus
        Standard = 0
    End Enum

    Friend Enum menuBookMark
        Standard = 0
    End Enum

End Class
