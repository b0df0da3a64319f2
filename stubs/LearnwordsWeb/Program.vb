' Stand-in for the publisher's web servers that the program calls (www.learnwords.example and a
' wiki): a small HTTP server on 127.0.0.1 only. It serves the files of its site folder (download
' index, data packs, wiki references, update information), records submitted user statistics
' (Site.vb) and answers the wiki requests of the program (Wiki.vb). The program reaches it as its
' HTTP proxy (http_proxy=http://127.0.0.1:8088) for the fixed host names, and directly at the wiki
' base address it is given (e.g. http://127.0.0.1:8088/wiki/).
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Module Program

  Friend gstrSiteRoot As String
  Friend gstrStateRoot As String

  Function Main(ByVal args() As String) As Integer
    Dim intPort As Integer = 8088
    Dim strBase As String = AppDomain.CurrentDomain.BaseDirectory
    gstrSiteRoot = IO.Path.GetFullPath(IO.Path.Combine(strBase, "..", "..", "..", "site"))
    gstrStateRoot = IO.Path.Combine(IO.Path.GetTempPath(), "learnwordsweb")
    For i As Integer = 0 To args.Length - 2
      Select Case args(i)
        Case "--port" : intPort = CInt(args(i + 1))
        Case "--site" : gstrSiteRoot = IO.Path.GetFullPath(args(i + 1))
        Case "--state" : gstrStateRoot = IO.Path.GetFullPath(args(i + 1))
      End Select
    Next
    IO.Directory.CreateDirectory(gstrStateRoot)

    Dim listener As New TcpListener(IPAddress.Loopback, intPort)
    listener.Start()
    Console.WriteLine("LearnwordsWeb on http://127.0.0.1:{0}/ site {1} state {2}", intPort, gstrSiteRoot, gstrStateRoot)
    Do
      Dim client As TcpClient = listener.AcceptTcpClient()
      Threading.ThreadPool.QueueUserWorkItem(AddressOf Serve, client)
    Loop
  End Function

  Private ReadOnly mLock As New Object

  Private Sub Serve(ByVal state As Object)
    Using client As TcpClient = CType(state, TcpClient)
      Try
        Dim stm As NetworkStream = client.GetStream()
        Dim req As HttpRequest = HttpRequest.Read(stm)
        If req Is Nothing Then Exit Sub
        Dim res As HttpResponse
        SyncLock mLock
          Try
            res = Dispatch(req)
          Catch ex As Exception
            res = HttpResponse.Text(500, ex.Message)
          End Try
        End SyncLock
        Console.WriteLine("{0} {1}{2} -> {3}", req.Method, req.Host, req.RawPath, res.Status)
        res.Write(stm)
      Catch ex As Exception
        Console.WriteLine("connection error: " & ex.Message)
      End Try
    End Using
  End Sub

  Private Function Dispatch(ByVal req As HttpRequest) As HttpResponse
    Dim strName As String = req.Path.Substring(req.Path.LastIndexOf("/"c) + 1)
    If strName = "api.php" OrElse strName = "index.php" Then
      Return Wiki.Handle(req, req.Path.Substring(0, req.Path.Length - strName.Length), strName)
    End If
    Return Site.Handle(req, strName)
  End Function

End Module

''' <summary>
''' One HTTP request: the request line, headers and body, with the query and form fields decoded.
''' </summary>
Friend Class HttpRequest
  Friend Method As String
  Friend Host As String
  Friend RawPath As String
  Friend Path As String
  Friend Headers As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
  Friend Query As New Dictionary(Of String, String)
  Friend Form As New Dictionary(Of String, String)
  Friend Body() As Byte

  Friend Shared Function Read(ByVal stm As IO.Stream) As HttpRequest
    Dim strLine As String = ReadLine(stm)
    If String.IsNullOrEmpty(strLine) Then Return Nothing
    Dim req As New HttpRequest
    Dim astr() As String = strLine.Split(" "c)
    req.Method = astr(0)
    Dim strTarget As String = astr(1)
    Do
      strLine = ReadLine(stm)
      If String.IsNullOrEmpty(strLine) Then Exit Do
      Dim intColon As Integer = strLine.IndexOf(":"c)
      If intColon > 0 Then req.Headers(strLine.Substring(0, intColon).Trim) = strLine.Substring(intColon + 1).Trim
    Loop
    ' A proxy request names the whole URL; a direct one only the path, with the host in a header.
    If strTarget.StartsWith("http://", StringComparison.OrdinalIgnoreCase) Then
      Dim uri As New Uri(strTarget)
      req.Host = uri.Host & If(uri.IsDefaultPort, "", ":" & uri.Port)
      strTarget = uri.PathAndQuery
    ElseIf req.Headers.ContainsKey("Host") Then
      req.Host = req.Headers("Host")
    End If
    req.RawPath = strTarget
    Dim intQ As Integer = strTarget.IndexOf("?"c)
    If intQ >= 0 Then
      ParseUrlEncoded(strTarget.Substring(intQ + 1), req.Query)
      strTarget = strTarget.Substring(0, intQ)
    End If
    req.Path = Uri.UnescapeDataString(strTarget)

    Dim strExpect As String = ""
    If req.Headers.TryGetValue("Expect", strExpect) AndAlso strExpect.StartsWith("100") Then
      Dim byt() As Byte = Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
      stm.Write(byt, 0, byt.Length)
    End If
    Dim intLen As Integer = 0
    ' Only Content-Length sets the body size, so a chunked request body is left unread, whereas an
    ' HTTP/1.1 server must accept chunked bodies.
    If req.Headers.ContainsKey("Content-Length") Then intLen = CInt(req.Headers("Content-Length"))
    ReDim req.Body(intLen - 1)
    Dim intRead As Integer = 0
    Do While intRead < intLen
      Dim n As Integer = stm.Read(req.Body, intRead, intLen - intRead)
      If n <= 0 Then Exit Do
      intRead += n
    Loop
    If intLen > 0 Then req.ParseForm()
    Return req
  End Function

  Private Shared Function ReadLine(ByVal stm As IO.Stream) As String
    Dim lst As New List(Of Byte)
    Do
      Dim b As Integer = stm.ReadByte()
      If b < 0 Then Exit Do
      If b = 10 Then Exit Do
      If b <> 13 Then lst.Add(CByte(b))
    Loop
    Return Encoding.UTF8.GetString(lst.ToArray)
  End Function

  Friend Shared Sub ParseUrlEncoded(ByVal vstrText As String, ByVal dic As Dictionary(Of String, String))
    For Each strPair As String In vstrText.Split("&"c)
      If strPair.Length = 0 Then Continue For
      Dim intEq As Integer = strPair.IndexOf("="c)
      Dim strName As String = If(intEq < 0, strPair, strPair.Substring(0, intEq))
      Dim strValue As String = If(intEq < 0, "", strPair.Substring(intEq + 1))
      dic(Unescape(strName)) = Unescape(strValue)
    Next
  End Sub

  Private Shared Function Unescape(ByVal vstr As String) As String
    Return Uri.UnescapeDataString(vstr.Replace("+"c, " "c))
  End Function

  ''' <summary>
  ''' Reads the body as application/x-www-form-urlencoded or multipart/form-data (text parts).
  ''' </summary>
  Private Sub ParseForm()
    Dim strType As String = ""
    Headers.TryGetValue("Content-Type", strType)
    Dim strBody As String = Encoding.UTF8.GetString(Body)
    Dim intB As Integer = strType.IndexOf("boundary=", StringComparison.OrdinalIgnoreCase)
    If intB < 0 Then
      ParseUrlEncoded(strBody, Form)
      Exit Sub
    End If
    Dim strBoundary As String = "--" & strType.Substring(intB + 9).Trim(""""c)
    For Each strPart As String In strBody.Split(New String() {strBoundary}, StringSplitOptions.None)
      Dim intHead As Integer = strPart.IndexOf(vbCrLf & vbCrLf)
      If intHead < 0 Then Continue For
      Dim strHead As String = strPart.Substring(0, intHead)
      Dim intName As Integer = strHead.IndexOf("name=""")
      If intName < 0 Then Continue For
      Dim strName As String = strHead.Substring(intName + 6, strHead.IndexOf(""""c, intName + 6) - intName - 6)
      Dim strValue As String = strPart.Substring(intHead + 4)
      If strValue.EndsWith(vbCrLf) Then strValue = strValue.Substring(0, strValue.Length - 2)
      Form(strName) = strValue
    Next
  End Sub

  ''' <summary>
  ''' A field of the form, else of the query, else "".
  ''' </summary>
  Friend Function Field(ByVal vstrName As String) As String
    Dim str As String = Nothing
    If Form.TryGetValue(vstrName, str) Then Return str
    If Query.TryGetValue(vstrName, str) Then Return str
    Return ""
  End Function

  Friend Function HasField(ByVal vstrName As String) As Boolean
    Return Form.ContainsKey(vstrName) OrElse Query.ContainsKey(vstrName)
  End Function

  Friend Function Cookie(ByVal vstrName As String) As String
    Dim strCookies As String = ""
    If Not Headers.TryGetValue("Cookie", strCookies) Then Return ""
    For Each strC As String In strCookies.Split(";"c)
      Dim intEq As Integer = strC.IndexOf("="c)
      If intEq > 0 AndAlso strC.Substring(0, intEq).Trim = vstrName Then Return strC.Substring(intEq + 1).Trim
    Next
    Return ""
  End Function
End Class

Friend Class HttpResponse
  Friend Status As Integer = 200
  Friend ContentType As String = "text/plain; charset=utf-8"
  Friend Body() As Byte = New Byte() {}
  Friend Headers As New List(Of String)

  Friend Shared Function Text(ByVal vintStatus As Integer, ByVal vstrText As String, Optional ByVal vstrType As String = "text/plain; charset=utf-8") As HttpResponse
    Dim res As New HttpResponse
    res.Status = vintStatus
    res.ContentType = vstrType
    res.Body = Encoding.UTF8.GetBytes(vstrText)
    Return res
  End Function

  Friend Sub Write(ByVal stm As IO.Stream)
    Dim stb As New StringBuilder
    stb.Append("HTTP/1.1 " & Status & " " & If(Status = 200, "OK", If(Status = 404, "Not Found", "Error")) & vbCrLf)
    stb.Append("Content-Type: " & ContentType & vbCrLf)
    stb.Append("Content-Length: " & Body.Length & vbCrLf)
    stb.Append("Connection: close" & vbCrLf)
    For Each str As String In Headers
      stb.Append(str & vbCrLf)
    Next
    stb.Append(vbCrLf)
    Dim byt() As Byte = Encoding.ASCII.GetBytes(stb.ToString)
    stm.Write(byt, 0, byt.Length)
    stm.Write(Body, 0, Body.Length)
    stm.Flush()
  End Sub
End Class
