''' <summary>
''' Preset values of the frmMediaEdit filters (clsWinOpt.SetPrefsMediaEdit); each is the index of
''' the combo box that shows the filter.
''' </summary>
Friend Class clsMediaComposeEdit

    Friend Enum menuStatus
        Standard = 0                  '(any status)
    End Enum

    Friend Enum menuBookMark
        Standard = 0                  '(any bookmark)
    End Enum

End Class
