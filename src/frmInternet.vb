' Shows a form with the publisher and developer web addresses as clickable labels, plus notes on
' web imports and updates. The constructor builds the controls and applies texts from modMain.Ty
' and colours from gColors, and only at its end sets mblnInitializeDone, which the Size and
' ClientSize setters pass on when resizing. CallShow fills the address labels, picks which labels
' are visible from gAccess and gShow, and then hands the form to gfrmFrame. Cancel, Escape and a
' user close all end in cmdCancel_Click, which hides and then closes the form.
Option Strict On
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmInternet
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Identifies this form to the shared helpers for texts, colours, framing, activation, resizing
  ''' and hiding.
  ''' </summary>
  Private Const meintForm As modForms.genuForm = modForms.genuForm.Internet

  Private mblnInitializeDone As Boolean

  Public Sub New()
    MyBase.New()

    'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
    InitializeComponent()

    clsMonoProblem.InitializeComponent2(Me)

    ' Starts from modMain.EarlyInitializeDone, so resizes triggered by the texts and colours below
    ' reach the size helpers with that value; it becomes True only once the constructor is done.
    mblnInitializeDone = modMain.EarlyInitializeDone
    modMain.Ty(Me, ToolTip1, modForms.genuForm.Internet, modMain.Ty("V+trainer im Internet§02116§"), clsUserInterface.menuResolveMode.FirstTime)
    modMain.gColors.NewColors(Me, modForms.genuForm.Internet, clsColors.menuResolveMode.FirstTime)

    ' Both address labels start in the URL colour, which MouseLeave restores after MouseEnter
    ' switches to the mouse-over colour.
    lblURLPublisher.ForeColor = modMain.gColors.Item(clsColors.menuType.URL)
    lblURLDeveloper.ForeColor = modMain.gColors.Item(clsColors.menuType.URL)

    lblInfo.Text = modMain.Ty("Neuigkeiten, Hilfe, Updates und Downloads zum+V+trainer finden Sie im Internet unter...§02118§")
    lblImportWeb.Text = modMain.Ty("Um weitere V+dateien aus dem Internet zu importieren, können Sie auch die Funktion 'V+datei / Importieren / V+dateien aus dem Internet' verwenden.§02119§")
    lblUpdate.Text = modMain.Ty("Verwenden Sie die Funktion 'Online / Update suchen und installieren', um kostenlose V+trainer-Updates aus dem Internet zu laden.§02120§")

    mblnInitializeDone = True
  End Sub

  Friend Sub CallShow()

    Dim strPublisherMain As String
    Dim strDeveloperMain As String
    Dim blnDiffer As Boolean
    Dim blnShow As Boolean

    strPublisherMain = clsURL.PublisherMain
    strDeveloperMain = clsURL.DeveloperMain
    ' When both addresses are equal, only the publisher URL label stays visible and both captions
    ' and the developer URL are hidden, so the same address is not listed twice.
    blnDiffer = strPublisherMain <> strDeveloperMain

    'URL des Herstellers
    lblURLPublisher.Text = strPublisherMain
    ' A URL label is shown only if access allows it and its address is non-empty.
    blnShow = gAccess.Internet_URLPublisher And Not String.IsNullOrEmpty(strPublisherMain)
    lblURLPublisher.Visible = blnShow
    ' The publisher caption is needed only to tell the two addresses apart, so it is hidden when
    ' they match.
    lblPublisher.Visible = blnShow And blnDiffer

    'URL des Entwicklers
    lblURLDeveloper.Text = strDeveloperMain
    blnShow = gAccess.Internet_URLDeveloper And Not String.IsNullOrEmpty(strDeveloperMain)
    lblURLDeveloper.Visible = blnShow And blnDiffer
    lblDeveloper.Visible = blnShow And blnDiffer

    'Info zu Importen und Updates
    lblImportWeb.Visible = gShow.ImportWebMenu Or gShow.ImportWebTask
    lblUpdate.Visible = gShow.UpdateCheck

    'Anzeige
    gfrmFrame.ShowWithCmdGen(Me, meintForm)

  End Sub

  ''' <summary>
  ''' Overloads hides the base Size, so only calls made through a frmInternet reference run the
  ''' auto-scale helper before the size is applied; calls made through a Form reference use the base
  ''' property directly.
  ''' </summary>
  Public Overloads Property Size() As System.Drawing.Size
    Set(ByVal value As System.Drawing.Size)
      Call SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, meintForm, False)
      MyBase.Size = value
    End Set
    Get
      Return MyBase.Size
    End Get
  End Property

  ''' <summary>
  ''' Same handling as Size, but for ClientSize and its helper.
  ''' </summary>
  Public Overloads Property ClientSize() As System.Drawing.Size
    Set(ByVal value As System.Drawing.Size)
      Call SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, meintForm, False)
      MyBase.ClientSize = value
    End Set
    Get
      Return MyBase.ClientSize
    End Get
  End Property

  Private Sub Form_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
    '---------------------------------------------------------------------------------------
    ' Procedure : Form_Activated
    '---------------------------------------------------------------------------------------
    BTFActivated(Me, meintForm)
  End Sub

  Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
    '---------------------------------------------------------------------------------------
    ' Procedure : Form_Shown
    '---------------------------------------------------------------------------------------
    BTFShown(Me, meintForm)

    Call modCommonControl.MousePointerDefault()

    ' Sets the help topic for this form once it is on screen.
    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    ' Initial focus goes to the cancel button, so Enter acts on it.
    Call SecureSetFocus(cmdCancel)

  End Sub

  Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
    '---------------------------------------------------------------------------------------
    ' Procedure : Form_FormClosing
    '---------------------------------------------------------------------------------------
    If modCommonControl.UserIsClosing(Me, e) Then
      Call cmdCancel_Click(cmdCancel, New System.EventArgs)
      e.Cancel = True
    End If

  End Sub

  Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    '---------------------------------------------------------------------------------------
    ' Procedure : Form_KeyPress
    '---------------------------------------------------------------------------------------
    Select Case e.KeyChar
      ' Escape arrives as character code 27, so it is caught here and handled like a cancel click.
      Case ChrW(Keys.Escape)
        Call cmdCancel_Click(cmdCancel, New System.EventArgs)
        e.Handled = True
    End Select

  End Sub

  Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    '---------------------------------------------------------------------------------------
    ' Procedure : Form_HelpButtonClicked
    '---------------------------------------------------------------------------------------
    gHelp.ShowHint(False, gWinOpt)
    ' Cancelling stops the default context-help mode of the title-bar help button after the hint
    ' is shown.
    e.Cancel = True

  End Sub

  Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
    '---------------------------------------------------------------------------------------
    ' Procedure : cmdCancel_Click
    '---------------------------------------------------------------------------------------
    FormHide(Me, meintForm)
    Call FormClose(Me)

  End Sub

  Private Sub lblURLPublisher_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLPublisher.Click
    '---------------------------------------------------------------------------------------
    ' Procedure : lblURLPublisher_Click
    '---------------------------------------------------------------------------------------
    Call clsURL.Show(lblURLPublisher.Text)

  End Sub

  Private Sub lblURLPublisher_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLPublisher.MouseEnter
    '---------------------------------------------------------------------------------------
    ' Procedure : lblURLPublisher_MouseEnter
    '---------------------------------------------------------------------------------------
    lblURLPublisher.ForeColor = gColors.Item(clsColors.menuType.URLMouseOver)

  End Sub

  Private Sub lblURLPublisher_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLPublisher.MouseLeave
    '---------------------------------------------------------------------------------------
    ' Procedure : lblURLPublisher_MouseLeave
    '---------------------------------------------------------------------------------------
    lblURLPublisher.ForeColor = gColors.Item(clsColors.menuType.URL)

  End Sub

  Private Sub lblURLDeveloper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLDeveloper.Click
    '---------------------------------------------------------------------------------------
    ' Procedure : lblURLDeveloper_Click
    '---------------------------------------------------------------------------------------
    Call clsURL.Show(lblURLDeveloper.Text)

  End Sub

  Private Sub lblURLDeveloper_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblURLDeveloper.MouseEnter
    '---------------------------------------------------------------------------------------
    ' Procedure : lblURLDeveloper_MouseEnter
    '---------------------------------------------------------------------------------------
    lblURLDeveloper.ForeColor = gColors.Item(clsColors.menuType.URLMouseOver)

  End Sub

  Private Sub lblURLDeveloper_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblURLDeveloper.MouseLeave
    '---------------------------------------------------------------------------------------
    ' Procedure : lblURLDeveloper_MouseLeave
    '---------------------------------------------------------------------------------------
    lblURLDeveloper.ForeColor = gColors.Item(clsColors.menuType.URL)

  End Sub

End Class
