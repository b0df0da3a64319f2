Option Strict On
Option Explicit On

''' <summary>
''' Values of the statistics fields of the media compose options of clsWinOpt (mintMCCoVersion,
''' mintMCCoProductType, mintMCCoProduct); they are the indexes of cboVersion, cboProductType and
''' cboProduct of frmMediaCompose.
''' </summary>
Friend Class clsStat

    ''' <summary>
    ''' cboVersion lists the versions from 3 on; index 2 is the current version 5, which
    ''' frmMediaCompose preselects.
    ''' </summary>
    Friend Enum menuProjectVersion
        GlobVok2 = 2
    End Enum

    ''' <summary>
    ''' The last entry of cboProductType, various product types.
    ''' </summary>
    Friend Enum menuProductType
        all = 5
    End Enum

    ''' <summary>
    ''' The last entry of cboProduct, various products.
    ''' </summary>
    Friend Enum menuProduct
        all = 7
    End Enum

End Class
