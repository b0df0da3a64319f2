Option Strict Off
Option Explicit On

Friend Class frmTutUnitOpt
	Inherits System.Windows.Forms.Form

    Private Const meintForm As modForms.genuForm = genuForm.TutUnitOpt

    'Ist gesetzt, sobald das Formular zum ersten Mal initialisiert wurde
    Dim mblnInitializeDone As Boolean

    Public Sub New()
        MyBase.New()

        InitializeComponent() 'Initializes visual component
        clsMonoProblem.InitializeComponent2(Me)

        ''Monobehandlung
        mblnInitializeDone = EarlyInitializeDone()

        'Globale Variablen setzen
        Ty(Me, ToolTip1, genuForm.TutUnitOpt, Ty("Optionen für die Tutoriumslektion§03848§"), clsUserInterface.menuResolveMode.FirstTime)

        'Neu aufbauen
        gColors.NewColors(Me, genuForm.TutUnitOpt, clsColors.menuResolveMode.FirstTime)

        'Comboboxen füllen
        CboFill(cboChapDirOpen, Ty("Nur die oberste Kapitelebene#Zwei Kapitelebenen#Drei Kapitelebenen#Alle Kapitelebenen, aber keine V+einträge#Alle Kapitelebenen und V+einträge§03849§"), -2)
        CboFill(cboSuggestTutUnitSize, Ty("Planmäßig vorgesehene Anzahl#Zur Erfüllung des Zeitplans notwendige Anzahl#Zuletzt eingestellte Anzahl§03850§"), -2)

        ' This stays False while InitializeComponent sets ClientSize, so the sizing helpers can
        ' tell designer sizing apart from later resizing.
        mblnInitializeDone = True
    End Sub

    'Einblenden
    Friend Sub CallShow()
        'Optionen auf Frm setzen
        OptionsSet()

        'Zentriert einblenden
        gfrmFrame.ShowWithCmdGen(Me, genuForm.TutUnitOpt)
    End Sub

    'Hier eingefangen: Caption aktualisieren, wenn Titelleiste vergrößert wird
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' The helper runs before the base setter so it sees the old size together with the new
            ' value.
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.TutUnitOpt, False) 'Windows ab 2000: Skalierung aufheben
            MyBase.Size = Value 'Caption aktualisieren
        End Set
    End Property

    'Selbes Problem wie oben für die Innenmaße des Fensters
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.TutUnitOpt, False) 'Windows ab 2000: Skalierung aufheben
            MyBase.ClientSize = Value 'Caption aktualisieren
        End Set
    End Property

	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, genuForm.TutUnitOpt) 'Benutzerdefinierte Farben erfragen
	End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, genuForm.TutUnitOpt) 'Fenstergröße anpassen, usw
        MousePointerDefault() 'Mauszeiger zurücksetzen
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    'Optionen setzen
    Private Sub OptionsSet()
        ' This runs on every CallShow, so controls left edited by a cancelled session are
        ' overwritten with the stored options.
        gWinOpt.SetToFrm(Me)
    End Sub

    'Optionen abfragen
    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' Values are read back from the controls only here. Cancel and Escape just hide the form,
        ' so any edits stay in the controls until the next CallShow.
        OptionsGet()
        FormHide(Me, genuForm.TutUnitOpt)
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        FormHide(Me, genuForm.TutUnitOpt)
    End Sub

    'Eigentlich nur in SmartPhone und DestopCE nötig
    'Hilfebutton wird angeklickt
    Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        ' Setting Cancel keeps the form from entering help mode after the hint is shown.
        gHelp.ShowHint(False, gWinOpt)
        ''Bei True blockiert die Hilfe das Programm.
        eventArgs.Cancel = True
    End Sub

    ''Wird ausgeführt, wenn eine Taste gedrückt wird
    Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case eventArgs.KeyChar
            'Mit Escape den Dialog abbrechen
            Case Chr(Keys.Escape)
                ' Escape reaches this handler even when a child control has focus, because the
                ' designer sets KeyPreview. It takes the same path as Cancel, so nothing is saved.
                ' The handler ignores its arguments, so Nothing is passed.
                cmdCancel_Click(Nothing, Nothing)
                eventArgs.Handled = True
        End Select
    End Sub

End Class
