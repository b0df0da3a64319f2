' Wraps the filter control returned by frmFilterModal(True) in a modal window. The constructor
' embeds and docks it, the Shown event and Escape are passed on to it, and the help button shows a
' hint instead of the help cursor. Size changes go through the scaling helpers, with
' mblnInitializeDone telling them whether construction has finished.
Option Strict On
Option Explicit On 

Friend Class frmFilterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' False while InitializeComponent runs, so size assignments made by the designer code reach
    ''' the scaling helpers as not yet initialized.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf wird vom Designer benötigt.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        gNotify.FilterModal_mblnFilterFormAutoScaleModeDpi = (Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi)

        'Farben initialisieren:
        gColors.NewColors(Me, genuForm.Filter_Modal, clsColors.menuResolveMode.FirstTime)

        'Das Filter-Formular wird in dieses Formular eingebettet.
        Me.Controls.Add(frmFilterModal(True))
        frmFilterModal(True).Dock = System.Windows.Forms.DockStyle.Fill

        mblnInitializeDone = EarlyInitializeDone()
        mblnInitializeDone = True
    End Sub
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper receives the new size before the base class applies it.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Filter_Modal, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Filter_Modal, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        frmFilterModal(True).FormShown()

        gHelp.SetTopic(frmFilterModal(True), gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling keeps the form from switching into the question-mark help cursor after the
        ' hint is shown.
        e.Cancel = True
    End Sub

    Private Sub frmFilterForm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            Case Chr(System.Windows.Forms.Keys.Escape)
                ' Escape is forwarded only while the filter control is still embedded, and it is
                ' then marked handled so the form does no further processing of the key.
                If Me.Controls.Contains(frmFilterModal(True)) Then
                    frmFilterModal(True).frmFilter_KeyPress(sender, e)
                    e.Handled = True
                End If
        End Select

    End Sub

End Class
