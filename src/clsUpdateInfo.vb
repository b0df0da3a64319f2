Option Strict On
Option Explicit On

Friend Class clsUpdateInfo

  Private mintUpdateVersion As Integer
  Private mintReqVersion As Integer
  Private mdtmDatePublished As Date
  Private meintAudience As menuAudience
  Private mlngFileSize As Long
  Private mstrFileName As String
  Private mstrURL As String

  Private Enum menuLine
    Version = 1
    ReqVersion  ' min. VT4 version supporting this
    DatePublished
    Audience
    FileSize
    FileName
    URL
    URLCrypted  ' for security reason
  End Enum

  ''' <summary>
  ''' The enum starts at 1, so this equals the number of defined record lines (8). The array sized
  ''' from it leaves index 0 unused, and each line number maps directly to an index.
  ''' </summary>
  Private Const mintN_LINE_DEFINED As Integer = CInt(menuLine.URLCrypted)

  Friend Enum menuAudience
    Unknown = -1
    All = 0
    WELRONOR = 1
    FenraRel = 2
    WELRONORAndFenraRel = 3
  End Enum

  Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
    Load(veintVersion, srd)
  End Sub

  ''' <summary>
  ''' Resets every field. Because the URL, file name and version become empty or 0, IsEmpty turns
  ''' true and IsSuitable false.
  ''' </summary>
  Private Sub Clear()
    mintUpdateVersion = 0
    mintReqVersion = 0
    meintAudience = menuAudience.Unknown
    mdtmDatePublished = DtmMinValue()
    mlngFileSize = 0
    mstrFileName = ""
    mstrURL = ""
  End Sub

  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      ' A record is unusable if any of the URL, file name or update version is missing.
      Return String.IsNullOrEmpty(mstrURL) Or (mintUpdateVersion = 0) Or String.IsNullOrEmpty(mstrFileName)
    End Get
  End Property

  Friend ReadOnly Property IsSuitable() As Boolean
    Get
      If Me.IsEmpty Then Return False
      ' Suitable only when this build (40050) meets the required minimum and the update is newer.
      ' For example, ReqVersion 40000 with UpdateVersion 40100 passes, but UpdateVersion 40050
      ' fails.
      If 40050 < mintReqVersion Then Return False
      If 40050 >= mintUpdateVersion Then Return False

      ' Matches the running publisher against the audience. Unknown or undefined audience values
      ' land in Case Else and are rejected.
      Select Case gAccess.Publisher
        Case genuPublisher.WELRONOR
          Select Case meintAudience
            Case menuAudience.All, menuAudience.WELRONOR, menuAudience.WELRONORAndFenraRel : Return True
            Case menuAudience.FenraRel : Return False
            Case Else : Return False
          End Select
        Case genuPublisher.FenraRel, genuPublisher.VR
          Select Case meintAudience
            Case menuAudience.All, menuAudience.FenraRel, menuAudience.WELRONORAndFenraRel : Return True
            Case menuAudience.WELRONOR : Return False
            Case Else : Return False
          End Select
        Case Else
          UnexpectedCase("")
          Return False
      End Select
    End Get
  End Property

  Friend ReadOnly Property UpdateVersion() As Integer
    Get
      Return mintUpdateVersion
    End Get
  End Property

  Friend ReadOnly Property ReqVersion() As Integer
    Get
      Return mintReqVersion
    End Get
  End Property

  Friend ReadOnly Property DatePublished() As Date
    Get
      Return mdtmDatePublished
    End Get
  End Property

  Friend ReadOnly Property Audience() As menuAudience
    Get
      Return meintAudience
    End Get
  End Property

  Friend ReadOnly Property FileSize() As Long
    Get
      Return mlngFileSize
    End Get
  End Property

  Friend ReadOnly Property FileName() As String
    Get
      Return mstrFileName
    End Get
  End Property

  Friend ReadOnly Property URL() As String
    Get
      Return mstrURL
    End Get
  End Property

  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        ' Nothing is read for these formats, so the fields keep their defaults and IsEmpty reports
        ' true.
        UnexpectedCase("")
      Case Else
        Dim i As Integer
        ' The first line gives how many record lines follow. Lines past the defined count are
        ' still read, so the reader ends after this record, but their contents are discarded.
        Dim lngN As Integer = DataInt(srd.ReadLine, 0)
        Dim astrLine(0 To mintN_LINE_DEFINED) As String
        For i = 1 To lngN
          Dim strLine As String = srd.ReadLine
          ' If the stream ends early, the remaining slots stay Nothing and later fields fall back
          ' to the parsers' defaults.
          If strLine Is Nothing Then Exit For
          If i <= mintN_LINE_DEFINED Then astrLine(i) = IOTextRestore(strLine)
        Next i

        mintUpdateVersion = DataInt(astrLine(CInt(menuLine.Version)), 0)
        mintReqVersion = DataInt(astrLine(CInt(menuLine.ReqVersion)), 0)
        mdtmDatePublished = DataDtm(astrLine(CInt(menuLine.DatePublished)))
        Try
          meintAudience = CType(DataInt(astrLine(CInt(menuLine.Audience)), 0), menuAudience)
        Catch ex As Exception
          meintAudience = menuAudience.Unknown
        End Try
        mlngFileSize = DataLng(astrLine(CInt(menuLine.FileSize)), 0)
        mstrFileName = astrLine(CInt(menuLine.FileName))
        mstrURL = astrLine(CInt(menuLine.URL))
        Dim strURL As String = astrLine(CInt(menuLine.URLCrypted))
        ' The plain URL must equal the decrypted copy. On any mismatch the whole record is
        ' cleared, so a tampered URL makes the update unusable.
        If mstrURL <> clsCrypt.DeCrypt(clsCrypt.menuType.UpdateURL, strURL) Then Clear()
    End Select
  End Sub

End Class
