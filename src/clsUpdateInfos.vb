Imports System.IO
Imports System.Text

''' <summary>
''' List of update entries, kept 1-based. mInfo(0) is never used, and mintNInfo counts the valid
''' entries.
''' </summary>
Friend Class clsUpdateInfos

  Private mInfo() As clsUpdateInfo
  Private mintNInfo As Integer

  Friend Sub Clear()

    ' Keeps the array; entries past the count are ignored.
    mintNInfo = 0

  End Sub

  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      IsEmpty = mintNInfo = 0
    End Get
  End Property

  Friend Sub Add(ByVal vNewUpdateInfo As clsUpdateInfo)

    'Increase Number
    mintNInfo += 1
    ' Grows the array by one slot per call.
    ReDim Preserve mInfo(mintNInfo)
    mInfo(mintNInfo) = vNewUpdateInfo

  End Sub

  Friend ReadOnly Property SuggestedUpdate() As clsUpdateInfo
    Get
      If IsEmpty Then
        SuggestedUpdate = Nothing
        'No update
        Exit Property
      End If

      Dim intI As Integer
      Dim intHighestVersion As Integer
      'Highest version number

      'No update by default
      SuggestedUpdate = Nothing

      'Highest version number by definition is very small
      intHighestVersion = System.Int32.MinValue

      For intI = 1 To mintNInfo
        With mInfo(intI)

          ' Picks the suitable entry with the highest UpdateVersion. On ties the first one stays;
          ' with none suitable the result is Nothing.
          If .IsSuitable AndAlso _
             .UpdateVersion > intHighestVersion Then
            intHighestVersion = .UpdateVersion
            SuggestedUpdate = mInfo(intI)
          End If
        End With
      Next
    End Get
  End Property

  ''' <summary>
  ''' File layout is the file version, a run number, the entry count, then the entries, each read by
  ''' clsUpdateInfo from the same reader. Returns 0, or -1 on any error, including a missing file,
  ''' with the list left empty.
  ''' </summary>
  Friend Function Load(ByVal veintVersion As modMain.genuVersion, _
                        ByVal vstrPF As String) As Integer

    Select Case veintVersion
      Case modMain.genuVersion.V1, _
           modMain.genuVersion.V2
        ' V1 and V2 are reported as unexpected but still return 0.
        UnexpectedCase("")

      Case Else
        ' -----------
        Dim fs As FileStream = Nothing
        Dim sr As StreamReader = Nothing 'Stream :  StreamReader, StreamWriter
        Dim intI As Integer
        Dim intJ As Integer
        Dim intN As Integer
        Dim intFileVersion As Integer
        Dim Info As clsUpdateInfo

        Try
          Me.Clear()
          fs = New FileStream(path:=vstrPF, _
                              mode:=FileMode.Open, _
                              access:=FileAccess.Read, _
                              share:=FileShare.Read)

          'Specify the context in which the text file can be read.
          'One stream is created as StreamReader an encoding is passed
          '"modMain.gencIO" is an encoding , which is used by file operations
          'Here: UTF-Unicodes; Encoding specifies : which characters are used,

          'sequence of characters whose visual rendering depends on the font & the engine
          'to render the Glyphs.
          'which byte is assigned on which character

          sr = New StreamReader(stream:=fs, _
                                encoding:=modMain.gencIO)
          'Read file version number, if available
          intFileVersion = DataInt(sr.ReadLine, 0)

          'Read run number
          intJ = DataInt(sr.ReadLine, 0)

          ' File versions above 40050 are reported and rejected.
          If 40050 < intFileVersion Then
            Call modMain.VersionError(vstrPF, intFileVersion)
            Return -1
          End If

          'Read number of UpdateInfos
          intN = DataInt(sr.ReadLine, 0)

          ' Sized for all entries; empty entries are skipped, so trailing slots may stay unused.
          ReDim mInfo(intN)
          'Note: mInfo(0) not used.
          mintNInfo = 0

          For intI = 1 To intN

            'Initializes Information for a version
            Info = New clsUpdateInfo(veintVersion, sr)

            'Read in from File
            If Not Info.IsEmpty Then

              'If entry not empty
              mintNInfo = mintNInfo + 1
              mInfo(mintNInfo) = Info
            End If
          Next intI
        Catch ex As Exception

          '~~~~~~~~~~~~~~~
          mintNInfo = 0
          Return -1
          '~~~~~~~~~~~~~~~

        Finally
          ' Also runs on the early return for a too-high file version.
          SecureClose(sr, fs)
        End Try

    End Select
    Return 0
  End Function

End Class
