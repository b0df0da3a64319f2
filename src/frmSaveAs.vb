''' <summary>
''' Modal dialog that asks whether a copy should go to the personal or the common location and hands
''' that choice back as a menuResult. CallShow stores the given act, sets the title and option texts
''' by the adopt flag, fills both info labels with folder paths, preselects an option from the act's
''' location, then shows the form through gfrmFrame.ShowWithCmdGen and returns whatever meintResult
''' holds once that call returns. The OK, Cancel, Escape and user-close paths each set meintResult
''' before hiding the form.
''' </summary>
Friend Class frmSaveAs
#Region "Constants and Enumerations"

	Private Const meintForm As modForms.genuForm = modForms.genuForm.SaveAs

	Friend Enum menuResult
		Cancel
		LocationPersonal
		LocationCommon
	End Enum
#End Region
#Region "Windows API"
#End Region
#Region "Variables and Constants"

    ''' <summary>
    ''' Stays False while InitializeComponent runs, so any Size or ClientSize set by the designer
    ''' passes False to the scaling helpers; it only becomes True at the end of the constructor.
    ''' </summary>
    Private mblnInitializeDone As Boolean

	Private mAct As clsAct
	Private mVF As clsVF
	Private mblnForAdopt As Boolean
	''' <summary>
	''' Reset to Cancel on each CallShow, so a dialog left without OK reports Cancel.
	''' </summary>
	Private meintResult As menuResult
#End Region
#Region "Initialize and Dispose"

    Public Sub New()
        MyBase.New()

		'This call is required by the Windows Form Designer.
        InitializeComponent()

		Call clsMonoProblem.InitializeComponent2(Me)

		'Add any initialization after the InitializeComponent() call
		mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.SaveAs, Ty("Kopie speichern§03027§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.SaveAs, clsColors.menuResolveMode.FirstTime)

        'Done
		mblnInitializeDone = True
    End Sub

#End Region

	Friend Function CallShow(ByVal vAct As clsAct, ByVal vblnForAdopt As Boolean) As menuResult

		'Apply
		mAct = vAct

		If mAct Is Nothing Then
			mVF = Nothing
		Else
			' mVF follows the act and is Nothing when no act is given.
			mVF = vAct.mVF
		End If

		mblnForAdopt = vblnForAdopt

		'Initialize result
		meintResult = menuResult.Cancel

		' Adopt mode uses the import wording, with CultStr(5, True) filling ~1 in the title;
		' otherwise the plain copy wording is used.
		If mblnForAdopt Then
            Call SetFrmTitle(Me, genuForm.SaveAs, Tx(Ty("V+datei aus Version ~1 importieren§03028§"), _
                                CultStr(5, True)))
			optPrivate.Text = Ty("Zu &persönlichen V+dateien hinzufügen§03029§")
			optPublic.Text = Ty("Zu &öffentlichen V+dateien hinzufügen§03030§")
		Else
            Call SetFrmTitle(Me, genuForm.SaveAs, Ty("Kopie speichern§03031§"))
			optPrivate.Text = Ty("&Persönliche Kopie der V+datei anfertigen§03032§")
			optPublic.Text = Ty("&Öffentliche Kopie der V+datei anfertigen§03033§")
		End If

		'Set info etc.
        Dim strInfo As String

		' Each info label spans the client area with equal margins on both sides, e.g. client
		' width 400 and Left 12 give width 376.
		lblPrivateInfo.Width = Me.ClientRectangle.Width - 2 * lblPrivateInfo.Left
		lblPublicInfo.Width = Me.ClientRectangle.Width - 2 * lblPublicInfo.Left

		'"Persönliche V+dateien sind im Ordner '~1' gespeichert
        strInfo = Tx(Ty("Persönliche V+dateien sind im Ordner '~1' gespeichert " & _
							"und können nur von Ihnen geöffnet, verwendet und verändert werden.§03034§"), _
							 gUser.mstrPathVoc) & " "

        'Andere Anwender, die sich beim Starten des Programms mit einem anderen Kürzel identifizieren, haben keinen
        'Zugriff auf diese Dateien.
        strInfo = strInfo & Ty("Andere Anwender, die sich beim Starten des Programms mit einem " & _
                            "anderen Kürzel identifizieren, haben keinen Zugriff auf diese Dateien.§03035§")
		lblPrivateInfo.Text = strInfo

		'"Öffentliche V+dateien sind im Ordner '~1' gespeichert und können von allen Anwendern geöffnet und verwendet werden.
        strInfo = Tx(Ty("Öffentliche V+dateien sind im Ordner '~1' gespeichert und können von allen Anwendern geöffnet und verwendet werden.§03036§"), gInstallInfo.PathCommon(clsFile.menuFolder.Voc))
		lblPublicInfo.Text = strInfo

		' With no act, personal is preselected; otherwise a Personal location selects optPrivate
		' and every other location selects optPublic.
		If mAct Is Nothing Then
			SetOpt(optPrivate, True)
		Else
			If mAct.meintLocation = clsFile.menuLocation.Personal Then
				SetOpt(optPrivate, True)
			Else
				SetOpt(optPublic, True)
			End If
		End If

		'Show using common frame procedure
		gfrmFrame.ShowWithCmdGen(Me, meintForm)

		'Retrieve and set result
		CallShow = meintResult

	End Function

	Public Overloads Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' The scaling helper gets the new size and the init flag before the base size is
			' applied.
			Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
	End Property

	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' Same ordering as Size: the helper runs first, then the base client size is set.
			Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
	End Property

#Region "Help Click Event Handlers"

	Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		meintResult = menuResult.Cancel
		Call HideForm()
	End Sub

    ''' <summary>
    ''' Any state where optPrivate is not checked maps to LocationCommon.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		'Set result and hide form

		If BlnOfOpt(optPrivate) Then
			meintResult = menuResult.LocationPersonal
		Else
			meintResult = menuResult.LocationCommon
		End If
		Call HideForm()
	End Sub

#End Region

#Region "Other Event Handlers"

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.SaveAs)
    End Sub

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, genuForm.SaveAs)

        ' The pointer is reset and focus is put on OK only once the form is actually on screen.
        Call MousePointerDefault()

        'Set focus to cmdOK
        Call SecureSetFocus(cmdOK)

        'Display hint on new functions (and help button)
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    End Sub

    Private Sub frmSaveAs_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Escape goes through the Cancel handler, so the result is Cancel and the form is hidden,
        ' and the key is marked handled.
        If e.KeyChar = Chr(System.Windows.Forms.Keys.Escape) Then
            Call cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub

    Private Sub frmSaveAs_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close by the user is turned into Cancel plus hide, and the close itself is cancelled,
        ' so the form is hidden rather than closed.
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Cancel = True
        End If
    End Sub

	''' <summary>
	''' Every exit path hides through FormHide with this form's id, which is what ends the
	''' ShowWithCmdGen call in CallShow.
	''' </summary>
	Private Sub HideForm()
		Call FormHide(Me, meintForm)
	End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

		gHelp.ShowHint(False, gWinOpt)

		'Cancel showing standard help
		e.Cancel = True

	End Sub

#End Region

End Class
