Imports Xunit
Imports Vokabeltrainer

' The program keeps its state in global objects (modMain), so the tests run one after the other.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program's own set-up for the tests: modMain.InitializeGlobals and the main window, as Main
''' builds them (the window is not shown, so no login dialog opens), and a user logged in the way
''' frmNewUser logs in a new one.
''' </summary>
Public NotInheritable Class ProgramFixture

    Private Shared mblnStarted As Boolean

    Public Shared Sub Start()
        If mblnStarted Then Return
        modMain.InitializeGlobals()
        Dim frm As New frmFrame()
        mblnStarted = True
    End Sub

    ''' <summary>
    ''' Creates (or reloads) the user with this shortcut and makes it the current user, with its
    ''' language, colours and level applied.
    ''' </summary>
    Friend Shared Function LoginNewUser(ByVal vstrShortcut As String) As clsUser
        Start()
        Dim user As New clsUser(gInstallInfo, vstrShortcut, "Test " & vstrShortcut, "", gInstallInfo.mUIDefaultISOLang, clsShow.menuLevel.L3, "")
        gLicence.LoadLangTable(genuVersion.V5)
        gUser = user
        gUser.Login(gNotify)
        LoadUserResultsAndSettings(gUser)
        SaveUser(gUser)
        ' As the frame does after a login: the user's language, colours and level (the level
        ' builds the output frame).
        gfrmFrame.SetUserInterfaceLang(gUser.mUserInterfaceISOLang, False)
        gfrmFrame.SetColors(False)
        gfrmFrame.SetProgramLevel(gUser.meintProgramLevel)
        Return gUser
    End Function

    ''' <summary>
    ''' The full edition, set up by the test's own call: the program itself runs as the demo, whose
    ''' checks refuse some jobs. Give gAccess back to the demo afterwards (Try/Finally). A tools
    ''' level above T0_None gives the Tools menu's jobs.
    ''' </summary>
    Friend Shared Function FullEdition(Optional ByVal veintToolsLevel As clsAccessConstructor.menuToolsLevel = clsAccessConstructor.menuToolsLevel.T0_None) As clsAccess
        Dim ctor As New clsAccessConstructor
        ctor.meintAccessType = clsAccess.menuType.Full
        ctor.meintToolsLevel = veintToolsLevel
        Return New clsAccess(ctor, genuVersion.V5)
    End Function

    ''' <summary>
    ''' Runs vfnc while a timer closes each message box that it opens (opening a file tells that
    ''' the system lacks the font Arial of its styles; a box would stop the test). rTexts, where
    ''' given, gets the text of each box (Mono's MessageBoxForm keeps it in msgbox_text).
    ''' </summary>
    Friend Shared Function ClosingMessages(Of T)(ByVal vfnc As Func(Of T), Optional ByVal rTexts As List(Of String) = Nothing) As T
        Using tmr As New System.Windows.Forms.Timer With {.Interval = 100}
            AddHandler tmr.Tick, Sub()
                                     For Each frm As System.Windows.Forms.Form In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).ToArray
                                         If frm.GetType.Name <> "MessageBoxForm" Then Continue For
                                         If rTexts IsNot Nothing Then rTexts.Add(CStr(frm.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm)))
                                         frm.Close()
                                     Next
                                 End Sub
            tmr.Start()
            Return vfnc()
        End Using
    End Function

End Class
