' Keeps a web directory's location with growable 1-based lists of file entries and dated news, and
' writes or reads them as line-based text. Save writes two version numbers, the location, then
' each list as a count followed by its entries. Load reads that order back, and each entry's
' constructor consumes its own lines from the shared reader. LoadVT2 reads an older layout through
' the Visual Basic file-number API.
Option Strict On
Option Explicit On

Friend Class clsWebDir

  Friend Enum menuAudience
    None
    LKG
    Theo
    LKGAndTheo
  End Enum

  Friend Const mintN_AUDIENCE As Integer = 3

  Friend mstrLocation As String

  Friend mFile() As clsWebDirFile
  Private mintNFile As Integer
  ''' <summary>
  ''' Upper bound of mFile, -1 until the first add; index 0 stays unused because entries start at 1.
  ''' </summary>
  Private mintMFile As Integer = -1

  Friend mNews() As clsWebDirNews
  Private mintNNews As Integer
  Private mintMNews As Integer = -1

  Friend Sub New(ByVal vstrLocation As String)

    mstrLocation = vstrLocation

  End Sub


  Friend ReadOnly Property FileCount() As Integer
    Get
      Return mintNFile
    End Get
  End Property

  Friend ReadOnly Property NewsCount() As Integer
    Get

      NewsCount = mintNNews

    End Get
  End Property

  ''' <summary>
  ''' Only resets the counts; the arrays keep their size and old entries, which later adds overwrite
  ''' without disposing them.
  ''' </summary>
  Friend Sub Clear()

    mintNFile = 0
    mintNNews = 0

  End Sub

  Friend Sub Dispose()

    Dim lintRow As Integer

    For lintRow = 1 To mintNFile
      If Not mFile(lintRow) Is Nothing Then
        mFile(lintRow).Dispose()
        mFile(lintRow) = Nothing
      End If
    Next
    mintNFile = 0


    For lintRow = 1 To mintNNews
      mNews(lintRow).Dispose()
      mNews(lintRow) = Nothing
    Next
    mintNNews = 0

  End Sub

  Friend Sub AddFile(ByVal vWebDirFile As clsWebDirFile)

    mintNFile += 1
    ' Grows to the count times 1.5, rounded by CInt with ties to even: the first add gives 2, the
    ' third gives CInt(4.5) = 4, and the fifth gives 8.
    If mintNFile > mintMFile Then
      ReDimFile(CInt(mintNFile * 1.5))
    End If
    mFile(mintNFile) = vWebDirFile

  End Sub

  Friend Sub AddNews(ByVal veintAudience As menuAudience, _
                     ByVal vstrDate As String, _
                     ByVal vstrMsg As String)
    AddNews(veintAudience, CultDtm(vstrDate), vstrMsg)
  End Sub
  Friend Sub AddNews(ByVal veintAudience As menuAudience, _
                     ByVal vdtmDate As Date, _
                     ByVal vstrMsg As String)

    mintNNews += 1

    ' News grows in steps of ten: the first entry sets the bound to 11, and the twelfth sets it to
    ' 22.
    If mintNNews > mintMNews Then
      ReDimNews(mintNNews + 10)
    End If

    mNews(mintNNews) = New clsWebDirNews(veintAudience, vdtmDate, vstrMsg)

  End Sub

  Private Sub ReDimFile(ByVal vintNewDim As Integer)

    If vintNewDim > mintMFile Then
      mintMFile = vintNewDim
      ReDim Preserve mFile(mintMFile)
    End If

  End Sub

  Private Sub ReDimNews(ByVal vintNewDim As Integer)

    If vintNewDim > mintMNews Then
      mintMNews = vintNewDim
      ReDim Preserve mNews(mintMNews)
    End If

  End Sub

  Friend Sub Save(ByVal vstrPathFile As String)

    Dim lintRow As Integer

    Dim lfio As IO.FileStream = Nothing
    Dim lswr As IO.StreamWriter = Nothing
    Try
      CreateDirTree(vstrPathFile, True)

      lfio = New IO.FileStream(vstrPathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
      lswr = New IO.StreamWriter(lfio, gencIO)

      ' Load rejects files whose second number exceeds 40050, so these two lines must stay first
      ' and in this order.
      lswr.WriteLine(DataStr(40000)) ' File version
      lswr.WriteLine(DataStr(40050)) ' Vokabeltrainer version

      lswr.WriteLine(IOText(mstrLocation))

      ' Counts come before their entries because Load reads each count and then constructs that
      ' many entries.
      lswr.WriteLine(DataStr(mintNFile))
      For lintRow = 1 To mintNFile
        mFile(lintRow).Save(lswr)
      Next
      lswr.WriteLine(DataStr(mintNNews))
      If mintNNews > 0 Then
        For lintRow = 1 To mintNNews
          mNews(lintRow).Save(lswr)
        Next
      End If
    Catch ex As Exception
      ' Errors are reported, not rethrown; the Finally block closes the writer and the stream
      ' either way.
      ErrorMsg(genuErrorLevel.High, ex, vstrPathFile)
    Finally
      SecureClose(lswr, lfio)
    End Try

  End Sub


  Friend Function LoadVT2(ByVal vstrPathFile As String, ByVal vLangInfos As clsLangInfos) As Boolean

    Dim lstrA As String = ""
    Dim lintA As Integer

    Dim lintRow As Integer
    Dim lintNFile As Integer
    Dim lintNNews As Integer

    Dim lintNFVT2 As Integer

    Try
      lintNFVT2 = FreeFile()
      FileOpen(lintNFVT2, vstrPathFile, OpenMode.Input)

      Input(lintNFVT2, lintA) ' FILE VERSION
      Input(lintNFVT2, lintA) ' VT VERSION

      Input(lintNFVT2, lstrA) ' Location
      mstrLocation = IOTextVT2Restore(lstrA)

      ' The array is grown to exactly the read count; each clsWebDirFile constructor then reads
      ' its own fields from the same file number.
      Input(lintNFVT2, mintNFile)
      If mintNFile > mintMFile Then
        ReDimFile(mintNFile)
      End If
      For lintRow = 1 To mintNFile
        mFile(lintRow) = New clsWebDirFile(lintNFVT2, vLangInfos)
      Next lintRow

      Input(lintNFVT2, mintNNews)
      If mintNNews > mintMNews Then
        ReDimNews(mintNNews)
      End If
      For lintRow = 1 To mintNNews
        mNews(lintRow) = New clsWebDirNews(lintNFVT2)
      Next lintRow

      FileClose(lintNFVT2)
      Return True

    Catch ex As Exception
      FileClose(lintNFVT2)

      ErrorMsg(genuErrorLevel.High, ex, vstrPathFile)
      Return False
    End Try

  End Function

  Friend Function Load(ByVal veintVersion As genuVersion, _
                       ByVal vstrPathFile As String) As Boolean


    Select Case veintVersion
      ' Versions V1 to V3 are not read and only reach UnexpectedCase.
      Case genuVersion.V1, genuVersion.V2, genuVersion.V3
        UnexpectedCase()
      Case Else

        Dim lintRow As Integer
        Dim lintNFile As Integer
        Dim lintNNews As Integer

        Dim lintFVersion As Integer
        Dim lintVTVersion As Integer
        Dim lfio As IO.FileStream = Nothing
        Dim lsrd As IO.StreamReader = Nothing
        Try
          lfio = New IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
          lsrd = New IO.StreamReader(lfio, gencIO)

          ' The file version is kept and passed to each file entry's constructor.
          lintFVersion = DataInt(lsrd.ReadLine)
          lintVTVersion = DataInt(lsrd.ReadLine)

          ' A file from a newer program is rejected: VersionError informs, the lists are emptied,
          ' and Exit Function leaves the result at its default False while Finally still closes
          ' the streams.
          If 40050 < lintVTVersion Then
            VersionError(vstrPathFile, lintVTVersion)
            Clear()
            Exit Function
          End If

          mstrLocation = IOTextRestore(lsrd.ReadLine)

          mintNFile = DataInt(lsrd.ReadLine)
          If mintNFile > mintMFile Then
            ReDimFile(mintNFile)
          End If
          For lintRow = 1 To mintNFile
            mFile(lintRow) = New clsWebDirFile(veintVersion, lsrd, lintFVersion)
          Next lintRow

          mintNNews = DataInt(lsrd.ReadLine)
          If mintNNews > mintMNews Then
            ReDimNews(mintNNews)
          End If
          For lintRow = 1 To mintNNews
            mNews(lintRow) = New clsWebDirNews(veintVersion, lsrd)
          Next lintRow

        Catch ex As Exception
          ErrorMsg(genuErrorLevel.High, ex, vstrPathFile)
          Return False

        Finally
          SecureClose(lsrd, lfio)
        End Try
    End Select

    Return True

  End Function

  ''' <summary>
  ''' The result depends only on the global publisher: LKG accepts LKG and LKGAndTheo, BrVR and VR
  ''' accept Theo and LKGAndTheo, None never matches, and other publishers reach UnexpectedCase and
  ''' yield False.
  ''' </summary>
  Friend Shared Function AudienceMatchesCompilation(ByVal veintAudience As menuAudience) As Boolean

    Select Case gAccess.Publisher

      Case genuPublisher.LKG

        Select Case veintAudience
          Case menuAudience.LKG, menuAudience.LKGAndTheo
            AudienceMatchesCompilation = True
          Case Else
            AudienceMatchesCompilation = False
        End Select

      Case genuPublisher.BrVR, genuPublisher.VR

        Select Case veintAudience
          Case menuAudience.Theo, menuAudience.LKGAndTheo
            AudienceMatchesCompilation = True
          Case Else
            AudienceMatchesCompilation = False
        End Select

      Case Else
        UnexpectedCase()


        AudienceMatchesCompilation = False
    End Select
  End Function

End Class
