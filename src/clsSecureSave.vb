Option Strict On

Friend Class clsSecureSave

    ' Stellt getrennte Methoden bereit, um eine Datei sicher abzuspeichern,
    ' d.h.: wird der Schreibvorgang durch einen Fehler unterbrochen, so bleibt
    ' die alte Datei erhalten.
    '
    ' Das Abspeichern wird in folgenden Phasen durchgeführt:
    '
    ' Phase 1: SecureSave-Objekt wird angelegt. Der Pfad wird angelegt;
    '          existiert die Datei bereits, so wird der zu speichernde Dateiname
    '          mit "~" + Dateiname + "~" + Index + ".TMP" bestimmt.
    '          Eine Property "SavePathFile" wird bereitgestellt. Die aufrufende
    '          Prozedur kann hier den Namen abrufen, unter dem die Datei
    '          abgelegt werden soll.
    '
    ' Phase 2: Nachdem das Schreibprogramm die Datei an der angegebenen Stelle
    '          abgespeichert hat, wird FinishAndDispose aufgerufen. Ein Fehler
    '          beim Schreiben wird zuvor mit Exception gemeldet.
    '
    '          Wurde die Datei fehlerfrei abgespeichert, so ersetzt die temporäre
    '          Datei die vorhandene.
    '          Ist ein Fehler aufgetreten, so wird die neue Datei gelöscht und die viell.
    '          vorhandene alte Datei beibehalten.

    Private Shared mintTempFileNum As Integer       ' Static Variable
    Private mstrDestPF As String
    Private mstrDestPath As String
    Private mstrDestFile As String
    Private mblnDestPFExisted As Boolean
    Private mstrTempPF As String
    Private mblnError As Boolean
    Private mException As System.Exception

    Friend Sub New(ByVal vstrPathFile As String)
        mstrDestPF = vstrPathFile
        mstrDestPath = PathOf(vstrPathFile)
        mstrDestFile = FileOf(vstrPathFile)
        Call Initialize()
    End Sub

    Friend Sub New(ByVal vstrDestPath As String, ByVal vstrDestFile As String)
        mstrDestPF = PathAndFile(vstrDestPath, vstrDestFile)
        mstrDestPath = vstrDestPath
        mstrDestFile = vstrDestFile
        Call Initialize()
    End Sub

    Private Sub Initialize()
        Call CreateDirTree(mstrDestPath, False)
        mblnDestPFExisted = FileExists(mstrDestPF)
        ' Only an existing file is written through a temp file. A new file is written straight to
        ' its final name.
        If mblnDestPFExisted Then
            Do
                ' mintTempFileNum is shared by all instances, so temp numbers keep rising within
                ' the process. Names that already exist are skipped.
                mintTempFileNum += 1
                mstrTempPF = PathAndFile(mstrDestPath, "~" & mstrDestFile & "~" & DataStr(mintTempFileNum) & ".TMP")
            Loop While FileExists(mstrTempPF)
        Else
            mstrTempPF = ""
        End If
        mblnError = False
        mException = Nothing
    End Sub

    Friend ReadOnly Property SavePathFile() As String
        Get
            If mblnDestPFExisted Then
                Return mstrTempPF
            Else
                Return mstrDestPF
            End If
        End Get
    End Property

    ''' <summary>
    ''' The caller reports a write failure here before calling FinishAndDispose.
    ''' </summary>
    Friend Sub [Exception](ByVal ex As System.Exception)
        mblnError = True
        mException = ex
    End Sub

    Friend Sub FinishAndDispose(Optional ByVal vblnDeleteNewFileIfError As Boolean = False)

        Dim strEx As String

        If mblnError Then
            strEx = ""
            If mException IsNot Nothing Then
                strEx = mException.Message
            End If

            If mblnDestPFExisted Then
                Call MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Speichern der Datei '~1': ~2.§08335§"), mstrDestPF, strEx) & vbNewLine & vbNewLine & _
                    Ty("Die alte Datei wurde beibehalten.§08336§"), MsgBoxStyle.OkOnly)

                Call SecureKill(mstrTempPF)
            Else
                Call MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Speichern der Datei '~1': ~2.§08337§"), mstrDestPF, strEx), MsgBoxStyle.OkOnly)

                ' Without an old file, the failed write went to the final name. That file is
                ' deleted only on request.
                If vblnDeleteNewFileIfError Then
                    Call SecureKill(mstrDestPF)
                End If
            End If
        Else
            If mblnDestPFExisted Then
                ' The old file is deleted first, and the temp file is moved to its name only if
                ' that call returned 0. If deletion failed and the old file is still there, it is
                ' kept and the temp file removed. If the old file is gone, the temp file stays and
                ' its name is shown.
                If SecureKill(mstrDestPF) = 0 Then
                    Call SecureMoveFile(mstrTempPF, mstrDestPF, True)
                Else
                    If FileExists(mstrDestPF) Then
                        Call MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Speichern der Datei '~1'.§08338§"), mstrDestPF) & vbNewLine & vbNewLine & _
                            Ty("Die alte Datei wurde beibehalten, da sie nicht durch die neu gespeicherte Datei ersetzt werden konnte.§08339§"), _
                            MsgBoxStyle.OkOnly)

                        Call SecureKill(mstrTempPF)
                    Else
                        Call MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Speichern der Datei '~1'.§08340§"), mstrDestPF) & vbNewLine & vbNewLine & _
                            Tx(Ty("Die alte Datei wurde gelöscht, konnte aber nicht durch die neu gespeicherte Datei '~1' ersetzt werden.§08341§"), FileOf(mstrTempPF)), _
                            MsgBoxStyle.OkOnly)
                    End If
                End If
            End If
        End If

        Call Dispose()
    End Sub

    Private Sub Dispose()
        mException = Nothing
    End Sub

End Class
