''' <summary>
''' Refreshes a clsVF file from the wiki page it was imported from, running as the DoWork handler of
''' a BackgroundWorker. The caller packs its clsAct and open file into clsWikiDownloadBgwArgs. The
''' handler then checks the wiki references, access rights, required version and availability, and
''' logs in when reading needs it. It follows redirects to the final page and rebuilds the file from
''' that page's current revision when the stored revision differs. Progress goes out as
''' clsWikiDownloadBgwUserState objects through ReportProgress, and the outcome returns in e.Result
''' as a clsWikiDownloadBgwResult holding a menuResult code and a message.
''' </summary>
Friend Class clsWikiDownload

    ''' <summary>
    ''' Outcome codes written to clsWikiDownloadBgwResult.meintRetVal. None is the starting value;
    ''' after the page loop it means the page content was fetched and the import should go ahead,
    ''' while every other value ends the run.
    ''' </summary>
    Friend Enum menuResult
        None
        Cancelled
        NotAllowed
        NoWikiRefs
        NoPageInfo
        NoWriteAccess
        UpdateRequired
        WikiIsDown
        WikiPageDeleted
        FileIsUpToDate
        FileRefreshed
        FileWasRefreshedRecently
        RedirectError
    End Enum

    Friend Shared Sub bgwDownload_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

        Dim tarbgw As System.ComponentModel.BackgroundWorker = sender
        Dim tudtArgs As clsWikiDownloadBgwArgs
        Dim tWikiApi As clsWikiApi
        Dim tWikiAccount As clsWikiAccount
        Dim tWikiRef As clsWikiRef

        Dim tvntResult As clsWikiDownloadBgwResult = New clsWikiDownloadBgwResult

        tudtArgs = e.Argument
        ' e.Result is assigned before any check, so every early Exit Sub still hands back this
        ' object; later steps only fill in its fields.
        e.Result = tvntResult

        Dim tstrWikiBaseURL = tudtArgs.mVF.mstrWikiBaseURL
        Dim tstrPageName = tudtArgs.mVF.mstrWikiPageName
        Dim tintStatus = 0
        ' tintStatus is passed ByRef and incremented by the user-state constructor, so each text
        ' report carries the next number: 1 here, 2 at the first page-info step, and so on.
        tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tintStatus, Ty("Verbindung herstellen ...§08991§")))

        ' Failure to load the wiki references ends the run with an empty message, before any
        ' cancellation check or login.
        If Not clsWikiRefs.Download(True) Then
            tvntResult.meintRetVal = menuResult.NoWikiRefs
            tvntResult.mstrMsg = ""
            Exit Sub
        End If

        If tarbgw.CancellationPending Then
            tvntResult.meintRetVal = menuResult.Cancelled
            tvntResult.mstrMsg = Ty("Vorgang abgebrochen§08992§")
            Exit Sub
        End If

        tWikiRef = gWikiRefs.RefOfURL(tstrWikiBaseURL, True)
        ' Official references and all other references are gated by separate access flags; both
        ' refusals use the reference's own message.
        If tWikiRef.meintType = clsWikiRef.menuType.Official Then
            If Not gAccess.WikiDownload_AllowOfficial Then
                tvntResult.meintRetVal = menuResult.NotAllowed
                tvntResult.mstrMsg = tWikiRef.MsgDownloadNotAllowed
                Exit Sub
            End If
        Else
            If Not gAccess.WikiDownload_AllowOwn Then
                tvntResult.meintRetVal = menuResult.NotAllowed
                tvntResult.mstrMsg = tWikiRef.MsgDownloadNotAllowed
                Exit Sub
            End If
        End If

        ' The reference states the program version it requires for downloads; any value above
        ' 40050 is refused as UpdateRequired.
        If tWikiRef.mintReqVersionDownload > 40050 Then
            tvntResult.meintRetVal = menuResult.UpdateRequired
            tvntResult.mstrMsg = tWikiRef.MsgUpdateRequiredForDownload
            Exit Sub
        End If

        If tWikiRef.mblnIsDown Then
            tvntResult.meintRetVal = menuResult.WikiIsDown
            tvntResult.mstrMsg = tWikiRef.MsgIsDown
            Exit Sub
        End If

        ' texcError is passed to Login and to both PageInfo calls.
        Dim texcError As Exception = Nothing
        tWikiApi = New clsWikiApi(tstrWikiBaseURL)

        ' Login happens only when the reference demands it; every path from here on reaches a
        ' Logout under the same condition, either the cancel branch below or the end of the
        ' method.
        If tWikiRef.mblnLoginRequiredForRead Then
            tWikiAccount = gUser.WikiAccount(tstrWikiBaseURL)
            Call tWikiApi.Login(tWikiAccount.mstrUserName, tWikiAccount.mstrPassword, texcError)
        End If

        If tarbgw.CancellationPending Then
            tvntResult.meintRetVal = menuResult.Cancelled
            tvntResult.mstrMsg = Ty("Vorgang abgebrochen§08993§")
            If tWikiRef.mblnLoginRequiredForRead Then tWikiApi.Logout()
            Exit Sub
        End If

        Dim tstrMsg As String = ""
        Dim tapiPageInfo As clsWikiApiPageInfo
        ' Names of pages already left through a redirect, used to detect redirect cycles.
        Dim tlstVisitedPages As New System.Collections.Generic.List(Of String)

        ' Each pass examines tstrPageName; a redirect replaces it and repeats the pass, and any
        ' other outcome leaves with Exit Do. On a plain non-redirect exit meintRetVal stays None
        ' and tapiPageInfo holds the fetched revision.
        Do

            tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tintStatus, Ty("Letztes Bearbeitungsdatum ermitteln ...§08994§")))
            ' This first query serves the missing check and the revision comparison; its fifth
            ' argument is False, while the second query below passes True and is the one whose
            ' mLastRevision is read.
            tapiPageInfo = tWikiApi.PageInfo(tstrPageName, False, False, texcError, False, -1)

            If tapiPageInfo Is Nothing Then
                tstrMsg = Tx(Ty("Fehler{{error}} beim Abrufen der Seite '~1'. Die V+datei konnte nicht aktualisiert werden.§08995§"), tstrPageName)
                tvntResult.meintRetVal = menuResult.NoPageInfo
                Exit Do
            ElseIf tapiPageInfo.mblnMissing Then
                tstrMsg = Tx(Ty("Die Seite '~1' wurde aus dem Wiki '~2' gelöscht. Die V+datei konnte nicht aktualisiert werden.§08996§"), tstrPageName, tstrWikiBaseURL)
                tvntResult.meintRetVal = menuResult.WikiPageDeleted
                Exit Do
            End If

            tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tapiPageInfo.CultStrOfTouched))

            If tarbgw.CancellationPending Then
                tvntResult.meintRetVal = menuResult.Cancelled
                tstrMsg = Ty("Vorgang abgebrochen§08997§")
                Exit Do
            End If

            ' Same revision as stored in the file and not a redirect: nothing is imported. The
            ' refresh time is stamped and saved under temporary write access, and read access is
            ' restored unless the caller keeps write access. A redirect page always goes on to the
            ' full fetch so its target can be resolved.
            If tapiPageInfo.mstrLastRevID = tudtArgs.mVF.mstrWikiRevisionID And Not tapiPageInfo.mblnRedirect Then
                tstrMsg = Ty("Die V+datei ist aktuell.§08998§")
                tvntResult.meintRetVal = menuResult.FileIsUpToDate
                tudtArgs.mVF.mdtmWikiLastRefresh = Now
                tudtArgs.mVF.SetWriteAccess(tudtArgs.mAct.meintLocation, tudtArgs.mAct.PathFile, False)
                tudtArgs.mAct.SaveVF(False)
                If Not tudtArgs.mblnCallKeepWriteAccess Then tudtArgs.mVF.SetReadAccess()
                Exit Do
            End If

            tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tintStatus, Tx(Ty("Download (~1) ...§08999§"), CultFileLength(tapiPageInfo.mintLength))))

            ' A missing result or missing last revision from this second query is handled like the
            ' page-info failure above.
            tapiPageInfo = tWikiApi.PageInfo(tstrPageName, False, False, texcError, True, -1)

            If tapiPageInfo Is Nothing OrElse tapiPageInfo.mLastRevision Is Nothing Then
                tstrMsg = Tx(Ty("Fehler{{error}} beim Abrufen der Seite '~1'. Die V+datei konnte nicht aktualisiert werden.§09000§"), tstrPageName)
                UnexpectedCase("")
                tvntResult.meintRetVal = menuResult.NoPageInfo
                Exit Do
            End If

            If tarbgw.CancellationPending Then
                tvntResult.meintRetVal = menuResult.Cancelled
                tstrMsg = Ty("Vorgang abgebrochen§09001§")
                Exit Do
            End If

            ' The current name is recorded before the target is checked. Example: A redirects to B
            ' and B to A; at A the list is {A} and B is accepted, at B the list is {A, B}, A is
            ' found and the run ends with RedirectError. An empty target ends it the same way.
            If tapiPageInfo.mblnRedirect Then
                Dim tstrRedirectPage As String = tapiPageInfo.mLastRevision.RedirectToPage
                tlstVisitedPages.Add(tstrPageName)
                If String.IsNullOrEmpty(tstrRedirectPage) OrElse tlstVisitedPages.Contains(tstrRedirectPage) Then
                    tstrMsg = Tx(Ty("Fehler{{error}} beim Lesen der Weiterleitungs-Seite '~1'. Die V+datei konnte nicht aktualisiert werden.§09149§"), tstrPageName)
                    UnexpectedCase("")
                    tvntResult.meintRetVal = menuResult.RedirectError
                    Exit Do
                End If
                tstrPageName = tstrRedirectPage
            Else
                Exit Do
            End If

        Loop

        ' None here means the final page's revision differs from the stored one and its content
        ' was fetched.
        If tvntResult.meintRetVal = menuResult.None Then

            Dim tstrErrPositions As String = ""

            tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tintStatus, Ty("Umwandlung ...§09002§")))

            ' The entry count of the caller's file is taken before the import so the message below
            ' can compare old and new counts.
            tudtArgs.mVF.CalcNVoc()
            tudtArgs.mVF.SetReadAccess()
            Dim tintOldNVoc = tudtArgs.mVF.mintNVoc

            ' The content is imported into a new clsVF, not into the caller's file. Its wiki
            ' fields come from the final page, so after a redirect the target's name, URL,
            ' revision and timestamp are stored.
            Dim tVF As clsVF = New clsVF
            Dim tstrWikiData = clsWiki.Import(tVF, tapiPageInfo.mLastRevision.mstrWTContent, tstrErrPositions, gLangInfos, gUser, tapiPageInfo(Now), tWikiRef(tstrPageName), tudtArgs.mAct)
            With tVF
                .mstrWikiBaseURL = tWikiRef.mstrBaseURL
                .mstrWikiPageName = tstrPageName
                .mstrWikiPageURL = tWikiRef(tstrPageName)
                .mstrWikiRevisionID = tapiPageInfo.mstrLastRevID
                .mstrWikiTimeStamp = tapiPageInfo.mstrTouched
                .mdtmWikiLastRefresh = Now
            End With
            tVF.CalcNVoc()
            Dim tintNewNVoc = tVF.mintNVoc
            tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tintNewNVoc))

            ' The caller's file is saved and returned to read access before the new file asks for
            ' write access to the same location and path.
            tudtArgs.mAct.SaveVFOpt(False, True)
            tudtArgs.mVF.SetReadAccess()

            ' Any error other than None discards the imported file and reports NoWriteAccess; the
            ' file on disk keeps the state saved above.
            If tVF.SetWriteAccess(tudtArgs.mAct.meintLocation, tudtArgs.mAct.PathFile, False) <> genuVFOpenError.None Then
                tVF.Dispose()
                tvntResult.meintRetVal = menuResult.NoWriteAccess
                tstrMsg = Tx(Ty("Schreibzugriff auf die Datei '~1' verweigert§09003§"), tudtArgs.mAct.PathFile)
            Else
                tVF.SaveFile(tudtArgs.mAct.meintLocation, tudtArgs.mAct.PathFile, gUser, False, False)
                tVF.SetReadAccess()
                tVF.Dispose()
                Dim tstrMsgRenamed As String = ""

                ' The page name differs from the file's stored one only after a redirect, and the
                ' file is then moved to the folder and base name derived from the new page name.
                If tstrPageName <> tudtArgs.mVF.mstrWikiPageName Then

                    Dim tstrVFFolder0 As String = tudtArgs.mAct.mstrFolder
                    Dim tstrVFBase0 As String = tudtArgs.mAct(False)
                    Dim tWikiPageNames As clsWikiPageNames = New clsWikiPageNames(tstrPageName)
                    Dim tstrVFFolder1 As String = tWikiPageNames.mstrVFFolder
                    Dim tstrVFBase1 As String = tWikiPageNames.VFFileBaseWithWikiRef(tWikiRef)
                    Dim tstrVFNewName As String = WithSuffixVTCur(tstrVFBase1)

                    ' A rename message is built only when MoveVF returns 0. Folders and base names
                    ' are compared case-insensitively to choose between a rename, a move, or both.
                    If tudtArgs.mAct.MoveVF(tudtArgs.mAct.meintLocation, tstrVFFolder1, tstrVFNewName) = 0 Then
                        If UCase(tstrVFFolder0) = UCase(tstrVFFolder1) Then
                            tstrMsgRenamed = Tx(Ty("Die V+datei '~1' wurde umbenannt und heißt jetzt '~2'.§09150§"), tstrVFBase0, tstrVFBase1)
                        ElseIf UCase(tstrVFBase0) = UCase(tstrVFBase1) Then
                            tstrMsgRenamed = Tx(Ty("Die V+datei wurde vom S+ordner '~1' in den S+ordner '~2' verschoben.§09151§"), tstrVFFolder0, tstrVFFolder1)
                        Else
                            tstrMsgRenamed = Tx(Ty("Die V+datei '~1 - ~2' wurde in den S+ordner '~3' verschoben und heißt jetzt '~4'.§09152§"), tstrVFFolder0, tstrVFBase0, tstrVFFolder1, tstrVFBase1)
                        End If
                    End If

                End If

                gfrmFrame.InvalidateFileList()

                ' The caller's file was set to read access above, so write access is taken again
                ' through clsAct when the caller asked to keep it.
                If tudtArgs.mblnCallKeepWriteAccess Then tudtArgs.mAct.SetWriteAccess()

                Dim tstrMsgRefreshed As String = Ty("Die V+datei wurde aktualisiert.§09004§") & vbNewLine & vbNewLine
                ' The text depends on the change in entry count. Example: 40 before and 43 after
                ' gives a difference of 3 and the plural text; 40 to 41 gives the singular text;
                ' equal counts give the unchanged text; a drop such as 40 to 35 gives the 'now X
                ' (before Y)' text.
                If tintNewNVoc - tintOldNVoc > 1 Then
                    tstrMsgRefreshed &= Tx(Ty("Sie ist in der Zwischenzeit um ~1 V+einträge gewachsen (~2 -> ~3 V+einträge).§09005§"), CultStr(tintNewNVoc - tintOldNVoc, True), CultStr(tintOldNVoc, True), CultStr(tintNewNVoc, True))
                ElseIf tintNewNVoc - tintOldNVoc = 1 Then
                    tstrMsgRefreshed &= Tx(Ty("Sie ist in der Zwischenzeit um 1 V+eintrag gewachsen (~1 -> ~2 V+einträge).§09006§"), CultStr(tintOldNVoc, True), CultStr(tintNewNVoc, True))
                ElseIf tintNewNVoc = tintOldNVoc Then
                    tstrMsgRefreshed &= Tx(Ty("Sie enthält weiterhin ~1 V+einträge.§09007§"), CultStr(tintNewNVoc, True))
                Else
                    tstrMsgRefreshed &= Tx(Ty("Sie enthält jetzt ~1 (vorher ~2) V+einträge.§09008§"), CultStr(tintNewNVoc, True), CultStr(tintOldNVoc, True))
                End If

                tstrMsg = tstrMsgRefreshed
                If Not String.IsNullOrEmpty(tstrMsgRenamed) Then tstrMsg &= vbNewLine & vbNewLine & tstrMsgRenamed
                tvntResult.meintRetVal = menuResult.FileRefreshed

            End If

        End If

        ' The empty status report is sent on every path that got past the early checks; the exits
        ' above skip it.
        tarbgw.ReportProgress(0, New clsWikiDownloadBgwUserState(tintStatus, ""))

        If tWikiRef.mblnLoginRequiredForRead Then tWikiApi.Logout()

        ' tstrMsg is set inside the loop or the import, and reaches the result only here.
        tvntResult.mstrMsg = tstrMsg

    End Sub

End Class

''' <summary>
''' Input for bgwDownload_DoWork: the caller's clsAct and open clsVF, whose wiki base URL, page name
''' and revision ID select and compare the page, plus whether write access should be kept after the
''' run.
''' </summary>
Friend Class clsWikiDownloadBgwArgs

    Friend mAct As clsAct
    Friend mVF As clsVF
    Friend mblnCallKeepWriteAccess As Boolean

    Friend Sub New(ByVal vCall_Act As clsAct, ByVal vCall_VF As clsVF, ByVal vblnCallKeepWriteAccess As Boolean)

        mAct = vCall_Act
        mVF = vCall_VF
        mblnCallKeepWriteAccess = vblnCallKeepWriteAccess

    End Sub

End Class

''' <summary>
''' Progress payload for ReportProgress; meintType tells the receiver which field is filled: text
''' with a running status number, the page's touched time, or the new entry count.
''' </summary>
Friend Class clsWikiDownloadBgwUserState

    Friend Enum menuType
        ShowText
        ShowTouched
        ShowEntries
    End Enum

    Friend meintType As menuType = menuType.ShowText
    Friend mintStatusCount As Integer
    Friend mstrText As String
    Friend mstrWikiPageTouched As String
    Friend mintWikiPageEntries As Integer

    ''' <summary>
    ''' Increments the caller's counter through ByRef, so successive text reports from one run get
    ''' consecutive numbers.
    ''' </summary>
    Friend Sub New(ByRef rintStatusCount As Integer, ByVal vstrText As String)

        rintStatusCount += 1
        mintStatusCount = rintStatusCount
        mstrText = vstrText

    End Sub

    ''' <summary>
    ''' Touched-time and entry-count reports leave the status counter unchanged.
    ''' </summary>
    Friend Sub New(ByVal vstrWikiPageTouched As String)

        meintType = menuType.ShowTouched
        mstrWikiPageTouched = vstrWikiPageTouched

    End Sub


    Friend Sub New(ByVal vintWikiPageEntries As Integer)

        meintType = menuType.ShowEntries
        mintWikiPageEntries = vintWikiPageEntries

    End Sub

End Class

''' <summary>
''' Outcome code and message returned through DoWorkEventArgs.Result; for NoWikiRefs the message is
''' empty.
''' </summary>
Friend Class clsWikiDownloadBgwResult

    Friend meintRetVal As clsWikiDownload.menuResult
    Friend mstrMsg As String

End Class
