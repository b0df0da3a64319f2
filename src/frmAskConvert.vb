' Runs at startup and asks whether settings, files and learning results from an older installed
' version should be carried over before a user is set up. The constructor fills the version list
' and preselects the newest version found in its standard install path. The two buttons hide and
' close the form and store a choice in meintResult. CallShow shows the form through
' gfrmFrame.ShowWithCmdGen and, once that call returns, opens the new-user form or the converter
' that matches the stored choice.
Option Strict On
Option Explicit On 

Friend Class frmAskConvert

    Private Const meintForm As genuForm = genuForm.AskConvert
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' Lowest version offered; combo index i stands for version mintVersionMin + i, so index 1
    ''' means version 3.
    ''' </summary>
    Private mintVersionMin As Integer

    Friend Enum menuResult
        frmNewUser
        frmConvertVT2
        frmConvertVT3
        frmConvertVT4
        frmConvertVT5
    End Enum
    ''' <summary>
    ''' Read by CallShow after the form closes; left unset it keeps the enum default frmNewUser,
    ''' which leads to the new-user path.
    ''' </summary>
    Private meintResult As menuResult

    Sub New()
        Dim intVersion As Integer
        Dim intVersionMax As Integer
        Dim eintVersion As genuVersion
        Dim objInstallInfo As clsInstallInfo

        ' Abstürze wegen automatischer controls verhindern:
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)

        ' Controls initialisieren (toolTips, Texte in aktueller Sprache)
        mblnInitializeDone = EarlyInitializeDone()
        Ty(Me, ToolTip1, meintForm, "", clsUserInterface.menuResolveMode.FirstTime)

        mintVersionMin = 2

        intVersionMax = 4

        ' Combobox füllen
        cboConvertSource.Items.Clear()
        ' Items are added in ascending order so that each index maps back to its version by
        ' subtracting mintVersionMin.
        For intVersion = mintVersionMin To intVersionMax
            eintVersion = CType(intVersion, genuVersion)
            cboConvertSource.Items.Add(Tx(Ty("Version ~1§08562§"), New String() {clsInstallInfo.MainVersionString(eintVersion)}))
        Next

        ' Searches from newest to oldest and stops at the first real installation, so if versions
        ' 2 and 3 are both installed, index 1 (version 3) is preselected.
        For intVersion = intVersionMax To mintVersionMin Step -1
            eintVersion = CType(intVersion, genuVersion)
            objInstallInfo = New clsInstallInfo(clsInstallInfo.StandardInstallPath(eintVersion), True, False, eintVersion, False, False)
            If objInstallInfo.IsInstallation() Then
                SetCbo(cboConvertSource, intVersion - mintVersionMin)
                Exit For
            End If
        Next
        ' If no installation is found, the newest offered version, index 2 for version 4, is
        ' selected.
        If cboConvertSource.SelectedIndex < 0 Then
            SetCbo(cboConvertSource, intVersionMax - mintVersionMin)
        End If

        lblTitle.Text = Ty("Daten aus alter Version übertragen§08563§")

        lblInfo.Text = Ty("Wenn Sie eine alte Version des+V+trainers auf Ihrem Computer installiert haben, sollten Sie zunächst V+dateien, Einstellungen und Lernergebnisse aus dem alten Programm ins neue übertragen.§08564§")

        ' Farben, Stil und Bezeichnungen gemäß ini-Datei setzen
        gColors.NewColors(Me, genuForm.AskConvert, clsColors.menuResolveMode.FirstTime)
        ' Set only at the end, so the Size and ClientSize setters called during construction
        ' receive the earlier EarlyInitializeDone value.
        mblnInitializeDone = True

    End Sub

    Friend Sub CallShow()

        SetFrmTitle(Me, genuForm.AskConvert, gInstallInfo.ProgramTitle(False, True, gAccess))

        gfrmFrame.ShowWithCmdGen(Me, genuForm.AskConvert)

        Select Case meintResult
            Case menuResult.frmNewUser
                ' An empty name of the first user selects the FirstUser call type; otherwise a
                ' further user is created with NewUserX.
                If gInstallInfo.NameOfFirstUser() = "" Then
                    frmNewUser.CallShow(frmNewUser.menuCall_Type.FirstUser, False)
                Else
                    frmNewUser.CallShow(frmNewUser.menuCall_Type.NewUserX, False)
                End If
            Case menuResult.frmConvertVT2
                frmConvertVT2.CallShow(False)
            Case menuResult.frmConvertVT3
                frmConvertVT3.CallShow(False)
            Case menuResult.frmConvertVT4
                frmConvertVT4.CallShow(genuVersion.V4, False)
            Case menuResult.frmConvertVT5
                ' Version 5 uses the same converter form as version 4, with the source version
                ' passed as a parameter.
                frmConvertVT4.CallShow(genuVersion.V5, False)
            Case Else
                UnexpectedCase("")
        End Select

    End Sub

    Public Shadows Property Size() As Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As Size)
            ' Passes the initialization flag and form id to the scaling helper before the base
            ' size is changed.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BTFShown(Me, meintForm)

        MousePointerDefault()
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' Initial focus goes to the convert button.
        SecureSetFocus(cmdConvert)

    End Sub

    Private Sub frmAskConvert_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close by the user needs confirmation: Yes ends the whole program with End, and any
        ' other answer cancels the close.
        If UserIsClosing(Me, e) Then
            If MsgBoxWithProgramTitle(Ty("Wollen Sie das Programm wirklich beenden?§00078§"), MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = MsgBoxResult.Yes Then
                End
            End If
            e.Cancel = True
        End If

    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops the standard help-button handling after the program's own hint is
        ' shown.
        e.Cancel = True
    End Sub

    Private Sub cmdConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConvert.Click

        FormHide(Me, meintForm)
        FormClose(Me)

        ' The selected index is turned back into a version number, so index 2 gives 2 + 2 = 4 and
        ' chooses frmConvertVT4; any other value reports an unexpected case and falls back to the
        ' new-user path.
        Select Case CInt(mintVersionMin) + cboConvertSource.SelectedIndex
            Case 2
                meintResult = menuResult.frmConvertVT2
            Case 3
                meintResult = menuResult.frmConvertVT3
            Case 4
                meintResult = menuResult.frmConvertVT4
            Case 5
                meintResult = menuResult.frmConvertVT5
            Case Else
                UnexpectedCase("")
                meintResult = menuResult.frmNewUser
        End Select

    End Sub

    Private Sub cmdNoOldVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNoOldVersion.Click

        FormHide(Me, meintForm)
        FormClose(Me)

        ' Going on without an old version always leads to creating a user in CallShow.
        meintResult = menuResult.frmNewUser

    End Sub

End Class
