''' <summary>
''' Pairs a user name with a user shortcut; the constructor fills both fields, which code in the
''' same assembly can still change.
''' </summary>
Friend Class clsLoginResult
    Friend mstrUserName As String
    Friend mstrUserShortcut As String

    Friend Sub New(ByVal vstrUserName As String, ByVal vstrUserShortcut As String)
        mstrUserName = vstrUserName
        mstrUserShortcut = vstrUserShortcut
    End Sub
End Class
