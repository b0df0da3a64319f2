' Shows the hint for the current help topic in a tool window, splitting the text into a title and
' a body, and offers a button that opens the full help for that topic. The constructor resolves
' captions and colors in first-time mode, so the hint text is only filled in when TopicChanged
' runs. CallShow restores the window options saved for the current topic and then shows the form.
' The OK button, Esc and a user close all go through HideForm, which saves those options and hides
' the form instead of disposing it, so the same instance can be shown again.
Option Strict On
Option Explicit On

Friend Class frmHint
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Passed to the Size and ClientSize setters so they can tell construction-time resizing from
    ''' later resizing; it becomes True only at the end of New.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Private Const meintForm As genuForm = genuForm.Hint

    Public Sub New()
        MyBase.New()
        InitializeComponent() 'This call is required by the Windows Form Designer.

        clsMonoProblem.InitializeComponent2(Me)
        clsMonoProblem.FRM_SizableToolWindowInit(Me)
        mblnInitializeDone = EarlyInitializeDone()

        ' In first-time mode UIChanged does not call TopicChanged, so the title and hint stay
        ' empty until a refresh or an explicit TopicChanged call.
        UIChanged(clsUserInterface.menuResolveMode.FirstTimeStoreIDs)
        ColorsChanged(clsColors.menuResolveMode.FirstTimeStoreColors)

        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow() 'alle Funktionen, die das Form aufrufen
        ' Options are applied before FormShow so the stored layout for the topic is in place
        ' before the form becomes visible.
        OptionsSet()

        FormShow(Me, genuForm.Hint)
    End Sub

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            'UPGRADE_NOTE: Die Eigenschaft Me.AutoScale ist veraltet. Klicken Sie hier für weitere Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            'UPGRADE_NOTE: Die Eigenschaft Me.AutoScale ist veraltet. Klicken Sie hier für weitere
            '          Informationen: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="FAE78A8D-8978-4FD4-8208-5B7324A8F795"'
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    'alles, was sich gar nicht um die aktuellen Field-Werte kümmert, die also im Designer geändert werden können. Name, Konstante, Mnemonic etc.
    Friend Sub UIChanged(ByVal veintMode As clsUserInterface.menuResolveMode)
        ' The leading space is added to the translated caption before it is passed to Ty.
        Ty(Me, ToolTip1, meintForm, " " & Ty("Kurzinformation§01949§"), veintMode)

        If veintMode = clsUserInterface.menuResolveMode.RefreshFromTag Then
            TopicChanged()
        End If
    End Sub

    Friend Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)
        gColors.NewColors(Me, meintForm, veintMode)
    End Sub

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, meintForm)
    End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, meintForm)

        SecureSetFocus(cmdOK)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        HideForm()
    End Sub

    Private Sub cmdShowHelp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdShowHelp.Click
        Try
            gHelp.ShowCurTopic()
            ' The counter is raised only if ShowCurTopic returns without throwing.
            IncrWithoutOverflow(gUser.mintHelpOpen)
        Catch objException As Exception
            ErrorMsg(genuErrorLevel.High, objException, , Ty("Fehler{{error}} beim Anzeigen des Hilfetextes!§01950§"))
        End Try
    End Sub

    Friend Sub TopicChanged()
        Dim strHint As String
        Dim intPosSeparator As Integer

        strHint = gHelp.CurHint

        ' InStr is 1-based and only the first "#" splits the text: "Tip#Use F1" gives position 4,
        ' a title of "Tip" (3 characters) and a body of "Use F1" starting at character 5. A
        ' leading "#" gives an empty title.
        intPosSeparator = InStr(strHint, "#")
        If intPosSeparator > 0 Then
            lblTitle.Text = Strings.Left(strHint, intPosSeparator - 1)
            txtHint.Text = Mid(strHint, intPosSeparator + 1)
        Else
            lblTitle.Text = ""
            txtHint.Text = strHint
        End If

        ' The button caption is chosen by topic on every refresh.
        If gHelp.CurTopicIsFirstSteps() Then
            cmdShowHelp.Text = Ty("&Einführung ins Programm anzeigen§01951§")
        Else
            cmdShowHelp.Text = Ty("Ausführliche &Hilfe zu diesem Kontext anzeigen§01952§")
        End If
    End Sub

    Private Sub frmHint_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    '---------------------------------------------------------------------------------------
    'Description: 
    ' Esc: Hint ausblenden
    '---------------------------------------------------------------------------------------
        If eventArgs.KeyChar = Chr(Keys.Escape) Then
            HideForm()
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmHint_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Cancelling the close keeps the instance alive; only a close that UserIsClosing accepts
        ' is turned into a hide.
        If UserIsClosing(Me, eventArgs) Then
            HideForm()
            eventArgs.Cancel = True
        End If
    End Sub

    Friend Sub HideForm()
        ' Options are saved under whatever topic is current at hide time, which may differ from
        ' the topic that was current when the form was shown.
        OptionsGet()

        FormHide(Me, genuForm.Hint)
    End Sub

    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me, gHelp.CurTopic)
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me, gHelp.CurTopic)
    End Sub
End Class
