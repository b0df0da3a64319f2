' Displays a user's learning statistics: totals and averages from the user record,
' per-training-type figures chosen in a combo box, per-folder vocabulary figures gathered by
' scanning the user's training files, and a history diagram drawn as daily or weekly bars or as a
' cumulative line with a hover tooltip. CallShow fills everything through ShowUser. DiaCalc turns
' the cumulative history into per-pixel values in mDia and the drag arrays, which picDiagram_Paint
' and picDiagram_MouseMove then only read. The counter mintChanging is shared by these methods:
' while it is raised, DiaCalc, painting and the train-type handler return at once, so control
' changes made in code do not trigger recalculation. DiaCalc also needs the form to be visible,
' which is why it runs again from the Shown event.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Friend Class frmInfoUser
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Form identifier passed to the shared modForms, colour and option helpers so they treat this
	''' form as the user-info window.
	''' </summary>
	Private Const meintForm As modForms.genuForm = modForms.genuForm.InfoUser
	''' <summary>
	''' Set from modMain.EarlyInitializeDone during construction and True at its end; every event
	''' handler returns while it is False, so events raised during setup do nothing.
	''' </summary>
	Private mblnInitializeDone As Boolean
	''' <summary>
	''' Slot 0 holds the totals over all folders; slots 1 to mintNStat each hold one folder's
	''' counts, matched case-insensitively by folder name.
	''' </summary>
	Private mStat() As clsInfoUserStat
	Private mintNStat As Integer
	''' <summary>
	''' Allocated upper bound of mStat; it only grows, so slots beyond mintNStat are left as an
	''' earlier ShowUser run filled them.
	''' </summary>
	Private mintMStat As Integer
	''' <summary>
	''' Value subtracted from every point in line mode and passed to the Y-axis drawing, so the line
	''' chart need not start at zero; stays 0 in bar mode.
	''' </summary>
	Private mintYAxisMin As Integer
	''' <summary>
	''' Indexed by absolute picture-box x pixel (axis offset plus scale pixel); holds the date shown
	''' in the tooltip for that pixel, with 0 meaning no data.
	''' </summary>
	Private mintDragValX() As Integer
	''' <summary>
	''' Value shown in the tooltip for the same pixel, in the units of the selected Y option; 0
	''' means there is nothing to show.
	''' </summary>
	Private mintDragValY() As Integer
	
	Friend Const mshoN_OPT_Y_AXIS As Short = 6
	''' <summary>
	''' A counter rather than a flag, so nested raises and lowers pair up; while it is above zero,
	''' DiaCalc, the paint handler and the train-type handler skip their work.
	''' </summary>
	Private mintChanging As Integer
	Private mDia As New clsDia(clsDia.menuType.User)
	''' <summary>
	''' Supplies the predefined X scales per period tab and the candidate Y scales DiaCalc chooses
	''' from; mDia receives copies of the chosen scales plus the per-pixel values.
	''' </summary>
	Private mDiaSkals As New clsDiaSkals(clsDia.menuType.User)
	''' <summary>
	''' True only after DiaCalc has finished filling mDia; cleared at the start of a recalculation
	''' so a paint in between draws nothing.
	''' </summary>
	Private blnDiaShow As Boolean
	
	''' <summary>
	''' Gives the six Y-axis radio buttons array access, so DiaCalc and the tooltip code can find
	''' the checked one by index.
	''' </summary>
	Friend optYAxis(mshoN_OPT_Y_AXIS - 1) As System.Windows.Forms.RadioButton
	
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		clsMonoProblem.InitializeComponent2(Me)
		
		optYAxis(0) = optYAxis_0
		optYAxis(1) = optYAxis_1
		optYAxis(2) = optYAxis_2
		optYAxis(3) = optYAxis_3
		optYAxis(4) = optYAxis_4
		optYAxis(5) = optYAxis_5
		
		mblnInitializeDone = modMain.EarlyInitializeDone()
		
		cmdSubmitStat.Visible = False
		
		' An upper bound of width + 1 covers every pixel index 0 to width that DiaCalc clears.
		ReDim mintDragValX(picDiagram.ClientRectangle.Width + 1)
		ReDim mintDragValY(picDiagram.ClientRectangle.Width + 1)
		
		' Starts with room for the totals slot and one folder; ShowUser enlarges the array as more
		' folders are found.
		mintMStat = 1
		ReDim mStat(mintMStat)
		mStat(0) = New clsInfoUserStat("")
		
		Ty(Me, ToolTip1, meintForm, Ty("Anwender-Info§02077§"), clsUserInterface.menuResolveMode.FirstTime)
		lblFirstLoginCapt.Text = Ty("Beginn der Arbeit mit dem+V+trainer:§08296§")
		lblSitCapt.Text = Ty("Anzahl der V+trainer-Sitzungen:§08297§")
		
		gColors.NewColors(Me, meintForm, clsColors.menuResolveMode.FirstTime)
		picDiagram.BackColor = gColors(clsColors.menuType.DiaBg)
		picDiagram.ForeColor = gColors(clsColors.menuType.DiaCoor)
		
		' Raised while the initial tab and combo selection are set, so handlers that check the
		' counter do not react.
		mintChanging = mintChanging + 1
		SetTab(tabStatistic, 1)
		
		cboTrainType.Items.Clear()
		Dim i As Integer
		' Training types are numbered 1 to 10; combo index n stands for type n + 1, which
		' cboTrainType_SelectedIndexChanged relies on.
		For i = 1 To 10
			cboTrainType.Items.Add(modForms.gfrmFrame.NameOfTrainType(CType(i, modMain.genuTT)))
		Next i
		SetCbo(cboTrainType, 0)
		mintChanging = mintChanging - 1
		
		cmdCheat.Visible = False
		
		mblnInitializeDone = True
	End Sub
	
	Friend Sub CallShow()
		' Restoring saved window options may change tabs and radio buttons; the raised counter
		' keeps DiaCalc from running on each of those changes.
		mintChanging = mintChanging + 1
		
		OptionsSet()
		
		mintChanging = mintChanging - 1
		
		' ShowUser fills the labels and folder statistics before ShowControls runs and before the
		' form is shown.
		ShowUser(modMain.gUser)
		ShowControls()
		
		modForms.gfrmFrame.ShowWithCmdGen(Me, meintForm)
	End Sub
	
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
			' The scaling helper is told about the new size before the base property applies it,
			' with mblnInitializeDone telling it whether setup is complete.
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
	End Property

	Public Shadows Property ClientSize() As System.Drawing.Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As System.Drawing.Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
	End Property

	Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Activated
		modForms.BTFActivated(Me, meintForm)
	End Sub
	
	Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
		Dim strMsg As String
		
		Dim i As Integer
		Dim strTime As String
		
		modForms.BTFShown(Me, meintForm)
		
		' The first diagram calculation happens here because DiaCalc returns without drawing while
		' the form is not yet visible.
		DiaCalc(modMain.gUser)
		
		modCommonControl.MousePointerDefault()
		
		' Geburtstagsnachricht?
		If gUser.mintSession > gUser.mintLastCongratSession Then
            ' Walks from the current session count down to just above the last congratulated one,
            ' so only the highest milestone passed is announced, and lower milestones skipped on
            ' the way are not shown later. Example: session 53 with the last congratulation at 20
            ' stops at 50, shows the "over 50 times" text and records 50.
            For i = gUser.mintSession To gUser.mintLastCongratSession + 1 Step -1
                Select Case i
                    Case 25, 50, 75, 100, 150, 200, 250, 300, 400, 500, 600, 700, 800, 900, 1000, 1250, 1500, 1750, 2000, 2500, 3000, 3500, 4000, 4500, 5000, 6000, 7000, 8000, 9000, 10000, 15000, 20000, 25000, 30000, 40000, 50000, 100000
                        strMsg = Ty("Herzlichen Glückwunsch!§02078§") & vbCrLf & vbCrLf
                        ' An exact match means the milestone was reached in this very session;
                        ' otherwise the wording says the count has been exceeded.
                        If i = gUser.mintSession Then
                            strMsg = strMsg & Tx(Ty("Sie haben jetzt ~1-mal mit dem+V+trainer trainiert.§02079§") & " ", CultStr(i, True))
                        Else
                            strMsg = strMsg & Tx(Ty("Sie haben über ~1-mal mit dem+V+trainer trainiert.§02080§") & " ", CultStr(i, True))
                        End If
                        strMsg = strMsg & Ty("Wenn Ihnen das Programm gefällt und beim Sprachenlernen eine Hilfe ist, dann empfehlen Sie es bitte weiter!§02081§")
                        modMain.MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.Information)
                        gUser.mintLastCongratSession = i
                        ' Saved at once so the same milestone is not announced again at the next
                        ' start.
                        SaveUser(gUser)
                        Exit For
                End Select
            Next i
		End If
		
		' gescheiterte Anmeldung?
		If gUser.mdtmLastLoginFail > DtmMinValue() Then
			' A failure less than five minutes old is not reported; the block after this one
			' clears it anyway, so it is not shown later either.
			If Now.Subtract(gUser.mdtmLastLoginFail).TotalMinutes > 5 Then
				strTime = CultStrOfTime(gUser.mdtmLastLoginFail)
				' Uses the date-and-time text for a failure on an earlier day and the time-only
				' text for one from earlier today.
				If Now.Date <> gUser.mdtmLastLoginFail.Date Then
					strMsg = Tx(Ty("Hinweis: Am ~1 um ~2 Uhr hat jemand versucht, sich mit Ihrem Kürzel in den+V+trainer einzuloggen, aber ein falsches Passwort eingegeben.§02082§"), CultStr(gUser.mdtmLastLoginFail, False), strTime)
				Else
					strMsg = Tx(Ty("Hinweis: Heute um ~1 Uhr hat jemand versucht, sich mit Ihrem Kürzel in den+V+trainer einzuloggen, aber ein falsches Passwort eingegeben.§02083§"), strTime)
				End If
				strMsg = strMsg & vbCrLf & vbCrLf & Ty("Ändern Sie ggf. Ihr Passwort, um Ihre Lernergebnisse vor unerwünschtem Zugriff zu schützen!§02084§")
				modMain.MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
				gUser.mdtmLastLoginFail = DtmMinValue()
			End If
		End If
        ' Clears a recorded failure in gUser in every case, including one too recent to be
        ' reported above.
        If gUser.mdtmLastLoginFail > DtmMinValue() Then
            gUser.mdtmLastLoginFail = DtmMinValue()
        End If

		gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
		
		' nicht das X-Button anklicken
		SecureSetFocus(cmdOK)
		
	End Sub
	
	Private Sub ShowControls()
		' Weekly grouping only applies to the bar view (tab index 0), so the check box is hidden
		' for the line view.
		chkWeekly.Visible = (tabGraphType.SelectedIndex = 0)
	End Sub
	
	Private Sub cboFolder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFolder.SelectedIndexChanged
		If Not mblnInitializeDone Then Exit Sub
		
		Dim blnFound As Boolean
		Dim i As Integer
		Dim stat As clsInfoUserStat = Nothing
		Dim strFolder As String
		
		Try
			' Gesamt oder einen Ordner entnehmen
			blnFound = False
			' Nothing is looked up when no entry is selected; the labels then fall back to zeros
			' and dashes.
			If cboFolder.SelectedIndex >= 0 And mintNStat >= 0 Then
				strFolder = cboFolder.Text.ToUpper()
				' The search starts at slot 0, so the combo entry for all languages finds the
				' totals slot by its name.
				For i = 0 To mintNStat
					stat = mStat(i)
					If stat.mstrFolder.ToUpper() = strFolder Then
						blnFound = True
						Exit For
					End If
				Next i
			End If
			
			If blnFound Then
				lblnVoc.Text = CultStr(stat.mintNVoc, True)
				lblLearned.Text = CultStr(stat.mintNLearned, True)
				If stat.mintNLearned > 0 Then
					' The sums divided by the number of learned entries give the average rating
					' value, the average age in days since last learned, and the average units;
					' with no learned entries dashes are shown instead of dividing by zero.
					lblVal.Text = CultStr(stat.mintValueSum / stat.mintNLearned, 0, False)
					lblAge.Text = CultStr(stat.mintAgeSum / stat.mintNLearned, 0, False)
					lblUnits.Text = CultStr(stat.mintUnitSum / stat.mintNLearned, 2, False)
				Else
					lblVal.Text = "--"
					lblAge.Text = "--"
					lblUnits.Text = "--"
				End If
			Else
				lblnVoc.Text = CultStr(0, True)
				lblLearned.Text = CultStr(0, True)
				lblVal.Text = "--"
				lblAge.Text = "--"
				lblUnits.Text = "--"
			End If
		Catch exc As Exception

		End Try
	End Sub
	
	Private Sub cboTrainType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTrainType.SelectedIndexChanged
		If Not mblnInitializeDone Then Exit Sub
		
		Try
			If mintChanging > 0 Then Exit Sub
			' The combo index is shifted by one because types are numbered from 1, and clamped to
			' 1 to 10, so a missing selection (-1 becomes 0) reads type 1.
			Dim intType As Integer = modCommonVar.MinMaxInt(cboTrainType.SelectedIndex + 1, 1, 10)
			Dim intHours, intMinutes As Integer
			lblUnit2.Text = CultStr(gUser.mStatOfTrain(intType).mintUnit, True)
			If gUser.mStatOfTrain(intType).mintUnit > 0 Then
				' Average words per unit; left blank when there are no units, to avoid dividing by
				' zero.
				lblWordsAvg2.Text = CultStr(gUser.mStatOfTrain(intType).mintUnitVoc / gUser.mStatOfTrain(intType).mintUnit, 2, False)
			Else
				lblWordsAvg2.Text = ""
			End If
			
			' Intervall korrekt anzeigen
			intHours = 3600 * 100
			' Time is stored in hundredths of a second: 360000 per hour and 6000 per minute.
			' Example: 4000000 gives Int(11.1) = 11 hours and Int(40000 / 6000) = 6 minutes, shown
			' as 11:06.
			intHours = Int(gUser.mStatOfTrain(intType).mintTime / intHours)
			intMinutes = Int((gUser.mStatOfTrain(intType).mintTime - intHours * 3600 * 100) / 6000)
			lblTime2.Text = CultStr(intHours) & ":" & CultStrDigits(intMinutes, 2, True)
			
		Catch exc As Exception

		End Try
	End Sub
	
	
	Private Sub chkWeekly_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWeekly.CheckStateChanged
		If Not mblnInitializeDone Then Exit Sub
		
		DiaCalc(modMain.gUser)
		
	End Sub
	
	Private Sub cmdCheat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheat.Click
		Dim intNStat As Integer
		Dim intDate As Integer
		Dim i As Short
		Dim intPoints As Integer
		Dim intTime As Integer
		Dim intUnit As Integer
		Dim intUnitVoc As Integer
		Dim intSession As Integer
		Dim intVocLearn As Integer
		Dim intEdit As Integer
        Dim intEditPoints As Integer
        Dim sngRnd As Single
        Dim sngF As Single

		' Replaces the user's history with 1300 generated records; this button is hidden in the
		' constructor.
		gUser.mintNHistory = 1300
		ReDim gUser.mHistory(gUser.mintNHistory)

		intNStat = 0

		intPoints = 0
		intTime = 0
		intUnit = 0
		intUnitVoc = 0
		intSession = 0
		intVocLearn = 0
		intEdit = 0
        intEditPoints = 0

		' Each record is created with the running totals before this pass adds to them, so record
		' 1 is all zeros and the totals never decrease, matching the cumulative form DiaCalc
		' expects.
		For i = 1 To gUser.mintNHistory
			gUser.mHistory(i) = New clsUserHistory(0, intSession, intUnit, intTime, intPoints, intUnitVoc, intNStat, intVocLearn, intEdit, intEditPoints)
			
			sngRnd = RndSng(0, 1)
			sngF = 40 * sngRnd
			intPoints = intPoints + CInt(Int(sngF))
			intVocLearn = intVocLearn + CInt(Int(RndSng(0, sngF)))
			intUnitVoc = intUnitVoc + CInt(sngF * RndSng(0.5, 0.8))
			intNStat = intNStat + CInt(sngF * RndSng(20, 40))
			intTime = intTime + CInt(sngF * RndSng(800, 2000))
			intUnit = intUnit + RndInt(1, 2)
			intSession = intSession + 1
			
			' About three passes in ten also add edited entries and their points.
			If RndBool(0.3) Then
				sngF = RndSng(0, 20)
                intEdit = intEdit + CInt(Int(sngF))
                intEditPoints = intEditPoints + CInt(Int(sngF) * RndSng(10, 20))
			End If
			
		Next i

		' Dates are assigned from the newest record backwards, starting today; Int(1 / r) with r
		' between 0.4 and 1 steps back one day, or two days when r is at most 0.5.
		intDate = IntOfDtm(Now)
		For i = gUser.mintNHistory To 1 Step -1
			gUser.mHistory(i).mintDate = intDate
			sngRnd = RndSng(0.4, 1)
			intDate = CInt(intDate - Int(1 / sngRnd))
		Next i

		' The user's overall counters are set to the final running totals so they agree with the
		' last history record.
		With gUser
			.mintSession = intSession
            .mStatOfMode(0) = New clsUserStatSum(intUnit, intTime, intPoints, intUnitVoc, intNStat)
			.mintVocLearn = intVocLearn
			.mintEditVoc = intEdit
            .mintEditPoints = intEditPoints
		End With

		SaveUser(gUser)

		DiaCalc(gUser)
	End Sub
	
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		' Pending control validation is completed and the window options are stored before the
		' form is hidden and closed.
		modCommonControl.ValidateControls(Me)
		OptionsGet()
		FormHide(Me, meintForm)
		modCommonControl.FormClose(Me)
	End Sub
	
	Private Sub frmInfoUser_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		' Character 27 (Escape) acts like the OK button.
		If e.KeyChar = ChrW(27) Then
			cmdOK_Click(Nothing, Nothing)
			e.Handled = True
		End If
	End Sub
	
	
	Private Sub frmInfoUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' When UserIsClosing reports True, the close goes through the OK path, which stores
		' options and closes the form, and this close event itself is cancelled.
		If modCommonControl.UserIsClosing(Me, e) Then
			cmdOK_Click(Nothing, Nothing)
			e.Cancel = True
		End If
	End Sub
	
	''' <summary>
	''' Fills the labels from the user record, then scans the training folder to build per-folder
	''' and total vocabulary statistics and loads them into cboFolder.
	''' </summary>
	Private Sub ShowUser(ByVal vUser As clsUser)
		
		Dim blnFound As Boolean
		
		Dim intBlockIndex As Integer
		Dim strAllLang As String
		Dim strStatFile As String
		Dim strFolder As String
		Dim strVocFile As String
		Dim intToday As Integer
		Dim files() As String
		Dim intHours As Integer
		Dim intMinutes As Integer
		Dim vVocIDItems As clsVocIDItems(Of clsFilterSort)
		Dim strFileTo As String
		
		Dim i, intIndex, intChanging, lngHash As Integer
		
		Dim hash As clsHashItem
		Dim objTrainResult As clsTrainResult
		Dim vsf As clsFilterSort
		
		Try
			' Used both as the name of the totals slot and as the combo entry for all folders,
			' which is how the two are matched later.
			strAllLang = " - " & Ty("alle Sprachen§02096§") & " - "
			' Saved so the counter can be restored if an exception leaves it raised.
			intChanging = mintChanging
			modCommonControl.MousePointerHourglass()
			
			ShowTitle(vUser)
			
			lblFirstLogin.Text = CultStr(vUser.mdtmFirstLogin, False)
			lblSit.Text = CultStr(vUser.mintSession, True)
			
			With vUser.mStatOfMode(0)
				lblUnit.Text = CultStr(.mintUnit, True)
				If .mintUnit > 0 Then
					lblWordsAvg.Text = CultStr(.mintUnitVoc / .mintUnit, 2, False)
				Else
					lblWordsAvg.Text = ""
				End If
				
				' Intervall korrekt anzeigen
				intHours = 3600 * 100
				intHours = Int(.mintTime / intHours)
				intMinutes = Int((.mintTime - intHours * 3600 * 100) / 6000)
				lblTime.Text = CultStr(intHours) & ":" & CultStrDigits(intMinutes, 2, True)
			End With
			
			lblVoc.Text = CultStr(vUser.mintEditVoc, True)
			lblPoints.Text = CultStr(vUser.mStatOfMode(0).mintPoints, True)
			lblVocPoints.Text = CultStr(vUser.mintEditPoints, True)
			' The total score is the training points of mode 0 plus the points for edited entries.
			lblPointsSum.Text = CultStr(vUser.mStatOfMode(0).mintPoints + vUser.mintEditPoints, True)
			
			' Refreshes the per-type labels for the currently selected training type.
			cboTrainType_SelectedIndexChanged(cboTrainType, New System.EventArgs())
			
			' The diagram is recalculated here only when the diagram tab is showing.
			If tabStatistic.SelectedIndex = 1 Then
				DiaCalc(modMain.gUser)
			End If
			
			Dim vVFUserOpt As New clsVFUserOpt
			' Lives across all files and is checked before counting, so an entry whose hash
			' appears in several training files adds to the learned statistics only once, in the
			' folder met first; mintNVoc is summed per file without this check.
			Dim vHash As New clsHashItems(Of clsHashItemEmpty)
			
			intToday = IntOfDtm(Now)
			' Folder slots are refilled from scratch on every call; slot 0 is rebuilt after the
			' scan.
			mintNStat = 0
			files = modCommonFile.SecureGetFiles(vUser.mstrPathTrain, modCommonFile.WithSuffix("*", gstrSUFFIX_TO(modMain.genuVersion.V5)))
			If Not files Is Nothing Then
				For Each strFileTo In files
					strVocFile = modCommonFile.FileOf(strFileTo)
					strStatFile = modCommonFile.ChangeSuffix(strVocFile, gstrSUFFIX_TO(modMain.genuVersion.V5), gstrSUFFIX_TF(modMain.genuVersion.V5))
					' A training file is only counted when its companion statistics file with the
					' TF suffix exists.
					If modCommonFile.FileExists(vUser.mstrPathTrain, strStatFile) Then
						' VF-Datei laden
						vVFUserOpt.Load(modMain.genuVersion.V5, modCommonFile.PathAndFile(vUser.mstrPathTrain, modCommonFile.WithSuffix(strVocFile, gstrSUFFIX_TO(modMain.genuVersion.V5))))
						strFolder = vVFUserOpt.mstrFolder
						
						' Statistik
						blnFound = False
						' Linear, case-insensitive search for an existing slot for this folder.
						If mintNStat > 0 Then
							For intBlockIndex = 1 To mintNStat
								If strFolder.ToUpper() = mStat(intBlockIndex).mstrFolder.ToUpper() Then
									blnFound = True
									Exit For
								End If
							Next intBlockIndex
						End If
						If Not blnFound Then
							mintNStat = mintNStat + 1
							' Grows the array one slot at a time, keeping the existing slots.
							If mintNStat > mintMStat Then
								mintMStat = mintNStat
								ReDim Preserve mStat(mintMStat)
							End If
							mStat(mintNStat) = New clsInfoUserStat(strFolder)
							intBlockIndex = mintNStat
						End If
						With mStat(intBlockIndex)
							.mintNVoc = .mintNVoc + vVFUserOpt.mintNVoc
						End With
						
						vVocIDItems = New clsVocIDItems(Of clsFilterSort)
						vVocIDItems.Load(modMain.genuVersion.V5, vUser.mstrPathTrain & modCommonFile.ChangeSuffix(strVocFile, gstrSUFFIX_TO(modMain.genuVersion.V5), gstrSUFFIX_TF(modMain.genuVersion.V5)))
						For i = 1 To vVocIDItems.Count
							vsf = vVocIDItems.ItemOfIndex(i)
							lngHash = vsf.mintLastHash
							
							' entspricht den Filter-Bedingungen?
							objTrainResult = gUser.mTrainResults.ItemOfHash(lngHash, False)
							If Not objTrainResult Is Nothing Then
								If Not vHash.HasItemOfHash(lngHash) Then
									hash = vHash.ItemOfHash(lngHash, True)

									With mStat(intBlockIndex)
										.mintNLearned = .mintNLearned + 1
										.mintValueSum = .mintValueSum + objTrainResult.Value
										.mintUnitSum = .mintUnitSum + objTrainResult.Units
										' Age is the number of days from the entry's last learning
										' date to today, both as day numbers from IntOfDtm.
										.mintAgeSum = .mintAgeSum + (intToday - IntOfDtm(objTrainResult.LastLearned.Date))
									End With
								End If
							End If
						Next i
					End If
				Next
			End If
			
			' Gesamtstatistik ermitteln
			mStat(0) = New clsInfoUserStat(strAllLang)
			' The totals slot was just recreated empty, so the totals are summed afresh from the
			' folder slots each time.
			If mintNStat > 0 Then
				For intBlockIndex = 1 To mintNStat
					With mStat(intBlockIndex)
						mStat(0).mintNVoc = mStat(0).mintNVoc + .mintNVoc
						mStat(0).mintNLearned = mStat(0).mintNLearned + .mintNLearned
						mStat(0).mintValueSum = mStat(0).mintValueSum + .mintValueSum
						mStat(0).mintAgeSum = mStat(0).mintAgeSum + .mintAgeSum
						mStat(0).mintUnitSum = mStat(0).mintUnitSum + .mintUnitSum
					End With
				Next intBlockIndex
			End If
			
			mintChanging = mintChanging + 1
			cboFolder.Items.Clear()
			' With exactly one folder the totals entry would repeat that folder, so it is offered
			' only for zero or several folders.
			If mintNStat <> 1 Then
				cboFolder.Items.Add(strAllLang)
			End If
			If mintNStat > 0 Then
				For intBlockIndex = 1 To mintNStat
					cboFolder.Items.Add(mStat(intBlockIndex).mstrFolder)
				Next intBlockIndex
			End If
			' Prefers the totals entry; with a single folder, the first item, that folder, is
			' selected.
			If cboFolder.Items.Count > 0 Then
				blnFound = False
				For intIndex = 0 To cboFolder.Items.Count - 1
					If ObjStr(cboFolder.Items.Item(intIndex), "", "") = strAllLang Then
						SetCbo(cboFolder, intIndex)
						blnFound = True
						Exit For
					End If
				Next intIndex
				If Not blnFound Then
					SetCbo(cboFolder, 0)
				End If
			End If
			mintChanging = mintChanging - 1
			
			' Called explicitly so the labels refresh even when the selected index did not change.
			cboFolder_SelectedIndexChanged(cboFolder, New System.EventArgs())
			
		Catch exc As Exception
			' On failure the counter is put back to its value on entry; the labels may be only
			' partly filled.
			mintChanging = intChanging
		Finally
			modCommonControl.MousePointerDefault()
		End Try
	End Sub
	
	''' <summary>
	''' Rebuilds the diagram data from the user's cumulative history records. It takes the X scale
	''' from the period tab and the Y quantity from the radio buttons, and maps each record to a
	''' pixel. It then converts cumulative totals to per-day or per-week amounts in bar mode, or
	''' lowers them by a rounded minimum in line mode, and finally chooses a predefined Y scale that
	''' holds all values.
	''' </summary>
	Private Sub DiaCalc(ByVal vUser As clsUser)
		
		Dim shoObjIndex As Short
		Dim shoUnit As Short
		Dim intToday As Integer = IntOfDtm(Now)
		Dim intYMin, intMax, intAdd, intOld As Integer
		Dim intWD As Integer
		Dim intIndex, intX, intY, intX1, intX2 As Integer
		Dim intObj As Integer
		Dim intDate As Integer
		Dim dowDate As System.DayOfWeek
		Dim strOld As String

		Dim intI As Integer
		Dim intI1 As Integer
		Dim intI0 As Integer
		Dim intX0, intXO, intXU As Integer
		Dim intIChanging As Integer
		
		Try
			' Wenn es bereits läuft, nichts tun
			If mintChanging > 0 Then Exit Sub
			
			' Saved so the catch block can restore the counter.
			intIChanging = mintChanging
			
			' Wenn noch nicht geladen, nichts tun
			If Not Me.Visible Then
				Exit Sub
			End If
			
			' Alte Grafik löschen
			mDiaSkals.ClearTempValues()
			
			' Falls Picturebox verkleinert wurde, Skala anpassen
			mDiaSkals.GetSize(picDiagram)
			' Scales are re-measured against the picture box so a resized box is drawn with
			' matching pixel widths.
			mDia.GetSize(picDiagram)
			
			' Stops the paint handler from drawing half-built data while this runs.
			blnDiaShow = False
			picDiagram.Invalidate()
			
			' Optionslistenfeld ermitteln
			For shoUnit = 0 To mshoN_OPT_Y_AXIS - 1
				' Leaves the index of the last checked option, or 0 if none is checked.
				If BlnOfOpt(optYAxis(shoUnit)) Then
					shoObjIndex = shoUnit
				End If
			Next shoUnit
			
			
			mintChanging = mintChanging + 1
			
			' The Y axis sits 13% in from the left edge; the baseline sits at 85% of the height.
			mDia.mintOffsetX = 0.13 * picDiagram.ClientRectangle.Width
			mDia.mintOffsetY = 0.85 * picDiagram.ClientRectangle.Height
			
			' Zeitskala übertragen
			intIndex = tabPeriod.SelectedIndex + 1
			' Period tab n uses the predefined X scale n + 1.
			mDia.mDiaSkalX.CopyFrom(mDiaSkals.mDiaX(intIndex))
			
			mDia.ClearValues()
			' Pixel values and tooltip data are cleared, so pixels without a record in range stay
			' 0.
			For intX = 0 To picDiagram.ClientRectangle.Width
				mintDragValX(intX) = 0
				mintDragValY(intX) = 0
            Next intX
            For intX = 0 To mDia.mDiaSkalX.mintWidth_Px
                mDia.mintVal(intX) = 0
            Next intX

            intMax = 0
            intYMin = 0

            For intObj = 1 To vUser.mintNHistory
                With vUser.mHistory(intObj)

                    ' Ergebnis in Pixel ausdrücken
                    If BlnOfChk(chkWeekly) And tabGraphType.SelectedIndex = 0 Then
                        ' In weekly bar mode each record is moved to the Sunday ending its week,
                        ' never past today. Example: a Wednesday (DayOfWeek 3) gets 7 - 3 = 4 days
                        ' added; a Sunday stays where it is.
                        If .DayOfWeek = System.DayOfWeek.Sunday Then
                            intWD = 0
                        Else
                            intWD = 7 - .DayOfWeek
                        End If
                        intX = mDia.mDiaSkalX.XDayOfDate(MinInt(.mintDate + intWD, intToday), intToday)
                    Else
                        intX = mDia.mDiaSkalX.XDayOfDate(.mintDate, intToday)
                    End If

                    ' Y-Achse zuordnen
                    Select Case shoObjIndex
                        ' Selects the history field for the checked option; time is turned into
                        ' minutes (hundredths of a second divided by 6000) and the rating value is
                        ' divided by 100.
                        Case 0
                            intOld = .mintPoints
                        Case 1
                            intOld = .mintTime \ 6000
                        Case 2
                            intOld = .mintUnitVoc
                        Case 3
                            intOld = .mintVocLearn
                        Case 4
                            intOld = .mintValue \ 100
                        Case 5
                            intOld = .mintEditVoc
                    End Select

                    ' Werte eintragen
                    If mDia.mDiaSkalX.ContainsValue(intX) Then
                        ' Records that fall on the same pixel overwrite one another, so the last
                        ' one in history order wins. intYMin ends up as the largest value inside
                        ' the range, despite its name.
                        intX0 = mDia.mDiaSkalX.PixOfValue(intX)
                        If mDia.mDiaSkalX.ContainsPix(intX0) Then
                            mDia.mintVal(intX0) = intOld
                            If intOld > intYMin Then
                                intYMin = intOld
                            End If
                            ' The tooltip arrays are indexed by absolute pixel, hence the offset
                            ' added to the scale pixel.
                            mintDragValX(mDia.mintOffsetX + intX0) = .mintDate
                            mintDragValY(mDia.mintOffsetX + intX0) = mDia.mintVal(intX0)
                        End If
                    ElseIf intX < mDia.mDiaSkalX.msngMin Then
                        intMax = MaxInt(intMax, intOld)
                    End If

                End With
            Next intObj

            mintYAxisMin = 0
            strOld = ""
            ' In line mode the Y axis starts at a rounded value below the starting level. If the
            ' starting level and the visible maximum differ in digit count, the level's first
            ' digit followed by zeros is used: 3456 with maximum 12000 gives 3000. Otherwise as
            ' many trailing digits are zeroed as Int((max - level) / 10) has digits: level 3456
            ' with maximum 3980 gives 52, two digits, so 3400.
            If tabGraphType.SelectedIndex = 1 And intMax > 0 Then
                If Len(DataStr(intMax)) <> Len(DataStr(intYMin)) Then
                    mintYAxisMin = DataInt(VB.Left(DataStr(intMax), 1) & New String("0"c, Len(DataStr(intMax)) - 1), 0)
                Else
                    strOld = New String("0"c, Len(DataStr(Int((intYMin - intMax) / 10))))
                    mintYAxisMin = DataInt(VB.Left(DataStr(intMax), Len(DataStr(intMax)) - Len(strOld)) & strOld, 0)
                End If
            End If

            intOld = intMax
            If tabGraphType.SelectedIndex > 0 Then
                ' An empty first pixel takes the level from before the range, so the line starts
                ' there instead of at zero.
                If mDia.mintVal(0) = 0 Then
                    mDia.mintVal(0) = intOld
                End If
                For intX = 0 To mDia.mDiaSkalX.mintWidth_Px
                    With mDia
                        .mintVal(intX) = .mintVal(intX) - mintYAxisMin
                    End With
                Next intX
            Else
                ' Werte ersetzen
                For intX = 0 To mDia.mDiaSkalX.mintWidth_Px
                    ' Bar mode turns cumulative values into increases: each non-empty pixel minus
                    ' the previous non-empty value, starting from the level before the range.
                    ' Example: level 100 with pixels 200, 0, 260 becomes 100, 0, 60.
                    If mDia.mintVal(intX) <> 0 Then
                        intAdd = mDia.mintVal(intX)
                        With mDia
                            .mintVal(intX) = .mintVal(intX) - intOld
                        End With
                        mintDragValY(mDia.mintOffsetX + intX) = mDia.mintVal(intX)
                        intOld = intAdd
                    End If
                Next intX
                ' Werte hochdrücken
                If BlnOfChk(chkWeekly) And tabGraphType.SelectedIndex = 0 Then
                    ' For weekly bars, each week's amount, stored at its Sunday pixel (or
                    ' today's), is spread back over the pixels of the whole week.
                    With mDia.mDiaSkalX
                        ' Dates are OLE Automation day numbers, as FromOADate shows. Only Sundays
                        ' and today start any work: the week begins six days before a Sunday, or
                        ' on the Monday of the current week for today.
                        For intDate = vUser.mHistory(1).mintDate To intToday
                            dowDate = Date.FromOADate(intDate).DayOfWeek
                            If dowDate = System.DayOfWeek.Sunday Then
                                intX1 = intDate - 6
                            ElseIf intDate = intToday Then
                                intX1 = intDate + (1 - CInt(dowDate))
                            Else
                                Continue For
                            End If
                            intX2 = MinInt(intX1 + 6, intToday)
                            intX0 = .XDayOfDate(intX1, intToday)
                            intXO = .XDayOfDate(intX2, intToday)
                            If .ContainsValue(intXO) Then
                                intXU = .PixOfValue(intXO)
                                If .ContainsPix(intXU) Then
                                    intY = mDia.mintVal(intXU)
                                    intI0 = intXU
                                    intI = intXO
                                    ' Walks back one scale value at a time from the week's end to
                                    ' its start or the scale minimum, copying the amount, and
                                    ' stops early at a value that maps to a negative pixel.
                                    Do
                                        intI1 = .PixOfValue(intI)
                                        If intI1 < 0 Then Exit Do
                                        intI0 = intI1
                                        mDia.mintVal(intI1) = intY
                                        intI = intI - 1
                                    Loop Until intI < intX0 Or intI < .msngMin
                                    ' Every pixel of the week gets the week's Monday as its
                                    ' tooltip date, which the tooltip extends by six days.
                                    For intX = intI0 To intXU
                                        mintDragValX(mDia.mintOffsetX + intX) = intX1
                                        mintDragValY(mDia.mintOffsetX + intX) = intY
                                    Next intX
                                End If
                            End If
                        Next intDate
                    End With
                End If
            End If

            ' Overflow counts are reset so that each run counts afresh for every candidate Y
            ' scale.
            For intY = 1 To mDiaSkals.mintNDiaY
                mDiaSkals.mDiaY(intY).mintOverflow = 0
            Next intY
            
            ' Überkommen ermitteln
            For intX = 0 To mDia.mDiaSkalX.mintWidth_Px
                ' For each candidate Y scale, counts the pixels whose value exceeds that scale's
                ' maximum.
                For intY = 1 To mDiaSkals.mintNDiaY
                    If mDia.mintVal(intX) > mDiaSkals.mDiaY(intY).msngMax Then
                        With mDiaSkals.mDiaY(intY)
                            .mintOverflow = .mintOverflow + 1
                        End With
                    End If
                Next intY
            Next intX
            ' Gültige Y-Achsen-Skala ermitteln:
            ' Indem die Achsenanzahl erhöht wird, solange, bis das erste Mal keine
            ' Werte mehr überkommen.
            intIndex = 0
            ' Takes the first candidate with no overflowing pixel (the limit is the width times
            ' zero); the first candidate is never used, because index 2 replaces it.
            Do
                intIndex = intIndex + 1
            Loop Until mDiaSkals.mDiaY(intIndex).mintOverflow <= mDia.mDiaSkalX.mintWidth_Px * 0.0!
            If intIndex = 1 Then intIndex = 2
            mDia.mDiaSkalY.CopyFrom(mDiaSkals.mDiaY(intIndex))
            
            mintChanging = mintChanging - 1
            
            ' Only now may painting use the data; Refresh paints at once instead of waiting.
            blnDiaShow = True
            picDiagram.Invalidate()
            Me.Refresh()

        Catch exc As Exception
            ' Restores the counter so that later recalculations are not blocked.
            mintChanging = intIChanging
            modMain.ErrorMsg(genuErrorLevel.Medium, exc, "", Ty("Fehler{{error}} bei der Berechnung der Statistik§02097§"))
            modCommonControl.MousePointerDefault()

        End Try
    End Sub

    Private Sub optYAxis_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optYAxis_0.CheckedChanged, optYAxis_1.CheckedChanged, optYAxis_2.CheckedChanged, optYAxis_3.CheckedChanged, optYAxis_4.CheckedChanged, optYAxis_5.CheckedChanged
        If Not mblnInitializeDone Then Exit Sub

        ' CheckedChanged also fires for the button being cleared; only the newly checked one
        ' recomputes, so each switch costs one calculation.
        If CType(sender, RadioButton).Checked Then
            DiaCalc(gUser)
        End If
    End Sub

    Private Sub picDiagram_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picDiagram.MouseMove
        Dim shoIndex As Short
        Dim intX, intXUp, intXLow, intL, intR, intL1, intR1 As Integer
        Dim intAdd, intMaxPx As Integer
        Dim strTip As String
        Dim strY As String

        ' Any exception only leaves the tooltip as it was, instead of reaching the caller.
        Try
            intX = e.X
            ' When the pixel under the mouse has no value, the nearest pixel with one is searched
            ' within a window.
            If mintDragValY(intX) = 0 Then
                If tabGraphType.SelectedIndex = 0 Then
                    ' Tag
                    intL1 = Math.Abs(mDia.mDiaSkalX.mintBlurLeft_Px)
                    intR1 = Math.Abs(mDia.mDiaSkalX.mintBlurRight_Px)
                    If BlnOfChk(chkWeekly) Then
                        ' Wochenweise
                        intAdd = CInt(6 / mDia.mDiaSkalX.msngUnitsPerPix + intL1 + intR1)
                    Else
                        intAdd = 1 + intL1 + intR1
                    End If
                    ' ergibt sich Mindestbreite für Balkenbreite
                    intMaxPx = modCommonVar.IIfInt(intAdd >= 16, 0, 8)
                    intXLow = MaxInt(intX - MaxInt(intR1, intMaxPx), 0)
                    intXUp = MinInt(intX + MaxInt(intL1, intMaxPx), mDia.mDiaSkalX.mintWidth_Px)
                Else
                    intXLow = 0
                    intXUp = mDia.mDiaSkalX.mintWidth_Px
                End If
                ' passenden X-Wert in der Nähe suchen
                intL = intX - 1
                ' Searches outward one pixel per step, testing left before right, so at equal
                ' distance the left neighbour wins.
                intR = intX + 1
                Do
                    If intL >= intXLow Then
                        If mintDragValY(intL) <> 0 Then
                            intX = intL
                            Exit Do
                        End If
                    End If
                    If intR <= intXUp Then
                        If mintDragValY(intR) <> 0 Then
                            intX = intR
                            Exit Do
                        End If
                    End If
                    intL = intL - 1
                    intR = intR + 1
                Loop Until intL < intXLow And intR > intXUp
            End If
            ' A pixel with no date or no value clears the tooltip.
            If mintDragValX(intX) = 0 Or mintDragValY(intX) = 0 Then
                ToolTip1.SetToolTip(Me.picDiagram, "")
                Exit Sub
            End If

            strY = ""
            For shoIndex = 0 To mshoN_OPT_Y_AXIS - 1
                If BlnOfOpt(optYAxis(shoIndex)) Then
                    ' A value of exactly 1 uses the singular texts.
                    If mintDragValY(intX) = 1 Then
                        Select Case shoIndex
                            Case 0
                                strY = Ty("1 Punkt{{point}}§02098§")
                            Case 1
                                strY = Ty("1 Minute§02100§")
                            Case 2
                                strY = Ty("1 V+eintrag§02102§")
                            Case 3
                                strY = Ty("1 V+eintrag§02104§")
                            Case 4
                                strY = Ty("1 Wertungspunkt§02106§")
                            Case 5
                                strY = Ty("1 V+eintrag§02108§")
                            Case Else
                                strY = ""
                        End Select
                    Else
                        Select Case shoIndex
                            Case 0
                                strY = Tx(Ty("~1 Punkte{{points}}§02099§"), CultStr(mintDragValY(intX), True))
                            Case 1
                                strY = Tx(Ty("~1 Minuten§02101§"), CultStr(mintDragValY(intX), True))
                            Case 2
                                strY = Tx(Ty("~1 V+einträge§02103§"), CultStr(mintDragValY(intX), True))
                            Case 3
                                strY = Tx(Ty("~1 V+einträge§02105§"), CultStr(mintDragValY(intX), True))
                            Case 4
                                strY = Tx(Ty("~1 Wertungspunkte§02107§"), CultStr(mintDragValY(intX), True))
                            Case 5
                                strY = Tx(Ty("~1 V+einträge§02109§"), CultStr(mintDragValY(intX), True))
                            Case Else
                                strY = ""
                        End Select
                    End If
                    Exit For
                End If
            Next shoIndex
            strTip = CultStr(DtmOfInt(mintDragValX(intX)), False)
            ' Weekly bars show the date range from the week's Monday to six days later.
            If BlnOfChk(chkWeekly) And tabGraphType.SelectedIndex = 0 Then
                strTip = strTip & " - " & CultStr(DtmOfInt(mintDragValX(intX) + 6), False)
            End If
            strTip = strTip & ": " & strY
            ToolTip1.SetToolTip(Me.picDiagram, strTip)

        Catch exc As Exception

        End Try
    End Sub

    Private Sub tabGraphType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabGraphType.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

        ShowControls()

        DiaCalc(modMain.gUser)
    End Sub

    Private Sub tabPeriod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabPeriod.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

        DiaCalc(modMain.gUser)

    End Sub

    Private Sub tabStatistic_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabStatistic.SelectedIndexChanged
        If Not mblnInitializeDone Then Exit Sub

        ' Skipped while a change made in code is in progress, for example the initial SetTab in
        ' the constructor.
        If mintChanging > 0 Then Exit Sub

        DiaCalc(gUser)
    End Sub

    Private Sub ShowTitle(ByVal vUser As clsUser)

        SetFrmTitle(Me, meintForm, Ty("Anwender-Info:§02112§") & " " & vUser.mstrName)
    End Sub

    Private Sub OptionsGet()

        gWinOpt.GetFromFrm(Me)
    End Sub

    Private Sub OptionsSet()

        gWinOpt.SetToFrm(Me)
    End Sub

    ''' <summary>
    ''' Draws the axes and then, pixel by pixel from mDia.mintVal, either filled bars or a connected
    ''' line, using the data DiaCalc left behind.
    ''' </summary>
    Private Sub picDiagram_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picDiagram.Paint
        Dim gra As System.Drawing.Graphics = e.Graphics
        Dim brs As System.Drawing.SolidBrush = Nothing
        Dim pen As System.Drawing.Pen = Nothing
        Dim shoType As Short
        Dim intL As Integer
        Dim intR As Integer
        Dim blnCalc As Boolean
        Dim intLastX As Integer
        Dim intX As Integer
        Dim intL1, intR1 As Integer
        Dim intY1, intY, intY0 As Integer

        ' Draws nothing until DiaCalc has completed, and nothing while it is running.
        If Not blnDiaShow Then Exit Sub
        If mintChanging > 0 Then Exit Sub

        mDia.DrawSkalX(e.Graphics, False)
        ' The Y-axis labels begin at mintYAxisMin, matching the offset subtracted from the line
        ' values.
        mDia.DrawSkalY(e.Graphics, mintYAxisMin)

        ' Tab 0 draws bars; any other tab draws a line.
        shoType = IIf(tabGraphType.SelectedIndex = 0, 0, 1)

        If shoType = 0 Then
            ' Balkenfarben
            brs = New SolidBrush(gColors(clsColors.menuType.DiaGraphUser))
        Else
            ' Linien-Farben
            pen = New Pen(gColors(clsColors.menuType.DiaGraphUser), 3)

            ' In line mode intL1 and intR1 hold the previous point's x and y, starting at the Y
            ' axis at the height of the first pixel's value.
            intL1 = mDia.mintOffsetX
            intR1 = mDia.mintOffsetY - (mDia.mintVal(0) - mDia.mDiaSkalY.msngMin) / mDia.mDiaSkalY.msngUnitsPerPix
        End If

        blnCalc = True
        intLastX = 0
        ' A pixel's y is the baseline minus its value above the scale minimum, divided by units
        ' per pixel; values of 0 or below count as empty.
        For intX = 0 To mDia.mDiaSkalX.mintWidth_Px
            ' Balken zeichnen
            If mDia.mintVal(intX) > 0 Then
                ' ein neues Tag beginnt
                intY1 = mDia.mintOffsetY - (mDia.mintVal(intX) - mDia.mDiaSkalY.msngMin) / mDia.mDiaSkalY.msngUnitsPerPix
            Else
                ' ein Tag ohne Wert
                If shoType > 0 And blnCalc Then
                    ' Until the first point is drawn, empty pixels move the line's start point
                    ' right, so the line begins at the first value.
                    intL1 = mDia.mintOffsetX + intX
                End If
                ' unten vorm Abschluss?
                If Not blnCalc And shoType > 0 And intX = mDia.mDiaSkalX.mintWidth_Px Then
                    ' Once a point has been drawn, an empty last pixel repeats the previous y,
                    ' extending the line flat to the right end.
                    intY1 = intR1
                Else
                    Continue For
                End If
            End If

            ' The bar's right edge is normally set for every pixel, but in weekly bar mode only
            ' when the tooltip date changes, so all pixels of one week extend a single bar from
            ' the week's first edge.
            If blnCalc Or Not BlnOfChk(chkWeekly) Or shoType = 1 Or mintDragValX(CInt(mDia.mintOffsetX + intX)) <> intLastX Then
                ' nur pro Tag, oder bei Wochenauflistung nur pro Woche eine Breite festlegen
                intR = MinMaxInt(mDia.mintOffsetX + intX + mDia.mDiaSkalX.mintBlurRight_Px, 0, picDiagram.ClientRectangle.Width)
            End If
            blnCalc = False

            intL = MinMaxInt(mDia.mintOffsetX + intX + mDia.mDiaSkalX.mintBlurLeft_Px, 0, picDiagram.ClientRectangle.Width)

            If shoType = 0 Then
                ' The bar bottom is the baseline corrected by the scale minimum.
                intY0 = mDia.mintOffsetY + mDia.mDiaSkalY.msngMin / mDia.mDiaSkalY.msngUnitsPerPix
                ' Bars never start left of the Y axis.
                If intR < mDia.mintOffsetX Then
                    intR = mDia.mintOffsetX
                End If
                ' The bar is at least one pixel wide.
                gra.FillRectangle(brs, intR, intY1, MaxInt(intL - intR, 1), intY0 - intY1)

            Else
                ' The first pixel has no previous point to connect to.
                If intX > 0 Then
                    intY = mDia.mintOffsetX + intX
                    gra.DrawLine(pen, intL1, intR1, intY, intY1)
                    intL1 = intY
                    intR1 = intY1
                End If
            End If

            ' Remembers the week date of the last pixel that had one, for the comparison above.
            If mintDragValX(CInt(mDia.mintOffsetX + intX)) > 0 Then
                intLastX = mintDragValX(CInt(mDia.mintOffsetX + intX))
            End If

        Next intX

        ' The brush and pen are created on every paint and released here.
        If brs IsNot Nothing Then
            brs.Dispose()
        End If

        If pen IsNot Nothing Then
            pen.Dispose()
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        ' Cancelling the event suppresses the standard help behaviour after the hint is shown.
        e.Cancel = True
    End Sub

    Private Sub cmdSubmitStat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmitStat.Click
        frmSubmitStat.CallShow()
    End Sub
End Class
