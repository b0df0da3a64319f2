' Works out, for each program generation, where the installed, shared, personal and licence
' folders lie, and keeps the installation facts read from them. The constructor branches on the
' version and sets the root folders, which a redirect file may override. It then builds every data
' subfolder from those roots with the shared FolderName helpers. Unless only configuration is
' wanted, it goes on to detect installed products, interface languages and media collections.
' Later calls such as Path, File, Files, AbsolutePath, LoadImage and the Install methods read the
' path fields the constructor filled, so they rely on it having run for the same version. The
' program-ID and font files, the media collection arrays and the access settings chosen from key
' files are kept on the instance and written back through the Save methods.
Imports System.IO

Friend Class clsInstallInfo


	Private Const mstrREDIRECT_COMMENT As String = "'"
	''' <summary>
	''' Keys that LoadRedirect accepts in the redirect file, each at the start of a line as
	''' KEY=path. They are matched together with the trailing equal sign, so a key that only shares
	''' a prefix with another is not confused with it. CheckNetwork quotes the same names in its
	''' error messages.
	''' </summary>
	Private Const mstrREDIRECT_INSTALL_PATH_VAR As String = "INSTALL_PATH"
	Private Const mstrREDIRECT_ALLUSER_PATH_VAR As String = "ALLUSER_PATH"
	Private Const mstrREDIRECT_PRIVATE_PATH_VAR As String = "PRIVATE_PATH"
	Private Const mstrREDIRECT_LICENCE_PATH_VAR As String = "LICENCE_PATH"


	''' <summary>
	''' File name of the converter program, resolved against the local application folder by
	''' VT2ConverterPathFile, not against the redirected folder.
	''' </summary>
	Friend Const mstrFILE_NAME_VT2CONVERTER As String = "ImportVT2.exe"

	''' <summary>
	''' Folder names used as skin subfolders or as vocabulary base names: CalcAccessConstructor
	''' assigns the pro skin folder when it promotes an access type, and LoadProductInstalled uses
	''' the premium name as the base name of product vocabulary files.
	''' </summary>
	Friend Const mstrDATA_PIC_FOLDER_IN_MIND As String = "in mind"
	Friend Const mstrDATA_PIC_FOLDER_IN_MIND_PRO As String = "in mind pro"
	Friend Const mstrDATA_PIC_FOLDER_LOGISCH As String = "Logisch"
	Friend Const mstrDATA_PIC_FOLDER_LOGISCH_USA As String = "Portfolio Deutsch"
	Friend Const mstrDATA_PIC_FOLDER_LOGISCH_A2 As String = "Logisch A2"
	Friend Const mstrDATA_PIC_FOLDER_LOGISCH_A2_USA As String = "Portfolio Deutsch A2"
	Friend Const mstrDATA_PIC_FOLDER_PREMIUM_GRUWO As String = "Premium-Grundwortschatz"


	''' <summary>
	''' Highest product index. LoadProductInstalled, ProductInstalled and ProductInstalledCount loop
	''' from 1 to this value, matching menuProduct values 1 to 21; mblnProductInstalled is
	''' dimensioned with it, so index 0 exists but is never used.
	''' </summary>
	Friend Const mintN_PRODUCT As Integer = 21
	Friend Const mintN_PRODUCT_V2 As Integer = 6


	''' <summary>
	''' Program generation fixed by the constructor; almost every method branches on it, and the
	''' FolderName helpers take it to choose folder names.
	''' </summary>
	Friend meintVersion As genuVersion

	''' <summary>
	''' Application folder as passed in, with a trailing separator. Help files, the converter, the
	''' V2/V3 log file and the star expansion of old V2 paths are resolved against this folder,
	''' never against the redirected one.
	''' </summary>
	Private mstrPathAppLocal As String
	''' <summary>
	''' Folder that holds the delivered data, media and vocabulary. It equals the local folder
	''' unless an INSTALL_PATH entry replaces it, and from V3 on every mstrPathInst* path is built
	''' on it.
	''' </summary>
	Private mstrPathAppRedirected As String
	''' <summary>
	''' Root for files shared by all users from V3 on; the common data, media and vocabulary roots
	''' and the PathCommon Main folder come from it.
	''' </summary>
	Private mstrPathCommon As String
	''' <summary>
	''' Personal root. Its subdirectories are the user folders read by NameOfFirstUser and by the V3
	''' layout choice, and CreateDirs creates it as a full tree.
	''' </summary>
	Friend mstrPathUser As String
	Friend mstrPathLicence As String
	''' <summary>
	''' Set by LoadRedirect as soon as a redirect file opens, whether or not it holds a known key.
	''' </summary>
	Friend mblnPathsRedirected As Boolean

	''' <summary>
	''' Installed roots for data, media and vocabulary. In V2 the common roots below are assigned
	''' the same strings, so the two locations resolve to the same folders.
	''' </summary>
	Private mstrPathInstData As String
	Private mstrPathInstMedia As String
	Private mstrPathInstVoc As String
	Private mstrPathCommonData As String
	Private mstrPathCommonMedia As String
	Private mstrPathCommonVoc As String

	''' <summary>
	''' Installed data subfolders. Dic, Hapi and Mrg have no shared counterpart, so PathCommon
	''' returns an empty string for those folder types.
	''' </summary>
	Private mstrPathInstDataCfg As String
	Private mstrPathInstDataDef As String
	Private mstrPathInstDataDic As String
	Private mstrPathInstDataHapi As String
	Private mstrPathInstDataMid As String
	Private mstrPathInstDataMrg As String
	Private mstrPathInstDataPic As String
	Private mstrPathInstDataPicTheo As String
	Private mstrPathInstDataWav As String
	Private mstrPathInstDataSet As String
	Private mstrPathInstDataSty As String

	''' <summary>
	''' Shared data subfolders, each created by CreateDirs one level below mstrPathCommonData. Idx
	''' exists only on this side, so PathInstalled returns an empty string for it.
	''' </summary>
	Private mstrPathCommonDataCfg As String
	Private mstrPathCommonDataDef As String
	Private mstrPathCommonDataIdx As String
	Private mstrPathCommonDataMid As String
	Private mstrPathCommonDataPic As String
	Private mstrPathCommonDataWav As String
	Private mstrPathCommonDataSet As String
	Private mstrPathCommonDataSty As String

	''' <summary>
	''' Legacy subfolders of the shared data folder. Only the V2 and V3 branches set them, because
	''' their FolderName helpers accept only those versions.
	''' </summary>
	Friend mstrPathCommonDataPrL_OLD As String
	Friend mstrPathCommonDataPrC_OLD As String
	Friend mstrPathCommonDataTxL_OLD As String
	Friend mstrPathCommonDataTxS_OLD As String
	Friend mstrPathCommonDataSmA_OLD As String

	''' <summary>
	''' Access settings picked by CalcAccessConstructor for V4 and later when the constructor is
	''' asked to create access; the same object seeds the global access object.
	''' </summary>
	Friend mAccessConstructor As clsAccessConstructor
	''' <summary>
	''' True when the redirected application folder is a network path. CheckNetwork then requires
	''' the licence folder to be on the network as well.
	''' </summary>
	Friend mblnNetworkClient As Boolean
	Friend mblnIPACharsSupported As Boolean

	''' <summary>
	''' Log file: in the application folder for V2 and V3, in the personal documents folder for V4
	''' and later with a date-derived name.
	''' </summary>
	Friend mstrLogPathFile As String

	''' <summary>
	''' Install record fields, read from the old V2 InstallPath file or cleared by
	''' SetPrefsInstallPath.
	''' </summary>
	Friend mstrInstSourcePath As String
	Friend mdtmInstDateTime As Date
	''' <summary>
	''' Arrays declared with upper bound 2 but used only at indices 1 and 2; index 0 is never read
	''' or written here.
	''' </summary>
	Friend mintInstID(2) As Integer
	Friend mblnDictInstalled As Boolean
	Friend mblnMedInstalledToHD As Boolean
	''' <summary>
	''' Per-product installed flags, filled by LoadProductInstalled for indices 1 to mintN_PRODUCT.
	''' </summary>
	Friend mblnProductInstalled(mintN_PRODUCT) As Boolean
	''' <summary>
	''' Interface language used when no user language is set. The V3 and later branches set a formal
	''' German default, and LoadDefaultUserInterfaceLang can replace it from a file.
	''' </summary>
	Friend mUIDefaultISOLang As clsISOLang
	''' <summary>
	''' Valid interface languages occupy slots 0 to mintNInstalledUI - 1; the array may be longer,
	''' with the remaining slots left empty.
	''' </summary>
	Friend mInstalledUI() As clsISOLang
	Friend mintNInstalledUI As Integer
	''' <summary>
	''' Media collections in slots 1 to mintNMediaColl, with slot 0 unused. mintMMediaColl is the
	''' allocated upper bound, grown by LoadMediaCollsAdd.
	''' </summary>
	Friend mMediaColl() As clsMediaCollInfo
	Friend mintNMediaColl As Integer
	Friend mintMMediaColl As Integer
	''' <summary>
	''' Parallel arrays with one slot per distinct media language, filled 1-based by
	''' RefreshMediaSources; mintMMediaSources is their allocated upper bound.
	''' </summary>
	Friend mMediaSources() As clsMediaSources
	Friend mMediaSourcesISOLang() As clsISOLang
	Friend mintNMediaSources As Integer
	Friend mintMMediaSources As Integer
	Friend mintPrgID(2) As Integer
	''' <summary>
	''' Usage dates and penalty stored in the program-ID file. LoadPrgID reads them from writer
	''' version 30007 on, and SavePrgID writes them back as they are.
	''' </summary>
	Private mdtmUsageDateEarliest_OLD As Date
	Private mdtmUsageDateLatest_OLD As Date
	Private mdblUsageDatePenalty_d_OLD As Double

	''' <summary>
	''' Usage limits stored at the end of the program-ID file. Whether a test-product limit exists
	''' decides whether usage dates are refreshed and the file is rewritten.
	''' </summary>
	Private mLimits As clsLimits
	Friend mstrInstFonts As String

	''' <summary>
	''' Counter behind NewTempPathFile. It only grows, so one instance never hands out the same name
	''' twice.
	''' </summary>
	Private mintTempFileNum As Integer


	''' <summary>
	''' Creates only the limits object; every path field stays unset, so the path methods cannot be
	''' used on such an instance.
	''' </summary>
	Private Sub New()
		mLimits = New clsLimits(clsLimits.menuType.Common)
	End Sub


	''' <summary>
	''' Fills every path for the requested version and, unless vblnForZConfig is set, detects what
	''' is installed. vblnAllowRedirect lets a redirect file move folders from V3 on; vblnCreateDirs
	''' creates shared and personal folders from V3 on; vblnCreateAccess builds the access
	''' constructor and the global access object from V4 on. An unknown version only reaches
	''' UnexpectedCase, and its path fields stay unset.
	''' </summary>
	Friend Sub New(ByVal vstrAppPath As String, _
	               ByVal vblnAllowRedirect As Boolean, _
	               ByVal vblnForZConfig As Boolean, _
	               ByVal veintVersion As genuVersion, _
	               ByVal vblnCreateDirs As Boolean, _
	               ByVal vblnCreateAccess As Boolean)

		mLimits = New clsLimits(clsLimits.menuType.Common)

		Select Case veintVersion
			Case genuVersion.V1
				meintVersion = veintVersion

				mstrPathAppLocal = vstrAppPath
				' AddDirSep gives the root a trailing separator, so all folder names below can be
				' appended by plain concatenation.
				AddDirSep(mstrPathAppLocal)
				mstrPathAppRedirected = mstrPathAppLocal

				mstrPathInstData = mstrPathAppLocal & FolderNameData(meintVersion) & DirSep()
				mstrPathInstMedia = mstrPathAppLocal & FolderNameMedia(meintVersion) & DirSep()
				mstrPathInstVoc = mstrPathAppLocal & FolderNameVoc(meintVersion) & DirSep()

				' V1 has no personal, licence or shared folders, so product detection is the only
				' probe.
				If Not vblnForZConfig Then
					LoadProductInstalled()
				End If

			Case genuVersion.V2
				meintVersion = veintVersion

				mstrPathAppLocal = vstrAppPath
				AddDirSep(mstrPathAppLocal)
				mstrPathAppRedirected = mstrPathAppLocal

				' V2 keeps user and licence folders inside the application folder. FolderNameUser
				' and FolderNameLicence return the same name, so both paths are the same folder.
				mstrPathUser = mstrPathAppLocal & FolderNameUser(meintVersion) & DirSep()
				mstrPathLicence = mstrPathAppLocal & FolderNameLicence(meintVersion) & DirSep()

				mstrPathInstData = mstrPathAppLocal & FolderNameData(meintVersion) & DirSep()
				mstrPathInstMedia = mstrPathAppLocal & FolderNameMedia(meintVersion) & DirSep()
				mstrPathInstVoc = mstrPathAppLocal & FolderNameVoc(meintVersion) & DirSep()
				' V2 has no separate shared tree. The common roots take the installed strings, and
				' LoadVT2UserPath later reassigns media and vocabulary on both sides together, so
				' they stay equal.
				mstrPathCommonData = mstrPathInstData
				mstrPathCommonMedia = mstrPathInstMedia
				mstrPathCommonVoc = mstrPathInstVoc

				mblnNetworkClient = IsNetworkPath(mstrPathAppRedirected)

				mstrPathInstDataCfg = mstrPathInstData & FolderNameCfg(meintVersion) & DirSep()
				mstrPathInstDataDef = mstrPathInstData & FolderNameDef(meintVersion) & DirSep()
				mstrPathInstDataDic = mstrPathInstData & FolderNameDic(meintVersion) & DirSep()
				mstrPathInstDataHapi = mstrPathInstData & FolderNameHAPI(meintVersion) & DirSep()
				mstrPathInstDataMid = mstrPathInstData & FolderNameMid(meintVersion) & DirSep()
				mstrPathInstDataMrg = mstrPathInstData & FolderNameMrg(meintVersion) & DirSep()
				mstrPathInstDataPic = mstrPathInstData & FolderNamePic(meintVersion) & DirSep()
				mstrPathInstDataSet = mstrPathInstData & FolderNameSet(meintVersion) & DirSep()
				mstrPathInstDataSty = mstrPathInstData & FolderNameSty(meintVersion) & DirSep()
				mstrPathInstDataWav = mstrPathInstData & FolderNameWav(meintVersion) & DirSep()
				mstrPathInstDataPicTheo = mstrPathInstData & FolderNamePicTheo(meintVersion) & DirSep()

				mstrPathCommonDataCfg = mstrPathCommonData & FolderNameCfg(meintVersion) & DirSep()
				mstrPathCommonDataDef = mstrPathCommonData & FolderNameDef(meintVersion) & DirSep()
				mstrPathCommonDataIdx = mstrPathCommonData & FolderNameIdx(meintVersion) & DirSep()
				mstrPathCommonDataMid = mstrPathCommonData & FolderNameMid(meintVersion) & DirSep()
				mstrPathCommonDataPic = mstrPathCommonData & FolderNamePic(meintVersion) & DirSep()
				mstrPathCommonDataSet = mstrPathCommonData & FolderNameSet(meintVersion) & DirSep()
				mstrPathCommonDataSty = mstrPathCommonData & FolderNameSty(meintVersion) & DirSep()
				mstrPathCommonDataWav = mstrPathCommonData & FolderNameWav(meintVersion) & DirSep()
				mstrPathCommonDataPrC_OLD = mstrPathCommonData & FolderNamePrc_OLD(meintVersion) & DirSep()
				mstrPathCommonDataPrL_OLD = mstrPathCommonData & FolderNamePrl_OLD(meintVersion) & DirSep()
				mstrPathCommonDataSmA_OLD = mstrPathCommonData & FolderNameSma_OLD(meintVersion) & DirSep()
				mstrPathCommonDataTxL_OLD = mstrPathCommonData & FolderNameTxI_OLD(meintVersion) & DirSep()
				mstrPathCommonDataTxS_OLD = mstrPathCommonData & FolderNameTxE_OLD(meintVersion) & DirSep()

				' In V2 and V3 the log file lies directly in the local application folder.
				mstrLogPathFile = PathAndFile(mstrPathAppLocal, clsFile.FileName(meintVersion, clsFile.menuType.Log))

				' Order matters here: LoadVT2UserPath may move the vocabulary folder, and
				' LoadProductInstalled probes files below mstrPathInstVoc, so the old user-path
				' file has to be read first.
				If Not vblnForZConfig Then
					LoadVT2UserPath(False, False)
					LoadProductInstalled()
					LoadVT2InstallPath()
				End If

			Case genuVersion.V3
				meintVersion = veintVersion

				mstrPathAppLocal = vstrAppPath
				AddDirSep(mstrPathAppLocal)
				mstrPathAppRedirected = mstrPathAppLocal

				' Defaults put common, user and licence folders inside the application folder; the
				' block below may move all three into the all-users application data folder.
				mstrPathCommon = mstrPathAppLocal
				mstrPathUser = mstrPathAppLocal & FolderNameUser(meintVersion) & DirSep()
				mstrPathLicence = mstrPathAppLocal & FolderNameLicence(meintVersion) & DirSep()

				mUIDefaultISOLang = clsISOLang.German_Formal()

				Dim blnUseApplicationData As Boolean = False

				' The all-users layout is chosen when its product folder already exists, when the
				' old user folder is missing, or when the old user folder has no subdirectories.
				' Example: an old user folder holding one user directory keeps the old layout.
				Dim strFolderApplicationDataAllUsers As String = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData)
				If (Not String.IsNullOrEmpty(strFolderApplicationDataAllUsers)) Then
					Dim strPathApplicationDataForApp As String = ""
					strPathApplicationDataForApp = PathAndPath(strFolderApplicationDataAllUsers, FolderNameAppTitle(meintVersion))
					If (PathExists(strPathApplicationDataForApp) = True) Then
						' the new directory structure exists already
						blnUseApplicationData = True
					ElseIf (PathExists(mstrPathUser) = False) Then
						' nothing has been logged in yet, so we shift to the new directory structure
						blnUseApplicationData = True
					Else
						' the old user folder exists; shift only if it holds no users
						Dim strPathsUserDirs() As String = System.IO.Directory.GetDirectories(mstrPathUser)
						' A user folder with no subdirectories holds no users yet, so moving to
						' the new layout loses nothing.
						If (strPathsUserDirs Is Nothing OrElse strPathsUserDirs.Length = 0) Then
							blnUseApplicationData = True
						End If
					End If
					If (blnUseApplicationData = True) Then
						' All three roots move together, so user and licence stay the same folder
						' here as well.
						mstrPathCommon = PathAndPath(strPathApplicationDataForApp, FolderNameCommon(meintVersion)) & DirSep()
						mstrPathUser = PathAndPath(strPathApplicationDataForApp, FolderNameUser(meintVersion)) & DirSep()
						mstrPathLicence = PathAndPath(strPathApplicationDataForApp, FolderNameLicence(meintVersion)) & DirSep()
					End If
				End If

				' The redirect file is read after the layout choice, so its entries override that
				' choice. It can also change mstrPathAppRedirected, which the installed paths
				' below are built from.
				If vblnAllowRedirect Then
					LoadRedirect(meintVersion, vstrAppPath)
				End If

				' Computed after the redirect, so it judges the final installed folder.
				mblnNetworkClient = IsNetworkPath(mstrPathAppRedirected)


				' From V3 on, installed paths hang off the redirected folder, while the log file
				' and help files keep using the local one.
				mstrPathInstData = mstrPathAppRedirected & FolderNameData(meintVersion) & DirSep()
				mstrPathInstMedia = mstrPathAppRedirected & FolderNameMedia(meintVersion) & DirSep()
				mstrPathInstVoc = mstrPathAppRedirected & FolderNameVoc(meintVersion) & DirSep()

				mstrPathInstDataCfg = mstrPathInstData & FolderNameCfg(meintVersion) & DirSep()
				mstrPathInstDataDef = mstrPathInstData & FolderNameDef(meintVersion) & DirSep()
				mstrPathInstDataDic = mstrPathInstData & FolderNameDic(meintVersion) & DirSep()
				mstrPathInstDataHapi = mstrPathInstData & FolderNameHAPI(meintVersion) & DirSep()
				mstrPathInstDataMid = mstrPathInstData & FolderNameMid(meintVersion) & DirSep()
				mstrPathInstDataMrg = mstrPathInstData & FolderNameMrg(meintVersion) & DirSep()
				mstrPathInstDataPic = mstrPathInstData & FolderNamePic(meintVersion) & DirSep()
				mstrPathInstDataSet = mstrPathInstData & FolderNameSet(meintVersion) & DirSep()
				mstrPathInstDataSty = mstrPathInstData & FolderNameSty(meintVersion) & DirSep()
				mstrPathInstDataWav = mstrPathInstData & FolderNameWav(meintVersion) & DirSep()
				mstrPathInstDataPicTheo = mstrPathInstData & FolderNamePicTheo(meintVersion) & DirSep()

				' Shared paths come from mstrPathCommon, which may be the application folder, the
				' all-users data folder or a redirect target.
				mstrPathCommonData = mstrPathCommon & FolderNameData(meintVersion) & DirSep()
				mstrPathCommonMedia = mstrPathCommon & FolderNameMedia(meintVersion) & DirSep()
				mstrPathCommonVoc = mstrPathCommon & FolderNameVoc(meintVersion) & DirSep()

				mstrPathCommonDataCfg = mstrPathCommonData & FolderNameCfg(meintVersion) & DirSep()
				mstrPathCommonDataDef = mstrPathCommonData & FolderNameDef(meintVersion) & DirSep()
				mstrPathCommonDataIdx = mstrPathCommonData & FolderNameIdx(meintVersion) & DirSep()
				mstrPathCommonDataMid = mstrPathCommonData & FolderNameMid(meintVersion) & DirSep()
				mstrPathCommonDataPic = mstrPathCommonData & FolderNamePic(meintVersion) & DirSep()
				mstrPathCommonDataSet = mstrPathCommonData & FolderNameSet(meintVersion) & DirSep()
				mstrPathCommonDataSty = mstrPathCommonData & FolderNameSty(meintVersion) & DirSep()
				mstrPathCommonDataWav = mstrPathCommonData & FolderNameWav(meintVersion) & DirSep()
				mstrPathCommonDataPrC_OLD = mstrPathCommonData & FolderNamePrc_OLD(meintVersion) & DirSep()
				mstrPathCommonDataPrL_OLD = mstrPathCommonData & FolderNamePrl_OLD(meintVersion) & DirSep()
				mstrPathCommonDataSmA_OLD = mstrPathCommonData & FolderNameSma_OLD(meintVersion) & DirSep()
				mstrPathCommonDataTxL_OLD = mstrPathCommonData & FolderNameTxI_OLD(meintVersion) & DirSep()
				mstrPathCommonDataTxS_OLD = mstrPathCommonData & FolderNameTxE_OLD(meintVersion) & DirSep()

				mstrLogPathFile = PathAndFile(mstrPathAppLocal, clsFile.FileName(meintVersion, clsFile.menuType.Log))

				If Not vblnForZConfig Then
					If vblnCreateDirs Then
						' Creates only the shared and personal folders; the installed tree is not
						' created here.
						CreateDirs()
					End If
					LoadProductInstalled()
					LoadUserInterfaceInstalled(meintVersion)
					SetPrefsInstallPath(meintVersion)
					' V3 registers a fixed list of media collections rather than scanning for
					' media info files.
					LoadMediaCollsInstalledVT3()
				End If

			Case genuVersion.V4, genuVersion.V5, genuVersion.V6
				meintVersion = veintVersion

				mstrPathAppLocal = vstrAppPath
				AddDirSep(mstrPathAppLocal)
				mstrPathAppRedirected = mstrPathAppLocal

				If vblnAllowRedirect Then
					' First pass reads only INSTALL_PATH. CalcAccessConstructor below needs the
					' redirected application folder to find its data files before the
					' product-dependent folder names can be built.
					LoadRedirect(meintVersion, vstrAppPath, True)
				End If

				' FolderNameAppTitle reads the global access type, so gAccess has to exist before
				' the application data paths below are built. When vblnCreateAccess is False, an
				' access object created earlier is used.
				If vblnCreateAccess Then
					mAccessConstructor = CalcAccessConstructor(meintVersion, mstrPathAppRedirected)
					gAccess = New clsAccess(mAccessConstructor, genuVersion.V5)
				End If

				' Shared and licence folders go under the all-users application data folder, and
				' personal files under the per-user application data folder, each below a fixed
				' folder name and the product title.
				Dim strCommonAppDataLgs As String = PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), "Wellerel", FolderNameAppTitle(meintVersion))
				Dim strUserAppDataLgs As String = PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Wellerel", FolderNameAppTitle(meintVersion))

				mstrPathCommon = PathAndPath(strCommonAppDataLgs, FolderNameCommon(meintVersion)) & DirSep()
				mstrPathLicence = PathAndPath(strCommonAppDataLgs, FolderNameLicence(meintVersion)) & DirSep()
				mstrPathUser = PathAndPath(strUserAppDataLgs, FolderNameUser(meintVersion)) & DirSep()

				If vblnAllowRedirect Then
					' Second pass applies every key, so ALLUSER_PATH, PRIVATE_PATH and
					' LICENCE_PATH can replace the defaults just set; INSTALL_PATH is applied
					' again with the same value.
					LoadRedirect(meintVersion, vstrAppPath)
				End If

				' Installed paths are built only after both redirect passes, so they follow the
				' final INSTALL_PATH.
				mstrPathInstData = mstrPathAppRedirected & FolderNameData(meintVersion) & DirSep()
				mstrPathInstMedia = mstrPathAppRedirected & FolderNameMedia(meintVersion) & DirSep()
				mstrPathInstVoc = mstrPathAppRedirected & FolderNameVoc(meintVersion) & DirSep()

				mstrPathInstDataCfg = mstrPathInstData & FolderNameCfg(meintVersion) & DirSep()
				mstrPathInstDataDef = mstrPathInstData & FolderNameDef(meintVersion) & DirSep()
				mstrPathInstDataDic = mstrPathInstData & FolderNameDic(meintVersion) & DirSep()
				mstrPathInstDataHapi = mstrPathInstData & FolderNameHAPI(meintVersion) & DirSep()
				mstrPathInstDataMid = mstrPathInstData & FolderNameMid(meintVersion) & DirSep()
				mstrPathInstDataMrg = mstrPathInstData & FolderNameMrg(meintVersion) & DirSep()
				mstrPathInstDataPic = mstrPathInstData & FolderNamePic(meintVersion) & DirSep()
				mstrPathInstDataSet = mstrPathInstData & FolderNameSet(meintVersion) & DirSep()
				mstrPathInstDataSty = mstrPathInstData & FolderNameSty(meintVersion) & DirSep()
				mstrPathInstDataWav = mstrPathInstData & FolderNameWav(meintVersion) & DirSep()
				mstrPathInstDataPicTheo = mstrPathInstData & FolderNamePicTheo(meintVersion) & DirSep()

				mstrPathCommonData = mstrPathCommon & FolderNameData(meintVersion) & DirSep()
				mstrPathCommonMedia = mstrPathCommon & FolderNameMedia(meintVersion) & DirSep()
				mstrPathCommonVoc = mstrPathCommon & FolderNameVoc(meintVersion) & DirSep()

				mstrPathCommonDataCfg = mstrPathCommonData & FolderNameCfg(meintVersion) & DirSep()
				mstrPathCommonDataDef = mstrPathCommonData & FolderNameDef(meintVersion) & DirSep()
				mstrPathCommonDataIdx = mstrPathCommonData & FolderNameIdx(meintVersion) & DirSep()
				mstrPathCommonDataMid = mstrPathCommonData & FolderNameMid(meintVersion) & DirSep()
				mstrPathCommonDataPic = mstrPathCommonData & FolderNamePic(meintVersion) & DirSep()
				mstrPathCommonDataSet = mstrPathCommonData & FolderNameSet(meintVersion) & DirSep()
				mstrPathCommonDataSty = mstrPathCommonData & FolderNameSty(meintVersion) & DirSep()
				mstrPathCommonDataWav = mstrPathCommonData & FolderNameWav(meintVersion) & DirSep()

				' From V4 on the log goes to the personal documents folder, with a name built from
				' a fixed word and a date from ReverseDate, so the file name changes with the
				' date.
				mstrLogPathFile = PathAndFile(Environment.GetFolderPath(Environment.SpecialFolder.Personal), _
				                              WithSuffix("Vokabeltrainer_" & ReverseDate(Now(), True), clsFile.Suffix(veintVersion, clsFile.menuType.Log)))

				mUIDefaultISOLang = clsISOLang.German_Formal()

				' Evaluated after the redirect passes, so it judges the final installed folder.
				mblnNetworkClient = IsNetworkPath(mstrPathAppRedirected)

				If Not vblnForZConfig Then
					If vblnCreateDirs Then
						CreateDirs()
					End If
					LoadProductInstalled()
					LoadUserInterfaceInstalled(meintVersion)
					SetPrefsInstallPath(meintVersion)
					' V4 and later scan the installed and shared media folders for media info
					' files instead of using the fixed V3 list.
					LoadMediaColls()
				End If

			Case Else
				UnexpectedCase()
		End Select

		' Runs after the version branch, whichever branch was taken.
		mblnIPACharsSupported = clsIPA.IsSupported()
	End Sub


	''' <summary>
	''' Reads the redirect file line by line and applies each KEY=value entry to its path field.
	''' Blank lines, lines starting with an apostrophe and unknown keys are skipped. With
	''' vblnRedirectAppPathOnly only INSTALL_PATH is applied. A read error is swallowed by the Try,
	''' entries applied before it remain in effect, and the streams are closed in Finally.
	''' </summary>
	Private Sub LoadRedirect(ByVal veintVersion As genuVersion, _
	                         ByVal vstrAppPath As String, _
	                         Optional ByVal vblnRedirectAppPathOnly As Boolean = False)
		Dim strPathFile As String
		Dim fs As FileStream
		Dim sr As StreamReader
		Dim strLin As String

		strPathFile = ""
		fs = Nothing
		sr = Nothing
		' Reset at the start so the flag reflects only this call; both constructor passes reset
		' it.
		mblnPathsRedirected = False
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase()
			Case Else
				Try
					' Version 4 and later first try the alternative redirect file name and fall
					' back to the standard name when it is missing; V3 uses only the standard
					' name.
					If (CInt(veintVersion) >= 4) Then
						strPathFile = PathAndFile(vstrAppPath, clsFile.FileName(veintVersion, clsFile.menuType.Redirect_))
					End If
					If (String.IsNullOrEmpty(strPathFile) = True OrElse FileExists(strPathFile) = False) Then
						strPathFile = PathAndFile(vstrAppPath, clsFile.FileName(veintVersion, clsFile.menuType.Redirect))
					End If

					If FileExists(strPathFile) = True Then
						fs = New FileStream(strPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
						' The reader is told to detect the encoding from a byte order mark, so
						' files saved as UTF-8 or UTF-16 with a mark are read correctly.
						sr = New StreamReader(fs, True)
						' Set before any line is parsed, so an empty redirect file still counts as
						' a redirect.
						mblnPathsRedirected = True
						While sr.EndOfStream = False
							' read line and trim spaces:
							strLin = Trim(sr.ReadLine())
							' INSTALL_PATH is tested before the app-path-only check, so that key
							' is applied in both passes, while the other keys are applied only in
							' the full pass.
							If (String.IsNullOrEmpty(strLin) = True) Then
							ElseIf (StrBeginsWith(strLin, "'") = True) Then
							ElseIf (StrBeginsWith(strLin, mstrREDIRECT_INSTALL_PATH_VAR & "=") = True) Then
								mstrPathAppRedirected = LoadRedirectPath(veintVersion, vstrAppPath, strLin, mstrREDIRECT_INSTALL_PATH_VAR)
							ElseIf (vblnRedirectAppPathOnly = True) Then
								' skip all other entries
							ElseIf (StrBeginsWith(strLin, mstrREDIRECT_ALLUSER_PATH_VAR & "=") = True) Then
								mstrPathCommon = LoadRedirectPath(veintVersion, vstrAppPath, strLin, mstrREDIRECT_ALLUSER_PATH_VAR)
							ElseIf (StrBeginsWith(strLin, mstrREDIRECT_PRIVATE_PATH_VAR & "=") = True) Then
								mstrPathUser = LoadRedirectPath(veintVersion, vstrAppPath, strLin, mstrREDIRECT_PRIVATE_PATH_VAR)
							ElseIf (StrBeginsWith(strLin, mstrREDIRECT_LICENCE_PATH_VAR & "=") = True) Then
								mstrPathLicence = LoadRedirectPath(veintVersion, vstrAppPath, strLin, mstrREDIRECT_LICENCE_PATH_VAR)
							Else
								' not known
							End If
						End While
					End If

					' A personal folder on the network moves the licence folder to the same place,
					' which satisfies the rule CheckNetwork enforces. The first pass skips this
					' because the personal folder has not been set yet at that point.
					If (IsNetworkPath(mstrPathUser) = True And vblnRedirectAppPathOnly = False) Then
						mstrPathLicence = mstrPathUser
					End If

				Catch exc As Exception
				Finally
					' Closes the reader before the underlying stream; each object is closed only
					' if it was created before a failure.
					If (sr Is Nothing = False) Then
						sr.Close()
					End If
					If (fs Is Nothing = False) Then
						fs.Close()
					End If
				End Try
		End Select
	End Sub

	''' <summary>
	''' Turns a KEY=value line into a folder: it cuts the key and the equal sign, trims, replaces
	''' the star with the application path given to the constructor, and adds a trailing separator.
	''' Example: for PRIVATE_PATH= *\Daten the key has 12 characters, so Mid starts at position 14
	''' and yields " *\Daten", trimmed to "*\Daten" before the star is replaced. V1 and V2 get an
	''' empty string.
	''' </summary>
	Private Function LoadRedirectPath(ByVal veintVersion As genuVersion, ByVal vstrAppPath As String, _
	                                  ByVal vstrLin As String, _
	                                  ByVal vstrREDIRECT_PATH_VAR As String) As String
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase()
				Return ""
			Case Else
				' cut directory variable and equal sign:
				vstrLin = Trim(Mid(vstrLin, vstrREDIRECT_PATH_VAR.Length + "=".Length + 1))
				' replace '*' with application folder:
				vstrLin = SReplace(vstrLin, "*", vstrAppPath, False)
				' add ending backslash, if neccessary:
				AddDirSep(vstrLin)
				Return vstrLin
		End Select
	End Function


	''' <summary>
	''' Builds the access settings for V4 and later. V4 starts from fixed full-access values and
	''' lets the vocabulary file list check its versions. V5 and V6 read every file with the key
	''' suffix in the data HAPI folder, pick one winning category and one winning file, merge the
	''' rights of the other valid files into it and return it. With no valid file, the V5 defaults
	''' are returned. In both cases the highest version requested by any rejected file is stored on
	''' the result.
	''' </summary>
	Private Shared Function CalcAccessConstructor(ByVal veintVersion As genuVersion, _
	                                              ByVal vstrPathAppRedirected As String) As clsAccessConstructor
		Dim lngHigherVersionRequired As Integer
		Dim acAccessConstructorNew As clsAccessConstructor
		Dim strPathDataCfg As String
		Dim strPathDataHapi As String

		acAccessConstructorNew = New clsAccessConstructor()

		' Paths are built from the redirected application folder passed in, because this shared
		' method cannot read instance fields.
		strPathDataCfg = PathAndPath(vstrPathAppRedirected, FolderNameData(veintVersion), FolderNameCfg(veintVersion))
		strPathDataHapi = PathAndPath(vstrPathAppRedirected, FolderNameData(veintVersion), FolderNameHAPI(veintVersion))
		lngHigherVersionRequired = 0

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3
				UnexpectedCase()
			Case genuVersion.V4
				acAccessConstructorNew.SetPrefsVT4()
				With acAccessConstructorNew
					.meintAccessType = clsAccess.menuType.Full
					.meintPublisher = genuPublisher.WELRONOR
					.meintTestProduct = clsLimits.menuProduct.None
					.meintToolsLevel = clsAccessConstructor.menuToolsLevel.T0_None
				End With
				acAccessConstructorNew.meintSetupCategory = clsAccessConstructor.menuCategory.Full
				Dim VT1Files As New clsVT1Files()
				' The V4 check reads the vocabulary file list from the Cfg folder and compares
				' against the HAPI folder; the list object is disposed right after.
				VT1Files.Load(veintVersion, PathAndFile(strPathDataCfg, clsFile.FileName(veintVersion, clsFile.menuType.VT1Files)))
				' check version of vocabulary files:
				VT1Files.CheckVersion(strPathDataHapi, acAccessConstructorNew)
				VT1Files.Dispose()
			Case genuVersion.V5, genuVersion.V6
				acAccessConstructorNew.SetPrefsVT5OrHigher(veintVersion)
				' Only the V5 key suffix is searched, also when V6 is running.
				Dim strFiles() As String = SecureGetFiles(strPathDataHapi, "*" & gstrSUFFIX_HKT(genuVersion.V5))
				If (strFiles Is Nothing = False AndAlso strFiles.Length > 0) Then
					' Sized one larger than the file count because slots are used from 1; slot 0
					' stays empty.
					Dim acAccessConstructors(strFiles.Length) As clsAccessConstructor
					Dim intN_access_constructors As Integer = 0
					For intBlaHKT As Integer = 0 To strFiles.Length - 1
						Dim acNew As clsAccessConstructor = New clsAccessConstructor(strFiles(intBlaHKT))
						' Only valid files are kept. An invalid file that asks for a newer program
						' adds its required version to a running maximum instead.
						If (acNew.IsValid() = True) Then
							intN_access_constructors += 1
							acAccessConstructors(intN_access_constructors) = acNew
						ElseIf (acNew.mintHigherVersionRequired > 0) Then
							lngHigherVersionRequired = MaxInt(lngHigherVersionRequired, acNew.mintHigherVersionRequired)
						End If
					Next
					If (intN_access_constructors = 0) Then
						' nothing to do
					Else
						' Category ranking: Test beats Full, and Full beats Demo; Demo and Upgrade
						' never set the category. Example: files of category Demo, Full and Test
						' give Test, while Demo and Upgrade alone leave Demo.
						Dim ascToolsCategory As clsAccessConstructor.menuCategory = clsAccessConstructor.menuCategory.Demo
						For intHKT As Integer = 1 To intN_access_constructors
							With acAccessConstructors(intHKT)
								If (.IsValid() = False) Then
								ElseIf (.meintVersion <> genuVersion.V5) Then
									' Files not made for version 5 are marked invalid here, so
									' every later loop skips them.
									.IsValid = False
								Else
									Select Case .meintSetupCategory
										Case clsAccessConstructor.menuCategory.Test
											ascToolsCategory = clsAccessConstructor.menuCategory.Test
										Case clsAccessConstructor.menuCategory.Full
											If (ascToolsCategory = clsAccessConstructor.menuCategory.Test) Then
												' do nothing
											Else
												ascToolsCategory = clsAccessConstructor.menuCategory.Full
											End If
										Case clsAccessConstructor.menuCategory.Demo
											' do nothing
										Case clsAccessConstructor.menuCategory.Upgrade
											' do nothing
										Case Else
											UnexpectedCase()
									End Select
								End If
							End With
						Next
						' Picks the winning file among valid files of the winning category. For
						' Full and Demo the latest creation time wins, and a tie keeps the earlier
						' slot because of <=. For Test the earliest creation time wins. Example:
						' Full files created on day 3 and day 7 give day 7; Test files created on
						' the same days give day 3.
						Dim acNewestValidAsc As clsAccessConstructor = Nothing
						For intASC As Integer = 1 To intN_access_constructors
							With acAccessConstructors(intASC)
								' An Upgrade file is neither a candidate nor invalidated when the
								' category is Full, so it still adds its rights in the merge loop
								' below. Any other file of a different category is marked invalid.
								If (.IsValid() = False) Then
								ElseIf (.meintSetupCategory = clsAccessConstructor.menuCategory.Upgrade And ascToolsCategory = clsAccessConstructor.menuCategory.Full) Then
								ElseIf (.meintSetupCategory <> ascToolsCategory) Then
									.IsValid = False
								Else
									Select Case ascToolsCategory
										Case clsAccessConstructor.menuCategory.Full, clsAccessConstructor.menuCategory.Demo
											If (acNewestValidAsc Is Nothing = False AndAlso .mdtmFileCreated <= acNewestValidAsc.mdtmFileCreated) Then
												'do nothing
											Else
												acNewestValidAsc = acAccessConstructors(intASC)
											End If
										Case clsAccessConstructor.menuCategory.Test
											If (acNewestValidAsc Is Nothing = True OrElse .mdtmFileCreated < acNewestValidAsc.mdtmFileCreated) Then
												acNewestValidAsc = acAccessConstructors(intASC)
											End If
									End Select
								End If
							End With
						Next
						' With no winner, for example when every valid file belonged to an invalid
						' version, the default object from the start is returned unchanged.
						If (acNewestValidAsc Is Nothing = True) Then
						Else
							' Each other valid file widens the winner's user-level and tools
							' access, so the result holds the union of all valid files' rights.
							For intASC As Integer = 1 To intN_access_constructors
								With acAccessConstructors(intASC)
									If (.IsValid() = False) Then
									ElseIf (acAccessConstructors(intASC) Is acNewestValidAsc) Then
										' nothing to do
									Else
										acNewestValidAsc.MaximizeUserLevelAccess(acAccessConstructors(intASC))
										acNewestValidAsc.MaximizeToolsAccess(acAccessConstructors(intASC))
									End If
								End With
							Next
							' An in-mind access type, or its demo, that allows every user level
							' after the merge is promoted to its pro variant and gets the pro skin
							' folder.
							If (acNewestValidAsc.meintAccessType = clsAccess.menuType.InMind And acNewestValidAsc.AllowsAllUserLevels() = True) Then
								acNewestValidAsc.meintAccessType = clsAccess.menuType.InMindPro
								acNewestValidAsc.mstrSkinFolder = mstrDATA_PIC_FOLDER_IN_MIND_PRO
							ElseIf (acNewestValidAsc.meintAccessType = clsAccess.menuType.InMindDemo And acNewestValidAsc.AllowsAllUserLevels() = True) Then
								acNewestValidAsc.meintAccessType = clsAccess.menuType.InMindProDemo
								acNewestValidAsc.mstrSkinFolder = mstrDATA_PIC_FOLDER_IN_MIND_PRO
							Else
								' skin folder is already o.k.
							End If
							acAccessConstructorNew = acNewestValidAsc
						End If
					End If
				End If
			Case Else
				UnexpectedCase()
		End Select
		' Written last so it reaches whichever object is returned, the default or the chosen
		' winner.
		acAccessConstructorNew.mintHigherVersionRequired = lngHigherVersionRequired
		Return acAccessConstructorNew
	End Function


	' CAUTION: This procedure should be looked through carefully before
	' making packages due to its likely outdated content;
	' Further It should be decided, if all known products should really
	' be counted, as so various limitations may increase;
	' who or what is a licenced counter limitation to the still accepted
	' demo products?
	Private Sub LoadProductInstalled()
		' Marks each product 1 to mintN_PRODUCT as installed when at least one of its candidate
		' files exists. Candidates are vocabulary files in the installed vocabulary tree, plus
		' dictionary and sound-data files in the installed data subfolders; newer versions add
		' more candidates. V1 lists files only for products 1 to 4, so every other product there
		' gets an empty list and stays False.
		Dim intPRODUCT As Integer
		Dim strPathFile As String

		For intPRODUCT = 1 To mintN_PRODUCT
			' A fresh list for each product, so candidates never carry over between products.
			Dim pathFiles As New ArrayList

			' V1 keeps short-named vocabulary files directly in the vocabulary root, with the V1
			' suffix.
			If meintVersion = genuVersion.V1 Then
				Select Case intPRODUCT
					Case 1          ' EN
						pathFiles.Add(PathAndFile(mstrPathInstVoc, WithSuffixVT("GB", meintVersion)))
					Case 2          ' FR
						pathFiles.Add(PathAndFile(mstrPathInstVoc, WithSuffixVT("F", meintVersion)))
					Case 3          ' IT
						pathFiles.Add(PathAndFile(mstrPathInstVoc, WithSuffixVT("I", meintVersion)))
					Case 4          ' SP
						pathFiles.Add(PathAndFile(mstrPathInstVoc, WithSuffixVT("E", meintVersion)))
				End Select

			Else
				Select Case intPRODUCT
					Case 1          ' Englisch
						pathFiles.Add(PathFileInstalledVoc("Englisch", "Grundwortschatz"))
						pathFiles.Add(PathFileInstalledVoc("Englisch", "Der Englisch-Kurs"))
						' Versions 3 and later add further course files as candidates; any single
						' existing file is enough.
						If (CInt(meintVersion) >= 3) Then
							pathFiles.Add(PathFileInstalledVoc("Englisch", "Network"))
							pathFiles.Add(PathFileInstalledVoc("Englisch", "Redensarten"))
						End If
						If (CInt(meintVersion) >= 4) Then
						End If
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-En-De.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-De-En.sgml"))
					Case 2          ' Französisch
						pathFiles.Add(PathFileInstalledVoc("Französisch", "Grundwortschatz"))
						pathFiles.Add(PathFileInstalledVoc("Französisch", "Der Französisch-Kurs"))
						If (CInt(meintVersion) >= 3) Then
							pathFiles.Add(PathFileInstalledVoc("Französisch", "Couleurs de France"))
						End If
						If (CInt(meintVersion) >= 4) Then
							pathFiles.Add(PathFileInstalledVoc("Französisch", "Konjugationen"))
						End If
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-Fr-De.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-De-Fr.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataHapi, "MFCW2_FR01.mmf"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "TW_DEU_FRA_5.xml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "TW_FRA_DEU_5.xml"))
					Case 3          ' Italienisch
						pathFiles.Add(PathFileInstalledVoc("Italienisch", "Grundwortschatz"))
						pathFiles.Add(PathFileInstalledVoc("Italienisch", "Der Italienisch-Kurs"))
						If (CInt(meintVersion) >= 3) Then
							pathFiles.Add(PathFileInstalledVoc("Italienisch", "Allora, andiamo!"))
						End If
						If (CInt(meintVersion) >= 4) Then
							pathFiles.Add(PathFileInstalledVoc("Italienisch", "Konjugationen"))
						End If
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-It-De.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-De-It.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataHapi, "EPCW1_IT02.mmf"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "TW_DEU_ITA_5.xml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "TW_ITA_DEU_5.xml"))
					Case 4          ' Spanisch
						pathFiles.Add(PathFileInstalledVoc("Spanisch", "Grundwortschatz"))
						pathFiles.Add(PathFileInstalledVoc("Spanisch", "Der Spanisch-Kurs"))
						If (CInt(meintVersion) >= 3) Then
							pathFiles.Add(PathFileInstalledVoc("Spanisch", "El Nuevo Curso"))
						End If
						If (CInt(meintVersion) >= 4) Then
							pathFiles.Add(PathFileInstalledVoc("Spanisch", "Konjugationen"))
						End If
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-Es-De.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "Euro-De-Es.sgml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataHapi, "ECRL_SP_WTRI.mmf"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "TW_DEU_SPA_5.xml"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "TW_SPA_DEU_5.xml"))
					Case 5          ' Wirtschafts-English
						pathFiles.Add(PathFileInstalledVoc("Englisch", "Business English"))
						If (CInt(meintVersion) >= 3) Then
							pathFiles.Add(PathFileInstalledVoc("Englisch", "Der Business-English-Kurs"))
						End If
						If (CInt(meintVersion) >= 4) Then
						End If
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "FachK-Wi-En-De.lfg"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "FachK-Wi-De-En.lfg"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "FachK-Wi_DEU_ENG.lfg"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "FachK-Wi_ENG_DEU.lfg"))
					Case 6          ' Griechisch/Hebräisch/Latein
						pathFiles.Add(PathFileInstalledVoc("Griechisch", "Rehkopf"))
						pathFiles.Add(PathFileInstalledVoc("Hebräisch", "Stähli"))
						pathFiles.Add(PathFileInstalledVoc("Latein", "Compendium Vocabulorum"))

					' Case numbers equal the menuProduct values, so ConjDe is 12 and ConjLa is 13
					' even though they are listed out of order. ProductInstalled casts the index
					' straight to menuProduct, so the two lists must stay in step.
					Case 12          ' Konjugationen Deutsch
						pathFiles.Add(PathFileInstalledVoc("Konjugationstrainer", "Deutsch"))
					Case 7          ' Konjugationen Englisch
						pathFiles.Add(PathFileInstalledVoc("Konjugationstrainer", "Englisch"))
					Case 8          ' Konjugationen Französisch
						pathFiles.Add(PathFileInstalledVoc("Konjugationstrainer", "Französisch"))
					Case 9          ' Konjugationen Italienisch
						pathFiles.Add(PathFileInstalledVoc("Konjugationstrainer", "Italienisch"))
					Case 13       ' Konjugationen Latein
						pathFiles.Add(PathFileInstalledVoc("Konjugationstrainer", "Latein"))
					Case 10         ' Konjugationen Spanisch
						pathFiles.Add(PathFileInstalledVoc("Konjugationstrainer", "Spanisch"))
					Case 11          ' Grundwortschatz Latein
						pathFiles.Add(PathFileInstalledVoc("Latein", "Grundwortschatz"))
						pathFiles.Add(PathAndFile(mstrPathInstDataDic, "GSW_LAT_DEU.xml"))

					Case 14          '3.16 Couleurs de France 1 NEU
						pathFiles.Add(PathFileInstalledVoc("Französisch", "Couleurs de France 1 NEU"))
					Case 15          '3.16 Couleurs de France 2 NEU
						pathFiles.Add(PathFileInstalledVoc("Französisch", "Couleurs de France 2 NEU"))
					Case 16          '3.16 El curso en vivo A1
						pathFiles.Add(PathFileInstalledVoc("Spanisch", "El curso en vivo A1"))
					Case 17          '3.16 El curso en vivo A2
						pathFiles.Add(PathFileInstalledVoc("Spanisch", "El curso en vivo A2"))

					Case 18          ' Englisch Premium-Grundwortschatz
						pathFiles.Add(PathFileInstalledVoc("Englisch", mstrDATA_PIC_FOLDER_PREMIUM_GRUWO))
					Case 19          ' Französisch Premium-Grundwortschatz
						pathFiles.Add(PathFileInstalledVoc("Französisch", mstrDATA_PIC_FOLDER_PREMIUM_GRUWO))
					Case 20          ' Italienisch Premium-Grundwortschatz
						pathFiles.Add(PathFileInstalledVoc("Italienisch", mstrDATA_PIC_FOLDER_PREMIUM_GRUWO))
					Case 21          ' Spanisch Premium-Grundwortschatz
						pathFiles.Add(PathFileInstalledVoc("Spanisch", mstrDATA_PIC_FOLDER_PREMIUM_GRUWO))


					Case Else
						UnexpectedCase()
				End Select
			End If

			' Cleared before testing, so a rerun also clears products whose files are gone; the
			' first existing file ends the search.
			mblnProductInstalled(intPRODUCT) = False
			If (pathFiles Is Nothing = False) Then
				For Each strPathFile In pathFiles
					If FileExists(strPathFile) Then
						mblnProductInstalled(intPRODUCT) = True
						Exit For
					End If
				Next
			End If

		Next
	End Sub

	''' <summary>
	''' True when a basic vocabulary file with the V5 vocabulary suffix exists in any of the four
	''' language folders of the installed vocabulary tree, whatever version is running.
	''' </summary>
	Friend Function HasGrundwortschatz() As Boolean
		Dim strPathFile As String
		Dim pathFiles As New ArrayList

		pathFiles.Add(PathAndFile(PathInstalledVoc("Englisch"), "Grundwortschatz" & gstrSUFFIX_VT(genuVersion.V5)))
		pathFiles.Add(PathAndFile(PathInstalledVoc("Französisch"), "Grundwortschatz" & gstrSUFFIX_VT(genuVersion.V5)))
		pathFiles.Add(PathAndFile(PathInstalledVoc("Italienisch"), "Grundwortschatz" & gstrSUFFIX_VT(genuVersion.V5)))
		pathFiles.Add(PathAndFile(PathInstalledVoc("Spanisch"), "Grundwortschatz" & gstrSUFFIX_VT(genuVersion.V5)))

		HasGrundwortschatz = False
		If (pathFiles Is Nothing = False) Then
			For Each strPathFile In pathFiles
				If (FileExists(strPathFile) = True) Then
					HasGrundwortschatz = True
					Exit For
				End If
			Next
		End If

	End Function

	''' <summary>
	''' Compares the language returned by LogischLang with vISOLang by upper-case code. Two Nothing
	''' values count as equal and a single Nothing as different; a mixed result is compared using
	''' the code of the multiple-languages object.
	''' </summary>
	Friend Function LogischLangIs(ByVal vISOLang As clsISOLang) As Boolean
		Dim ISOLangLogisch As clsISOLang

		ISOLangLogisch = LogischLang()

		If (ISOLangLogisch Is Nothing = True) Then
			LogischLangIs = (vISOLang Is Nothing = True)
		ElseIf (vISOLang Is Nothing = True) Then
			LogischLangIs = False
		Else
			LogischLangIs = (ISOLangLogisch.CodeUCase(True) = vISOLang.CodeUCase(True))
		End If

	End Function

	''' <summary>
	''' Derives a target language from the names of matching files in the installed German
	''' vocabulary folder. The code is the text after the last '#' of the base name. Example:
	''' "Logisch A2#EN" gives EN. If all files agree, that language is returned; two different codes
	''' give the multiple-languages object; no file, or only names without a usable code, gives
	''' Nothing.
	''' </summary>
	Friend Function LogischLang() As clsISOLang
		Dim ISOLangLogisch As clsISOLang
		Dim intPos As Integer
		Dim strPathFiles() As String
		Dim strPathFile As String
		Dim strFileTemp As String
		Dim strCodeUCase As String

		strPathFiles = SecureGetFiles(PathInstalledVoc("Deutsch"), "Logisch*" & gstrSUFFIX_VT(genuVersion.V5))
		If (strPathFiles Is Nothing = True OrElse strPathFiles.Length = 0) Then
			LogischLang = Nothing
		Else
			ISOLangLogisch = Nothing
			For Each strPathFile In strPathFiles
				strFileTemp = NoSuffixVTCur(FileOf(strPathFile))
				intPos = InStrRev(strFileTemp, "#", -1)
				' A name with no '#', or one whose '#' is the last character, has no code and is
				' skipped.
				If (intPos = 0 Or intPos = Len(strFileTemp)) Then
				Else
					strCodeUCase = Mid(strFileTemp, intPos + 1)
					Dim ISOLangTemp As clsISOLang
					ISOLangTemp = New clsISOLang(strCodeUCase)
					' The first code found is kept; only a later code that differs turns the
					' result into the multiple-languages object, and that object stays once set.
					If (ISOLangLogisch Is Nothing) Then
						ISOLangLogisch = ISOLangTemp
					ElseIf ISOLangLogisch.CodeUCase(True) = ISOLangTemp.CodeUCase(True) Then
					Else
						ISOLangLogisch = clsISOLang.MultipleLanguages()
					End If
				End If
			Next
			LogischLang = ISOLangLogisch
		End If


	End Function


	''' <summary>
	''' Replaces the default interface language with the one stored in the default-language file.
	''' </summary>
	Friend Sub LoadDefaultUserInterfaceLang()
		Dim UiLangInfoDefault As clsDefaultUILang

		UiLangInfoDefault = New clsDefaultUILang
		UiLangInfoDefault.Load(meintVersion, File(clsFile.menuType.DefaultUILang))
		mUIDefaultISOLang = UiLangInfoDefault.mISOLang
	End Sub

	''' <summary>
	''' Rebuilds the installed interface list from the codes clsUserInterface reports for this
	''' instance, keeping only codes that form a valid language. Example: three codes with one
	''' invalid leave mintNInstalledUI at 2 and slot 2 empty.
	''' </summary>
	Friend Sub LoadUserInterfaceInstalled(ByVal veintVersion As genuVersion)
		mintNInstalledUI = 0
		Dim strUiLanguages() As String = clsUserInterface.GetISOLangs(Me)
		If (strUiLanguages Is Nothing = False AndAlso strUiLanguages.Length > 0) Then
			' Allocated for every reported code; invalid codes are skipped without shrinking the
			' array, so callers must use mintNInstalledUI rather than the array length.
			ReDim mInstalledUI(0 To strUiLanguages.Length - 1)
			For i As Integer = 0 To strUiLanguages.Length - 1
				Dim ISOLangUi As clsISOLang
				ISOLangUi = New clsISOLang(strUiLanguages(i))
				If ISOLangUi.IsValid() Then
					mInstalledUI(mintNInstalledUI) = ISOLangUi
					mintNInstalledUI += 1
				End If
			Next
		Else
			mintNInstalledUI = 0
		End If
	End Sub

	''' <summary>
	''' Registers the fixed V3 list of media collections, all in the installed media folder.
	''' LoadMediaCollsAdd tests each entry for existence, so missing collections stay listed with
	''' mblnExists False. LoadMediaCollsIgnore then matches the demo and test entries against the
	''' full ones.
	''' </summary>
	Private Sub LoadMediaCollsInstalledVT3()

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3mult", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocMultiple, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3Bu", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocBu, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3En", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3Fr", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3It", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3Sp", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Full, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-S-V3Bu", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocBu, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-S-V3En", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-S-V3Fr", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-S-V3It", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-S-V3Sp", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Full, 0))

		' Phonetic collections have source Common, not Demo or Test, so LoadMediaCollsIgnore can
		' treat them as full collections; they only match collections of the same media type.
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Phon-De-WS-V3mult", genuMT.Pho, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocMultiple, clsMediaCollInfo.menuSource.Common, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-En-W-V3Bu", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocBu, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-En-W-V3En", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Full, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-En-S-V3Bu", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocBu, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-En-S-V3En", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Full, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Phon-En-WS-V3mult", genuMT.Pho, clsISOLang.English(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocMultiple, clsMediaCollInfo.menuSource.Common, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-Fr-W-V3Fr", genuMT.Aud, clsISOLang.French(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-Fr-S-V3Fr", genuMT.Aud, clsISOLang.French(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Phon-Fr-WS-V3Fr", genuMT.Pho, clsISOLang.French(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Common, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-It-W-V3It", genuMT.Aud, clsISOLang.Italian(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-It-S-V3It", genuMT.Aud, clsISOLang.Italian(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Phon-It-WS-V3It", genuMT.Pho, clsISOLang.Italian(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Common, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-Sp-W-V3Sp", genuMT.Aud, clsISOLang.Spanish(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-Sp-S-V3Sp", genuMT.Aud, clsISOLang.Spanish(), clsMediaCollInfo.menuContent.Phr, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Phon-Sp-WS-V3Sp", genuMT.Pho, clsISOLang.Spanish(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Common, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-He-BwHeb-W-V3Th", genuMT.Aud, clsISOLang.OldHebrew(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-Gr-BwGrk-W-V3Th", genuMT.Aud, clsISOLang.OldGreek(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-La-W-V3Th", genuMT.Aud, clsISOLang.Latin(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Full, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Audio-De-W-V3Th", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Full, 0))

		' Demo, test and course entries come last. Their source is Demo or Test, so they can only
		' be marked ignored, never cause another entry to be ignored.
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-De-V3En", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-De-V3Fr", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-De-V3It", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-De-V3Sp", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-De-V3Bu", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocBu, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-En-V3En", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-Fr-V3Fr", genuMT.Aud, clsISOLang.French(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocFr, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-It-V3It", genuMT.Aud, clsISOLang.Italian(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocIt, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-Sp-V3Sp", genuMT.Aud, clsISOLang.Spanish(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocSp, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-En-V3Bu", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocBu, clsMediaCollInfo.menuSource.Demo, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-He-V3Th", genuMT.Aud, clsISOLang.OldHebrew(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-Gr-V3Th", genuMT.Aud, clsISOLang.OldGreek(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-La-V3Th", genuMT.Aud, clsISOLang.Latin(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Demo-Audio-De-V3Th", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.Wrd, clsInstallInfo.menuProduct.VocTh, clsMediaCollInfo.menuSource.Demo, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Test-Audio-De-V3En", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Test, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Test-Audio-En-V3En", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Test, 0))

		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Kurs-Audio-De-V3En", genuMT.Aud, clsISOLang.German(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Test, 0))
		LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, mstrPathInstMedia, "Kurs-Audio-En-V3En", genuMT.Aud, clsISOLang.English(), clsMediaCollInfo.menuContent.WrdAndPhr, clsInstallInfo.menuProduct.VocEn, clsMediaCollInfo.menuSource.Test, 0))

		LoadMediaCollsIgnore()

	End Sub

	''' <summary>
	''' Rebuilds the collection list from zero: the installed folder first, then the shared folder,
	''' then ignore marking and the per-language source table. LoadMediaCollsUser adds personal
	''' collections later.
	''' </summary>
	Friend Sub LoadMediaColls()
		mintNMediaColl = 0
		Select Case meintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3
				UnexpectedCase()
			Case Else
				LoadMediaColls(clsFile.menuLocation.Installed)
				LoadMediaColls(clsFile.menuLocation.Common)
				LoadMediaCollsIgnore()
				RefreshMediaSources()
		End Select
	End Sub


	''' <summary>
	''' Replaces the personal collections with those of vUser, keeping installed and shared ones in
	''' their order, then rebuilds the source table. The loop compacts the 1-based array in place,
	''' and intM counts the kept entries. Example: Installed, Personal and Common at 1 to 3 become
	''' Installed and Common at 1 and 2, and slot 3 is cleared because 3 &gt; 2.
	''' </summary>
	Friend Sub LoadMediaCollsUser(ByVal vUser As clsUser)
		Dim intIM As Integer
		Dim intM As Integer

		Select Case meintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3
				UnexpectedCase()

			Case Else
				' delete all existing media colls for this user;
				' copy all media colls which are not for this user;
				intM = 0
				For intIM = 1 To mintNMediaColl
					If (mMediaColl(intIM).meintLocation <> clsFile.menuLocation.Personal) Then
						intM = intM + 1
						mMediaColl(intM) = mMediaColl(intIM)
					End If
					' Any slot past the kept count is cleared, so no reference to a removed or
					' moved collection remains beyond mintNMediaColl.
					If (intIM > intM) Then
						' release reference
						mMediaColl(intIM) = Nothing
					End If
				Next intIM
				mintNMediaColl = intM

				' Personal media come from the user's own folder; Path returns an empty string
				' when no user is given.
				LoadMediaColls(clsFile.menuLocation.Personal, vUser)

				RefreshMediaSources()

		End Select
	End Sub


	''' <summary>
	''' Adds one collection for each media info file in the media folder of the given location,
	''' identified by its base name without the suffix. Path returns an empty string for Personal
	''' without a user.
	''' </summary>
	Private Sub LoadMediaColls(ByVal eintILocation As clsFile.menuLocation, _
	                           Optional ByVal vUser As clsUser = Nothing)
		Dim strPathFiles() As String
		Dim strPathFile As String
		Dim strFileBase As String
		Dim strPathMedia As String

		strPathMedia = [Path](eintILocation, clsFile.menuFolder.Media, vUser)

		strPathFiles = SecureGetFiles(strPathMedia, "*" & gstrSUFFIX_MI(meintVersion))
		If (strPathFiles Is Nothing = False) Then
			If (strPathFiles.Length = 0) Then
			Else
				For Each strPathFile In strPathFiles
					strFileBase = NoSuffix(FileOf(strPathFile), gstrSUFFIX_MI(meintVersion))
					LoadMediaCollsAdd(New clsMediaCollInfo(meintVersion, strPathMedia, strFileBase, eintILocation))
				Next
			End If
		End If

	End Sub

	''' <summary>
	''' Marks an existing demo or test collection with update level 0 as ignored in the full version
	''' when an existing non-demo, non-test collection with update level 0 and a product has the
	''' same language and media type. Example: a German demo audio collection is ignored once a full
	''' German audio collection with a product exists; a German phonetic collection does not count,
	''' because its media type differs.
	''' </summary>
	Private Sub LoadMediaCollsIgnore()
		Dim intMCI As Integer
		Dim intMCM As Integer
		Dim mciInst As clsMediaCollInfo
		Dim mciMain As clsMediaCollInfo

		For intMCI = 1 To mintNMediaColl
			mciInst = mMediaColl(intMCI)
			If (mciInst.mblnExists = False Or mciInst.mintUpdateLevel <> 0) Then
			Else
				Select Case mciInst.meintSource
					Case clsMediaCollInfo.menuSource.Demo
					Case clsMediaCollInfo.menuSource.Test
					Case Else
						' Only demo and test collections are candidates for ignoring; every other
						' source skips to the next entry.
						Continue For
				End Select

				For intMCM = 1 To mintNMediaColl
					mciMain = mMediaColl(intMCM)
					Select Case mciMain.meintSource
						Case clsMediaCollInfo.menuSource.Demo
						Case clsMediaCollInfo.menuSource.Test
						Case Else
							' A main collection counts only if it exists, is not an update and
							' belongs to a product.
							If (mciMain.mblnExists = False Or mciMain.mintUpdateLevel <> 0 _
							    Or mciMain.meintProduct = clsInstallInfo.menuProduct.None) Then
							ElseIf (mciInst.mISOLang.IsEqual(mciMain.mISOLang, True) And _
							        mciInst.meintMedType = mciMain.meintMedType) Then
								mciInst.mblnIgnoreInVFFull = True
								Exit For
							End If
					End Select
				Next intMCM

			End If
		Next intMCI
	End Sub

	''' <summary>
	''' Records whether the collection's media info file exists, appends the collection at the next
	''' 1-based slot, and grows the array by half when it is full. CInt rounds halves to even, so
	''' counts 1, 3 and 5 give upper bounds 2, 4 and 8.
	''' </summary>
	Private Sub LoadMediaCollsAdd(ByVal vNewMediaColl As clsMediaCollInfo)
		vNewMediaColl.mblnExists = FileExists(WithSuffix(vNewMediaColl.mstrPathFile, gstrSUFFIX_MI(meintVersion)))
		mintNMediaColl += 1
		If (mintNMediaColl > mintMMediaColl) Then
			mintMMediaColl = CInt(mintNMediaColl * 1.5)
			ReDim Preserve mMediaColl(mintMMediaColl)
		End If
		mMediaColl(mintNMediaColl) = vNewMediaColl
	End Sub

	''' <summary>
	''' Rebuilds the language table: one entry per distinct upper-case language code among all
	''' listed collections, existing or not, in order of first appearance. Each entry holds a copy
	''' of the language and a media source object filled by AddDynamicSources. The array grows with
	''' the same rounding as LoadMediaCollsAdd.
	''' </summary>
	Private Sub RefreshMediaSources()
		Dim intMC As Integer
		Dim mci As clsMediaCollInfo
		Dim clsstrlst As clsSortedStringArray

		mintMMediaSources = 0
		mintNMediaSources = 0
		ReDim mMediaSources(0)
		ReDim mMediaSourcesISOLang(0)

		' The sorted string list serves only as the duplicate test on language codes and is
		' disposed at the end.
		clsstrlst = New clsSortedStringArray(CompareMethod.Binary)

		For intMC = 1 To mintNMediaColl
			mci = mMediaColl(intMC)
			If (mci.mISOLang Is Nothing = True) Then
				UnexpectedCase()
			Else
				' The comparison uses the same code form as MediaSourcesOfLangAndType, so each
				' language appears once in the table.
				If (clsstrlst.Contains(mci.mISOLang.CodeUCase(True)) = True) Then
				Else
					clsstrlst.Add(mci.mISOLang.CodeUCase(True))
					mintNMediaSources += 1
					If (mintNMediaSources > mintMMediaSources) Then
						mintMMediaSources = CInt(mintNMediaSources * 1.5)
						ReDim Preserve mMediaSources(mintMMediaSources)
						ReDim Preserve mMediaSourcesISOLang(mintMMediaSources)
					End If
					mMediaSourcesISOLang(mintNMediaSources) = New clsISOLang(mci.mISOLang)
					mMediaSources(mintNMediaSources) = New clsMediaSources()
					mMediaSources(mintNMediaSources).AddDynamicSources(mci.mISOLang, Me)
				End If
			End If
		Next intMC

		clsstrlst.Dispose()

	End Sub

	Friend Function MediaSourcesOfLangAndType(ByVal vISOLang As clsISOLang, _
	                                          ByVal veintMT As genuMT) As clsMediaTypeSources
		Dim intMS As Integer
		Dim mts As clsMediaTypeSources

		' Returns the per-media-type sources of the first entry whose language equals vISOLang, or
		' Nothing when the table is empty or no language matches.
		If (mintNMediaSources = 0) Then
			MediaSourcesOfLangAndType = Nothing
		Else
			mts = Nothing
			For intMS = 1 To mintNMediaSources
				If mMediaSourcesISOLang(intMS).IsEqual(vISOLang, True) Then
					mts = mMediaSources(intMS)(veintMT)
					Exit For
				End If
			Next intMS
			MediaSourcesOfLangAndType = mts

		End If
	End Function


	''' <summary>
	''' Reads the V2 install record: two version numbers (only the second is kept), the source path,
	''' date and time, two IDs, and from version 20014 on a media-on-disk flag. Any read error falls
	''' back to SetPrefsInstallPath for V2, which clears these fields.
	''' </summary>
	Private Sub LoadVT2InstallPath()
		Dim intHilfsFile As Integer
		Dim intVersion As Integer
		Dim dblDateValue As Integer
		Dim dblTimeValue As Integer
		Dim shtMedInstalledToHD As Short

		' Set before reading and left alone by the V2 defaults, so the dictionary counts as
		' installed whether or not the file could be read.
		mblnDictInstalled = True

		Try
			intHilfsFile = FreeFile()
			FileOpen(intHilfsFile, mstrPathInstData & "InstallPath" & gstrSUFFIX_DT(genuVersion.V2), _
			         OpenMode.Input, , OpenShare.LockWrite)
			Input(intHilfsFile, intVersion)                      'Version
			' The second read overwrites the first, so intVersion holds the second version number
			' in the file, which is the one that decides the optional field below.
			Input(intHilfsFile, intVersion)                      'Version
			Input(intHilfsFile, mstrInstSourcePath)             'Quellpfad
			Input(intHilfsFile, dblDateValue)                   'Datum
			Input(intHilfsFile, dblTimeValue)                   'Uhrzeit
			' Time is stored in hundredths of a second and converted to a fraction of a day before
			' it is added to the day value. Example: 4320000 / 24 / 3600 / 100 = 0.5, noon of that
			' day.
			mdtmInstDateTime = DtmOfDbl(dblDateValue + dblTimeValue / 24 / 3600 / 100)
			Input(intHilfsFile, mintInstID(1))                  'individuelle Id
			Input(intHilfsFile, mintInstID(2))                  'individuelle Id
			If (intVersion >= 20014) Then
				Input(intHilfsFile, shtMedInstalledToHD)
				mblnMedInstalledToHD = (shtMedInstalledToHD <> 0)
			Else
				mblnMedInstalledToHD = False
			End If
			FileClose(intHilfsFile)
		Catch exc As Exception
			' if installation path file could not be accessed:
			FileClose(intHilfsFile)
			SetPrefsInstallPath(genuVersion.V2)
		End Try

	End Sub

	''' <summary>
	''' Loads the program-ID file from the shared location or, when it is missing, creates it with
	''' two random IDs and the current time as both usage dates. When a test-product limit exists,
	''' the registry usage date is refreshed and the file written again.
	''' </summary>
	Friend Sub LoadOrCreatePrgID(ByVal vAccess As clsAccess)

		Dim fnm As clsFile
		fnm = File(clsFile.menuLocation.Common, clsFile.menuType.PrgID)
		If fnm.Exists() Then
			LoadPrgID(meintVersion, fnm, vAccess)
		Else
			mintPrgID(1) = RndInt()
			mintPrgID(2) = RndInt()
			mdtmUsageDateEarliest_OLD = Now()
			mdtmUsageDateLatest_OLD = Now()
			mdblUsageDatePenalty_d_OLD = 0
			SavePrgID(meintVersion, fnm)
		End If

		' The limits may have been filled by LoadPrgID just above, so this check sees the loaded
		' state.
		If (mLimits.LimitOfTestProduct Is Nothing = False) Then
			mLimits.LimitOfTestProduct.RefreshRegistryUsageDate()
			SavePrgID(meintVersion, fnm)
		End If

	End Sub


	''' <summary>
	''' Writes the old V2 format, a line with two version numbers followed by a line with both IDs;
	''' write errors are ignored.
	''' </summary>
	Private Sub SaveVT2PrgID(ByVal vstrPathFile As String)
		Dim ioFile As Integer

		Try
			ioFile = FreeFile()
			FileOpen(ioFile, vstrPathFile, OpenMode.Output)
			WriteLine(ioFile, 20000, 40050)
			WriteLine(ioFile, mintPrgID(1), mintPrgID(2))  'Identifikation, Überprüfung
			FileClose(ioFile)
		Catch exc As Exception
		End Try

	End Sub


	''' <summary>
	''' Reads the format written by SaveVT2PrgID; on any error both IDs fall back to 0.
	''' </summary>
	Private Sub LoadVT2PrgID(ByVal vstrPathFile As String)
		Dim intVersion As Integer       'Versionen der Programmobjekte mit denen die Datei geschrieben wurde
		Dim ioFile As Integer
		Dim intVersionFile As Integer

		Try
			ioFile = FreeFile()
			FileOpen(ioFile, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)
			Input(ioFile, intVersionFile)                  'Versionen
			Input(ioFile, intVersion)                  'Versionen
			Input(ioFile, mintPrgID(1))                 'Identifikationsdaten
			Input(ioFile, mintPrgID(2))                 'Identifikationsdaten
			FileClose(ioFile)
		Catch exc As Exception
			FileClose(ioFile)
			mintPrgID(1) = 0             'PrgID, Verschlüsselungskonstante
			mintPrgID(2) = 0             'PrgID, Verschlüsselungskonstante
		End Try

	End Sub


	''' <summary>
	''' Rewrites the whole program-ID file, one value per line: two version numbers, both IDs, the
	''' two usage dates, the penalty, then the limits block. LoadPrgID reads the same order, so both
	''' methods have to change together. Errors are swallowed and the streams closed in Finally.
	''' </summary>
	Private Sub SavePrgID(ByVal veintVersion As genuVersion, _
	                      ByVal vFile As clsFile)

		Dim fs As FileStream = Nothing
		Dim sw As StreamWriter = Nothing

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				' V1 and V2 versions are not supposed to be called here.
				UnexpectedCase()
			Case Else
				Try
					' The target folder is created first, so the first save on a fresh system does
					' not fail.
					vFile.CreateDirectory()

					fs = New FileStream(vFile.PathFile, FileMode.Create, FileAccess.Write, FileShare.None)
					sw = New StreamWriter(fs, gencIO)
					sw.WriteLine(DataStr(40019))              'Programmversion
					sw.WriteLine(DataStr(40050))              'Programmversion
					sw.WriteLine(DataStr(mintPrgID(1)))
					sw.WriteLine(DataStr(mintPrgID(2)))
					sw.WriteLine(DataStr(mdtmUsageDateEarliest_OLD))
					sw.WriteLine(DataStr(mdtmUsageDateLatest_OLD))
					sw.WriteLine(DataStr(mdblUsageDatePenalty_d_OLD))
					mLimits.Save(sw)
				Catch exc As Exception
				Finally
					SecureClose(sw, fs)
				End Try

		End Select
	End Sub

	''' <summary>
	''' Reads the file written by SavePrgID. A file version above 40050 is reported and loading
	''' stops; Exit Sub still runs Finally, so the streams are closed. Writer versions before 30007
	''' have no date lines and get current defaults, and those before 30025 have no limits block, so
	''' the limits are reset. Example: versions 40019 and 30010 read the dates but reset the limits.
	''' </summary>
	Private Sub LoadPrgID(ByVal veintVersion As genuVersion, _
	                      ByVal vFile As clsFile, _
	                      ByVal vAccess As clsAccess)
		Dim fs As FileStream = Nothing
		Dim sr As StreamReader = Nothing
		Dim intVersion As Integer       'Versionen der Programmobjekte mit denen die Datei geschrieben wurde
		Dim intVersionFile As Integer   'extra-Versionen

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				' V1 and V2 versions are not supposed to be called here.
				UnexpectedCase()
			Case Else
				Try
					fs = New FileStream(vFile.PathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
					sr = New StreamReader(fs, gencIO)
					intVersionFile = DataInt(sr.ReadLine())
					intVersion = DataInt(sr.ReadLine())
					If (intVersionFile > 40050) Then
						VersionError(vFile.PathFile, intVersionFile)
						Exit Sub
					Else
						mintPrgID(1) = DataInt(sr.ReadLine())
						mintPrgID(2) = DataInt(sr.ReadLine())
						If (intVersion < 30007) Then
							mdtmUsageDateEarliest_OLD = Now()
							mdtmUsageDateLatest_OLD = Now()
							mdblUsageDatePenalty_d_OLD = 0
						Else
							mdtmUsageDateEarliest_OLD = DataDtm(sr.ReadLine())
							mdtmUsageDateLatest_OLD = DataDtm(sr.ReadLine())
							mdblUsageDatePenalty_d_OLD = DataDbl(sr.ReadLine())
						End If
						If (intVersion < 30025) Then
							mLimits.Reset()
						Else
							mLimits.Load(sr, intVersion)
						End If
					End If

				Catch exc As Exception
					' A damaged file leaves both IDs at 0; the usage fields keep whatever was read
					' before the error.
					mintPrgID(1) = 0
					mintPrgID(2) = 0
				Finally
					SecureClose(sr, fs)
				End Try

				' When a test-product limit exists, the usage date is refreshed with the access
				' penalty and the file saved again, so the stored date moves forward with each
				' load.
				If (mLimits.LimitOfTestProduct Is Nothing = False) Then
					mLimits.LimitOfTestProduct.RefreshUsageDate(vAccess.GiveUsageDatePenalty())
					SavePrgID(meintVersion, New clsFile(Me, clsFile.menuType.PrgID))
				End If

		End Select
	End Sub


	' If user path has been saved in old Voc-trainer 2.0 installPath data file:
	Friend Sub LoadVT2UserPath(ByVal vblnCreateDirTree As Boolean, _
	                           ByVal vblnDisplayErrorMsg As Boolean)
		' Reads the V2 redirect file from the installed Cfg folder: two version numbers, the user
		' path and, from version 20022 when more data follows, media and vocabulary paths. Each
		' non-empty path is expanded by LoadVT2UserPathTreatStr. Media and vocabulary update the
		' installed and shared roots together. Values read before an error are still applied; a
		' message is shown only on request.
		Dim intBlackHole As Integer
		Dim intVersion As Integer
		Dim intHilfsFile As Integer
		Dim strUserPath As String
		Dim strMediaPath As String
		Dim strVocabularyPath As String

		strUserPath = ""
		strMediaPath = ""
		strVocabularyPath = ""
		Try
			If FileExists(mstrPathInstDataCfg, clsFile.FileName(genuVersion.V2, clsFile.menuType.Redirect)) Then
				intHilfsFile = FreeFile()
				FileOpen(intHilfsFile, mstrPathInstDataCfg & clsFile.FileName(genuVersion.V2, clsFile.menuType.Redirect), _
				         OpenMode.Input, , OpenShare.LockWrite)
				Input(intHilfsFile, intBlackHole)                 'Versionen
				Input(intHilfsFile, intVersion)                  'Versionen
				Input(intHilfsFile, strUserPath)
				' Files from before version 20022, or ones that end after the user path, leave
				' media and vocabulary at their defaults.
				If intVersion >= 20022 And Not EOF(intHilfsFile) Then
					Input(intHilfsFile, strMediaPath)
					Input(intHilfsFile, strVocabularyPath)
				End If
				FileClose(intHilfsFile)
			End If
		Catch exc As Exception
			FileClose(intHilfsFile)
			If vblnDisplayErrorMsg Then ErrorMsg(genuErrorLevel.High, exc, mstrPathInstDataCfg & clsFile.FileName(genuVersion.V2, clsFile.menuType.Redirect))
		End Try

		If (strUserPath <> "") Then
			mstrPathUser = LoadVT2UserPathTreatStr(strUserPath, vblnCreateDirTree)

		End If
		If strMediaPath <> "" Then
			mstrPathInstMedia = LoadVT2UserPathTreatStr(strMediaPath, vblnCreateDirTree)
			mstrPathCommonMedia = mstrPathInstMedia
		End If
		If strVocabularyPath <> "" Then
			mstrPathInstVoc = LoadVT2UserPathTreatStr(strVocabularyPath, vblnCreateDirTree)
			mstrPathCommonVoc = mstrPathInstVoc
		End If
	End Sub

	''' <summary>
	''' Expands a leading star to the local application folder: a star followed by a separator drops
	''' two characters, a bare star drops one. Example: "*\Anwender" with application folder
	''' "C:\App\" gives "C:\App\Anwender\". The result always ends in a separator, and its tree is
	''' created when vblnCreateDirTree is set.
	''' </summary>
	Private Function LoadVT2UserPathTreatStr(ByVal vstrIStr As String, ByVal vblnCreateDirTree As Boolean) As String
		Dim strOStr As String

		strOStr = vstrIStr
		If StrBeginsWith(vstrIStr, "*" & DirSep(), True) Then
			strOStr = Me.mstrPathAppLocal & Mid(vstrIStr, 3)
		ElseIf StrBeginsWith(vstrIStr, "*", True) Then
			strOStr = Me.mstrPathAppLocal & Mid(vstrIStr, 2)
		End If

		AddDirSep(strOStr)
		If vblnCreateDirTree Then
			CreateDirTree(strOStr, False)
		End If
		LoadVT2UserPathTreatStr = strOStr
	End Function

	''' <summary>
	''' Creates the personal, licence and shared roots as full trees, then the shared data
	''' subfolders; the subfolders come after the tree that contains them has been created.
	''' </summary>
	Private Sub CreateDirs()
		CreateDirTree(mstrPathUser, False)
		CreateDirTree(mstrPathLicence, False)
		CreateDirTree(mstrPathCommon, False)
		CreateDirTree(mstrPathCommonData, False)
		CreateDirTree(mstrPathCommonMedia, False)
		CreateDirTree(mstrPathCommonVoc, False)

		CreateDir(mstrPathCommonDataCfg)
		CreateDir(mstrPathCommonDataDef)
		CreateDir(mstrPathCommonDataIdx)
		CreateDir(mstrPathCommonDataMid)
		CreateDir(mstrPathCommonDataPic)
		CreateDir(mstrPathCommonDataSet)
		CreateDir(mstrPathCommonDataSty)
		CreateDir(mstrPathCommonDataWav)

	End Sub

	''' <summary>
	''' Reads the V2 font list file from the installed Cfg folder; on any error mstrInstFonts keeps
	''' its previous value.
	''' </summary>
	Friend Sub LoadVT2InstFonts()
		Dim intHilfsFile As Integer
		Dim intBlackHole As Integer
		Dim intVersion As Integer
		Dim strInstFonts As String

		strInstFonts = ""
		Try
			intHilfsFile = FreeFile()
			FileOpen(intHilfsFile, mstrPathInstDataCfg & "FontInst" & gstrSUFFIX_DT(genuVersion.V2), _
			         OpenMode.Input, , OpenShare.LockWrite)
			Input(intHilfsFile, intVersion)                  'Versionen
			Input(intHilfsFile, intBlackHole)                 'Versionen
			Input(intHilfsFile, strInstFonts)
			mstrInstFonts = IOTextVT2Restore(strInstFonts)
		Catch exc As Exception
		Finally
			FileClose(intHilfsFile)
		End Try
	End Sub

	''' <summary>
	''' Writes the installed font list in the current format, two version numbers then the encoded
	''' text, to the installed location; failures are reported with the file path.
	''' </summary>
	Friend Sub SaveInstFonts()
		Dim fs As FileStream = Nothing
		Dim sw As StreamWriter = Nothing
		Dim fnm As clsFile

		fnm = File(clsFile.menuLocation.Installed, clsFile.menuType.FontInst)
		Try
			fnm.CreateDirectory()

			fs = New FileStream(fnm.PathFile, FileMode.Create, FileAccess.Write, FileShare.None)
			sw = New StreamWriter(fs, gencIO)
			sw.WriteLine(DataStr(30000))              'Programmversion
			sw.WriteLine(DataStr(40050))              'Programmversion
			sw.WriteLine(IOText(mstrInstFonts))
		Catch exc As Exception
			ErrorMsg(genuErrorLevel.High, exc, fnm.PathFile)
		Finally
			SecureClose(sw, fs)
		End Try
	End Sub

	''' <summary>
	''' Reads the font list back. A missing file sets the empty default only when
	''' vblnSetPrefsIfNotFound is True; a file version above 40050 is reported and skipped; read
	''' errors leave mstrInstFonts unchanged.
	''' </summary>
	Friend Sub LoadInstFonts(ByVal vblnSetPrefsIfNotFound As Boolean)
		Dim fs As FileStream = Nothing
		Dim sr As StreamReader = Nothing
		Dim fnm As clsFile
		Dim intVersion As Integer       'Versionen der Programmobjekte mit denen die Datei geschrieben wurde
		Dim intVersionFile As Integer   'extra-Versionen

		Select Case meintVersion
			Case genuVersion.V1, genuVersion.V2
				' V1 and V2 versions are outdated and are not supposed to be called here.
				UnexpectedCase()
			Case Else
				fnm = File(clsFile.menuLocation.Installed, clsFile.menuType.FontInst)
				If Not fnm.Exists Then
					If vblnSetPrefsIfNotFound Then
						SetPrefsInstFonts()
					End If
				Else
					Try
						fs = New FileStream(fnm.PathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
						sr = New StreamReader(fs, gencIO)
						intVersionFile = DataInt(sr.ReadLine())
						intVersion = DataInt(sr.ReadLine())
						If (intVersionFile > 40050) Then
							VersionError(fnm.PathFile, intVersionFile)
						Else
							mstrInstFonts = IOTextRestore(sr.ReadLine())
						End If
					Catch exc As Exception
					Finally
						SecureClose(sr, fs)
					End Try
				End If

		End Select
	End Sub

	''' <summary>
	''' Clears the install record. Versions above 2 also mark dictionary and media as installed,
	''' while V2 sets media to False and leaves the dictionary flag as it is.
	''' </summary>
	Private Sub SetPrefsInstallPath(ByVal veintVersion As genuVersion)
		Select Case veintVersion
			Case genuVersion.V1
				' V01 is not supposed to be called here.
				UnexpectedCase()
			Case Else
				If (CInt(veintVersion) > 2) Then
					mblnDictInstalled = True
				End If
				mstrInstSourcePath = ""
				mdtmInstDateTime = DtmMinValue()
				mintInstID(1) = 0
				mintInstID(2) = 0
				mblnMedInstalledToHD = (CInt(veintVersion) > 2)
		End Select

	End Sub

	Friend Sub SetPrefsInstFonts()
		mstrInstFonts = ""
	End Sub


	''' <summary>
	''' Unpacks every vocabulary package found in vstrSourcePath into the vocabulary folder of the
	''' destination and deletes each package whose extraction returned 0 or more. The hourglass
	''' shows during the loop, and the previous cursor is restored. A summary naming the source
	''' location appears if the statistics counted any files. The result is True only when at least
	''' one file was actually extracted; a missing source folder returns False with no message.
	''' </summary>
	Friend Function InstallVocFiles(ByVal veintSourceLocation As clsFile.menuLocation, _
	                                ByVal vstrSourcePath As String, _
	                                ByVal veintDestLocation As clsFile.menuLocation, _
	                                ByVal vUser As clsUser, _
	                                ByVal vstrTempPath As String) As Boolean
		Dim clsextrstat As clsExtractStat
		Dim strPathVC1 As String
		Dim strMsg As String
		Dim csDataPack As clsDataPack
		Dim crsPrevious As Cursor
		Dim strSourcePath As String
		Dim strPathVC() As String

		clsextrstat = New clsExtractStat()

		strSourcePath = vstrSourcePath

		If Not PathExists(strSourcePath) Then
			Return False
		End If

		crsPrevious = MousePointerCurrent
		MousePointerHourglass()
		strPathVC = SecureGetFiles(strSourcePath, "*" & gstrSUFFIX_VC(genuVersion.V5))
		If (strPathVC Is Nothing = False) Then
			For Each strPathVC1 In strPathVC
				csDataPack = New clsDataPack(strPathVC1)
				' A negative result keeps the package in place, so it is offered again on the next
				' run.
				If (csDataPack.Extract([Path](veintDestLocation, clsFile.menuFolder.Voc, vUser), vstrTempPath, True, False, clsextrstat, Nothing) >= 0) Then
					SecureKill(strPathVC1)
				End If
			Next
		End If
		MousePointerDefault()
		MousePointerCurrent = crsPrevious

		' The message depends on files counted, not extracted, so the user is told even when every
		' file was skipped.
		If (clsextrstat.mintFilesTotal > 0) Then
			Select Case veintSourceLocation
				Case clsFile.menuLocation.Installed
					strMsg = Tx(Ty("im Installationsordner für V+dateien '~1'§04842§"), strSourcePath)
				Case clsFile.menuLocation.Common
					strMsg = Tx(Ty("im öffentlichen Ordner für V+dateien '~1'§04843§"), strSourcePath)
				Case clsFile.menuLocation.Personal
					strMsg = Tx(Ty("in Ihrem persönlichen Ordner für V+dateien '~1'§04844§"), strSourcePath)
				Case Else
					strMsg = Tx(Ty("im Ordner '~1'§08200§"), strSourcePath)
			End Select
			MsgBoxNormal(clsextrstat.SummaryVoc(strMsg, Me), MsgBoxStyle.OkOnly, Ty("Neue V+dateien§04863§"))
		End If

		' if any files have been installed
		Return (clsextrstat.mintFilesExtracted > 0)

	End Function

	''' <summary>
	''' Same flow for download packages, extracted into the main folder of the destination; a
	''' handled package is renamed with ".backup" rather than deleted. A missing folder or no
	''' packages returns False silently; otherwise a summary is always shown.
	''' </summary>
	Friend Function InstallPackages(ByVal vstrSourcePath As String, _
	                                ByVal veintDestLocation As clsFile.menuLocation, _
	                                ByVal vUser As clsUser, _
	                                ByVal vstrTempPath As String) As Boolean
		Dim strPathLVX() As String
		Dim strPathLVX1 As String
		Dim csDataPack As clsDataPack
		Dim clsextrstat As clsExtractStat
		Dim crsPrevious As System.Windows.Forms.Cursor

		clsextrstat = New clsExtractStat()

		If Not PathExists(vstrSourcePath) Then
			' if no new packages are available in the installation path - that's ok and is just
			' no reason for a message
			Return False
		End If

		crsPrevious = MousePointerCurrent
		MousePointerHourglass()

		strPathLVX = SecureGetFiles(vstrSourcePath, "*" & gstrSUFFIX_LVX(genuVersion.V5))
		If (strPathLVX Is Nothing OrElse strPathLVX.Length = 0) Then
			' if no new packages are available in the installation path - that's ok and is just
			' no reason for a message
			MousePointerDefault()
			' The cursor is restored on this early return as well, since the hourglass was already
			' set.
			MousePointerCurrent = crsPrevious
			Return False
		Else
			For Each strPathLVX1 In strPathLVX
				csDataPack = New clsDataPack(strPathLVX1)
				If (csDataPack.Extract([Path](veintDestLocation, clsFile.menuFolder.Main, vUser), vstrTempPath, True, True, clsextrstat, Nothing) >= 0) Then
					SecureMoveFile(strPathLVX1, strPathLVX1 & ".backup", False)
				End If
			Next

			MousePointerDefault()
			MousePointerCurrent = crsPrevious

			MsgBoxNormal(clsextrstat.SummaryPackages(strPathLVX, vstrSourcePath, Me), MsgBoxStyle.OkOnly, Ty("Neue Download-Pakete§08201§"))
			Return (clsextrstat.mintFilesExtracted > 0)
		End If

	End Function


	Friend Function AppPathLocal() As String
		AppPathLocal = mstrPathAppLocal
	End Function

	Friend Function AppPathRedirected() As String
		AppPathRedirected = mstrPathAppRedirected
	End Function

	''' <summary>
	''' Stops the program with a message when the application, shared or personal folder is on the
	''' network but the licence folder is not, or when the redirected application folder cannot be
	''' reached. The End statement ends the process, so no code after a failed check runs.
	''' </summary>
	Friend Sub CheckNetwork()
		Dim strMsg As String

		If ((mblnNetworkClient Or IsNetworkPath(mstrPathCommon) Or IsNetworkPath(mstrPathUser)) AndAlso Not IsNetworkPath(mstrPathLicence)) Then
			MsgBoxWithProgramTitle(Tx(Ty("Die in '~1' umgeleiteten Ordner '~2', '~3' und '~4' dürfen nur auf einen Netzwerkpfad verweisen, wenn '~5' auch auf einen Netzwerkpfad verweist!§04867§"), PathAndFile(Application.StartupPath(), clsFile.FileName(genuVersion.V5, clsFile.menuType.Redirect)), mstrREDIRECT_INSTALL_PATH_VAR, mstrREDIRECT_ALLUSER_PATH_VAR, mstrREDIRECT_PRIVATE_PATH_VAR, mstrREDIRECT_LICENCE_PATH_VAR), MsgBoxStyle.OkOnly)
			End
		End If

		If (PathExists(mstrPathAppRedirected) = True) Then
			' 
		Else
			strMsg = Tx(Ty("Auf den Ordner '~1' kann nicht zugegriffen werden.§04868§"), mstrPathAppRedirected)
			' A path that starts with two separators is a UNC network path, so the message also
			' asks the user to check the network connection.
			If (StrBeginsWith(mstrPathAppRedirected, DirSep() & DirSep(), True) = True) Then
				strMsg &= " " & Ty("Bitte überprüfen Sie die Netzwerkverbindung.§04869§")
			End If
			strMsg &= vbCrLf & vbCrLf & Tx(Ty("Falls der Ordner falsch eingestellt ist, korrigieren Sie bitte die Einstellung '~1' in der Datei '~2'.§04870§"), mstrREDIRECT_INSTALL_PATH_VAR, PathAndFile(Application.StartupPath(), clsFile.FileName(genuVersion.V5, clsFile.menuType.Redirect)))
			MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
			End
		End If

	End Sub


	''' <summary>
	''' Derives a login name from the subdirectories of the personal folder. None gives an empty
	''' string, one gives its name, and two give the one that is not "anonym", compared
	''' case-insensitively. Two without "anonym", or three or more, give "anonym". Example: "ANONYM"
	''' and "Klasse5a" return "Klasse5a".
	''' </summary>
	Friend Function NameOfFirstUser() As String
		Dim strPathsDir() As String

		If (PathExists(mstrPathUser) = True) Then
			strPathsDir = System.IO.Directory.GetDirectories(mstrPathUser)
			Select Case strPathsDir.Length
				Case 0
					Return ""
				Case 1
					Return FileOf(strPathsDir(0))
				Case 2
					If (FileOf(strPathsDir(0)).ToUpper() = "anonym".ToUpper()) Then
						Return FileOf(strPathsDir(1))
					ElseIf (FileOf(strPathsDir(1)).ToUpper() = "anonym".ToUpper()) Then
						Return FileOf(strPathsDir(0))
					Else
						Return "anonym"
					End If
				Case Else
					Return "anonym"
			End Select
		Else
			Return ""
		End If
	End Function

	''' <summary>
	''' Builds the window title in three steps: a base name from the publisher and installed
	''' product, an override from vAccess.Title, then an optional demo or day-licence suffix from
	''' vAccess.Type. The publisher comes from the global access object, while title and type come
	''' from vAccess. Example: several installed products, a Normal title and a test access type
	''' give the base name plus the licence suffix with DaysValid.
	''' </summary>
	Friend Function ProgramTitle(ByVal vblnLongTitle As Boolean, ByVal vblnIncludeDemoOrTest As Boolean, ByVal vAccess As clsAccess) As String
		Dim strTitle As String

		strTitle = ""
		Select Case gAccess.Publisher()
			Case genuPublisher.WELRONOR
				strTitle = gUserInterface.Resolve("Vokabeltrainer§04881§")
				' Only one installed product changes the base name; several products yield
				' VocMultiple and fall to Case Else.
				Select Case ProductInstalled()
					Case clsInstallInfo.menuProduct.VocBu, clsInstallInfo.menuProduct.PremGruWoEn, clsInstallInfo.menuProduct.PremGruWoFr, clsInstallInfo.menuProduct.PremGruWoIt, clsInstallInfo.menuProduct.PremGruWoSp
						strTitle = gUserInterface.Resolve("Wortschatztrainer§04871§")
					Case clsInstallInfo.menuProduct.VocL0FrCouleursA1
						If (vblnLongTitle = True) Then
							strTitle &= " Couleurs A1"
						End If
					Case clsInstallInfo.menuProduct.VocL0FrCouleursA2
						If (vblnLongTitle = True) Then
							strTitle &= " Couleurs A2"
						End If
					Case clsInstallInfo.menuProduct.VocL0SpEnVivoA1
						If (vblnLongTitle = True) Then
							strTitle &= " En Vivo A1"
						End If
					Case clsInstallInfo.menuProduct.VocL0SpEnVivoA2
						If (vblnLongTitle = True) Then
							strTitle &= " En Vivo A2"
						End If
					Case Else
						' do nothing
				End Select
			Case genuPublisher.BrVR, genuPublisher.VR
				strTitle = gUserInterface.Resolve("Vokabeltrainer§04896§")
			Case Else
				UnexpectedCase()
				strTitle = ""
		End Select

		' Any title other than Normal replaces everything built so far, including product
		' suffixes.
		Select Case vAccess.Title
			Case clsAccess.menuTitle.Normal
				' do nothing 
			Case clsAccess.menuTitle.Wortschatztraining
				strTitle = gUserInterface.Resolve("Wortschatztraining§07254§")
			Case clsAccess.menuTitle.Konjugationstrainer
				strTitle = gUserInterface.Resolve("Konjugationstrainer§08330§")
			Case clsAccess.menuTitle.InMind
				strTitle = gUserInterface.Resolve("in mind§09173§")
			Case clsAccess.menuTitle.InMindPro
				strTitle = gUserInterface.Resolve("in mind pro§09174§")
			Case clsAccess.menuTitle.Wortschatztrainer
				strTitle = gUserInterface.Resolve("Wortschatztrainer§09671§")
		End Select

		If (vblnIncludeDemoOrTest) Then
			Select Case vAccess.Type()
				Case clsAccess.menuType.Demo, clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
					strTitle = strTitle & " " & gUserInterface.Resolve("(Demoversion)§04901§")
				Case clsAccess.menuType.SoftwareloadTest10Days, clsAccess.menuType.SoftwareloadTest30Days, clsAccess.menuType.SoftwareloadTest15Days
					strTitle = strTitle & " " & Tx(gUserInterface.Resolve("(~1-Tage-Lizenz)§04902§"), CultStr(vAccess.DaysValid))
				Case Else
					' do nothing
			End Select
		End If

		ProgramTitle = strTitle
	End Function

	''' <summary>
	''' Returns the localized publisher name for the global access publisher, with place names when
	''' vblnIncludeAddress is True; an unknown publisher gives an empty string.
	''' </summary>
	Friend Function Publisher(ByVal vblnIncludeAddress As Boolean) As String
		Dim strPublisher As String

		Select Case gAccess.Publisher()
			Case genuPublisher.WELRONOR
				If (vblnIncludeAddress = True) Then
					strPublisher = Ty("Wellerel KG, Berlin und München§04903§")
				Else
					strPublisher = Ty("Wellerel KG§04904§")
				End If
			Case genuPublisher.BrVR
				If (vblnIncludeAddress = True) Then
					strPublisher = Ty("R. Bellelor Verlag, Wuppertal, und Verlag Jalritro & Garrovo, Göttingen§04905§")
				Else
					strPublisher = Ty("R. Bellelor Verlag und Verlag Jalritro & Garrovo§04906§")
				End If
			Case genuPublisher.VR
				If (vblnIncludeAddress = True) Then
					strPublisher = Ty("Jalritro & Garrovo, Göttingen§09782§")
				Else
					strPublisher = Ty("Jalritro & Garrovo§09783§")
				End If
			Case Else
				UnexpectedCase()
				Return ""
		End Select

		Return (strPublisher)
	End Function

	''' <summary>
	''' Full title with its demo or licence suffix; for one publisher a fixed word is put in front
	''' of it.
	''' </summary>
	Friend Function WatermarkText(ByVal vAccess As clsAccess) As String
		Select Case gAccess.Publisher()
			Case genuPublisher.WELRONOR
				Return (Tx("~1 ~2", "Wellerel", ProgramTitle(True, True, vAccess)))
			Case genuPublisher.BrVR, genuPublisher.VR
				Return (ProgramTitle(True, True, vAccess))
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	''' <summary>
	''' Turns an absolute media path into the portable form stored with vocabulary files, testing
	''' case-insensitive prefixes in order. A path under vstrVFPath gives a separator plus the rest,
	''' one under the location's media folder gives "*", one under the redirected application folder
	''' gives "$"; any other path is returned unchanged. Example: with media folder "C:\M\",
	''' "C:\M\img\a.jpg" becomes "*\img\a.jpg". AbsolutePath reverses this.
	''' </summary>
	Friend Function RelativePath(ByVal veintVersion As genuVersion, _
	                             ByVal vstrPath As String, _
	                             ByVal vstrVFPath As String, _
	                             ByVal vstrVFFolder As String, _
	                             ByVal vstrVFFile As String, _
	                             ByVal veintVFLocation As clsFile.menuLocation, _
	                             ByVal vUser As clsUser) As String
		Dim strPathMedia As String

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase()
				Return ""
			Case Else
				strPathMedia = vstrVFPath
				AddDirSep(strPathMedia)
				If StrBeginsWith(vstrPath.ToUpper(), strPathMedia.ToUpper(), True) Then
					Return (DirSep() & Mid(vstrPath, strPathMedia.Length + 1))
				End If
				strPathMedia = [Path](veintVFLocation, clsFile.menuFolder.Media, vUser)
				If StrBeginsWith(vstrPath.ToUpper(), strPathMedia.ToUpper(), True) Then
					' A path equal to the media folder itself becomes the bare marker, without a
					' separator.
					If (vstrPath.Length = strPathMedia.Length) Then
						Return ("*")
					Else
						Return ("*" & DirSep() & Mid(vstrPath, strPathMedia.Length + 1))
					End If
				End If
				strPathMedia = mstrPathAppRedirected
				AddDirSep(strPathMedia)
				If StrBeginsWith(vstrPath.ToUpper(), strPathMedia.ToUpper(), True) Then
					If (vstrPath.Length = strPathMedia.Length) Then
						Return ("$")
					Else
						Return ("$" & DirSep() & Mid(vstrPath, strPathMedia.Length + 1))
					End If
				End If
				Return (vstrPath)
		End Select
	End Function

	Friend Function AbsolutePath(ByVal veintVersion As genuVersion, _
	                             ByVal vstrPath As String, _
	                             ByVal vblnUseDefaultIfEmpty As Boolean, _
	                             ByVal vAct As clsAct, _
	                             ByVal vUser As clsUser) As String

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase()
				Return ""
			Case Else
				' Without an act or a user, only complete paths are accepted and anything else
				' gives an empty string; otherwise the call passes on the act's path, folder, file
				' name and location.
				If (vAct Is Nothing Or vUser Is Nothing) Then
					If PathIsComplete(vstrPath) Then
						Return vstrPath
					Else
						Return ""
					End If
				Else
					Return (AbsolutePath(veintVersion, vstrPath, vblnUseDefaultIfEmpty, vAct.mstrPath, vAct.mstrFolder, vAct(False), vAct.meintLocation, vUser))
				End If
		End Select
	End Function

	''' <summary>
	''' Resolves the portable form. An empty path becomes "*" when a default is wanted, and a
	''' complete path passes through. "*" is based on the location's media folder, "$" on the
	''' redirected application folder, anything else on vstrActPath. Leading ".." pairs are removed,
	''' each cutting the base to end at its last separator, and the rest is appended without its
	''' leading separator. Example: "*\img\a.jpg" with media folder "C:\M\" gives "C:\M\img\a.jpg".
	''' </summary>
	Friend Function AbsolutePath(ByVal veintVersion As genuVersion, _
	                             ByVal vstrPath As String, _
	                             ByVal vblnUseDefaultIfEmpty As Boolean, _
	                             ByVal vstrActPath As String, _
	                             ByVal vstrActFolder As String, _
	                             ByVal vstrActFile As String, _
	                             ByVal veintActLocation As clsFile.menuLocation, _
	                             ByVal vUser As clsUser) As String
		Dim intPos As Integer
		Dim strPathNew As String

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase()
				Return ""
			Case Else
				If (vstrPath = "") Then
					If (vblnUseDefaultIfEmpty = True) Then
						vstrPath = "*"
					Else
						Return ""
					End If
				End If
				If (PathIsComplete(vstrPath) = True) Then
				ElseIf (StrBeginsWith(vstrPath, "*") = True) Then
					strPathNew = [Path](veintActLocation, clsFile.menuFolder.Media, vUser)
					vstrPath = Mid(vstrPath, 2)
				ElseIf (StrBeginsWith(vstrPath, "$") = True) Then
					strPathNew = mstrPathAppRedirected
					AddDirSep(strPathNew)
					vstrPath = Mid(vstrPath, 2)
				Else
					strPathNew = vstrActPath
				End If
				While (Left(vstrPath, 2) = "..")
					vstrPath = Mid(vstrPath, 3)
					intPos = InStrRev(strPathNew, DirSep(), -1)
					If (intPos > 0) Then
						strPathNew = Left(strPathNew, intPos)
					End If
				End While
				' Removing the leading separator avoids a doubled separator, because every base
				' ends in one.
				RemoveDirSepAtBeginning(vstrPath)
				vstrPath = strPathNew & vstrPath
		End Select

		Return vstrPath
	End Function


	''' <summary>
	''' V2 variant of RelativePath. The star base is the media folder of the vocabulary file itself:
	''' the personal media root for a private file with a user, otherwise the shared one, plus the
	''' file's folder and its base name without the V2 suffix.
	''' </summary>
	Friend Function RelativePathVT2(ByVal vstrPath As String, _
	                                ByVal vstrVFPath As String, _
	                                ByVal vstrVFFolder As String, _
	                                ByVal vstrVFFile As String, _
	                                ByVal vblnVFIsPrivate As Boolean, _
	                                ByVal vUser As clsUser) As String
		Dim strPathMedia As String

		strPathMedia = vstrVFPath
		AddDirSep(strPathMedia)
		If StrBeginsWith(vstrPath.ToUpper(), strPathMedia.ToUpper(), True) Then
			Return (DirSep() & Mid(vstrPath, strPathMedia.Length + 1))
		End If

		If (vblnVFIsPrivate And vUser Is Nothing = False) Then
			strPathMedia = vUser.mstrPathMedia
		Else
			strPathMedia = mstrPathCommonMedia
		End If
		strPathMedia = strPathMedia & vstrVFFolder & DirSep() & NoSuffix(vstrVFFile, gstrSUFFIX_VT(genuVersion.V2), False) & DirSep()
		If StrBeginsWith(vstrPath.ToUpper(), strPathMedia.ToUpper(), True) Then
			If (vstrPath.Length = strPathMedia.Length) Then
				Return ("*")
			Else
				Return ("*" & DirSep() & Mid(vstrPath, strPathMedia.Length + 1))
			End If
		End If

		strPathMedia = mstrPathAppRedirected
		AddDirSep(strPathMedia)
		If StrBeginsWith(vstrPath.ToUpper(), strPathMedia.ToUpper(), True) Then
			If (vstrPath.Length = strPathMedia.Length) Then
				Return ("$")
			Else
				Return ("$" & DirSep() & Mid(vstrPath, strPathMedia.Length + 1))
			End If
		End If
		Return (vstrPath)
	End Function

	''' <summary>
	''' V2 counterpart of the act-based AbsolutePath overload, with the same rule for a missing act
	''' or user.
	''' </summary>
	Friend Function AbsolutePathVT2(ByVal vstrPath As String, _
	                                ByVal vblnUseDefaultIfEmpty As Boolean, _
	                                ByVal vAct As clsAct, _
	                                ByVal vUser As clsUser) As String
		If (vAct Is Nothing Or vUser Is Nothing) Then
			If PathIsComplete(vstrPath) Then
				Return vstrPath
			Else
				Return ""
			End If
		Else
			Return (AbsolutePathVT2(vstrPath, vblnUseDefaultIfEmpty, vAct.mstrPath, vAct.mstrFolder, vAct(False), vAct.meintLocation, vUser))
		End If
	End Function

	''' <summary>
	''' Mirror of RelativePathVT2. The star base is the personal media root for a Personal location
	''' with a user, the shared root for Common, and otherwise the installed root, each extended by
	''' the act's folder and file base name.
	''' </summary>
	Friend Function AbsolutePathVT2(ByVal vstrPath As String, _
	                                ByVal vblnUseDefaultIfEmpty As Boolean, _
	                                ByVal vstrActPath As String, _
	                                ByVal vstrActFolder As String, _
	                                ByVal vstrActFile As String, _
	                                ByVal veintActLocation As clsFile.menuLocation, _
	                                ByVal vUser As clsUser) As String
		Dim intPos As Integer
		Dim strPathNew As String

		If (vstrPath = "") Then
			If (vblnUseDefaultIfEmpty = True) Then
				vstrPath = "*"
			Else
				Return ""
			End If
		End If
		If (PathIsComplete(vstrPath) = True) Then
		ElseIf (StrBeginsWith(vstrPath, "*") = True) Then
			If (veintActLocation = clsFile.menuLocation.Personal And vUser Is Nothing = False) Then
				strPathNew = vUser.mstrPathMedia
			ElseIf (veintActLocation = clsFile.menuLocation.Common) Then
				strPathNew = mstrPathCommonMedia
			Else
				strPathNew = Me.mstrPathInstMedia
			End If
			strPathNew = strPathNew & vstrActFolder & DirSep() & NoSuffix(vstrActFile, gstrSUFFIX_VT(genuVersion.V2), False) & DirSep()
			vstrPath = Mid(vstrPath, 2)
		ElseIf (StrBeginsWith(vstrPath, "$") = True) Then
			strPathNew = mstrPathAppRedirected
			AddDirSep(strPathNew)
			vstrPath = Mid(vstrPath, 2)
		Else
			strPathNew = vstrActPath
		End If
		While (Left(vstrPath, 2) = "..")
			vstrPath = Mid(vstrPath, 3)
			intPos = InStrRev(strPathNew, DirSep(), -1)
			If (intPos > 0) Then
				strPathNew = Left(strPathNew, intPos)
			End If
		End While
		RemoveDirSepAtBeginning(vstrPath)
		vstrPath = strPathNew & vstrPath

		Return vstrPath
	End Function


	''' <summary>
	''' Number of set flags from 1 to mintN_PRODUCT.
	''' </summary>
	Friend Function ProductInstalledCount() As Integer
		Dim intProduct As Integer
		Dim intN As Integer

		intN = 0

		For intProduct = 1 To mintN_PRODUCT
			If mblnProductInstalled(intProduct) Then
				intN = intN + 1
			End If
		Next

		ProductInstalledCount = intN
	End Function

	''' <summary>
	''' Returns None when nothing is installed, the single product when exactly one flag is set, and
	''' VocMultiple as soon as a second one is found. The loop index is cast straight to
	''' menuProduct, which works because the enum values equal the indices. Example: flags 2 and 7
	''' give VocMultiple; only 18 gives PremGruWoEn.
	''' </summary>
	Friend Function ProductInstalled() As clsInstallInfo.menuProduct
		Dim intProduct As Integer
		Dim eintProduct As menuProduct

		eintProduct = clsInstallInfo.menuProduct.None

		For intProduct = 1 To mintN_PRODUCT
			If mblnProductInstalled(intProduct) Then
				If eintProduct = clsInstallInfo.menuProduct.None Then
					eintProduct = CType(intProduct, menuProduct)
				Else
					eintProduct = clsInstallInfo.menuProduct.VocMultiple
					Exit For
				End If
			End If
		Next
		Return (eintProduct)
	End Function

	''' <summary>
	''' True when the help file exists locally and clsMonoProblem reports no problem with help
	''' files.
	''' </summary>
	Friend Function HelpIsLocal(ByVal veintVersion As genuVersion) As Boolean
		Return (FileExists(HelpPathFile(veintVersion)) And Not clsMonoProblem.HelpCHMProblem())
	End Function

	''' <summary>
	''' Calls HelpPathFile only for its ByRef flag; the path it returns is not used.
	''' </summary>
	Friend Function HelpIsIntroductionOnly(ByVal veintVersion As genuVersion) As Boolean
		Dim blnIsIntroductionOnly As Boolean
		Dim strPathFileHelp As String

		strPathFileHelp = HelpPathFile(veintVersion, blnIsIntroductionOnly)
		Return blnIsIntroductionOnly
	End Function

	''' <summary>
	''' Builds the help file path in the local application folder. Up to V3 the name depends only on
	''' publisher and version. Later versions try the user's interface language (or the default, or
	''' German), then German, and stop at the first existing file. If neither exists, the name from
	''' the German try is still returned. The flag is True when the chosen language is English.
	''' Example: French interface with only the German file present returns the German path, flag
	''' False.
	''' </summary>
	Friend Function HelpPathFile(ByVal veintVersion As genuVersion, _
	                             Optional ByRef rblnIsIntroductionOnly As Boolean = False) As String
		Dim eintTryNum As Integer
		Dim eiscISOLang As clsISOLang
		Dim strSuffix As String
		Dim strFileName As String
		Dim strVersion As String
		Dim strUICode As String
		Dim strPathFile As String

		strSuffix = ".CHM"
		eiscISOLang = Nothing
		strFileName = ""
		strVersion = DataStr(veintVersion)

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3
				Select Case gAccess.Publisher()
					Case genuPublisher.WELRONOR
						strFileName = Tx("VokHelp-V~1", strVersion)
					Case genuPublisher.BrVR, genuPublisher.VR
						strFileName = Tx("VokHelp-V~1~2", strVersion, "-A")
					Case Else
						UnexpectedCase()
						strFileName = Tx("VokHelp-V~1", strVersion)
				End Select

			Case Else
				For eintTryNum = 1 To 2
					Select Case eintTryNum
						Case 1
							If (gUser Is Nothing = False) Then
								If (gUser.mUserInterfaceISOLang Is Nothing = False) Then
									eiscISOLang = gUser.mUserInterfaceISOLang
								Else
									eiscISOLang = mUIDefaultISOLang
								End If
							Else
								eiscISOLang = mUIDefaultISOLang
							End If
							If (eiscISOLang Is Nothing) Then
								eiscISOLang = clsISOLang.German()
							End If
						Case 2
							eiscISOLang = clsISOLang.German()
					End Select
					' The code part of the name is taken from whichever language the current try
					' uses.
					strUICode = eiscISOLang.CodeUCase(False)

					Select Case gAccess.Publisher()
						Case genuPublisher.WELRONOR
							Select Case gAccess.Type()
								Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
									strFileName = Tx("KonjHelp-V~1_~2", strVersion, strUICode)
								Case clsAccess.menuType.InMind, clsAccess.menuType.InMindPro, clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
									' title of helpfile is special; not complete "in mind-Help"
									strFileName = Tx("in-mind-Help-V~1_~2", strVersion, strUICode)
								Case clsAccess.menuType.L0_PremGruWo
									strFileName = Tx("WordHelp-Premium-Grundwortschatz-V~1_~2", strVersion, strUICode)
								Case clsAccess.menuType.BablaTest30Days, clsAccess.menuType.Logisch, clsAccess.menuType.LogischTest10Days, clsAccess.menuType.LogischUSATest10Days, clsAccess.menuType.L0_Fr_Couleurs_A1, clsAccess.menuType.L0_Fr_Couleurs_A2, clsAccess.menuType.L0_Sp_EnVivo_A1, clsAccess.menuType.L0_Sp_EnVivo_A2
									strFileName = Tx("VokHelp-V~1_~2", strVersion, strUICode)
								Case Else
									strFileName = Tx("VokHelp-V~1_~2", strVersion, strUICode)
							End Select
						Case genuPublisher.BrVR, genuPublisher.VR
							strFileName = Tx("VokHelp-V~1~2_~3", strVersion, "-A", strUICode)
						Case Else
							UnexpectedCase()
							strFileName = ""
					End Select

					If (String.IsNullOrEmpty(strFileName) = True) Then
					ElseIf (FileExists(mstrPathAppLocal, WithSuffix(strFileName, strSuffix)) = True) Then
						' file has been found in any existing language
						Exit For
					End If
				Next eintTryNum
		End Select

		' Set last, so a path built from an English interface language reports introduction-only
		' even when that file was missing.
		rblnIsIntroductionOnly = False
		If (String.IsNullOrEmpty(strFileName) = True) Then
			Return ("")
		Else
			strPathFile = PathAndFile(mstrPathAppLocal, WithSuffix(strFileName, strSuffix))
			If Not eiscISOLang Is Nothing AndAlso eiscISOLang.IsEnglish() Then
				rblnIsIntroductionOnly = True
			End If
			Return strPathFile
		End If
	End Function


	''' <summary>
	''' Splits a packed version number into major, minor and build parts of two decimal digits each.
	''' The Select tests the constant 5, so only its branch runs, adding 9975 to any number below
	''' 50000. Example: 40050 becomes 50025, giving build 25, minor 0 and major 5. The format then
	''' picks how many parts are returned, minor and build using vintDigits.
	''' </summary>
	Friend Shared Function VersionString(ByVal vintVersion As Integer, _
	                                     Optional ByVal veintFormat As menuVersionFormat = menuVersionFormat.VersionSubBuild, _
	                                     Optional ByVal vintDigits As Integer = 1) As String
		Dim intBuild As Integer
		Dim intVersion As Integer
		Dim intSubversion As Integer

		Select Case 5
			Case 1, 2, 3, 4
				' trick old version numbers without lang code
			Case 5
				If vintVersion < 50000 Then vintVersion += 9975
			Case 6
				If vintVersion < 50000 Then vintVersion += 19965
			Case Else
				UnexpectedCase()
		End Select

		intBuild = vintVersion Mod 100
		vintVersion = vintVersion \ 100
		intSubversion = vintVersion Mod 100
		vintVersion = vintVersion \ 100
		intVersion = vintVersion

		Select Case veintFormat
			Case menuVersionFormat.Version
				Return (CultStr(intVersion))
			Case menuVersionFormat.VersionSub
				Return (CultStr(intVersion) & "." & CultStrDigits(intSubversion, vintDigits))
			Case menuVersionFormat.VersionSubBuild
				Return (CultStr(intVersion) & "." & CultStrDigits(intSubversion, vintDigits) & "." & CultStrDigits(intBuild, vintDigits))
			Case Else
				UnexpectedCase()
				Return ("")
		End Select
	End Function

	Friend Shared Function MainVersionString(ByVal veintVersion As genuVersion) As String
		Return CultStr(CInt(veintVersion))
	End Function

	Friend Function HasWriteAccessForUpdates() As Boolean
		Return True
	End Function

	''' <summary>
	''' Without a user, returns the system temp folder plus a fixed subfolder; if reading the system
	''' folder throws, the Temp folder under the shared data path is used. With a user, returns that
	''' user's own temp path.
	''' </summary>
	Friend Function TempPath(ByVal vUser As clsUser) As String
		If (vUser Is Nothing) Then
			Dim strTempPath As String
			Try
				strTempPath = PathAndPath(My.Computer.FileSystem.SpecialDirectories.Temp(), TempFolderMain())
			Catch exc As Exception
				strTempPath = mstrPathCommonData & FolderNameTmp(meintVersion) & DirSep()
			End Try
			Return (strTempPath)
		Else
			Return (vUser.TempPath())
		End If
	End Function

	''' <summary>
	''' Deletes the top-level files of the shared temp folder; subfolders stay and errors are
	''' ignored.
	''' </summary>
	Friend Sub KillTempFiles()
		Dim strPathNTempFilesToKill() As String
		Dim strPathNTempFileToKill As String

		Try
			strPathNTempFilesToKill = SecureGetFiles(TempPath(Nothing), "*.*", System.IO.SearchOption.TopDirectoryOnly)
			If (strPathNTempFilesToKill Is Nothing = False) Then
				For Each strPathNTempFileToKill In strPathNTempFilesToKill
					SecureKill(strPathNTempFileToKill)
				Next
			End If
		Catch exc As Exception

		End Try
	End Sub

	''' <summary>
	''' Fixed subfolder name built from the first character of a constant word, the letter V, the
	''' integer value of V5 and "_UTF".
	''' </summary>
	Friend Shared Function TempFolderMain(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		' long UTF version of temp folder
		Return (Left("Wellerel", 1) & "V" & DataStr(CInt(genuVersion.V5)) & "_UTF")
	End Function

	''' <summary>
	''' With a user, delegates to that user. Otherwise it counts the instance counter up until
	''' "Temp-", the counter written with eight digits, and the suffix name a file that does not
	''' exist. Example: after two earlier calls the next candidate is "Temp-00000003" plus the
	''' suffix. The file is only named, not created.
	''' </summary>
	Friend Function NewTempPathFile(ByVal vstrSuffixWithDot As String, Optional ByVal vUser As clsUser = Nothing) As String
		Dim strPath As String
		Dim strPathFile As String

		If (vUser Is Nothing = False) Then
			Return (vUser.NewTempPathFile(vstrSuffixWithDot))
		End If

		strPath = TempPath(Nothing)
		Do
			mintTempFileNum = mintTempFileNum + 1
			strPathFile = PathAndFile(strPath, "Temp-" & DataStrDigits(mintTempFileNum, 8) & vstrSuffixWithDot)
		Loop While FileExists(strPathFile)
		NewTempPathFile = strPathFile
	End Function

	''' <summary>
	''' Uses the framework temp name call, which also creates an empty file of that name.
	''' </summary>
	Friend Shared Function NewTempPathFile() As String
		Return (My.Computer.FileSystem.GetTempFileName())
	End Function

	Friend Function VT2ConverterPathFile() As String
		Return (PathAndFile(mstrPathAppLocal, mstrFILE_NAME_VT2CONVERTER))
	End Function

	''' <summary>
	''' Case-insensitive lookup of a collection by base name in slots 1 to mintNMediaColl; the first
	''' match wins, and an empty name or no match gives Nothing.
	''' </summary>
	Friend Function MediaColl(ByVal vstrFileBase As String) As clsMediaCollInfo
		Dim intMC As Integer
		Dim mci As clsMediaCollInfo

		If (String.IsNullOrEmpty(vstrFileBase) = True) Then
			Return Nothing
		End If

		vstrFileBase = vstrFileBase.ToUpper()
		mci = Nothing
		For intMC = 1 To mintNMediaColl
			If (mMediaColl(intMC).mstrFileBase.ToUpper() = vstrFileBase) Then
				mci = mMediaColl(intMC)
				Exit For
			End If
		Next

		Return mci
	End Function


	''' <summary>
	''' True as soon as one phonetic collection exists on disk; listed but missing collections do
	''' not count.
	''' </summary>
	Friend Function HasMediaCollPhon() As Boolean
		Dim intMC As Integer
		Dim mci As clsMediaCollInfo
		Dim blnHas As Boolean

		blnHas = False
		For intMC = 1 To mintNMediaColl
			mci = mMediaColl(intMC)
			If (mci.meintMedType = genuMT.Pho And mci.mblnExists = True) Then
				blnHas = True
				Exit For
			End If
		Next

		Return (blnHas)

	End Function

	''' <summary>
	''' Moves every settings file from the old folder to the new one, putting vstrFilePrefixNew in
	''' front of the name and keeping the V5 settings suffix. Afterwards the old folder is deleted
	''' if it holds no files and no subdirectories. An empty or missing old path does nothing.
	''' Example: "Liste" plus suffix with prefix "ExportVoc-" becomes "ExportVoc-Liste" plus the
	''' same suffix.
	''' </summary>
	Friend Shared Sub MoveSettings(ByVal vstrPathOld As String, _
	                               ByVal vstrPathNew As String, _
	                               ByVal vstrFilePrefixNew As String)
		Dim strPathFiles() As String
		Dim strPathFile As String
		Dim strFileNew As String
		Dim strFileOld As String
		Dim strSuffixNew As String
		Dim strSuffixOld As String
		Dim strPathsDirs() As String

		strSuffixOld = gstrSUFFIX_SE(genuVersion.V5)
		strSuffixNew = gstrSUFFIX_SE(genuVersion.V5)

		If (String.IsNullOrEmpty(vstrPathOld) = True) Then
			Exit Sub
		End If
		If (PathExists(vstrPathOld) = False) Then
			Exit Sub
		End If
		If (PathExists(vstrPathNew) = False) Then
			CreateDirTree(vstrPathNew, False)
		End If

		strPathFiles = SecureGetFiles(vstrPathOld, "*" & gstrSUFFIX_SE(genuVersion.V5))
		If (strPathFiles Is Nothing = False) Then
			If (strPathFiles.Length = 0) Then
			Else
				For Each strPathFile In strPathFiles
					strFileOld = FileOf(strPathFile)
					strFileNew = NoSuffix(strFileOld, strSuffixOld)
					strFileNew = vstrFilePrefixNew & strFileNew & strSuffixNew
					SecureMoveFile(strPathFile, PathAndFile(vstrPathNew, strFileNew), False)
				Next
			End If
		End If
		' The second listing takes every file, so other files left behind keep the old folder from
		' being deleted.
		strPathFiles = SecureGetFiles(vstrPathOld)
		If (strPathFiles Is Nothing = True OrElse strPathFiles.Length = 0) Then
			strPathsDirs = System.IO.Directory.GetDirectories(vstrPathOld)
			If (strPathsDirs Is Nothing = True OrElse strPathsDirs.Length = 0) Then
				SecureKillPath(vstrPathOld, False)
			End If
		End If
	End Sub


	''' <summary>
	''' Saves the program-ID file only when a test-product limit exists, a limit is passed, and the
	''' refresh reports a change.
	''' </summary>
	Friend Sub RefreshUsageDate(ByVal vLimit As clsLimit)
		If (mLimits.LimitOfTestProduct Is Nothing = True Or vLimit Is Nothing = True) Then
		ElseIf (mLimits.LimitOfTestProduct.RefreshUsageDate(vLimit) = True) Then
			SavePrgID(meintVersion, New clsFile(Me, clsFile.menuType.PrgID))
		End If
	End Sub


	''' <summary>
	''' With no test-product limit, use is unlimited, signalled by Double.MaxValue.
	''' </summary>
	Friend Function RemainingDaysOfUsage() As Double
		If (mLimits.LimitOfTestProduct Is Nothing = False) Then
			Return (mLimits.LimitOfTestProduct.RemainingDaysOfUsage())
		Else
			Return Double.MaxValue
		End If
	End Function

	''' <summary>
	''' Tells the user that writing a file failed and names the personal root, which every user
	''' needs write access to; the global interface resolves texts when none is given.
	''' </summary>
	Friend Sub ShowLoginWriteAccessErrorMsg(ByVal vstrPathFile As String, Optional ByVal vUserInterface As clsUserInterface = Nothing)
		Dim strMsg As String

		If (vUserInterface Is Nothing = True) Then
			vUserInterface = gUserInterface
		End If

		strMsg = Tx(vUserInterface.Resolve("Anmeldung gescheitert: Der Schreibzugriff auf die Datei '~1' wurde verweigert.§04908§"), vstrPathFile)
		strMsg &= vbCrLf & vbCrLf & Tx(vUserInterface.Resolve("Damit Lernergebnisse, Einstellungen etc. gespeichert werden können, benötigen alle Anwender des+V+trainers Schreibzugriff auf den Ordner '~1'.§04909§"), mstrPathUser)
		strMsg &= vbCrLf
		strMsg &= vbCrLf & vUserInterface.Resolve("Bitte setzen Sie die entsprechenden Zugriffsrechte bzw. bitten Sie den Systemadministrator, dies zu tun.§04910§")
		MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
	End Sub

	''' <summary>
	''' Dispatches a location to the installed or shared path tables or to the user's own paths.
	''' Personal without a user and unknown locations give an empty string, which Files, HasFiles
	''' and LoadMediaColls treat as nothing to scan.
	''' </summary>
	Friend Function Path(ByVal veintLocation As clsFile.menuLocation, ByVal veintFolder As clsFile.menuFolder, ByVal vUser As clsUser) As String
		Select Case veintLocation
			Case clsFile.menuLocation.Installed
				Return (PathInstalled(veintFolder))
			Case clsFile.menuLocation.Common
				Return (PathCommon(veintFolder))
			Case clsFile.menuLocation.Personal
				If (vUser Is Nothing = False) Then
					Return (vUser.Path(veintFolder))
				Else
					Return ("")
				End If
			Case Else
				Return ("")
		End Select
	End Function

	Friend Function PathInstalled(ByVal veintFolder As clsFile.menuFolder) As String
		Select Case veintFolder

			Case clsFile.menuFolder.Data
				Return (mstrPathInstData)
			Case clsFile.menuFolder.Data_Cfg
				Return (mstrPathInstDataCfg)
			Case clsFile.menuFolder.Data_Def
				Return (mstrPathInstDataDef)
			Case clsFile.menuFolder.Data_Dic
				Return (mstrPathInstDataDic)
			Case clsFile.menuFolder.Data_Hapi
				Return (mstrPathInstDataHapi)
			Case clsFile.menuFolder.Data_Mid
				Return (mstrPathInstDataMid)
			Case clsFile.menuFolder.Data_Mrg
				Return (mstrPathInstDataMrg)
			Case clsFile.menuFolder.Data_Pic
				Return (mstrPathInstDataPic)
			Case clsFile.menuFolder.Data_Pic_Theo
				Return (mstrPathInstDataPicTheo)
			Case clsFile.menuFolder.Data_Set
				Return (mstrPathInstDataSet)
			Case clsFile.menuFolder.Data_Sty
				Return (mstrPathInstDataSty)
			Case clsFile.menuFolder.Data_Wav
				Return (mstrPathInstDataWav)

			Case clsFile.menuFolder.Media
				Return (mstrPathInstMedia)
			Case clsFile.menuFolder.Voc
				Return (mstrPathInstVoc)

			Case clsFile.menuFolder.Train
				Return ("")

			' These folder types have no installed copy, so an empty string tells callers to skip
			' this location.
			Case clsFile.menuFolder.Main, clsFile.menuFolder.Data_Idx, clsFile.menuFolder.Data_Temp
				Return ("")

			Case Else
				UnexpectedCase()
				Return ("")
		End Select
	End Function

	Friend Function PathCommon(ByVal veintFolder As clsFile.menuFolder) As String

		Select Case veintFolder

			Case clsFile.menuFolder.Main
				Return (mstrPathCommon)

			Case clsFile.menuFolder.Data
				Return (mstrPathCommonData)
			Case clsFile.menuFolder.Data_Cfg
				Return (mstrPathCommonDataCfg)
			Case clsFile.menuFolder.Data_Def
				Return (mstrPathCommonDataDef)
			Case clsFile.menuFolder.Data_Idx
				Return (mstrPathCommonDataIdx)
			Case clsFile.menuFolder.Data_Mid
				Return (mstrPathCommonDataMid)
			Case clsFile.menuFolder.Data_Pic
				Return (mstrPathCommonDataPic)
			Case clsFile.menuFolder.Data_Set
				Return (mstrPathCommonDataSet)
			Case clsFile.menuFolder.Data_Sty
				Return (mstrPathCommonDataSty)
			' Temp is not a stored field; it is computed fresh from TempPath without a user.
			Case clsFile.menuFolder.Data_Temp
				Return (TempPath(Nothing))
			Case clsFile.menuFolder.Data_Wav
				Return (mstrPathCommonDataWav)

			Case clsFile.menuFolder.Media
				Return (mstrPathCommonMedia)
			Case clsFile.menuFolder.Voc
				Return (mstrPathCommonVoc)

			Case clsFile.menuFolder.Train
				Return ("")

			' Dictionary, HAPI and merge data exist only on the installed side.
			Case clsFile.menuFolder.Data_Dic, clsFile.menuFolder.Data_Hapi, clsFile.menuFolder.Data_Mrg
				Return ("")

			Case Else
				UnexpectedCase()
				Return ("")
		End Select
	End Function


	''' <summary>
	''' Vocabulary folder of one language for a location; Personal delegates to vUser, so a user
	''' must be given for that location.
	''' </summary>
	Friend Function PathVoc(ByVal veintLocation As clsFile.menuLocation, _
	                        ByVal vstrLanguage As String, _
	                        Optional ByVal vUser As clsUser = Nothing) As String

		Select Case veintLocation
			Case clsFile.menuLocation.Installed
				Return (PathInstalledVoc(vstrLanguage))
			Case clsFile.menuLocation.Common
				Return (PathCommonVoc(vstrLanguage))
			Case clsFile.menuLocation.Personal
				Return (vUser.PathVoc(vstrLanguage))
			Case Else
				UnexpectedCase()
				Return ("")
		End Select
	End Function

	''' <summary>
	''' Vocabulary folder of one language in the shared tree, ending in a separator.
	''' </summary>
	Friend Function PathCommonVoc(ByVal vstrLanguage As String) As String
		Return (PathAndPath(mstrPathCommonVoc, vstrLanguage) & DirSep())
	End Function

	Friend Function PathInstalledVoc(ByVal vstrLanguage As String) As String
		Return (PathAndPath(mstrPathInstVoc, vstrLanguage) & DirSep())
	End Function

	''' <summary>
	''' Full path of an installed vocabulary file: vocabulary root, language folder, and base name
	''' with the version's vocabulary suffix. V1 has no language folders and gets an empty string.
	''' </summary>
	Friend Function PathFileInstalledVoc(ByVal vstrLanguage As String, ByVal vstrFileBase As String) As String
		If (meintVersion = genuVersion.V1) Then
			UnexpectedCase()
			Return ""
		Else
			Return PathAndFile(mstrPathInstVoc, vstrLanguage, WithSuffixVT(vstrFileBase, meintVersion))
		End If
	End Function

	''' <summary>
	''' Case-insensitive comparison of both sides. In V2, where the roots are the same strings, it
	''' returns False for every folder type both sides provide.
	''' </summary>
	Friend Function PathsDiffer(ByVal veintFolder As clsFile.menuFolder) As Boolean
		Return (UCase(PathInstalled(veintFolder)) <> UCase(PathCommon(veintFolder)))
	End Function

	''' <summary>
	''' Relative folder for a remote account, always built from V5 folder names whatever version is
	''' running. Example: Common with Data_Cfg gives "Alle\Data\Cfg\", and Personal with Media gives
	''' "Media\".
	''' </summary>
	Friend Function RemoteAccountFolder(ByVal veintLocation As clsFile.menuLocation, _
	                                    ByVal veintFolder As clsFile.menuFolder) As String
		Select Case veintLocation
			Case clsFile.menuLocation.Personal
				Select Case veintFolder

					Case clsFile.menuFolder.Data
						Return (FolderNameData(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Cfg
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNameCfg(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Def
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNameDef(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Mid
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNameMid(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Pic
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNamePic(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Set
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNameSet(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Sty
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNameSty(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Wav
						Return (FolderNameData(genuVersion.V5) & DirSep() & FolderNameWav(genuVersion.V5) & DirSep())

					Case clsFile.menuFolder.Media
						Return (FolderNameMedia(genuVersion.V5) & DirSep())

					Case clsFile.menuFolder.Train
						Return (FolderNameTrain(genuVersion.V5) & DirSep())

					Case clsFile.menuFolder.Voc
						Return (FolderNameVoc(genuVersion.V5) & DirSep())

					Case Else
						UnexpectedCase()
						Return ("")
				End Select
			Case clsFile.menuLocation.Common
				Select Case veintFolder

					Case clsFile.menuFolder.Data
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Cfg
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNameCfg(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Def
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNameDef(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Mid
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNameMid(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Pic
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNamePic(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Set
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNameSet(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Sty
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNameSty(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Data_Wav
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameData(genuVersion.V5) & DirSep() & FolderNameWav(genuVersion.V5) & DirSep())

					Case clsFile.menuFolder.Media
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameMedia(genuVersion.V5) & DirSep())
					Case clsFile.menuFolder.Voc
						Return (FolderNameCommon(genuVersion.V5) & DirSep() & FolderNameVoc(genuVersion.V5) & DirSep())

					Case Else
						UnexpectedCase()
						Return ("")
				End Select
			Case Else
				UnexpectedCase()
				Return ("")
		End Select

	End Function

	''' <summary>
	''' Text block listing the five root folders, one per paragraph, for display to the user.
	''' </summary>
	Friend Function PathInfo() As String
		Dim strALL As System.Text.StringBuilder

		strALL = New System.Text.StringBuilder()
		strALL.Append(Tx(Ty("Ausführbare Dateien: ~1§04911§"), mstrPathAppLocal) & vbCrLf & vbCrLf)
		strALL.Append(Tx(Ty("Mitgelieferte Dateien: ~1§04912§"), mstrPathAppRedirected) & vbCrLf & vbCrLf)
		strALL.Append(Tx(Ty("Öffentliche Dateien: ~1§04913§"), mstrPathCommon) & vbCrLf & vbCrLf)
		strALL.Append(Tx(Ty("Persönliche Dateien: ~1§04914§"), mstrPathUser) & vbCrLf & vbCrLf)
		strALL.Append(Tx(Ty("Lizenz-Informationen: ~1§04915§"), mstrPathLicence) & vbCrLf & vbCrLf)

		Return (strALL.ToString())
	End Function

	''' <summary>
	''' Default location under the program files folder per version. V4 and later read the global
	''' access type to choose between the conjugation and the vocabulary folder name. Example: V6
	''' with a vocabulary access type gives the program files folder plus the vocabulary name
	''' followed by 6.
	''' </summary>
	Friend Shared Function StandardInstallPath(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		Select Case veintVersion
			Case genuVersion.V1
				Return PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Vokabel")
			Case genuVersion.V2
				Return PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Vokabeltrainer")
			Case genuVersion.V3
				Return PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Vokabeltrainer 3")
			Case genuVersion.V4
				Select Case gAccess.Type()
					Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
						Return PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Konjugationstrainer")
					Case Else
						Return PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), "Vokabeltrainer 4")
				End Select
			Case genuVersion.V5, genuVersion.V6
				Select Case gAccess.Type()
					Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
						Return (PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), Tx("Konjugationstrainer ~1", DataStr(CInt(veintVersion)))))
					Case Else
						Return (PathAndPath(Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles), Tx("Vokabeltrainer ~1", DataStr(CInt(veintVersion)))))
				End Select
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	''' <summary>
	''' Detects an installation by a version-specific marker file: the strings file for V1 and V2,
	''' the vocabulary file list for V3 and V4, and the music file for V5. Other versions report
	''' UnexpectedCase and return the Boolean default, False.
	''' </summary>
	Friend Function IsInstallation() As Boolean

		Select Case meintVersion
			Case genuVersion.V1
				Return (FileExists(mstrPathInstData, clsFile.FileName(meintVersion, clsFile.menuType.Strings_OLD)))

			Case genuVersion.V2
				Return (FileExists(mstrPathInstDataCfg, clsFile.FileName(meintVersion, clsFile.menuType.Strings_OLD)))

			Case genuVersion.V3, genuVersion.V4
				Return (File(clsFile.menuLocation.Installed, clsFile.menuType.VT1Files).Exists())

			Case genuVersion.V5
				Return (File(clsFile.menuLocation.Installed, clsFile.menuType.Music).Exists())

			Case Else
				UnexpectedCase()
				Dim x As Boolean
				Return (x)        'critical

		End Select
	End Function

	''' <summary>
	''' Same marker test as the instance method, but builds the folders from vstrTestPath, so it can
	''' check a folder before an instance exists.
	''' </summary>
	Friend Shared Function IsInstallation(ByVal veintVersion As genuVersion, ByVal vstrTestPath As String) As Boolean

		Select Case veintVersion
			Case genuVersion.V1
				Return (FileExists(PathAndPath(vstrTestPath, FolderNameData(veintVersion)), clsFile.FileName(veintVersion, clsFile.menuType.Strings_OLD)))

			Case genuVersion.V2
				Return (FileExists(PathAndPath(vstrTestPath, FolderNameData(veintVersion), FolderNameCfg(veintVersion)), clsFile.FileName(veintVersion, clsFile.menuType.Strings_OLD)))

			Case genuVersion.V3, genuVersion.V4
				Return (FileExists(PathAndPath(vstrTestPath, FolderNameData(veintVersion), FolderNameCfg(veintVersion)), clsFile.FileName(veintVersion, clsFile.menuType.VT1Files)))

			Case genuVersion.V5
				Return (FileExists(PathAndPath(vstrTestPath, FolderNameData(veintVersion), FolderNameDef(veintVersion)), clsFile.FileName(veintVersion, clsFile.menuType.Music)))

			Case Else
				UnexpectedCase()
				Dim x As Boolean
				Return (x)        'critical

		End Select
	End Function

	''' <summary>
	''' Product title used as the application data folder name. It reads gAccess for V4 and later,
	''' so the global access object has to exist before this is called.
	''' </summary>
	Friend Shared Function FolderNameAppTitle(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		Select Case veintVersion
			Case genuVersion.V3
				Return "Vokabeltrainer 3"
			Case genuVersion.V4
				Select Case gAccess.Type()
					Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
						Return "Konjugationstrainer"
					Case Else
						Return "Vokabeltrainer 4"
				End Select
			Case genuVersion.V5, genuVersion.V6
				Select Case gAccess.Type()
					Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
						Return (Tx("Konjugationstrainer ~1", DataStr(CInt(veintVersion))))
					Case Else
						Return (Tx("Vokabeltrainer ~1", DataStr(CInt(veintVersion))))
				End Select
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	''' <summary>
	''' Like FolderNameAppTitle, but the access type is passed in; V5 and V6 always get the
	''' vocabulary name.
	''' </summary>
	Friend Shared Function FolderNameRegistry_Mode1(ByVal veintAccessType As clsAccess.menuType, Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		Select Case veintVersion
			Case genuVersion.V3
				Return "Vokabeltrainer 3"
			Case genuVersion.V4
				Select Case veintAccessType
					Case clsAccess.menuType.VerbTables, clsAccess.menuType.SchoolGrammars
						Return "Konjugationstrainer"
					Case Else
						Return "Vokabeltrainer 4"
				End Select
			Case genuVersion.V5, genuVersion.V6
				Return (Tx("Vokabeltrainer ~1", DataStr(CInt(veintVersion))))
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function


	''' <summary>
	''' Registry subfolder numbered by the version's integer value minus three, so a version with
	''' value 5 yields 2.
	''' </summary>
	Friend Shared Function FolderNameRegistry_Mode2(ByVal veintAccessType As clsAccess.menuType, Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3
				UnexpectedCase()
				Return ""
			Case Else
				Return (Tx("Garnenia\N~1", DataStr(CInt(veintVersion) - 3)))
		End Select
	End Function

	''' <summary>
	''' Each FolderName helper maps a version to a fixed folder name and reports UnexpectedCase,
	''' returning an empty string, for versions it does not know. The V1 constructor branch calls
	''' only the Data, Media and Voc helpers, which accept V1.
	''' </summary>
	Friend Shared Function FolderNameData(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return "Data"
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameMedia(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V1
				Return ("MultiMed")
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return "Media"
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameText_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3
				Return ("Texte")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameVoc(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Vokabeln")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameCfg(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Cfg")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameDef(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Def")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameDic(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Dic")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameHAPI(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("HAPI")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameMid(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Mid")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameMrg(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Mrg")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNamePic(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Pic")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNamePicTheo(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Pic-Theo")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameSet(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2
				Return "Set"
			Case genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Set")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameSty(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Sty")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameWav(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Wav")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameIdx(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Idx")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameTmp(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2
				Return ("Temp")
			Case genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Temp")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	''' <summary>
	''' The legacy helpers accept only V2 and V3, matching the constructor branches that call them.
	''' </summary>
	Friend Shared Function FolderNamePrc_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3
				Return ("Prc")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNamePrl_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3
				Return ("Prl")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameSma_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3
				Return ("Sma")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameTxI_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3
				Return ("Txl")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameTxE_OLD(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3
				Return ("Txs")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameCommon(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Alle")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function


	Friend Shared Function FolderNameUser(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String

		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Anwender")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	''' <summary>
	''' Returns the same name as FolderNameUser, so the default licence and user folders are the
	''' same folder.
	''' </summary>
	Friend Shared Function FolderNameLicence(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Anwender")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function

	Friend Shared Function FolderNameTrain(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
		Select Case veintVersion
			Case genuVersion.V2, genuVersion.V3, genuVersion.V4, genuVersion.V5, genuVersion.V6
				Return ("Training")
			Case Else
				UnexpectedCase()
				Return ""
		End Select
	End Function


	''' <summary>
	''' Name prefixes for generated files, one per file list type; Style files get none.
	''' </summary>
	Friend Shared Function FilePrefix(ByVal veintType As clsFileList.menuType) As String

		Select Case veintType
			Case clsFileList.menuType.ExportAudio
				Return ("ExportAudio-")
			Case clsFileList.menuType.ExportPic
				Return ("ExportPic-")
			Case clsFileList.menuType.ExportMedia
				Return ("ExportMedia-")
			Case clsFileList.menuType.ExportText
				Return ("ExportText-")

			Case clsFileList.menuType.ExportVoc
				Return ("ExportVoc-")
			Case clsFileList.menuType.ExportSwap
				Return ("ExportVariant-")

			Case clsFileList.menuType.ImportText
				Return ("ImportText-")

			Case clsFileList.menuType.PrintCard
				Return ("PrintCard-")
			Case clsFileList.menuType.PrintCross
				Return ("PrintCross-")
			Case clsFileList.menuType.PrintList
				Return ("PrintList-")
			Case clsFileList.menuType.PrintSearch
				Return ("PrintSearch-")

			Case clsFileList.menuType.PrintDoc_Results
				Return ("PrintDocResults-")

			Case clsFileList.menuType.Style
				Return ("")
			Case clsFileList.menuType.DBTable
				Return ("EditTable-")

			Case Else
				UnexpectedCase()
				Return ("")
		End Select

	End Function

	''' <summary>
	''' Each call returns a new clsFile bound to this instance, so callers always get a fresh
	''' object.
	''' </summary>
	Friend Function File(ByVal veintType As clsFile.menuType, Optional ByVal vUser As clsUser = Nothing) As clsFile
		Return (New clsFile(Me, veintType, vUser))
	End Function

	Friend Function File(ByVal veintLocation As clsFile.menuLocation, ByVal veintType As clsFile.menuType, _
	                     Optional ByVal vUser As clsUser = Nothing, _
	                     Optional ByVal vblnCreateDirectory As Boolean = False) As clsFile
		Return (New clsFile(Me, veintLocation, veintType, vUser, False))
	End Function

	''' <summary>
	''' Collects files matching name*suffix for a file type from up to three locations, in the order
	''' installed, shared, personal; personal is searched only with a user. Missing folders are
	''' skipped. Entries may be cut to file names, optionally with a location prefix, and stripped
	''' of their suffix; sorting is optional. Returns Nothing when nothing matched. Example: two
	''' installed matches and one shared give three entries, installed first unless sorted.
	''' </summary>
	Friend Function Files(ByVal veintType As clsFile.menuType, ByVal vblnInstalled As Boolean, ByVal vblnCommon As Boolean, ByVal vblnPersonal As Boolean, ByVal vUser As clsUser, ByVal vblnSorted As Boolean, ByVal vblnFileNamesOnly As Boolean, ByVal vblnIncludePrefix As Boolean, ByVal vblnRemoveSuffix As Boolean) As String()
		Dim strPathFiles() As String
		Dim strPathFilesADD() As String
		Dim strPathFile As String
		Dim eintILocation As clsFile.menuLocation
		Dim eintIFolder As clsFile.menuFolder
		Dim strIPath As String
		Dim strIMask As String
		Dim intI As Integer, blnILocation As Boolean
		Dim intNPathFiles As Integer

		strPathFiles = Nothing
		intNPathFiles = 0

		eintIFolder = clsFile.Folder(meintVersion, veintType)
		' The mask joins the type's file name and suffix around a star, so numbered or named
		' variants of the same file type match too.
		strIMask = clsFile.FileName(meintVersion, veintType) & "*" & clsFile.Suffix(meintVersion, veintType)
		For intI = 1 To 3
			Select Case intI
				Case 1
					eintILocation = clsFile.menuLocation.Installed
					blnILocation = vblnInstalled
				Case 2
					eintILocation = clsFile.menuLocation.Common
					blnILocation = vblnCommon
				Case 3
					eintILocation = clsFile.menuLocation.Personal
					blnILocation = vblnPersonal And Not vUser Is Nothing
				Case Else
					UnexpectedCase()
			End Select
			If Not blnILocation Then Continue For
			strIPath = [Path](eintILocation, eintIFolder, vUser)
			If (String.IsNullOrEmpty(strIPath) = True) Then
			ElseIf (PathExists(strIPath) = False) Then
			Else
				strPathFilesADD = SecureGetFiles(strIPath, strIMask)
				If (strPathFilesADD Is Nothing OrElse strPathFilesADD.Length = 0) Then
				Else
					' Grows the result by exactly the new batch; intNPathFiles always points at
					' the next free slot.
					ReDim Preserve strPathFiles(intNPathFiles + strPathFilesADD.Length - 1)
					For Each strPathFile In strPathFilesADD
						If vblnFileNamesOnly Then
							strPathFile = FileOf(strPathFile)
							If vblnIncludePrefix Then strPathFile = clsFile.Prefix(eintILocation) & strPathFile
						End If
						If vblnRemoveSuffix Then
							strPathFile = NoSuffix(strPathFile, SuffixOfFile(strPathFile, True))
						End If
						strPathFiles(intNPathFiles) = strPathFile
						intNPathFiles = intNPathFiles + 1
					Next
				End If
			End If
		Next intI

		If vblnSorted And Not strPathFiles Is Nothing Then Array.Sort(strPathFiles)
		Return (strPathFiles)
	End Function

	''' <summary>
	''' Same search as Files, but stops at the first location with a match and returns only whether
	''' one was found.
	''' </summary>
	Friend Function HasFiles(ByVal veintType As clsFile.menuType, ByVal vblnInstalled As Boolean, _
	                         ByVal vblnCommon As Boolean, ByVal vblnPersonal As Boolean, _
	                         ByVal vUser As clsUser) As Boolean
		Dim strPathFilesADD() As String
		Dim eintILocation As clsFile.menuLocation
		Dim eintIFolder As clsFile.menuFolder
		Dim strIPath As String
		Dim strIMask As String
		Dim intI As Integer
		Dim blnILocation As Boolean
		Dim blnHasFiles As Boolean

		blnHasFiles = False

		eintIFolder = clsFile.Folder(meintVersion, veintType)
		strIMask = clsFile.FileName(meintVersion, veintType) & "*" & clsFile.Suffix(meintVersion, veintType)
		For intI = 1 To 3
			Select Case intI
				Case 1
					eintILocation = clsFile.menuLocation.Installed
					blnILocation = vblnInstalled
				Case 2
					eintILocation = clsFile.menuLocation.Common
					blnILocation = vblnCommon
				Case 3
					eintILocation = clsFile.menuLocation.Personal
					blnILocation = vblnPersonal And Not vUser Is Nothing
				Case Else
					UnexpectedCase()
			End Select
			If Not blnILocation Then Continue For
			strIPath = [Path](eintILocation, eintIFolder, vUser)
			If (String.IsNullOrEmpty(strIPath) = True) Then
			ElseIf (PathExists(strIPath) = False) Then
			Else
				strPathFilesADD = SecureGetFiles(strIPath, strIMask)
				If (strPathFilesADD Is Nothing OrElse strPathFilesADD.Length = 0) Then
				Else
					blnHasFiles = True
					Exit For
				End If
			End If
		Next intI

		Return blnHasFiles
	End Function

	''' <summary>
	''' Searches three places in order: the shared folder of the file type, the active skin
	''' subfolder of the installed folder (skipped without a skin), then the installed folder
	''' itself. In each place .jpg, .gif and .bmp come first, then any extension, then any name
	''' starting with the base. The first hit is loaded and its path returned through
	''' rstrImagePathFile. With no hit or any error, the path is empty and Nothing is returned.
	''' </summary>
	Friend Function LoadImage(ByVal veintFileType As clsFile.menuType, _
	                          Optional ByRef rstrImagePathFile As String = "", _
	                          Optional ByVal vstrAddToFileName As String = "") As System.Drawing.Image
		Dim istFile As System.Drawing.Image
		Dim intI As Integer
		Dim strPath As String
		Dim fnm As clsFile
		Dim eilLocation As clsFile.menuLocation
		Dim strSubFolder As String

		Try
			fnm = Nothing
			rstrImagePathFile = ""
			For intI = 0 To 2
				Select Case intI
					Case 0
						eilLocation = clsFile.menuLocation.Common
						strSubFolder = ""
					Case 1
						If (String.IsNullOrEmpty(gAccess.SkinFolder) = True) Then
							Continue For
						End If
						eilLocation = clsFile.menuLocation.Installed
						strSubFolder = gAccess.SkinFolder
					Case 2
						eilLocation = clsFile.menuLocation.Installed
						strSubFolder = ""
					Case Else
						UnexpectedCase()
						Exit For
				End Select

				' The file is resolved through the global gInstallInfo rather than through this
				' instance.
				fnm = gInstallInfo.File(eilLocation, veintFileType, Nothing)

				If String.IsNullOrEmpty(strSubFolder) Then
					strPath = fnm.Path
				Else
					strPath = PathAndFile(fnm.Path, strSubFolder)
				End If

				If FileExists(strPath, fnm.File & vstrAddToFileName & ".jpg") Then
					rstrImagePathFile = PathAndFile(strPath, fnm.File & vstrAddToFileName & ".jpg")
				ElseIf FileExists(strPath, fnm.File & vstrAddToFileName & ".gif") Then
					rstrImagePathFile = PathAndFile(strPath, fnm.File & vstrAddToFileName & ".gif")
				ElseIf FileExists(strPath, fnm.File & vstrAddToFileName & ".bmp") Then
					rstrImagePathFile = PathAndFile(strPath, fnm.File & vstrAddToFileName & ".bmp")
				ElseIf FileExists(strPath, fnm.File & vstrAddToFileName & ".*") Then
					rstrImagePathFile = FirstMatchingPathFile(strPath, fnm.File & vstrAddToFileName & ".*")
				Else
					rstrImagePathFile = FirstMatchingPathFile(strPath, fnm.File & vstrAddToFileName & "*.*")
				End If

				If Not String.IsNullOrEmpty(rstrImagePathFile) Then
					Exit For
				End If

			Next
			If String.IsNullOrEmpty(rstrImagePathFile) Then
				Return (Nothing)
			Else
				' Image.FromFile keeps the file open until the image is disposed.
				istFile = System.Drawing.Image.FromFile(rstrImagePathFile)
				Return (istFile)
			End If

		Catch exc As Exception
			rstrImagePathFile = ""
			Return (Nothing)
		End Try
	End Function

	''' <summary>
	''' Case-insensitive prefix test against the installed vocabulary root first, then the shared
	''' one; any other path is taken as personal.
	''' </summary>
	Friend Function LocationOfVocPath(ByVal vstrPath As String) As clsFile.menuLocation
		AddDirSep(vstrPath)
		If (StrBeginsWith(vstrPath.ToUpper(), mstrPathInstVoc.ToUpper(), True)) Then
			Return (clsFile.menuLocation.Installed)
		ElseIf (StrBeginsWith(vstrPath.ToUpper(), mstrPathCommonVoc.ToUpper(), True)) Then
			Return (clsFile.menuLocation.Common)
		Else
			Return (clsFile.menuLocation.Personal)
		End If
	End Function

	''' <summary>
	''' Same test for any folder type, checking the user's folder before falling back.
	''' vblnMayReturnNotFound makes the fallback NotFound instead of Personal.
	''' </summary>
	Friend Function LocationOfPath(ByVal vstrPath As String, _
	                               ByVal veintFolder As clsFile.menuFolder, _
	                               Optional ByVal vUser As clsUser = Nothing, _
	                               Optional ByVal vblnMayReturnNotFound As Boolean = False) As clsFile.menuLocation

		AddDirSep(vstrPath)
		If (StrBeginsWith(vstrPath.ToUpper(), [Path](clsFile.menuLocation.Installed, veintFolder, Nothing).ToUpper(), True)) Then
			Return (clsFile.menuLocation.Installed)
		ElseIf (StrBeginsWith(vstrPath.ToUpper(), [Path](clsFile.menuLocation.Common, veintFolder, Nothing).ToUpper(), True)) Then
			Return (clsFile.menuLocation.Common)
		ElseIf (vUser Is Nothing = False AndAlso StrBeginsWith(vstrPath.ToUpper(), vUser.Path(veintFolder).ToUpper(), True)) Then
			Return (clsFile.menuLocation.Personal)
		ElseIf (vblnMayReturnNotFound = True) Then
			Return (clsFile.menuLocation.NotFound)
		Else
			Return (clsFile.menuLocation.Personal)
		End If
	End Function

	' Return of Nothing must be checked for if dealing with no product included
	Friend Shared Function ISOLangOfProduct(ByVal veintProduct As menuProduct) As clsISOLang()
		' Maps a product to its languages: one language for most products, three for the theology
		' product, and Nothing for None. VocMultiple is not handled, reaches UnexpectedCase and
		' also gets Nothing.
		Dim eiscISOLangs() As clsISOLang

		Select Case veintProduct
			Case menuProduct.None
				Return Nothing


			Case menuProduct.ConjDe
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.German

			Case menuProduct.VocEn, menuProduct.VocBu, menuProduct.ConjEn, menuProduct.PremGruWoEn
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.English

			Case menuProduct.VocFr, menuProduct.ConjFr, menuProduct.VocL0FrCouleursA1, menuProduct.VocL0FrCouleursA2, menuProduct.PremGruWoFr
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.French

			Case menuProduct.VocIt, menuProduct.ConjIt, menuProduct.PremGruWoIt
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.Italian

			Case menuProduct.ConjLa
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.Latin

			Case menuProduct.VocSp, menuProduct.ConjSp, menuProduct.VocL0SpEnVivoA1, menuProduct.VocL0SpEnVivoA2, menuProduct.PremGruWoSp
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.Spanish

			Case menuProduct.VocTh
				ReDim eiscISOLangs(2)
				eiscISOLangs(0) = clsISOLang.OldHebrew
				eiscISOLangs(1) = clsISOLang.OldGreek
				eiscISOLangs(2) = clsISOLang.Latin

			Case menuProduct.VocLa_WELRONOR
				ReDim eiscISOLangs(0)
				eiscISOLangs(0) = clsISOLang.Latin

			Case Else
				UnexpectedCase()
				Return Nothing
		End Select

		Return eiscISOLangs

	End Function

	''' <summary>
	''' Values 1 to 21 are the indices of mblnProductInstalled and the case numbers in
	''' LoadProductInstalled; the negative values only appear as results, never as indices.
	''' </summary>
	Friend Enum menuProduct As Integer
		VocMultiple = -2
		None = -1
		VocEn = 1
		VocFr = 2
		VocIt = 3
		VocSp = 4
		VocBu = 5
		VocTh = 6
		ConjDe = 12
		ConjEn = 7
		ConjFr = 8
		ConjIt = 9
		ConjLa = 13
		ConjSp = 10
		VocLa_WELRONOR = 11
		VocL0FrCouleursA1 = 14
		VocL0FrCouleursA2 = 15
		VocL0SpEnVivoA1 = 16
		VocL0SpEnVivoA2 = 17
		PremGruWoEn = 18
		PremGruWoFr = 19
		PremGruWoIt = 20
		PremGruWoSp = 21
	End Enum

	''' <summary>
	''' Selects how many parts VersionString returns: major only, major and minor, or all three.
	''' </summary>
	Friend Enum menuVersionFormat As Integer
		Version = 0
		VersionSub = 1
		VersionSubBuild = 2
	End Enum
End Class
