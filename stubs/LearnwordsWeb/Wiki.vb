' The wiki: the requests of the program's wiki client (clsWikiApi) in the XML form of the MediaWiki
' API: api.php with action=login (two steps with a token), action=query (meta=siteinfo|userinfo,
' prop=info|revisions for titles, edit tokens) and index.php with action=submit (saving a page as
' the browser form does) or a plain view. Every base path ("/wiki/", ...) is a wiki of its own, with
' its pages and revisions kept under state/wiki/<path>/. Accounts: site/wiki-users.txt, one
' "name<TAB>password" a line.
Imports System.Text

Friend Module Wiki

  Private Const mstrMAIN_PAGE As String = "Hauptseite"
  Private Const mstrCOOKIE As String = "lwwiki_session"
  Private Const mstrANON_TOKEN As String = "+\"
  Private ReadOnly mUTF8 As New UTF8Encoding(False)

  Private Class clsSession
    Friend mstrID As String
    Friend mstrUser As String = ""
    Friend mstrLoginToken As String = ""
    Friend mstrEditToken As String = mstrANON_TOKEN
  End Class

  Private Class clsRevision
    Friend mintRevID As Integer
    Friend mstrUser As String
    Friend mdtmTime As DateTime
    Friend mstrComment As String
    Friend mstrText As String
    Friend ReadOnly Property TimeStamp() As String
      Get
        Return mdtmTime.ToString("yyyy-MM-ddTHH:mm:ssZ")
      End Get
    End Property
  End Class

  Private Class clsPage
    Friend mintPageID As Integer
    Friend mstrTitle As String
    Friend mintCounter As Integer
    Friend mRevisions As New List(Of clsRevision)
    Friend ReadOnly Property LastRev() As clsRevision
      Get
        Return mRevisions(mRevisions.Count - 1)
      End Get
    End Property
  End Class

  ''' <summary>
  ''' The pages of one wiki, loaded from and written back to its state folder.
  ''' </summary>
  Private Class clsWiki
    Friend mstrDir As String
    Friend mPages As New Dictionary(Of String, clsPage)
    Friend mintLastRevID As Integer

    Friend Sub New(ByVal vstrDir As String)
      mstrDir = vstrDir
      IO.Directory.CreateDirectory(IO.Path.Combine(mstrDir, "rev"))
      Dim strRevs As String = IO.Path.Combine(mstrDir, "revisions.txt")
      If IO.File.Exists(strRevs) Then
        For Each strLine As String In IO.File.ReadAllLines(strRevs, mUTF8)
          Dim a() As String = strLine.Split(ChrW(9))
          If a.Length < 6 Then Continue For
          Dim rev As New clsRevision With {.mintRevID = CInt(a(0)), .mstrUser = a(3), _
              .mdtmTime = DateTime.ParseExact(a(4), "yyyy-MM-ddTHH:mm:ssZ", Globalization.CultureInfo.InvariantCulture), _
              .mstrComment = a(5)}
          rev.mstrText = IO.File.ReadAllText(RevFile(rev.mintRevID), mUTF8)
          AddRevision(CInt(a(1)), a(2), rev)
        Next
      End If
      Dim strCounters As String = IO.Path.Combine(mstrDir, "counters.txt")
      If IO.File.Exists(strCounters) Then
        For Each strLine As String In IO.File.ReadAllLines(strCounters, mUTF8)
          Dim a() As String = strLine.Split(ChrW(9))
          If a.Length = 2 AndAlso mPages.ContainsKey(a(0)) Then mPages(a(0)).mintCounter = CInt(a(1))
        Next
      End If
    End Sub

    Private Function RevFile(ByVal vintRevID As Integer) As String
      Return IO.Path.Combine(mstrDir, "rev", vintRevID & ".txt")
    End Function

    Private Sub AddRevision(ByVal vintPageID As Integer, ByVal vstrTitle As String, ByVal rev As clsRevision)
      Dim page As clsPage = Nothing
      If Not mPages.TryGetValue(vstrTitle, page) Then
        page = New clsPage With {.mintPageID = vintPageID, .mstrTitle = vstrTitle}
        mPages(vstrTitle) = page
      End If
      page.mRevisions.Add(rev)
      mintLastRevID = Math.Max(mintLastRevID, rev.mintRevID)
    End Sub

    Friend Sub Save(ByVal vstrTitle As String, ByVal vstrUser As String, ByVal vstrText As String, ByVal vstrComment As String)
      Dim intPageID As Integer = mPages.Count + 1
      If mPages.ContainsKey(vstrTitle) Then intPageID = mPages(vstrTitle).mintPageID
      Dim rev As New clsRevision With {.mintRevID = mintLastRevID + 1, .mstrUser = vstrUser, _
          .mdtmTime = DateTime.UtcNow, .mstrComment = vstrComment.Replace(ChrW(9), " "c).Replace(vbLf, " "), .mstrText = vstrText}
      IO.File.WriteAllText(RevFile(rev.mintRevID), vstrText, mUTF8)
      IO.File.AppendAllText(IO.Path.Combine(mstrDir, "revisions.txt"), _
          String.Join(vbTab, rev.mintRevID, intPageID, vstrTitle, rev.mstrUser, rev.TimeStamp, rev.mstrComment) & vbLf, mUTF8)
      AddRevision(intPageID, vstrTitle, rev)
    End Sub

    Friend Sub CountView(ByVal page As clsPage)
      page.mintCounter += 1
      Dim stb As New StringBuilder
      For Each p As clsPage In mPages.Values
        stb.Append(p.mstrTitle & vbTab & p.mintCounter & vbLf)
      Next
      IO.File.WriteAllText(IO.Path.Combine(mstrDir, "counters.txt"), stb.ToString, mUTF8)
    End Sub
  End Class

  Private mWikis As New Dictionary(Of String, clsWiki)
  Private mSessions As New Dictionary(Of String, clsSession)
  Private mRandom As New Random

  Friend Function Handle(ByVal req As HttpRequest, ByVal vstrBasePath As String, ByVal vstrScript As String) As HttpResponse
    Dim wiki As clsWiki = Nothing
    If Not mWikis.TryGetValue(vstrBasePath, wiki) Then
      Dim strName As String = vstrBasePath.Trim("/"c).Replace("/"c, "_"c)
      wiki = New clsWiki(IO.Path.Combine(gstrStateRoot, "wiki", If(strName = "", "_", strName)))
      mWikis(vstrBasePath) = wiki
    End If
    Dim session As clsSession = Nothing
    mSessions.TryGetValue(req.Cookie(mstrCOOKIE), session)

    If vstrScript = "index.php" Then
      If req.Field("action") = "submit" AndAlso req.Method = "POST" Then Return Submit(req, wiki, session)
      Dim page As clsPage = Nothing
      If Not wiki.mPages.TryGetValue(Normalize(req.Field("title")), page) Then Return HttpResponse.Text(404, "Diese Seite existiert nicht.")
      ' The raw text goes out as text/plain here, whereas MediaWiki serves action=raw as
      ' text/x-wiki.
      If req.Field("action") = "raw" Then Return HttpResponse.Text(200, page.LastRev.mstrText)
      ' The stored wikitext is shown as is inside pre, whereas MediaWiki renders it to HTML.
      Return HttpResponse.Text(200, "<html><body><h1>" & Esc(page.mstrTitle) & "</h1><pre>" & Esc(page.LastRev.mstrText) & "</pre></body></html>", "text/html; charset=utf-8")
    End If

    Dim res As New HttpResponse
    Dim xml As New StringBuilder("<?xml version=""1.0""?><api>")
    Select Case req.Field("action")
      Case "login"
        If session Is Nothing Then
          session = New clsSession With {.mstrID = NewToken()}
          mSessions(session.mstrID) = session
          res.Headers.Add("Set-Cookie: " & mstrCOOKIE & "=" & session.mstrID & "; path=/")
        End If
        xml.Append(Login(req, session))
      Case "query"
        xml.Append("<query>")
        For Each strMeta As String In req.Field("meta").Split("|"c)
          If strMeta = "siteinfo" Then xml.Append(SiteInfo(req, vstrBasePath))
          If strMeta = "userinfo" Then xml.Append(UserInfo(session))
        Next
        If req.HasField("titles") Then xml.Append(Pages(req, wiki, session))
        xml.Append("</query>")
      Case Else
        xml.Append("<error code=""unknown_action"" info=""Unrecognized value for parameter 'action'"" />")
    End Select
    xml.Append("</api>")
    res.ContentType = "text/xml; charset=utf-8"
    res.Body = Encoding.UTF8.GetBytes(xml.ToString)
    Return res
  End Function

  Private Function Login(ByVal req As HttpRequest, ByVal session As clsSession) As String
    Dim strName As String = Normalize(req.Field("lgname"))
    Dim strResult As String
    Dim strMore As String = ""
    If strName = "" Then
      strResult = "NoName"
    ElseIf req.Field("lgtoken") = "" OrElse req.Field("lgtoken") <> session.mstrLoginToken Then
      session.mstrLoginToken = NewToken()
      strResult = "NeedToken"
      strMore = " token=""" & session.mstrLoginToken & """"
    Else
      Dim strPassword As String = Nothing
      Dim intUserID As Integer = UserID(strName, strPassword)
      If intUserID = 0 Then
        strResult = "NotExists"
      ElseIf req.Field("lgpassword") = "" Then
        strResult = "EmptyPass"
      ElseIf req.Field("lgpassword") <> strPassword Then
        strResult = "WrongPass"
      Else
        strResult = "Success"
        session.mstrUser = strName
        session.mstrEditToken = NewToken() & mstrANON_TOKEN
        strMore = " lguserid=""" & intUserID & """ lgusername=""" & Esc(strName) & """ lgtoken=""" & NewToken() & """"
      End If
    End If
    Return "<login result=""" & strResult & """" & strMore & " cookieprefix=""lwwiki"" sessionid=""" & session.mstrID & """ />"
  End Function

  ''' <summary>
  ''' The line number of the account in site/wiki-users.txt (0: none) and its password.
  ''' </summary>
  Private Function UserID(ByVal vstrName As String, ByRef rstrPassword As String) As Integer
    Dim strFile As String = IO.Path.Combine(gstrSiteRoot, "wiki-users.txt")
    If Not IO.File.Exists(strFile) Then Return 0
    Dim astrLines() As String = IO.File.ReadAllLines(strFile, mUTF8)
    For i As Integer = 0 To astrLines.Length - 1
      Dim a() As String = astrLines(i).Split(ChrW(9))
      If a.Length = 2 AndAlso Normalize(a(0)) = vstrName Then
        rstrPassword = a(1)
        Return i + 1
      End If
    Next
    Return 0
  End Function

  Private Function SiteInfo(ByVal req As HttpRequest, ByVal vstrBasePath As String) As String
    Return "<general mainpage=""" & mstrMAIN_PAGE & """ base=""http://" & Esc(req.Host & vstrBasePath) & "index.php?title=" & _
        mstrMAIN_PAGE & """ sitename=""Learnwords-Wiki"" generator=""MediaWiki 1.16 (stand-in)"" case=""first-letter"" " & _
        "rights="""" lang=""de"" fallback8bitEncoding=""windows-1252"" />"
  End Function

  Private Function UserInfo(ByVal session As clsSession) As String
    If session Is Nothing OrElse session.mstrUser = "" Then
      Return "<userinfo id=""0"" name=""127.0.0.1"" anon=""""><groups><g>*</g></groups><rights><r>read</r></rights></userinfo>"
    End If
    Dim strPassword As String = Nothing
    Return "<userinfo id=""" & UserID(session.mstrUser, strPassword) & """ name=""" & Esc(session.mstrUser) & """>" & _
        "<groups><g>*</g><g>user</g></groups><rights><r>read</r><r>edit</r><r>createpage</r></rights></userinfo>"
  End Function

  ''' <summary>
  ''' prop=info and/or revisions for the pages named in titles.
  ''' </summary>
  Private Function Pages(ByVal req As HttpRequest, ByVal wiki As clsWiki, ByVal session As clsSession) As String
    Dim astrProp() As String = req.Field("prop").Split("|"c)
    Dim astrRvProp() As String = req.Field("rvprop").Split("|"c)
    Dim blnInfo As Boolean = Array.IndexOf(astrProp, "info") >= 0
    Dim blnRevs As Boolean = Array.IndexOf(astrProp, "revisions") >= 0
    Dim blnContent As Boolean = blnRevs AndAlso Array.IndexOf(astrRvProp, "content") >= 0
    Dim strToken As String = ""
    If req.Field("intoken") = "edit" Then
      strToken = " edittoken=""" & Esc(If(session Is Nothing, mstrANON_TOKEN, session.mstrEditToken)) & """"
    End If
    Dim strProtection As String = If(req.Field("inprop").Contains("protection"), "<protection />", "")

    Dim xml As New StringBuilder("<pages>")
    For Each strTitle As String In req.Field("titles").Split("|"c)
      strTitle = Normalize(strTitle)
      Dim page As clsPage = Nothing
      If Not wiki.mPages.TryGetValue(strTitle, page) Then
        xml.Append("<page ns=""0"" title=""" & Esc(strTitle) & """ missing=""""" & strToken & ">" & strProtection & "</page>")
        Continue For
      End If
      ' Here a query that asks for revision content raises the counter, and index.php views never
      ' do, whereas MediaWiki counts hits when a page is viewed, not when it is fetched through
      ' the API.
      If blnContent Then wiki.CountView(page)
      Dim last As clsRevision = page.LastRev
      xml.Append("<page pageid=""" & page.mintPageID & """ ns=""0"" title=""" & Esc(strTitle) & """")
      If blnInfo Then
        xml.Append(" touched=""" & last.TimeStamp & """ lastrevid=""" & last.mintRevID & """ counter=""" & page.mintCounter & _
                   """ length=""" & Encoding.UTF8.GetByteCount(last.mstrText) & """" & strToken)
      End If
      xml.Append(">" & strProtection)
      If blnRevs Then
        Dim intLimit As Integer = 1
        If req.HasField("rvlimit") Then intLimit = CInt(req.Field("rvlimit"))
        Dim revs As New List(Of clsRevision)(page.mRevisions)
        If req.Field("rvdir") <> "newer" Then revs.Reverse()
        xml.Append("<revisions>")
        For i As Integer = 0 To Math.Min(intLimit, revs.Count) - 1
          Dim rev As clsRevision = revs(i)
          xml.Append("<rev revid=""" & rev.mintRevID & """ user=""" & Esc(rev.mstrUser) & """ timestamp=""" & rev.TimeStamp & _
                     """ size=""" & Encoding.UTF8.GetByteCount(rev.mstrText) & """ comment=""" & Esc(rev.mstrComment) & """")
          If blnContent Then
            xml.Append(" xml:space=""preserve"">" & Esc(rev.mstrText) & "</rev>")
          Else
            xml.Append(" />")
          End If
        Next
        xml.Append("</revisions>")
      End If
      xml.Append("</page>")
    Next
    xml.Append("</pages>")
    Return xml.ToString
  End Function

  ''' <summary>
  ''' Saves wpTextbox1 as the new text of the page, as the edit form of index.php does: only with
  ''' the session's edit token, and not when the page changed after the revision named in
  ''' wpEdittime (edit conflict). An unchanged text makes no new revision.
  ''' </summary>
  Private Function Submit(ByVal req As HttpRequest, ByVal wiki As clsWiki, ByVal session As clsSession) As HttpResponse
    Dim strTitle As String = Normalize(req.Field("title"))
    Dim strToken As String = If(session Is Nothing, mstrANON_TOKEN, session.mstrEditToken)
    If strTitle = "" Then Return HttpResponse.Text(200, "Ungültiger Titel")
    ' An anonymous session is always refused here, whereas MediaWiki accepts the token +\ from
    ' anonymous users wherever the wiki lets them edit.
    If req.Field("wpEditToken") <> strToken OrElse strToken = mstrANON_TOKEN Then
      Return HttpResponse.Text(200, "Sitzungsfehler: die Bearbeitung wurde nicht gespeichert.")
    End If
    Dim strText As String = req.Field("wpTextbox1").Replace(vbCrLf, vbLf).TrimEnd()
    Dim page As clsPage = Nothing
    If wiki.mPages.TryGetValue(strTitle, page) Then
      Dim strLastTime As String = page.LastRev.mdtmTime.ToString("yyyyMMddHHmmss")
      ' Any change after wpEdittime refuses the save, whereas MediaWiki first tries to merge the
      ' two edits and reports a conflict only when that fails.
      If req.Field("wpEdittime") <> strLastTime Then
        Return HttpResponse.Text(200, "Bearbeitungskonflikt: die Seite wurde nicht gespeichert.")
      End If
      If page.LastRev.mstrText = strText Then Return HttpResponse.Text(200, "Keine Änderung.")
    End If
    wiki.Save(strTitle, session.mstrUser, strText, req.Field("wpSummary"))
    Return HttpResponse.Text(200, "<html><body>Gespeichert: " & Esc(strTitle) & "</body></html>", "text/html; charset=utf-8")
  End Function

  ''' <summary>
  ''' Title as the wiki stores it: underscores as spaces, no outer spaces, first letter upper case.
  ''' </summary>
  Private Function Normalize(ByVal vstrTitle As String) As String
    ' Only underscores, outer spaces and the first letter are handled, whereas MediaWiki also
    ' collapses runs of spaces into one, so a title with doubled spaces names a different page
    ' here than it would there.
    Dim str As String = vstrTitle.Replace("_"c, " "c).Trim
    If str = "" Then Return ""
    Return Char.ToUpperInvariant(str(0)) & str.Substring(1)
  End Function

  Private Function NewToken() As String
    Dim byt(15) As Byte
    mRandom.NextBytes(byt)
    Return BitConverter.ToString(byt).Replace("-", "").ToLowerInvariant
  End Function

  Private Function Esc(ByVal vstr As String) As String
    Return vstr.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("""", "&quot;")
  End Function

End Module
