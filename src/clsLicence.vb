' Keeps one licence record (clsLicenceLang) per language slot in menuLicLang and sets its default
' enablement from the publisher and access type. The table is stored in a text file: SaveLangTable
' writes header numbers, the highest slot index and then each record in slot order, and
' LoadLangTable reads them back by position. After loading, or when no file exists, licence counts
' are recomputed. Login, the logout methods, NewUser and TimerTick pass calls on to the
' per-language records. Almost every member first asks gAccess.RequiresLicence and does nothing
' when no licence is needed.
Option Strict Off
Option Explicit On
Friend Class clsLicence
	Friend Const mintCUSTOMER_ID_MIN_LEN As Integer = 5
	
	''' <summary>
	''' Set by the public constructor only after the chained private constructor returns, so it is
	''' Nothing while the records are built; each RequiresLicence check receives it.
	''' </summary>
	Private mParentInstallInfo As clsInstallInfo
	
	Private mstrLangTablePathFile As String
	Private mstrSLic As String
	''' <summary>
	''' Holds mintM_LIC_LANG + 1 entries indexed by menuLicLang value, with Sum at 0; None (-1) has
	''' no slot.
	''' </summary>
	Friend mLang(mintM_LIC_LANG) As clsLicenceLang
	
	''' <summary>
	''' The member values are array indexes and the order in which records are written and read
	''' back, so inserting a member shifts every later record in existing files.
	''' </summary>
	Friend Enum menuLicLang
		None = -1
		Sum
		Deu
		Eng
		Fra
		Gri
		Heb
		Ita
		Lat_BrVR
		Por
		Rus
		Spa
		Tür
		Bus
		Tec
		The
		Lat_LKG
	End Enum
	''' <summary>
	''' Highest slot index; a language added after Lat_LKG must also be made the new maximum here.
	''' </summary>
	Friend Const mintM_LIC_LANG As Integer = menuLicLang.Lat_LKG
	
	
	Friend Sub New(ByVal vInstallInfo As clsInstallInfo)
        ' Builds the table from the common licence file location and the licence path, then stores
        ' the parent for the later RequiresLicence checks.
        Me.New(vInstallInfo.File(clsFile.menuLocation.Common, clsFile.menuType.Licence, Nothing, False), vInstallInfo.mstrPathLicence)
		mParentInstallInfo = vInstallInfo
	End Sub
	
    Private Sub New(ByVal vLangTableFile As clsFile, ByVal vstrLicPath As String)
        Dim x As Integer
        Dim blnDeu As Boolean
        Dim blnLKG As Boolean

        Dim blnVRMDefault As Boolean

        mstrLangTablePathFile = vLangTableFile.PathFile
        mstrSLic = vstrLicPath


        blnDeu = False
        blnLKG = False

        blnVRMDefault = False
        ' LKG with a USA access type enables only Deu; other LKG access enables Eng, Fra, Ita, Spa
        ' and Bus; BrVR and VR enable The. Any other publisher is reported, and all three flags
        ' stay False.
        Select Case gAccess.Publisher
            Case genuPublisher.LKG
                If (gAccess.Type = clsAccess.menuType.Logisch_USA Or gAccess.Type = clsAccess.menuType.LogischUSATest10Days) Then
                    blnDeu = True
                Else
                    blnLKG = True
                End If
            Case genuPublisher.BrVR, genuPublisher.VR
                blnVRMDefault = True
            Case Else : UnexpectedCase("")
        End Select

        ' The third constructor argument is the record's default flag; Sum always gets True, and
        ' Por, Rus, Tür and Tec fall to the Else branch with False.
        For x = 0 To mintM_LIC_LANG
            Select Case CType(x, menuLicLang)
                Case menuLicLang.Sum
                    mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), True)
                Case menuLicLang.Deu
                    mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), blnDeu)
                Case menuLicLang.Eng, menuLicLang.Fra, menuLicLang.Ita, menuLicLang.Spa, menuLicLang.Bus
                    mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), blnLKG And Not blnDeu)
                Case menuLicLang.Lat_LKG
                    ' Lat_LKG also requires at least version V6, so LKG on an older version leaves
                    ' it False.
                    mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), blnLKG And gAccess.VersionMin(genuVersion.V6))
                Case menuLicLang.Gri, menuLicLang.Heb, menuLicLang.Lat_BrVR
                    mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), False)
                Case menuLicLang.The
                    mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), blnVRMDefault)
                Case Else : mLang(x) = New clsLicenceLang(mstrSLic, CType(x, menuLicLang), False)
            End Select
        Next

    End Sub
	
	
	Friend Sub SaveLangTable()
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Exit Sub
        End If

        Dim fs As System.IO.FileStream
        Dim sw As System.IO.StreamWriter


        Dim x As Integer


        fs = Nothing
        sw = Nothing

        Try


            'create directories
            CreateDirTree(mstrLangTablePathFile, True)

            'open file
            fs = New System.IO.FileStream(mstrLangTablePathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            ' FileMode.Create truncates an existing file, so each save rewrites the whole table.
            sw = New System.IO.StreamWriter(fs, gencIO)


            ' The first number is the file version that LoadLangTable checks (30000 passes its <=
            ' 40050 test); the second is read back but not checked.
            sw.WriteLine(DataStr(30000))
            sw.WriteLine(DataStr(40050)) 'VersionInitial 2.1.2.Break 
            ' Stores the highest index, not a count, because the loader loops 0 To that value
            ' inclusive.
            sw.WriteLine(DataStr(mintM_LIC_LANG))
            For x = 0 To mintM_LIC_LANG
                mLang(x).SaveLicence(sw)
            Next

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, mstrLangTablePathFile, "")
        Finally
            ' Runs on success and on failure; exceptions are only reported through ErrorMsg, so
            ' callers see no error.
            SecureClose(sw, fs)
        End Try

    End Sub
	
	
	Friend Sub LoadLangTable(ByVal veintVersion As genuVersion)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                ' Tables from V1 and V2 are not supported by this loader.
                UnexpectedCase("")
            Case Else
                'if it is pub=lkg and not MultiUser then return
                If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
                    Exit Sub
                End If

                Dim fs As System.IO.FileStream
                Dim sr As System.IO.StreamReader


                Dim x As Integer
                Dim intFileVersionColorScheme As Integer
                Dim intFileVersion As Integer
                Dim intN As Integer
                Dim strLine1 As String
                Dim strLine2 As String

                fs = Nothing
                sr = Nothing


                ' With no table file, counts are still calculated from the constructor defaults.
                If Not FileExists(mstrLangTablePathFile) Then
                    LangTableLoadCalcNLicence()
                    Exit Sub
                End If
                Try

                    'open file
                    fs = New System.IO.FileStream(mstrLangTablePathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    sr = New System.IO.StreamReader(fs, gencIO)

                    intFileVersion = DataInt(sr.ReadLine, 0)
                    intFileVersionColorScheme = DataInt(sr.ReadLine, 0)
                    ' A file written by SaveLangTable (version 30000) is read; version 40051
                    ' raises VersionError and jumps to LangTableSave, which also skips the recount
                    ' below.
                    If intFileVersion <= 40050 Then

                        'init
                        strLine1 = "" 'license
                        strLine2 = "" 'user

                        intN = DataInt(sr.ReadLine, 0)
                        ' A file whose max index is 17 against a current 16 has its extra record
                        ' consumed by LoadLicenceDummy to keep the reader in step; a shorter file
                        ' leaves later slots with their defaults.
                        For x = 0 To intN
                            If x <= mintM_LIC_LANG Then
                                mLang(x).LoadLicence(veintVersion, sr)
                            Else
                                clsLicenceLang.LoadLicenceDummy(veintVersion, sr)
                            End If
                        Next x

                    Else : VersionError(mstrLangTablePathFile, intFileVersion)
                        GoTo LangTableSave
                    End If

                    ' Leaves the Try through Finally and falls into LangTableCalcNLicence, so a
                    ' successful load and a caught exception both end with the recount.
                    Exit Try
                Catch ex As Exception
                    ErrorMsg(genuErrorLevel.High, ex, mstrLangTablePathFile, "")
                Finally
                    SecureClose(sr, fs)
                End Try


LangTableCalcNLicence:
                LangTableLoadCalcNLicence()
LangTableSave:

        End Select

        
    End Sub

    Private Sub LangTableLoadCalcNLicence()
        Dim x As Integer
        'if it is pub=lkg and not MultiUser then return
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Exit Sub
        End If
        ' Sum's count is cleared first; the loop runs downward, so every language passes its count
        ' to Sum before Sum itself, at index 0, is processed last.
        mLang(menuLicLang.Sum).mintNLicence = 0
        For x = mintM_LIC_LANG To 0 Step -1
            mLang(x).CalcNLicence(mLang(menuLicLang.Sum))
        Next x
    End Sub
	
	Friend ReadOnly Property LangTablePathFile() As String
		Get
			LangTablePathFile = mstrLangTablePathFile
		End Get
	End Property
	
	
	Friend Function Login(ByVal veintLicLang As menuLicLang, ByVal vblnShowErrMsg As Boolean, ByVal vblnUseVoc As Boolean, ByVal vblnUseDict As Boolean, ByVal vblnUseHAPI As Boolean, ByVal vintUserID As Integer, ByVal vUser As clsUser) As Boolean
        Dim strAppTitle As String
        Dim LL As clsLicenceLang

        ' Under a language limit, None and Sum are always allowed; any other language must equal
        ' the limit, or the user sees a message about needing the full version and False is
        ' returned.
        If gAccess.LimitToLang <> menuLicLang.None Then
            Select Case veintLicLang
                Case menuLicLang.None, menuLicLang.Sum
                    'allow this
                Case Else
                    If veintLicLang <> gAccess.LimitToLang Then
                        strAppTitle = gInstallInfo.ProgramTitle(False, True, gAccess) & " " & clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1)
                        MsgBoxNormal(Ty("Um die mitgelieferten Inhalte anderer Sprachen zu öffnen, benötigen Sie die Vollversion!§07259§"), MsgBoxStyle.OkOnly, strAppTitle)
                        Return False
                    End If
            End Select
        End If

        'if it is pub=lkg and not MultiUser then return
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Return True
        End If

        If veintLicLang = menuLicLang.None Then
            Return True
        End If

        ' None has already returned, so the cast gives a valid index of 0 or more; a missing
        ' record is reported but counted as a successful login.
        LL = mLang(CType(veintLicLang, Integer))
        If LL Is Nothing Then
            UnexpectedCase("")
            Return True
        Else
            Return LL.Login(vblnShowErrMsg, vblnUseVoc, vblnUseDict, vblnUseHAPI, vintUserID, vUser)
        End If

    End Function
	
	Friend Sub LogoutAll(ByVal vintUserID As Integer)
		Dim x As Short
		'if it is pub=lkg and not MultiUser then return
		If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
			Exit Sub
		End If
		' Runs downward through every slot, Sum included, and logs out only records with user
		' access, shutting down vocabulary, dictionary and HAPI together.
		For x = mintM_LIC_LANG To 0 Step -1
			If mLang(x).mblnUserAccess Then
                Logout(x, True, True, True, vintUserID)
			End If
		Next 
	End Sub

    Private Sub Logout(ByVal vintILL As Integer, ByVal vblnShutDownVoc As Boolean, ByVal vblnShutDownDict As Boolean, ByVal vblnShutDownHAPI As Boolean, ByVal vintUserID As Integer)
        'if it is pub=lkg and not MultiUser then return
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Exit Sub
        End If

        ' Indexes outside 0 to mintM_LIC_LANG are ignored.
        If vintILL < 0 Or vintILL > mintM_LIC_LANG Then
            Exit Sub
        End If
        mLang(vintILL).Logout(vblnShutDownVoc, vblnShutDownDict, vblnShutDownHAPI, vintUserID)
    End Sub

    Friend Sub NewUser()
        Dim x As Integer

        'if it is pub=lkg and not MultiUser then return
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Exit Sub
        End If

        For x = 0 To mintM_LIC_LANG
            ' Clears the user state of every record, Sum included.
            mLang(x).ClearUser()
        Next
    End Sub

    Friend Shared Function LangOfTrainFile(ByVal vstrITrainFile As String) As menuLicLang
        'Feature 2330: Lizenz-Voraussetzungen während Import - keiner der LKG-Dateien sind deutsch
        If StrEndsWith(vstrITrainFile, "-LKG", True) Then
            ' The language comes from the suffix plus the first seven characters in lower case,
            ' e.g. "Fra-Kon…-LKG" gives "fra-kon" and Fra; files matching no case give None, which
            ' Login accepts without checking a licence.
            Select Case LCase(Left(vstrITrainFile, 7))
                Case "eng-gru", "eng-der", "eng-net", "eng-red"
                    Return menuLicLang.Eng
                Case "fra-gru", "fra-der", "fra-cou", "fra-kon"
                    Return menuLicLang.Fra
                Case "ita-gru", "ita-der", "ita-all", "ita-kon"
                    Return menuLicLang.Ita
                Case "spa-gru", "spa-der", "spa-enc", "spa-kon"
                    Return menuLicLang.Spa

                Case "eng-bus", "eng-bek"
                    Return menuLicLang.Bus

                Case Else
                    Return menuLicLang.None
            End Select
        ElseIf StrEndsWith(vstrITrainFile, "-VR", True) Then
            ' Every listed VR prefix maps to The.
            Select Case LCase(Left(vstrITrainFile, 7))
                Case "gri-reh", "alt-reh"
                    Return menuLicLang.The
                Case "heb-stä", "alt-stä"
                    Return menuLicLang.The
                Case "lat-com"
                    Return menuLicLang.The
                Case Else
                    Return menuLicLang.None
            End Select
        Else
            Return menuLicLang.None
        End If
    End Function

    Friend Sub LogoutPart(ByVal vblnAllVoc As Boolean, ByVal vblnAllDict As Boolean, ByVal vblnAllHAPI As Boolean, ByVal vintUserID As Integer)
        Dim x As Integer
        'if it is pub=lkg and not MultiUser then return
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Exit Sub
        End If
        ' Starts at 1, so unlike LogoutAll the Sum record is skipped, and it calls the records
        ' directly with the caller's shutdown flags.
        For x = 1 To mintM_LIC_LANG
            If mLang(x).mblnUserAccess Then
                mLang(x).Logout(vblnAllVoc, vblnAllDict, vblnAllHAPI, vintUserID)
            End If
        Next
    End Sub

    Friend Shared Function LangOfHAPI(ByVal veintHAPILang As clsHAPI.menuLang) As menuLicLang
        Select Case veintHAPILang
            ' US and UK map to None, so Login lets English HAPI use through without checking a
            ' licence.
            Case clsHAPI.menuLang.US, clsHAPI.menuLang.UK
                Return menuLicLang.None
            Case clsHAPI.menuLang.FR
                Return menuLicLang.Fra
            Case clsHAPI.menuLang.IT
                Return menuLicLang.Ita
            Case clsHAPI.menuLang.SP
                Return menuLicLang.Spa
            Case Else
                Return menuLicLang.None
        End Select
    End Function

    Friend Function TimerTick(ByVal vblnPreLogin As Boolean, ByVal vintUserID As Integer) As Boolean
        Dim intN As Integer
        Dim L As Integer
        Dim blnSave As Boolean

        'if it is pub=lkg and not MultiUser then return
        If Not gAccess.RequiresLicence(mParentInstallInfo, False) Then
            Return False
        End If

        ' Before login, every record's pre-login tick runs, because Or does not short-circuit, and
        ' True is returned if any record reported True.
        If vblnPreLogin Then
            blnSave = False
            For L = 0 To mintM_LIC_LANG
                blnSave = blnSave Or mLang(L).TimerTickBeforeLogin()
            Next
            Return blnSave
        Else
            ' After login each record ticks with the user ID, and the result is always False.
            For L = 0 To mintM_LIC_LANG
                mLang(L).TimerTick(vintUserID)
            Next
            Return False
        End If
    End Function


End Class
