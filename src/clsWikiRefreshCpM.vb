' Runs as a BackgroundWorker job that walks a three-level tree of wiki index pages, recomputes the
' CpM value of every page listed at the lowest level and writes changed indexes back. The top
' index (Index1) lists Index2 pages, each Index2 lists Index3 pages, and each Index3 lists the
' pages themselves. The job goes depth first: it updates one Index3, copies that index's totals
' into its Index2 entry, then handles the Index2 page and finally the top index. Each upload must
' pass a structure check and a revision-ID comparison first. Errors are collected instead of
' ending the run, and cancellation is checked after each network step.
Imports System.Text
Imports System.ComponentModel

Friend Class clsWikiRefreshCpM

    ''' <summary>
    ''' Expects the sender to be the BackgroundWorker and e.Argument to be a clsWikiRef. Every
    ''' status line goes out through ReportProgress with percent 0, so the UI receives only text,
    ''' never a percentage.
    ''' </summary>
    Friend Shared Sub bgwRefreshCpM_DoWork( _
                ByVal sender As Object, _
                ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim bgw As BackgroundWorker
        Dim API As clsWikiApi
        Dim strMessage As String
        Dim strTitle As String
        Dim strWTCode As String
        Dim Ex As Exception
        Dim Index1 As clsWikiIndex1
        Dim Page1 As clsWikiApiPageInfo
        Dim Page2 As clsWikiApiPageInfo
        Dim Page3 As clsWikiApiPageInfo
        Dim Result As clsWikiRefreshCpMResult

        ' e.Result is set before any early exit, so the completion handler always receives a
        ' result object. Its message is set only on a failed account lookup, a failed login or
        ' at the very end.
        Result = New clsWikiRefreshCpMResult()

        e.Result = Result

        bgw = CType(sender, BackgroundWorker)

        Dim Wiki As clsWikiRef = CType(e.Argument, clsWikiRef)

        Ex = Nothing

        ' Returns before any API object or login exists when the wiki is flagged as down or asks
        ' for an upload version above the one accepted here. Only a progress line is sent, and the
        ' result message stays Nothing.
        If ((Wiki.mintReqVersionUpload > 40050) Or _
            (Wiki.mblnIsDown)) Then
            strMessage = Ty("Zugriff nicht möglich.§§§§")
            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(0, strMessage, ""))
            Exit Sub
        End If

        API = New clsWikiApi(Wiki.mstrBaseURL)

        ' The Finally disposes the API on every path that reaches this point, including each Exit
        ' Sub inside the block. Logout is called separately on the cancellation exits, on the
        ' top-index download failure and at the end.
        Try
        If (Not (UploadLogin(bgw, Wiki, API, Result))) Then
            strMessage = Ty("Login fehlgeschlagen.§§§§")
            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(0, strMessage, ""))
            Exit Sub
        End If

        ' Each cancellation check logs out and returns without setting a message, so a cancelled
        ' run hands the completion handler a result whose message is Nothing.
        If (bgw.CancellationPending) Then
            API.Logout()
            Exit Sub
        End If

        ' Slots 1 to 3 hold the title of the page currently handled at each level of the tree, so
        ' every message names the right page. Slot 0 is never used.
        Dim Title(3) As String
        Dim strbError = New StringBuilder()
        Dim strUploadToken As String

        Title(1) = clsWikiPageNames.PageNameIndex1()
        ' The edit token read together with the top index is reused for every upload in the run,
        ' at all three levels.
        strUploadToken = ""

        bgw.ReportProgress(0, _
                New clsWikiUploadBgwUserState(0, _
                    Tx(Ty("Muttersprachen-Index '~1': Download§§§§"), _
                       New String() {Title(1)}), _
                        ""))

        ' A top index that cannot be read ends the whole run. At the lower levels, a failed
        ' download only skips that branch.
        Page1 = API.PageInfo(Title(1), False, True, Nothing, True, -1)
        If ((Page1 Is Nothing) OrElse _
            (Page1.mLastRevision Is Nothing) OrElse (Page1.mblnMissing)) Then
            API.Logout()
            strMessage = Ty("Fehler beim Download des Muttersprachen-Index '~1'!§§§§")
            strMessage = Tx(strMessage, New String() {Title(1)})
            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(0, strMessage, ""))
            Exit Sub
        End If
        strUploadToken = Page1.mstrEditToken
        If (bgw.CancellationPending) Then
            API.Logout()
            Exit Sub
        End If

        Index1 = New clsWikiIndex1()

        ' Page1 is kept after the import for two uses: its revision ID for the conflict check and
        ' its last revision as the base of the final upload.
        clsWiki.Import(Index1, Page1.mLastRevision.mstrWTContent)

        Dim blnUpdatePage1 As Boolean

        blnUpdatePage1 = False

        Dim ip As Integer
        For ip = 0 To Index1.ItemCount - 1
            Dim it1 As clsWikiIndex1Item

            it1 = Index1.Item(ip)

            Title(2) = it1.mstrIndex2Link

            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(0, _
                        Tx(Ty("Fremdsprachen-Index '~1': Download§§§§"), _
                           New String() {Title(2)}), _
                            ""))

            Page2 = DownloadPage(API, Title(2))
            If ((Page2 Is Nothing) OrElse _
                (Page2.mLastRevision Is Nothing) OrElse (Page2.mblnMissing)) Then
                strMessage = Ty("Fehler beim Download des Fremdsprachen-Index '~1'!§§§§")
                strMessage = Tx(strMessage, New String() {Title(2)})
                ReportError(strMessage, strbError, bgw)
                ' Skipping here leaves this item's it1 totals exactly as imported, because the
                ' roll-up at the end of the loop body is never reached.
                Continue For
            End If
            If (bgw.CancellationPending) Then
                API.Logout()
                Exit Sub
            End If

            Dim Index2 As clsWikiIndex2

            ' Index2 is built for the same target group as its top-index entry. Index3 below
            ' additionally receives the folder of its Index2 entry.
            Index2 = New clsWikiIndex2(it1.TargetGroup)

            clsWiki.Import(Index2, Page2.mLastRevision.mstrWTContent)

            Dim blnUpdatePage2 As Boolean

            blnUpdatePage2 = False

            Dim ip2 As Integer
            For ip2 = 0 To Index2.ItemCount - 1
                Dim it2 As clsWikiIndex2Item

                it2 = Index2.Item(ip2)

                Title(3) = it2.mstrIndex3Link

                bgw.ReportProgress(0, _
                        New clsWikiUploadBgwUserState(0, _
                            Tx(Ty("Datei-Index '~1': Download§§§§"), _
                               New String() {Title(3)}), _
                                ""))

                Page3 = DownloadPage(API, Title(3))
                If ((Page3 Is Nothing) OrElse _
                    (Page3.mLastRevision Is Nothing) OrElse (Page3.mblnMissing)) Then
                    strMessage = Ty("Fehler beim Download des Datei-Index '~1'!§§§§")
                    strMessage = Tx(strMessage, New String() {Title(3)})
                    ReportError(strMessage, strbError, bgw)
                    ' A failed Index3 download leaves it2 untouched, so its totals keep their old
                    ' values and cannot mark the Index2 page for upload.
                    Continue For
                End If
                If (bgw.CancellationPending) Then
                    API.Logout()
                    Exit Sub
                End If

                Dim Index3 As clsWikiIndex3

                Index3 = New clsWikiIndex3(it1.TargetGroup, _
                                           it2.mstrFolder)

                clsWiki.Import(Index3, _
                               Page3.mLastRevision.mstrWTContent, _
                               gLangInfos)

                Dim blnUpdatePage3 As Boolean
                ' Becomes True only when at least one entry's value changes after rounding. An
                ' Index3 page with no such change is still checked for conflicts but is not
                ' posted.
                blnUpdatePage3 = False

                Dim ip3 As Integer
                For ip3 = 0 To Index3.ItemCount - 1
                    Dim it3 As clsWebDirFile
                    Dim sngCpM As Single
                    Dim dtmHomepageCreated As Date
                    Dim Revision As clsWikiApiRevisionInfo
                    Dim strHomepageURL As String
                    Dim PI As clsWikiApiPageInfo

                    it3 = Index3.Item(ip3)

                    strHomepageURL = it3.mstrURLDownload

                    ' DtmMinValue stands for an unknown creation date. It remains when the page
                    ' has no readable first revision, and in that case the entry keeps its stored
                    ' value.
                    dtmHomepageCreated = DtmMinValue()

                    ' The timestamp of the listed page's earliest revision is used as its creation
                    ' date for the per-month calculation.
                    Revision = API.FirstRevisionInfo(strHomepageURL, Ex)
                    If (Not (Revision Is Nothing)) Then
                        dtmHomepageCreated = _
                            clsWiki.DtmOfTimeStamp(Revision.mstrTimeStamp, DtmMinValue())
                    End If

                    PI = API.PageInfo(strHomepageURL, False, False, Ex, False, -1)

                    ' Both a known creation date and the page info are required. If either lookup
                    ' fails, the entry is left as it was instead of being set to zero.
                    If ((dtmHomepageCreated > DtmMinValue()) AndAlso (Not (PI Is Nothing))) Then
                        sngCpM = _
                            clsWikiIndex3.CpM(PI.mintCounter, _
                                                   dtmHomepageCreated, _
                                                   Wiki, _
                                                   it3.msngDpM)

                        ' CInt rounds to the nearest integer, with halves going to the even
                        ' number. So 12.3 to 12.4 gives 12 and 12 and is ignored, while 12.4 to
                        ' 12.6 gives 12 and 13 and marks the page. When a change does count, the
                        ' unrounded new value is stored.
                        If (CInt(it3.msngDpM) <> CInt(sngCpM)) Then
                            blnUpdatePage3 = True
                            it3.msngDpM = sngCpM
                        End If
                    End If
                Next ip3

                ' When the import marked the Index3 structure as not writable, the values computed
                ' above are dropped for this page, and its totals are not passed up to it2.
                If (Not (Index3.mblnAllowWrite)) Then
                    strMessage = Ty("Aufbaufehler im Datei-Index '~1'! Der Index konnte nicht aktualisiert werden.§§§§")
                    strMessage = Tx(strMessage, New String() {Title(3)})
                    ReportError(strMessage, strbError, bgw)
                    Continue For
                End If

                Dim PageInfoCurrent3 As clsWikiApiPageInfo

                PageInfoCurrent3 = API.PageInfo(Title(3), False, False, Ex, False, -1)

                ' A differing last revision ID means the page was edited after it was downloaded.
                ' The page is then reported as a conflict and left alone, and its totals are not
                ' passed up. This check runs even when nothing would be uploaded.
                If ((PageInfoCurrent3 Is Nothing) OrElse (PageInfoCurrent3.mstrLastRevID <> Page3.mstrLastRevID)) Then
                    strMessage = Ty("Bearbeitungskonflikt beim Upload des Datei-Index '~1'!§§§§")
                    strMessage = Tx(strMessage, New String() {Title(3)})
                    ReportError(strMessage, strbError, bgw)
                    Continue For
                End If

                If (Not (blnUpdatePage3)) Then
                    ' Jumps past the upload straight to the cancellation check and the roll-up of
                    ' totals into it2.
                    GoTo no3
                End If

                strTitle = Tx(Ty("Datei-Index '~1' aktualisieren§§§§"), _
                                New String() {Title(3)})

                bgw.ReportProgress(0, _
                        New clsWikiUploadBgwUserState(0, _
                            strTitle, _
                                ""))

                Dim Names3 As clsWikiPageNames

                ' The page names given to Export depend on the level being exported: language and
                ' folder for an Index3 page here, language only for Index2, and none for the top
                ' index.
                Names3 = New clsWikiPageNames(it1.TargetGroup.ISOLang, it2.mstrFolder, "")

                strWTCode = clsWiki.Export(Index3, Names3, Wiki.mblnAllowExternalLink)

                ' The downloaded revision goes along as the base of the edit. An upload error is
                ' only recorded, so the run continues and the totals below are still copied into
                ' it2.
                Page3 = UploadPage(bgw, strbError, _
                                   API, _
                                   Title(3), _
                                   strWTCode, _
                                   UploadSummary(), _
                                   strUploadToken, _
                                   Page3.mLastRevision, _
                                   False, _
                                   strTitle)

no3:
                If (bgw.CancellationPending) Then
                    API.Logout()
                    Exit Sub
                End If

                ' A difference in any one of the four totals marks the Index2 page for upload. The
                ' CpM sum is compared as rounded integers, so 40.2 against 39.8 gives 40 and 40
                ' and counts as equal.
                If ((it2.mintPageCount <> Index3.ItemCount) Or _
                    (it2.mintEntryCount <> Index3.EntrySum) Or _
                    (it2.mdtmLastUpdated <> Index3.LastUpdated) Or _
                    (CInt(it2.msngCpM) <> CInt(Index3.CpMSum))) Then

                    blnUpdatePage2 = True
                    it2.mintPageCount = Index3.ItemCount
                    it2.mintEntryCount = Index3.EntrySum
                    it2.mdtmLastUpdated = Index3.LastUpdated
                    it2.msngCpM = Index3.CpMSum
                End If
            Next ip2

            ' Mirrors the Index3 structure check: a non-writable Index2 is neither uploaded nor
            ' rolled up into it1.
            If (Not (Index2.mblnAllowWrite)) Then
                strMessage = Ty("Aufbaufehler im Fremdsprachen-Index '~1'! Der Index konnte nicht aktualisiert werden.§§§§")
                strMessage = Tx(strMessage, New String() {Title(2)})
                ReportError(strMessage, strbError, bgw)
                Continue For
            End If

            Dim PageInfoCurrent2 As clsWikiApiPageInfo

            PageInfoCurrent2 = API.PageInfo(Title(2), False, False, Ex, False, -1)

            ' Same conflict rule as for Index3, applied to the Index2 page downloaded at the start
            ' of this item.
            If ((PageInfoCurrent2 Is Nothing) OrElse (PageInfoCurrent2.mstrLastRevID <> Page2.mstrLastRevID)) Then
                strMessage = Ty("Bearbeitungskonflikt beim Upload des Fremdsprachen-Index '~1'!§§§§")
                strMessage = Tx(strMessage, New String() {Title(2)})
                ReportError(strMessage, strbError, bgw)
                Continue For
            End If

            If (Not (blnUpdatePage2)) Then
                GoTo no1
            End If

            strTitle = Tx(Ty("Fremdsprachen-Index '~1' aktualisieren§§§§"), _
                            New String() {Title(2)})

            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(0, _
                        strTitle, _
                            ""))

            Dim Names2 As clsWikiPageNames

            Names2 = New clsWikiPageNames(it1.TargetGroup.ISOLang, "", "")

            ' Index2 is exported with the it2 totals updated above, including the totals of Index3
            ' pages that were not posted.
            strWTCode = clsWiki.Export(Index2, Names2, Wiki.mblnAllowExternalLink)

            Page2 = UploadPage(bgw, strbError, _
                               API, _
                               Title(2), _
                               strWTCode, _
                               UploadSummary(), _
                               strUploadToken, _
                               Page2.mLastRevision, _
                               False, _
                               strTitle)

no1:
            If (bgw.CancellationPending) Then
                API.Logout()
                Exit Sub
            End If

            ' The it1 totals are overwritten on every item that reaches this point, whether or not
            ' the Index2 page changed. The top index has no flag of its own.
            With it1
                .mintNForeign = Index2.ItemCount
                .mintPageCount = Index2.PageSum
                .mintEntryCount = Index2.EntrySum
                .mdtmLastUpdated = Index2.LastUpdated
                .msngCpM = Index2.CpMSum
            End With
        Next ip

        If (Not (Index1.mblnAllowWrite)) Then
            strMessage = Ty("Aufbaufehler im Muttersprachen-Index '~1'! Der Index konnte nicht aktualisiert werden.§§§§")
            strMessage = Tx(strMessage, New String() {Title(1)})
            ReportError(strMessage, strbError, bgw)
            ' A structure error or conflict on the top index jumps to no2. The run still logs out
            ' and reports every collected error.
            GoTo no2
        End If

        Dim PageInfoCurrent1 As clsWikiApiPageInfo

        PageInfoCurrent1 = API.PageInfo(Title(1), False, False, Ex, False, -1)

        If ((PageInfoCurrent1 Is Nothing) OrElse (PageInfoCurrent1.mstrLastRevID <> Page1.mstrLastRevID)) Then
            strMessage = Ty("Bearbeitungskonflikt beim Upload des Muttersprachen-Index '~1'!§§§§")
            strMessage = Tx(strMessage, New String() {Title(1)})
            ReportError(strMessage, strbError, bgw)
            GoTo no2
        End If

        strTitle = Tx(Ty("Muttersprachen-Index '~1' aktualisieren§§§§"), _
                        New String() {Title(1)})

        bgw.ReportProgress(0, _
                New clsWikiUploadBgwUserState(0, _
                    strTitle, _
                        ""))

        Dim Names1 As clsWikiPageNames

        Names1 = New clsWikiPageNames("", "", "")

        strWTCode = clsWiki.Export(Index1, Names1, Wiki.mblnAllowExternalLink)

        ' The top index is posted whenever it passes both checks, even if none of its values
        ' changed.
        Page1 = UploadPage(bgw, strbError, _
                           API, _
                           clsWikiPageNames.PageNameIndex1(), _
                           strWTCode, _
                           UploadSummary(), _
                           strUploadToken, _
                           Page1.mLastRevision, _
                           False, _
                           strTitle)
no2:

        API.Logout()

        ' The final message is either the no-errors text, flagged True, or every collected error
        ' line, flagged False. It is both reported and stored on the result.
        If (strbError.Length = 0) Then
            Result.mstrMessage = Ty("Keine Fehlermeldungen.§§§§")
            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(Result.mstrMessage, _
                                            True))
        Else
            Result.mstrMessage = strbError.ToString()
            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(strbError.ToString(), _
                                                    False))
        End If
        Finally
            API.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Each error is shown at once as a progress line and also appended as its own line to the text
    ''' that becomes the final result message.
    ''' </summary>
    Private Shared Sub ReportError(ByVal vstrError As String, _
                                   ByVal vstbError As StringBuilder, _
                                   ByVal vbgw As BackgroundWorker)
        vstbError.AppendLine(vstrError)
        vbgw.ReportProgress(0, _
                            New clsWikiUploadBgwUserState(0, _
                                                        vstrError, _
                                                        ""))
    End Sub

    ''' <summary>
    ''' Posts the page text with the given edit token and the revision it was based on; progress
    ''' during the post is reported through bgw with vstrStatusBase. A post that gets no answer or an
    ''' error status from the server is reported as an error of the run.
    ''' </summary>
    Private Shared Function UploadPage(ByVal bgw As BackgroundWorker, _
                                       ByVal vstbError As StringBuilder, _
                                       ByVal vAPI As clsWikiApi, _
                                       ByVal vstrPageName As String, _
                                       ByVal vstrWTPageText As String, _
                                       ByVal vstrSummary As String, _
                                       ByVal vstrEditToken As String, _
                                       Optional ByVal vLastRevision As clsWikiApiRevisionInfo = Nothing, _
                                       Optional ByVal vblnReturnPageInfo As Boolean = True, _
                                       Optional ByVal vstrStatusBase As String = "") As clsWikiApiPageInfo
        Dim Ex As Exception
        Dim P As clsWikiApiPageInfo

        Ex = Nothing

        P = vAPI.PostArticleUsingSubmit(vstrPageName, _
                                        vstrWTPageText, _
                                        vstrSummary, _
                                        "", _
                                        vstrEditToken, _
                                        vLastRevision, _
                                        Ex, _
                                        vblnReturnPageInfo, _
                                        bgw, _
                                        0, _
                                        vstrStatusBase)
        ' An exception handed back through Ex is recorded with the status text as prefix. With
        ' status "A" and exception message "B", the stored line reads "A: B".
        If Not (Ex Is Nothing) Then ReportError(Tx("~1: ~2", vstrStatusBase, Ex.Message), vstbError, bgw)

        Return P
    End Function

    ''' <summary>
    ''' Returns False without contacting the wiki when there is no account or the user name or
    ''' password is empty. That case and a failed login set a message on the result.
    ''' </summary>
    Private Shared Function UploadLogin(ByVal bgw As BackgroundWorker, _
                                        ByVal vWikiRef As clsWikiRef, _
                                        ByVal vAPI As clsWikiApi, _
                                        ByVal vResult As clsWikiRefreshCpMResult) As Boolean
        Dim Ex As Exception = Nothing
        Dim L As clsWikiApiLogin
        Dim strError As String
        Dim strErrorDetail As String

        strErrorDetail = ""

        Dim WikiAccount As clsWikiAccount

        ' A missing account or an empty user name or password ends the run before any request to
        ' the wiki is made.
        WikiAccount = gUser.WikiAccount(vWikiRef)
        If (WikiAccount Is Nothing OrElse _
            (String.IsNullOrEmpty(WikiAccount.mstrUserName)) OrElse _
            (String.IsNullOrEmpty(WikiAccount.mstrPassword))) Then
            vResult.mstrMessage = Ty("Noch kein Benutzerkonto§§§§")
            Return (False)
        End If

        bgw.ReportProgress(0, _
                New clsWikiUploadBgwUserState(0, _
                        Tx(Ty("Anwender '~1' anmelden§§§§"), _
                            New String() {WikiAccount.mstrUserName}), _
                        ""))

        L = vAPI.Login(WikiAccount.mstrUserName, _
                        WikiAccount.mstrPassword, _
                        Ex)
        ' On failure, the exception text, if any, is added after a blank line to the message
        ' stored on the result. The caller then reports its own login-failed line and stops.
        If (L.meintResult <> clsWikiApiLogin.menuResult.Success) Then
            strError = Ty("Fehler beim Anmelden des Benutzers.§§§§")
            bgw.ReportProgress(0, _
                    New clsWikiUploadBgwUserState(0, _
                        strError, _
                        ""))
            ' Without an exception, the stored message is the generic login error alone.
            If (Not (Ex Is Nothing)) Then
                strErrorDetail = vbCrLf & vbCrLf & Ex.Message
            End If
            vResult.mstrMessage = strError & strErrorDetail
            Return (False)
        End If

        Return (True)
    End Function

    ''' <summary>
    ''' The same edit summary is used for every page posted in the run, at all three levels.
    ''' </summary>
    Private Shared Function UploadSummary() As String
        Return (Ty("CpM-Werte (Clicks per Month) aktualisiert§09251§"))
    End Function

    ''' <summary>
    ''' Callers judge success only from the returned object: Nothing, no last revision, or a missing
    ''' page all count as a failed download.
    ''' </summary>
    Private Shared Function DownloadPage(ByVal vAPI As clsWikiApi, _
                                ByVal vstrPageName As String) As clsWikiApiPageInfo
        Dim Ex As Exception

        Ex = Nothing

        Dim PageInfo As clsWikiApiPageInfo

        ' Unlike the top-index read, this call passes False as its third argument. The edit token
        ' for the run therefore comes only from the top index.
        PageInfo = vAPI.PageInfo(vstrPageName, False, False, Ex, True, -1)

        Return (PageInfo)
    End Function

End Class

''' <summary>
''' Carries a single message from the worker to its completion handler through e.Result. It stays
''' Nothing when the run is blocked at the start or cancelled.
''' </summary>
Friend Class clsWikiRefreshCpMResult

    Friend mstrMessage As String

    Public Sub New()


    End Sub

End Class
