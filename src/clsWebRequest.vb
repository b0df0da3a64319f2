Option Strict On
Option Explicit On

''' <summary>
''' HTTP GET and POST requests that share one cookie container, so a session cookie set by one
''' reply (e.g. a wiki login) goes with every later request of the same instance. Failures are not
''' raised: they come back in rexcException, and the text returned is then "".
''' </summary>
Friend Class clsWebRequest

  Friend Enum menuContentType
    ''' <summary>
    ''' application/x-www-form-urlencoded
    ''' </summary>
    UrlEncoded
    ''' <summary>
    ''' multipart/form-data
    ''' </summary>
    Multi
  End Enum

  Private Const mintTIMEOUT_ms As Integer = 60000

  Private mCookies As New Net.CookieContainer

  Friend Sub ClearCookies()
    mCookies = New Net.CookieContainer
  End Sub

  Friend Sub Dispose()
    mCookies = Nothing
  End Sub

  Private Function NewRequest(ByVal vstrURL As String, ByVal vstrMethod As String) As Net.HttpWebRequest
    Dim req As Net.HttpWebRequest = CType(Net.WebRequest.Create(vstrURL), Net.HttpWebRequest)
    req.Method = vstrMethod
    req.CookieContainer = mCookies
    req.Timeout = mintTIMEOUT_ms
    req.UserAgent = "Vokabeltrainer"
    Return req
  End Function

  ''' <summary>
  ''' Returns the body of the reply, decoded as UTF-8.
  ''' </summary>
  Friend Function WebGet(ByVal vstrURL As String, _
                         Optional ByRef rexcException As Exception = Nothing) As String
    Try
      rexcException = Nothing
      Return ReadResponse(NewRequest(vstrURL, "GET"))
    Catch ex As Exception
      rexcException = ex
      Return ""
    End Try
  End Function

  ''' <summary>
  ''' Posts vReqPar to vstrURL. With vblnReadResponse the body of the reply is returned and also
  ''' put into rstrPostResult; without, the reply is only closed, and rstrPostResult gets its status
  ''' code and description, e.g. "200 OK".
  ''' </summary>
  Friend Function WebPost(ByVal vstrURL As String, _
                          ByVal vReqPar As clsWebReqParameters, _
                          Optional ByRef rexcException As Exception = Nothing, _
                          Optional ByRef rstrPostResult As String = "", _
                          Optional ByVal veintContentType As menuContentType = menuContentType.Multi, _
                          Optional ByVal vblnReadResponse As Boolean = True) As String
    Dim req As Net.HttpWebRequest
    Dim strBody As String
    Dim bytBody() As Byte

    Try
      rexcException = Nothing
      req = NewRequest(vstrURL, "POST")
      Select Case veintContentType
        Case menuContentType.Multi
          Dim strBoundary As String = "----------" & DateTime.Now.Ticks.ToString("x")
          req.ContentType = "multipart/form-data; boundary=" & strBoundary
          strBody = vReqPar.MultiPart(strBoundary)
        Case Else
          req.ContentType = "application/x-www-form-urlencoded"
          strBody = vReqPar.UrlEncoded()
      End Select
      bytBody = System.Text.Encoding.UTF8.GetBytes(strBody)
      req.ContentLength = bytBody.Length
      Using stm As IO.Stream = req.GetRequestStream()
        stm.Write(bytBody, 0, bytBody.Length)
      End Using

      If vblnReadResponse Then
        rstrPostResult = ReadResponse(req)
        Return rstrPostResult
      Else
        Using res As Net.HttpWebResponse = CType(req.GetResponse(), Net.HttpWebResponse)
          rstrPostResult = CInt(res.StatusCode).ToString & " " & res.StatusDescription
        End Using
        Return ""
      End If
    Catch ex As Exception
      rexcException = ex
      Return ""
    End Try
  End Function

  Private Shared Function ReadResponse(ByVal req As Net.HttpWebRequest) As String
    Using res As Net.WebResponse = req.GetResponse()
      Using srd As New IO.StreamReader(res.GetResponseStream(), System.Text.Encoding.UTF8)
        Return srd.ReadToEnd()
      End Using
    End Using
  End Function

End Class
