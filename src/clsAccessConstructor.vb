Option Strict On
Option Explicit On

''' <summary>
''' Describes the installed edition from which clsAccess is built: version, setup category,
''' edition type, publisher, test product, tools level and the user levels that may be chosen.
''' clsInstallInfo.CalcAccessConstructor builds it with the defaults below or from the licence
''' description files (*.hkt) of the installation.
''' </summary>
Friend Class clsAccessConstructor

    Friend Enum menuCategory
        Demo
        Test
        Full
        Upgrade
    End Enum

    Friend Enum menuToolsLevel
        T0_None = 0
        Expert = 1
        Developer = 2
    End Enum

    Friend meintVersion As genuVersion
    Friend meintSetupCategory As menuCategory
    Friend meintAccessType As clsAccess.menuType
    Friend meintPublisher As genuPublisher
    Friend meintTestProduct As clsLimits.menuProduct
    Friend meintToolsLevel As menuToolsLevel
    Friend mintHigherVersionRequired As Integer
    Friend mstrSkinFolder As String
    Friend mdtmFileCreated As Date

    ''' <summary>
    ''' User levels 0 to 3; level 0 is always allowed.
    ''' </summary>
    Private mblnUserLevel(3) As Boolean
    Private mblnIsValid As Boolean

    Friend Sub New()
        SetPrefsVT5OrHigher(genuVersion.V5)
    End Sub

    ''' <summary>
    ''' A licence description file is written and signed by the maker's setup. Its signature cannot
    ''' be checked here, so no file is accepted: the constructor stays invalid and the defaults
    ''' (the demo edition) apply. Only the file date is taken, which CalcAccessConstructor ranks by.
    ''' </summary>
    Friend Sub New(ByVal vstrPathFile As String)
        SetPrefsVT5OrHigher(genuVersion.V5)
        Try
            mdtmFileCreated = System.IO.File.GetCreationTime(vstrPathFile)
        Catch ex As Exception
            mdtmFileCreated = Date.MinValue
        End Try
        mblnIsValid = False
    End Sub

    Friend Sub SetPrefsVT4()
        SetPrefs(genuVersion.V4)
    End Sub

    Friend Sub SetPrefsVT5OrHigher(ByVal veintVersion As genuVersion)
        SetPrefs(veintVersion)
    End Sub

    Private Sub SetPrefs(ByVal veintVersion As genuVersion)
        meintVersion = veintVersion
        meintSetupCategory = menuCategory.Demo
        meintAccessType = clsAccess.menuType.Demo
        meintPublisher = genuPublisher.LKG
        meintTestProduct = clsLimits.menuProduct.None
        meintToolsLevel = menuToolsLevel.T0_None
        mintHigherVersionRequired = 0
        mstrSkinFolder = ""
        mdtmFileCreated = Date.MinValue
        AllowUpToUserLevel = 3
        mblnIsValid = True
    End Sub

    Friend Property IsValid() As Boolean
        Get
            Return mblnIsValid
        End Get
        Set(ByVal value As Boolean)
            mblnIsValid = value
        End Set
    End Property

    Friend Function AllowsUserLevel(ByVal vintLevel As Integer) As Boolean
        If vintLevel < 0 Or vintLevel > 3 Then Return False
        Return mblnUserLevel(vintLevel)
    End Function

    Friend Function AllowsAllUserLevels() As Boolean
        Return mblnUserLevel(1) And mblnUserLevel(2) And mblnUserLevel(3)
    End Function

    ''' <summary>
    ''' Allows the levels 0 to the given one and bars the levels above it.
    ''' </summary>
    Friend WriteOnly Property AllowUpToUserLevel() As Integer
        Set(ByVal value As Integer)
            For i As Integer = 0 To 3
                mblnUserLevel(i) = (i = 0) Or (i <= value)
            Next
        End Set
    End Property

    Friend Sub MaximizeUserLevelAccess(ByVal vOther As clsAccessConstructor)
        For i As Integer = 0 To 3
            mblnUserLevel(i) = mblnUserLevel(i) Or vOther.mblnUserLevel(i)
        Next
    End Sub

    Friend Sub MaximizeToolsAccess(ByVal vOther As clsAccessConstructor)
        If vOther.meintToolsLevel > meintToolsLevel Then meintToolsLevel = vOther.meintToolsLevel
    End Sub

End Class
