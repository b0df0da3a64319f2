''' <summary>
''' Records one speaker's language, name, sex and publisher as set by the constructor; ToString
''' returns only the name, so the speaker's text form is its name.
''' </summary>
Friend Class clsZAudioSpeaker
    Friend mISOLang As clsISOLang
    Friend mstrName As String
    Friend meintSex As clsZAudioTableFile.menuSex
    Friend meintPublisher As menuPublisher

    Friend Sub New(ByVal vISOLang As clsISOLang, ByVal vstrName As String, ByVal veintSex As clsZAudioTableFile.menuSex, ByVal veintPublisher As menuPublisher)
        mISOLang = vISOLang
        mstrName = vstrName
        meintSex = veintSex
        meintPublisher = veintPublisher
    End Sub

    Public Overrides Function ToString() As String
        ToString = mstrName
    End Function

    Friend Enum menuPublisher
        ''' <summary>
        ''' Undetermined is 0, so it is the value meintPublisher holds until the constructor assigns
        ''' one.
        ''' </summary>
        Undetermined = 0
        LKG = 1
        JMG = 2
        ' The same publishers under the names the speaker table and frmAudioDatabase use.
        WELRONOR = LKG
        GALVAZO = JMG
    End Enum

End Class
