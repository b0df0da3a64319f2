Imports System.IO

''' <summary>
''' Both download methods share mblnCancel. The transfer loops call DoEvents, which lets a UI
''' handler run Cancel while a download is in progress.
''' </summary>
Friend Class clsDownload
Private mblnCancel As Boolean

''' <summary>
''' This only takes effect once a transfer loop has started, because each method resets the flag
''' just before its loop.
''' </summary>
Friend Sub Cancel()
    mblnCancel = True
End Sub

''' <summary>
''' Stops a running download the same way as Cancel.
''' </summary>
Friend Sub Dispose()
    mblnCancel = True
End Sub

''' <summary>
''' The result uses one Long for both the number of bytes read and the negative menuResult codes.
''' With an empty vstrDestPathFile the data is read and discarded, and only the size and progress
''' are produced. Exceptions are swallowed and reported only as CancelByError.
''' </summary>
Friend Function DownloadFile( _
    ByVal vstrURL As String, _
    Optional ByVal vstrDestPathFile As String = "", _
    Optional ByVal vProgress As clsProgress = Nothing, _
    Optional ByVal vDownloadManagerFile As clsDownloadManagerFile = Nothing _
    ) As Long
    'accepts vProgress, vDownloadManagerFile or both (if called via DownloadManager)
    'Uses clsProgress.Value or clsDownloadManagerFile.Progress or both.
    'Uses clsProgress.PicVisible to switch between invisible and visible DownloadProgress
    'Returns
    '    filesize if ready,
    '    internally used return values (less than zero) CancelByError, CancelByUser
    Dim mbytData(0 To 1023) As Byte
    Dim mintDataSize As Integer
    Dim mlngFileSize As Long

    Dim mobjWebRequest As Net.WebRequest = Nothing
    Dim mobjWebResponse As Net.WebResponse = Nothing
    Dim mobjBinaryReader As IO.BinaryReader = Nothing
    Dim mobjFileStream As IO.FileStream = Nothing
    Dim mobjBinaryWriter As IO.BinaryWriter = Nothing
    Dim mblnOpenResponse As Boolean = False
    Dim mblnOpenBinaryReader As Boolean = False
    Dim mblnOpenFileStream As Boolean = False
    Dim mblnOpenBinaryWriter As Boolean = False

    MousePointerHourglass()
    If vProgress IsNot Nothing Then
        vProgress.Value = 0 '% value
        vProgress.PicVisible = True 'switch between visible and invisible progress
    End If
    If vDownloadManagerFile IsNot Nothing Then
        vDownloadManagerFile.Progress = 0
    End If
    Try
        'detect:
        mobjWebRequest = Net.WebRequest.Create(vstrURL)
        mobjWebResponse = mobjWebRequest.GetResponse
        mblnOpenResponse = True
        mlngFileSize = mobjWebResponse.ContentLength
        'download filedata in buffer 
        mobjBinaryReader = New IO.BinaryReader(mobjWebResponse.GetResponseStream)
        mblnOpenBinaryReader = True
        'write into file stream:
        If Not String.IsNullOrEmpty(vstrDestPathFile) Then
            ' Missing folders are created first, since FileStream cannot open a file in a folder
            ' that does not exist.
            CreateDirTree(vstrDestPathFile, True)
            mobjFileStream = New IO.FileStream(vstrDestPathFile, IO.FileMode.Create)
            mblnOpenFileStream = True
            mobjBinaryWriter = New IO.BinaryWriter(mobjFileStream)
            mblnOpenBinaryWriter = True
        End If

        'process datablocks:
        mblnCancel = False
        Dim lngSoFar As Long = 0
        Do
            ' Reads at most 1024 bytes, and a return of 0 marks the end of the response. Writing
            ' and counting zero bytes on that last pass changes nothing.
            mintDataSize = mobjBinaryReader.Read(mbytData, 0, 1024)
            If mobjBinaryWriter IsNot Nothing Then
                mobjBinaryWriter.Write(mbytData, 0, mintDataSize)
            End If
            lngSoFar += mintDataSize
            ' For a 3000-byte file the passes report about 34.1, 68.3, 100 and again 100 percent.
            Dim dblProgressInPercent As Double = If(mlngFileSize > 0, lngSoFar / CDbl(mlngFileSize) * 100, 0)
            If vProgress IsNot Nothing Then
                vProgress.Value = dblProgressInPercent
            End If
            If vDownloadManagerFile IsNot Nothing Then
                vDownloadManagerFile.Progress = CSng(dblProgressInPercent)
            End If
            DoEvents(genuDoEventsReason.BackgroundTask)
        Loop Until mblnCancel Or mintDataSize = 0
        'close data streams
        If mblnCancel Then
            ' After a cancel, the partly written file stays on disk. FileMode.Create had already
            ' truncated any earlier content.
            Return clsDownload.menuResult.CancelByUser
        End If
        Return lngSoFar
    Catch exc As Exception
        Return clsDownload.menuResult.CancelByError
    Finally
        ' The Open flags ensure only objects actually created are closed. The writer and file are
        ' closed before the reader and response.
        If mblnOpenFileStream Or mblnOpenBinaryWriter Then
            SecureClose(mobjBinaryWriter, mobjFileStream)
        End If
        If mblnOpenBinaryReader Then
            SecureClose(mobjBinaryReader)
        End If
        If mblnOpenResponse Then
            SecureClose(mobjWebResponse)
        End If
        MousePointerDefault()
    End Try
End Function
''' <summary>
''' The caller owns the returned stream and must dispose it. On cancel or error the result is
''' Nothing, and reintResult says which.
''' </summary>
Friend Function DownloadMemoryStream(
    ByVal vstrURL As String,
    Optional ByVal vProgress As clsProgress = Nothing,
    Optional ByRef reintResult As clsDownload.menuResult = clsDownload.menuResult.Success,
    Optional ByVal vDownloadManagerFile As clsDownloadManagerFile = Nothing) As MemoryStream
    'Uses clsProgress.Value or clsDownloadManagerFile.Progress or both.
    'Uses clsProgress.PicVisible to switch between invisible and visible DownloadProgress
    'Returns
    '    Success,
    '    internally used return values (less than zero) CancelByTimeOut, CancelByError, CancelByUser
    Dim mbytData(0 To 1023) As Byte
    Dim mintDataSize As Integer
    Dim mlngFileSize As Long

    Dim mobjMemoryStream As MemoryStream
    Dim mobjWebRequest As Net.WebRequest = Nothing
    Dim mobjWebResponse As Net.WebResponse = Nothing
    Dim mobjBinaryReader As IO.BinaryReader = Nothing
    Dim mobjFileStream As IO.FileStream = Nothing

    reintResult = clsDownload.menuResult.CancelByTimeOut
    MousePointerHourglass()
    If vProgress IsNot Nothing Then
        vProgress.Value = 0 '% value
        vProgress.PicVisible = True 'switch between visible and invisible progress
    End If
    If vDownloadManagerFile IsNot Nothing Then
        vDownloadManagerFile.Progress = 0 'for current file (in DownloadManagerFile), the minimum value
    End If
    Try
        'detect:
        mobjWebRequest = Net.WebRequest.Create(vstrURL)
        mobjWebResponse = mobjWebRequest.GetResponse
        mlngFileSize = mobjWebResponse.ContentLength
        'download filedata in buffer 
        mobjBinaryReader = New IO.BinaryReader(mobjWebResponse.GetResponseStream)
        mobjMemoryStream = New MemoryStream
        'process datablocks:
        mblnCancel = False
        Dim lngSoFarInBytes As Long = 0
        Do
            mintDataSize = mobjBinaryReader.Read(mbytData, 0, 1024)
            If mobjMemoryStream IsNot Nothing Then
                mobjMemoryStream.Write(mbytData, 0, mintDataSize)
            End If
            lngSoFarInBytes += mintDataSize
            Dim dblProgressInPercent As Double = If(mlngFileSize > 0, lngSoFarInBytes / CDbl(mlngFileSize) * 100, 0)
            If vProgress IsNot Nothing Then
                vProgress.Value = dblProgressInPercent
            End If
            If vDownloadManagerFile IsNot Nothing Then
                vDownloadManagerFile.Progress = CSng(dblProgressInPercent)
            End If
            DoEvents(genuDoEventsReason.BackgroundTask)
        Loop Until mblnCancel Or mintDataSize = 0
        'close data streams
        If mblnCancel OrElse mobjMemoryStream Is Nothing Then
            reintResult = clsDownload.menuResult.CancelByUser
            Return Nothing
        End If
        ' Rewound so the caller reads from the first byte.
        mobjMemoryStream.Position = 0
        reintResult = clsDownload.menuResult.Success
        Return mobjMemoryStream
    Catch exc As Exception
        reintResult = clsDownload.menuResult.CancelByError
        Return Nothing
    Finally
        SecureClose(mobjFileStream)
        SecureClose(mobjBinaryReader)
        SecureClose(mobjWebResponse)
        MousePointerDefault()
    End Try
End Function
''' <summary>
''' The codes are negative so DownloadFile can return them in the same Long as a file size. Success
''' must stay 0.
''' </summary>
Friend Enum menuResult
    'Result types for Download. Note that internal Success is of value 0. Do not change!
    CancelByTimeOut = -3
    CancelByError = -2
    CancelByUser = -1
    Success = 0
End Enum

End Class
