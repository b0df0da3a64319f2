Imports System.IO
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' The stand-in of the publisher's web servers (stubs/LearnwordsWeb), started in this process on a
''' free port of 127.0.0.1 and reached as the HTTP proxy, as a run reaches it through http_proxy.
''' Its site folder is filled by each test. A browser and the help viewer are a script that notes
''' the address it is handed (xdg-open passes it on through BROWSER, Mono's Help through
''' MONO_HELP_VIEWER).
''' </summary>
Friend NotInheritable Class WebServer

    Friend Shared Site As String
    Friend Shared State As String
    Private Shared mstrOpened As String

    Friend Shared Sub Start()
        ProgramFixture.LoginNewUser("hw")
        If Site IsNot Nothing Then Return
        Dim strRoot As String = Path.Combine(Path.GetTempPath(), "learnwords-" & Guid.NewGuid.ToString("N"))
        Site = Path.Combine(strRoot, "site")
        State = Path.Combine(strRoot, "state")
        Directory.CreateDirectory(Site)
        Dim lst As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lst.Start()
        Dim intPort As Integer = CType(lst.LocalEndpoint, Net.IPEndPoint).Port
        lst.Stop()
        Dim main As Reflection.MethodInfo = Reflection.Assembly.Load("LearnwordsWeb").GetType("LearnwordsWeb.Program").GetMethod("Main")
        Dim thr As New Threading.Thread(Sub() main.Invoke(Nothing, New Object() {New String() {"--port", CStr(intPort), "--site", Site, "--state", State}}))
        thr.IsBackground = True
        thr.Start()
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & intPort)
        For i As Integer = 1 To 100
            Try
                Using New Net.Sockets.TcpClient("127.0.0.1", intPort)
                End Using
                Exit For
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(50)
            End Try
        Next

        mstrOpened = Path.Combine(strRoot, "opened.txt")
        Dim strBrowser As String = Path.Combine(strRoot, "browser.sh")
        File.WriteAllText(strBrowser, "#!/bin/sh" & vbLf & "echo ""$1"" >> '" & mstrOpened & "'" & vbLf)
        Process.Start("chmod", "+x """ & strBrowser & """").WaitForExit()
        Environment.SetEnvironmentVariable("BROWSER", strBrowser)
        Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", strBrowser)
    End Sub

    ''' <summary>
    ''' A file of the site of www.learnwords.example, with its folder made.
    ''' </summary>
    Friend Shared Function SiteFile(ByVal vstrPath As String) As String
        Dim strPF As String = Path.Combine(Site, "www.learnwords.example", vstrPath)
        Directory.CreateDirectory(Path.GetDirectoryName(strPF))
        Return strPF
    End Function

    ''' <summary>
    ''' Runs the action and returns the address that it handed to the browser.
    ''' </summary>
    Friend Shared Function Opened(ByVal vAction As Action) As String
        Start()
        File.Delete(mstrOpened)
        vAction()
        For i As Integer = 1 To 200
            If File.Exists(mstrOpened) AndAlso File.ReadAllText(mstrOpened).Length > 0 Then Return File.ReadAllText(mstrOpened).Trim
            Threading.Thread.Sleep(50)
        Next
        Return ""
    End Function

End Class

Public Class WebTests

    ' The index that frmImportWeb downloads lists the file, and the download manager that
    ' StartDownload feeds fetches its data pack and installs it.
    <Fact>
    Public Sub DownloadFilesFromOtherUsers()
        WebServer.Start()
        Dim strVF As String = Path.Combine(gUser.TempPath, "Tiere.vt4")
        File.WriteAllText(strVF, "Hund - dog")
        Dim pack As New clsDataPack
        pack.CompressAndAdd(strVF, Path.Combine("Englisch", "Tiere.vt4"), 40050, 40050, clsDataPackFile.menuFileType.VF)
        pack.Create(WebServer.SiteFile("v5/download/tiere.lvx"), False, 40050)
        Dim dir As New clsWebDir(clsURL.DownloadRoot & "v5/download/")
        Dim wdf As New clsWebDirFile With {.meintAudience = clsWebDir.menuAudience.LKG, .mstrFolder = "Englisch", .mstrFile = "Tiere", .mstrURLDownload = "tiere.lvx", .mintNVoc = 1}
        dir.AddFile(wdf)
        dir.Save(WebServer.SiteFile("v5/" & clsURL.DownloadIndexFile(genuVersion.V5)))

        Dim strIndex As String = Path.Combine(gUser.TempPath, "DownloadIndex.tmp")
        Assert.True(New clsDownload().DownloadFile(clsURL.DownloadIndex(genuVersion.V5), strIndex) > 0)
        Dim loaded As New clsWebDir("")
        Assert.True(loaded.Load(genuVersion.V5, strIndex))
        Assert.Equal(1, loaded.FileCount)
        Assert.Equal("Tiere", loaded.mFile(1).mstrFile)

        Dim strDest As String = Path.Combine(gUser.TempPath, "dest")
        Dim man As New clsDownloadManager(2)
        man.AddVFDataPack(loaded.mstrLocation & loaded.mFile(1).mstrURLDownload, Path.Combine(gUser.TempPath, "DownloadComp.tmp"), strDest, "Englisch - Tiere")
        For i As Integer = 1 To 200
            man.Tick()
            System.Windows.Forms.Application.DoEvents()
            If man.Done Then Exit For
            Threading.Thread.Sleep(50)
        Next
        Assert.Equal("Hund - dog", File.ReadAllText(Path.Combine(strDest, "Englisch", "Tiere.vt4")))
    End Sub

    ' A data pack that the download manager loads while an earlier entry is still loading is
    ' reported as new once that entry is done, here when the earlier entry fails.
    <Fact>
    Public Sub DownloadManagerReportsAPackLoadedAheadOfAnEarlierEntry()
        WebServer.Start()
        Dim strVF As String = Path.Combine(gUser.TempPath, "Farben.vt4")
        File.WriteAllText(strVF, "rot - red")
        Dim pack As New clsDataPack
        pack.CompressAndAdd(strVF, Path.Combine("Englisch", "Farben.vt4"), 40050, 40050, clsDataPackFile.menuFileType.VF)
        pack.Create(WebServer.SiteFile("v5/download/farben.lvx"), False, 40050)
        ' The earlier entry comes from a server of its own, reached directly, that answers only
        ' when the test lets it.
        Dim lst As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lst.Start()
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Try
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy(DirectCast(proxy, Net.WebProxy).Address, True)
            Dim strDest As String = Path.Combine(gUser.TempPath, "dest2")
            Dim man As New clsDownloadManager(2)
            man.AddFile("127.0.0.1:" & CType(lst.LocalEndpoint, Net.IPEndPoint).Port & "/late.txt", Path.Combine(gUser.TempPath, "late.txt"), "late")
            man.AddVFDataPack(clsURL.DownloadRoot & "v5/download/farben.lvx", Path.Combine(gUser.TempPath, "DownloadComp2.tmp"), strDest, "Englisch - Farben")
            For i As Integer = 1 To 100
                man.Tick()
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(50)
            Next
            Assert.True(File.Exists(Path.Combine(strDest, "Englisch", "Farben.vt4")))
            Assert.False(man.Done)
            Using cli As Net.Sockets.TcpClient = lst.AcceptTcpClient()
                Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 404 Not Found" & vbCrLf & "Content-Length: 0" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                cli.GetStream().Write(bytes, 0, bytes.Length)
            End Using
            For i As Integer = 1 To 200
                man.Tick()
                System.Windows.Forms.Application.DoEvents()
                If man.Done Then Exit For
                Threading.Thread.Sleep(50)
            Next
            Assert.True(man.Done)
            Assert.True(man.HasNewVFFiles)
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
            lst.Stop()
        End Try
    End Sub

    ' An index page that the wiki returns without a revision leaves its download job ignored,
    ' with no valid result.
    <Fact>
    Public Sub WikiIndexPageWithoutRevisionGivesNoResult()
        WebServer.Start()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "LearnwordsWeb", "site", "www.learnwords.example", "v5", clsURL.WikiRefsFile),
                  WebServer.SiteFile("v5/" & clsURL.WikiRefsFile), True)
        Assert.True(clsWikiRefs.Download(True))
        Dim job As New clsDownloadManagerFile(New clsDownloadManager(1), gWikiRefs.RefOfURL(clsURL.DownloadRoot & "wiki/", False), New clsWikiIndex1Item With {.mstrIndex2Link = "DEU:Nirgends:Index"})
        job.Download()
        Assert.Equal(clsDownloadManagerFile.menuStatus.S0_Ignore, job.meintStatus)
        Assert.NotNull(job.mWikiPageInfo)
        Assert.False(job.ResultIsValid)
    End Sub

    ' The update check reads the update information of the edition and suggests the newest
    ' update that suits it; entries whose address check fails are dropped.
    <Fact>
    Public Sub UpdateCheckSuggestsTheNewestSuitableUpdate()
        WebServer.Start()
        Dim lines As New Text.StringBuilder("40050" & vbCrLf & "1" & vbCrLf & "3" & vbCrLf)
        For Each ver As String In New String() {"40060", "40070", "40080"}
            Dim strURL As String = clsURL.DownloadRoot & "v5/setup-" & ver & ".exe"
            Dim strCheck As String = If(ver = "40080", "forged", clsCrypt.Crypt(clsCrypt.menuType.UpdateURL, strURL))
            lines.Append("8" & vbCrLf & ver & vbCrLf & "40000" & vbCrLf & "2024-01-15" & vbCrLf & "0" & vbCrLf & "1000" & vbCrLf & _
                         "setup-" & ver & ".exe" & vbCrLf & strURL & vbCrLf & strCheck & vbCrLf)
        Next
        File.WriteAllText(WebServer.SiteFile(clsURL.UpdateIndex(genuVersion.V5).Substring(clsURL.DownloadRoot.Length)), lines.ToString)

        Dim strInfo As String = Path.Combine(gUser.TempPath, "UpdateInfo.tmp")
        Assert.True(New clsDownload().DownloadFile(clsURL.UpdateIndex(genuVersion.V5), strInfo) > 0)
        Dim infos As New clsUpdateInfos
        Assert.Equal(0, infos.Load(genuVersion.V5, strInfo))
        Assert.Equal(40070, infos.SuggestedUpdate.UpdateVersion)
    End Sub

    ' Update information that the server sends in chunks (no content length) is loaded,
    ' not taken for a cancel by the user.
    <Fact>
    Public Sub UpdateInformationSentInChunksIsLoaded()
        WebServer.Start()
        Dim lst As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        lst.Start()
        Dim thr As New Threading.Thread(Sub()
                                            Using cli As Net.Sockets.TcpClient = lst.AcceptTcpClient()
                                                Dim stm As Net.Sockets.NetworkStream = cli.GetStream()
                                                Dim rdr As New StreamReader(stm)
                                                Do While rdr.ReadLine() <> ""
                                                Loop
                                                Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes("HTTP/1.1 200 OK" & vbCrLf & "Transfer-Encoding: chunked" & vbCrLf & "Connection: close" & vbCrLf & vbCrLf & "5" & vbCrLf & "40050" & vbCrLf & "0" & vbCrLf & vbCrLf)
                                                stm.Write(bytes, 0, bytes.Length)
                                            End Using
                                        End Sub)
        thr.IsBackground = True
        thr.Start()
        Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
        Try
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & CType(lst.LocalEndpoint, Net.IPEndPoint).Port)
            Dim strInfo As String = Path.Combine(gUser.TempPath, "UpdateInfoChunked.tmp")
            Assert.Equal(5L, New clsDownload().DownloadFile(clsURL.UpdateIndex(genuVersion.V5), strInfo))
            Assert.Equal("40050", File.ReadAllText(strInfo))
        Finally
            Net.WebRequest.DefaultWebProxy = proxy
            lst.Stop()
        End Try
    End Sub

    ' The version history window navigates to a page that the site serves.
    <Fact>
    Public Sub VersionHistoryPageIsServed()
        WebServer.Start()
        File.WriteAllText(WebServer.SiteFile(clsURL.VersionHistory(genuVersion.V5).Substring(clsURL.DownloadRoot.Length)), "<h1>5.0.25</h1>")
        Assert.True(New clsDownload().DownloadFile(clsURL.VersionHistory(genuVersion.V5)) > 0)
        Assert.True(New clsDownload().DownloadFile(clsURL.DownloadRoot & "v5/missing.htm") < 0)
    End Sub

    ' The statistics code that frmSubmitStat builds reaches the statistics address.
    <Fact>
    Public Sub SubmitLearningStatistics()
        WebServer.Start()
        Dim frm As New frmSubmitStat
        GetType(frmSubmitStat).GetMethod("CalcSubmitCode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing)
        Dim strCode As String = CStr(GetType(frmSubmitStat).GetField("mstrSubmitCode", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm))
        Assert.StartsWith("?stat=", strCode)
        Assert.Equal(0L, New clsDownload().DownloadFile(clsURL.SubmitStat(genuVersion.V5) & strCode, "", Nothing, Nothing))
        Assert.Contains(Uri.EscapeDataString(strCode.Substring(6)), File.ReadAllText(Path.Combine(WebServer.State, "submitstat.log")))
    End Sub

    ' The wiki client that uploads (and refreshes) logs in: a wrong password is refused.
    <Fact>
    Public Sub WikiLoginRefusesAWrongPassword()
        WebServer.Start()
        File.WriteAllText(Path.Combine(WebServer.Site, "wiki-users.txt"), "Hanna" & vbTab & "geheim" & vbLf)
        Dim api As New clsWikiApi(clsURL.DownloadRoot & "wiki/")
        Assert.Equal(clsWikiApiLogin.menuResult.WrongPass, api.Login("Hanna", "falsch").meintResult)
    End Sub

    Private Shared mintUploads As Integer

    ''' <summary>
    ''' Uploads a new file of five entries (made as FileTests makes one) to the wiki of the wiki
    ''' references, as frmWikiUpload's upload button hands it to clsWikiUpload, in the full edition
    ''' and with the user's account for that wiki. vTest gets the wiki file that the upload saves
    ''' beside the file (deleted afterwards, with the file). The upload shows no message box (each
    ''' early exit and each failed index page shows one).
    ''' </summary>
    Private Shared Sub WithUploadedFile(ByVal vTest As Action(Of clsAct))
        WebServer.Start()
        File.WriteAllText(Path.Combine(WebServer.Site, "wiki-users.txt"), "Hanna" & vbTab & "geheim" & vbLf)
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "..", "stubs", "LearnwordsWeb", "site", "www.learnwords.example", "v5", clsURL.WikiRefsFile),
                  WebServer.SiteFile("v5/" & clsURL.WikiRefsFile), True)
        Assert.True(clsWikiRefs.Download(True))
        Dim ref As clsWikiRef = gWikiRefs.RefOfURL(clsURL.DownloadRoot & "wiki/", False)
        mintUploads += 1
        Dim lstMessages As New List(Of String)
        ProgramFixture.ClosingMessages(Function()
            Using files As New FileTests
                Dim sel As clsSelection = Nothing
                Dim act As clsAct = PrintTests.NewAct(files, "Web Tiere", sel)
                gUser.AddWikiAccount(New clsWikiAccount(ref.mstrBaseURL, "Hanna", "geheim"))
                Dim frm As New frmWikiUpload
                frm.cboStandardFolder.Text = "Englisch"
                frm.cboTargetGroup.Text = "Deutsch"
                frm.txtFileName.Text = "Tiere " & mintUploads
                frm.mChapDirCbos.Refresh(act.mVF)
                Dim vf As New clsVF
                Assert.Equal(genuVFOpenError.None, vf.LoadFile(act.PathFile, True, False, gUser))
                Dim strWikiFile As String = WithSuffixVTCur(clsWiki.VFFileBaseWithWikiRef(frm.txtFileName.Text, ref))
                Dim demo As clsAccess = gAccess
                gAccess = ProgramFixture.FullEdition()
                Try
                    lstMessages.Clear()
                    clsWikiUpload.bgwUpload_DoWork(New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True},
                                                   New ComponentModel.DoWorkEventArgs(New clsWikiUploadBgwArgs(ref, vf, act, act.mVF, frm)))
                    Assert.Empty(lstMessages)
                    vTest(New clsAct(gUser, act.meintLocation, act.Path, act.mstrFolder, strWikiFile, False, gWinOpt))
                Finally
                    gAccess = demo
                    File.Delete(PathAndFile(act.Path, strWikiFile))
                End Try
            End Using
            Return True
        End Function, lstMessages)
    End Sub

    ' The uploaded file becomes a wiki page of its entries, listed in the folder's index, and the
    ' wiki file saved beside it refers to that page (the demo refuses the upload).
    <Fact>
    Public Sub WikiUploadMakesAPageOfTheFile()
        WithUploadedFile(Sub(wiki)
                             Assert.Equal("DEU:Englisch:Tiere " & mintUploads, wiki.mVF.mstrWikiPageName)
                             Assert.Equal(5, wiki.mVF.mintNVoc)
                             Dim api As New clsWikiApi(wiki.mVF.mstrWikiBaseURL)
                             Assert.Contains("| Pferd", api.LastRevisionInfo(wiki.mVF.mstrWikiPageName, Nothing, True).mstrWTContent)
                             Assert.Contains("Tiere " & mintUploads, api.LastRevisionInfo("DEU:Englisch:Index", Nothing, True).mstrWTContent)
                         End Sub)
    End Sub

    ' Refreshing the wiki file takes in what was changed on its page since the upload (the demo
    ' refuses the refresh).
    <Fact>
    Public Sub WikiRefreshTakesInTheChangedPage()
        WithUploadedFile(Sub(wiki)
                             Dim vf As clsVF = RefreshedAfterEdit(wiki, Function(t) t.Replace("| Hund", "| Hündin"), "Hündin")
                             Assert.Contains("[lin]Hündin[/lin]", vf.VEntry(2, vf.mdtabVoc.Rows(0)))
                         End Sub)
    End Sub

    ''' <summary>
    ''' Changes the wiki page of the uploaded file with vEdit, as another user of the wiki would,
    ''' refreshes the wiki file and returns it reopened.
    ''' </summary>
    Private Shared Function RefreshedAfterEdit(ByVal wiki As clsAct, ByVal vEdit As Func(Of String, String), ByVal vstrSummary As String) As clsVF
        Dim api As New clsWikiApi(wiki.mVF.mstrWikiBaseURL)
        api.Login("Hanna", "geheim")
        Dim page As clsWikiApiPageInfo = api.PageInfo(wiki.mVF.mstrWikiPageName, False, True, Nothing, True)
        Assert.NotNull(api.PostArticleUsingSubmit(wiki.mVF.mstrWikiPageName, vEdit(page.mLastRevision.mstrWTContent),
                                                  vstrSummary, "", page.mstrEditToken, page.mLastRevision))
        Dim e As New ComponentModel.DoWorkEventArgs(New clsWikiDownloadBgwArgs(wiki, wiki.mVF, False))
        clsWikiDownload.bgwDownload_DoWork(New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}, e)
        Assert.Equal(clsWikiDownload.menuResult.FileRefreshed, DirectCast(e.Result, clsWikiDownloadBgwResult).meintRetVal)
        Return FileTests.Reopen(wiki)
    End Function

    ' An entry written on the wiki in the short form, its cells on one line, is taken in
    ' by the refresh.
    <Fact>
    Public Sub WikiRefreshTakesInAnEntryWrittenOnOneLine()
        WithUploadedFile(Sub(wiki)
                             Dim vf As clsVF = RefreshedAfterEdit(wiki, Function(t)
                                                                            Dim strText As String = t.Replace("| fish" & vbCrLf & "| Fisch" & vbCrLf & "| ", "| fish || Fisch || ")
                                                                            Assert.Contains("| fish || Fisch", strText)
                                                                            Return strText
                                                                        End Function, "Fisch")
                             Assert.Equal(5, vf.mintNVoc)
                             Assert.Contains("[lin]Fisch[/lin]", vf.VEntry(2, vf.mdtabVoc.Rows(4)))
                         End Sub)
    End Sub

    ' The settings that the page keeps in its Software row, such as the file's signature, are
    ' taken into the refreshed file.
    <Fact>
    Public Sub WikiRefreshTakesInTheSettingsOfTheSoftwareRow()
        WithUploadedFile(Sub(wiki)
                             Dim vf As clsVF = RefreshedAfterEdit(wiki, Function(t) t.Replace("| Hund", "| Hündin"), "Hündin")
                             Dim strPage As String = New clsWikiApi(wiki.mVF.mstrWikiBaseURL).LastRevisionInfo(wiki.mVF.mstrWikiPageName, Nothing, True).mstrWTContent
                             Assert.Contains("Signature=""" & vf.mstrTrainFile & """", strPage)
                         End Sub)
    End Sub

    ' The learning directions of the page's Software row are taken into the refreshed file: a
    ' direction it does not allow and the default direction.
    <Fact>
    Public Sub WikiRefreshTakesInTheLearningDirections()
        WithUploadedFile(Sub(wiki)
                             Assert.True(wiki.mVF.AllowDirection2To1)
                             Assert.False(wiki.mVF.DefaultDirection1To2)
                             Dim vf As clsVF = RefreshedAfterEdit(wiki, Function(t) t.Replace("AllowDirection2To1=""YES""", "AllowDirection2To1=""NO""").Replace("DefaultDirection1To2=""NO""", "DefaultDirection1To2=""YES"""), "Richtungen")
                             Assert.True(vf.AllowDirection1To2)
                             Assert.False(vf.AllowDirection2To1)
                             Assert.True(vf.DefaultDirection1To2)
                         End Sub)
    End Sub

    ' After a redirect the refreshed file is moved to the folder and name of the final page;
    ' when that is the path it already has, the file stays.
    <Fact>
    Public Sub WikiRefreshKeepsAFileMovedToItsOwnPath()
        Using files As New FileTests
            Dim act As clsAct = files.NewFile("Web Own Path")
            act.MoveVF(act.meintLocation, gstrDemoFolder, Path.GetFileName(act.PathFile))
            Assert.True(File.Exists(act.PathFile))
        End Using
    End Sub

    ' Refreshing a file whose page is unchanged leaves the window open with its status line
    ' until OK is clicked.
    <Fact>
    Public Sub WikiRefreshOfAnUnchangedPageShowsItsStatusUntilOk()
        WithUploadedFile(Sub(wiki)
                             Dim frm As frmWikiDownload = Vokabeltrainer.My.MyProject.Forms.frmWikiDownload
                             Dim strStatus As String = Nothing
                             Using tmr As New System.Windows.Forms.Timer With {.Interval = 100}
                                 AddHandler tmr.Tick, Sub()
                                                          If frm.Visible AndAlso frm.cmdOK.Enabled Then
                                                              strStatus = frm.lblStatus.Text
                                                              frm.cmdOK.PerformClick()
                                                          End If
                                                      End Sub
                                 tmr.Start()
                                 Assert.Equal(clsWikiDownload.menuResult.FileIsUpToDate, frm.CallShow(wiki, True, False))
                             End Using
                             Assert.False(String.IsNullOrEmpty(strStatus))
                         End Sub)
    End Sub

    ' The click rate refresh reports an index page whose upload fails on the network (here the
    ' connection goes when the native-language index is to be saved) instead of no errors.
    <Fact>
    Public Sub WikiClickRateRefreshReportsAFailedUpload()
        WithUploadedFile(Sub(wiki)
                             Dim proxy As Net.IWebProxy = Net.WebRequest.DefaultWebProxy
                             Dim bgw As New ComponentModel.BackgroundWorker With {.WorkerReportsProgress = True}
                             AddHandler bgw.ProgressChanged, Sub(s, a)
                                                                 Dim state As clsWikiUploadBgwUserState = TryCast(a.UserState, clsWikiUploadBgwUserState)
                                                                 If state IsNot Nothing AndAlso state.mstrText.StartsWith("Muttersprachen-Index") AndAlso state.mstrText.Contains("aktualisieren") Then
                                                                     Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
                                                                 End If
                                                             End Sub
                             Dim e As New ComponentModel.DoWorkEventArgs(gWikiRefs.RefOfURL(wiki.mVF.mstrWikiBaseURL, False))
                             Try
                                 clsWikiRefreshCpM.bgwRefreshCpM_DoWork(bgw, e)
                             Finally
                                 Net.WebRequest.DefaultWebProxy = proxy
                             End Try
                             Assert.Contains("Muttersprachen-Index", DirectCast(e.Result, clsWikiRefreshCpMResult).mstrMessage)
                         End Sub)
    End Sub

    ' The premium link of the URL configuration opens its redirect page in the browser.
    <Fact>
    Public Sub PremiumDownloadLinkOpensTheRedirectPage()
        Dim strURL As String = WebServer.Opened(Sub() gfrmFrame.mURLConfig.PremiumDownloadLink.ShowInBrowser(False))
        Assert.Equal("http://www.learnwords.example/v5/redirect/wellerel_download-shop_content.htm", strURL)
    End Sub

    ' The forum menu opens the forum page in the browser.
    <Fact>
    Public Sub ForumOpensInTheBrowser()
        Assert.Equal("http://www.learnwords.example/forum/", WebServer.Opened(Sub() gfrmFrame.mmuOnlineForum.PerformClick()))
    End Sub

    ' Without local help a help topic goes to Mono's help viewer as an address of the help
    ' site.
    <Fact>
    Public Sub HelpGlossaryOpensTheOnlineTopic()
        Assert.Equal(clsURL.HelpBase(genuVersion.V5) & "Glossary.htm", WebServer.Opened(Sub() gHelp.ShowGlossary()))
    End Sub

    ' A URL configuration saved for the setup gives the program its shop links; without one
    ' the edition's standard configuration stands.
    <Fact>
    Public Sub UrlConfigurationFileGivesTheShopLinks()
        WebServer.Start()
        Dim cfg As New clsURLConfig With {.mstrShopName = "Testshop", .mintNOnlineLink = 1}
        ReDim cfg.mOnlineLink(1)
        cfg.mOnlineLink(1) = New clsURLConfigLink(cfg)
        cfg.mOnlineLink(1).SetPrefs(clsURLConfigLink.menuTextType.Download_Dicts, "Testshop")
        Dim strPF As String = Path.Combine(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Cfg), clsFile.FileName(genuVersion.V5, clsFile.menuType.URLConfig))
        Try
            cfg.SavePublic(strPF)
            gfrmFrame.LoadURLConfig()
            Assert.Equal("Testshop", gfrmFrame.mURLConfig.mstrShopName)
            Assert.False(gfrmFrame.mURLConfig.HasPremiumDownloadLink)
            Assert.Contains("Testshop", gfrmFrame.mURLConfig.mOnlineLink(1).Text(False))
        Finally
            File.Delete(strPF)
            gfrmFrame.LoadURLConfig()
        End Try
        Assert.Equal("Wellerel", gfrmFrame.mURLConfig.mstrShopName)
        Assert.True(gfrmFrame.mURLConfig.HasPremiumDownloadLink)
    End Sub

End Class
