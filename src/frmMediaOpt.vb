' Dialog for the audio recording options: microphone, how a recording ends, cutting, normalizing,
' file format, noise level and gate width, plus a quick-setting combo that bundles several of
' these. CallShow lists the microphones, lays out the panels, loads the stored values from
' modMain.gWinOpt through OptionsSet and then shows the form; OK writes the values back through
' OptionsGet, while Cancel, Escape and closing only hide it. The quick combo and the detail
' controls keep each other in step: choosing a preset sets the details, and every detail change
' recomputes which preset matches. Handlers and the Size setters depend on mblnInitializeDone,
' which is set to True at the end of the constructor.
Option Strict On
Option Explicit On 

Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

Friend Class frmMediaOpt

#Region "Initialisieren und Beenden"

''' <summary>
''' Passed to the modForms, colour and labelling calls so they know which form they are handling.
''' </summary>
Private Const meintForm As modForms.genuForm = modForms.genuForm.MediaOpt

Public Sub New()

    'Windows Form-Designer unterstützt dies
    InitializeComponent()
    'Monospace-Font wiederherstellen, der vom VB-Designer durch eine schönere Proportionalschrift überschrieben wurde:
    clsMonoProblem.InitializeComponent2(Me)

    'Flag "Init wurde abgeschlossen" am Programmende initialisieren:
    mblnInitializeDone = modMain.EarlyInitializeDone()

    ' Wraps txtNoise as a numeric field; cmdRecordNoise_Click reads it with ToSng and writes
    ' measured values into it with FromDbl.
    mTxtNoise = New clsTxtNum(Me.txtNoise, _
                             True, _
                             True, _
                             True, _
                             0.001, _
                             0.1, _
                             0.001, _
                             0.01, _
                             0.01, _
                             "", _
                             "", _
                             True, _
                             3, _
                             False)

    ' Wraps txtGateWidth as a numeric field in the same way as mTxtNoise, with its own set of
    ' numbers.
    mTxtGateCloseWidth = New clsTxtNum(Me.txtGateWidth, _
                             True, _
                             True, _
                             True, _
                             0.1, _
                             1.0, _
                             0.01, _
                             0.1, _
                             0.3, _
                             "", _
                             "", _
                             True, _
                             3, _
                             False)

    'Controls ggf. tauschen ("Flüsterposition"), beschriften und mit getauschtem Label verzahnen
    modMain.Ty(Me, Me.ToolTip1, meintForm, modMain.Ty("Einstellungen zur Audio-Aufnahme§09642§"), clsUserInterface.menuResolveMode.FirstTime)

    modMain.gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)

    'Comboboxen füllen
    modCommonControl.CboFill(cboAudioOptQuick, modMain.Ty("(Bitte Kurzeinstellung wählen:)#Alles manuell (= Automatik deaktivieren)#Alles automatisch, ohne Weiterschaltung#Alles automatisch, mit Aufnahme-Serie§02272§"), 0)
    ' The order of items in these lists matters: cboAudioOptQuick_SelectedIndexChanged and
    ' ShowAudioOptControls set and compare these combos by index, for example index 2 of
    ' cboRecordEnd (automatic pause detection). Reordering the items therefore changes what each
    ' preset means.
    modCommonControl.CboFill(cboRecordEnd, modMain.Ty("{{Ende der Aufnahme:}} Bei erneutem Mausklick aufs Mikrofon-Symbol#Bei Loslassen der linken Maustaste#Automatisch Sprechpause erkennen§09643§"), 2)
    modCommonControl.CboFill(cboRecordCut, modMain.Ty("{{Aufnahme schneiden:}} (Deaktiviert)#Vorschlag markieren#Sofort nach der Aufnahme§02275§"), 2)
    modCommonControl.CboFill(cboRecordNormalize, modMain.Ty("{{Lautstärke normalisieren:}} (Deaktiviert)#Sofort nach der Aufnahme§02276§"), 1)
    modCommonControl.CboFill(cboRecordingFormat, modMain.Ty("{{Aufnahme speichern als:}} WAV-Datei (= unkomprimiert)#MP3-Datei (ID3-Tags: nur Titel)#MP3-Datei (ID3-Tags: Titel, Autor, Album, Jahr)§02277§"), 2)

    'Bildschirmtexte belegen
    lblWavRecInfo1.Text = modMain.Ty("Das Ende einer Audio-Aufnahme kann (zum Schneiden und für Aufnahme-Serien) automatisch bestimmt werden. Dazu muss das Programm die Lautstärke der Hintergrundgeräusche (Rauschpegel) messen.§09644§")
    lblWavRecInfo2.Text = modMain.Ty("Hinweis: Ein zu hoch eingestellter Rauschpegel kann dazu führen, dass Teile der Sprachaufnahme (z.B. Wortendungen) abgeschnitten werden; ein zu niedrig eingestellter Rauschpegel kann dazu führen, dass die Aufnahme nicht automatisch beendet wird.§09645§")

    'Flag "Init wurde abgeschlossen" am Programmende setzen:
    mblnInitializeDone = True

End Sub

#End Region

#Region "Anzeigen und Verstecken"

''' <summary>
''' Runs each time the dialog is opened, so values edited earlier and then cancelled are replaced by
''' the stored options.
''' </summary>
Friend Sub CallShow()

    clsWavRecording.MicrophonesToCbo(Me.cboMicrophone)
    Me.pnlAudioOscStyle.Visible = modMain.gShow.Media_AudioOscStyle
    If modMain.gShow.Media_AudioOscStyle Then
        Me.lblOscStyle.Text = modMain.Ty("Darstellung der Aufnahme und Sonstiges§08369§")
        ' The misc panel moves just below the display panel when that panel is shown, or into its
        ' place when it is hidden, so no gap is left.
        Me.pnlAudioMisc.Top = Me.pnlAudioOscStyle.Bottom
    Else
        Me.lblOscStyle.Text = modMain.Ty("Sonstiges§08370§")
        Me.pnlAudioMisc.Top = Me.pnlAudioOscStyle.Top
    End If

    ' Runs after the microphone list has been filled, so the combo already holds its items when
    ' the stored options are written into the form.
    OptionsSet()

    Dim bolVisible As Boolean
    Dim colForeColor As System.Drawing.Color
    ' When recording for the publisher is checked on frmMedia, the controls for cutting,
    ' normalizing, format, noise and gate width are hidden.
    If modCommonControl.BlnOfChk(My.Forms.frmMedia.chkRecordForPublisher) Then
        colForeColor = modMain.gColors(clsColors.menuType.SystemWindowText)
        bolVisible = False
    Else
        colForeColor = modMain.gColors(clsColors.menuType.SystemWindow)
        bolVisible = True
    End If

    Me.cboRecordCut.Visible = bolVisible
    Me.cboRecordNormalize.Visible = bolVisible
    Me.cboRecordingFormat.Visible = bolVisible
    Me.lblNoise.Visible = bolVisible
    Me.txtNoise.Visible = bolVisible
    Me.cmdRecordNoise.Visible = bolVisible
    Me.lblGateWidth.Visible = bolVisible
    Me.txtGateWidth.Visible = bolVisible
    Me.lblGateWidthUnit.Visible = bolVisible

    ShowAudioOptControls()

    modForms.gfrmFrame.ShowWithCmdGen(Me, meintForm)

End Sub

''' <summary>
''' Read by the Size and ClientSize setters and by the change handlers; those handlers do nothing
''' while it is False.
''' </summary>
Private mblnInitializeDone As Boolean

''' <summary>
''' Shadows Size so that every size assignment first passes through modForms.SetAutoScaleModeOfSize,
''' together with the init flag, before the base size is set.
''' </summary>
Public Overloads Property Size() As System.Drawing.Size
    Get
        Return MyBase.Size
    End Get
    Set(ByVal Value As System.Drawing.Size)
        modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
        MyBase.Size = Value
    End Set
End Property

Public Overloads Property ClientSize() As System.Drawing.Size
    Get
        Return MyBase.ClientSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
        modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
        MyBase.ClientSize = Value
    End Set
End Property

Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    modForms.BTFActivated(Me, meintForm)
End Sub

Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    modForms.BTFShown(Me, meintForm)
    modCommonControl.MousePointerDefault()
    modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
End Sub

Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    ' Escape (character 27) acts as Cancel only when the Cancel button is visible and enabled;
    ' Handled stops the key from being processed further.
    If e.KeyChar = Chr(27) And Me.cmdCancel.Visible And Me.cmdCancel.Enabled Then
        cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
        e.Handled = True
    End If
End Sub

''' <summary>
''' Setting Cancel suppresses the standard WinForms help-cursor mode and shows the program's own
''' hint instead.
''' </summary>
Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    modMain.gHelp.ShowHint(False, modMain.gWinOpt)
    e.Cancel = True
End Sub

''' <summary>
''' A close started by the user is turned into Cancel or a plain hide, and e.Cancel keeps the form
''' alive so CallShow can show it again.
''' </summary>
Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    If modCommonControl.UserIsClosing(Me, e) Then
        If Me.cmdCancel.Visible And Me.cmdCancel.Enabled Then
            cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
        Else
            HideForm()
        End If
        e.Cancel = True
    End If
End Sub

Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    HideForm()
End Sub

''' <summary>
''' Only OK saves the form's values; every other way out hides the form without saving.
''' </summary>
Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
    OptionsGet()
    HideForm()
End Sub

Private Sub HideForm()
    modForms.FormHide(Me, meintForm)
End Sub

#End Region

#Region "Optionen anzeigen oder zurücksetzen"

Private Sub OptionsSet()
    modMain.gWinOpt.SetToFrm(Me)
    ShowAudioOptControls()
End Sub

Private Sub OptionsGet()
    modMain.gWinOpt.GetFromFrm(Me)
End Sub

#End Region

Friend mTxtNoise As clsTxtNum
Friend mTxtGateCloseWidth As clsTxtNum
''' <summary>
''' Set to the current time whenever a noise measurement returns a usable value.
''' </summary>
Friend mdtmNoiseRecorded As DateTime

''' <summary>
''' Raised by ShowAudioOptControls while it sets cboAudioOptQuick itself, so that the preset handler
''' does not apply the preset back onto the details.
''' </summary>
Private mblnChangingCboAudioOptQuick As Boolean

Private Sub cboAudioOptQuick_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboAudioOptQuick.SelectedIndexChanged
    If mblnChangingCboAudioOptQuick Or Not mblnInitializeDone Then Exit Sub
    Select Case Me.cboAudioOptQuick.SelectedIndex
        ' Index 0 is the prompt item and -1 means no selection, so the details stay as they are.
        ' In the other cases each assignment below triggers ctrMISCELLANEOUS_CHANGED, and the
        ' final recompute selects the same preset again.
        Case -1, 0 'nix
        Case 1 'manuell
            Me.cboRecordEnd.SelectedIndex = 1
            Me.cboRecordCut.SelectedIndex = 1
            Me.cboRecordNormalize.SelectedIndex = 0
            modCommonControl.SetChk(Me.chkPlayBackRecording, True)
            modCommonControl.SetChk(Me.chkMoveMarkAfterRecord, False)
            modCommonControl.SetChk(Me.chkAutoStartRecording, False)
        Case 2 'automatisch
            Me.cboRecordEnd.SelectedIndex = 2
            Me.cboRecordCut.SelectedIndex = 2
            Me.cboRecordNormalize.SelectedIndex = 1
            modCommonControl.SetChk(Me.chkPlayBackRecording, True)
            modCommonControl.SetChk(Me.chkMoveMarkAfterRecord, False)
            modCommonControl.SetChk(Me.chkAutoStartRecording, False)
        Case 3 'Aufnahme-Serie
            Me.cboRecordEnd.SelectedIndex = 2
            Me.cboRecordCut.SelectedIndex = 2
            Me.cboRecordNormalize.SelectedIndex = 1
            modCommonControl.SetChk(Me.chkPlayBackRecording, True)
            modCommonControl.SetChk(Me.chkMoveMarkAfterRecord, True)
            modCommonControl.SetChk(Me.chkAutoStartRecording, True)
    End Select
End Sub

Private Sub ctrMISCELLANEOUS_CHANGED(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRecordEnd.SelectedIndexChanged, cboRecordCut.SelectedIndexChanged, cboRecordNormalize.SelectedIndexChanged, _
    chkPlayBackRecording.CheckedChanged, chkAutoStartRecording.CheckedChanged, chkMoveMarkAfterRecord.CheckedChanged, _
    chkShowManual.CheckedChanged
    If Not mblnInitializeDone Then Exit Sub
    ShowAudioOptControls()
End Sub

''' <summary>
''' Works out which preset the current details match and selects it, or selects the prompt item (0)
''' if none match. Example: end 2, cut 2, normalize 1, playback on, move mark on, autostart off
''' matches neither automatic branch, so 0 is shown.
''' </summary>
Private Sub ShowAudioOptControls()
    If Not mblnInitializeDone Then Exit Sub
    ' Auto start only makes sense for a recording series, so it is shown only while move mark is
    ' checked; its checked state still counts in the matching below.
    Me.chkAutoStartRecording.Visible = modCommonControl.BlnOfChk(Me.chkMoveMarkAfterRecord)
    Dim lngAudioOptQuick As Integer = 0
    If Me.cboRecordEnd.SelectedIndex = 1 And Me.cboRecordCut.SelectedIndex = 1 And Me.cboRecordNormalize.SelectedIndex = 0 Then
        If modCommonControl.BlnOfChk(Me.chkPlayBackRecording) And Not modCommonControl.BlnOfChk(Me.chkMoveMarkAfterRecord) And Not modCommonControl.BlnOfChk(Me.chkAutoStartRecording) Then
            lngAudioOptQuick = 1 'manuell
        End If
    ElseIf Me.cboRecordEnd.SelectedIndex = 2 And Me.cboRecordCut.SelectedIndex = 2 And Me.cboRecordNormalize.SelectedIndex = 1 Then
        If modCommonControl.BlnOfChk(Me.chkPlayBackRecording) And Not modCommonControl.BlnOfChk(Me.chkMoveMarkAfterRecord) And Not modCommonControl.BlnOfChk(Me.chkAutoStartRecording) Then
            lngAudioOptQuick = 2 'automatisch
        ElseIf modCommonControl.BlnOfChk(Me.chkPlayBackRecording) And modCommonControl.BlnOfChk(Me.chkMoveMarkAfterRecord) And modCommonControl.BlnOfChk(Me.chkAutoStartRecording) Then
            lngAudioOptQuick = 3 'Aufnahme-Serie
        End If
    End If
    mblnChangingCboAudioOptQuick = True
    Me.cboAudioOptQuick.SelectedIndex = lngAudioOptQuick
    mblnChangingCboAudioOptQuick = False
End Sub

Private Sub cmdRecordNoise_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecordNoise.Click
    ' The current field value and the selected microphone name are passed in; only a result of
    ' zero or more is taken over, otherwise the field and the timestamp stay unchanged.
    Dim sngNoise As Single = clsWavRecording.RecordNoise(modMain.gUser, modMain.gMusic, Me.mTxtNoise.ToSng, Me.cboMicrophone.Text, False)
    If sngNoise >= 0 Then
        mTxtNoise.FromDbl(sngNoise, True)
        mdtmNoiseRecorded = VB.Now
    End If
End Sub

End Class
