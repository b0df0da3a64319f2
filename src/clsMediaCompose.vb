Option Strict On
Option Explicit On

''' <summary>
''' Values of the media compose options of clsWinOpt (mintMCCo*, see SetPrefsMediaCompose); they
''' are the indexes of the option boxes of frmMediaCompose.
''' </summary>
Friend Class clsMediaCompose

    ''' <summary>
    ''' cboFilterText: any kind of text.
    ''' </summary>
    Friend Enum menuFilterText
        Standard = 0
    End Enum

    Friend Enum menuFilterTest
        Standard = 0
    End Enum

    Friend Enum menuFilterDeleted
        Standard = 0
    End Enum

    Friend Enum menuFilterBookmark
        Standard = 0
    End Enum

    ''' <summary>
    ''' cboFilter: the fifth entry, recordings for chosen vocabulary files, as frmMediaCompose
    ''' preselects it.
    ''' </summary>
    Friend Enum menuDestFilter
        Standard = 4
    End Enum

    ''' <summary>
    ''' cboDestEntrySet*: keep the preset of the entries.
    ''' </summary>
    Friend Enum menuDestEntrySet
        Unchanged = 0
    End Enum

    ''' <summary>
    ''' cboMedType of frmMediaEdit: the first media type.
    ''' </summary>
    Friend Enum menuMedTypeAll
        all = 0
    End Enum

End Class
