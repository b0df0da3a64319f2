Friend Class clsDictEntryInput

    ''' <summary>
    ''' Slots 1 and 2 hold the two languages; slot 0 stays unused.
    ''' </summary>
    Private mstrLang(2) As String

    Friend Sub New(ByVal vstrLang1 As String, ByVal vstrLang2 As String)

        mstrLang(1) = vstrLang1
        mstrLang(2) = vstrLang2

    End Sub
    Friend Sub EnterToVoc(ByVal vDictOpt As clsDictOpt, ByVal vNewEntry As clsDictNewEntry, _
            ByVal vActDest As clsAct, ByVal vUser As clsUser)

        Dim vLang As Int32
        Dim vBuild As clsEntryBuilder
        Dim vblnFirstRow As Boolean
        Dim vstrLin As String
        Dim vstrGrenz1() As String

        ' A failure leaves the entry unwritten and is shown with the program's error message.
        Try

            vBuild = New clsEntryBuilder( _
                vNewEntry, vActDest.mVF, vActDest, vUser)
            vBuild.CreateNewEntry()

            For vLang = 1 To 2
                ' Only CR LF pairs split lines, so a bare LF stays inside a line.
                vstrGrenz1 = Split(mstrLang(vLang), vbCrLf)
                If vstrGrenz1 Is Nothing Then GoTo NextLang
                If vstrGrenz1.Length = 0 Then GoTo NextLang

                vblnFirstRow = True
                For Each vstrLin In vstrGrenz1

                    If String.IsNullOrEmpty(vstrLin) Then Continue For

                    If vblnFirstRow Then
                        vBuild.AddLin(vLang, _
                            clsAbf.menuBlock.Wrd, clsVLin.menuType.Normal, _
                            "", Trim(vstrLin))
                    Else
                        vBuild.AddLin(vLang, _
                            clsAbf.menuBlock.Phr, clsVLin.menuType.Normal, _
                            "[par]", Trim(vstrLin))
                    End If
' Blank lines are skipped before this and leave vblnFirstRow as it is, so the first written line
' is the word even after a leading blank line.
NextRow:
                    vblnFirstRow = False

                Next vstrLin
NextLang:
            Next vLang

            vBuild.WriteEntry(vDictOpt)
            vBuild.Dispose()

        Catch ex As Exception
            Call ErrorMsg(genuErrorLevel.High, ex)
        End Try

    End Sub

End Class
