' The publisher's web site: the files of site/<host>/ (download index and data packs, wiki
' references, update information and setup, pages) and the statistics address.
Friend Module Site

  Friend Function Handle(ByVal req As HttpRequest, ByVal vstrName As String) As HttpResponse
    ' The statistics address (submitstat*): the submitted code is recorded, the answer is empty.
    If vstrName.StartsWith("submitstat", StringComparison.OrdinalIgnoreCase) Then
      If Not req.HasField("stat") Then Return HttpResponse.Text(400, "no stat")
      IO.File.AppendAllText(IO.Path.Combine(gstrStateRoot, "submitstat.log"), _
          DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & req.Host & req.Path & vbTab & _
          Uri.EscapeDataString(req.Field("stat")) & vbLf)
      Return HttpResponse.Text(200, "")
    End If

    If req.Method <> "GET" Then Return HttpResponse.Text(405, "GET only")
    Dim strHost As String = req.Host.Split(":"c)(0).ToLowerInvariant
    Dim strRoot As String = IO.Path.Combine(gstrSiteRoot, strHost)
    Dim strFile As String = IO.Path.GetFullPath(IO.Path.Combine(strRoot, req.Path.TrimStart("/"c)))
    If req.Path.EndsWith("/") Then strFile = IO.Path.Combine(strFile, "index.htm")
    If Not strFile.StartsWith(strRoot & IO.Path.DirectorySeparatorChar) OrElse Not IO.File.Exists(strFile) Then
      Return HttpResponse.Text(404, "not found: " & req.Path)
    End If
    Dim res As New HttpResponse
    res.Body = IO.File.ReadAllBytes(strFile)
    Select Case IO.Path.GetExtension(strFile).ToLowerInvariant
      Case ".htm", ".html" : res.ContentType = "text/html; charset=utf-8"
      Case ".txt" : res.ContentType = "text/plain; charset=utf-8"
      Case Else : res.ContentType = "application/octet-stream"
    End Select
    Return res
  End Function

End Module
