''' <summary>
''' Holds the settings for one dictionary: its file paths, name, language pair, data type,
''' dictionary type, demo flag, licence language and file encoding. The constructor fills every
''' field. Encoding and PositionAfterEncodingBytes both read the stored encoding to say how the
''' dictionary file is decoded and where its content starts. A shared Type overload turns a missing
''' dictionary into Unknown.
''' </summary>
Friend Class clsDict

  Friend mstrFile As String
  Friend mstrAbbrevFile As String
  Friend mstrName As String
  Friend mLang1 As clsLanguage
  Friend mLang2 As clsLanguage
  Friend meintDataType As clsDicts.menuDataType
  Friend meintType As menuType
  Friend mblnIsDemo As Boolean
  Friend meintLicLang As clsLicence.menuLicLang
  Friend meintEncoding As menuEncoding
  ''' <summary>
  ''' Stores each argument unchanged and does no validation, so callers must pass consistent values.
  ''' </summary>
  Friend Sub New(ByVal veintType As menuType, ByVal vstrFile As String, ByVal vstrAbbrevFile As String, ByVal vstrName As String, ByVal vLang1 As clsLanguage, ByVal vLang2 As clsLanguage, ByVal veintDataType As clsDicts.menuDataType, ByVal vblnIsDemo As Boolean, ByVal veintLicLang As clsLicence.menuLicLang, ByVal veintEncoding As menuEncoding)
    meintType = veintType
    mstrFile = vstrFile
    mstrAbbrevFile = vstrAbbrevFile
    mstrName = vstrName
    mLang1 = vLang1
    mLang2 = vLang2
    meintDataType = veintDataType
    mblnIsDemo = vblnIsDemo
    meintLicLang = veintLicLang
    meintEncoding = veintEncoding
  End Sub

  Friend ReadOnly Property Encoding() As System.Text.Encoding
    Get
      ' For ANSI, Encoding.Default uses the system's current code page, so decoding depends on the
      ' machine's settings.
      Select Case meintEncoding
        Case menuEncoding.ANSI
          Return System.Text.Encoding.Default
        Case menuEncoding.UTF8
          Return System.Text.Encoding.UTF8
        ' Any other value is reported through UnexpectedCase and then treated like ANSI.
        Case Else
          UnexpectedCase("")
          Return System.Text.Encoding.Default
      End Select
    End Get
  End Property
  ''' <summary>
  ''' Gives the byte offset where content begins: 3 for UTF-8, matching the size of its byte order
  ''' mark, and 0 for ANSI.
  ''' </summary>
  Friend ReadOnly Property PositionAfterEncodingBytes() As Integer
    Get
      Select Case meintEncoding
        Case menuEncoding.ANSI
          Return 0
        Case menuEncoding.UTF8
          Return 3
        Case Else
          UnexpectedCase("")
          Return 0
      End Select
    End Get
  End Property

  Friend ReadOnly Property [Type]() As clsDict.menuType
    Get
      Return meintType
    End Get
  End Property
  ''' <summary>
  ''' Lets callers query a dictionary that may be Nothing without checking first; Nothing yields
  ''' Unknown.
  ''' </summary>
  Friend Shared ReadOnly Property Type(ByVal vDict As clsDict) As clsDict.menuType
    Get
      If vDict Is Nothing Then
        Return clsDict.menuType.Unknown
      End If
      Return vDict.Type
    End Get
  End Property

  Friend Enum menuEncoding
    ANSI
    UTF8
  End Enum
  Friend Enum menuType
    ''' <summary>
    ''' Set to -1 so it stays outside the real types, which count up from 0.
    ''' </summary>
    Unknown = -1
    TW_DEU_ENG_4 = 0
    TW_ENG_DEU_4
    Euro_DEU_ENG
    Euro_DEU_FRA
    Euro_DEU_ITA
    Euro_DEU_SPA
    Euro_ENG_DEU
    Euro_FRA_DEU
    Euro_ITA_DEU
    Euro_SPA_DEU
    FachKWi_DEU_ENG
    FachKWi_ENG_DEU
    TW_DEU_ENG_5
    TW_DEU_FRA_5
    TW_DEU_ITA_5
    TW_DEU_SPA_5
    TW_ENG_DEU_5
    TW_FRA_DEU_5
    TW_ITA_DEU_5
    TW_SPA_DEU_5
    GSW_LAT_DEU
  End Enum
End Class
