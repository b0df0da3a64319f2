Option Strict On
Option Explicit On


''' <summary>
''' Holds the page entries of one query reply, in the order they appear in the XML.
''' </summary>
Friend Class clsWikiApiPageInfos

    'XML-tags and -attributes
    Private Const mstrTAG_API As String = "api"
    Private Const mstrTAG_QUERY As String = "query"
    Private Const mstrTAG_PAGES As String = "pages"
    Private Const mstrTAG_PAGE As String = "page"


    'Data
    Friend mPage() As clsWikiApiPageInfo
    Friend mintPageCount As Integer


    'Construction/Destruction
    '--------------------------------------------------------------------------------
    Friend Sub New(ByVal vstrWebPostResult As String, _
                   ByVal vblnQueryGetsLastRevision As Boolean)

        'Perform base initialization
        mPage = Nothing
        mintPageCount = 0


        'Load the XML string, without an XML error log

        'Get the XML node containing the page titles
        Dim XmlTagPages As clsXMLTag = _
         New clsXMLTag(vstrWebPostResult, clsXMLTag.menuType.WikiApiPageInfos, Nothing, Nothing, Nothing). _
          ChildChildTag(New String() {mstrTAG_API, mstrTAG_QUERY, mstrTAG_PAGES}, Nothing)
        ' Without the api/query/pages path the object stays empty: mPage is Nothing and
        ' mintPageCount is 0.
        If XmlTagPages Is Nothing Then Exit Sub

        'Get all sub nodes containing the page infos
        Dim intPage As Integer
        Dim XmlTagPage As clsXMLTag
        Dim CPage As clsWikiApiPageInfo
        For intPage = 0 To (XmlTagPages.ChildTagCount - 1)

            'Get the current XML node containing infos on one page
            XmlTagPage = XmlTagPages.ChildTag(intPage)

            Select Case XmlTagPage.mstrName

                Case mstrTAG_PAGE
                    'Create local page info object
                    CPage = New clsWikiApiPageInfo(XmlTagPage, vblnQueryGetsLastRevision)
                    Me.Add(CPage)

                Case Else
                    ' Child nodes with another name are reported and then skipped. The remaining
                    ' pages are still read.
                    UnexpectedCase("")

            End Select

        Next intPage

    End Sub

    Friend Sub Add(ByVal vNewPage As clsWikiApiPageInfo)

        'Enlarge the data array and add the new page object
        ReDim Preserve mPage(mintPageCount)
        mPage(mintPageCount) = vNewPage
        mintPageCount = (mintPageCount + 1)

    End Sub

End Class

''' <summary>
''' Holds one page element: its attributes, its protection entries and its revisions.
''' </summary>
Friend Class clsWikiApiPageInfo

    'XML-tags and -attributes
    Private Const mstrTAG_PROTECTIONS As String = "protection"
    Private Const mstrTAG_PROTECTION As String = "pr"
    Private Const mstrTAG_REVISIONS As String = "revisions"
    Private Const mstrTAG_REVISION As String = "rev"
    Private Const mstrATTR_PAGE_ID As String = "pageid"
    Private Const mstrATTR_NAMESPACE As String = "ns"
    Private Const mstrATTR_TITLE As String = "title"
    Private Const mstrATTR_TOUCHED As String = "touched"
    Private Const mstrATTR_LAST_REV_ID As String = "lastrevid"
    Private Const mstrATTR_COUNTER As String = "counter"
    Private Const mstrATTR_LENGTH As String = "length"
    Private Const mstrATTR_MISSING As String = "missing"
    Private Const mstrATTR_REDIRECT As String = "redirect"
    Private Const mstrATTR_NEW As String = "new"
    Private Const mstrATTR_EDIT_TOKEN As String = "edittoken"
    Private Const mstrATTR_DELETE_TOKEN As String = "deletetoken"
    Private Const mstrATTR_PROTECT_TOKEN As String = "protecttoken"
    Private Const mstrATTR_MOVE_TOKEN As String = "movetoken"


    'Data
    Friend mstrPageID As String = ""
    Friend mstrNamespace As String = ""
    Friend mstrTitle As String = ""
    Friend mstrTouched As String = ""
    Friend mstrLastRevID As String = ""
    Friend mintCounter As Integer
    Friend mintLength As Integer
    Friend mblnMissing As Boolean
    Friend mblnRedirect As Boolean
    Friend mblnNew As Boolean
    Friend mstrEditToken As String = ""
    Friend mstrDeleteToken As String = ""
    Friend mstrProtectToken As String = ""
    Friend mstrMoveToken As String = ""
    Friend mProtection() As clsWikiApiPageInfoProtection
    Friend mintProtectionCount As Integer
    Friend mRevision() As clsWikiApiRevisionInfo
    Friend mintRevisionCount As Integer
    Friend mLastRevision As clsWikiApiRevisionInfo


    Friend Sub New(ByVal vXMLTag As clsXMLTag, _
                   ByVal vblnQueryGetsLastRevision As Boolean)


        'Transfer infos on the page, which can be stored in max. one attribute each
        mstrPageID = vXMLTag.AttrValue(mstrATTR_PAGE_ID)
        mstrNamespace = vXMLTag.AttrValue(mstrATTR_NAMESPACE)
        mstrTitle = vXMLTag.AttrValue(mstrATTR_TITLE)
        mstrTouched = vXMLTag.AttrValue(mstrATTR_TOUCHED)
        mstrLastRevID = vXMLTag.AttrValue(mstrATTR_LAST_REV_ID)
        ' 0 is passed as the fallback for a missing or unreadable number.
        mintCounter = DataInt(vXMLTag.AttrValue(mstrATTR_COUNTER), 0)
        mintLength = DataInt(vXMLTag.AttrValue(mstrATTR_LENGTH), 0)
        ' These flags depend only on whether the attribute is present. Its value is ignored.
        mblnMissing = vXMLTag.HasAttr(mstrATTR_MISSING)
        mblnRedirect = vXMLTag.HasAttr(mstrATTR_REDIRECT)
        mblnNew = vXMLTag.HasAttr(mstrATTR_NEW)
        mstrEditToken = vXMLTag.AttrValue(mstrATTR_EDIT_TOKEN)
        mstrDeleteToken = vXMLTag.AttrValue(mstrATTR_DELETE_TOKEN)
        mstrProtectToken = vXMLTag.AttrValue(mstrATTR_PROTECT_TOKEN)
        mstrMoveToken = vXMLTag.AttrValue(mstrATTR_MOVE_TOKEN)


        'Transfer infos on protection
        '--------------------------------------------------------------------------------

        'Get the XML node containing the page protection infos
        'stored in <pr> child nodes
        Dim XmlTagProtections As clsXMLTag = _
         vXMLTag.ChildTag(mstrTAG_PROTECTIONS, Nothing)
        If XmlTagProtections IsNot Nothing Then

            'Get all sub nodes containing one protection element each
            Dim intProtection As Integer
            Dim XmlTagProtection As clsXMLTag
            Dim CProtection As clsWikiApiPageInfoProtection
            For intProtection = 0 To (XmlTagProtections.ChildTagCount() - 1)

                'Get the current XML node containing infos on one protection
                XmlTagProtection = XmlTagProtections.ChildTag(intProtection)

                Select Case XmlTagProtection.mstrName

                    Case mstrTAG_PROTECTION

                        'Create and store a local element containing infos on one page protection
                        CProtection = New clsWikiApiPageInfoProtection(XmlTagProtection)
                        ' mProtection stays Nothing when the reply holds no protection entries.
                        ReDim Preserve Me.mProtection(Me.mintProtectionCount)
                        Me.mProtection(Me.mintProtectionCount) = CProtection
                        Me.mintProtectionCount += 1

                    Case Else
                        UnexpectedCase("")

                End Select

            Next intProtection

        End If


        'Transfer infos on revisions
        '--------------------------------------------------------------------------------

        'Get the XML node containing the revisions
        'stored in <rev> child nodes
        Dim XmlTagRevisions As clsXMLTag = _
         vXMLTag.ChildTag(mstrTAG_REVISIONS, Nothing)
        If XmlTagRevisions IsNot Nothing Then

            'Parse each <rev> node and its content
            Dim intRevision As Integer
            Dim XmlTagRevision As clsXMLTag
            For intRevision = 0 To (XmlTagRevisions.ChildTagCount() - 1)

                'Get the current XML node containing infos on one revision
                XmlTagRevision = XmlTagRevisions.ChildTag(intRevision)

                Select Case XmlTagRevision.mstrName

                    Case mstrTAG_REVISION

                        'Resize and store a local object containing infos on one revision
                        ReDim Preserve mRevision(mintRevisionCount)
                        ' Each revision keeps a reference to this page object, which is passed in
                        ' before the revision is stored.
                        mRevision(mintRevisionCount) = New clsWikiApiRevisionInfo(Me, XmlTagRevision)
                        mintRevisionCount = (mintRevisionCount + 1)

                    Case Else
                        UnexpectedCase("")

                End Select

            Next intRevision


            'If required by the calling routine, detect if the last revision has been returned as current revision only
            If vblnQueryGetsLastRevision Then
                ' Only a single returned revision counts as the last revision. With none or
                ' several, mLastRevision stays Nothing.
                If (mintRevisionCount = 1) Then mLastRevision = mRevision(0)
            End If

        End If

    End Sub

    '--------------------------------------------------------------------------------
    Friend ReadOnly Property CultStrOfTouched() As String
        Get
            Return clsWiki.CultStrOfTimeStamp(mstrTouched)
        End Get
    End Property

    '--------------------------------------------------------------------------------
    Default Friend ReadOnly Property DtmOfTouched(ByVal vdtmErrorVal As Date) As Date
        Get
            Return clsWiki.DtmOfTimeStamp(mstrTouched, vdtmErrorVal)
        End Get
    End Property

    '--------------------------------------------------------------------------------
    Friend ReadOnly Property HasValidEditToken() As Boolean
        Get
            Return EditTokenIsValid(mstrEditToken)
        End Get
    End Property

    '--------------------------------------------------------------------------------
    Friend Shared Function EditTokenIsValid(ByVal vstrEditToken As String) As Boolean

        'Check if nothing has been returned
        If String.IsNullOrEmpty(vstrEditToken) _
        Then Return False

        ' A token of just "+\" is rejected in the same way as an empty one.
        If (vstrEditToken = "+\") Then
            Return False
        End If

        Return True

    End Function

End Class

''' <summary>
''' Holds one protection entry of a page, read from XML or built directly.
''' </summary>
Friend Class clsWikiApiPageInfoProtection

    'XML-attributes
    Private Const mstrATTR_PR_TYPE As String = "type"
    Private Const mstrATTR_PR_LEVEL As String = "level"
    Private Const mstrATTR_PR_EXPIRY As String = "expiry"


    'Enumerations
    Friend Enum menuType
        edit
        move
    End Enum

    Friend Enum menuLevel
        autoconfirmed
        sysop
    End Enum


    'Data
    Friend meintType As menuType
    Friend meintLevel As menuLevel
    Friend mstrExpiry As String
    '
    Private Const mintTYPE_COUNT As Integer = 2
    Private Const mintLEVEL_COUNT As Integer = 2


    Friend Sub New(ByVal vXMLTag As clsXMLTag)

        'Transform and read the protection type
        Dim strType As String = _
         SReplace(vXMLTag.AttrValue(mstrATTR_PR_TYPE), "-", "_", False)
        Dim intTypeCurr As Integer
        For intTypeCurr = 0 To (mintTYPE_COUNT - 1)
            ' Enum names are matched after "-" is replaced by "_". Without a match the field keeps
            ' its default value 0, so the type is edit and the level is autoconfirmed.
            ' mintTYPE_COUNT and mintLEVEL_COUNT must equal the number of enum members, or new
            ' members are never matched.
            If (CType(intTypeCurr, menuType).ToString() = strType) Then Me.meintType = CType(intTypeCurr, menuType) : Exit For
        Next intTypeCurr

        'Transform and read the protection level
        Dim strLevel As String = _
         SReplace(vXMLTag.AttrValue(mstrATTR_PR_LEVEL), "-", "_", False)
        Dim intLevelCurr As Integer
        For intLevelCurr = 0 To (mintLEVEL_COUNT - 1)
            If (CType(intLevelCurr, menuLevel).ToString() = strLevel) Then Me.meintLevel = CType(intLevelCurr, menuLevel) : Exit For
        Next intLevelCurr

        'Read the protection expiry
        Me.mstrExpiry = vXMLTag.AttrValue(mstrATTR_PR_EXPIRY)

    End Sub

    Friend Sub New(ByVal veintType As menuType, _
                   ByVal veintLevel As menuLevel, _
                   ByVal vstrExpiry As String)

        Me.meintType = veintType
        Me.meintLevel = veintLevel
        Me.mstrExpiry = vstrExpiry

    End Sub

End Class

''' <summary>
''' Holds one revision. Its content is decoded and changed to CRLF line endings when the object is
''' built.
''' </summary>
Friend Class clsWikiApiRevisionInfo

    'XML-attributes
    Private Const mstrATTR_REV_ID As String = "revid"
    Private Const mstrATTR_USER As String = "user"
    Private Const mstrATTR_TIMESTAMP As String = "timestamp"
    Private Const mstrATTR_SIZE As String = "size"
    Private Const mstrATTR_COMMENT As String = "comment"
    Private Const mstrATTR_FLAGS As String = "flags"
    Private Const mstrATTR_CONTENT As String = "content"


    'Data
    Friend mParentPageInfo As clsWikiApiPageInfo
    Friend mstrRevID As String = ""
    Friend mstrFlags As String = ""
    Friend mstrTimeStamp As String = ""
    Friend mstrUser As String = ""
    Friend mstrComment As String = ""
    Friend mintSize As Integer
    Friend mstrWTContent As String = ""


    Friend Sub New(ByVal vParentPageInfo As clsWikiApiPageInfo, _
                   ByVal vXMLTag As clsXMLTag)


        'Store the parent object
        Me.mParentPageInfo = vParentPageInfo


        'Transfer infos on the page, which can be stored in max. one attribute each
        Me.mstrRevID = vXMLTag.AttrValue(mstrATTR_REV_ID)
        Me.mstrUser = vXMLTag.AttrValue(mstrATTR_USER)
        Me.mstrTimeStamp = vXMLTag.AttrValue(mstrATTR_TIMESTAMP)
        Me.mintSize = DataInt(vXMLTag.AttrValue(mstrATTR_SIZE), 0)
        Me.mstrFlags = vXMLTag.AttrValue(mstrATTR_FLAGS)
        Me.mstrComment = vXMLTag.AttrValue(mstrATTR_COMMENT)
        Me.mstrWTContent = vXMLTag.TextSum()

        'Pre-process the page content
        If String.IsNullOrEmpty(Me.mstrWTContent) Then Exit Sub

        'Decode all remaining XML control characters
        Dim intChar As Integer
        Dim strNew As New System.Text.StringBuilder
        Dim intCtrl As Integer
        Dim strLt As String = clsISO.Replacement(clsISO.menuISO.lt) : Dim strGt As String = clsISO.Replacement(clsISO.menuISO.gt)
        Dim strQuot As String = clsISO.Replacement(clsISO.menuISO.quot) : Dim strAmp As String = clsISO.Replacement(clsISO.menuISO.amp)
        ' InStr and Mid are 1-based, so intChar starts at 1. The loop ends once intChar passes the
        ' last character. When an entity closes the text, nothing is left to append.
        intChar = 1
        Do

            'Search for the next XML control character
            intCtrl = InStr(intChar, Me.mstrWTContent, "&") : If (intCtrl = 0) Then strNew.Append(Mid(Me.mstrWTContent, intChar)) : Exit Do
            ' Text between the previous stop and the next "&" is copied unchanged. Only the entity
            ' strings that clsISO gives for lt, gt, quot and amp are turned back into characters.
            If (intCtrl > intChar) Then strNew.Append(Mid(Me.mstrWTContent, intChar, (intCtrl - intChar)))

            'Detect and decode the control character
            If StrContainsAt(Me.mstrWTContent, intCtrl, strLt, True, 0) Then
                strNew.Append("<") : intChar = (intCtrl + strLt.Length())
            ElseIf StrContainsAt(Me.mstrWTContent, intCtrl, strGt, True, 0) Then
                strNew.Append(">") : intChar = (intCtrl + strGt.Length())
            ElseIf StrContainsAt(Me.mstrWTContent, intCtrl, strQuot, True, 0) Then
                strNew.Append(""""c) : intChar = (intCtrl + strQuot.Length())
            ElseIf StrContainsAt(Me.mstrWTContent, intCtrl, strAmp, True, 0) Then
                strNew.Append("&") : intChar = (intCtrl + strAmp.Length())
            Else
                strNew.Append("&") : intChar = intCtrl + "&".Length
            End If

        Loop While (intChar <= Me.mstrWTContent.Length())

        'Replace the page content
        Me.mstrWTContent = strNew.ToString()


        'Reformat the text to the internally assumed standard
        strNew = New System.Text.StringBuilder()
        ' The line-ending pass below expects LF-only text. A CR already in the text would stay in
        ' front of the CRLF that is added.
        If (InStr(Me.mstrWTContent, vbCr) > 0) Then UnexpectedCase("")

        'Search for the next non-CRLF line return
        Dim intCR As Integer
        intChar = 1
        Do

            'Search for the next line feed
            intCR = InStr(intChar, Me.mstrWTContent, vbLf) : If (intCR = 0) Then strNew.Append(Mid(Me.mstrWTContent, intChar)) : Exit Do

            'Append the line and a new CRLF
            strNew.Append(Mid(Me.mstrWTContent, intChar, (intCR - intChar))).Append(vbCrLf)

            'Continue after the line feed
            intChar = (intCR + 1)

        Loop While (intChar <= Me.mstrWTContent.Length())

        'Replace the page content
        Me.mstrWTContent = strNew.ToString()

    End Sub

    '--------------------------------------------------------------------------------
    Friend ReadOnly Property EditTimeOfTimeStamp() As String
        Get
            Return clsWikiApi.EditTimeOfTimeStamp(Me.mstrTimeStamp)
        End Get
    End Property

    '--------------------------------------------------------------------------------
    Friend ReadOnly Property RedirectToPage() As String
        Get

            'Detect MediaWiki and Semantic MediaWiki redirect formats
            If Not (StrBeginsWith(Me.mstrWTContent, "#REDIRECT [[", True) _
            OrElse StrBeginsWith(Me.mstrWTContent, "#WEITERLEITUNG [[", True)) Then Return Nothing

            'Detect and extract the destination page name
            Dim intBegin As Integer = InStr(Me.mstrWTContent, "[[")
            ' Both accepted prefixes contain "[[", so this search finds the bracket that follows
            ' the prefix.
            If (intBegin = 0) Then Return Nothing
            intBegin += "[[".Length
            Dim intEnd As Integer : intEnd = InStr(intBegin, Me.mstrWTContent, "]]")
            If (intEnd = 0) Then Return Nothing
            ' For example, "#REDIRECT [[Haus]]" gives intBegin 13 and intEnd 17, so Mid returns
            ' "Haus". Anything inside the brackets, such as an anchor, is returned with the name.
            ' Text that is not a redirect, or has no closing "]]", gives Nothing.
            Return Mid(Me.mstrWTContent, intBegin, (intEnd - intBegin))

        End Get
    End Property

End Class

''' <summary>
''' Holds the result of one edit request, read from the api/edit node.
''' </summary>
Friend Class clsWikiApiEditResult

    'XML-tags and -attributes
    Private Const mstrTAG_API As String = "api"
    Private Const mstrTAG_EDIT As String = "edit"
    Private Const mstrATTR_RESULT As String = "result"
    Private Const mstrATTR_PAGE_ID As String = "pageid"
    Private Const mstrATTR_TITLE As String = "title"
    Private Const mstrATTR_OLD_REV_ID As String = "oldrevid"
    Private Const mstrATTR_NEW_REV_ID As String = "newrevid"


    'Enumerations
    Friend Enum menuResult
        Unknown = -1
        Success
        Failure
    End Enum


    'Data
    Friend meintResult As menuResult = menuResult.Unknown
    Friend mstrPageID As String = ""
    Friend mstrTitle As String = ""
    Friend mstrOldRevID As String = ""
    Friend mstrNewRevID As String = ""


    Friend Sub New(ByVal vstrWebPostResult As String)

        'Get the XML node containing the result
        Dim XmlTagEdit As clsXMLTag = _
         New clsXMLTag(vstrWebPostResult, clsXMLTag.menuType.WikiApiEditResult, Nothing, Nothing, Nothing). _
          ChildChildTag(New String() {mstrTAG_API, mstrTAG_EDIT}, Nothing)
        ' Without an api/edit node the constructor stops early, and every field keeps its initial
        ' value.
        If XmlTagEdit Is Nothing Then Exit Sub


        'Store the edit result data
        Select Case XmlTagEdit.AttrValue(mstrATTR_RESULT)
            ' The result attribute is compared with the enum names "Success" and "Failure" under
            ' binary (case-sensitive) comparison.
            Case menuResult.Success.ToString() : Me.meintResult = menuResult.Success
            Case menuResult.Failure.ToString() : Me.meintResult = menuResult.Failure
            ' Any other value, including a missing attribute, is reported and stored as Unknown.
            Case Else : UnexpectedCase("") : Me.meintResult = menuResult.Unknown
        End Select
        Me.mstrPageID = XmlTagEdit.AttrValue(mstrATTR_PAGE_ID)
        Me.mstrTitle = XmlTagEdit.AttrValue(mstrATTR_TITLE)
        Me.mstrOldRevID = XmlTagEdit.AttrValue(mstrATTR_OLD_REV_ID)
        Me.mstrNewRevID = XmlTagEdit.AttrValue(mstrATTR_NEW_REV_ID)

    End Sub

End Class
