Option Strict On
Option Explicit On

''' <summary>
''' One name/value pair of an HTTP request made by clsWebRequest.
''' </summary>
Friend Class clsWebReqParameter

  Friend Enum menuType
    ''' <summary>
    ''' A plain form field, as an input element of an HTML form sends it.
    ''' </summary>
    Input
  End Enum

  Friend mstrName As String
  Friend mstrValue As String
  Friend meintType As menuType

  Friend Sub New(ByVal vstrName As String, ByVal vstrValue As String, ByVal veintType As menuType)
    mstrName = vstrName
    mstrValue = vstrValue
    meintType = veintType
  End Sub

End Class
