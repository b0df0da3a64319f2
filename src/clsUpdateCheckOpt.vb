''' <summary>
''' Update-check settings kept both per user and in a shared common file; Load picks whichever copy
''' was saved later.
''' </summary>
Friend Class clsUpdateCheckOpt
  Inherits clsOpt

  'True - automatic

  Private mblnAutoCheck As Boolean

  'True - only with certain Users - False - With all User

  Private mblnCertainUser As Boolean

  'UpdateCheck Frequence By Start of The Vokabeltrainer

  Private mintAutoCheckFreq As Integer

  'Date - When was the last Automatic Activation of UpdateCheck
  Private mdtmLastAutoActivation As Date

  'Note: Necessary, because you could auto-activate with deactivated User less Start,
  'so it wouldn't necessarily be checked

  'Date - When was the last Activation Of UpdateCheck dialog User
  Private mdtmLastUserActivation As Date

  'Date - When was the last Automatic UpdateCheck with Internet Connection

  Private mdtmLastChecked As Date

  'Date - When was the last Load of the clsUpdateCheckOpt

  Private mdtmLastLoaded As Date


  ''' <summary>
  ''' Save time stamp that Load compares between the personal and the common copy.
  ''' </summary>
  Private mdtmLastUpdateCheckSave As Date


  'String: User-Shortcuts - only with certain User, Automatic UpdateCheck

  Private mstrUserShortcuts As String

  'String: Short of User auto-activate UpdateCheck
  Private mstrLastAutoActivationUser As String

  'String: Short of User Active UpdateCheck
  Private mstrLastUserActivationUser As String

  'String: Short of the User With UpdateCheck
  Private mstrLastCheckedUser As String

  'String: Short of User, with whom the clsUpdateCheckOpt was last loaded
  Private mstrLastLoadedUser As String


  Friend Sub New()
    MyBase.New(0, 2, 0, 0, 1, 0, 0, 0, 0, 5, 0, 0, 5, 0)
  End Sub

  Friend Sub Update_AutoActivation(ByVal vUser As clsUser)


    'Update the Date of the Automatic UpdateCheck
    Me.mdtmLastAutoActivation = Now

    If vUser IsNot Nothing Then
      Me.mstrLastAutoActivationUser = vUser.Shortcut
    Else
      Me.mstrLastAutoActivationUser = ""
    End If
  End Sub

  Friend Sub Update_UserActivation(ByVal vUser As clsUser)


    'Update to the Date of UpdateCheck User Activation
    Me.mdtmLastUserActivation = Now

    If Not vUser Is Nothing Then
      Me.mstrLastUserActivationUser = vUser.Shortcut
    Else
      Me.mstrLastUserActivationUser = ""
    End If
  End Sub

  Friend Sub Update_Checked(ByVal vUser As clsUser)

    'Update the Date of the UpdateCheck
    Me.mdtmLastChecked = Now

    If Not vUser Is Nothing Then
      Me.mstrLastCheckedUser = vUser.Shortcut
    Else
      Me.mstrLastCheckedUser = ""
    End If
  End Sub

  Friend Sub Update_Loaded(ByVal vUser As clsUser)

    'Update the Date of the last Load
    Me.mdtmLastLoaded = Now

    'Short of the user last loaded clsUpdateCheckOpt
    If Not vUser Is Nothing Then
      Me.mstrLastLoadedUser = vUser.Shortcut
    Else
      Me.mstrLastLoadedUser = ""
    End If
  End Sub

  ''' <summary>
  ''' The array indexes here must match those in WriteToArrays, or settings are swapped on the next
  ''' load.
  ''' </summary>
  Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)

    'Configuration Read From Arrays

    Me.mblnAutoCheck = Me.mbln(1)
    Me.mblnCertainUser = Me.mbln(2)
    Me.mintAutoCheckFreq = Me.mint(1)
    Me.mdtmLastAutoActivation = Me.mdtm(1)
    Me.mdtmLastUserActivation = Me.mdtm(2)
    Me.mdtmLastChecked = Me.mdtm(3)
    Me.mdtmLastLoaded = Me.mdtm(4)
    Me.mdtmLastUpdateCheckSave = Me.mdtm(5)
    Me.mstrUserShortcuts = Me.mstr(1)
    Me.mstrLastAutoActivationUser = Me.mstr(2)
    Me.mstrLastUserActivationUser = Me.mstr(3)
    Me.mstrLastCheckedUser = Me.mstr(4)
    Me.mstrLastLoadedUser = Me.mstr(5)
  End Sub

  Protected Overrides Sub WriteToArrays()

    'Configuration set to arrays

    Me.mbln(1) = Me.mblnAutoCheck
    Me.mbln(2) = Me.mblnCertainUser
    Me.mint(1) = Me.mintAutoCheckFreq
    Me.mdtm(1) = Me.mdtmLastAutoActivation
    Me.mdtm(2) = Me.mdtmLastUserActivation
    Me.mdtm(3) = Me.mdtmLastChecked
    Me.mdtm(4) = Me.mdtmLastLoaded
    Me.mdtm(5) = Me.mdtmLastUpdateCheckSave
    Me.mstr(1) = Me.mstrUserShortcuts
    Me.mstr(2) = Me.mstrLastAutoActivationUser
    Me.mstr(3) = Me.mstrLastUserActivationUser
    Me.mstr(4) = Me.mstrLastCheckedUser
    Me.mstr(5) = Me.mstrLastLoadedUser
  End Sub

  ''' <summary>
  ''' Defaults are an automatic check for all users every 14 days, no shortcuts, and all dates at
  ''' DtmMinValue.
  ''' </summary>
  Friend Sub SetPrefs()

    'Default Settings

    Me.mblnAutoCheck = True
    Me.mblnCertainUser = False
    Me.mintAutoCheckFreq = 14
    Me.mdtmLastAutoActivation = DtmMinValue()
    Me.mdtmLastUserActivation = DtmMinValue()
    Me.mdtmLastChecked = DtmMinValue()
    Me.mdtmLastLoaded = DtmMinValue()
    Me.mdtmLastUpdateCheckSave = DtmMinValue()
    Me.mstrUserShortcuts = ""
    Me.mstrLastAutoActivationUser = ""
    Me.mstrLastUserActivationUser = ""
    Me.mstrLastCheckedUser = ""
    Me.mstrLastLoadedUser = ""
  End Sub

  Friend Overloads Function Save(ByVal vInstallInfo As clsInstallInfo, _
                                 ByVal vblnTestWriteAccessFirst As Boolean, _
                                 ByVal vUser As clsUser) As Integer

    ' Set before both writes, so the personal and the common copy carry the same stamp; Load then
    ' prefers the common one.
    Me.mdtmLastUpdateCheckSave = Now

    'Set the last store date

    If vUser IsNot Nothing Then

      ' Store clsUpdateCheckOpt the User
      Save = Me.Save(vInstallInfo.File(clsFile.menuLocation.Personal, _
                                       clsFile.menuType.UpdateCheckPersonal, _
                                       vUser, _
                                       False))
    Else
      ' The result of the common save below replaces this one; -1 remains only when the common
      ' file is skipped.
      Save = -1
    End If


    If vblnTestWriteAccessFirst AndAlso _
       Not HasWriteAccess(vInstallInfo.File(clsFile.menuLocation.Common, _
                                            clsFile.menuType.UpdateCheckCommon, _
                                            Nothing, _
                                            False).PathFile) Then
      ' Without write access to the common file, only the personal copy is written and its result
      ' returned.
      Exit Function
    End If

    ' Save clsUpdateCheckOpt as Common
    Save = Me.Save(vInstallInfo.File(clsFile.menuLocation.Common, _
                                     clsFile.menuType.UpdateCheckCommon, _
                                     Nothing, _
                                     False))

  End Function

  Private Overloads Function Save(ByVal vFile As clsFile) As Integer
    Save = MyBase.Save(vFile.PathFile)

  End Function

  Friend Overloads Function Load(ByVal vInstallInfo As clsInstallInfo, _
                                 ByVal vUser As clsUser) As Integer

    Dim fileCommon As clsFile
    Dim filePersonal As clsFile
    Dim updatecheckCommon As clsUpdateCheckOpt
    Dim updatecheckPersonal As clsUpdateCheckOpt

    'Load UpdateCheck Configuration
    fileCommon = New clsFile(vInstallInfo,
                             clsFile.menuType.UpdateCheckCommon,
                             Nothing)

    ' Without a user, only the common file is read.
    If vUser Is Nothing Then

      'Only Load generally applicable configurations
      Load = Load(vInstallInfo.meintVersion, fileCommon)
      Exit Function
    End If

    filePersonal = New clsFile(vInstallInfo,
                               clsFile.menuType.UpdateCheckPersonal,
                               vUser)

    ' When neither file is present, defaults are set and -1 is returned.
    If Not filePersonal.Found And Not fileCommon.Found Then

      ' fileCommon and filePersonal are not found  -> prefs ! 
      Me.Clear()
      SetPrefs()

      Load = -1
      Exit Function
    ElseIf Not fileCommon.Found Then

      'Load Personal Configuration
      Load = Load(vInstallInfo.meintVersion, filePersonal)
      Exit Function

    ElseIf Not filePersonal.Found Then

      'Load generally applicable configurations
      Load = Load(vInstallInfo.meintVersion, fileCommon)
      Exit Function

    End If

    'Load  UpdateCheck Configuration from the general applicable Arrangement
    updatecheckCommon = New clsUpdateCheckOpt

    'Load UpdateCheck Configuration from Personal settings
    updatecheckPersonal = New clsUpdateCheckOpt

    'Load UpdateCheck Configuration from general applicable Arrangement
    updatecheckCommon.Load(vInstallInfo.meintVersion, fileCommon)

    'Load UpdateCheck Configuration from Personal settings

    updatecheckPersonal.Load(vInstallInfo.meintVersion, filePersonal)

    'Load Personal if User and Arrangement
    'is not older than the general Arrangement
    'otherwise load the general Arrangement
    If updatecheckPersonal.mdtmLastUpdateCheckSave > updatecheckCommon.mdtmLastUpdateCheckSave Then
      ' Only a strictly newer personal stamp wins; equal stamps load the common copy. The chosen
      ' file is read a second time, into this instance.
      Load = Load(vInstallInfo.meintVersion, filePersonal)
    Else
      Load = Load(vInstallInfo.meintVersion, fileCommon)
    End If

  End Function

  Private Overloads Function Load(ByVal veintVersion As modMain.genuVersion, _
                                  ByVal vFile As clsFile) As Integer

    Select Case veintVersion
      Case modMain.genuVersion.V1, _
          modMain.genuVersion.V2
        ' For V1 and V2 nothing is loaded and the result stays 0.
        UnexpectedCase("")

      Case Else
        Clear()

        'Configuration loaded update check from Versions V3
        'Default Settings if there is a loading error
        SetPrefs()
        Load = MyBase.Load(veintVersion, vFile.PathFile, False)

        ' Any negative base result resets to defaults and is reported as -1; every other result
        ' becomes 0.
        If Load < 0 Then

          'Load Error! - default settings used
          SetPrefs()
          Load = -1
        Else
          Load = 0
        End If
    End Select
  End Function

  Friend Sub GetFromFrm(ByVal frm As frmUpdateCheck)

    ' Access to the update check frmUpdateCheck data

    mblnAutoCheck = modCommonControl.BlnOfChk(frm.chkAutoCheck)
    mblnCertainUser = modCommonControl.BlnOfOpt(frm.optCertainUser)
    mintAutoCheckFreq = frm.mTxtAutoCheckFreq.ToInt
    mstrUserShortcuts = frm.txtUserShortcuts.Text
  End Sub

  Friend Sub SetToFrm(ByVal frm As frmUpdateCheck)

    'Fill in the update check frmUpdateCheck Configuration

    modCommonControl.SetChk(frm.chkAutoCheck, Me.mblnAutoCheck)
    modCommonControl.SetOpt(frm.optCertainUser, Me.mblnCertainUser)
    frm.mTxtAutoCheckFreq.FromInt(Me.mintAutoCheckFreq, True)
    frm.txtUserShortcuts.Text = Me.mstrUserShortcuts
  End Sub

  ''' <summary>
  ''' Due only when automatic checking is on, the user passes the shortcut filter if it is active,
  ''' and enough whole days have passed.
  ''' </summary>
  Friend Function AutoActivationDue(ByVal vUser As clsUser) As Boolean

    'Is Automatic UpdateCheck Activation Due

    Dim dtmLast As Date
    Dim intNDays As Integer
    Dim dtmNow As Date
    Dim strShortcuts As String

    With Me

      'Due by default
      AutoActivationDue = True

      If Not .mblnAutoCheck Then
        AutoActivationDue = False
        Exit Function
      End If


      If .mblnCertainUser Then
        ' With the user filter on and no shortcuts listed, no user is due.
        If String.IsNullOrEmpty(.mstrUserShortcuts) Then
          '~~~~~~~~~~~~~~~~~~~~
          AutoActivationDue = False
          Exit Function
          '~~~~~~~~~~~~~~~~~~~~
        End If
        ' Wrapping in commas and removing spaces around them makes each shortcut match as a whole
        ' token, case-insensitively: "AB, cd" becomes ",AB,cd," and user "cd" matches ",CD,".
        strShortcuts = "," & .mstrUserShortcuts & ","

        While InStr(strShortcuts, ", ") > 0
          strShortcuts = Replace(strShortcuts, ", ", ",")
        End While

        While InStr(strShortcuts, " ,") > 0
          strShortcuts = Replace(strShortcuts, " ,", ",")
        End While

        If vUser Is Nothing OrElse _
          InStr(UCase(strShortcuts), "," & UCase(Trim(vUser.Shortcut)) & ",") = 0 Then
          AutoActivationDue = False
          Exit Function
        End If
      End If
      'Date of last activation or check
      dtmLast = MaxDtm(.mdtmLastAutoActivation, .mdtmLastChecked)
      dtmNow = Now
      ' Counts calendar days and ignores the time of day, so 23:59 one day to 00:01 the next
      ' counts as 1. Due once the count reaches mintAutoCheckFreq.
      intNDays = CInt(dtmNow.Date.Subtract(dtmLast.Date).TotalDays)

      If intNDays < .mintAutoCheckFreq Then
        AutoActivationDue = False
        Exit Function
      End If
    End With
  End Function

  Friend ReadOnly Property LastChecked() As Date
    Get
      LastChecked = Me.mdtmLastChecked
    End Get
  End Property

End Class
