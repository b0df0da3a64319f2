' Copies data through a GZipStream in 1024-byte chunks, either compressing one file into another
' or expanding a gzip file, or a gzip entry stored inside an open pack stream, back into a plain
' file. Each function returns a byte count on success and -1 when any exception is raised, so
' callers test for a negative result instead of catching. CompressFile reports the size of the
' compressed file, while both DecompressFile overloads report the length of the written output.
Option Strict On

Imports System.IO
Imports System.IO.Compression


Friend Class clsCompression

  Const mintCHUNK_SIZE As Integer = 1024

  ''' <summary>
  ''' The destination folder tree is created before the output file is opened, and FileMode.Create
  ''' replaces an existing file of the same name.
  ''' </summary>
  Friend Shared Function CompressFile(ByVal vstrSourcePathFile As String, ByVal vstrDestPathFile As String) As Long

    Dim typBuffer(mintCHUNK_SIZE - 1) As Byte
    Dim fstSourceStream As FileStream = Nothing
    Dim fstDestStream As FileStream = Nothing
    Dim gzs As GZipStream = Nothing
    Dim intRead As Integer

    Try

      fstSourceStream = New FileStream(vstrSourcePathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
      Call CreateDirTree(vstrDestPathFile, True)
      fstDestStream = New FileStream(vstrDestPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
      gzs = New GZipStream(CType(fstDestStream, Stream), CompressionMode.Compress)

      ' Read returns 0 only at the end of the source, so short reads are written as they come and
      ' the loop stops on the first empty read.
      Do
        intRead = fstSourceStream.Read(typBuffer, 0, mintCHUNK_SIZE)
        If intRead > 0 Then
          Call gzs.Write(typBuffer, 0, intRead)
        End If
      Loop While intRead <> 0

      ' GZip writes its last blocks when it is closed, so the size is read from the closed file.
      Call SecureClose(gzs, fstDestStream)
      CompressFile = SecureFileSize(vstrDestPathFile)

    Catch ex As Exception
      CompressFile = -1

    Finally
      Call SecureClose(gzs, fstDestStream)
      Call SecureClose(fstSourceStream)
    End Try

  End Function

  Friend Shared Function DecompressFile(ByVal vstrSourcePathFile As String, ByVal vstrDestPathFile As String) As Long

    Dim typBuffer(mintCHUNK_SIZE - 1) As Byte
    Dim fstSourceStream As FileStream = Nothing
    Dim fstDestStream As FileStream = Nothing
    Dim gzs As GZipStream = Nothing
    Dim intRead As Integer

    Try

      If Not PathExists(PathOf(vstrDestPathFile)) Then
        Call CreateDir(PathOf(vstrDestPathFile))
      End If
      fstSourceStream = New FileStream(vstrSourcePathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
      gzs = New GZipStream(CType(fstSourceStream, Stream), CompressionMode.Decompress)
      fstDestStream = New FileStream(vstrDestPathFile, FileMode.Create, FileAccess.Write, FileShare.None)

      Do
        intRead = gzs.Read(typBuffer, 0, mintCHUNK_SIZE)
        If intRead > 0 Then
          Call fstDestStream.Write(typBuffer, 0, intRead)
        End If
      Loop While intRead <> 0

      ' The length is taken while the output stream is still open, before the Finally block closes
      ' it.
      DecompressFile = fstDestStream.Length

    Catch ex As Exception
      DecompressFile = -1

    Finally
      Call SecureClose(fstDestStream)
      Call SecureClose(gzs, fstSourceStream)
    End Try

  End Function

  ''' <summary>
  ''' The gzip data starts at mlngDataStart inside the caller's pack stream; only the output file is
  ''' closed here, so the pack stream and its position are left to the caller.
  ''' </summary>
  Friend Shared Function DecompressFile(ByVal vFile As clsDataPackFile, ByVal vfstSourcePack As FileStream, ByVal vstrDestPathFile As String) As Long

    Dim typBuffer(mintCHUNK_SIZE - 1) As Byte
    Dim fstDestStream As FileStream = Nothing
    Dim gzs As GZipStream = Nothing
    Dim lngLeftToRead As Long
    Dim intRead As Integer = -1

    Try

      If Not PathExists(PathOf(vstrDestPathFile)) Then
        Call CreateDirTree(vstrDestPathFile, True)
      End If
      Call SetFileStreamPosition(vfstSourcePack, vFile.mlngDataStart)
      gzs = New GZipStream(CType(vfstSourcePack, Stream), CompressionMode.Decompress)
      fstDestStream = New FileStream(vstrDestPathFile, FileMode.Create, FileAccess.Write, FileShare.None)

      lngLeftToRead = vFile.mlngUncompressedFileSize
      Do
        ' Each request is capped by the bytes still expected, so reading stops at the entry's
        ' uncompressed size: for 2500 bytes it reads 1024, 1024 and 452, then asks for 0, gets 0
        ' and leaves the loop.
        intRead = gzs.Read(typBuffer, 0, CInt(MinLng(mintCHUNK_SIZE, lngLeftToRead)))
        If intRead > 0 Then
          Call fstDestStream.Write(typBuffer, 0, intRead)
          lngLeftToRead -= intRead
        End If
      Loop While intRead <> 0

      DecompressFile = fstDestStream.Length

    Catch ex As Exception
      DecompressFile = -1

    Finally
      Call SecureClose(fstDestStream)
    End Try

  End Function

End Class
