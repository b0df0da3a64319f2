''' <summary>
''' Keeps one WAV file open and draws its waveform into a picture box. ReadFromWavFilePCM releases
''' any earlier file through Clear, opens the new one and sets mblnInitialized only if its header
''' loaded. Paint clears the picture to its background colour unless a file is ready; otherwise it
''' builds paint arguments for the whole picture, hands drawing to the file's PaintOscillation and
''' disposes the arguments.
''' </summary>
Friend Class clsOscillation
    Private mblnInitialized As Boolean
    Private mWavFile As clsWavFile
    Friend Sub Clear()

        If Not (mWavFile Is Nothing) Then
            mWavFile.Close()
            mWavFile.Dispose(True)
        End If
        mblnInitialized = False

    End Sub
    Friend Function ReadFromWavFilePCM(vstrPathFile As String, pic As PictureBox
                            ) As Boolean

        Call Clear()

        mWavFile = New clsWavFile(vstrPathFile, False, False)
        ReadFromWavFilePCM = mWavFile.mblnHeaderLoaded
        ' Clear does not set mWavFile to Nothing, so only this flag stops Paint from drawing a
        ' closed or failed file.
        mblnInitialized = ReadFromWavFilePCM

    End Function
    Friend Sub Paint(g As Graphics, pic As PictureBox, vshoStyle As Short,
                vblnShowXAxis As Boolean, Optional vblnShowSoundLength As Boolean = False)
        Dim oPaintArgs As clsWavPaintArgs

        If Not mblnInitialized Or mWavFile Is Nothing Then
            g.Clear(pic.BackColor)
        Else
            oPaintArgs = New clsWavPaintArgs(pic, False, 0, 0, mWavFile, -1, -1)
            Call mWavFile.PaintOscillation(g, oPaintArgs, vshoStyle,
                   vblnShowXAxis, False, vblnShowSoundLength, False, True,
                   -1, -1, Nothing, Nothing, Nothing, 1, Nothing, Nothing,
                   True)
            Call oPaintArgs.Dispose()

        End If

    End Sub

End Class
