' A dialog for choosing which vocabulary fields to compare when searching for duplicate entries;
' the search itself runs on a background worker. CallShow builds one checkbox per language and one
' per selectable column of the vocabulary table, fits the form's height to them, loads saved
' options and shows the form. OK creates a clsTwins and starts bgwTwins, which calls its Start,
' reports progress in lblStatus and on completion disposes it. The result then either shows an
' error, goes through the cancel path, or saves the options and hides the form. Escape and a user
' close both go through cmdCancel_Click.
Option Explicit On
Option Strict On

Friend Class frmDBTwins
	Inherits System.Windows.Forms.Form
	
	Private Const meintForm As modForms.genuForm = modForms.genuForm.DBTwins
	
	''' <summary>
	''' False until the constructor ends, so the handlers that check it ignore changes made during
	''' setup. It is also passed to the size setters.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	Private mAct As clsAct
	Private mVF As clsVF
	Private mTwins As clsTwins
	
	''' <summary>
	''' Index 0 is unused. Slots 1 and 2 are the designer's language checkboxes, and higher slots
	''' are created at run time by CallShow.
	''' </summary>
	Friend chkField(2) As System.Windows.Forms.CheckBox
	''' <summary>
	''' Runs parallel to chkField with the same index, holding the field type behind each checkbox.
	''' </summary>
	Friend meintFieldType() As genuFT
	
	''' <summary>
	''' The number of checkbox slots created so far. It only grows, so later CallShow calls reuse
	''' slots. For example, if a first call sees 3 selectable columns this becomes 5; if a later
	''' call sees 1, mintNField is 3 and slots 4 and 5 are hidden.
	''' </summary>
	Private mintMField As Integer
	Friend mintNField As Integer
	
	
	Private mblnCalculating As Boolean
	Private mblnCancelClicked As Boolean
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
		mblnInitializeDone = EarlyInitializeDone()
		
		chkField(1) = chkField_1
		chkField(2) = chkField_2
		' Matches the two designer checkboxes already stored in chkField.
		mintMField = 2
		ReDim meintFieldType(mintMField)
		
		chkDel.Visible = False
		SetChk(chkDel, False)
		chkDelAuto.Visible = False
		chkDelAuto.Visible = False
		chkRigFill.Visible = False
		SetChk(chkRigFill, False)
		chkRigFillSty0.Visible = False
		
		CboFill(cboSetBookMode, Ty("Alle doppelten V+einträge#Den ersten {{Eintrag}} jeder Gruppe#Alle außer dem ersten {{Eintrag}} einer Gruppe#Den letzten {{Eintrag}} jeder Gruppe#Alle außer dem letzten {{Eintrag}} einer Gruppe§09759§"), 2)
		
		Ty(Me, ToolTip1, genuForm.DBTwins, Ty("Doppelte V+einträge suchen§00866§"), clsUserInterface.menuResolveMode.FirstTime)
		gColors.NewColors(Me, genuForm.DBTwins, clsColors.menuResolveMode.FirstTime)
		' From here on, the checkbox handlers react to changes.
		mblnInitializeDone = True
	End Sub
	
	Friend Sub CallShow(ByVal vAct As clsAct) 'UPGRADE_NOTE: vAct wurde aktualisiert. Geben Sie 'ByRef' im Deklarationsanweisung an, um Wertänderungen in der aufrufenden Prozedur zurückzugeben.
		Dim loDC As DataColumn
		Dim i, j, jMax As Integer
		Dim intYDist As Integer
		Dim intC_X As Integer
		Dim intP_Y As Integer
		Dim intH As Integer
		Dim vMaxWidth As Integer
		
		mAct = vAct
		mVF = vAct.mVF
		
		With pnlTwinField
			' Each added checkbox is placed this far below the previous one, using the designer's
			' gap between the first two as the spacing.
			intYDist = chkField(2).Top - chkField(1).Top
			intC_X = Pix(24)
			
			' The first two slots always stand for the two languages.
			For i = 1 To 2
				chkField(i).Text = mVF.Lang(i).Caption
				meintFieldType(i) = genuFT.VocEntry
			Next 
			mintNField = 2
			' Bookkeeping columns are skipped, and of the other columns only the four Sel types
			' get a checkbox.
			For Each loDC In mVF.mdtabVoc.Columns
				Select Case loDC.ColumnName
					Case "Nr"
						'Nicht hinzufügen
						
					Case "DateCreated"
						'Nicht hinzufügen
						
					Case "DateChanged"
						'Nicht hinzufügen
						
					Case "User_Filter"
						'Nicht hinzufügen
						
					Case "User_Sort"
						'Nicht hinzufügen
						
					Case Else 
						Select Case mVF.GetFieldType(loDC)
							Case genuFT.SelRef, genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
								
								mintNField = mintNField + 1
								' A new checkbox is made only when this call needs more slots than
								' have ever existed.
								If mintNField > mintMField Then
									mintMField = mintNField
									
									Dim chk As New System.Windows.Forms.CheckBox
									chk.Name = "chkField_" & DataStr(mintNField)
									chk.AutoSize = True
									InitializeChk(chk, chkField(1))
									AddHandler chk.CheckStateChanged, AddressOf chkField_CheckStateChanged
									pnlTwinField.Controls.Add(chk)
									' The position is read from the previous slot, so slots must
									' be created in order, and the array is grown only afterwards.
									SetBoundsLocation(chk, chkField(mintNField - 1).Left, chkField(mintNField - 1).Top + intYDist)
									chk.TabIndex = chkField(mintNField - 1).TabIndex + 1
									
									ReDim Preserve chkField(mintNField)
									chkField(mintNField) = chk
									ReDim Preserve meintFieldType(mintMField)
								End If
								meintFieldType(mintNField) = mVF.GetFieldType(loDC)
								chkField(mintNField).Visible = True
								' For a reference column, the caption comes from
								' TableOfIDRefColumn instead of the raw column name.
								If meintFieldType(mintNField) = genuFT.SelRef Then
									chkField(mintNField).Text = clsVF.TableOfIDRefColumn(loDC.ColumnName)
								Else 
									chkField(mintNField).Text = loDC.ColumnName
								End If
						End Select
				End Select
			Next loDC
			' Hides slots left over from an earlier call that had more columns.
			If mintNField < mintMField Then
				For i = mintNField + 1 To mintMField
					chkField(i).Visible = False
				Next 
			End If
			
			' Takes the bottom of the last used checkbox in form coordinates, or the settings
			' panel's bottom if that is lower. It then adds the button area's height, from
			' chkCaseSensitive's top to cmdOK's bottom, plus a margin of Pix(24).
			intP_Y = .Top + chkField(mintNField).Bottom
			intP_Y = MaxInt(intP_Y, Me.pnlTwinSettings.Bottom) + (cmdOK.Bottom - chkCaseSensitive.Top) + intC_X
		End With 
		
		' Converts the client height into a form height by adding the frame.
		Me.Height = intP_Y + (Me.Height - Me.ClientRectangle.Height)
		
		' Options are loaded before showing, so ShowControls sees the loaded check states.
		OptionsSet()
		
		modForms.gfrmFrame.ShowWithCmdGen(Me, genuForm.DBTwins)
	End Sub
	
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Return MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' Every size change passes through modForms before it is applied.
			modForms.SetAutoScaleModeOfSize(Me, Value, Me.mblnInitializeDone, genuForm.DBTwins, False)
			MyBase.Size = Value
		End Set
	End Property
	
	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			Return MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, Me.mblnInitializeDone, genuForm.DBTwins, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	
	Private Sub chkRigFill_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRigFill.CheckStateChanged
		If Not mblnInitializeDone Then Exit Sub
	End Sub
	
	Private Sub chkDel_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDel.CheckStateChanged
		If Not mblnInitializeDone Then Exit Sub
	End Sub
	
	
	''' <summary>
	''' Handles only the designer checkboxes; run-time checkboxes are wired with AddHandler in
	''' CallShow.
	''' </summary>
	Private Sub chkField_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkField_2.CheckStateChanged, chkField_1.CheckStateChanged
		If Not mblnInitializeDone Then Exit Sub
		
		ShowControls()
	End Sub
	
	Private Sub chkSetBook_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetBook.CheckedChanged
		ShowControls()
	End Sub
	
	Friend Sub ShowControls()
		Dim blnShow As Boolean
		
		' The word option boxes depend only on the two language fields; column checkboxes do not
		' affect them.
		blnShow = BlnOfChk(chkField(1)) Or BlnOfChk(chkField(2))
		chkWrd.Visible = blnShow
		chkPhr.Visible = blnShow
		chkSep.Visible = blnShow
		chkSty.Visible = blnShow
		chkMed.Visible = blnShow
		chkAdd.Visible = blnShow
		chkGap.Visible = blnShow
		
		blnShow = BlnOfChk(chkSetBook)
		lblWarning.Visible = blnShow
		cboSetBookMode.Visible = blnShow
	End Sub
	
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		' mTwins is set only while a search runs. During a search, Cancel asks clsTwins to stop
		' and leaves the form open. The completion handler then receives Cancel and calls back
		' here, with mTwins now Nothing, which hides the form.
		If Not (mTwins Is Nothing) Then
			mTwins.Cancel()
		Else 
			FormHide(Me, genuForm.DBTwins)
		End If
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' Disabled so a second click cannot start the worker while it is busy.
		cmdOK.Enabled = False
		mblnCalculating = True
		mblnCancelClicked = False
		lblStatus.Text = ""
		lblStatus.Visible = True
		mTwins = New clsTwins(mAct, Me)
		bgwTwins.RunWorkerAsync()
	End Sub
	
	Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		BTFActivated(Me, genuForm.DBTwins)
	End Sub
	
	Private Sub Form_Shown(ByVal eventSender As Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		BTFShown(Me, genuForm.DBTwins)
		MousePointerDefault()
		
		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
	End Sub
	
	Private Shared Sub InitializeChk(ByVal chkNew As System.Windows.Forms.CheckBox, ByVal chkModel As System.Windows.Forms.CheckBox)
		With chkNew
			.AutoSize = chkModel.AutoSize
			.BackColor = chkModel.BackColor
			.Cursor = chkModel.Cursor
			.Font = chkModel.Font
			.ForeColor = chkModel.ForeColor
			If Not chkNew.AutoSize Then .Size = chkModel.Size
			.Text = ""
		End With 
	End Sub
	
	Private Sub frmDBTwins_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' ChrW(27) is the Escape key.
		If e.KeyChar = ChrW(27) Then
			cmdCancel_Click(Me.cmdCancel, New System.EventArgs())
			e.Handled = True
		End If
	End Sub
	
	Private Sub frmDBTwins_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' A user close is turned into a cancel, and the close itself is cancelled, so the form is
		' hidden rather than closed.
		If UserIsClosing(Me, e) Then
			cmdCancel_Click(cmdCancel, New EventArgs())
			e.Cancel = True
		End If
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		gHelp.ShowHint(False, gWinOpt)
		e.Cancel = True
	End Sub
	
	Private Sub bgwTwins_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwTwins.DoWork
		' Runs on the worker thread. The result it returns is a clsTwins.menuResult, which
		' RunWorkerCompleted reads.
		Dim loBGWStatus As New clsBackgroundWorkerStatus(bgwTwins)
		e.Result = mTwins.Start(loBGWStatus)
		loBGWStatus.Dispose()
	End Sub
	
	Private Sub bgwTwins_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwTwins.ProgressChanged
		Dim loBGWStatus As clsBackgroundWorkerStatus
		
		' Progress reports without a status object leave the label unchanged.
		If e.UserState Is Nothing Then Exit Sub
		
		loBGWStatus = CType(e.UserState, clsBackgroundWorkerStatus)
		If loBGWStatus Is Nothing Then Exit Sub
		
		lblStatus.Text = Tx("~1: ~2", loBGWStatus.CurTask, loBGWStatus.Progress100Perc)
	End Sub
	
	Private Sub bgwTwins_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwTwins.RunWorkerCompleted
		Dim enuResult As clsTwins.menuResult
		Dim strErrMsg As String
		
		enuResult = CType(e.Result, clsTwins.menuResult)
		' The error message is read before Dispose, which releases mTwins.
		strErrMsg = mTwins.mstrErrMsg
		
		mTwins.Dispose()
		mTwins = Nothing
		
		MousePointerDefault()
		cmdOK.Enabled = True
		lblStatus.Visible = False
		mblnCalculating = False
		
		Select Case enuResult
			Case clsTwins.menuResult.ErrMsg
				MsgBoxWithProgramTitle(strErrMsg, MsgBoxStyle.OkOnly)
				
			Case clsTwins.menuResult.Cancel
				'Die Cancel-Methode wurde vom Benutzer aufgerufen
				cmdCancel_Click(Nothing, Nothing)
				
			Case clsTwins.menuResult.OK
				' Options are saved only after a successful search.
				OptionsGet()
				FormHide(Me, genuForm.DBTwins)
		End Select
	End Sub
	
	Private Sub OptionsSet()
		With mAct.mOpt
			.SetToFrm(Me)
		End With 
		ShowControls()
	End Sub
	
	Private Sub OptionsGet()
		With mAct.mOpt
			.GetFromFrm(Me)
		End With 
	End Sub
	
End Class
