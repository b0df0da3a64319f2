''' <summary>
''' Parses the XML reply of a login request, reading the result and attributes of the api/login
''' element into public fields that clsWikiApi.Login checks to decide whether a second,
''' token-bearing request is needed. The result string is matched against the enum member names, so
''' those names must match the server's result values exactly. A reply without that element leaves
''' Unknown and empty strings; an unrecognised result string also gives Unknown, while the
''' attributes are still read.
''' </summary>
Friend Class clsWikiApiLogin
    Private Const mstrTAG_API As String = "api" '(01)
    Private Const mstrTAG_LOGIN As String = "login" '(02)

    Private Const mstrATTR_RESULT As String = "result" '(03)
    Private Const mstrATTR_USER_ID As String = "lguserid" '(03)
    Private Const mstrATTR_USER_NAME As String = "lgusername" '(03)
    Private Const mstrATTR_TOKEN As String = "lgtoken" '(03)
    Private Const mstrATTR_COOKIE_PREFIX As String = "cookieprefix" '(03)
    Private Const mstrATTR_SESSION_ID As String = "sessionid" '(03)

    Private Const mstrATTR_CONFIRM_TOKEN As String = "token" '(03)

    Friend meintResult As menuResult
    Friend mstrUserID As String
    Friend mstrUserName As String
    Friend mstrToken As String
    Friend mstrConfirmToken As String
    Friend mstrCookiePrefix As String
    Friend mstrSessionID As String

    ''' <summary>
    ''' Member names double as the expected result strings through ToString; renaming one stops that
    ''' result from being recognised.
    ''' </summary>
    Friend Enum menuResult
        Unknown = -1
        Success = 0
        NoName
        Illegal
        NotExists
        EmptyPass
        WrongPass
        WrongPluginPass
        CreateBlocked
        NeedToWait
        NeedToken
    End Enum

    Friend Sub New(ByVal vstrWebPostResult As String)

        Dim XmlStartTag As clsXMLTag 'LOGIN
        Dim strResult As String
        Dim XmlRootTag As clsXMLTag

        ' Defaults are set before parsing so an unreadable reply still leaves every field defined.
        meintResult = menuResult.Unknown
        mstrUserID = ""
        mstrUserName = ""
        mstrToken = ""
        mstrConfirmToken = ""
        mstrCookiePrefix = ""
        mstrSessionID = ""

        XmlRootTag = New clsXMLTag(vstrWebPostResult, clsXMLTag.menuType.WikiApiLogin, _
                Nothing, Nothing, Nothing)
        ' The login element is looked up along the path api, then login.
        XmlStartTag = XmlRootTag.ChildChildTag( _
                New String() {mstrTAG_API, mstrTAG_LOGIN}, Nothing)
        If XmlStartTag Is Nothing Then
            Exit Sub
        End If

        strResult = XmlStartTag.AttrValue(mstrATTR_RESULT)
        Select Case strResult
            Case menuResult.Success.ToString
                meintResult = menuResult.Success
            Case menuResult.NoName.ToString
                meintResult = menuResult.NoName
            Case menuResult.Illegal.ToString
                meintResult = menuResult.Illegal
            Case menuResult.NotExists.ToString
                meintResult = menuResult.NotExists
            Case menuResult.EmptyPass.ToString
                meintResult = menuResult.EmptyPass
            Case menuResult.WrongPass.ToString
                meintResult = menuResult.WrongPass
            Case menuResult.WrongPluginPass.ToString
                meintResult = menuResult.WrongPluginPass
            Case menuResult.CreateBlocked.ToString
                meintResult = menuResult.CreateBlocked
            Case menuResult.NeedToWait.ToString
                meintResult = menuResult.NeedToWait
            Case menuResult.NeedToken.ToString
                meintResult = menuResult.NeedToken
            Case Else
                UnexpectedCase("")
                meintResult = menuResult.Unknown
        End Select

        ' Attributes are copied whatever the result was; lgtoken and the confirm token "token" are
        ' separate attributes kept in separate fields.
        mstrUserID = XmlStartTag.AttrValue(mstrATTR_USER_ID)
        mstrUserName = XmlStartTag.AttrValue(mstrATTR_USER_NAME)
        mstrToken = XmlStartTag.AttrValue(mstrATTR_TOKEN)
        mstrConfirmToken = XmlStartTag.AttrValue(mstrATTR_CONFIRM_TOKEN)
        mstrCookiePrefix = XmlStartTag.AttrValue(mstrATTR_COOKIE_PREFIX)
        mstrSessionID = XmlStartTag.AttrValue(mstrATTR_SESSION_ID)
    End Sub

End Class
