''' <summary>
''' Reads the attributes of api/query/general from a siteinfo reply. When that path is missing,
''' every field keeps its "" default.
''' </summary>
Friend Class clsWikiApiSiteInfo
    ''' <summary>
    ''' The three tag names are given to ChildChildTag in this order, api first and general last, to
    ''' reach the element whose attributes are read.
    ''' </summary>
    Private Const mstrTAG_API As String = "api" '(01)
    Private Const mstrTAG_QUERY As String = "query" '(02)
    Private Const mstrTAG_GENERAL As String = "general" '(03)

    ''' <summary>
    ''' Each name is the exact attribute key passed to AttrValue on the general element, one
    ''' constant per Friend field below.
    ''' </summary>
    Private Const mstrATTR_MAINPAGE As String = "mainpage" '(04)
    Private Const mstrATTR_BASE As String = "base" '(04)
    Private Const mstrATTR_SITENAME As String = "sitename" '(04)
    Private Const mstrATTR_GENERATOR As String = "generator" '(04)
    Private Const mstrATTR_REV As String = "rev" '(04)
    Private Const mstrATTR_CASE As String = "case" '(04)
    Private Const mstrATTR_RIGHTS As String = "rights" '(04)
    Private Const mstrATTR_LANG As String = "lang" '(04)
    Private Const mstrATTR_FALLBACK8BITENCODING As String = "fallback8bitEncoding" '(04)

    ''' <summary>
    ''' Callers read these fields directly once the constructor returns; nothing else in the class
    ''' assigns them.
    ''' </summary>
    Friend mstrMainPage As String = ""
    Friend mstrMainPageURL As String = ""
    Friend mstrSiteName As String = ""
    Friend mstrGenerator As String = ""
    Friend mstrRev As String = ""
    Friend mstrCase As String = ""
    Friend mstrRights As String = ""
    Friend mstrLang As String = ""
    Friend mstrFallBack8BitEncoding As String = ""

    Friend Sub New(ByVal vstrWebPostResult As String)

        Dim XmlStartTag As clsXMLTag 'General
        Dim XmlRootTag As clsXMLTag

        XmlRootTag = New clsXMLTag(vstrWebPostResult, _
                clsXMLTag.menuType.WikiApiSiteInfo, Nothing, Nothing, Nothing)
        XmlStartTag = XmlRootTag.ChildChildTag( _
                New String() {mstrTAG_API, mstrTAG_QUERY, mstrTAG_GENERAL}, Nothing)
        ' The return comes before any field is assigned, so a reply is never half-read.
        If XmlStartTag Is Nothing Then
            Exit Sub
        End If

        ' From here each field takes whatever AttrValue returns, so an attribute absent from the
        ' element yields AttrValue's result rather than the field's initial "".
        mstrMainPage = XmlStartTag.AttrValue(mstrATTR_MAINPAGE)
        ' The "base" attribute is kept as the main page URL. mstrMainPage holds the separate
        ' "mainpage" attribute.
        mstrMainPageURL = XmlStartTag.AttrValue(mstrATTR_BASE)
        ' These reads are independent of one another, so their order does not matter.
        mstrSiteName = XmlStartTag.AttrValue(mstrATTR_SITENAME)
        mstrGenerator = XmlStartTag.AttrValue(mstrATTR_GENERATOR)
        mstrRev = XmlStartTag.AttrValue(mstrATTR_REV)
        mstrCase = XmlStartTag.AttrValue(mstrATTR_CASE)
        mstrRights = XmlStartTag.AttrValue(mstrATTR_RIGHTS)
        mstrLang = XmlStartTag.AttrValue(mstrATTR_LANG)
        mstrFallBack8BitEncoding = XmlStartTag.AttrValue(mstrATTR_FALLBACK8BITENCODING)
    End Sub

End Class
