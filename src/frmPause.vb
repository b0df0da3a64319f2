''' <summary>
''' Modal pause notice. Every way of dismissing it (OK, Enter, Escape, window close) ends in
''' cmdCancel_Click.
''' </summary>
Friend Class frmPause
    Inherits System.Windows.Forms.Form

  '*******************************************************************************************
  '***                              to get independent variables for each instance     
  '*******************************************************************************************
  Private Const meintForm As genuForm = genuForm.Pause
 
  ''' <summary>
  ''' Stays False while the constructor runs, so the size setters below can tell designer-time
  ''' sizing from later changes by the user.
  ''' </summary>
  Private mblnInitializeDone As Boolean

  '*******************************************************************************************
  '*** 
  '*******************************************************************************************
  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    clsMonoProblem.InitializeComponent2(Me)
    '*******************************************************************************************
    '*** do some controls which have to be set on startup only once, before other actions: 
    mblnInitializeDone = EarlyInitializeDone()
    '*** Load text:
    ' in each form individually
    Ty(Me, ToolTip1, genuForm.Pause, Ty("Pause§02720§"), clsUserInterface.menuResolveMode.FirstTime)
    '*****************************************************************   
    '*** set colors for all controls on this form depending on the user:
    gColors.NewColors(Me, genuForm.Pause, clsColors.menuResolveMode.FirstTime)
    '*** 
    mblnInitializeDone = True

  End Sub


  ''' <summary>
  ''' shows the form through the frame
  ''' </summary>
  ''' <remarks></remarks>
  Friend Sub CallShow()
    gfrmFrame.ShowWithCmdGen(Me, genuForm.Pause)
  End Sub

  '******************************************************************************************
  ' Set autoscalemode dependant on changes by user.
  '*******************************************************************************************
  Public Shadows Property Size() As System.Drawing.Size
    Get
      Return MyBase.Size
    End Get
    Set(ByVal Value As System.Drawing.Size)
      ' Called before the base setter, so the helper still sees the form at its old size.
      SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
      MyBase.Size = Value
    End Set
  End Property
  ''' <summary>
  ''' InitializeComponent assigns ClientSize through this shadowing property, so the setter already
  ''' runs during construction with mblnInitializeDone still False.
  ''' </summary>
  Public Shadows Property ClientSize() As System.Drawing.Size
    Get
      Return MyBase.ClientSize
    End Get
    Set(ByVal Value As System.Drawing.Size)
      SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
      MyBase.ClientSize = Value
    End Set
  End Property
  '********************************************************************************************************
  '* Procedure:        cmdCancel_Click
  '********************************************************************************************************
  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    FormHide(Me, meintForm)
    FormClose(Me)

  End Sub

  '********************************************************************************************************
  '* Procedure:        Form_Activated
  '* Purpose:          In MDI application:         Several "gintNewActiveChildForm" per form and instance and also  FormIsActivated 
  '*                   In SDI application:         One "gintNewActiveForm" per form and instance (in SDI: no child forms) 
  '*                   Specific Initializations needed when form is activated
  '********************************************************************************************************
  Private Sub Form_Activated(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated   
    BTFActivated(Me, meintForm)

  End Sub

  Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
    'in child form of MDI and in SDI form: Form has focus

    '********************************************************************************************************
    '* Specific Initializations needed when form is shown/reshown  
    BTFShown(Me, meintForm) 
    MousePointerDefault()
    '*** Display the topic-based help information
    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    '********************************************************************************************************

    SecureSetFocus(cmdCancel)

  End Sub
  
 
  '======================================================================================================================
  Private Sub frmPause_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    Dim KeyAscii As Char = eventArgs.KeyChar
    Select Case KeyAscii
      ' Enter and Escape (character 27) both act as OK. KeyPreview on the form lets it see these
      ' keys before the focused button does.
      Case ControlChars.Cr, ChrW(27)
        Call Me.cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
        ' Marked handled so the focused control does not process the same key again.
        eventArgs.Handled = True
    End Select
  End Sub

  '********************************************************************************************************
  Private Sub frmPause_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    '*** Handle a Form Close Event, generated by clicking on Control-Menu "Close"
    If UserIsClosing(Me, eventArgs) Then
      Call Me.cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
      ' The system close is cancelled and routed through the OK handler instead, so closing from
      ' the window menu hides the dialog the same way OK does.
      eventArgs.Cancel = True
    End If

  End Sub

  Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    gHelp.ShowHint(False, gWinOpt)
    ' Cancelling suppresses the standard help cursor mode, so a click on the help button only
    ' shows the hint.
    eventArgs.Cancel = True
  End Sub

End Class
