' Locates and names the program's data, picture, sound and settings files by kind. The constructor
' that takes only a kind gets the file name and folder from FileName and Folder. It then tries the
' personal, common and installed folders in that order, keeps the first folder that has the file,
' and skips any folder a kind is never looked up in. The other constructor fixes a location
' without testing for the file. Resolved state lives in the Friend fields and is read through
' Found, Path, PathFile and Exists, while the shared helpers map kinds to names, suffixes and
' folders and turn file names into marked captions and back.
Option Strict On
Option Explicit On

''' <summary>
''' Only the constructors fill an instance, but every field is Friend, so other code in the assembly
''' can also change the resolved state directly.
''' </summary>
Friend Class clsFile

  ''' <summary>
  ''' Kinds of file. Each member gets a base name from FileName, a folder from Folder and a suffix
  ''' from Suffix. Most members ending in an underscore give a bare stem in FileName, to which a
  ''' caption and suffix are added, as SettingsPathFile does.
  ''' </summary>
  Friend Enum menuType
    Colors
    Colors_
    Colors_Win_WELRONOR
    Colors_Win_Theo
    DefaultUILang
    Dicts
    DirDownload
    DirFileClosed
    DirFileClosedTut
    DirFileNew
    DirFileOpen
    DirFileOpenTut
    DirFlag_
    DirFlag2_
    DirFolderClosed
    DirFolderClosedTut
    DirFolderNew
    DirFolderOpen
    DirFolderOpenTut
    DirSep
    DirStyles
    FontInst
    FontMap_
    FrameNW
    FrameN
    FrameNE
    FrameW
    FrameE
    FrameSW
    FrameS
    FrameSE
    Gong_
    GrammarInfo
    LangInfo
    LastUser
    Licence
    LocationCommon
    LocationCommonWeb
    LocationInstalled
    LocationInstalledWeb
    LocationPersonal
    LocationPersonalWeb
    Log
    Logo
    'currently only needed in the setup
    Logo_WELRONOR
    Logo_Theo
    MenuL
    MenuM
    MenuR_
    Merge_
    Merge_Frm
    Merge_Mem
    Merge_Tut
    Music
    OptionsOpt
    'currently only needed in the setup
    OptionsOpt_WELRONOR
    OptionsOpt_Theo
    PrgID
    Printer
    PuzzleChars
    Redirect
    Redirect_
    Results
    Sound_Error
    Sound_Exam
    SpellWrong
    Strings_OLD
    Stys
    Systems_Learn
    Systems_Tut
    TaskGroupL
    TaskGroupR
    TaskSepL
    TaskSepR
    TaskClosedL
    TaskClosedR
    TaskClosedR2
    TaskGrayL
    TaskGrayR
    TaskOpenL
    TaskOpenR
    TaskOpenR2
    Templates
    Title_
    TrainDef
    Traz
    Tutor
    Tutor_
    UpdateCheckCommon
    UpdateCheckPersonal
    UpdateInfo
    URLConfig
    URLConfigs
    User
    UserInterface_ 'LANGUAGE INDEPENDENT (the Language is given in [UserInterface_.txt]) and not language-dependent anymore ("UserInterface_" formerly "UserInterface-English")
    UserInterface_OLD
    VT1Files
    Wiki_
    WinOpt
    ''' <summary>
    ''' Further names of the members above, as the callers use them.
    ''' </summary>
    Colors_Win_LKG = Colors_Win_WELRONOR
    OptionsOpt_LKG = OptionsOpt_WELRONOR
  End Enum

  ''' <summary>
  ''' Where a file was found or is to be placed. Found compares against NotFound (-1), and the three
  ''' real locations are numbered 0 to 2.
  ''' </summary>
  Friend Enum menuLocation
    NotFound = -1
    Installed = 0
    Common = 1
    Personal = 2
  End Enum

  ''' <summary>
  ''' Folder keys passed to clsUser.Path, PathCommon, PathInstalled and gInstallInfo.Path. Folder
  ''' picks one key for each file kind.
  ''' </summary>
  Friend Enum menuFolder
    Main
    Data
    Data_Cfg
    Data_Def
    Data_Dic
    Data_Hapi
    Data_Idx
    Data_Mid
    Data_Mrg
    Data_Pic
    Data_Pic_Theo
    Data_Set
    Data_Sty
    Data_Temp
    Data_Wav
    Media
    SmartAudio_OLDFIND
    Text_OLDFIND
    Train
    Voc
  End Enum

  ''' <summary>
  ''' Three, the same as the number of menuLocation members other than NotFound, whose values run
  ''' from 0 to 2.
  ''' </summary>
  Friend Const mintN_LOCATION As Integer = 3

  'Menudatei wird nicht getestet
  Friend Sub New(ByVal vInstallInfo As clsInstallInfo,
                 ByVal veintType As menuType,
                 Optional ByVal vUser As clsUser = Nothing) 'propagiert stdPath

    ' Search constructor. Afterwards mstrPath holds the first folder where the file exists and
    ' meintLocation names that folder. If no folder has the file, mstrPath is "" and meintLocation
    ' is NotFound. Each later step runs only while mstrPath is still empty, so the order personal,
    ' common, installed decides which copy wins when several exist.
    With vInstallInfo
      ' The version copied here drives the minimum-version tests in FileName for this instance.
      meintVersion = .meintVersion
      meintType = veintType
    End With

    ' Name and folder depend on the version and kind set just above, so these lines must follow
    ' them. A kind that has no name at this version yields a file name of "" here.
    mstrFile = FileName(meintVersion, meintType)
    meintFolder = Folder(meintVersion, meintType)

    ' Starting state of the search. It stays this way if no step below finds the file.
    mstrPath = ""
    meintLocation = menuLocation.NotFound

    With vInstallInfo
      ' Kinds in the first Case are never looked up in the user's folder. Every other kind is
      ' checked there, but only when a user is passed.
      Select Case meintType 'einige Dateien nur an 3 Stellen suchen (Programminstallation, Gemeinsamer Pfad, Persönlicher Pfad)

        Case menuType.DefaultUILang, _
          menuType.Dicts, _
          menuType.DirDownload, _
          menuType.DirFileClosed, _
          menuType.DirFileClosedTut, _
          menuType.DirFileNew, _
          menuType.DirFileOpen, _
          menuType.DirFileOpenTut, _
          menuType.DirFlag_, _
          menuType.DirFlag2_, _
          menuType.DirFolderClosed, _
          menuType.DirFolderClosedTut, _
          menuType.DirFolderNew, _
          menuType.DirFolderOpen, _
          menuType.DirFolderOpenTut, _
          menuType.DirSep, _
          menuType.FontInst, _
          menuType.FrameNW, _
          menuType.FrameN, _
          menuType.FrameNE, _
          menuType.FrameW, _
          menuType.FrameE, _
          menuType.FrameSW, _
          menuType.FrameS, _
          menuType.FrameSE, _
          menuType.LastUser, _
          menuType.Licence, _
          menuType.LocationCommon, _
          menuType.LocationCommonWeb, _
          menuType.LocationInstalled, _
          menuType.LocationInstalledWeb, _
          menuType.LocationPersonal, _
          menuType.LocationPersonalWeb, _
          menuType.Log, _
          menuType.Logo, _
          menuType.Logo_WELRONOR, _
          menuType.Logo_Theo, _
          menuType.MenuL, _
          menuType.MenuM, _
          menuType.MenuR_, _
          menuType.Merge_, _
          menuType.Merge_Frm, _
          menuType.Merge_Mem, _
          menuType.Merge_Tut, _
          menuType.PrgID, _
          menuType.Redirect, _
          menuType.Redirect_, _
          menuType.TaskGroupL, _
          menuType.TaskGroupR, _
          menuType.TaskSepL, _
          menuType.TaskSepR, _
          menuType.TaskClosedL, _
          menuType.TaskClosedR, _
          menuType.TaskClosedR2, _
          menuType.TaskGrayL, _
          menuType.TaskGrayR, _
          menuType.TaskOpenL, _
          menuType.TaskOpenR, _
          menuType.TaskOpenR2, _
          menuType.Title_, _
          menuType.UpdateCheckCommon, _
          menuType.URLConfig, _
          menuType.UserInterface_OLD, _
          menuType.VT1Files

          'nothing to do

        Case Else 'all other files

          ' Without a user no personal folder is known, so the search starts at the common or
          ' installed folder.
          If vUser IsNot Nothing Then

            Dim lstrPath As String
            lstrPath = vUser.Path(meintFolder) 'benutzerabhängige Pfade werden mitgegeben!
            ' Only an existing file claims the folder. Otherwise mstrPath stays empty and the next
            ' step runs.
            If FileExists(PathAndFile(lstrPath, mstrFile)) Then
              mstrPath = lstrPath
              meintLocation = menuLocation.Personal
            End If
          End If
      End Select

      ' When PathsDiffer holds for this folder key, the common and then the installed folder are
      ' tried, each with its own exclusion list. Otherwise only the installed folder is tried, for
      ' every kind and without the skin subfolder.
      If .PathsDiffer(meintFolder) Then

        If String.IsNullOrEmpty(mstrPath) Then

          ' Kinds listed here are never taken from the common folder. Traced: LastUser skips the
          ' personal check above and the installed check below, so with differing paths it can
          ' only be found in the common folder.
          Select Case meintType
            Case _
              menuType.Dicts, _
              menuType.FontInst, _
              menuType.Log, _
              menuType.Merge_, _
              menuType.Merge_Frm, _
              menuType.Merge_Mem, _
              menuType.Merge_Tut, _
              menuType.Redirect, _
              menuType.Redirect_, _
              menuType.Results, _
              menuType.Traz, _
              menuType.UpdateCheckPersonal, _
              menuType.URLConfig, _
              menuType.User, _
              menuType.VT1Files
              'nothing to do

            Case Else 'all other files

              Dim lstrPath As String
              lstrPath = .PathCommon(meintFolder)
              If FileExists(PathAndFile(lstrPath, mstrFile)) Then
                mstrPath = lstrPath
                meintLocation = menuLocation.Common
              End If

          End Select
        End If

        If String.IsNullOrEmpty(mstrPath) Then

          ' Kinds listed here are never taken from the installed folder. Results, Traz, User and
          ' UpdateCheckPersonal also appear in the common exclusion list, so with differing paths
          ' only their personal copy can be found.
          Select Case meintType
            Case _
              menuType.LastUser, _
              menuType.Licence, _
              menuType.PrgID, _
              menuType.Results, _
              menuType.Traz, _
              menuType.Tutor_, _
              menuType.UpdateCheckCommon, _
              menuType.UpdateCheckPersonal, _
              menuType.UpdateInfo, _
              menuType.URLConfigs, _
              menuType.User, _
              menuType.Wiki_
              'nothing to do

            Case Else 'all other files

              Dim lstrPath As String
              lstrPath = .PathInstalled(meintFolder)
              ' A skin subfolder under the installed folder is preferred when gAccess.SkinFolder
              ' is set and holds the file. mstrPath then includes the skin folder, so PathFile
              ' points into it. Otherwise the plain installed folder is tried.
              If Not String.IsNullOrEmpty(gAccess.SkinFolder) AndAlso FileExists(PathAndFile(lstrPath, gAccess.SkinFolder, mstrFile)) Then
                mstrPath = PathAndPath(lstrPath, gAccess.SkinFolder)
                meintLocation = menuLocation.Installed
              ElseIf FileExists(PathAndFile(lstrPath, mstrFile)) Then
                mstrPath = lstrPath
                meintLocation = menuLocation.Installed
              End If
          End Select
        End If
      Else
        ' Same-folder case: a personal hit, if any, still wins. Otherwise the installed folder is
        ' the only place tried, with no exclusion list applied.
        If String.IsNullOrEmpty(mstrPath) Then

          Dim lstrPath As String
          lstrPath = .PathInstalled(meintFolder)
          If FileExists(PathAndFile(lstrPath, mstrFile)) Then
            mstrPath = lstrPath
            meintLocation = menuLocation.Installed
          End If
        End If
      End If

      ' Turns a Nothing path into "", so the search always leaves a string in mstrPath.
      If String.IsNullOrEmpty(mstrPath) Then
        mstrPath = ""
      End If
    End With 'INSTALLKIND

  End Sub

  ''' <summary>
  ''' Fixed-location constructor. It takes the folder of the given location without checking that
  ''' the file exists, so Found is True for any real location even when the file is missing; Exists
  ''' tests the disk. With vblnCreateDirectory set, the folder is created once the path is known.
  ''' </summary>
  Friend Sub New(ByVal vInstallInfo As clsInstallInfo,
                 ByVal veintLocation As menuLocation,
                 ByVal veintType As menuType,
                 Optional ByVal vUser As clsUser = Nothing, _
                 Optional ByVal vblnCreateDirectory As Boolean = False) 'propagiert stdPath

    With vInstallInfo
      meintVersion = .meintVersion
      meintType = veintType

      mstrFile = FileName(meintVersion, meintType)
      meintFolder = Folder(meintVersion, meintType)
      ' The location is stored before the path is chosen. With Personal and no user, mstrPath
      ' stays unset while Location still reports Personal, and Path, PathFile and Exists then
      ' report through UnexpectedCase.
      meintLocation = veintLocation

      Select Case veintLocation

        Case menuLocation.Personal 'Personal InstallKindPath
          If vUser Is Nothing Then
            'FEHLER
          Else
            mstrPath = vUser.Path(meintFolder)
          End If
        Case menuLocation.Common
          mstrPath = .PathCommon(meintFolder)
        Case menuLocation.Installed
          mstrPath = .PathInstalled(meintFolder)
        ' NotFound lands here and is reported. mstrPath stays unset and Found is False.
        Case Else
          UnexpectedCase("")
      End Select
    End With


    ' This runs after the path is set because CreateDirectory hands mstrPath, the folder rather
    ' than the file, to CreateDirTree.
    If vblnCreateDirectory Then
      CreateDirectory()
    End If
  End Sub

  ''' <summary>
  ''' Base file name for a kind and version. Most kinds return a name only from a minimum version
  ''' on. Below it the Case ends without a Return, the Select is left, and the closing lines report
  ''' and return "". Traced: DirSep at V3 is under its V4 minimum and gives "", while at V4 it gives
  ''' "DirSep".
  ''' </summary>
  Friend Shared Function FileName(ByVal veintVersion As genuVersion, ByVal veintType As menuType) As String

    With gAccess
      Select Case veintType

        ' Colors_ gives a bare stem with no version suffix. SettingsPathFile extends it with a
        ' caption and a suffix.
        Case menuType.Colors_
          If veintVersion >= genuVersion.V3 Then
            ' WELRONOR gets the plain name, FenraRel and LORDETRA get the "-A" variant. Any other
            ' publisher is reported and gets "".
            Select Case .Publisher
              Case genuPublisher.WELRONOR : Return "Colors_"
              Case genuPublisher.FenraRel, genuPublisher.VR : Return "Colors-A_"
              Case Else
                UnexpectedCase("")
                Return ""
            End Select
          End If

        ' gAccess.Publisher picks the plain name or the "-A" variant. The two Colors_Win members
        ' below fix one variant whatever the publisher.
        Case menuType.Colors
          If veintVersion >= genuVersion.V2 Then
            Select Case .Publisher
              Case genuPublisher.WELRONOR : Return "Colors" & gstrSUFFIX_DT(veintVersion)
              Case genuPublisher.FenraRel, genuPublisher.VR : Return "Colors-A" & gstrSUFFIX_DT(veintVersion)
              Case Else
                UnexpectedCase("")
                Return ""
            End Select
          End If

        Case menuType.Colors_Win_WELRONOR : If veintVersion >= genuVersion.V2 Then Return "Colors" & gstrSUFFIX_DT(veintVersion)
        Case menuType.Colors_Win_Theo : If veintVersion >= genuVersion.V2 Then Return "Colors-A" & gstrSUFFIX_DT(veintVersion)

        Case menuType.DefaultUILang : If veintVersion >= genuVersion.V3 Then Return "UserInterface" & gstrSUFFIX_DT(veintVersion)
        Case menuType.Dicts : If veintVersion >= genuVersion.V2 Then Return "DicNames" & gstrSUFFIX_DT(veintVersion)

        Case menuType.DirDownload : If veintVersion >= genuVersion.V4 Then Return "DirDownload"
        Case menuType.DirFileClosed : If veintVersion >= genuVersion.V4 Then Return "DirFileClosed"
        Case menuType.DirFileClosedTut : If veintVersion >= genuVersion.V4 Then Return "DirFileClosedTut"
        Case menuType.DirFileNew : If veintVersion >= genuVersion.V4 Then Return "DirFileNew"
        Case menuType.DirFileOpen : If veintVersion >= genuVersion.V4 Then Return "DirFileOpen"
        Case menuType.DirFileOpenTut : If veintVersion >= genuVersion.V4 Then Return "DirFileOpenTut"
        Case menuType.DirFlag_ : If veintVersion >= genuVersion.V4 Then Return "DirFlag_"
        Case menuType.DirFlag2_ : If veintVersion >= genuVersion.V4 Then Return "DirFlag2_"
        Case menuType.DirFolderClosed : If veintVersion >= genuVersion.V4 Then Return "DirFolderClosed"
        Case menuType.DirFolderClosedTut : If veintVersion >= genuVersion.V4 Then Return "DirFolderClosedTut"
        Case menuType.DirFolderNew : If veintVersion >= genuVersion.V4 Then Return "DirFolderNew"
        Case menuType.DirFolderOpen : If veintVersion >= genuVersion.V4 Then Return "DirFolderOpen"
        Case menuType.DirFolderOpenTut : If veintVersion >= genuVersion.V4 Then Return "DirFolderOpenTut"
        Case menuType.DirSep : If veintVersion >= genuVersion.V4 Then Return "DirSep"
        Case menuType.DirStyles : If veintVersion >= genuVersion.V1 Then Return "DirStyle" & gstrSUFFIX_DT(veintVersion)

        Case menuType.FontInst : If veintVersion >= genuVersion.V1 Then Return "FontInst" & gstrSUFFIX_DT(veintVersion)
        Case menuType.FontMap_ : If veintVersion >= genuVersion.V3 Then Return "FontMap-"

        Case menuType.FrameNW : If veintVersion >= genuVersion.V4 Then Return "FrameNW"
        Case menuType.FrameN : If veintVersion >= genuVersion.V4 Then Return "FrameN"
        Case menuType.FrameNE : If veintVersion >= genuVersion.V4 Then Return "FrameNE"
        Case menuType.FrameW : If veintVersion >= genuVersion.V4 Then Return "FrameW"
        Case menuType.FrameE : If veintVersion >= genuVersion.V4 Then Return "FrameE"
        Case menuType.FrameSW : If veintVersion >= genuVersion.V4 Then Return "FrameSW"
        Case menuType.FrameS : If veintVersion >= genuVersion.V4 Then Return "FrameS"
        Case menuType.FrameSE : If veintVersion >= genuVersion.V4 Then Return "FrameSE"

        Case menuType.Gong_ : If veintVersion >= genuVersion.V2 Then Return "Gong_"
        Case menuType.GrammarInfo : If veintVersion >= genuVersion.V4 Then Return "GrammarInfo" & gstrSUFFIX_DT(veintVersion)
        Case menuType.LangInfo : If veintVersion >= genuVersion.V2 Then Return "LangInfo" & gstrSUFFIX_DT(veintVersion)
        Case menuType.LastUser : If veintVersion >= genuVersion.V3 Then Return "LastUser" & gstrSUFFIX_DT(veintVersion)

        Case menuType.Licence : If veintVersion >= genuVersion.V3 Then Return "LangTable" & gstrSUFFIX_DT(veintVersion)

        Case menuType.LocationCommon : If veintVersion >= genuVersion.V4 Then Return "LocationCommon"
        Case menuType.LocationCommonWeb : If veintVersion >= genuVersion.V4 Then Return "LocationCommonWeb"
        Case menuType.LocationInstalled : If veintVersion >= genuVersion.V4 Then Return "LocationInstalled"
        Case menuType.LocationInstalledWeb : If veintVersion >= genuVersion.V4 Then Return "LocationInstalledWeb"
        Case menuType.LocationPersonal : If veintVersion >= genuVersion.V4 Then Return "LocationPersonal"
        Case menuType.LocationPersonalWeb : If veintVersion >= genuVersion.V4 Then Return "LocationPersonalWeb"

        ' Log returns a complete name with its own extension rather than a stem plus
        ' gstrSUFFIX_DT.
        Case menuType.Log : If veintVersion >= genuVersion.V2 Then Return "Vok.log"

        ' Logo uses the same publisher choice as Colors. The two variant members below fix one
        ' name, and none of the three names carries a version suffix.
        Case menuType.Logo
          If veintVersion >= genuVersion.V2 Then
            Select Case .Publisher
              Case genuPublisher.WELRONOR : Return "Logo"
              Case genuPublisher.FenraRel, genuPublisher.VR : Return "Logo-A"
              Case Else
                UnexpectedCase("")
                Return ""
            End Select
          End If
        Case menuType.Logo_WELRONOR : If veintVersion >= genuVersion.V2 Then Return "Logo"
        Case menuType.Logo_Theo : If veintVersion >= genuVersion.V2 Then Return "Logo-A"

        Case menuType.MenuL : If veintVersion >= genuVersion.V4 Then Return "MenuL"
        Case menuType.MenuM : If veintVersion >= genuVersion.V4 Then Return "MenuM"
        Case menuType.MenuR_ : If veintVersion >= genuVersion.V4 Then Return "MenuR_"

        Case menuType.Merge_ : If veintVersion >= genuVersion.V2 Then Return "Merge_"
        ' The merge kinds append gstrSUFFIX_MR rather than gstrSUFFIX_DT, which is also what
        ' Suffix returns for them.
        Case menuType.Merge_Frm : If veintVersion >= genuVersion.V2 Then Return "Merge_Frm" & gstrSUFFIX_MR(veintVersion)
        Case menuType.Merge_Mem : If veintVersion >= genuVersion.V2 Then Return "Merge_Mem" & gstrSUFFIX_MR(veintVersion)
        Case menuType.Merge_Tut : If veintVersion >= genuVersion.V2 Then Return "Merge_Tut" & gstrSUFFIX_MR(veintVersion)

        Case menuType.Music : If veintVersion >= genuVersion.V2 Then Return "Music" & gstrSUFFIX_DT(veintVersion)

        Case menuType.OptionsOpt
          If veintVersion >= genuVersion.V2 Then
            Select Case .Publisher
              Case genuPublisher.WELRONOR : Return "OptTrain" & gstrSUFFIX_DT(veintVersion)
              Case genuPublisher.FenraRel, genuPublisher.VR : Return "OptTrain-A" & gstrSUFFIX_DT(veintVersion)
              Case Else
                UnexpectedCase("")
                Return ""
            End Select
          End If
        Case menuType.OptionsOpt_WELRONOR : If veintVersion >= genuVersion.V2 Then Return "OptTrain" & gstrSUFFIX_DT(veintVersion)
        Case menuType.OptionsOpt_Theo : If veintVersion >= genuVersion.V2 Then Return "OptTrain-A" & gstrSUFFIX_DT(veintVersion)

        Case menuType.PrgID : If veintVersion >= genuVersion.V2 Then Return "PrgID" & gstrSUFFIX_DT(veintVersion)

        Case menuType.Printer : If veintVersion >= genuVersion.V1 Then Return "Printer" & gstrSUFFIX_DT(veintVersion)

        ' Every branch here returns, so no version falls through to the closing lines: V1 is
        ' reported and gives "", V2 adds the data suffix, and every later version gets the fixed
        ' text name.
        Case menuType.Redirect
          Select Case veintVersion
            Case genuVersion.V1
              UnexpectedCase("")
              Return ""
            Case genuVersion.V2 : Return "UserPath" & gstrSUFFIX_DT(veintVersion)
            Case Else
              Return "Redirect.txt"
          End Select
        ' From V4 on, Tx builds the name from a pattern and the version's DataStr. Versions V1 to
        ' V3 are reported and give "".
        Case menuType.Redirect_
          Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2, genuVersion.V3
              UnexpectedCase("")
              Return ""
            Case Else
              Return Tx("Redirect_V~1.txt", DataStr(veintVersion))
          End Select

        Case menuType.PuzzleChars : If veintVersion >= genuVersion.V2 Then Return "PuzzleChar" & gstrSUFFIX_DT(veintVersion)
        Case menuType.SpellWrong : If veintVersion >= genuVersion.V2 Then Return "SpellWrong" & gstrSUFFIX_DT(veintVersion)
        ' The test is inverted here: this kind has a name only up to V2, and later versions fall
        ' through to the closing report.
        Case menuType.Strings_OLD : If veintVersion <= genuVersion.V2 Then Return "Strings" & gstrSUFFIX_DT(veintVersion)

        Case menuType.Stys : If veintVersion >= genuVersion.V1 Then Return "Styles" & gstrSUFFIX_DT(veintVersion)

        Case menuType.Systems_Learn : If veintVersion >= genuVersion.V1 Then Return "LearnSys" & gstrSUFFIX_DT(veintVersion)

        Case menuType.Results : If veintVersion >= genuVersion.V4 Then Return "Results" & gstrSUFFIX_DT(veintVersion)

        Case menuType.Sound_Error : If veintVersion >= genuVersion.V2 Then Return "Sound_Error.wav"
        Case menuType.Sound_Exam : If veintVersion >= genuVersion.V2 Then Return "Sound_Exam.wav"

        ' Only V1 uses the longer stem; every later version, however high, uses the short one.
        Case menuType.Systems_Tut
          Select Case veintVersion
            Case genuVersion.V1 : Return "TutorSys" & gstrSUFFIX_DT(veintVersion)
            Case Else
              Return "TutSys" & gstrSUFFIX_DT(veintVersion)
          End Select

        Case menuType.TaskGroupL : If veintVersion >= genuVersion.V4 Then Return "TaskGroupL"
        Case menuType.TaskGroupR : If veintVersion >= genuVersion.V4 Then Return "TaskGroupR"
        Case menuType.TaskSepL : If veintVersion >= genuVersion.V4 Then Return "TaskSepL"
        Case menuType.TaskSepR : If veintVersion >= genuVersion.V4 Then Return "TaskSepR"
        Case menuType.TaskClosedL : If veintVersion >= genuVersion.V4 Then Return "TaskClosedL"
        Case menuType.TaskClosedR : If veintVersion >= genuVersion.V4 Then Return "TaskClosedR"
        Case menuType.TaskClosedR2 : If veintVersion >= genuVersion.V4 Then Return "TaskClosedR2"
        Case menuType.TaskGrayL : If veintVersion >= genuVersion.V4 Then Return "TaskGrayL"
        Case menuType.TaskGrayR : If veintVersion >= genuVersion.V4 Then Return "TaskGrayR"
        Case menuType.TaskOpenL : If veintVersion >= genuVersion.V4 Then Return "TaskOpenL"
        Case menuType.TaskOpenR : If veintVersion >= genuVersion.V4 Then Return "TaskOpenR"
        Case menuType.TaskOpenR2 : If veintVersion >= genuVersion.V4 Then Return "TaskOpenR2"

        Case menuType.Templates
          Select Case veintVersion
            Case genuVersion.V1
              UnexpectedCase("")
              Return ""
            Case genuVersion.V2 : Return "Template" & gstrSUFFIX_DT(veintVersion)
            Case Else
              Return "Templates" & gstrSUFFIX_DT(veintVersion)
          End Select

        ' Title_ depends on both version and publisher. Below V4 it falls through to the closing
        ' report even for a known publisher.
        Case menuType.Title_
          If veintVersion >= genuVersion.V4 Then
            Select Case .Publisher
              Case genuPublisher.WELRONOR : Return "Title_"
              Case genuPublisher.FenraRel, genuPublisher.VR : Return "Title-A_"
              Case Else
                UnexpectedCase("")
                Return ""
            End Select
          End If


        Case menuType.TrainDef : If veintVersion >= genuVersion.V2 Then Return "Training" & gstrSUFFIX_DT(veintVersion)


        ' Traz has the highest minimum here, so V5 and lower give "".
        Case menuType.Traz : If veintVersion >= genuVersion.V6 Then Return "Game" & gstrSUFFIX_DT(veintVersion)
        Case menuType.Tutor : If veintVersion >= genuVersion.V2 Then Return "Tutor" & gstrSUFFIX_DT(veintVersion)
        Case menuType.Tutor_ : If veintVersion >= genuVersion.V3 Then Return "Tutor_"


        ' Both update-check kinds share one file name. When paths differ they are told apart only
        ' by where the search constructor may look: UpdateCheckCommon only in the common folder,
        ' UpdateCheckPersonal only in the personal one.
        Case menuType.UpdateCheckCommon, menuType.UpdateCheckPersonal : If veintVersion >= genuVersion.V3 Then Return "Update" & gstrSUFFIX_DT(veintVersion)
        Case menuType.UpdateInfo : If veintVersion >= genuVersion.V3 Then Return "UpdateInfo" & gstrSUFFIX_DT(veintVersion)

        Case menuType.URLConfig : If veintVersion >= genuVersion.V4 Then Return "Download" & gstrSUFFIX_DT(veintVersion)

        Case menuType.URLConfigs : If veintVersion >= genuVersion.V4 Then Return "URLConfigs" & gstrSUFFIX_DT(veintVersion)

        Case menuType.User 'hängt nicht von der Codepage ab!
          Select Case veintVersion
            Case genuVersion.V1 : Return "Users" & gstrSUFFIX_DT(veintVersion)
            Case Else
              Return "User" & gstrSUFFIX_DT(veintVersion)
          End Select

        ' V3 and V4 onward differ only in the last character. V1 and V2 fall through to the
        ' closing report and give "".
        Case menuType.UserInterface_
          If veintVersion = genuVersion.V3 Then
            Return "UserInterface-"
          ElseIf veintVersion >= genuVersion.V4 Then
            Return "UserInterface_"
          End If

        ' This kind has a name only at exactly V3.
        Case menuType.UserInterface_OLD 'language-dependent
          If veintVersion = genuVersion.V3 Then
            Return "UserInterface" & gstrSUFFIX_DT(veintVersion)
          End If

        Case menuType.VT1Files : If veintVersion >= genuVersion.V2 Then Return "Convert" & gstrSUFFIX_DT(veintVersion)
        Case menuType.Wiki_ : If veintVersion >= genuVersion.V5 Then Return "Wiki_"
        Case menuType.WinOpt : If veintVersion >= genuVersion.V1 Then Return "OptWin" & gstrSUFFIX_DT(veintVersion)

        ' A kind without a Case of its own is reported and gives "" at once.
        Case Else
          UnexpectedCase("")
          Return ""
      End Select
    End With

    ' Reached only when a Case above ended without a Return, which means the version is below that
    ' kind's minimum or outside the versions it handles.
    UnexpectedCase("")
    Return ""
  End Function

  ''' <summary>
  ''' Suffix that follows the base name of a kind, mostly gstrSUFFIX_DT of the version. Unlike
  ''' FileName it applies no minimum version except for Redirect and Redirect_. Picture kinds with
  ''' no separate suffix are reported and leave the Select without a Return. They then reach the
  ''' closing lines, are reported again and give "".
  ''' </summary>
  Friend Shared Function Suffix(ByVal veintVersion As genuVersion, ByVal veintType As menuType) As String

    Select Case veintType

      Case menuType.Colors_ : Return gstrSUFFIX_DT(veintVersion)
      Case menuType.Colors, menuType.Colors_Win_WELRONOR, menuType.Colors_Win_Theo : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.DefaultUILang : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Dicts : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.DirDownload, menuType.DirFileClosed, _
        menuType.DirFileClosedTut, menuType.DirFileNew, _
        menuType.DirFileOpen, menuType.DirFileOpenTut, _
        menuType.DirFolderClosed, menuType.DirFolderClosedTut, _
        menuType.DirFolderNew, menuType.DirFolderOpen, _
        menuType.DirFolderOpenTut, menuType.DirSep : UnexpectedCase("")

      ' The two flag pictures are the only kinds here with a .bmp suffix; the other Dir kinds have
      ' none.
      Case menuType.DirFlag_, menuType.DirFlag2_ : Return ".bmp"

      Case menuType.DirStyles : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.FontInst : Return gstrSUFFIX_DT(veintVersion)
      Case menuType.FontMap_ : UnexpectedCase("")

      Case menuType.FrameNW, menuType.FrameN, _
        menuType.FrameNE, menuType.FrameW, _
        menuType.FrameE, menuType.FrameSW, _
        menuType.FrameS, menuType.FrameSE : UnexpectedCase("")

      Case menuType.Gong_ : Return ".wav"
      Case menuType.GrammarInfo : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.LangInfo : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.LastUser : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Licence : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.LocationCommon, menuType.LocationCommonWeb, _
        menuType.LocationInstalled, menuType.LocationInstalledWeb, _
        menuType.LocationPersonal, menuType.LocationPersonalWeb : UnexpectedCase("")

      Case menuType.Log : Return ".txt"

      Case menuType.Logo, menuType.Logo_WELRONOR, menuType.Logo_Theo : UnexpectedCase("")

      Case menuType.MenuL, menuType.MenuM, menuType.MenuR_ : UnexpectedCase("")

      ' All four merge kinds share gstrSUFFIX_MR, including Merge_, whose FileName is a bare stem.
      Case menuType.Merge_, _
        menuType.Merge_Frm, _
        menuType.Merge_Mem, _
        menuType.Merge_Tut
        Return gstrSUFFIX_MR(veintVersion)

      Case menuType.Music : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.OptionsOpt, _
        menuType.OptionsOpt_WELRONOR, _
        menuType.OptionsOpt_Theo : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.PrgID : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Printer : Return gstrSUFFIX_DT(veintVersion)

      ' This follows FileName for the same kind: V2 uses the data suffix and every later version
      ' uses .txt.
      Case menuType.Redirect
        Select Case veintVersion
          Case genuVersion.V1
            UnexpectedCase("")
            Return ""
          Case genuVersion.V2 : Return gstrSUFFIX_DT(veintVersion)
          Case Else
            Return ".txt"
        End Select
      Case menuType.Redirect_
        Select Case veintVersion
          Case genuVersion.V1, genuVersion.V2, genuVersion.V3
            UnexpectedCase("")
            Return ""
          Case Else : Return ".txt"
        End Select

      Case menuType.PuzzleChars : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.SpellWrong : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Strings_OLD : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Stys : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Systems_Learn, menuType.Systems_Tut : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Results : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Sound_Error, menuType.Sound_Exam : Return ".wav"

      Case menuType.TaskGroupL, menuType.TaskGroupR, _
        menuType.TaskSepL, _
        menuType.TaskSepR, _
        menuType.TaskClosedL, _
        menuType.TaskClosedR, menuType.TaskClosedR2, _
        menuType.TaskGrayL, _
        menuType.TaskGrayR, _
        menuType.TaskOpenL, _
        menuType.TaskOpenR, menuType.TaskOpenR2 : UnexpectedCase("")

      Case menuType.Templates : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Title_ : UnexpectedCase("")

      Case menuType.TrainDef : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Traz : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Tutor : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Tutor_ : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.UpdateCheckCommon, menuType.UpdateCheckPersonal : Return gstrSUFFIX_DT(veintVersion)
      Case menuType.UpdateInfo : Return gstrSUFFIX_DT(veintVersion)
      Case menuType.URLConfig : Return gstrSUFFIX_DT(veintVersion)
      Case menuType.URLConfigs : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.User : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.UserInterface_ : Return gstrSUFFIX_DT(veintVersion)
      Case menuType.UserInterface_OLD : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.VT1Files : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.Wiki_ : Return gstrSUFFIX_DT(veintVersion)

      Case menuType.WinOpt : Return gstrSUFFIX_DT(veintVersion)

      ' Kinds without a Case are reported and give "" directly, without reaching the closing
      ' lines.
      Case Else
        UnexpectedCase("")
        Return ""
    End Select

    ' Reached only by the picture kinds above, whose Case reports without returning, so they are
    ' reported a second time.
    UnexpectedCase("")
    Return ""
  End Function

  ''' <summary>
  ''' Folder key for a kind, fed to the path providers by both constructors and by SettingsPathFile.
  ''' Both Redirect kinds and any kind without a Case are reported and give Main.
  ''' </summary>
  Friend Shared Function Folder(ByVal veintVersion As genuVersion, _
                                ByVal veintType As menuType) As menuFolder

    Select Case veintType

      Case menuType.Colors : Return menuFolder.Data_Cfg
      Case menuType.Colors_, _
        menuType.Colors_Win_WELRONOR, _
        menuType.Colors_Win_Theo : Return menuFolder.Data_Cfg

      Case menuType.DefaultUILang : Return menuFolder.Data_Def

      Case menuType.Dicts : Return menuFolder.Data_Cfg

      Case menuType.DirDownload, _
        menuType.DirFileClosed, _
        menuType.DirFileClosedTut, _
        menuType.DirFileNew, _
        menuType.DirFileOpen, _
        menuType.DirFileOpenTut, _
        menuType.DirFlag_, menuType.DirFlag2_, _
        menuType.DirFolderClosed, _
        menuType.DirFolderClosedTut, _
        menuType.DirFolderNew, _
        menuType.DirFolderOpen, _
        menuType.DirFolderOpenTut, _
        menuType.DirSep : Return menuFolder.Data_Pic

      Case menuType.DirStyles : Return menuFolder.Data_Cfg

      Case menuType.FontInst : Return menuFolder.Data_Cfg
      Case menuType.FontMap_ : Return menuFolder.Data_Pic

      Case menuType.FrameNW, _
        menuType.FrameN, _
        menuType.FrameNE, _
        menuType.FrameW, _
        menuType.FrameE, _
        menuType.FrameSW, _
        menuType.FrameS, _
        menuType.FrameSE : Return menuFolder.Data_Pic

      Case menuType.Gong_ : Return menuFolder.Data_Wav

      Case menuType.GrammarInfo : Return menuFolder.Data_Cfg
      Case menuType.LangInfo : Return menuFolder.Data_Cfg
      Case menuType.LastUser : Return menuFolder.Data_Def
      Case menuType.Licence : Return menuFolder.Data_Cfg

      Case menuType.LocationCommon, _
        menuType.LocationCommonWeb, _
        menuType.LocationInstalled, _
        menuType.LocationInstalledWeb, _
        menuType.LocationPersonal, _
        menuType.LocationPersonalWeb : Return menuFolder.Data_Pic

      ' Log is the only kind mapped to Main without a report.
      Case menuType.Log : Return menuFolder.Main

      Case menuType.Logo, _
        menuType.Logo_WELRONOR, _
        menuType.Logo_Theo : Return menuFolder.Data_Pic

      Case menuType.MenuL, menuType.MenuM, _
        menuType.MenuR_ : Return menuFolder.Data_Pic

      Case menuType.Merge_, _
        menuType.Merge_Frm, _
        menuType.Merge_Mem, _
        menuType.Merge_Tut : Return menuFolder.Data_Mrg

      Case menuType.Music : Return menuFolder.Data_Def
      Case menuType.OptionsOpt, _
        menuType.OptionsOpt_WELRONOR, _
        menuType.OptionsOpt_Theo : Return menuFolder.Data_Def
      Case menuType.PrgID : Return menuFolder.Data_Cfg
      Case menuType.Printer : Return menuFolder.Data_Def
      Case menuType.PuzzleChars : Return menuFolder.Data_Cfg

      Case menuType.Redirect, _
        menuType.Redirect_

        UnexpectedCase("")
        Return menuFolder.Main

      ' Results and Traz are kept in Train. With differing paths the search constructor can find
      ' them only in the personal folder.
      Case menuType.Results : Return menuFolder.Train
      Case menuType.Sound_Error, _
        menuType.Sound_Exam : Return menuFolder.Data_Wav
      Case menuType.SpellWrong : Return menuFolder.Data_Cfg
      Case menuType.Strings_OLD : Return menuFolder.Data_Cfg
      Case menuType.Stys : Return menuFolder.Data_Def

      Case menuType.Systems_Learn, menuType.Systems_Tut : Return menuFolder.Data_Def

      Case menuType.TaskGroupL, menuType.TaskGroupR, _
        menuType.TaskSepL, _
        menuType.TaskSepR, _
        menuType.TaskClosedL, _
        menuType.TaskClosedR, menuType.TaskClosedR2, _
        menuType.TaskGrayL, _
        menuType.TaskGrayR, _
        menuType.TaskOpenL, _
        menuType.TaskOpenR, menuType.TaskOpenR2 : Return menuFolder.Data_Pic

      Case menuType.Templates : Return menuFolder.Data_Cfg
      Case menuType.Title_ : Return menuFolder.Data_Pic
      Case menuType.TrainDef : Return menuFolder.Data_Cfg
      Case menuType.Traz : Return menuFolder.Train
      Case menuType.Tutor : Return menuFolder.Data_Cfg
      Case menuType.Tutor_ : Return menuFolder.Data_Pic

      Case menuType.UpdateCheckCommon, menuType.UpdateCheckPersonal : Return menuFolder.Data_Cfg
      Case menuType.UpdateInfo : Return menuFolder.Data_Cfg
      Case menuType.URLConfig : Return menuFolder.Data_Cfg
      Case menuType.URLConfigs : Return menuFolder.Data_Cfg

      ' User is the only kind placed directly in Data rather than in one of its subfolders.
      Case menuType.User : Return menuFolder.Data

      Case menuType.UserInterface_ : Return menuFolder.Data_Cfg
      Case menuType.UserInterface_OLD : Return menuFolder.Data_Cfg

      Case menuType.VT1Files : Return menuFolder.Data_Cfg

      Case menuType.Wiki_ : Return menuFolder.Data_Def

      Case menuType.WinOpt : Return menuFolder.Data_Def

      Case Else
        UnexpectedCase("")
        Return menuFolder.Main
    End Select
  End Function


#Region "Properties"

  ''' <summary>
  ''' True whenever a location is set. For the search constructor this means the file existed at
  ''' construction. The fixed-location constructor sets a location without checking, so Exists is
  ''' the test of the disk.
  ''' </summary>
  Friend ReadOnly Property Found() As Boolean
    Get
      Return (meintLocation <> menuLocation.NotFound)
    End Get
  End Property

  ''' <summary>
  ''' NotFound after a failed search; for the fixed-location constructor, the location that was
  ''' asked for.
  ''' </summary>
  Friend ReadOnly Property Location() As menuLocation
    Get
      Return meintLocation
    End Get
  End Property

  ''' <summary>
  ''' Full name built from the folder and the file name. With no folder it reports and gives ""
  ''' rather than a bare file name.
  ''' </summary>
  Friend ReadOnly Property PathFile() As String
    Get
      'Pfad muss übergeben werden!
      If String.IsNullOrEmpty(mstrPath) Then
        UnexpectedCase("")
        Return ""
      Else
        Return PathAndFile(mstrPath, mstrFile)
      End If
    End Get
  End Property

  'Pfad muss übergeben werden!
  Friend ReadOnly Property Path() As String
    Get
      If String.IsNullOrEmpty(mstrPath) Then
        UnexpectedCase("")
        Return ""
      Else
        Return mstrPath
      End If
    End Get
  End Property

  ''' <summary>
  ''' May be "" when the kind has no name at this version.
  ''' </summary>
  Friend ReadOnly Property File() As String
    Get
      Return mstrFile
    End Get
  End Property

  'Pfad muss übergeben werden!
  Friend Sub CreateDirectory()

    CreateDirTree(mstrPath, False)
  End Sub

  ''' <summary>
  ''' Tests the disk each time it is read, unlike Found. An empty folder is reported and counts as
  ''' missing.
  ''' </summary>
  Friend ReadOnly Property Exists() As Boolean
    Get
      'Pfad muss übergeben werden!
      If String.IsNullOrEmpty(mstrPath) Then
        UnexpectedCase("")
        Return False
      End If

      Return FileExists(PathFile)
    End Get
  End Property

#End Region

#Region "Declarations"

  ''' <summary>
  ''' Location markers that Prefix puts in front of captions and LocationOfPrefix removes: a sign
  ''' followed by ChrW(160), a no-break space, so each marker is two characters long.
  ''' </summary>
  Friend Const mstrPREFIX_PRIVATE As String = "*" & ChrW(160)
  Friend Const mstrPREFIX_COMMON As String = "•" & ChrW(160)

  ''' <summary>
  ''' Copied from the install info by both constructors and used for every name lookup of this
  ''' instance.
  ''' </summary>
  Friend meintVersion As genuVersion

  ''' <summary>
  ''' Base name from FileName, without a folder; "" when the kind has no name at this version.
  ''' </summary>
  Friend mstrFile As String
  ''' <summary>
  ''' Folder only, without the file name. It is "" after a failed search and stays unset when the
  ''' fixed-location constructor could not choose a folder.
  ''' </summary>
  Friend mstrPath As String
  Friend meintType As menuType
  Friend meintFolder As menuFolder
  ''' <summary>
  ''' NotFound until a search hits, or the location given to the fixed-location constructor. Found
  ''' and Location read it.
  ''' </summary>
  Friend meintLocation As menuLocation

#End Region

#Region "Static"

  ''' <summary>
  ''' Inverse of LocationOfPrefix. Installed gets no marker, so a caption without one reads back as
  ''' Installed. NotFound is reported and also gets "".
  ''' </summary>
  Friend Shared Function Prefix(ByVal veintLocation As menuLocation) As String

    Select Case veintLocation
      Case menuLocation.Installed : Return ""
      Case menuLocation.Common : Return mstrPREFIX_COMMON
      Case menuLocation.Personal : Return mstrPREFIX_PRIVATE
      Case Else
        UnexpectedCase("")
        Return ""
    End Select
  End Function

  ''' <summary>
  ''' Returns the name without its location marker. The ByVal copy is passed ByRef to
  ''' LocationOfPrefix, which strips the marker, and that stripped copy is returned. The caller's
  ''' string is unchanged and the location found is not passed back.
  ''' </summary>
  Friend Shared Function NoLocationPrefix(ByVal vstrPrefixFile As String) As String
    Dim lintX As menuLocation
    lintX = LocationOfPrefix(vstrPrefixFile)
    Return vstrPrefixFile
  End Function

  'nützlich, wenn keine Location bekannt ist!!!
  Friend Shared Function LocationOfPrefix(ByRef rstrPrefixFile As String) As menuLocation

    ' Strips a leading marker from the caller's variable and returns its location. Traced: "•" &
    ' ChrW(160) & "Dark" starts with a two-character marker, so Mid from position 3 leaves "Dark"
    ' and Common is returned. A string without a marker is left as it is and gives Installed, so
    ' this never returns NotFound.
    If StrBeginsWith(rstrPrefixFile, mstrPREFIX_COMMON, True) Then
      rstrPrefixFile = Mid(rstrPrefixFile, mstrPREFIX_COMMON.Length + 1)
      Return menuLocation.Common
    End If

    If StrBeginsWith(rstrPrefixFile, mstrPREFIX_PRIVATE, True) Then
      rstrPrefixFile = Mid(rstrPrefixFile, mstrPREFIX_PRIVATE.Length + 1)
      Return menuLocation.Personal
    End If

    Return menuLocation.Installed
  End Function

  'unterdrückt auch die Location
  Friend Shared Function SettingsCaption(ByVal veintVersion As genuVersion,
                                         ByVal veintType As menuType,
                                         ByVal vstrLocationFileName As String,
                                         ByVal vstrSuffix As String) As String

    ' Argument order matters here. Evaluating the third argument strips the marker from
    ' vstrLocationFileName, so the fourth argument already receives the unmarked name. Swapping
    ' them would pass the marked name on, and its start would no longer match the kind's base
    ' name.
    SettingsCaption = SettingsCaption(veintVersion, veintType,
                                      LocationOfPrefix(vstrLocationFileName),
                                      vstrLocationFileName, vstrSuffix)
  End Function

  'unterdrückt auch die Location
  Friend Shared Function SettingsCaption(ByVal veintVersion As genuVersion,
                                         ByVal veintType As menuType,
                                         ByVal veintLocation As menuLocation,
                                         ByVal vstrFileName As String,
                                         ByVal vstrSuffix As String) As String

    ' The caption keeps only the part after the kind's base name, without suffix, and
    ' SettingsPathFile reverses this. A name that does not start with the base name is kept whole.
    Dim lstrPrefixName As String
    lstrPrefixName = FileName(veintVersion, veintType)
    ' The type's FileName is cut off the front first, then NoSuffix is applied to the rest and
    ' the location marker is prepended. Under WELRONOR with type Colors_, "Colors_Dark" becomes
    ' "Dark" before those two steps.
    If StrBeginsWith(vstrFileName, lstrPrefixName, True) Then vstrFileName = Mid(vstrFileName, Len(lstrPrefixName) + 1)
    ' The marker comes from veintLocation, not from the name. A name passed here that still has a
    ' marker fails the base-name test above and keeps that marker inside the caption as well.
    Return Prefix(veintLocation) & NoSuffix(vstrFileName, vstrSuffix, False)
  End Function

  ''' <summary>
  ''' Turns a caption back into a full path. The marker picks the location and is stripped,
  ''' gInstallInfo.Path gives the folder for that location and kind, and the file name joins the
  ''' kind's base name, the bare caption and the suffix. A caption without a marker resolves to the
  ''' installed folder.
  ''' </summary>
  Friend Shared Function SettingsPathFile(ByVal veintVersion As genuVersion, _
                                          ByVal veintType As menuType, _
                                          ByVal vstrCaption As String, _
                                          ByVal vstrSuffix As String, _
                                          ByVal vUser As clsUser) As String

    Dim lintLocation As clsFile.menuLocation
    ' vstrCaption is ByVal, so stripping the marker changes only this copy, which is the one
    ' joined into the file name below.
    lintLocation = LocationOfPrefix(vstrCaption)

    Dim lstrPath As String
    lstrPath = gInstallInfo.Path(lintLocation, Folder(veintVersion, veintType), vUser)

    ' For Colors_ under WELRONOR with caption "*" & ChrW(160) & "Dark", this yields the personal
    ' Data_Cfg path joined with "Colors_Dark" & vstrSuffix, the reverse of SettingsCaption.
    Return PathAndFile(lstrPath, FileName(veintVersion, veintType) & vstrCaption & vstrSuffix)
  End Function


#End Region

End Class
