''' <summary>
''' One queued download job. Its menuType decides which constructor filled which fields and which
''' path Download takes.
''' </summary>
Friend Class clsDownloadManagerFile

    '========================================================================================================
    '= This is the central file servicing manager, that gets files from the "cloud"
    '========================================================================================================

    '================================================
    '------------------- Enumerations -------------
    '================================================

    Friend Enum menuStatus
        ''' <summary>
        ''' S0_Ignore is set on every error path and for wiki pages that come back without page info
        ''' or revision.
        ''' </summary>
        S0_Ignore           'Result will be processed?
        S0_Cancelled        'User cancelled during download
        S1_New
        S2_Downloading
        S3_Downloaded       'After download, navigation concrete done
        S4_Evaluated
    End Enum

    Friend Enum menuType
        File                ' 1 source path URL, 1 target path tempFile, 1 target path destFile. Result may be filesize Long.MaxValue = ("File not found")
        VFDataPack          ' 1 source path URL, 1 target path tempFile, 2 target path base. Result may be filesize Long.MaxValue = ("File not found")
        WikiIndex1          ' 1 clsWikiVF contains all infos needed
        WikiIndex2          ' 1 clsWikiVF and 1 clsWikiIndex1Item contain all infos needed
        WikiIndex3          ' 1 clsWikiVF and 1 clsWikiIndex2Item contain all infos needed
        WikiVF              ' 1 clsWikiVF and 1 clsFileInfo contain all infos needed
    End Enum

    Friend Enum menuLoadStatus
        NotLoaded           'Before load / no result
        Existing            'Download was not necessary, file lokaly available and used
        LoadedNew           'File successfully downloaded
        ''' <summary>
        ''' LoadErrorRetry is set only when the downloaded file is missing or empty. Web and other
        ''' exceptions both end as LoadErrorIgnore.
        ''' </summary>
        LoadErrorRetry      'Download failed but retry is semantic (e.g. no internet connection)
        LoadErrorIgnore     'Download failed and retry is not semantic (file not  found, file corrupted)
        Cancelled           'User cancelled during download
    End Enum

    '================================================
    '------------------- Class variables ----------
    '================================================

    'Services for all menuType
    Friend mParentManager As clsDownloadManager 'May be useful
    Friend meintType As menuType
    Friend mlngExpectedFileLen As Long      'Expected length of file. May be used for progress if needed
    Friend meintStatus As menuStatus
    Friend mintNRetry As Integer            'Szenario: no mor retry witch network error
    ''' <summary>
    ''' The Progress setter does not clamp, so whoever sets it has to keep the value in this range.
    ''' </summary>
    Friend msngProgress As Single           '0 till 1

    'Services for menuType = File
    Friend mstrURL As String                'Source as URL without protocoll
    Friend mstrTempPathFile As String       'Destination as path-file
    Friend mstrDestPathFile As String       'Destination as path-file
    Friend meintLoadStatus As menuLoadStatus
    ''' <summary>
    ''' ResultIsValid accepts only values above 0, so -1, -2 and an empty file all count as no
    ''' result. For wiki index jobs this field is never set and stays 0.
    ''' </summary>
    Friend mlngFileLen As Long              'Actual length of file. Only valid if Status = S3_Downloaded. -1 = "was never loaded". -2 = "File not found".
    'Services for download
    Friend mDownload As clsDownload


    'Services for menuType = VFDataPack. For URL see above for parameter vstrURL
    Friend mstrDestBasePath As String

    'Services for menuType = WikiIndex1 till WikiVF
    Friend mWikiRef As clsWikiRef           'Needed for all types
    Friend mWikiIndex1Item As clsWikiIndex1Item     'Needed for menuType = WikiIndex2
    Friend mWikiIndex2Item As clsWikiIndex2Item     'Needed for menuType = WikiIndex3
    Friend mWikiIndex3Item As clsWebDirFile         'Needed for menuType = WikiVF
    Friend mstrWikiPage As String                   'Actual wikipage, maybe changed through redirect
    Friend mWikiPageInfo As clsWikiApiPageInfo      'I don't know yet, what to do with the page. So I save the content here
    Friend mstrWikiVFDestPath As String             'Destination of file

    Friend mstrStatusName As String
    ''' <summary>
    ''' Set by Cancel and never reset in this class, so a cancelled job stays cancelled.
    ''' </summary>
    Private mblnCancel As Boolean


    '================================================
    '------------------- Create methods -----------
    '================================================

    'Services for menuType = File
    Friend Sub New(vParentManager As clsDownloadManager, veintType As menuType, vstrURL As String, vstrTempPF As String, vstrDestPF As String, vstrStatusName As String, Optional vlngExpectedFileLen As Long = 0)
        'Always use this one with veintType = File
        mParentManager = vParentManager
        meintType = veintType
        mlngExpectedFileLen = vlngExpectedFileLen
        mstrURL = vstrURL
        mstrTempPathFile = vstrTempPF
        mstrDestPathFile = vstrDestPF
        ' Both folders are created up front so the download and the later move can write there.
        CreateDirTree(mstrTempPathFile, True)
        CreateDirTree(mstrDestPathFile, True)
        ' -2 until a download or an existing file supplies a size, so ResultIsValid is False for a
        ' new job.
        mlngFileLen = -2
        meintStatus = menuStatus.S1_New
        meintLoadStatus = menuLoadStatus.NotLoaded
        'Use Existing File?
        If (mParentManager.mblnUseOldFiles) AndAlso (FileExists(mstrDestPathFile)) Then
            ' A reused destination file puts the job straight into S3_Downloaded and Existing,
            ' with its size read from disk. Download itself does not look at this status.
            meintStatus = menuStatus.S3_Downloaded
            meintLoadStatus = menuLoadStatus.Existing
            mlngFileLen = SecureFileSize(mstrDestPathFile)
        End If
        'choose File Status name
        mstrStatusName = vstrStatusName
    End Sub

    'Services for menuType = VFDataPack
    Friend Sub New(vParentManager As clsDownloadManager, veintType As menuType, vstrURL As String, vstrTempPF As String, vstrDestBasePath As String, vblnDummyBool As Boolean, vstrStatusName As String, Optional vlngExpectedFileLen As Long = 0)
        'Always use this one with veintType = VFDataPack
        mParentManager = vParentManager
        ' vblnDummyBool is never read. Without it this overload would have the same parameter
        ' types as the File constructor.
        meintType = veintType
        mlngExpectedFileLen = vlngExpectedFileLen
        mstrURL = vstrURL
        mstrTempPathFile = vstrTempPF
        mstrDestBasePath = vstrDestBasePath
        ' Only the temp folder is created here. The extraction base path is not created.
        CreateDirTree(mstrTempPathFile, True)
        mlngFileLen = -2
        meintStatus = menuStatus.S1_New
        meintLoadStatus = menuLoadStatus.NotLoaded
        'choose VFDataPack Status name
        mstrStatusName = vstrStatusName
    End Sub

    '================================================
    '------------------- Create methods for Wiki --
    '================================================

    'Services for menuType = WikiIndex1
    Friend Sub New(vParentManager As clsDownloadManager, vWikiRef As clsWikiRef, Optional vlngExpectedFileLen As Long = 0)
        'Always use this one with veintType = WikiIndex1
        mParentManager = vParentManager
        meintType = menuType.WikiIndex1
        mlngExpectedFileLen = vlngExpectedFileLen
        'Special WikiSection
        mWikiRef = vWikiRef
        ' Index1 always starts from the fixed page name. The other wiki types take their start
        ' page from the item passed in, which therefore must not be Nothing.
        mstrWikiPage = clsWikiPageNames.PageNameIndex1()
        mWikiPageInfo = Nothing
        meintStatus = menuStatus.S1_New
        'choose Wiki Status name
        CalcWikiStatusName()
    End Sub

    'Services for menuType = WikiIndex2
    Friend Sub New(vParentManager As clsDownloadManager, vWikiRef As clsWikiRef, ByVal vWikiIndex1Item As clsWikiIndex1Item, Optional vlngExpectedFileLen As Long = 0)
        'Always use this one with veintType = WikiIndex2
        mParentManager = vParentManager
        meintType = menuType.WikiIndex2
        mlngExpectedFileLen = vlngExpectedFileLen
        'Special WikiSection
        mWikiRef = vWikiRef
        mWikiIndex1Item = vWikiIndex1Item
        mstrWikiPage = mWikiIndex1Item.mstrIndex2Link
        mWikiPageInfo = Nothing
        meintStatus = menuStatus.S1_New
        'choose Wiki Status name
        CalcWikiStatusName()
    End Sub

    'Services for menuType = WikiIndex3
    Friend Sub New(vParentManager As clsDownloadManager, vWikiRef As clsWikiRef, ByVal vWikiIndex2Item As clsWikiIndex2Item, Optional vlngExpectedFileLen As Long = 0)
        'Always use this one with veintType = WikiIndex3
        mParentManager = vParentManager
        meintType = menuType.WikiIndex3
        mlngExpectedFileLen = vlngExpectedFileLen
        'Special WikiSection
        mWikiRef = vWikiRef
        mWikiIndex2Item = vWikiIndex2Item
        mstrWikiPage = mWikiIndex2Item.mstrIndex3Link
        mWikiPageInfo = Nothing
        meintStatus = menuStatus.S1_New
        'choose Wiki Status name
        CalcWikiStatusName()
    End Sub

    'Services for menuType = WikiVF
    Friend Sub New(vParentManager As clsDownloadManager, vWikiRef As clsWikiRef, ByVal vWikiIndex3Item As clsWebDirFile, vstrDestPath As String, Optional vlngExpectedFileLen As Long = 0)
        'Always use this one with veintType = WikiVF
        mParentManager = vParentManager
        meintType = menuType.WikiVF
        mlngExpectedFileLen = vlngExpectedFileLen
        'Special WikiSection
        mWikiRef = vWikiRef
        mWikiIndex3Item = vWikiIndex3Item
        mstrWikiPage = vWikiIndex3Item.mstrURLDownload
        mstrWikiVFDestPath = vstrDestPath
        mWikiPageInfo = Nothing
        meintStatus = menuStatus.S1_New
        'choose Wiki Status name
        CalcWikiStatusName()
    End Sub


    '================================================
    '------------------- Methods     --------------
    '================================================

    Friend Sub Download()
        ' A job cancelled before it starts ends as cancelled without any network access.
        If mblnCancel Then
            meintStatus = menuStatus.S0_Cancelled
            meintLoadStatus = menuLoadStatus.Cancelled
            Exit Sub
        End If
        Select Case meintType
            Case menuType.File : DownloadFile()
            Case menuType.VFDataPack : DownloadVFDataPack()
            Case menuType.WikiIndex1, menuType.WikiIndex2, menuType.WikiIndex3, menuType.WikiVF : DownloadWikiPage()
            Case Else : UnexpectedCase("")
        End Select
    End Sub

    Private Sub CalcWikiStatusName()
        Select Case meintType
            Case menuType.WikiIndex1, menuType.WikiIndex2, menuType.WikiIndex3, menuType.WikiVF
                ' This runs in the constructor, so the status name keeps the first page name even
                ' after a redirect.
                mstrStatusName = Tx("~1 (~2)", mstrWikiPage, mWikiRef.mstrCaption)
            Case Else : UnexpectedCase("")
        End Select
    End Sub

    ''' <summary>
    ''' Don´t use if download is not active (Status = Downloading)
    ''' </summary>
    Friend Sub Cancel()
        ' The flag is set before the running transfer is cancelled, so the download paths see it
        ' as soon as DownloadFile returns.
        mblnCancel = True
        If mDownload IsNot Nothing Then mDownload.Cancel()
        meintStatus = menuStatus.S0_Cancelled
        meintLoadStatus = menuLoadStatus.Cancelled
    End Sub

    Private Sub DownloadVFDataPack()
        ' -1 marks a started but unfinished load until the real size is known.
        mlngFileLen = -1
        meintLoadStatus = menuLoadStatus.NotLoaded
        Try
            ' Otherwise a leftover temp file from an earlier run would be measured as this result.
            If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
            'Start download
            mDownload = New clsDownload()
            mlngFileLen = mDownload.DownloadFile(clsURL.WithHttp(mstrURL), mstrTempPathFile, Nothing, Me)
            mDownload.Dispose()
            If mblnCancel Then
                If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
                meintStatus = menuStatus.S0_Cancelled
                meintLoadStatus = menuLoadStatus.Cancelled
                Exit Sub
            End If
            ' The size comes from the file on disk, not from the value DownloadFile returned.
            mlngFileLen = SecureFileSize(mstrTempPathFile)
            ' meintStatus is left unchanged on this path. Only the load status reports the
            ' failure.
            If mlngFileLen <= 0 Then
                'Deliver file corrupted, data may not be replaced
                SecureKill(mstrTempPathFile)
                meintLoadStatus = menuLoadStatus.LoadErrorRetry
            Else
                'Ext package
                Dim lDataPack As clsDataPack
                Dim lExtractStat As New clsExtractStat
                lDataPack = New clsDataPack(mstrTempPathFile)
                ' The pack is extracted straight into mstrDestBasePath and the temp pack file is
                ' kept. An extraction failure lands in the general Catch and gives
                ' LoadErrorIgnore.
                lDataPack.Extract(mstrDestBasePath, gUser.TempPath, False, False, lExtractStat, Nothing)
                meintStatus = menuStatus.S3_Downloaded
                meintLoadStatus = menuLoadStatus.LoadedNew
            End If
        Catch eWebExc As System.Net.WebException
            If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
            meintStatus = menuStatus.S0_Ignore
            meintLoadStatus = menuLoadStatus.LoadErrorIgnore
        Catch exc As Exception
            If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
            meintStatus = menuStatus.S0_Ignore
            meintLoadStatus = menuLoadStatus.LoadErrorIgnore
        End Try
    End Sub

    Private Sub DownloadFile()
        mlngFileLen = -1
        meintLoadStatus = menuLoadStatus.NotLoaded
        Try
            If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
            'Start download
            mDownload = New clsDownload()
            mlngFileLen = mDownload.DownloadFile(clsURL.WithHttp(mstrURL), mstrTempPathFile, Nothing, Me)
            mDownload.Dispose()
            If mblnCancel Then
                If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
                meintStatus = menuStatus.S0_Cancelled
                meintLoadStatus = menuLoadStatus.Cancelled
                Exit Sub
            End If
            mlngFileLen = SecureFileSize(mstrTempPathFile)
            If mlngFileLen <= 0 Then
                'Deliver file corrupted, data may not be replaced
                SecureKill(mstrTempPathFile)
                meintLoadStatus = menuLoadStatus.LoadErrorRetry
            ElseIf mstrTempPathFile = mstrDestPathFile Then
                meintStatus = menuStatus.S3_Downloaded
                meintLoadStatus = menuLoadStatus.LoadedNew
            Else
                ' The old destination is deleted only after a non-empty download, so a failed
                ' download leaves it intact.
                If FileExists(mstrDestPathFile) Then SecureKill(mstrDestPathFile)
                SecureMoveFile(mstrTempPathFile, mstrDestPathFile, False)
                meintStatus = menuStatus.S3_Downloaded
                meintLoadStatus = menuLoadStatus.LoadedNew
            End If
        Catch eWebExc As System.Net.WebException
            If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
            meintStatus = menuStatus.S0_Ignore
            meintLoadStatus = menuLoadStatus.LoadErrorIgnore
        Catch exc As Exception
            If FileExists(mstrTempPathFile) Then SecureKill(mstrTempPathFile)
            meintStatus = menuStatus.S0_Ignore
            meintLoadStatus = menuLoadStatus.LoadErrorIgnore
        End Try
    End Sub

    Private Sub DownloadWikiPage()
        Dim lImportResult As String
        'Prepare
        mWikiRef.CreateApi()
        Dim lPageExc As Exception = Nothing
        'Get page info
        Do
            ' Each pass fetches one page. A redirect replaces mstrWikiPage and the loop fetches
            ' again until a page without redirect comes back. The import and the WikiVF metadata
            ' then use that final page name.
            mWikiPageInfo = mWikiRef.mApi.PageInfo(mstrWikiPage, False, False, lPageExc, True, -1)
            If mWikiPageInfo Is Nothing Then
                'No page found, assumed, that this page has no quiz
                ' or we can´t read the quiz (autor has not the necessary rights)
                meintStatus = menuStatus.S0_Ignore
                meintLoadStatus = menuLoadStatus.LoadErrorIgnore
                Exit Sub
            End If
            ' Page info without a revision has no content to import.
            If mWikiPageInfo.mLastRevision Is Nothing Then
                'No page found, assumed, that this page has no quiz
                ' or we can´t read the quiz (autor has not the necessary rights)
                meintStatus = menuStatus.S0_Ignore
                meintLoadStatus = menuLoadStatus.LoadErrorIgnore
                Exit Sub
            End If
            ' Cancel is checked only here, between fetches. Once the import starts it runs to the
            ' end.
            If mblnCancel Then
                meintStatus = menuStatus.S0_Cancelled
                meintLoadStatus = menuLoadStatus.Cancelled
                Exit Sub
            ElseIf Not mWikiPageInfo.mblnRedirect Then
                'Content found
                Exit Do
            Else
                'Content is redirect
                Dim lstrNewPage As String = mWikiPageInfo.mLastRevision.RedirectToPage
                If String.IsNullOrEmpty(lstrNewPage) Then UnexpectedCase("") : Exit Do
                mstrWikiPage = lstrNewPage
            End If
        Loop
        'Import by Type
        Select Case meintType
            Case menuType.WikiIndex1
                ' Each index type builds its result in the object that owns it: mWikiRef for
                ' Index1 and the parent items for Index2 and Index3.
                mWikiRef.CreateIndex1()
                lImportResult = clsWiki.Import(mWikiRef.mIndex1, mWikiPageInfo.mLastRevision.mstrWTContent)
            Case menuType.WikiIndex2
                mWikiIndex1Item.CreateIndex2()
                lImportResult = clsWiki.Import(mWikiIndex1Item.mIndex2, mWikiPageInfo.mLastRevision.mstrWTContent)
            Case menuType.WikiIndex3
                mWikiIndex2Item.CreateIndex3()
                lImportResult = clsWiki.Import(mWikiIndex2Item.mIndex3, mWikiPageInfo.mLastRevision.mstrWTContent, gLangInfos)
            Case menuType.WikiVF
                Dim lVF As New clsVF
                Dim lstrUID As String = ""
                Dim lDestLocation As clsFile.menuLocation = gInstallInfo.LocationOfVocPath(mstrWikiVFDestPath)
                ' The result path is the destination path plus the item's folder and new file
                ' name.
                Dim lResultFile As String = PathAndFile(mstrWikiVFDestPath, mWikiIndex3Item.mstrFolder, mWikiIndex3Item.mstrNewFile)
                lImportResult = clsWiki.Import(lVF, mWikiPageInfo.mLastRevision.mstrWTContent, lstrUID, gLangInfos, gUser,
                                               Now, mWikiRef(mstrWikiPage), PathOf(lResultFile),
                                               mWikiIndex3Item.mstrFolder, mWikiIndex3Item.mstrNewFile, lDestLocation)
                ' Any earlier file at the result path is removed before saving.
                If FileExists(lResultFile) Then SecureKill(lResultFile)
                ' Page name, URL, revision ID and touched time are set after the import so the
                ' saved file carries them.
                With lVF
                    .mstrWikiBaseURL = mWikiRef.mstrBaseURL
                    .mstrWikiPageName = mstrWikiPage
                    .mstrWikiPageURL = mWikiRef(mstrWikiPage)
                    .mstrWikiRevisionID = mWikiPageInfo.mstrLastRevID
                    .mstrWikiTimeStamp = mWikiPageInfo.mstrTouched
                    .mdtmWikiLastRefresh = Now
                End With
                ' Write access is set before saving and read access restored afterwards.
                lVF.SetWriteAccess(lDestLocation, lResultFile, False)
                lVF.SaveFile(lDestLocation, lResultFile, gUser, False, False)
                lVF.SetReadAccess()
                lVF.Dispose()
                ' For WikiVF this size of the saved file is what ResultIsValid checks.
                mlngFileLen = SecureFileSize(lResultFile)
            Case Else : UnexpectedCase("")
        End Select
        'Tidy
        meintStatus = menuStatus.S3_Downloaded
        meintLoadStatus = menuLoadStatus.LoadedNew
    End Sub

    '================================================
    '------------------- Properties  --------------
    '================================================

    Friend ReadOnly Property ResultIsValid() As Boolean
        Get
            ' A job that was ignored, cancelled or has not finished has no result.
            If meintStatus <> menuStatus.S3_Downloaded And meintStatus <> menuStatus.S4_Evaluated Then Return False
            Select Case meintType
                ' Files count as valid only with a size above 0. Index pages need page info.
                Case menuType.File, menuType.VFDataPack, menuType.WikiVF : Return (mlngFileLen > 0)
                Case menuType.WikiIndex1, menuType.WikiIndex2, menuType.WikiIndex3 : Return (mWikiPageInfo IsNot Nothing)
                ' Nothing converts to False for this Boolean result.
                Case Else : UnexpectedCase("") : Return Nothing
            End Select
        End Get
    End Property

    Friend Property Progress() As Single
        Get
            Return msngProgress
        End Get
        Set(ByVal Value As Single)
            msngProgress = Value
        End Set
    End Property

End Class
