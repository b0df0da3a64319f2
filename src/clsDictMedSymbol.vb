''' <summary>
''' A link to a media that is used in the display
''' of the dictionary article
''' </summary>
Friend Class clsDictMedSymbol
    ''' <summary>
    ''' The media type decides whether Play does anything. The RTF positions bound the link's
    ''' character range in the display, with the maximum being exclusive.
    ''' </summary>
    Friend meintMedType As genuMT
    Friend mstrRef As String
    Friend mintPosMaxRTF As Integer
    Friend mintPosMinRTF As Integer

    ''' <summary>
    ''' Resetting the type to Unknown means that Play does nothing for a cleared symbol.
    ''' </summary>
    Friend Sub Clear()
        meintMedType = genuMT.Unknown
        mstrRef = ""
        mintPosMaxRTF = 0
        mintPosMinRTF = 0
    End Sub
    Friend Sub SetAll(ByVal veintMedType As genuMT, _
                      ByVal vstrRef As String, _
                      ByVal vintPosMinRTF As Integer, _
                      ByVal vintPosMaxRTF As Integer)
        meintMedType = veintMedType
        mstrRef = vstrRef
        mintPosMinRTF = vintPosMinRTF
        mintPosMaxRTF = vintPosMaxRTF
    End Sub
    ''' <summary>
    ''' On an audio link plays the according file.
    ''' </summary>
    Friend Sub Play(ByVal vOptionsOpt As clsOptionsOpt, _
                    ByVal vMediaSources As clsMediaSources, _
                    ByVal vstrTempPath As String)
        Dim strMediaFilePath As String

        ' Only audio links are acted on, and every other type is ignored. GetFile returns a local
        ' path, and an empty result means no file was found, so nothing is played.
        Select Case meintMedType
            Case genuMT.Aud
                strMediaFilePath = vMediaSources(genuMT.Aud).GetFile( _
                                        mstrRef, vstrTempPath, _
                                        clsMediaTypeSources.menuAudioFormat.UseOptions, _
                                        vOptionsOpt, _
                                        clsMediaTypeSources.menuAllowSources.All)
                If strMediaFilePath <> "" Then
                    clsMedia.PlayFile(strMediaFilePath, _
                                False, vOptionsOpt, -1, -1)
                End If
        End Select
    End Sub

End Class
