Option Strict On
Option Explicit On

''' <summary>
''' Values of the filter options of clsWinOpt (mintFiltFurtherFilter); they are the indexes of
''' cboFurtherFilter of frmFilterOpt.
''' </summary>
Friend Class clsVokFilter

    ''' <summary>
    ''' Index 0 shows the further filter as a coarse choice list, the one shown when no further
    ''' filter is set (clsWinOpt converts the old value 1 to it).
    ''' </summary>
    Friend Enum FurtherFilter
        Without = 0
    End Enum

End Class
