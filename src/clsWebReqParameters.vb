Option Strict On
Option Explicit On

''' <summary>
''' The parameters of one HTTP request, in the order they were added. They go into the query of a
''' GET (QueryURL) or into the body of a POST (clsWebRequest.WebPost).
''' </summary>
Friend Class clsWebReqParameters

  Private mItems As New List(Of clsWebReqParameter)

  Friend Sub Add(ByVal vstrName As String, ByVal vstrValue As String, ByVal veintType As clsWebReqParameter.menuType)
    mItems.Add(New clsWebReqParameter(vstrName, vstrValue, veintType))
  End Sub

  ''' <summary>
  ''' name=value pairs joined by "&amp;", both parts percent-encoded as UTF-8.
  ''' </summary>
  Friend Function UrlEncoded() As String
    Dim stb As New System.Text.StringBuilder
    For Each lPar As clsWebReqParameter In mItems
      If stb.Length > 0 Then stb.Append("&"c)
      stb.Append(Uri.EscapeDataString(lPar.mstrName))
      stb.Append("="c)
      stb.Append(Uri.EscapeDataString(If(lPar.mstrValue, "")))
    Next
    Return stb.ToString
  End Function

  ''' <summary>
  ''' The URL of a GET request: vstrURL, "?" (or "&amp;" when it has a query already) and the
  ''' encoded parameters.
  ''' </summary>
  Friend Function QueryURL(ByVal vstrURL As String) As String
    If mItems.Count = 0 Then Return vstrURL
    Return vstrURL & If(vstrURL.Contains("?"), "&", "?") & UrlEncoded()
  End Function

  ''' <summary>
  ''' The body of a multipart/form-data request: one part a parameter, each opened by "--" and
  ''' vstrBoundary, the whole closed by "--", vstrBoundary and "--".
  ''' </summary>
  Friend Function MultiPart(ByVal vstrBoundary As String) As String
    Dim stb As New System.Text.StringBuilder
    For Each lPar As clsWebReqParameter In mItems
      stb.Append("--" & vstrBoundary & vbCrLf)
      stb.Append("Content-Disposition: form-data; name=""" & lPar.mstrName & """" & vbCrLf)
      stb.Append("Content-Type: text/plain; charset=UTF-8" & vbCrLf & vbCrLf)
      stb.Append(lPar.mstrValue)
      stb.Append(vbCrLf)
    Next
    stb.Append("--" & vstrBoundary & "--" & vbCrLf)
    Return stb.ToString
  End Function

End Class
