' A dialog for editing the compressor and normalizer settings of the audio conversion. Each time
' it is shown, the options object frmAudioConvert.mOpt is copied into the controls. OK copies the
' controls back into that object, while Cancel or Escape only hide the form. The preset buttons
' copy the current controls into a temporary clsWavConvertOpt, apply a preset method to it and
' write it back, so frmAudioConvert.mOpt stays unchanged until OK.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Friend Class frmAudioConvertOpt
    Inherits System.Windows.Forms.Form

    Private Const meintForm As genuForm = genuForm.AudioConvertOpt
    ''' <summary>
    ''' Passed to the Size and ClientSize setters so they know whether construction has finished. It
    ''' is False while the constructor runs, except where EarlyInitializeDone returns True, and
    ''' always True once the constructor ends.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    Friend mTxtCompIntervalMax As clsTxtNum
    Friend mTxtCompIntervalMin As clsTxtNum
    Friend mTxtCompThreshold As clsTxtNum
    Friend mTxtCompRatio As clsTxtNum
    Friend mTxtNormNewRMS As clsTxtNum
    Friend mTxtNormLimitTolerance As clsTxtNum
    Friend mTxtNormLimitMin As clsTxtNum


    Public Sub New()

        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        clsMonoProblem.InitializeComponent2(Me)

        ' The wrappers are built after InitializeComponent because they take the designer's text
        ' boxes, which exist only after that call. The last five arguments are the same for all
        ' seven boxes.
        mTxtCompIntervalMin = New clsTxtNum(txtCompIntervalMin, True, True, True, -5000, 5000, 10, 100, -150, "", "", False, -1, False)
        mTxtCompIntervalMax = New clsTxtNum(txtCompIntervalMax, True, True, True, -5000, 5000, 10, 100, 150, "", "", False, -1, False)
        mTxtCompThreshold = New clsTxtNum(txtCompThreshold, True, True, True, 0, 0.99F, 0.005F, 0.1F, 0.025F, "", "", False, -1, False)
        mTxtCompRatio = New clsTxtNum(txtCompRatio, True, True, True, 1, 20, 0.1F, 1, 4, "", "", False, -1, False)

        mTxtNormNewRMS = New clsTxtNum(txtNormNewRMS, True, True, True, 0.01F, 0.9F, 0.001F, 0.01F, 0.1F, "", "", False, -1, False)
        mTxtNormLimitTolerance = New clsTxtNum(txtNormLimitTolerance, True, True, True, 0.01F, 1, 0.01F, 0.1F, 1, "", "", False, -1, False)
        mTxtNormLimitMin = New clsTxtNum(txtNormLimitMin, True, True, True, 0.1F, 1, 0.01F, 0.1F, 0.5F, "", "", False, -1, False)

        ' The texts and colors below run with the flag from EarlyInitializeDone. It is then forced
        ' to True at the end, whatever that call returned.
        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.AudioConvertOpt, _
            Ty("Einstellungen zum Komprimieren und Normalisieren§06116§"), clsUserInterface.menuResolveMode.FirstTime)

        gColors.NewColors(Me, genuForm.AudioConvertOpt, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True

    End Sub

    Friend Sub CallShow()

        ' The controls are reloaded from the stored options on every show, so edits left behind by
        ' Cancel are overwritten the next time the form opens.
        OptionsSet()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.AudioConvertOpt)

    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper runs before the base size changes and gets the init flag.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.Size = Value
        End Set
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated

        BTFActivated(Me, meintForm)

    End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown

        BTFShown(Me, meintForm)
        MousePointerDefault()

        ' show the help text in the status line
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

    Private Sub OptionsSet()

        frmAudioConvert.mOpt.SetToFrm(Me)

    End Sub

    Private Sub OptionsGet()

        frmAudioConvert.mOpt.GetFromFrm(Me)

    End Sub
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' Only OK writes the controls into frmAudioConvert.mOpt. Cancel skips this step, so the
        ' stored options keep their previous values.
        OptionsGet()

        HideForm()

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        HideForm()

    End Sub

    Private Sub Form_KeyPress(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        ' Escape acts as Cancel. Handled stops the key from being processed further.
        If AscW(eventArgs.KeyChar) = System.Windows.Forms.Keys.Escape Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            eventArgs.Handled = True
        End If

    End Sub

    Private Sub Form_HelpButtonClicked(ByVal eventSender As Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        'show the help text in the message box
        gHelp.ShowHint(False, gWinOpt)
        ' Setting Cancel suppresses the form's default help behaviour after the own hint is shown.
        eventArgs.Cancel = True

    End Sub

    Private Sub HideForm()

        FormHide(Me, meintForm)

    End Sub

    Private Sub cmdSetPrefsCompressor_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetPrefsCompressor.Click

        ' A fresh object holds the preset, so the shared options are left alone.
        Dim tOpt As New clsWavConvertOpt
        tOpt.GetFromFrm(Me)
        tOpt.SetPrefsCompressor()
        tOpt.SetToFrm(Me)

    End Sub

    Private Sub cmdSetPrefsNormalizer_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetPrefsNormalizer.Click

        Dim tOpt As New clsWavConvertOpt
        tOpt.GetFromFrm(Me)
        tOpt.SetPrefsNormalizer()
        tOpt.SetToFrm(Me)

    End Sub

    Private Sub cmdSetPrefsAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSetPrefsAll.Click

        ' The compressor preset runs first. Because the normalizer handler then reads the form
        ' again, it starts from the compressor's result. Nothing is passed as the event argument,
        ' which neither handler uses.
        cmdSetPrefsCompressor_Click(cmdSetPrefsCompressor, Nothing)
        cmdSetPrefsNormalizer_Click(cmdSetPrefsNormalizer, Nothing)

    End Sub

End Class
