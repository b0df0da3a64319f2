' Remembers the user shortcut last entered on the login form, kept in a small text file in the
' common location. Save writes 30000 and 40050 as the first two lines, then the shortcut. Load
' reads those two lines as version and revision and rejects a file only when the first exceeds
' 40050. Read failures are swallowed and leave the shortcut unchanged, while write failures are
' reported at developer level. SetToFrm and GetFromFrm move the value to and from the login combo.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class clsLastUser
	
	Friend mstrShortcut As String

	Friend Sub Save(ByVal vInstallInfo As clsInstallInfo)
        ' The typed Nothing selects the File overload that takes a user without naming one.
        Save(vInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.LastUser, CType(Nothing, clsUser), False).PathFile)
    End Sub
	Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean)
        Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.LastUser, CType(Nothing, clsUser)))
    End Sub

    Private Sub Save(ByVal vstrPathFile As String)
        Dim fs As System.IO.FileStream = Nothing
        Dim swr As System.IO.StreamWriter = Nothing
        Try
            CreateDirTree(vstrPathFile, True)
            ' FileMode.Create truncates an existing file, so each save fully replaces the previous
            ' record.
            fs = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            swr = New System.IO.StreamWriter(fs, gencIO)
            swr.WriteLine(DataStr(30000))
            swr.WriteLine(DataStr(40050))
            swr.WriteLine(IOText(mstrShortcut))
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.OnlyForDeveloper, ex, vstrPathFile, "")
        Finally
            SecureClose(swr, fs)
        End Try
    End Sub

    Private Sub Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile)
        Dim vintFileVersion As Integer
        Dim vintFileRevision As Integer
        Dim srd As System.IO.StreamReader = Nothing
        Dim fs As System.IO.FileStream = Nothing
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                ' A missing file resets to defaults only when the caller asks. Otherwise the open
                ' below fails, the error is swallowed and the old value is kept.
                If vblnSetPrefsIfNotFound And vFile.Found = False Then
                    SetPrefs()
                    Exit Sub
                End If
                Try
                    fs = New System.IO.FileStream(vFile.PathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    srd = New System.IO.StreamReader(fs, gencIO)
                    vintFileVersion = DataInt(srd.ReadLine, 0)
                    vintFileRevision = DataInt(srd.ReadLine, 0)
                    ' A newer file than this code knows is reported, defaults are applied and the
                    ' shortcut line is not read.
                    If 40050 < vintFileVersion Then VersionError(vFile.PathFile, vintFileVersion) : SetPrefs() : Exit Try
                    mstrShortcut = IOTextRestore(srd.ReadLine)
                Catch ex As Exception
                Finally
                    SecureClose(srd, fs)
                End Try
        End Select
    End Sub

	Friend Sub SetPrefs()
		mstrShortcut = ""
	End Sub

	Friend Sub GetFromFrm(ByVal frm As frmLogin)
		mstrShortcut = frm.cboUser.Text
	End Sub
	Friend Sub SetToFrm(ByVal frm As frmLogin)
		SetCbo(frm.cboUser, mstrShortcut, True)
    End Sub
End Class
