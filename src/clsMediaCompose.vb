''' <summary>
''' Preset values of the frmMediaCompose and frmMediaEdit settings (clsWinOpt.SetPrefsMediaCompose,
''' SetPrefsMediaEdit); each is the index of the combo box that shows the setting.
''' </summary>
Friend Class clsMediaCompose

    Friend Enum menuSource
        Database1 = 3                 'first database entry of cboSource
    End Enum

    Friend Enum menuFilterText
        Standard = 0                  '(any kind of text)
    End Enum

    Friend Enum menuFilterTest
        Standard = 0                  '(any)
    End Enum

    Friend Enum menuFilterDeleted
        Standard = 0                  '(any)
    End Enum

    Friend Enum menuFilterBookmark
        Standard = 0                  '(any)
    End Enum

    Friend Enum menuDestFilter
        Standard = 4                  'recordings for certain V+files
    End Enum

    Friend Enum menuDestEntrySet
        Unchanged = 0                 '(keep the preset)
    End Enum

    Friend Enum menuMedTypeAll
        all = -1                      'no media type chosen: all of them
    End Enum

End Class
