' Plays program sounds through one shared clsAudioQueue created in the shared constructor. If
' creating it fails, the queue stays Nothing and no sound plays. Error and exam sounds come from
' fixed install files. The break gong is a random matching file collected from up to three
' locations. Every play request goes through PlayFile, which skips missing files and applies the
' DirectX option.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Friend Class clsAudio

    Private Shared mAudioQueue As clsAudioQueue
    '===================
    Shared Sub New()
        '--------------
        Try
            ' A failure here is swallowed, which leaves the queue Nothing.
            mAudioQueue = New clsAudioQueue(clsAudioQueue.menuPlaybackMode.Normal)

        Catch exc As Exception
            mAudioQueue = Nothing

        End Try
    End Sub

    ''' <summary>
    ''' Private so no instance can be created; only the shared members are used.
    ''' </summary>
    Private Sub New()
        '------------
    End Sub

    Friend Shared Sub PlayErrorSound()
        '-------------------------------
        Dim objFile As clsFile

        objFile = gInstallInfo.File(clsFile.menuType.Sound_Error, gUser)

        ' Played only when the install info found the file.
        If objFile.Found Then
            Call PlayFile(objFile.PathFile, False)
        End If
    End Sub

    Friend Shared Sub PlayExamGong()
        '----------------------------
        Dim objFile As clsFile

        objFile = gInstallInfo.File(clsFile.menuType.Sound_Exam, gUser)

        If objFile.Found Then
            Call PlayFile(objFile.PathFile, False)
        End If
    End Sub

    Friend Shared Sub PlayBreakGong()
        '-----------------------------
        Dim intCount As Integer
        Dim eintLocation As clsFile.menuLocation
        Dim strPath As String
        Dim astrPathFile() As String = Nothing
        Dim strPathFile As String
        Dim intILoc As Integer

        If mAudioQueue Is Nothing Then
            Exit Sub

        Else
            ' Any exception during the search or playback is swallowed, and the gong simply does
            ' not sound.
            Try
                intCount = 0
                ' The values 0 to 2 are cast to locations. Common is skipped when its Data_Wav
                ' path does not differ from the others, so the same files are not counted twice.
                For intILoc = 0 To 2
                    eintLocation = CType(intILoc, clsFile.menuLocation)
                    If eintLocation = clsFile.menuLocation.Common And Not gInstallInfo.PathsDiffer(clsFile.menuFolder.Data_Wav) Then
                        ' no need to process common folder twice
                    Else
                        strPath = gInstallInfo.Path(eintLocation, clsFile.Folder(genuVersion.V5, clsFile.menuType.Gong_), gUser)
                        Dim objFiles() As String = SecureGetFiles(strPath, clsFile.FileName(genuVersion.V5, clsFile.menuType.Gong_) & "*.*")
                        If objFiles Is Nothing Then ' no gongs found
                         Else
                            For Each strPathFile In objFiles
                                ' Only files whose suffix belongs to gMedType(0) are kept.
                                If gMedType(0).ContainsSuffix(SuffixOfFile(strPathFile, False)) Then
                                    intCount = intCount + 1
                                    ' The array is 1-based and index 0 stays unused; with 3
                                    ' matches, indices 1 to 3 are filled and RndInt(1, 3) picks
                                    ' one.
                                    ReDim Preserve astrPathFile(intCount)
                                    astrPathFile(intCount) = strPathFile
                                End If
                            Next strPathFile
                        End If
                    End If
                Next intILoc
                If intCount = 0 Then
                    ' When no gong is found, a system beep is played instead.
                    Call VB.Beep()
                    Exit Sub
                Else
                    strPathFile = astrPathFile(RndInt(1, intCount))
                End If

                If strPathFile = "" Then
                    mAudioQueue.Clear(True)

                Else
                    Call PlayFile(strPathFile, True)
                End If

            Catch exc As Exception
            End Try
        End If
    End Sub

    Private Shared Sub PlayFile(ByVal vstrPathFile As String, ByVal vblnWait As Boolean)
        '-----------------------------------------------------------------------------
        Dim blnUseDirectXForWav As Boolean

        If mAudioQueue Is Nothing Then
            Exit Sub

        Else
            Try
                ' Without gOptionsOpt, WAV files are not played through DirectX.
                If Not gOptionsOpt Is Nothing Then
                    blnUseDirectXForWav = gOptionsOpt.mblnUseDirectXForWav
                Else
                    blnUseDirectXForWav = False
                End If

                ' A missing file is skipped without a message.
                If FileExists(vstrPathFile) Then mAudioQueue.AddFile(vstrPathFile, True, 0, blnUseDirectXForWav)

            Catch exc As Exception
                Call ErrorMsg(genuErrorLevel.Medium, exc, vstrPathFile, Ty("Fehler{{error}} beim Abspielen der Audio-Datei§04244§"))
            End Try
        End If
    End Sub

End Class
