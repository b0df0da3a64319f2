' A dialog form for choosing simple output options. CallShow copies the caller's options into a
' private snapshot, loads them into the controls and shows the form through the output frame, then
' returns mOptResult. OK reads the controls into mOptResult. Cancel, Escape and a user close copy
' the snapshot into it instead. The checkbox handlers show or hide dependent controls only once
' construction has finished, gated by the same flag the Size and ClientSize setters pass on.
Option Strict Off
Option Explicit On

Partial Friend Class frmOutSimple
	Inherits System.Windows.Forms.Form
	Private Const meintForm As modForms.genuForm = modForms.genuForm.OutSimple
	
	''' <summary>
	''' Starts as whatever EarlyInitializeDone returns and becomes True at the end of the
	''' constructor. While it is False, the checkbox handlers skip ShowControls.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	''' <summary>
	''' Holds a copy of the options passed to CallShow, so Cancel can restore the result to exactly
	''' those values.
	''' </summary>
	Private mCall_OptCur As New clsOutSimpleOpt
    ''' <summary>
    ''' Created once with the form, so every CallShow returns this same instance, filled either by
    ''' OK from the controls or by Cancel from the snapshot.
    ''' </summary>
    Private mOptResult As New clsOutSimpleOpt

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = modMain.EarlyInitializeDone()

        modMain.Ty(Me, ToolTip1, modForms.genuForm.OutSimple, modMain.Ty("Ausgabeformat einstellen§02669§"), clsUserInterface.menuResolveMode.FirstTime)

        modMain.gColors.NewColors(Me, modForms.genuForm.OutSimple, clsColors.menuResolveMode.FirstTime)

        'Add any initialization after the InitializeComponent() call
        modCommonControl.CboFill(cboShowMean, modMain.Ty("Alle {{Stichwörter anzeigen}}§02670§"), -2)
        modCommonControl.CboFill(cboShowSent, modMain.Ty("Alle {{Sätze anzeigen}}§02671§"), -2)
        ' Appends the "at most 1" to "at most 10" entries, in order, after whatever CboFill put
        ' into each combo.
        For cintI As Short = 1 To 10
            cboShowMean.Items.Add(modCommonVar.Tx(modMain.Ty("Maximal ~1 {{Stichwörter anzeigen}}§02672§"), modCommonVar.CultStr(cintI)))
            cboShowSent.Items.Add(modCommonVar.Tx(modMain.Ty("Maximal ~1 {{Sätze anzeigen}}§02673§"), modCommonVar.CultStr(cintI)))
        Next
        'Startwert
        SetCbo(cboShowMean, 0)
        ' Both combos start on index 0, the first entry CboFill added.
        SetCbo(cboShowSent, 0)

        modCommonControl.CboFill(cboGapCont, modMain.Ty("{{Lücken anzeigen:}} Leer zum Ausfüllen#Text ganz eintragen§02674§"), 1)
        'Startwert
        modCommonControl.CboFill(cboGapStyle, modMain.Ty("{{Lücken anzeigen:}} Unmarkiert#Unterstrich#Rahmen#Grauer Block§02675§"), 0)
        'Startwert
        modCommonControl.CboFill(cboMedStyle, modMain.Ty("{{Media-Verweise anzeigen:}} Als Symbole#Dateinamen#Dateinamen mit Kurzpfad§02676§"), 0)
        'Startwert

        mblnInitializeDone = True
    End Sub
	Friend Function CallShow(ByVal vOptCur As clsOutSimpleOpt) As clsOutSimpleOpt
		'Die Ergebnisse der Wahl laufen in die private Objekt-Variable mOptResult
		'-> Alle Klassen, in denen dieses Formular als Unterformular erscheinen soll, sind
        'als Friend-Klassen aufzubauen.

        mCall_OptCur.CopyFrom(vOptCur)

		' Loads the snapshot into the controls, then calls ShowControls, so the visibility of
		' dependent controls matches the loaded check states before the form appears.
		OptionsSet(mCall_OptCur)
		gfrmOutputFrame.ShowWithCmdGen(Me, meintForm)

        Return mOptResult
    End Function
	Public Overloads Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
            ' Receives the initialization flag, so a resize during the constructor is passed
            ' through with the flag still unset.
            SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, modForms.genuForm.OutSimple, False)
			MyBase.Size = Value
		End Set
	End Property
	Public Overloads Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, modForms.genuForm.OutSimple, False)
			MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        BTFActivated(Me, meintForm)
    End Sub
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        BTFShown(Me, meintForm)
        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
    End Sub

    Private Sub OptionsSet(ByVal vOpt As clsOutSimpleOpt)
        vOpt.SetToFrm(Me)
        ShowControls()
    End Sub
    Private Sub OptionsGet(ByVal vOpt As clsOutSimpleOpt)
        vOpt.GetFromFrm(Me)
    End Sub

    Private Sub ShowControls()
        ' Each dependent control follows one checkbox: the meaning count and word phonetics follow
        ' chkShowMean, the sentence count and phrase phonetics follow chkShowSent, the media style
        ' follows chkShowMed, and the extra panel follows chkShowAdd.
        cboShowMean.Visible = BlnOfChk(chkShowMean)
        chkShowWrdPho.Visible = BlnOfChk(chkShowMean)
        cboShowSent.Visible = BlnOfChk(chkShowSent)
        chkShowPhrPho.Visible = BlnOfChk(chkShowSent)
        cboMedStyle.Visible = BlnOfChk(chkShowMed)
        pnlShowAdd.Visible = BlnOfChk(chkShowAdd)
    End Sub
    ''' <summary>
    ''' Also bound to the three inner checkboxes, although ShowControls reads only chkShowAdd, so
    ''' those just re-run it.
    ''' </summary>
    Private Sub chkShowAdd_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowAddRig.CheckStateChanged, chkShowAddInf.CheckStateChanged, chkShowAddWro.CheckStateChanged, chkShowAdd.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkShowMean_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowMean.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkShowMed_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowMed.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub
    Private Sub chkShowSent_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkShowSent.CheckStateChanged
        If Not mblnInitializeDone Then Exit Sub
        ShowControls()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'Ergebnisse übertragen
        mOptResult.CopyFrom(mCall_OptCur)
        ' Unlike OK, Cancel calls CalcCapt on the result after restoring the original values.
        mOptResult.CalcCapt()

        FormHide(Me, meintForm)
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Ergebnisse sichern
        OptionsGet(mOptResult)

        FormHide(Me, meintForm)
    End Sub

    Private Sub frmOutSimple_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Escape) Then
            ' Escape takes the same path as the Cancel button and marks the key as handled.
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If
    End Sub
    Private Sub frmOutSimple_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close by the user becomes a Cancel, and the close itself is cancelled. The form is
        ' then only hidden through FormHide and can be shown again by the next CallShow.
        If UserIsClosing(Me, e) Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Cancel = True
        End If
    End Sub
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        ' Cancelling the event keeps the form out of the standard help-cursor mode after the hint
        ' is shown.
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

End Class
