Friend Class frmInfoFolders
	Inherits System.Windows.Forms.Form
	Const meintForm As genuForm = genuForm.InfoFolders
	Dim mblnInitializeDone As Boolean ' = true wenn InitializeForm durchlaufen ist
	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Initialisierungen aus clsMonoProblem
		clsMonoProblem.InitializeComponent2(Me)
		
		' Size and ClientSize setters read this flag while the translation and colour calls below
		' resize the form, so it must be set before them.
		mblnInitializeDone = modMain.EarlyInitializeDone()
		
		'Übersetzungen
		Ty(Me, Me.ToolTip1, genuForm.InfoFolders, Ty("Im+V+trainer verwendete Dateiordner§02029§"), clsUserInterface.menuResolveMode.FirstTime)
        'Benutzerfarben
        modMain.gColors.NewColors(Me, genuForm.InfoFolders, clsColors.menuResolveMode.FirstTime)
		
		mblnInitializeDone = True
		
	End Sub
	Friend Sub CallShow()
		'Unabhängig von der Sichtbarkeit ausführen
		'------------------------------------------
		
		'Titelzeile aktualisieren, auch wenn Form verborgen
		modForms.SetFrmTitle(Me, genuForm.InfoFolders, Ty("Vom+V+trainer verwendete Dateiordner§02030§"))
		
		' The paths are read again on every call, so a reused form always shows the current
		' folders.
		txtPathAppLocal.Text = gInstallInfo.AppPathLocal()
		txtPathAppRedirected.Text = gInstallInfo.AppPathRedirected()
		txtPathCommon.Text = gInstallInfo.PathCommon(clsFile.menuFolder.Main)
		txtPathUser.Text = gInstallInfo.mstrPathUser
		txtPathLicence.Text = gInstallInfo.mstrPathLicence
		' The licence row stays hidden, as set in the designer, unless the licence folder differs
		' from the personal folder; the case-insensitive compare treats "C:\Data" and "c:\data" as
		' the same folder.
		Dim blnIsVisible As Boolean = UCase(gInstallInfo.mstrPathLicence) <> UCase(gInstallInfo.mstrPathUser)
		lblPathLicence.Visible = blnIsVisible
		txtPathLicence.Visible = blnIsVisible
		cmdPathLicence.Visible = blnIsVisible
		
		'Fenster anzeigen
        '-----------------
        modForms.gfrmFrame.ShowWithCmdGen(Me, genuForm.InfoFolders)
		
	End Sub
	
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			'Wenn das Property durch Größenänderung der Form siftScaling gesetzt wird,
			'dann mblnInitializeDone als True melden.
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.InfoFolders, False)
			MyBase.Size = Value
		End Set
	End Property
	
	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			'Wenn das Property durch Größenänderung der Form siftScaling gesetzt wird,
			'dann mblnInitializeDone als True melden.
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.InfoFolders, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	
	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
		'============================================================
		'FormActivated
		'============================================================
		modForms.BTFActivated(Me, genuForm.InfoFolders)
	End Sub
	
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
		
		'Aktionen, welche erst ausgeführt werden wenn die Form angezeigt ist
		modForms.BTFShown(Me, genuForm.InfoFolders)
		
		'Mauszeiger
		modCommonControl.MousePointerDefault()
		
		'Hilfedatei
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
		
		' Focus is set only after Shown, once the form is visible and can take it.
		modCommonControl.SecureSetFocus(cmdOK)
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        HideForm()
    End Sub

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' Escape only reaches this handler because the designer sets KeyPreview, which lets the
		' form see keys before the focused control.
		If e.KeyChar = Chr(27) Then
			'Escape --> als Klick auf OK behandeln (per Shortcut geht es ja nicht)
			cmdOK_Click(cmdOK, New System.EventArgs())
			' Marks the key as used so the focused control does not also process Escape.
			e.Handled = True
		End If
	End Sub

    Private Sub Form_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked

        'Hinweisfenster anzeigen
        gHelp.ShowHint(False, gWinOpt)

        'Anderweitige Verarbeitung abbrechen
        e.Cancel = True

    End Sub

    Private Sub HideForm()

        'Form verbergen (falls Aufruf als Dialog erfolgte, wird dadurch vb_component_close implizit aufgerufen)
        '-------------------------------------------------------------------------------------------------------
        modForms.FormHide(Me, genuForm.InfoFolders)

    End Sub

    Private Sub cmdPathAppLocal_Click(sender As System.Object, e As System.EventArgs) Handles cmdPathAppLocal.Click

        'Pfad öffnen
        OpenPath(txtPathAppLocal.Text)

    End Sub

    Private Sub cmdPathAppRedirected_Click(sender As System.Object, e As System.EventArgs) Handles cmdPathAppRedirected.Click

        'Pfad öffnen
        OpenPath(txtPathAppRedirected.Text)

    End Sub

    Private Sub cmdPathCommon_Click(sender As System.Object, e As System.EventArgs) Handles cmdPathCommon.Click

        'Pfad öffnen
        OpenPath(txtPathCommon.Text)

    End Sub

    Private Sub cmdPathUser_Click(sender As System.Object, e As System.EventArgs) Handles cmdPathUser.Click

        'Pfad öffnen
        OpenPath(txtPathUser.Text)

    End Sub

    Private Sub cmdPathLicence_Click(sender As System.Object, e As System.EventArgs) Handles cmdPathLicence.Click

        'Pfad öffnen
        OpenPath(txtPathLicence.Text)

    End Sub

    Private Sub OpenPath(vstrPath As String)

        ' An empty path is ignored. The shell opens the folder, as clsURL.Show opens a URL (under
        ' Mono through xdg-open); any exception it throws is not caught here.
        If Not String.IsNullOrEmpty(vstrPath) Then clsURL.Show(vstrPath)
    End Sub

End Class
