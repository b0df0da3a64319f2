' Keeps the default UI language and stores it as a three-line text file: two version numbers, then
' the language in IOText form. Load and Save return 0 on success and -1 otherwise. Load falls back
' to the German formal language when the file is missing, too new or names an invalid language.
Imports System.IO

Friend Class clsDefaultUILang

    Friend mISOLang As clsISOLang

    Friend Sub New()

        SetPrefs()

    End Sub

    Friend Sub New(ByVal vISOLang As clsISOLang)

        mISOLang = vISOLang

    End Sub

    Friend Sub SetPrefs()

        mISOLang = clsISOLang.German_Formal()

    End Sub

    Friend Function Load(ByVal veintVersion As modMain.genuVersion, _
                         ByVal vFile As clsFile) As Integer

        Dim FileStream As FileStream
        Dim StreamReader As StreamReader = Nothing
        Dim Version1 As Integer
        Dim Version2 As Integer

        ' Stays -1 unless every step below completes; exceptions are swallowed and leave mISOLang
        ' as it was.
        Load = -1

        Select Case veintVersion

            Case modMain.genuVersion.V1, modMain.genuVersion.V2, modMain.genuVersion.V3

                UnexpectedCase("")

            Case Else

                FileStream = Nothing

                If Not vFile.Found Then
                    SetPrefs()
                    Exit Function
                End If

                Try

                    FileStream = New FileStream(vFile.PathFile, _
                                FileMode.Open, FileAccess.Read, FileShare.Read)

                    StreamReader = New StreamReader(FileStream, gencIO)

                    Version1 = DataInt(StreamReader.ReadLine)
                    Version2 = DataInt(StreamReader.ReadLine)

                    ' Only the first number is checked; files written by Save carry 40000 there
                    ' and pass.
                    If Version1 > 40050 Then
                        VersionError(vFile.PathFile, Version1)
                        SetPrefs()
                        Exit Function
                    End If

                    mISOLang = New clsISOLang(IOTextRestore(StreamReader.ReadLine))
                    If Not mISOLang.IsValid Then
                        mISOLang = clsISOLang.German_Formal()
                    End If

                    Load = 0

                Catch exc As Exception

                Finally

                    SecureClose(StreamReader, FileStream)

                End Try


        End Select

    End Function

    Friend Function Save(ByVal vstrPathFile As String) As Integer

        Dim FileStream As FileStream = Nothing
        Dim SecureSave As clsSecureSave
        Dim StreamWriter As StreamWriter = Nothing

        Save = -1

        ' Writing goes to SecureSave.SavePathFile rather than the target path; FinishAndDispose
        ' runs after Finally has closed the streams.
        SecureSave = New clsSecureSave(vstrPathFile)

        Try

            CreateDirTree(vstrPathFile, True)

            FileStream = New FileStream(SecureSave.SavePathFile, FileMode.Create, FileAccess.Write, FileShare.None)

            StreamWriter = New StreamWriter(FileStream, gencIO)

            StreamWriter.WriteLine(DataStr(40000))
            StreamWriter.WriteLine(DataStr(40050))
            StreamWriter.WriteLine(IOText(mISOLang(True)))

            Save = 0

        Catch exc As Exception

            SecureSave.Exception(exc)

        Finally

            SecureClose(StreamWriter, FileStream)

        End Try

        SecureSave.FinishAndDispose(False)

    End Function

End Class
