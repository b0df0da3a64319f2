''' <summary>
''' Holds the description of one dictionary: index and dictionary file paths, file date,
''' per-language settings, author type, privacy flag and media sources.
''' </summary>
Friend Class clsDictIndex
    Friend mstrIndexPathFile As String
    Friend mstrDictName As String
    Friend mstrDictPathFile As String
    Friend mdtmDictFileDate As Date

    Friend mLang(2) As clsLanguage
    Friend mshoCS(2) As Short ' case-sensitive
    Friend meintAuthorType As clsVF.menuAuthorType
    Friend mblnIsPrivate As Boolean
    Friend mstrFolder As String
    Friend mMediaSources(2) As clsMediaSources
End Class
