''' <summary>
''' Wraps a wiki's api.php and index.php endpoints behind one clsWebRequest object, whose cookies
''' carry the login session from Login through later queries and posts until Logout clears them.
''' Read calls build a clsWebReqParameters set, send it either as a POST or as a GET query URL, and
''' hand the raw XML reply to a parsing class that turns it into fields. Saving posts the index.php
''' edit form and then polls PageInfo until the page's last revision ID differs from the base
''' revision passed in, or a two-minute limit runs out. Shared helpers turn API timestamps into
''' digit-only edit times and shift them by whole seconds.
''' </summary>
Friend Class clsWikiApi
    ''' <summary>
    ''' Base URL of the wiki; the constructor makes sure it ends with "/" so the endpoint names can
    ''' be appended directly.
    ''' </summary>
    Private mstrWikiBaseURL As String
    Private mstrWikiApiURL As String
    Private mstrWikiIndexURL As String

    ''' <summary>
    ''' Every API request asks for XML, because the parsing classes read the reply as XML tags.
    ''' </summary>
    Private Const mstrFORMAT As String = "xml"
    Private Const mstrERROR As String = "ERROR"
    Private Const mblnDISPLAY_POST_RESPONSE As Boolean = False

    ''' <summary>
    ''' Field names of the index.php edit form that PostArticleUsingSubmit fills in, posted as if
    ''' the form had been submitted.
    ''' </summary>
    Private Const mstrWP_SAVE As String = "wpSave"
    Private Const mstrWP_SECTION As String = "wpSection"
    Private Const mstrWP_EDITTIME As String = "wpEdittime"
    Private Const mstrWP_STARTTIME As String = "wpStarttime"
    Private Const mstrWP_SUMMARY As String = "wpSummary"
    Private Const mstrWP_TEXTBOX1 As String = "wpTextbox1"
    Private Const mstrWP_EDITTOKEN As String = "wpEditToken"

    ''' <summary>
    ''' One request object per instance; Login clears its cookies and then uses it for both login
    ''' steps, so every later call runs in the same session. After Dispose it is Nothing, and any
    ''' further call raises a null reference error.
    ''' </summary>
    Private mWebRequest As New clsWebRequest

    Friend Sub New(ByVal vstrWikiBaseURL As String)
        mstrWikiBaseURL = vstrWikiBaseURL
        ' A missing trailing slash is appended so that a base such as "w" gives "w/api.php"
        ' instead of "wapi.php".
        If Not StrEndsWith(mstrWikiBaseURL, "/", True) Then
            UnexpectedCase("")
            mstrWikiBaseURL &= "/"
        End If

        mstrWikiApiURL = mstrWikiBaseURL & "api.php"
        mstrWikiIndexURL = mstrWikiBaseURL & "index.php"
    End Sub

    Friend Sub Dispose()
        ' The Nothing check means a second Dispose call does nothing instead of failing.
        If mWebRequest IsNot Nothing Then
            mWebRequest.Dispose()
        End If
        mWebRequest = Nothing
    End Sub

    ''' <summary>
    ''' Strips the timestamp to digits, reads the fixed positions yyyyMMddHHmmss, adds the seconds
    ''' through DateTime and formats the result back into the same 14-digit form. The DateTime
    ''' arithmetic carries overflow upward, so a seconds field of 59 plus 1 gives 00 and raises the
    ''' minute, and an end-of-year time moves into the next year.
    ''' </summary>
    Friend Shared Function IncreaseTimeStamp(ByVal vstrTimeStamp As String, _
            Optional ByVal vdblSeconds As Double = 1) As String

        Dim dteTime As DateTime

        Dim strEditTimeStamp As String
        Dim intYear As Integer
        Dim intMonth As Integer
        Dim intDay As Integer
        Dim intHour As Integer
        Dim intMin As Integer
        Dim intSecond As Integer

        ' The stripped string must hold the fields in year, month, day, hour, minute, second
        ' order; if they do not form a valid date, the DateTime constructor throws
        ' ArgumentOutOfRangeException.
        strEditTimeStamp = EditTimeOfTimeStamp(vstrTimeStamp)

        'Year
        intYear = DataInt(Mid(strEditTimeStamp, 1, 4), 0)

        'Month
        intMonth = DataInt(Mid(strEditTimeStamp, 5, 2), 0)

        'Day
        intDay = DataInt(Mid(strEditTimeStamp, 7, 2), 0)

        'Hour
        intHour = DataInt(Mid(strEditTimeStamp, 9, 2), 0)

        'Minutes
        intMin = DataInt(Mid(strEditTimeStamp, 11, 2), 0)

        'Seconds
        intSecond = DataInt(Mid(strEditTimeStamp, 13, 2), 0)

        dteTime = New DateTime(intYear, intMonth, intDay, intHour, intMin, intSecond)
        ' A fractional vdblSeconds moves the time by a fraction, but only whole seconds are
        ' printed below, so the fraction is lost in the result.
        dteTime = dteTime.AddSeconds(vdblSeconds)

        ' Zero-padded fixed widths reproduce the digit-only layout that EditTimeOfTimeStamp
        ' returns, so the two helpers can be chained.
        Return DataStrDigits(dteTime.Year, 4, True) _
                & DataStrDigits(dteTime.Month, 2, True) _
                & DataStrDigits(dteTime.Day, 2, True) _
                & DataStrDigits(dteTime.Hour, 2, True) _
                & DataStrDigits(dteTime.Minute, 2, True) _
                & DataStrDigits(dteTime.Second, 2, True)
    End Function

    ''' <summary>
    ''' POSTs a siteinfo query to api.php; any failure is reported through rexcException, which is
    ''' passed ByRef to WebPost.
    ''' </summary>
    Friend Function SiteInfo( _
            Optional ByRef rexcException As Exception = Nothing) As clsWikiApiSiteInfo

        Dim ReqPar As New clsWebReqParameters

        With ReqPar
            .Add("action", "query", clsWebReqParameter.menuType.Input)
            .Add("meta", "siteinfo", clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With

        Return New clsWikiApiSiteInfo( _
                mWebRequest.WebPost(mstrWikiApiURL, ReqPar, rexcException, "", _
                        clsWebRequest.menuContentType.Multi, True))
    End Function

    ''' <summary>
    ''' Logs in using the two-step token handshake. Cookies are cleared first so an old session does
    ''' not mix into the new one. If the first reply asks for a token, the same name and password
    ''' are sent again with that token. Both requests go through the same mWebRequest, so any
    ''' cookies kept from the first reply go out with the second.
    ''' </summary>
    Friend Function Login(ByVal vstrName As String, _
            ByVal vstrPassword As String, _
            Optional ByRef rexcException As Exception = Nothing) As clsWikiApiLogin

        Dim clgApiLogin As clsWikiApiLogin

        mWebRequest.ClearCookies()

        Dim ReqPar As New clsWebReqParameters

        'First Query
        With ReqPar
            .Add("action", "login", clsWebReqParameter.menuType.Input)
            .Add("lgname", vstrName, clsWebReqParameter.menuType.Input)
            .Add("lgpassword", vstrPassword, clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With

        clgApiLogin = New clsWikiApiLogin( _
            mWebRequest.WebPost(mstrWikiApiURL, ReqPar, rexcException, "", _
                    clsWebRequest.menuContentType.Multi, True))

        ' Every other outcome, including Success, WrongPass or Unknown from an unreadable reply,
        ' ends the login after one request.
        If clgApiLogin.meintResult <> clsWikiApiLogin.menuResult.NeedToken Then
            Return clgApiLogin
        End If


        'Second Query
        ReqPar = New clsWebReqParameters
        With ReqPar
            .Add("action", "login", clsWebReqParameter.menuType.Input)
            .Add("lgname", vstrName, clsWebReqParameter.menuType.Input)
            .Add("lgpassword", vstrPassword, clsWebReqParameter.menuType.Input)
            ' The token comes from the "token" attribute of the first reply, which clsWikiApiLogin
            ' stores in mstrConfirmToken.
            .Add("lgtoken", clgApiLogin.mstrConfirmToken, clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With

        clgApiLogin = New clsWikiApiLogin( _
            mWebRequest.WebPost(mstrWikiApiURL, ReqPar, rexcException, "", _
                    clsWebRequest.menuContentType.Multi, True))

        Return clgApiLogin
    End Function

    ''' <summary>
    ''' Only the local cookies are dropped; no request is sent to the server, and the return value
    ''' is always an empty string.
    ''' </summary>
    Friend Function Logout() As String
        mWebRequest.ClearCookies()
        Return ""
    End Function

    ''' <summary>
    ''' Requests block info, the new-message flag, groups and rights; clsWikiApiUserInfo maps the
    ''' groups and rights onto its enums.
    ''' </summary>
    Friend Function UserInfo( _
            Optional ByRef rexcException As Exception = Nothing) _
            As clsWikiApiUserInfo

        Dim ReqPar As New clsWebReqParameters

        With ReqPar
            .Add("action", "query", clsWebReqParameter.menuType.Input)
            .Add("meta", "userinfo", clsWebReqParameter.menuType.Input)
            .Add("uiprop", "blockinfo|hasmsg|groups|rights", clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With

        Return New clsWikiApiUserInfo( _
                mWebRequest.WebPost(mstrWikiApiURL, ReqPar, rexcException, "", _
                        clsWebRequest.menuContentType.Multi, True))
    End Function


    ''' <summary>
    ''' Fetches page info and its revision data with a GET query URL, optionally adding the last
    ''' revision's content, protection levels and an edit token. rintPageCount reports -1 when the
    ''' parsed object is Nothing, 0 when no page came back, and otherwise the page count. Only the
    ''' first page is returned.
    ''' </summary>
    Friend Function PageInfo(ByVal vstrTitle As String, _
            ByVal vblnProtectionLevels As Boolean, _
            ByVal vblnEditToken As Boolean, _
            Optional ByRef rexcException As Exception = Nothing, _
            Optional ByVal vblnGetLastRevContent As Boolean = False, _
            Optional ByRef rintPageCount As Integer = -1) As clsWikiApiPageInfo

        Dim PageInfos As clsWikiApiPageInfos
        Dim ReqPar As New clsWebReqParameters

        With ReqPar
            .Add("action", "query", clsWebReqParameter.menuType.Input)
            .Add("prop", "info|revisions", clsWebReqParameter.menuType.Input)
            .Add("rvprop", "ids|flags|timestamp|user|comment|size" _
                    & IIfStr(vblnGetLastRevContent, "|content", ""), _
                    clsWebReqParameter.menuType.Input)
            .Add("titles", vstrTitle, clsWebReqParameter.menuType.Input)

            If vblnProtectionLevels Then
                .Add("inprop", "protection", clsWebReqParameter.menuType.Input)
            End If
            If vblnEditToken Then
                .Add("intoken", "edit", clsWebReqParameter.menuType.Input)
            End If

            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With


        PageInfos = New clsWikiApiPageInfos( _
                mWebRequest.WebGet(ReqPar.QueryURL(mstrWikiApiURL), rexcException), _
                True)


        If PageInfos Is Nothing Then
            rintPageCount = -1
            Return Nothing
        ElseIf PageInfos.mintPageCount = 0 Then
            rintPageCount = 0
            Return Nothing
        Else
            rintPageCount = PageInfos.mintPageCount
            ' Several titles in one request can yield several pages; the first is still returned.
            If PageInfos.mintPageCount > 1 Then
                UnexpectedCase("")
            End If

            Return PageInfos.mPage(0)
        End If
    End Function

    ''' <summary>
    ''' rvlimit 1 with rvdir "older" lists revisions from newest to oldest, so the single returned
    ''' revision is the current one. Nothing is returned when no page or no revision comes back.
    ''' </summary>
    Friend Function LastRevisionInfo(ByVal vstrTitle As String, _
            Optional ByRef rexcException As Exception = Nothing, _
            Optional ByVal vblnGetContent As Boolean = False _
            ) As clsWikiApiRevisionInfo
        'Returns Nothing on Error / Last Rev

        Dim PageInfos As clsWikiApiPageInfos
        Dim PageInfo As clsWikiApiPageInfo
        Dim ReqPar As New clsWebReqParameters

        With ReqPar
            .Add("action", "query", clsWebReqParameter.menuType.Input)
            .Add("prop", "revisions", clsWebReqParameter.menuType.Input)
            .Add("titles", vstrTitle, clsWebReqParameter.menuType.Input)
            .Add("rvprop", "ids|flags|timestamp|user|comment|size" _
                    & IIfStr(vblnGetContent, "|content", ""), clsWebReqParameter.menuType.Input)
            .Add("rvlimit", "1", clsWebReqParameter.menuType.Input)
            .Add("rvdir", "older", clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With

        PageInfos = New clsWikiApiPageInfos( _
                mWebRequest.WebGet(ReqPar.QueryURL(mstrWikiApiURL), rexcException), True)

        If PageInfos Is Nothing OrElse PageInfos.mintPageCount = 0 Then
            Return Nothing
        End If

        If PageInfos.mintPageCount > 1 Then
            UnexpectedCase("")
        End If

        PageInfo = PageInfos.mPage(0)

        ' More than one revision means the limit was not applied; the first, newest entry is still
        ' used.
        Select Case PageInfo.mintRevisionCount
            Case 0
                Return Nothing
            Case 1
                Return PageInfo.mRevision(0)
            Case Else
                UnexpectedCase("")
                Return PageInfo.mRevision(0)
        End Select
    End Function

    ''' <summary>
    ''' rvdir "newer" starts from the oldest revision, so with rvlimit 1 the result is the page's
    ''' creation revision. Comparing its ID with LastRevisionInfo shows whether the page was edited
    ''' after creation.
    ''' </summary>
    Friend Function FirstRevisionInfo(ByVal vstrTitle As String, _
            Optional ByRef rexcException As Exception = Nothing _
            ) As clsWikiApiRevisionInfo
        '-> Returns Nothing=Error
        '           first.lastRevision=first
        '           oldest.LastRevision<>oldest  (newer revision)

        Dim PageInfos As clsWikiApiPageInfos
        Dim PageInfo As clsWikiApiPageInfo
        Dim ReqPar As New clsWebReqParameters

        With ReqPar
            .Add("action", "query", clsWebReqParameter.menuType.Input)
            .Add("prop", "revisions", clsWebReqParameter.menuType.Input)
            .Add("titles", vstrTitle, clsWebReqParameter.menuType.Input)
            .Add("rvprop", "ids|flags|timestamp|user|comment|size", _
                                clsWebReqParameter.menuType.Input)
            .Add("rvlimit", "1", clsWebReqParameter.menuType.Input)
            .Add("rvdir", "newer", clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With

        PageInfos = New clsWikiApiPageInfos( _
                mWebRequest.WebGet(ReqPar.QueryURL(mstrWikiApiURL), rexcException), True)

        If PageInfos Is Nothing OrElse PageInfos.mintPageCount = 0 Then
            Return Nothing
        End If

        If PageInfos.mintPageCount > 1 Then
            UnexpectedCase("")
        End If

        PageInfo = PageInfos.mPage(0)

        Select Case PageInfo.mintRevisionCount
            Case 0
                Return Nothing
            Case 1
                Return PageInfo.mRevision(0)
            Case Else
                UnexpectedCase("")
                Return PageInfo.mRevision(0)
        End Select
    End Function

    ''' <summary>
    ''' Saves text by posting the index.php edit form with action=submit instead of the API edit
    ''' action. The form reply is not parsed, so the save is checked afterwards by polling PageInfo
    ''' until a new last revision appears. Progress goes to the optional BackgroundWorker.
    ''' </summary>
    Friend Function PostArticleUsingSubmit( _
            ByVal vstrTitle As String, _
            ByVal vstrText As String, _
            ByVal vstrSummary As String, _
            ByVal vstrSection As String, _
            ByVal vstrEditToken As String, _
            Optional ByVal vLastRevision As clsWikiApiRevisionInfo = Nothing, _
            Optional ByRef rexcException As Exception = Nothing, _
            Optional ByVal vblnReturnPageInfo As Boolean = True, _
            Optional ByVal bgwUpload As System.ComponentModel.BackgroundWorker = Nothing, _
            Optional ByRef rintStatusCount As Integer = 0, _
            Optional ByVal vstrStatusBase As String = "" _
            ) As clsWikiApiPageInfo
        'Returns Page
        '    Nothing  : Missing Token / Error / Class does not return a confirmation

        Dim ReqPar As New clsWebReqParameters

        Dim intTryCount As Integer
        Dim dteStart As DateTime

        Dim PageInfo As clsWikiApiPageInfo
        Dim strURL As String
        Dim strPostResult As String

        ReqPar = New clsWebReqParameters

        With ReqPar
            .Add("title", vstrTitle, clsWebReqParameter.menuType.Input)

            .Add(mstrWP_TEXTBOX1, vstrText, clsWebReqParameter.menuType.Input)
            .Add(mstrWP_SUMMARY, vstrSummary, clsWebReqParameter.menuType.Input)
            .Add(mstrWP_SAVE, "Save page", clsWebReqParameter.menuType.Input)
            .Add(mstrWP_SECTION, vstrSection, clsWebReqParameter.menuType.Input)

            ' With no base revision the edit time is sent empty; otherwise it is the digit-only
            ' timestamp of the known last revision, telling the server which revision the edit was
            ' based on.
            If vLastRevision Is Nothing Then
                .Add(mstrWP_EDITTIME, "", clsWebReqParameter.menuType.Input)
            Else
                .Add(mstrWP_EDITTIME, vLastRevision.EditTimeOfTimeStamp, _
                        clsWebReqParameter.menuType.Input)
            End If

            .Add(mstrWP_EDITTOKEN, vstrEditToken, clsWebReqParameter.menuType.Input)
        End With

        ' The title is percent-escaped so spaces, "&" or "?" in it cannot break the query string.
        strURL = mstrWikiIndexURL & "?title=" & System.Uri.EscapeDataString(vstrTitle) & "&action=submit"

        strPostResult = ""
        ' Progress reports are sent only when a BackgroundWorker is supplied; rintStatusCount is
        ' passed into the state object unchanged.
        If Not bgwUpload Is Nothing Then
            bgwUpload.ReportProgress( _
                    0, _
                    New clsWikiUploadBgwUserState( _
                            rintStatusCount, _
                            Tx("~1: ~2 (~3)", _
                            vstrStatusBase, Ty("Upload§08988§"), CultFileLength(vstrText.Length)), _
                            ""))
        End If

        ' The reply is not inspected here; success is judged only by the polling below.
        mWebRequest.WebPost( _
                strURL, _
                ReqPar, _
                rexcException, _
                strPostResult, _
                clsWebRequest.menuContentType.Multi, _
                False)
        ' Records the time of this post per wiki base URL in clsWikiRefs.
        clsWikiRefs.RememberPostRequestTime(mstrWikiBaseURL)

        ' Callers that skip verification get Nothing right after the post, with no waiting.
        If vblnReturnPageInfo = False Then
            Return Nothing
        End If


        PageInfo = Nothing
        ' The first check starts 1.5 s after the post; after that each check is followed by a 10 s
        ' wait. The loop leaves once more than 120 s have passed since the first check, so with
        ' instant requests there are about 13 checks, at 0, 10, …, 120 s.
        WaitFor(1.5)
        dteStart = Now
        Do
            intTryCount += 1

            If Not bgwUpload Is Nothing Then
                If intTryCount <= 1 Then
                    bgwUpload.ReportProgress( _
                        0, _
                        New clsWikiUploadBgwUserState( _
                                rintStatusCount, _
                                Tx("~1: ~2", vstrStatusBase, Ty("Überprüfung§08989§")), _
                                ""))
                Else
                    bgwUpload.ReportProgress( _
                        0, _
                        New clsWikiUploadBgwUserState( _
                                (rintStatusCount), _
                                Tx("~1: ~2", vstrStatusBase, _
                                        Tx(Ty("Überprüfung (Versuch ~1)§08990§"), _
                                                CultStr(intTryCount, True))), _
                                ""))
                End If
            End If

            ' Asks for protection levels but no edit token and no content; errors from this call
            ' are not passed back to the caller.
            PageInfo = Me.PageInfo( _
                    vstrTitle, True, _
                    False, Nothing, _
                    False, -1)
            ' The loop stops when the page exists with a last revision and either no base revision
            ' was given or the revision ID has changed. A missing page or revision means another
            ' round. After a timeout the returned PageInfo may still show the old revision, or be
            ' Nothing, so callers must compare revision IDs themselves.
            If PageInfo IsNot Nothing Then
                If PageInfo.mLastRevision Is Nothing Then
                ElseIf vLastRevision Is Nothing Then
                    Exit Do
                ElseIf PageInfo.mLastRevision.mstrRevID <> vLastRevision.mstrRevID Then
                    'Changed
                    Exit Do
                End If
            End If

            WaitFor(10)
            ' 1 * 60 * 2 is the 120-second polling limit.
            If Now.Subtract(dteStart).TotalSeconds > (1 * 60 * 2) Then
                Exit Do
            End If
        Loop

        Return PageInfo
    End Function

    ''' <summary>
    ''' POSTs the API edit action with a base timestamp and edit token; the XML reply is parsed by
    ''' clsWikiApiEditResult.
    ''' </summary>
    Friend Function PostArticleUsingEdit( _
             ByVal vstrTitle As String, _
             ByVal vstrText As String, _
             ByVal vstrSummary As String, _
             ByVal vstrSection As String, _
             ByVal vstrBaseTimeStamp As String, _
             ByVal vstrEditToken As String, _
             Optional ByRef rexcException As Exception = Nothing _
             ) As clsWikiApiEditResult

        UnexpectedCase("")

        Dim ReqPar As New clsWebReqParameters

        ReqPar = New clsWebReqParameters

        With ReqPar
            .Add("action", "edit", clsWebReqParameter.menuType.Input)
            .Add("title", vstrTitle, clsWebReqParameter.menuType.Input)
            .Add("section", vstrSection, clsWebReqParameter.menuType.Input)
            .Add("text", vstrText, clsWebReqParameter.menuType.Input)
            .Add("token", vstrEditToken, clsWebReqParameter.menuType.Input)
            .Add("summary", vstrSummary, clsWebReqParameter.menuType.Input)
            .Add("basetimestamp", vstrBaseTimeStamp, clsWebReqParameter.menuType.Input)
            .Add("format", mstrFORMAT, clsWebReqParameter.menuType.Input)
        End With


        Return New clsWikiApiEditResult( _
                mWebRequest.WebPost(mstrWikiApiURL, ReqPar, rexcException, "", _
                        clsWebRequest.menuContentType.Multi, True))
    End Function

    ''' <summary>
    ''' Copies only the characters 0 to 9, in order, so an input such as "T12:05:09Z" becomes
    ''' "120509". Null or empty input gives "".
    ''' </summary>
    Friend Shared Function EditTimeOfTimeStamp(ByVal vstrTimeStamp As String) As String
        'Keeps only the digits of the timestamp (yyyyMMdd... format)

        Dim intI As Integer
        Dim chrI As Char
        Dim strbildBuild As System.Text.StringBuilder

        If String.IsNullOrEmpty(vstrTimeStamp) Then
            Return ""
        Else
            strbildBuild = New System.Text.StringBuilder
            For intI = 0 To vstrTimeStamp.Length - 1
                chrI = vstrTimeStamp(intI)
                If InStr("0123456789", chrI) > 0 Then
                    strbildBuild.Append(chrI)
                End If
            Next

            Return strbildBuild.ToString
        End If
    End Function

End Class
