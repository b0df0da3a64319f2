Option Strict Off
Option Explicit On

Friend Class clsWikiRefs

    ' *****************************************************************************************************
    ' contains all wiki references.
    ' *****************************************************************************************************


    ' *****************************************************************************************************
    ' class name and declaration date
    '   clsWikiRefs 2005-05-23
    ' *****************************************************************************************************


    ' *****************************************************************************************************
    ' last modification date
    '   2005-05-23
    ' *****************************************************************************************************


    ' *****************************************************************************************************
    ' file syntax (and its version)
    '   general file syntax                                     2005-05-23
    '   Wiki version                                            2005-05-29
    '   last modification of file syntax                        2010-11-12
    ' *****************************************************************************************************


    ' *****************************************************************************************************
    ' needs the classes
    '   clsWikiRef
    ' *****************************************************************************************************


    ' *****************************************************************************************************
    ' collection class handling objects of type clsWikiRef
    '
    ' List of official references (known to download points)
    ' *****************************************************************************************************


    ' *****************************************************************************************************
    ' list of official references
    ' *****************************************************************************************************
    Private mOfficialRefs() As clsWikiRef
    Private mintNOfficialRefs As Integer
    Friend mUserRef As clsWikiRef

    ' ----------------------------------------------------------------------------------------------------
    ' true iff data are loaded and are error-free
    ' ----------------------------------------------------------------------------------------------------
    Private mblnIsValid As Boolean


    ' ----------------------------------------------------------------------------------------------------
    ' list of free wiki sites
    ' ----------------------------------------------------------------------------------------------------
    Friend mstrFreeWikiSites As String
    Friend mstrFreeWikiSiteBaseURLExample As String

    ' ----------------------------------------------------------------------------------------------------
    ' list of references to user-generated templates and pages
    ' ----------------------------------------------------------------------------------------------------


    Private mUserRefs() As clsWikiRef
    Private mintNUserRefs As Integer


    ' ----------------------------------------------------------------------------------------------------
    ' download Wiki references from web site. Called a) by program initialisation and 
    ' b) by Wiki editing the webserver only
    ' ----------------------------------------------------------------------------------------------------
    Friend Shared Function Download(Optional ByVal vblnAlsoLoadUserRefs As Boolean = True) As Boolean
        Dim objDownload As clsDownload
        Dim mstNN As System.IO.MemoryStream

        ' A download only happens when nothing is loaded yet. If gWikiRefs already exists, only
        ' the user refs are reloaded.
        If gWikiRefs Is Nothing Then

            ' download
            objDownload = New clsDownload
            mstNN = Nothing
            mstNN = objDownload.DownloadMemoryStream(clsURL.WikiRefs(genuVersion.V5), Nothing, clsDownload.menuResult.Success, Nothing)

            ' file sucessfully downloaded?
            If mstNN IsNot Nothing Then
                ' yes, convert into Wiki references
                gWikiRefs = New clsWikiRefs(genuVersion.V5, mstNN)
                If gWikiRefs.IsValid = False Then
                    ' no success (file corrupt or so)
                    gWikiRefs = Nothing
                End If
            End If
        End If

        If gWikiRefs Is Nothing Then
            ' failure
            MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Laden der Wiki-Zugriffsinformationen aus dem Internet. Bitte überprüfen Sie die Firewall-Einstellungen.§09018§"), MsgBoxStyle.OkOnly)
        Else
            ' success
            If vblnAlsoLoadUserRefs Then gWikiRefs.LoadOrRefreshUserRefs()
        End If

        ' job done
        Download = Not (gWikiRefs Is Nothing)

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' create and load list from internet
    ' ----------------------------------------------------------------------------------------------------
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal vmstNN As System.IO.MemoryStream)

        Dim srd As System.IO.StreamReader

        srd = New System.IO.StreamReader(vmstNN, gencIO)
        ' The downloaded stream may be positioned at its end. It must be rewound before Load reads
        ' from the reader.
        vmstNN.Position = 0
        Me.Load(veintVersion, srd)

        SecureClose(srd, vmstNN)

    End Sub


    ' ----------------------------------------------------------------------------------------------------
    ' add an official reference
    ' ----------------------------------------------------------------------------------------------------
    Friend Sub AddOfficialRef(ByVal vNewRef As clsWikiRef)

        mintNOfficialRefs = mintNOfficialRefs + 1
        ' The array is 1-based. Element 0 stays empty, and the upper bound equals the count.
        ReDim Preserve mOfficialRefs(mintNOfficialRefs)
        mOfficialRefs(mintNOfficialRefs) = vNewRef

    End Sub


    ' ----------------------------------------------------------------------------------------------------
    ' return official reference object with specified base URL
    ' ----------------------------------------------------------------------------------------------------
    Friend Function OfficalRef(ByVal vstrBaseURL As String) As clsWikiRef

        Dim intI As Integer

        ' Returns Nothing on an empty URL or when no official refs were loaded.
        If mOfficialRefs Is Nothing OrElse String.IsNullOrEmpty(vstrBaseURL) Then Return Nothing
        OfficalRef = Nothing
        For intI = 1 To mintNOfficialRefs
            If mOfficialRefs(intI).HasBaseURL(vstrBaseURL, True) Then
                OfficalRef = mOfficialRefs(intI)
                Exit For
            End If
        Next intI

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' load list of wiki references from server definition file.
    ' ----------------------------------------------------------------------------------------------------
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader) As Integer

        Dim lngFileVersion As Integer
        Dim lngEncoding As Integer
        Dim lngIC As Integer

        mblnIsValid = False
        ' Files of versions V1 and V2 are not supported by this reader.
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return -1
        End Select

        Try

            ' --- Header --- 

            ' file version
            lngFileVersion = DataInt(srd.ReadLine(), 0) ' (syntax) to be coordinated with Windows-32
            lngEncoding = DataInt(srd.ReadLine(), 0) ' character encoding

            ' newer version required?
            Load = -1
            ' Load was preset to -1 so that this early return reports failure while mblnIsValid
            ' stays False.
            If lngFileVersion > 40050 Then Return -1                    ' version delivering this file is too old.

            ' number of official refs. May be zero.
            mintNOfficialRefs = DataInt(srd.ReadLine(), 0)
            ' With a count of zero, mOfficialRefs is not allocated and stays Nothing on a new
            ' instance. OfficalRef checks for that, and the count loops simply do not run.
            If mintNOfficialRefs > 0 Then
                ReDim mOfficialRefs(mintNOfficialRefs)
                For lngIC = 1 To mintNOfficialRefs
                    ' Each reference receives Me as its parent. DisposeIndex1 removes these back
                    ' references again.
                    mOfficialRefs(lngIC) = New clsWikiRef(Me, clsWikiRef.menuType.Official, srd)
                Next lngIC
            End If

            ' load template holding user's preferences
            mUserRef = New clsWikiRef(Me, clsWikiRef.menuType.UserGeneratedTemplate, srd)

            ' list of free Wiki sites
            mstrFreeWikiSites = IOTextRestore(srd.ReadLine())
            mstrFreeWikiSiteBaseURLExample = IOTextRestore(srd.ReadLine())

            ' done
            mblnIsValid = True
            Load = 0

        Catch ex As Exception

            ErrorMsg(genuErrorLevel.High, ex, "", "")

        Finally

            ' close file
            SecureClose(srd, CType(Nothing, System.IO.FileStream))

        End Try

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' load or Refresh user references (local and personal)
    ' ----------------------------------------------------------------------------------------------------
    Friend Sub LoadOrRefreshUserRefs()

        Dim intCL As Integer
        Dim enuLocation As clsFile.menuLocation
        Dim strURLs() As String
        Dim strURL As String
        Dim objWikiRef As clsWikiRef

        ' empty array
        mintNUserRefs = 0

        ' load references
        mUserRefs = Nothing
        ' Common is loaded before Personal. Common refs therefore get lower indices and win in
        ' RefOfURL and RefOfCaption when two refs match.
        For intCL = 1 To 2

            ' location
            Select Case intCL
                Case 1
                    enuLocation = clsFile.menuLocation.Common
                Case 2
                    enuLocation = clsFile.menuLocation.Personal
                Case Else
                    UnexpectedCase("")
            End Select

            ' list of Wiki file names
            strURLs = gInstallInfo.Files(clsFile.menuType.Wiki_, False, enuLocation = clsFile.menuLocation.Common, enuLocation = clsFile.menuLocation.Personal, gUser, True, False, False, False)

            If (Not strURLs Is Nothing) AndAlso (Not strURLs.Length = 0) Then

                ' preserve array
                ReDim Preserve mUserRefs(mintNUserRefs + strURLs.Length)

                ' load Wiki references
                For Each strURL In strURLs

                    ' try to load
                    objWikiRef = New clsWikiRef(Me, clsWikiRef.menuType.UserGenerated, strURL, enuLocation)
                    If objWikiRef.IsValid Then

                        ' success: add reference
                        mintNUserRefs = mintNUserRefs + 1
                        mUserRefs(mintNUserRefs) = objWikiRef
                    End If
                Next
            End If
        Next
    End Sub


    ' ----------------------------------------------------------------------------------------------------
    ' read-only property: true iff data are loaded and are error-free
    ' ----------------------------------------------------------------------------------------------------
    Private ReadOnly Property IsValid() As Boolean
        Get

            IsValid = mblnIsValid

        End Get
    End Property


    ' ----------------------------------------------------------------------------------------------------
    ' show Wiki references in combobox.
    ' ----------------------------------------------------------------------------------------------------
    Friend Sub ToCbo(ByVal vcbo As ComboBox, ByVal vblnAddCreateNew As Boolean)

        Dim intI As Integer

        ' empty combobox
        vcbo.Items.Clear()

        ' add
        For intI = 1 To mintNOfficialRefs
            vcbo.Items.Add(mOfficialRefs(intI))
        Next intI
        For intI = 1 To mintNUserRefs
            vcbo.Items.Add(mUserRefs(intI))
        Next intI

        ' The create-new entry always comes last, after all real references.
        If vblnAddCreateNew Then
            ' add "create new reference"
            vcbo.Items.Add(New clsWikiRef(Me))
        End If

        ' set preferences
        SetCbo(vcbo, 0)

    End Sub


    ' ----------------------------------------------------------------------------------------------------
    ' show Wiki references in checked list box.
    '
    ' vblnClearFirst ... if True, empty Listbox first before adding references
    ' vblnAddCreateNew . if True, add additional item "create new reference"
    ' ----------------------------------------------------------------------------------------------------
    Friend Sub ToLst(ByVal vblnClearFirst As Boolean, ByVal vlst As CheckedListBox, ByVal vblnAddCreateNew As Boolean)

        Dim intI As Integer

        ' empty listbox
        If vblnClearFirst Then vlst.Items.Clear()

        ' add
        For intI = 1 To mintNOfficialRefs
            ' Real references are added checked, while the create-new item is added unchecked.
            vlst.Items.Add(mOfficialRefs(intI), True)
        Next intI
        For intI = 1 To mintNUserRefs
            vlst.Items.Add(mUserRefs(intI), True)
        Next intI

        If vblnAddCreateNew Then
            ' add "create new reference"
            vlst.Items.Add(New clsWikiRef(Me), False)
        End If

        ' set preferences
        SetLst(vlst, -1)

    End Sub


    ' ----------------------------------------------------------------------------------------------------
    ' Find reference to specified Wiki. If not found, return preferences
    ' ----------------------------------------------------------------------------------------------------
    Friend Function RefOfURL(ByVal vstrBaseURL As String, ByVal vblnReturnPrefsIfNotFound As Boolean) As clsWikiRef


        Dim intI As Integer

        ' find official wiki
        For intI = 1 To mintNOfficialRefs
            If mOfficialRefs(intI).BaseURLMatches(vstrBaseURL, True) Then
                RefOfURL = mOfficialRefs(intI)
                Exit Function
            End If
        Next

        ' find user-generated wiki
        For intI = 1 To mintNUserRefs
            If mUserRefs(intI).BaseURLMatches(vstrBaseURL, True) Then
                RefOfURL = mUserRefs(intI)
                Exit Function
            End If
        Next

        ' return preferences if wiki not found
        If vblnReturnPrefsIfNotFound Then
            ' mUserRef is the preference template. It is not part of the official or user lists
            ' and is never shown in ToCbo or ToLst.
            RefOfURL = mUserRef
        Else
            RefOfURL = Nothing
        End If

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' return reference to a Wiki of a given caption
    ' ----------------------------------------------------------------------------------------------------
    Friend Function RefOfCaption(ByVal vstrCaption As String) As clsWikiRef

        Dim intI As Integer

        ' find official wiki
        For intI = 1 To mintNOfficialRefs
            If mOfficialRefs(intI).CaptionMatches(vstrCaption) Then
                RefOfCaption = mOfficialRefs(intI)
                Exit Function
            End If
        Next

        ' find user-generated wiki
        For intI = 1 To mintNUserRefs
            If mUserRefs(intI).CaptionMatches(vstrCaption) Then
                RefOfCaption = mUserRefs(intI)
                Exit Function
            End If
        Next

        ' reference not found
        RefOfCaption = Nothing

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' return number of referenced Wikis
    ' ----------------------------------------------------------------------------------------------------
    Friend ReadOnly Property Count() As Integer
        Get
            Count = mintNOfficialRefs + mintNUserRefs
        End Get
    End Property


    ' ----------------------------------------------------------------------------------------------------
    ' return a Wiki reference by its index
    ' ----------------------------------------------------------------------------------------------------
    Friend Function Ref(ByVal vintIRef As Integer) As clsWikiRef

        ' Out of range, including 0, gives Nothing.
        If vintIRef < 1 Or vintIRef > (mintNOfficialRefs + mintNUserRefs) Then
            UnexpectedCase("")
            Ref = Nothing
        ElseIf vintIRef <= mintNOfficialRefs Then
            Ref = mOfficialRefs(vintIRef)
        Else
            ' The combined index covers the official refs first, then the user refs. With 3
            ' official and 2 user refs, index 4 maps to mUserRefs(1). This matches the item order
            ' in ToCbo, so combo item i (0-based) is Ref(i + 1).
            Ref = mUserRefs(vintIRef - mintNOfficialRefs)
        End If

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' prepare to be disposed. Remove back references to this parent
    ' ----------------------------------------------------------------------------------------------------
    Friend Sub DisposeIndex1()

        Dim intI As Integer

        ' remove back reference from official Wikis to this parent
        For intI = 1 To mintNOfficialRefs
            mOfficialRefs(intI).DisposeIndex1()
        Next

        ' remove back reference from user-generated Wikis to this parent
        For intI = 1 To mintNUserRefs
            mUserRefs(intI).DisposeIndex1()
        Next

    End Sub


    ' ####################################################################################################
    ' remember and wait caused by prior requests
    ' ####################################################################################################


    ' ----------------------------------------------------------------------------------------------------
    ' Remember when last POST request was sent to Wiki server. Increase counter
    ' ----------------------------------------------------------------------------------------------------
    Private Shared mdtmPostRequestTime() As Date
    Private Shared mstrPostRequestBaseURL() As String
    Private Shared mintNPostRequest As Integer      ' number of remembered request times
    ''' <summary>
    ''' Appends until a base URL has two entries, then overwrites the older one. This keeps the list
    ''' bounded by twice the number of distinct wikis posted to. The arrays are Shared, so the
    ''' history survives when gWikiRefs is replaced.
    ''' </summary>
    Friend Shared Sub RememberPostRequestTime(ByVal vstrWikiBaseURL As String)

        Dim pintI As Integer
        ' Holds up to two found indices in elements 1 and 2. Element 0 is unused.
        Dim pintI2(2) As Integer
        Dim pintN As Integer
        Dim pintIRequest As Integer

        ' find index of past request time
        pintN = 0
        If mintNPostRequest > 0 Then
            For pintI = 1 To mintNPostRequest
                ' Only the first two entries for this base URL are looked for, and they are
                ' compared by exact string equality. Each wiki keeps at most two remembered POST
                ' times, found in index order from oldest to newest.
                If mstrPostRequestBaseURL(pintI) = vstrWikiBaseURL Then
                    pintN = pintN + 1
                    pintI2(pintN) = pintI
                    If pintN = 2 Then Exit For
                End If
            Next
        End If

        ' determine index of this past request time
        Select Case pintN
            Case 0, 1
                ' fewer than two found; append past request time 
                mintNPostRequest = mintNPostRequest + 1

                ' enlarge array if required
                If (mdtmPostRequestTime Is Nothing) OrElse (mdtmPostRequestTime.Length <= mintNPostRequest) Then
                    ' The array grows by about half when full. The Double is converted with
                    ' banker's rounding: at count 1 the upper bound becomes 2, at count 3 it
                    ' becomes 4 and at count 5 it becomes 8. Index 0 is never used.
                    ReDim Preserve mdtmPostRequestTime(mintNPostRequest * 1.5)
                    ReDim Preserve mstrPostRequestBaseURL(mintNPostRequest * 1.5)
                End If

                ' use new index
                pintIRequest = mintNPostRequest

            Case 2
                ' two prior requests were found
                ' remove the prior request time from the array
                mdtmPostRequestTime(pintI2(1)) = mdtmPostRequestTime(pintI2(2))
                mstrPostRequestBaseURL(pintI2(1)) = mstrPostRequestBaseURL(pintI2(2))
                ' Slot pintI2(1) now holds the older surviving time and pintI2(2) receives the
                ' current one, so the lower index of a base URL always stays the older entry.
                ' NextPostRequestDelay relies on this order.
                pintIRequest = pintI2(2)

            Case Else
                UnexpectedCase("")
        End Select

        ' add current request time
        mdtmPostRequestTime(pintIRequest) = Now
        mstrPostRequestBaseURL(pintIRequest) = vstrWikiBaseURL

    End Sub


    ' ----------------------------------------------------------------------------------------------------
    ' return minimum delay due to previous post requests to the same Wiki before
    ' sending the next POST request to that server. This is the time (seconds) which
    ' must still pass after the second most recent post request. If enough time has
    ' passed since the second most recent post request, it returns 0 since
    ' no further delay is required.
    ' ----------------------------------------------------------------------------------------------------
    Friend Shared Function NextPostRequestDelay(ByVal vWikiRef As clsWikiRef) As Double

        ' Window length in seconds during which at most two posts per wiki are allowed.
        Dim pdblDelay As Double = 100 'seconds
        Dim pintN As Integer    ' number of prior posts
        Dim pintIPostReq() As Integer
        Dim pintI As Integer
        Dim pdblSecondsSinceOldestPost As Double

        ReDim pintIPostReq(2)

        ' find the index of the previous post until max 2 previous posts are found
        pintN = 0
        If mintNPostRequest > 0 Then
            For pintI = 1 To mintNPostRequest
                If mstrPostRequestBaseURL(pintI) = vWikiRef.mstrBaseURL Then
                    pintN = pintN + 1
                    pintIPostReq(pintN) = pintI
                    If pintN = 2 Then Exit For
                End If
            Next pintI
        End If

        ' decide whether to wait for post request
        Select Case pintN
            Case 0, 1
                ' there were fewer than 2 prior posts. No delay required
                NextPostRequestDelay = 0

            Case 2
                'there were 2 prior posts. Check the time of the second most recent
                pdblSecondsSinceOldestPost = Now.Subtract(mdtmPostRequestTime(pintIPostReq(1))).TotalSeconds

                ' post permitted (more than pdblDelay seconds since previous post)?
                If pdblSecondsSinceOldestPost >= pdblDelay Then
                    ' yes
                    NextPostRequestDelay = 0

                Else
                    ' no, has to wait. Return rest of delay
                    NextPostRequestDelay = pdblDelay - pdblSecondsSinceOldestPost
                End If

            Case Else
                UnexpectedCase("")
                NextPostRequestDelay = 0
        End Select

    End Function


    ' ----------------------------------------------------------------------------------------------------
    ' return caption of the first official wiki caption. Return "" if no wiki available
    ' ----------------------------------------------------------------------------------------------------
    Friend Shared Function FirstOfficialWikiCaption() As String

        If gWikiRefs Is Nothing Then Return ""
        ' Returns "" both when nothing is loaded and when the server list has no official refs.
        If gWikiRefs.mintNOfficialRefs > 0 Then
            Return gWikiRefs.mOfficialRefs(1).mstrCaption
        Else
            Return ""
        End If

    End Function

End Class
