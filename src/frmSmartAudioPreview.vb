' Shows a preview of what a smart audio run would produce, as a list of timed entries. CallShow
' stores the act, its mVF, the selection and the clsSmartAudio object, then shows the form. Each
' time the form becomes visible, a fresh clsSmartAudioPreview is passed to clsSmartAudio.Start,
' and the result is written into lvwSmartAudio. The Cancel button, Escape and a user close all go
' through cmdCancel_Click. For a user close, the close itself is cancelled, so the same instance
' can be shown again by a later CallShow.
Option Strict On

Partial Friend Class frmSmartAudioPreview
    Inherits System.Windows.Forms.Form

#Region "Private Constants"
    Private Const meintForm As genuForm = genuForm.SmartAudioPreview
#End Region

#Region "Private Member Variables"

    ''' <summary>
    ''' Starts with the value of EarlyInitializeDone and becomes True only at the end of the
    ''' constructor. The Size and ClientSize setters receive it, so they can tell sizing during
    ''' construction from later resizing.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    Private mAct As clsAct
    Private mVF As clsVF
    Private mSelection As clsSelection
    Private mCall_SmartAudio As clsSmartAudio

    ' Public vars needed for call-back-routines
    Private mPreview As clsSmartAudioPreview

    ' prevent re-entrance
    Private mblnChanging As Boolean

#End Region

#Region "Initialize / Terminate"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Call clsMonoProblem.InitializeComponent2(Me)
        mblnInitializeDone = EarlyInitializeDone()
        Call Ty(Me, Me.ToolTip1, genuForm.SmartAudioPreview, Ty("Smart Audio - Vorschau§03147§"), clsUserInterface.menuResolveMode.FirstTime)
        Call gColors.NewColors(Me, genuForm.SmartAudioPreview, clsColors.menuResolveMode.FirstTime)
        Me.Icon = gfrmFrame.Icon
        Call clsHelp.SetHintImg(Me, Me.picHint)

        ' Existing columns are cleared first so designer columns are not kept beside these four.
        ' Widths are fractions of the current client width: at 500 pixels they are 50, 150, 200
        ' and 50, which leaves 10% unused.
        With Me.lvwSmartAudio.Columns
            .Clear()
            Call .Add(Ty("Zeitpunkt§03148§"), CInt(Me.lvwSmartAudio.ClientRectangle.Width * 0.1), HorizontalAlignment.Right)
            Call .Add(Ty("Inhalt§03149§"), CInt(Me.lvwSmartAudio.ClientRectangle.Width * 0.3), HorizontalAlignment.Left)
            Call .Add(Ty("Text§03150§"), CInt(Me.lvwSmartAudio.ClientRectangle.Width * 0.4), HorizontalAlignment.Left)
            Call .Add(Ty("Dauer§03151§"), CInt(Me.lvwSmartAudio.ClientRectangle.Width * 0.1), HorizontalAlignment.Right)

        End With

        ' Set only after the columns exist, so size changes made before this point still count as
        ' construction.
        mblnInitializeDone = True
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' This must run before the form is shown, because the VisibleChanged handler uses
    ''' mCall_SmartAudio, mVF and mSelection without checking them.
    ''' </summary>
    Friend Overloads Sub CallShow(ByVal vAct As clsAct, _
                ByVal vSelection As clsSelection, _
                ByVal vSmartAudio As clsSmartAudio)

        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection
        mCall_SmartAudio = vSmartAudio


        Call OptionsSet()
        Call gfrmOutputFrame.ShowWithCmdGen(Me, genuForm.SmartAudioPreview)
    End Sub

#End Region

#Region "User Interface Events"

    Public Overloads Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The new size and the initialize flag go to SetAutoScaleModeOfSize before the base
            ' size is changed.
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.SmartAudioPreview, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.SmartAudioPreview, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.SmartAudioPreview)
    End Sub

    ' Shown is not raised again when the hidden form is shown anew (.NET raises it at the first
    ' showing only, Mono not after a close by the close box), so the preview is made whenever the
    ' form becomes visible, as each CallShow makes it.
    Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        ' VisibleChanged is also raised when the form is hidden, and this exit keeps a hide from
        ' starting a new preview run.
        If Not Me.Visible Then Exit Sub
        Call BTFShown(Me, genuForm.SmartAudioPreview)
        Call MousePointerDefault()
        ' A new preview object is made for every showing, so entries from an earlier run are not
        ' shown again.
        mPreview = New clsSmartAudioPreview()
        ' Start receives mPreview as its output target, with Nothing in the first and eighth
        ' positions. Once Start returns, the preview is copied into the list view.
        Call mCall_SmartAudio.Start(Nothing, _
                mVF, mSelection, _
                gUser.mTrainResults, _
                gDirStyles, _
                gWinOpt, _
                mPreview, _
                Nothing, _
                gUser.TempPath, _
                gUser)
        Call mPreview.ToListView(Me.lvwSmartAudio)

        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
        Call SecureSetFocus(cmdCancel)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' OptionsGet runs before the form is hidden, so it still reads the controls of the visible
        ' form.
        Call OptionsGet()
        Call FormHide(Me, genuForm.SmartAudioPreview)
    End Sub

    Private Sub frmPreview_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape acts like the Cancel button, and Handled stops any further processing of the key.
        If e.KeyChar = ChrW(Keys.Escape) Then
            Call cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub frmPreview_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Only closes that UserIsClosing reports are turned into a Cancel. Cancelling keeps the
        ' instance alive for reuse, and other kinds of close go ahead unchanged.
        If UserIsClosing(Me, e) Then
            Call cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
            e.Cancel = True
        End If
    End Sub

    Private Sub imgHint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picHint.Click
        Call gHelp.ShowHint(False, gWinOpt)
    End Sub

    Private Sub OptionsSet()
    End Sub

    Private Sub OptionsGet()
    End Sub

    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call gfrmFrame.ModalFormCentre(Me)
    End Sub
#End Region

End Class
