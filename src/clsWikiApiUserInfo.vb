''' <summary>
''' Parses a userinfo reply into the user name, the messages attribute and two fixed Boolean arrays
''' that record which known groups and rights the user has. Each child of the groups or rights
''' element has its text changed from "-" to "_" and compared with the enum member names; a match
''' sets the flag at that member's index, and names with no matching member are ignored. HasRight
''' and IsInGroup then read the arrays by enum value.
''' </summary>
Friend Class clsWikiApiUserInfo
    Private Const mstrTAG_API As String = "api" '(01)
    Private Const mstrTAG_QUERY As String = "query" '(02)
    Private Const mstrTAG_USER_INFO As String = "userinfo" '(03)
    Private Const mstrTAG_GROUPS As String = "groups" '(04)
    Private Const mstrTAG_GROUP As String = "g" '(05)
    Private Const mstrTAG_RIGHTS As String = "rights" '(04)
    Private Const mstrTAG_RIGHT As String = "r" '(04)

    Private Const mstrATTR_NAME As String = "name" '(05,06)
    Private Const mstrATTR_MESSAGES As String = "messages" '(03)

    Friend mstrName As String = ""
    Friend mstrMessages As String = ""
    Friend Enum menuGroup
        bureaucrat
        sysop
    End Enum
    ''' <summary>
    ''' Must equal the number of menuGroup members, because the array size and the matching loop
    ''' both come from it; a member at or past this count is never matched, and IsInGroup throws
    ''' IndexOutOfRangeException for it.
    ''' </summary>
    Friend Const mintGROUP_COUNT As Integer = 2
    ''' <summary>
    ''' Flags default to False and stay so if the reply cannot be parsed.
    ''' </summary>
    Private mblnIsInGroup(mintGROUP_COUNT - 1) As Boolean
    Friend Enum menuRight
        createaccount
        read
        edit
        createpage
        createtalk
        move
        upload
        reupload
        ''' <summary>
        ''' Underscores stand in for hyphens in the server's names, since the parser turns "-" into
        ''' "_" before comparing.
        ''' </summary>
        reupload_shared
        minoredit
        purge
        autoconfirmed
        userrights
        block
        delete
        deletedhistory
        editinterface
        import
        importupload
        patrol
        autopatrol
        protect
        proxyunbannable
        rollback
        trackback
        unwatchedpages
        upload_by_url
        ipblock_exempt
        blockemail
        reupload_own
        skipcaptcha
        emailconfirmed
    End Enum
    ''' <summary>
    ''' Must equal the 32 members of menuRight, for the same reason as the group count.
    ''' </summary>
    Friend Const mintRIGHT_COUNT As Integer = 32
    Private mblnHasRight(mintRIGHT_COUNT - 1) As Boolean

    Friend Sub New(ByVal vstrWebPostResult As String)

        Dim XmlStartTag As clsXMLTag 'UserInfo
        Dim XmlTagGroups As clsXMLTag
        Dim XmlTagGroup As clsXMLTag
        Dim XmlTagRights As clsXMLTag
        Dim XmlTagRight As clsXMLTag
        Dim XmlRootTag As clsXMLTag

        Dim intG As Integer
        Dim strGroup As String
        Dim intGroup As Integer

        Dim intR As Integer
        Dim strRight As String
        Dim intRight As Integer

        XmlRootTag = New clsXMLTag(vstrWebPostResult, _
                clsXMLTag.menuType.WikiApiUserInfo, Nothing, Nothing, Nothing)
        ' The user element is looked up along the path api, query, userinfo.
        XmlStartTag = XmlRootTag.ChildChildTag( _
                New String() {mstrTAG_API, mstrTAG_QUERY, mstrTAG_USER_INFO}, Nothing)
        If XmlStartTag Is Nothing Then
            Exit Sub
        End If

        mstrName = XmlStartTag.AttrValue(mstrATTR_NAME)
        mstrMessages = XmlStartTag.AttrValue(mstrATTR_MESSAGES)

        XmlTagGroups = XmlStartTag.ChildTag(mstrTAG_GROUPS, Nothing)
        If XmlTagGroups IsNot Nothing Then
            For intG = 0 To XmlTagGroups.ChildTagCount - 1
                XmlTagGroup = XmlTagGroups.ChildTag(intG)
                ' Children with any other tag name are skipped without setting a flag.
                If XmlTagGroup.mstrName <> mstrTAG_GROUP Then
                    UnexpectedCase("")

                Else
                    strGroup = SReplace(XmlTagGroup.TextSum(), "-", "_", False)
                    For intGroup = 0 To mintGROUP_COUNT - 1
                        If CType(intGroup, menuGroup).ToString = strGroup Then
                            mblnIsInGroup(intGroup) = True
                        End If
                    Next intGroup
                End If
            Next intG
        End If

        XmlTagRights = XmlStartTag.ChildTag(mstrTAG_RIGHTS, Nothing)
        If XmlTagRights IsNot Nothing Then
            For intR = 0 To XmlTagRights.ChildTagCount - 1
                XmlTagRight = XmlTagRights.ChildTag(intR)
                If XmlTagRight.mstrName <> mstrTAG_RIGHT Then
                    UnexpectedCase("")

                Else
                    ' For example, the text "ipblock-exempt" becomes "ipblock_exempt", which
                    ' matches menuRight index 27 and sets that flag.
                    strRight = SReplace(XmlTagRight.TextSum(), "-", "_", False)
                    For intRight = 0 To mintRIGHT_COUNT - 1
                        If CType(intRight, menuRight).ToString = strRight Then
                            mblnHasRight(intRight) = True
                        End If
                    Next intRight
                End If
            Next intR
        End If

    End Sub

    ''' <summary>
    ''' Returns False for any right that is not granted or was missing from the reply.
    ''' </summary>
    Friend Function HasRight(ByVal veintRight As menuRight) As Boolean
        Return mblnHasRight(veintRight)
    End Function

    Friend Function IsInGroup(ByVal veintGroup As menuGroup) As Boolean
        Return mblnIsInGroup(veintGroup)
    End Function

End Class
