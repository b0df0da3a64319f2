''' <summary>
''' Dialog for editing the audio-cut options held in frmAudioCut.mOpt, with eight clsTxtNum wrappers
''' binding the noise-gate open and close text boxes to numeric limits. CallShow copies that options
''' object into the controls through SetToFrm and then shows the form. OK copies the control values
''' back with GetFromFrm before hiding, while Cancel and Escape only hide, so edits count only on
''' OK. The noise-gate reset builds a separate clsWavCutOpt and writes its result into the controls
''' only, so frmAudioCut.mOpt is untouched until OK. The mblnInitializeDone flag is read by the Size
''' and ClientSize setters while the constructor runs.
''' </summary>
Friend Class frmAudioCutOpt
#Region "Member variables, constants and special member variables"

    '---------------------------------------------------------------------
    '   Konstanten
    '---------------------------------------------------------------------

    Private Const meintForm As modForms.genuForm = genuForm.AudioCutOpt

    '---------------------------------------------------------------------
    '   Membervariablen
    '---------------------------------------------------------------------

    Private mblnInitializeDone As Boolean

    '-----------------------------------------------------------------------------
    '   Steuerelemente
    '-----------------------------------------------------------------------------
    Friend mTxtGateOpenHeight As clsTxtNum
    Friend mTxtGateOpenWidth As clsTxtNum
    Friend mTxtGateOpenBegin As clsTxtNum
    Friend mTxtGateOpenEnd As clsTxtNum
    Friend mTxtGateCloseHeight As clsTxtNum
    Friend mTxtGateCloseWidth As clsTxtNum
    Friend mTxtGateCloseBegin As clsTxtNum
    Friend mTxtGateCloseEnd As clsTxtNum

    Private msngGATE_INTERVAL_MIN As Single = -500
    Private msngGATE_INTERVAL_MAX As Single = 500
    Private msngGATE_WIDTH_MIN As Single = 0
    Private msngGATE_WIDTH_MAX As Single = 5000

#End Region
#Region "Allgemeiner Teil"

    '-----------------------------------------------------------------------------
    '   Sonstige Funktionen:
    '
    '   CallShow (für andere Formulare sichtbar): Zeigen des Formulars
    '-----------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        clsMonoProblem.InitializeComponent2(Me)


        '-----------------------------------------------------------------------------------------------
        '   Controls initialisieren
        '-----------------------------------------------------------------------------------------------

        mTxtGateOpenHeight = New clsTxtNum(txtGateOpenHeight, True, True, True, 0, 1.0!, 0.001!, 0.01!, 0.025!, "", "", False, -1, False)
        ' Each open/close pair passes the same range and step arguments and differs only in the
        ' ninth numeric argument, e.g. width 150 for open versus 200 for close, and begin -75
        ' versus 100.
        mTxtGateOpenWidth = New clsTxtNum(txtGateOpenWidth, True, True, True, 0, 5000, 10, 100, 150, "", "", False, -1, False)
        mTxtGateOpenBegin = New clsTxtNum(txtGateOpenBegin, True, True, True, -500, 500, 1, 10, -75, "", "", False, -1, False)
        mTxtGateOpenEnd = New clsTxtNum(txtGateOpenEnd, True, True, True, -500, 500, 1, 10, -50, "", "", False, -1, False)

        mTxtGateCloseHeight = New clsTxtNum(txtGateCloseHeight, True, True, True, 0, 1.0!, 0.001!, 0.01!, 0.025!, "", "", False, -1, False)
        mTxtGateCloseWidth = New clsTxtNum(txtGateCloseWidth, True, True, True, 0, 5000, 10, 100, 200, "", "", False, -1, False)
        mTxtGateCloseBegin = New clsTxtNum(txtGateCloseBegin, True, True, True, -500, 500, 1, 10, 100, "", "", False, -1, False)
        mTxtGateCloseEnd = New clsTxtNum(txtGateCloseEnd, True, True, True, -500, 500, 1, 10, 150, "", "", False, -1, False)

        mblnInitializeDone = EarlyInitializeDone()
        Ty(Me, ToolTip1, genuForm.AudioCutOpt, Ty("Einstellungen zum Schneiden der Vertonungen§06131§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.AudioCutOpt, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True
    End Sub

    Friend Sub CallShow()

        ' Reloading the controls on every showing replaces whatever a cancelled earlier showing
        ' left in them with the current contents of frmAudioCut.mOpt.
        OptionsSet()

        'Anzeigen
        gfrmFrame.ShowWithCmdGen(Me, genuForm.AudioCutOpt)
    End Sub

    Public Shadows Property Size() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)

            ' The scaling helper runs before the base assignment so it sees the old size alongside
            ' the requested one. Because the property is Shadows rather than Overrides, only calls
            ' made through a frmAudioCutOpt reference reach it, not calls through a Form
            ' reference.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.AudioCutOpt, False)
            MyBase.Size = Value
        End Set
        Get
            Size = MyBase.Size
        End Get
    End Property

    Public Shadows Property ClientSize() As System.Drawing.Size
        Set(ByVal Value As System.Drawing.Size)
            ' Same routing as Size: the client size goes through the scaling helper with the
            ' initialization flag before it reaches the base form.
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.AudioCutOpt, False)
            MyBase.ClientSize = Value
        End Set
        Get
            ClientSize = MyBase.ClientSize
        End Get
    End Property


    '-----------------------------------------------------------------------------
    '   Ereignisse
    '-----------------------------------------------------------------------------

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, genuForm.AudioCutOpt)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        '---------------------------------------
        '   Zustand kennzeichnen
        '---------------------------------------
        BTFShown(Me, genuForm.AudioCutOpt)

        '--------------------------------------------------
        'Mauszeiger normal anzeigen
        '--------------------------------------------------
        MousePointerDefault()

        'Hilfe
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

#End Region
#Region "Spezieller Teil (benutzerdefiniert)"

    '------------------------------------------------------------------------------------
    '   Optionen des Formulars anzeigen
    '------------------------------------------------------------------------------------

    Private Sub OptionsSet()
        Dim opt As clsWavCutOpt

        'Objekt holen
        opt = frmAudioCut.mOpt

        'Optionen anzeigen
        opt.SetToFrm(Me)
    End Sub

    '------------------------------------------------------------------------------------
    '   Optionen des Formulars holen
    '------------------------------------------------------------------------------------

    Private Sub OptionsGet()
        Dim opt As clsWavCutOpt

        'Objekt holen
        opt = frmAudioCut.mOpt

        'Optionen holen
        opt.GetFromFrm(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        ' The values must be taken before FormHide; reversing the order would read the controls
        ' after the form is already hidden.
        OptionsGet()
        FormHide(Me, genuForm.AudioCutOpt)

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        ' No GetFromFrm here, so frmAudioCut.mOpt keeps its previous values, and the next CallShow
        ' overwrites the discarded edits in the controls.
        FormHide(Me, genuForm.AudioCutOpt)

    End Sub

    Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Asc of the typed character yields 27 for the escape character, which equals the numeric
        ' value of Keys.Escape, so the comparison below matches the Escape key.
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)

        If KeyAscii = System.Windows.Forms.Keys.Escape Then
            '--------------------------------------------------
            '   Wie beim Ereignis 'Abbrechen' verfahren
            '--------------------------------------------------
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            ' Marking the key as handled stops the form and the focused control from processing
            ' the escape character any further.
            eventArgs.Handled = True
        End If
    End Sub

#End Region
#Region "Generierter Programmcode"

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling stops WinForms from entering its help-cursor mode after the hint has been
        ' shown.
        e.Cancel = True 'Ereignis unterdrücken
    End Sub

    '---------------------------------------------
    'Alle Optionen zurücksetzen
    '---------------------------------------------

    Private Sub cmdSetPrefsAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim opt As clsWavCutOpt

        opt = New clsWavCutOpt

        opt.GetFromFrm(Me)

        '---------------------------------------------
        'Programmatische Einstellungen vornehmen
        '---------------------------------------------
        opt.SetPrefs()
        opt.SetToFrm(Me)
    End Sub

    '---------------------------------------------
    'Einstellungen für NOISE GATE zurücksetzen
    '---------------------------------------------
    Private Sub cmdSetPrefsNoiseGate_Click(ByVal eventSender As System.Object, _
                                            ByVal eventArgs As System.EventArgs) _
                                            Handles cmdSetPrefsNoiseGate.Click
        Dim opt As clsWavCutOpt

        ' A fresh object is used so the reset never touches frmAudioCut.mOpt; the result reaches
        ' the shared options only if the user then presses OK.
        opt = New clsWavCutOpt

        ' Loading the current control values first keeps every setting that SetPrefsNoiseGate does
        ' not overwrite, so only the noise-gate values change on screen.
        opt.GetFromFrm(Me)

        '---------------------------------------------
        'Programmatische Einstellungen vornehmen
        '---------------------------------------------
        opt.SetPrefsNoiseGate(0.005!, 200)
        ' Writing back to the form is the only effect of this reset; Cancel afterwards throws it
        ' away together with any other edits.
        opt.SetToFrm(Me)
    End Sub

#End Region
End Class
