' Tracks, for each product and program version, the earliest and latest dates the program was
' used, plus a penalty for clock changes, and derives the remaining test days from them. clsLimits
' owns a grid of clsLimit entries indexed by version (from 3 up to the version count) and by
' product number, and writes or reads the whole grid as text lines through Save and Load. Each
' clsLimit can also compare its earliest date with a first-run date kept outside that file, either
' in a machine registry value or in a small binary file under the application data folder.
' clsLimitsRegMode2File handles that binary file.
Option Strict Off
Option Explicit On

Friend Class clsLimits
	
	'Purpose
	'This class stores a key registry date and handles expired usage.
	'Modes are: Registry / File
	
	'Do not use deny testfiles anymore, use usage date
	'The limits are stored in a separate file, for each product and version.
	
	'List of possible products
	'Never change the enum values, which are stored in the limit files
    Friend Enum menuProduct
        ''' <summary>
        ''' None (-1) marks a grid slot without a product; LicLangOfProduct gives it no language,
        ''' and Limit returns Nothing for it.
        ''' </summary>
        None = -1
        Soldezo_En_OLD = 1
        COM_En = 2
        COM_Fr = 3
        COM_It = 4
        COM_Sp = 5
        COM_Bu = 6
        DALMEBEX_Bu = 7
        BriteTro_En = 8
        BriteTro_Fr = 9
        BriteTro_It = 10
        BriteTro_Sp = 11
        BriteTro_Bu = 12
        Soldezo_En = 13
        Soldezo_Fr = 14
        Soldezo_It = 15
        Soldezo_Sp = 16
        Welretra_Bu = 17
        Welretra_En = 18
        Logisch_A1 = 19
        Logisch_USA_A1 = 20
        ' Further names of the products above, as some windows name them.
        Softwareload_En = Soldezo_En
        Softwareload_Fr = Soldezo_Fr
        Softwareload_It = Soldezo_It
        Softwareload_Sp = Soldezo_Sp
        PCWelt_En = BriteTro_En
        PCWelt_Fr = BriteTro_Fr
        PCWelt_It = BriteTro_It
        PCWelt_Sp = BriteTro_Sp
        PCWelt_Bu = BriteTro_Bu
        FAZ_Bu = DALMEBEX_Bu
        Babla_En = Welretra_En
        Babla_Bu = Welretra_Bu
    End Enum

    ''' <summary>
    ''' This is the highest product number (20). New uses it as the product width of the grid, so
    ''' slots 1 to 20 each get their own product.
    ''' </summary>
    Friend Const mintM_PRODUCT As Integer = menuProduct.Logisch_USA_A1

    ''' <summary>
    ''' Aliases fall into the same case as their base product because they share its value.
    ''' </summary>
    Friend Shared Function LicLangOfProduct(ByVal veintTestProduct As clsLimits.menuProduct) As clsLicence.menuLicLang
        Select Case veintTestProduct
            Case menuProduct.COM_En, menuProduct.BriteTro_En, menuProduct.Soldezo_En, menuProduct.Welretra_En : Return clsLicence.menuLicLang.Eng
            Case menuProduct.COM_Fr, menuProduct.BriteTro_Fr, menuProduct.Soldezo_Fr : Return clsLicence.menuLicLang.Fra
            Case menuProduct.COM_It, menuProduct.BriteTro_It, menuProduct.Soldezo_It : Return clsLicence.menuLicLang.Ita
            Case menuProduct.COM_Sp, menuProduct.BriteTro_Sp, menuProduct.Soldezo_Sp : Return clsLicence.menuLicLang.Spa
            Case menuProduct.COM_Bu, menuProduct.DALMEBEX_Bu, menuProduct.BriteTro_Bu, menuProduct.Welretra_Bu : Return clsLicence.menuLicLang.Bus
            Case menuProduct.Logisch_A1, menuProduct.Logisch_USA_A1, menuProduct.Soldezo_En_OLD : Return clsLicence.menuLicLang.None 'Not visible for user
            Case menuProduct.None : Return clsLicence.menuLicLang.None
            Case Else : UnexpectedCase("")
        End Select
    End Function

    'NEVER CHANGE THE ORDER OF THE ENUM VALUES.
	'menuType
	'Mode1: There is only one common file for all users.
	'Mode2: There are two files. The common file stores deny testfiles. The user file stores the usage date
    Friend Enum menuType
        Common
        User
    End Enum
	
	''' <summary>
	''' Sets the line layout used by every clsLimit in Save and Load. Only Common writes and reads
	''' the penalty line, so a file must be loaded with the same type it was saved with, or every
	''' later line shifts.
	''' </summary>
	Friend meintType As menuType
	
	''' <summary>
	''' The grid is indexed (version, product). Index 0 in both dimensions and versions below
	''' mintVERSION_MIN stay Nothing, because every loop starts at mintVERSION_MIN and at 1.
	''' </summary>
	Private mLimit(,) As clsLimit
	
	Private mintNVersion As Integer
	Private mintNLimit As Integer
	Private Const mintVERSION_MIN As Integer = 3
	
    Friend Const meintREGISTRY_MODE As menuRegistryMode = menuRegistryMode.Mode2_File

    Friend Enum menuRegistryMode
        Mode1_Registry
        Mode2_File
    End Enum
	
	Friend Sub New(ByVal veintType As menuType)
		
		meintType = veintType
        Initialize(6, mintM_PRODUCT)
		
	End Sub
	
	''' <summary>
	''' ReDim without Preserve replaces the whole grid, so any dates held before are dropped. Slots
	''' past the highest known product get product None.
	''' </summary>
	Private Sub Initialize(ByVal vintNVersion As Integer, ByVal vintNLimit As Integer)
		
		Dim intVersion As Integer
		Dim intLimit As Integer
		
		mintNVersion = vintNVersion
		mintNLimit = vintNLimit
		
		ReDim mLimit(mintNVersion, mintNLimit)
		For intVersion = mintVERSION_MIN To mintNVersion
            For intLimit = 1 To mintNLimit
                If intLimit <= mintM_PRODUCT Then
                    mLimit(intVersion, intLimit) = New clsLimit(Me, intVersion, CType(intLimit, menuProduct))
                Else
                    mLimit(intVersion, intLimit) = New clsLimit(Me, intVersion, menuProduct.None)
                End If
            Next intLimit
        Next intVersion
		
	End Sub
	
	Friend Sub Reset()
		
		Dim intVersion As Integer
		Dim intLimit As Integer
		
		For intVersion = mintVERSION_MIN To mintNVersion
			For intLimit = 1 To mintNLimit
				mLimit(intVersion, intLimit).ResetToEmpty()
			Next intLimit
        Next intVersion
		
	End Sub
	
	''' <summary>
	''' Returns Nothing for product None or for a version outside mintVERSION_MIN to the version
	''' count; otherwise it returns the grid slot directly.
	''' </summary>
	Private ReadOnly Property Limit(ByVal veintVersion As genuVersion, ByVal veintProduct As menuProduct) As clsLimit
		Get
			
			If veintProduct = menuProduct.None Then
				Return Nothing
				
			ElseIf veintVersion < mintVERSION_MIN Or veintVersion > mintNVersion Then 
				Return Nothing
				
			Else
				Return mLimit(veintVersion, veintProduct)
				
			End If
			
		End Get
	End Property
	
	''' <summary>
	''' Always reads the V5 column for the current test product, so the result is Nothing when that
	''' product is None.
	''' </summary>
	Friend ReadOnly Property LimitOfTestProduct() As clsLimit
		Get
			
			LimitOfTestProduct = Limit(genuVersion.V5, gAccess.TestProduct)
			
		End Get
	End Property
	
	''' <summary>
	''' Layout: a version count line, a product count line, then each slot from version 3 and
	''' product 1 upward, with product varying fastest. Load walks the same order.
	''' </summary>
	Friend Sub Save(ByVal swr As System.IO.StreamWriter)
		
		Dim intVersion As Integer
		Dim intLimit As Integer
		
		swr.WriteLine(DataStr(mintNVersion))
		swr.WriteLine(DataStr(mintNLimit))
		For intVersion = mintVERSION_MIN To mintNVersion
			For intLimit = 1 To mintNLimit
				Call mLimit(intVersion, intLimit).Save(swr)
			Next intLimit
		Next intVersion
		
	End Sub
	
	''' <summary>
	''' The file version decides which version columns are present. Below 30025 nothing is read and
	''' the grid is only blanked. Below 40000 only version 3 is present, and below 40019 only
	''' version 4, both without a version count line. From 40019 on, the count line gives the last
	''' version and columns run from 3.
	''' </summary>
	Friend Sub Load(ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)
		
		Dim intVersion As Integer
		Dim intLimit As Integer
		Dim intVersionMin As Integer
		Dim intVersionMax As Integer
		Dim intNLimit As Integer
		
		If vintFileVersion < 30025 Then
			Call Reset()
			Exit Sub
			
		ElseIf vintFileVersion < 40000 Then 
			intVersionMin = 3
			intVersionMax = 3
			
		ElseIf vintFileVersion < 40019 Then 
			intVersionMin = 4
			intVersionMax = 4
			
		Else
			intVersionMin = 3
			intVersionMax = DataInt(srd.ReadLine, 0)
			
		End If
		
		intNLimit = DataInt(srd.ReadLine, 0)
		' A file with more versions or products than the grid grows it to the larger size in each
		' dimension. For example, a file with 8 versions and 22 products read into a 6 x 20 grid
		' gives 8 x 22; a smaller file leaves the size unchanged.
		If intVersionMax > mintNVersion Or intNLimit > mintNLimit Then
			Call Initialize(MaxInt(intVersionMax, mintNVersion), MaxInt(intNLimit, mintNLimit))
		End If
		' Every slot is blanked first, so versions or products missing from the file end up empty
		' instead of keeping older dates.
		Call Reset()
		Try
			For intVersion = intVersionMin To intVersionMax
				For intLimit = 1 To intNLimit
					Call mLimit(intVersion, intLimit).Load(srd)
				Next intLimit
            Next intVersion
			
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
		
	End Sub
	
End Class

''' <summary>
''' Holds the usage window and penalty of one product and version, and reconciles its start with the
''' stored first-run date.
''' </summary>
Friend Class clsLimit
	
	'Stores the registry key value PL1 Date or the file Usage Date
	
	Private mParentLimits As clsLimits
	
	Private mintVersion As Integer
	Private meintProduct As clsLimits.menuProduct
	
	
	'Usage date of the first test
	Private mdtmUsageDateEarliest As Date
	
	'Latest date of any usage of the program
	Private mdtmUsageDateLatest As Date
	
	'Denotes the time, the user has changed the date forward an back for testing purposes
	Private mdblUsageDatePenalty_d As Double
	
	
	Friend Sub New(ByVal vParentLimits As clsLimits, ByVal vintVersion As Integer, ByVal veintProduct As clsLimits.menuProduct)
		
		mParentLimits = vParentLimits
		mintVersion = vintVersion
		meintProduct = veintProduct
		
	End Sub
	
	''' <summary>
	''' Starts a new window at this moment with no penalty.
	''' </summary>
	Friend Sub ResetToNow()
		
		mdtmUsageDateEarliest = System.DateTime.Now
		mdtmUsageDateLatest = System.DateTime.Now
		
		mdblUsageDatePenalty_d = 0
		
	End Sub
	
	''' <summary>
	''' DtmMinValue stands for "never used"; RefreshUsageDate and RemainingDaysOfUsage test against
	''' it.
	''' </summary>
	Friend Sub ResetToEmpty()
		
		mdtmUsageDateEarliest = DtmMinValue
        mdtmUsageDateLatest = DtmMinValue
		mdblUsageDatePenalty_d = 0
		
	End Sub
	
	''' <summary>
	''' Two date lines are always written; the penalty line is written only for the Common type,
	''' matching Load.
	''' </summary>
	Friend Sub Save(ByVal swr As System.IO.StreamWriter)
		
		swr.WriteLine(DataStr(mdtmUsageDateEarliest))
		swr.WriteLine(DataStr(mdtmUsageDateLatest))
		
		If mParentLimits.meintType = clsLimits.menuType.Common Then
			swr.WriteLine(DataStr(mdblUsageDatePenalty_d))
		End If
		
	End Sub
	
	Friend Sub Load(ByVal srd As System.IO.StreamReader)
		
		mdtmUsageDateEarliest = DataDtm(srd.ReadLine)
		mdtmUsageDateLatest = DataDtm(srd.ReadLine)
		
		If mParentLimits.meintType = clsLimits.menuType.Common Then
			mdblUsageDatePenalty_d = DataDbl(srd.ReadLine, 0)
		End If
		
	End Sub
	
	''' <summary>
	''' With penalties on, if the clock reads earlier than the latest recorded use, the gap is added
	''' to the penalty and latest is pulled back to now. For example, latest 10 June and now 7 June
	''' add 3 penalty days. Then earliest becomes now if it was unset or moves back to now if now is
	''' earlier, and latest moves forward to now.
	''' </summary>
	Friend Sub RefreshUsageDate(ByVal vblnGivePenalty As Boolean)
		
		If vblnGivePenalty Then
			
			If mdtmUsageDateLatest > Now Then
				
				mdblUsageDatePenalty_d = mdblUsageDatePenalty_d + mdtmUsageDateLatest.Subtract(Now).TotalDays
				mdtmUsageDateLatest = Now
			End If
			
		End If
		
		If mdtmUsageDateEarliest > DtmMinValue Then
			mdtmUsageDateEarliest = MinDtm(mdtmUsageDateEarliest, Now)
		Else
			mdtmUsageDateEarliest = Now
		End If
		
		mdtmUsageDateLatest = MaxDtm(mdtmUsageDateLatest, Now)
		
	End Sub
	
	''' <summary>
	''' Merges another slot's window into this one, keeping the earlier start and the later end.
	''' Returns True when either date changed, so the caller knows a write is due.
	''' </summary>
	Friend Function RefreshUsageDate(ByVal vLimit As clsLimit) As Boolean
		
		Return RefreshUsageDate(vLimit.mdtmUsageDateEarliest, vLimit.mdtmUsageDateLatest)
		
	End Function

    Private Function RefreshUsageDate(ByVal vdtmUsageDateEarliest As Date, ByVal vdtmUsageDateLatest As Date) As Boolean

        Dim blnWriteNeeded As Boolean

        blnWriteNeeded = False
        ' An unset incoming date is ignored, while an unset own earliest date is always replaced
        ' by a set incoming one.
        If vdtmUsageDateEarliest > DtmMinValue AndAlso (vdtmUsageDateEarliest < mdtmUsageDateEarliest Or mdtmUsageDateEarliest <= DtmMinValue) Then
            mdtmUsageDateEarliest = vdtmUsageDateEarliest
            blnWriteNeeded = True
        End If
        If vdtmUsageDateLatest > DtmMinValue AndAlso vdtmUsageDateLatest > mdtmUsageDateLatest Then
            mdtmUsageDateLatest = vdtmUsageDateLatest
            blnWriteNeeded = True
        End If
        RefreshUsageDate = blnWriteNeeded

    End Function
	
	''' <summary>
	''' Compares this slot's earliest use with the first-run date kept outside the limits file and
	''' merges the two. The outside date is rewritten when it is missing or later than the own
	''' earliest use.
	''' </summary>
	Friend Sub RefreshRegistryUsageDate()
		
		Dim errLevel As genuErrorLevel
		Dim strAction As String
        Dim limReg As clsLimitsRegMode2File
		Dim dtmRegistryDate As Date
		Dim blnRegistryDateAvailable As Boolean
		Dim strFile As String
		Dim strRegistryKey As String
		Dim strRegistryValue As String
		Dim strPF As String
		Dim blnWriteNeeded As Boolean
		Dim blnSetFirstRunToNewError As Boolean
        Dim dtmFirstRun As Date
        Dim dtmFirstRunVirtual As Date
        Dim blnAskForLoad As Boolean

        If Not (gAccess.WriteUsageDateToRegistryOrFile) Then Exit Sub

        strRegistryValue = ""
        strFile = ""
        limReg = Nothing
        ' meintREGISTRY_MODE is a constant, so only one branch ever runs in a build.
        Select Case clsLimits.meintREGISTRY_MODE
            Case clsLimits.menuRegistryMode.Mode1_Registry
                ' The value name is "FirstRun" for Soldezo_En_OLD; otherwise it is "FirstRun_"
                ' followed by the product number formatted by DataStrDigits.
                If meintProduct = clsLimits.menuProduct.Soldezo_En_OLD Then
                    'There is only one user key. So every Soldezo product stores the value
                    'under "FirstRun".
                    strRegistryValue = "FirstRun"
                Else
                    strRegistryValue = "FirstRun_" & DataStrDigits(CInt(meintProduct), 2, True)
                End If
                blnRegistryDateAvailable = False
                Try
                    Dim objValue As Object

                    ' Any read or decrypt failure counts as no stored date, which leads to a new
                    ' write further down.
                    objValue = My.Computer.Registry.GetValue("HKEY_LOCAL_MACHINE\" & gAccess.RegistryMode1SubKey, strRegistryValue, Nothing)
                    If Not (objValue Is Nothing) Then
                        strRegistryKey = ObjStr(objValue, "", "")
                        dtmRegistryDate = DataDtm(clsCrypt.DeCrypt(clsCrypt.menuType.RegistryDate, strRegistryKey))
                        blnRegistryDateAvailable = True
                    End If
                Catch ex As Exception

                    blnRegistryDateAvailable = False

                End Try

            Case clsLimits.menuRegistryMode.Mode2_File
                ' The file name is "FR" plus the product number formatted the same way, placed in
                ' RegistryMode2Folder under the user's application data folder.
                strFile = "FR" & DataStrDigits(CInt(meintProduct), 2, True)
                strPF = PathAndFile(System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), gAccess.RegistryMode2Folder, strFile)
                blnRegistryDateAvailable = False
                Try
                    limReg = New clsLimitsRegMode2File
                    ' A missing or unreadable file means no stored date; any other result takes
                    ' the decrypted date.
                    Select Case limReg.Load(genuVersion.V5, strPF)
                        Case clsLimitsRegMode2File.menuLoadResult.FileNotFound, clsLimitsRegMode2File.menuLoadResult.LoadError

                        Case Else
                            dtmRegistryDate = limReg.mdtmRegistryDate
                            blnRegistryDateAvailable = True
                    End Select

                Catch ex As Exception

                    blnRegistryDateAvailable = False

                End Try

            Case Else : Call UnexpectedCase("")
        End Select

        blnWriteNeeded = False
        If blnRegistryDateAvailable Then
            ' If the own earliest date is set and earlier than the stored date, the stored date is
            ' moved back to it. For example, stored 5 March and own earliest 1 March write 1
            ' March. Either way, the stored date then widens this slot's window.
            If mdtmUsageDateEarliest < dtmRegistryDate And mdtmUsageDateEarliest > DtmMinValue Then
                dtmFirstRunVirtual = mdtmUsageDateEarliest
                blnWriteNeeded = True
            End If
            Call RefreshUsageDate(dtmRegistryDate, dtmRegistryDate)

        Else
            ' Without a stored date, the new first-run date is the earlier of now and the own
            ' earliest use, and now is merged into the window.
            dtmFirstRunVirtual = Now
            If mdtmUsageDateEarliest > DtmMinValue Then
                dtmFirstRunVirtual = MinDtm(Now, mdtmUsageDateEarliest)
            End If
            Call RefreshUsageDate(Now, Now)
        End If

        ' Nothing is written when a stored date exists and is not later than the own earliest use.
        If blnWriteNeeded Or Not (blnRegistryDateAvailable) Then

            blnSetFirstRunToNewError = False
            Select Case clsLimits.meintREGISTRY_MODE
                Case clsLimits.menuRegistryMode.Mode1_Registry
                    Try
                        My.Computer.Registry.LocalMachine.CreateSubKey(gAccess.RegistryMode1SubKey)
                        My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\" & gAccess.RegistryMode1SubKey, strRegistryValue, clsCrypt.Crypt(clsCrypt.menuType.RegistryDate, DataStr(dtmFirstRunVirtual)))

                    Catch ex As Exception
                        blnSetFirstRunToNewError = True

                    End Try

                Case clsLimits.menuRegistryMode.Mode2_File
                    ' limReg is the object from the load step above; saving replaces the file
                    ' entirely.
                    limReg.mdtmRegistryDate = dtmFirstRunVirtual
                    Select Case limReg.Save(strPF)
                        Case clsLimitsRegMode2File.menuSaveResult.SaveError
                            blnSetFirstRunToNewError = True
                        Case clsLimitsRegMode2File.menuSaveResult.OK
                    End Select

                Case Else : UnexpectedCase("")
            End Select

            ' If the first-run date cannot be recorded, a message box is shown and End stops the
            ' whole program at once.
            If blnSetFirstRunToNewError Then
                Call MsgBoxNormal(Ty("Zugriff verweigert. Das Programm kann auf diesem System leider nicht gestartet werden.§04907§"), MsgBoxStyle.OkOnly, gInstallInfo.ProgramTitle(False, True, gAccess))
                End
            End If

        End If

    End Sub


    ''' <summary>
    ''' Days left equal DaysValid minus the span from earliest use to the later of now and latest
    ''' use, minus any positive penalty. For example, DaysValid 30, earliest 1 June, latest 5 June,
    ''' a clock reading 3 June and a penalty of 2 give 30 - 4 - 2 = 24, so setting the clock back
    ''' does not shorten the span. An unset earliest date gives the full DaysValid.
    ''' </summary>
    Friend Function RemainingDaysOfUsage() As Double

        If mdtmUsageDateEarliest > DtmMinValue Then
            RemainingDaysOfUsage = gAccess.DaysValid - MaxDtm(Now, mdtmUsageDateLatest).Subtract(mdtmUsageDateEarliest).TotalDays - MaxDbl(mdblUsageDatePenalty_d, 0)
        Else
            RemainingDaysOfUsage = gAccess.DaysValid
        End If

    End Function

End Class

''' <summary>
''' Reads and writes a single encrypted first-run date in its own binary file.
''' </summary>
Friend Class clsLimitsRegMode2File
	
	'Stores information
	
	Friend mdtmRegistryDate As Date
	
    Friend Sub New()

        ' The date stays DtmMinValue until Load sets it.
        mdtmRegistryDate = DtmMinValue

    End Sub
	
	Friend Enum menuSaveResult
		SaveError
		OK
	End Enum
	
	Friend Function Save(ByVal vstrPF As String) As menuSaveResult
		
		Dim objFile As System.IO.FileStream
		Dim objBWR As System.IO.BinaryWriter
		
		objFile = Nothing
		objBWR = Nothing
		Try
			Save = menuSaveResult.SaveError
			
			' FileMode.Create truncates an existing file. The result stays SaveError unless all
			' three writes succeed, and Finally closes the writer and stream on every path.
			CreateDirTree(vstrPF, True)
			objFile = New System.IO.FileStream(vstrPF, System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
			objBWR = New System.IO.BinaryWriter(objFile, gencBINARY_READER)
			
			' Layout: two Int32 header values (40031, then 40050), then the encrypted date as a
			' length-prefixed string. Load reads them in the same order.
			objBWR.Write(40031)
			objBWR.Write(40050) 'File version 4.05
			objBWR.Write(clsCrypt.Crypt(clsCrypt.menuType.RegistryDate, DataStr(mdtmRegistryDate)))
			
			Save = menuSaveResult.OK
			
		Catch objEx As Exception
			
			ErrorMsg(genuErrorLevel.OnlyForDeveloper, objEx, vstrPF, "")
			
		Finally
			SecureClose(objBWR, objFile)
			
		End Try
		
	End Function
	
	Friend Enum menuLoadResult
		FileNotFound
		LoadError
		OK
	End Enum
	
	Friend Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As menuLoadResult
		
		Dim objFile As System.IO.FileStream
		Dim objBRD As System.IO.BinaryReader
		Dim intFileVersion As Integer
		
		Dim intIDR As Integer
		
		objFile = Nothing
		objBRD = Nothing
		' A missing file returns FileNotFound without opening anything.
		If Not (FileExists(vstrPathFile)) Then Return menuLoadResult.FileNotFound
		Try
			' Any exception while reading leaves the result LoadError; Finally closes the reader
			' and stream either way.
			Load = menuLoadResult.LoadError
			objFile = New System.IO.FileStream(vstrPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
			objBRD = New System.IO.BinaryReader(objFile, gencBINARY_READER)
			intIDR = objBRD.ReadInt32
			intFileVersion = objBRD.ReadInt32
			
			' Only the first header value is checked. A file whose first value exceeds 40050 is
			' reported as FileNotFound, so RefreshRegistryUsageDate writes a new date over it.
			If 40050 < intIDR Then Return menuLoadResult.FileNotFound
			Dim strDenyTestIfLimitReached As String = objBRD.ReadString
			mdtmRegistryDate = DataDtm(clsCrypt.DeCrypt(clsCrypt.menuType.RegistryDate, strDenyTestIfLimitReached))
			
			Return menuLoadResult.OK
			
        Catch ex As Exception

        Finally
            SecureClose(objBRD, objFile)

        End Try

    End Function

End Class
