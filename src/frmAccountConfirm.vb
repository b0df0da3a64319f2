' Shows a confirmation dialog for a transfer that is described by a clsAccountDiff object.
' CallShow stores the diff and lets it fill the form with a summary. It then shows the form
' through gfrmFrame and returns the result that the OK or Cancel handler stored. The four Friend
' lookup functions map each clsAccountDiff.menuProcedure value to its own label or list button.
' The list buttons hand their procedure back to the same diff object to show details. Those
' buttons dereference the stored diff, so CallShow must run before any of them is clicked.
Option Strict On
Option Explicit On

Friend Class frmAccountConfirm

    Private Const meintForm As genuForm = genuForm.AccountConfirm

    ''' <summary>
    ''' Passed to the Size and ClientSize setters so they can tell sizing during construction from
    ''' later changes. It holds whatever EarlyInitializeDone returns until the constructor finishes.
    ''' </summary>
    Private mblnInitializeDone As Boolean

#Region " Aufrufinformationen "
    ''' <summary>
    ''' Result handed back by CallShow. Each call resets it to None, and only the OK and Cancel
    ''' handlers change it.
    ''' </summary>
    Private meintCall_Result As DialogResult
#End Region

    ''' <summary>
    ''' Set by CallShow and read by every list-button handler. Clicking one of those buttons before
    ''' CallShow has run would dereference Nothing.
    ''' </summary>
    Private mCall_AccountDiff As clsAccountDiff

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        clsMonoProblem.InitializeComponent2(Me)

        ' Stored before the text and color setup below, because those steps may resize the form
        ' and the size setters read this flag.
        mblnInitializeDone = EarlyInitializeDone()

        ' Applies interface texts and tool tips in first-time mode, passing the result of Ty on
        ' the dialog's title text.
        Ty(Me, ToolTip1, genuForm.AccountConfirm, Ty("Übertragung bestätigen§06093§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.AccountConfirm, clsColors.menuResolveMode.FirstTime)

        ' From here on, the size setters treat every resize as happening after initialization.
        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Runs one confirmation round and returns OK, Cancel, or None if neither button handler stored
    ''' a result by the time ShowWithCmdGen returns.
    ''' </summary>
    Friend Function CallShow(ByVal vAccountDiff As clsAccountDiff) As DialogResult

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        ' Eingabeparameter übernehmen.
        meintCall_Result = DialogResult.None
        mCall_AccountDiff = vAccountDiff

        ' The diff receives the form itself, so it can write its summary into the controls before
        ' the dialog appears.
        mCall_AccountDiff.ShowSummary(Me)

        OptionsSet()

        ' Formular anzeigen
        gfrmFrame.ShowWithCmdGen(Me, genuForm.AccountConfirm)

        ' Ausgabeparameter liefern.
        Return meintCall_Result

    End Function

    ''' <summary>
    ''' Hides the base Size so that each assignment through this form's type first passes through
    ''' SetAutoScaleModeOfSize with the current initialization flag. Assignments made through a
    ''' plain Form reference reach the base property directly.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.AccountConfirm, False)
            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' Same interception as Size, applied to assignments of the client area.
    ''' </summary>
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.AccountConfirm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

#Region " Formularereignisse "

    ''' <summary>
    ''' Delegates activation handling to the shared BTFActivated routine, identified by this
    ''' dialog's form id.
    ''' </summary>
    Private Sub Form_Activated( _
            ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Activated

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        BTFActivated(Me, genuForm.AccountConfirm)

    End Sub

    ''' <summary>
    ''' After the shared shown handling, restores the default mouse pointer and points the help
    ''' system at this dialog.
    ''' </summary>
    Private Sub Form_Shown( _
            ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles MyBase.Shown

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        BTFShown(Me, genuForm.AccountConfirm)


        ' Mauszeiger auf Standard zurück
        MousePointerDefault()

        ' Neues Thema setzen.
        With gHelp
            .SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        End With

    End Sub

    Private Sub Form_KeyPress( _
            ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
            Handles MyBase.KeyPress

        ' ==================================
        ' PARAMETER
        ' ==================================

        Select Case e.KeyChar
            ' Escape arrives as its character code. Cancel is reached only while its button is
            ' visible and enabled, otherwise the key passes on unhandled.
            Case Chr(System.Windows.Forms.Keys.Escape)
                ' ==================================
                '   Aktion: Vorgang abbrechen.
                ' ==================================

                If cmdCancel.Visible And cmdCancel.Enabled Then
                    ' Calls the click handler directly so that Escape and a click on Cancel take
                    ' the same path.
                    cmdCancel_Click(cmdCancel, New System.EventArgs())
                    e.Handled = True
                End If
        End Select

    End Sub

    Private Sub Form_HelpButtonClicked( _
            ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles MyBase.HelpButtonClicked

        ' ==================================
        ' ABLAUF
        ' ==================================

        gHelp.ShowHint(False, gWinOpt)

        ' Cancelling the event suppresses the standard context-help mode, so only the hint shown
        ' above appears.
        e.Cancel = True

    End Sub

#End Region

    ''' <summary>
    ''' Returns the file-count label for the given procedure. For any other value, UnexpectedCase is
    ''' called and Nothing is returned, so callers must handle Nothing.
    ''' </summary>
    Friend Function LblNFile(ByVal veintProcedure As clsAccountDiff.menuProcedure) As Label
        Select Case veintProcedure
            Case clsAccountDiff.menuProcedure.CopyNew
                Return lblNFile_CopyNew
            Case clsAccountDiff.menuProcedure.Delete
                Return lblNFile_Delete
            Case clsAccountDiff.menuProcedure.OverwriteNormal
                Return lblNFile_OWNormal
            Case clsAccountDiff.menuProcedure.OverwriteCritical
                Return lblNFile_OWCritical
            Case clsAccountDiff.menuProcedure.Identical
                Return lblNFile_Identical
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Returns the procedure-text label for the given procedure, with the same Nothing fallback as
    ''' LblNFile.
    ''' </summary>
    Friend Function LblProcedure(ByVal veintProcedure As clsAccountDiff.menuProcedure) As Label
        Select Case veintProcedure
            Case clsAccountDiff.menuProcedure.CopyNew
                Return lblProcedure_CopyNew
            Case clsAccountDiff.menuProcedure.Delete
                Return lblProcedure_Delete
            Case clsAccountDiff.menuProcedure.OverwriteNormal
                Return lblProcedure_OWNormal
            Case clsAccountDiff.menuProcedure.OverwriteCritical
                Return lblProcedure_OWCritical
            Case clsAccountDiff.menuProcedure.Identical
                Return lblProcedure_Identical
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Returns the unit label shown beside the file count for each procedure, with the same
    ''' fallback.
    ''' </summary>
    Friend Function LblNFileUnit(ByVal veintProcedure As clsAccountDiff.menuProcedure) As Label
        Select Case veintProcedure
            Case clsAccountDiff.menuProcedure.CopyNew
                Return lblNFileUnit_CopyNew
            Case clsAccountDiff.menuProcedure.Delete
                Return lblNFileUnit_Delete
            Case clsAccountDiff.menuProcedure.OverwriteNormal
                Return lblNFileUnit_OWNormal
            Case clsAccountDiff.menuProcedure.OverwriteCritical
                Return lblNFileUnit_OWCritical
            Case clsAccountDiff.menuProcedure.Identical
                Return lblNFileUnit_Identical
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' Returns the button that lists the files of the given procedure, with the same Nothing
    ''' fallback.
    ''' </summary>
    Friend Function CmdListFiles(ByVal veintProcedure As clsAccountDiff.menuProcedure) As Button
        Select Case veintProcedure
            Case clsAccountDiff.menuProcedure.CopyNew
                Return cmdListFiles_CopyNew
            Case clsAccountDiff.menuProcedure.Delete
                Return cmdListFiles_Delete
            Case clsAccountDiff.menuProcedure.OverwriteNormal
                Return cmdListFiles_OWNormal
            Case clsAccountDiff.menuProcedure.OverwriteCritical
                Return cmdListFiles_OWCritical
            Case clsAccountDiff.menuProcedure.Identical
                Return cmdListFiles_Identical
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select
    End Function

#Region " Formularaktionen "

    ''' <summary>
    ''' Stores Cancel before hiding, so CallShow returns Cancel once the form is hidden.
    ''' </summary>
    Private Sub cmdCancel_Click( _
           ByVal sender As Object, ByVal e As System.EventArgs) _
           Handles cmdCancel.Click

        ' ==================================
        ' ABLAUF
        ' ==================================

        ' Ausgabeparamter vorbelegen.
        meintCall_Result = DialogResult.Cancel

        HideForm()

    End Sub

    Private Sub cmdOK_Click( _
            ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles cmdOK.Click

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        meintCall_Result = DialogResult.OK

        ' Options are read while the form is still shown, after the result is set and before
        ' HideForm.
        OptionsGet()

        HideForm()


    End Sub

    Private Sub RefreshOptions()

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        DoNothingWith(Me)

    End Sub

    ''' <summary>
    ''' Hides the dialog through the shared FormHide routine instead of closing it, passing the form
    ''' id.
    ''' </summary>
    Private Sub HideForm()

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        FormHide(Me, genuForm.AccountConfirm)


    End Sub

    Private Sub OptionsSet()

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

    End Sub

    Private Sub OptionsGet()

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

    End Sub

    ''' <summary>
    ''' Each list button passes its own procedure to ShowDetails on the diff stored by CallShow,
    ''' with this form as the owner.
    ''' </summary>
    Private Sub cmdListFiles_CopyNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListFiles_CopyNew.Click

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        mCall_AccountDiff.ShowDetails(Me, clsAccountDiff.menuProcedure.CopyNew)


    End Sub

    Private Sub cmdListFiles_Delete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListFiles_Delete.Click

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        mCall_AccountDiff.ShowDetails(Me, clsAccountDiff.menuProcedure.Delete)

    End Sub

    Private Sub cmdListFiles_OWNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListFiles_OWNormal.Click

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        mCall_AccountDiff.ShowDetails(Me, clsAccountDiff.menuProcedure.OverwriteNormal)

    End Sub

    Private Sub cmdListFiles_OWCritical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListFiles_OWCritical.Click

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        mCall_AccountDiff.ShowDetails(Me, clsAccountDiff.menuProcedure.OverwriteCritical)

    End Sub

    ''' <summary>
    ''' Identical files have their own list button as well, handled the same way as the other four
    ''' procedures.
    ''' </summary>
    Private Sub cmdListFiles_Identical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdListFiles_Identical.Click

        ' ==================================
        ' VERARBEITUNG
        ' ==================================

        mCall_AccountDiff.ShowDetails(Me, clsAccountDiff.menuProcedure.Identical)

    End Sub

#End Region

End Class
