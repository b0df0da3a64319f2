' Shows a dialog where the user picks up to three sort fields, each with a descending check box,
' and returns the chosen sort as a string. CallShow stores the caller's current and preferred sort
' strings and lets clsSortFields fill the controls. It then shows the form through the frame. OK,
' Cancel, Escape and closing the window all end in FormHide, and once the show call returns,
' CallShow reads mstrSortResult. mVF and the two backup strings are shared with the button
' handlers, so CallShow must run before they fire.
#Region "Option and Imports"
	Option Strict On
	Option Explicit On

	Imports System.Windows.Forms                    'zT
	Imports System.ComponentModel                   'zT
#End Region

Friend Class frmSort
	Inherits System.Windows.Forms.Form

#Region "Vorgegebene Klassenvariable"
    '---------------------------------------------------------------------------
    'Muss für jedes Form neu eingegeben (angepasst) werden
    Const meintForm As modForms.genuForm = modForms.genuForm.Sort

    ''' <summary>
    ''' Stays False while InitializeComponent runs, so the Size and ClientSize setters can tell
    ''' designer sizing apart from later resizing.
    ''' </summary>
    Dim mblnInitializeDone As Boolean
    '---------------------------------------------------------------------------
#End Region


#Region "Weitere Klassenvariable"
    Private mAct As clsAct
    Private mVF As clsVF
    Private mstrSortCurCopy As String
    Private mstrSortPrefCopy As String
    ''' <summary>
    ''' Written only by the OK and Cancel handlers, and read by CallShow after the form has been
    ''' shown.
    ''' </summary>
    Private mstrSortResult As String
    ''' <summary>
    ''' These arrays and chkDesc are used with indexes 1 to 3, so element 0 stays Nothing.
    ''' </summary>
    Friend cboSort(3) As System.Windows.Forms.ComboBox
    Friend chkDesc(3) As System.Windows.Forms.CheckBox
#End Region


#Region "Konstruktor"
    Public Sub New()
        MyBase.New()
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)
        ' Takes the early value first, then is forced to True at the end of the constructor once
        ' tooltips and colours are applied.
        mblnInitializeDone = modMain.EarlyInitializeDone()

        'Steuerelementfelder belegen
        cboSort(1) = cboSort_1
        ' Filled only after InitializeComponent, because the controls have to exist before they
        ' can be put into the arrays.
        cboSort(2) = cboSort_2
        cboSort(3) = cboSort_3
        chkDesc(1) = chkDesc_1
        chkDesc(2) = chkDesc_2
        chkDesc(3) = chkDesc_3

        modMain.Ty(Me, ToolTip1, modForms.genuForm.Sort, modMain.Ty("Sortierung einstellen§03169§"), clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.Sort, clsColors.menuResolveMode.FirstTime)
        mblnInitializeDone = True
    End Sub
#End Region


#Region "Interface für andere Module"

    Friend Function CallShow(ByVal vAct As clsAct, _
                             ByVal vstrSortCur As String, _
                             ByVal vstrSortPref As String, _
                             ByVal vstrSortChoice As String, _
                             ByVal lblSortCapt As System.Windows.Forms.Label, _
                             ByVal vblnCaptMultiLine As Boolean) As String

        Dim SortFields As clsSortFields

        'Set Class variables
        mAct = vAct
        ' Kept in a field so OK, Suggest and the caption helper all use the same field definitions
        ' as the initial fill.
        mVF = vAct.mVF


        'Backup in this form in case of changes
        mstrSortCurCopy = vstrSortCur
        ' Used only by the Suggest button, so the preferred order can be reloaded any number of
        ' times.
        mstrSortPrefCopy = vstrSortPref

        'Prepare fields in this form
        clsSortFields.PrepareFrm(Me, vstrSortChoice, mVF)

        'Show current fields in this form
        SortFields = New clsSortFields(vstrSortCur, mVF)
        SortFields.SetToFrm(Me)
        ' The object is only needed to push values into the controls, so it is disposed right
        ' after SetToFrm.
        SortFields.Dispose()

        'Show this form
        modForms.gfrmFrame.ShowWithCmdGen(Me, modForms.genuForm.Sort)


        'Result in labels or elsewhere?
        If Not lblSortCapt Is Nothing Then
            ' Built from the returned string, so after Cancel the label shows the original,
            ' unchanged sort.
            lblSortCapt.Text = clsSortFields.Caption(vblnCaptMultiLine, mstrSortResult, mVF)
        End If

        'Provide result to caller
        CallShow = mstrSortResult
    End Function
#End Region

#Region "Ergänzungen, damit auch mit Monoprogrammen uneingeschränkt läuft"
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            ' Called before the base setter, so the helper sees the new size together with the
            ' initialization flag.
            modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, modForms.genuForm.Sort, False)
            MyBase.Size = Value
        End Set
    End Property
    '
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            'Wenn der ClientSize mit InitializeComponent festgelegt wurde,
            'ist mblnInitializeDone noch Falsch, d.h. AutoScaleMode wird
            'festgelegt
            modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, modForms.genuForm.Sort, False)
            MyBase.ClientSize = Value
        End Set
    End Property
#End Region

#Region "Sonstige Prozeduren"


    ''' <summary>
    ''' Returns the caller's original string, so the caller's current sort stays as it was.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click

        'Restore backup
        mstrSortResult = mstrSortCurCopy

        'Steuert, was bei Click aus die Schaltfläche "Abbrechen" in jedem
        ' Unterdialogfenster passieren soll
        modForms.FormHide(Me, modForms.genuForm.Sort)
    End Sub


    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        'Get and return changes
        mstrSortResult = clsSortFields.GetStringFromFrm(Me, mVF)

        'Manage Frame
        modForms.FormHide(Me, modForms.genuForm.Sort)
    End Sub
    ''' <summary>
    ''' Changes only the controls; nothing is returned until OK reads them back with
    ''' GetStringFromFrm.
    ''' </summary>
    Private Sub cmdSuggest_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSuggest.Click
        Dim SortFields As clsSortFields

        'Show preferred fields in this form
        SortFields = New clsSortFields(mstrSortPrefCopy, mVF)
        SortFields.SetToFrm(Me)
        SortFields.Dispose()
    End Sub

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        modForms.BTFActivated(Me, modForms.genuForm.Sort)
    End Sub

    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        modForms.BTFShown(Me, modForms.genuForm.Sort)

        'Zur sicherheit nochmal Mauscursor auf Standard
        modCommonControl.MousePointerDefault()

        'Gruppenspezifisches Hilfethema einstellen
        modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)

        'Cursor in erstes Feld setzen
        modCommonControl.SecureSetFocus(cboSort_1)

    End Sub

    Private Sub frmSort_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Character code 27 is Escape, so it behaves like the Cancel button.
        If AscW(eventArgs.KeyChar) = 27 Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            eventArgs.Handled = True
        End If
    End Sub

    Private Sub frmSort_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If modCommonControl.UserIsClosing(Me, eventArgs) Then
            'Falls Dialogfenster geschlossen wird, als wenn Abbrechen gewählt würde
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            ' Stops the form from being destroyed: the Cancel path has already hidden it, so the
            ' same instance can be shown again.
            eventArgs.Cancel = True
        End If
    End Sub


#End Region


#Region "Komplett selbstgeschriebene Prozeduren"
    Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        modMain.gHelp.ShowHint(False, modMain.gWinOpt)
        ' Cancelling keeps the default help behaviour from running after the hint is shown.
        eventArgs.Cancel = True
    End Sub
#End Region

End Class
