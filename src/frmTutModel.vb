''' <summary>
''' Shows a dialog where the user picks one of three tutorial scheduling models and sees, for the
''' chosen model, which of five features the computer sets, which the user sets, and which cannot be
''' set. CallShow loads stored window options into the controls, can force a starting model,
''' refreshes the feature table and shows the form. The OK and Cancel handlers fill mResult, which
''' CallShow hands back once display returns. Hovering over a feature or its marker swaps the text
''' in lblCategoryInfo through the two ShowCategoryInfo overloads. The radio buttons hold the
''' selection, and the CurModel property reads and writes it.
''' </summary>
Friend Class frmTutModel
	Inherits System.Windows.Forms.Form
	
	Friend Enum menuResult
		OK
		Cancel
	End Enum
	
	
	''' <summary>
	''' Hover topics for the feature rows. None is -1, so EndDate through Calendar number from 0
	''' upward; None selects the prompt text.
	''' </summary>
	Private Enum menuCategory
		None = -1
		EndDate
		VocsPerDay
		Delay
		NewVocs
		Calendar
	End Enum
	
	Private Const meintForm As modForms.genuForm = modForms.genuForm.TutModel
	
	''' <summary>
	''' False while the constructor runs, unless EarlyInitializeDone reports otherwise, and True
	''' from its last line on. The Size and ClientSize setters pass it so the scaling helper can
	''' tell setup sizing from later sizing.
	''' </summary>
	Private mblnInitializeDone As Boolean
	
	''' <summary>
	''' Marker texts written into each feature's agent label: two spaces for computer-set,
	''' "&gt;&gt;" for user-set, and the third for not settable. The string overload of
	''' ShowCategoryInfo and the Enabled logic compare agent label texts back against these same
	''' fields, so all three must stay distinct.
	''' </summary>
	Private mstrAGENT_AUTO As String
	Private mstrAGENT_USER As String
	Private mstrAGENT_NONE As String
	
	''' <summary>
	''' Set by CallShow; when true, meintStartModel replaces whatever model the stored options
	''' selected.
	''' </summary>
	Private mblnOverwriteWinOptModel As Boolean
	''' <summary>
	''' Model the dialog opened with; Cancel reports this value, not the current selection.
	''' </summary>
	Private meintStartModel As clsTutorial.menuModel
	''' <summary>
	''' Nothing until OK or Cancel runs, so CallShow returns Nothing if the form is left any other
	''' way.
	''' </summary>
	Private mResult As clsTutModelResult
	
	Public Sub New()
		
		MyBase.New()
		
		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
		
		clsMonoProblem.InitializeComponent2(Me)
		
		mblnInitializeDone = modMain.EarlyInitializeDone()
		
		lblModelInfo.Text = modMain.Ty("Hinweis: Das lernpsychologisch wichtige Anwachsen der Abfrageintervalle (z.B. 2 Tage -> 1 Woche -> 3 Wochen -> 2 Monate -> 6 Monate) ist durch die Verwendung von Tutorsystemen in allen drei Modellen gewährleistet!§03579§")
		
		'Me-Caption
		modMain.Ty(Me, ToolTip1, modForms.genuForm.TutModel, modMain.Ty("Tutorium: Modell auswählen§03578§"), clsUserInterface.menuResolveMode.FirstTime)
		
		'Farben ermitteln
		modMain.gColors.NewColors(Me, modForms.genuForm.TutModel, clsColors.menuResolveMode.FirstTime)
		
		mstrAGENT_AUTO = "  "
		mstrAGENT_USER = ">>"
		mstrAGENT_NONE = ""
		
		lblRemark.Text = modMain.Ty("Hinweis: Der+V+trainer bietet Ihnen drei verschiedene Modelle für langfristiges Lernen an.§03580§") & " " & modMain.Ty("Bitte nehmen Sie sich etwas Zeit, das für Sie am besten geeignete Modell auszuwählen, damit der in Ihrer Situation optimale Lernerfolg erzielt werden kann!§03581§")
		
		mblnInitializeDone = True
	End Sub
	
	
	''' <summary>
	''' Order matters: the result is cleared first, stored options are applied, and only then is the
	''' start model forced, so the forced value wins over the stored one. The feature table is then
	''' refreshed before the form is shown.
	''' </summary>
	Friend Function CallShow(ByVal vblnOverwriteWinOptModel As Boolean, Optional ByVal veintModel As clsTutorial.menuModel = clsTutorial.menuModel.EndDate) As clsTutModelResult
		
		mblnOverwriteWinOptModel = vblnOverwriteWinOptModel
		meintStartModel = veintModel
		
		'clear result
		mResult = Nothing
		
		'set options
		OptionsSet()
		
		' Default call: with vblnOverwriteWinOptModel False, the selection comes only from gWinOpt
		' and veintModel is used just as the Cancel value.
		If mblnOverwriteWinOptModel Then
			CurModel = meintStartModel
		End If
		
		' Called directly so the labels match the selection even when no radio button changed and
		' CheckedChanged never fired.
		optMISCELLANEOUS_CheckedChanged(Nothing, Nothing)
		
		'display window
		ShowCategoryInfo(menuCategory.None)
		modForms.gfrmFrame.ShowWithCmdGen(Me, meintForm)
		
		' Holds whatever OK or Cancel stored by the time ShowWithCmdGen returns.
		CallShow = mResult
	End Function
	
	Public Overloads Property Size() As Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As Size)
			' The scaling helper runs before the base size is assigned.
			modForms.SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.Size = Value
		End Set
	End Property
	
	Public Overloads Property ClientSize() As Size
		Get
			ClientSize = MyBase.ClientSize
		End Get
		Set(ByVal Value As Size)
			modForms.SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
			MyBase.ClientSize = Value
		End Set
	End Property
	
	
	Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
		modForms.BTFActivated(Me, meintForm)
	End Sub
	
	Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
		modForms.BTFShown(Me, meintForm)
		modCommonControl.MousePointerDefault()
		
		modMain.gHelp.SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
		
		' Focus goes to the checked model button, tested in the same order CurModel uses.
		If modCommonControl.BlnOfOpt(optModelEndDate) Then
			modCommonControl.SecureSetFocus(optModelEndDate)
		ElseIf modCommonControl.BlnOfOpt(optModelVocsPerDay) Then 
			modCommonControl.SecureSetFocus(optModelVocsPerDay)
		ElseIf modCommonControl.BlnOfOpt(optModelLeitner) Then 
			modCommonControl.SecureSetFocus(optModelLeitner)
		End If
	End Sub
	
	''' <summary>
	''' The selection lives only in the three radio buttons. The getter tests them in order EndDate,
	''' VocsPerDay, Leitner; if none is checked it reports an unexpected case and still returns
	''' EndDate.
	''' </summary>
	Friend Property CurModel() As clsTutorial.menuModel
		Get
			If modCommonControl.BlnOfOpt(optModelEndDate) Then
				CurModel = clsTutorial.menuModel.EndDate
			ElseIf modCommonControl.BlnOfOpt(optModelVocsPerDay) Then 
				CurModel = clsTutorial.menuModel.VocsPerDay
			ElseIf modCommonControl.BlnOfOpt(optModelLeitner) Then 
				CurModel = clsTutorial.menuModel.Leitner
			Else
				modMain.UnexpectedCase("")
				CurModel = clsTutorial.menuModel.EndDate
			End If
		End Get
		Set(ByVal Value As clsTutorial.menuModel)
			' Checks the matching button; the checked button in turn drives the feature table. For
			' example, Value = Leitner checks optModelLeitner. Any other value is reported and
			' leaves the selection unchanged.
			Select Case Value
				Case clsTutorial.menuModel.EndDate
					modCommonControl.SetOpt(optModelEndDate, True)
				Case clsTutorial.menuModel.VocsPerDay
					modCommonControl.SetOpt(optModelVocsPerDay, True)
				Case clsTutorial.menuModel.Leitner
					modCommonControl.SetOpt(optModelLeitner, True)
				Case Else
					modMain.UnexpectedCase("")
			End Select
		End Set
	End Property
	
	Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
		' True marks the result as cancelled, and the model is the one the dialog opened with, so
		' any change made in the dialog is discarded.
		mResult = New clsTutModelResult(True, meintStartModel)
		
		modForms.FormHide(Me, meintForm)
		modCommonControl.FormClose(Me)
	End Sub
	
	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		
		' The result is built from the current selection before OptionsGet copies the form state
		' back into gWinOpt. Only OK writes options back, so Cancel leaves the stored options as
		' they were.
		mResult = New clsTutModelResult(False, CurModel)
		OptionsGet()
		
		modForms.FormHide(Me, meintForm)
		modCommonControl.FormClose(Me)
	End Sub
	
	Private Sub OptionsSet()
		modMain.gWinOpt.SetToFrm(Me)
	End Sub
	
	Private Sub OptionsGet()
		modMain.gWinOpt.GetFromFrm(Me)
	End Sub
	
	''' <summary>
	''' Escape takes the same path as the Cancel button, and the key is marked handled.
	''' </summary>
	Private Sub Form_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		If eventArgs.KeyChar = ChrW(System.Windows.Forms.Keys.Escape) Then
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Handled = True
		End If
	End Sub
	
	Private Sub Form_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
		' A close started by the user becomes a Cancel. The pending close is cancelled because
		' cmdCancel_Click hides and closes the form itself.
		If modCommonControl.UserIsClosing(Me, eventArgs) Then
			cmdCancel_Click(cmdCancel, New System.EventArgs())
			eventArgs.Cancel = True
		End If
	End Sub
	
	Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
		' The help button shows a hint instead of the default help handling, which is cancelled.
		modMain.gHelp.ShowHint(False, modMain.gWinOpt)
		eventArgs.Cancel = True
	End Sub
	
	''' <summary>
	''' The heading label and its info label share one handler, so hovering over either shows the
	''' same explanation.
	''' </summary>
	Private Sub lblEndDateMISC_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblEndDate.MouseEnter, lblEndDateInfo.MouseEnter
		ShowCategoryInfo(menuCategory.EndDate)
	End Sub
	
	Private Sub lblVocsPerDayMISC_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblVocsPerDay.MouseEnter, lblVocsPerDayInfo.MouseEnter
		ShowCategoryInfo(menuCategory.VocsPerDay)
	End Sub
	
	Private Sub lblDelayMISC_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblDelay.MouseEnter, lblDelayInfo.MouseEnter
		ShowCategoryInfo(menuCategory.Delay)
	End Sub
	
	Private Sub lblNewVocsMISC_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblNewVocs.MouseEnter, lblNewVocsInfo.MouseEnter
		ShowCategoryInfo(menuCategory.NewVocs)
	End Sub
	
	Private Sub lblCalendarMISC_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCalendar.MouseEnter, lblCalendarInfo.MouseEnter
		ShowCategoryInfo(menuCategory.Calendar)
	End Sub
	
	''' <summary>
	''' Leaving any of the ten feature labels restores the prompt text.
	''' </summary>
	Private Sub lblMISC_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblEndDate.MouseLeave, lblEndDateInfo.MouseLeave, lblVocsPerDayInfo.MouseLeave, lblVocsPerDay.MouseLeave, lblDelayInfo.MouseLeave, lblDelay.MouseLeave, lblNewVocsInfo.MouseLeave, lblNewVocs.MouseLeave, lblCalendarInfo.MouseLeave, lblCalendar.MouseLeave
		ShowCategoryInfo(menuCategory.None)
	End Sub
	
	''' <summary>
	''' Maps a category to its explanation and writes it to lblCategoryInfo. An unknown value is
	''' reported and clears the text, because strInfo starts empty.
	''' </summary>
	Private Sub ShowCategoryInfo(ByVal veintCategory As menuCategory)
		
		Dim strInfo As String
		
		strInfo = ""
		Select Case veintCategory
			Case menuCategory.EndDate
				strInfo = modMain.Ty("'Zieldatum': Mit 'Zieldatum' ist der Tag gemeint, an dem alle V+einträge das Tutorium vollständig durchlaufen (also die 'Gelernt'-Fläche erreicht) haben und ins Langzeitgedächtnis aufgenommen sind.§03582§")
			Case menuCategory.VocsPerDay
				strInfo = modMain.Ty("'Tagespensum': Mit 'Tagespensum' ist die Anzahl von V+einträgen gemeint, die an einem Lerntag durchschnittlich abgefragt werden.§03583§") & " " & modMain.Ty("Mit welchem Trainingstyp Sie diese V+einträge trainieren (z.B. Superlearning oder Multiple Choice), ist dabei Ihnen überlassen.§03584§")
			Case menuCategory.Delay
				strInfo = modMain.Ty("'Abfrageintervalle': Die 'Abfrageintervalle' bezeichnen die Anzahl von Tagen, nach denen ein V+eintrag erneut wiederholt wird.§03585§") & " " & modMain.Ty("Je weiter ein V+eintrag das Tutorium durchlaufen hat, desto höher werden diese Intervalle.§03586§")
			Case menuCategory.NewVocs
				strInfo = modMain.Ty("'Neuaufnahme': 'Neuaufnahme' bedeutet, dass ein neuer V+eintrag vom 'Vorrat' genommen und in das Tutorsystem eingespeist wird.§03587§") & " " & modMain.Ty("Er {{= der V+eintrag}} muss dann nach und nach alle Flächen durchlaufen (also in wachsenden Zeitabständen wiederholt werden), bevor sie als 'gelernt' gilt.§03588§")
			Case menuCategory.Calendar
				strInfo = modMain.Ty("'Terminkalender': Im 'Terminkalender' geben Sie an, in welchen Wochen des Jahres, an welchen Wochentagen etc. Sie lernen möchten.§03589§") & " " & modMain.Ty("Sie können den Terminkalender im Laufe des Tutoriums verändern und anpassen.§03590§")
			Case menuCategory.None
				strInfo = modMain.Ty("(Bewegen Sie die Maus über einen Begriff, um eine Erklärung anzeigen zu lassen)§03591§")
			Case Else
				modMain.UnexpectedCase("")
		End Select
		
		lblCategoryInfo.Text = strInfo
		
	End Sub
	
	''' <summary>
	''' The hovered agent label's own text, one of the three marker fields, is passed as a String,
	''' which selects the string overload of ShowCategoryInfo. Any exception raised there is caught
	''' and ignored, so hovering never raises an error.
	''' </summary>
	Private Sub lblMISCAgent_MouseEnter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCalendarAgent.MouseEnter, lblNewVocsAgent.MouseEnter, lblDelayAgent.MouseEnter, lblVocsPerDayAgent.MouseEnter, lblEndDateAgent.MouseEnter
		
		Dim ex As Exception
		
		Try 
			ShowCategoryInfo(CType(eventSender, Label).Text)
		Catch ex
		End Try
		
	End Sub
	
	Private Sub lblMISCAgent_MouseLeave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles lblCalendarAgent.MouseLeave, lblNewVocsAgent.MouseLeave, lblDelayAgent.MouseLeave, lblVocsPerDayAgent.MouseLeave, lblEndDateAgent.MouseLeave
		ShowCategoryInfo(menuCategory.None)
	End Sub
	
	''' <summary>
	''' Picks the explanation by comparing the marker text against the three marker fields in order.
	''' Tx puts the marker into the ~1 slot of the text; for example, "&gt;&gt;" matches
	''' mstrAGENT_USER and produces the user-set explanation quoting "&gt;&gt;".
	''' </summary>
	Private Sub ShowCategoryInfo(ByVal vstrAgent As String)
		
		Dim strInfo As String
		
		strInfo = ""
		
		Select Case vstrAgent
			Case mstrAGENT_AUTO
				strInfo = modCommonVar.Tx(modMain.Ty("Erklärung zu '~1': Kennzeichnet Merkmale, die automatisch vom Computer festgelegt werden§03592§"), New String(){mstrAGENT_AUTO})
			Case mstrAGENT_USER
				strInfo = modCommonVar.Tx(modMain.Ty("Erklärung zu '~1': Kennzeichnet Merkmale, die von Ihnen eingestellt werden§03593§"), New String(){mstrAGENT_USER})
			Case mstrAGENT_NONE
				strInfo = modCommonVar.Tx(modMain.Ty("Erklärung zu '~1': Kennzeichnet Merkmale, die bei diesem Modell nicht einstellbar sind§03594§"), New String(){mstrAGENT_NONE})
			Case ""
				strInfo = ""
			Case Else
				modMain.UnexpectedCase("")
		End Select
		
		lblCategoryInfo.Text = strInfo
		
	End Sub
	
	''' <summary>
	''' Runs for every CheckedChanged on the three buttons, including the button being unchecked,
	''' and always rebuilds the whole table from CurModel. Each case sets the heading, the summary,
	''' five feature descriptions and five agent markers.
	''' </summary>
	Private Sub optMISCELLANEOUS_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles optModelEndDate.CheckedChanged, optModelVocsPerDay.CheckedChanged, optModelLeitner.CheckedChanged
		
		Select Case CurModel
			Case clsTutorial.menuModel.EndDate
				
				lblInfo.Text = modMain.Ty("Merkmale des gewählten Modells 'festes Zieldatum':§03595§")
				lblModelSummary.Text = modMain.Ty("Dieses Modell ist besonders geeignet, wenn Sie eine große Anzahl von V+n{{vocabulary}} bis zu einem bestimmten (Prüfungs-)Termin vollständig beherrschen möchten. Der+V+trainer berücksichtigt dabei Ihren Terminkalender, plant notwendige Wiederholungen ein und passt die Planung laufend Ihren bisherigen Leistungen an.§03596§")
				
				lblEndDateInfo.Text = modMain.Ty("{{Zieldatum:}} wird von Ihnen festgelegt§03597§")
				lblVocsPerDayInfo.Text = modMain.Ty("{{Tagespensum:}} wird vom Computer aus dem Zieldatum errechnet§03598§")
				lblDelayInfo.Text = modMain.Ty("{{Abfrageintervalle:}} werden vom Computer bei Über-/Unterschreitung des Zeitplans flexibel angepasst§03599§")
				lblNewVocsInfo.Text = modMain.Ty("{{Neuaufnahme:}} wird zur Einhaltung von Zieldatum und Abfrageintervallen vom Computer gesteuert§03600§")
				lblCalendarInfo.Text = modMain.Ty("{{Terminkalender:}} wird von Ihnen bis zum Zieldatum eingegeben§03601§")
				
				' Fixed end date: the user sets the end date and the calendar; the computer sets
				' the other three.
				lblEndDateAgent.Text = mstrAGENT_USER
				lblVocsPerDayAgent.Text = mstrAGENT_AUTO
				lblDelayAgent.Text = mstrAGENT_AUTO
				lblNewVocsAgent.Text = mstrAGENT_AUTO
				lblCalendarAgent.Text = mstrAGENT_USER
				
			Case clsTutorial.menuModel.VocsPerDay
				
				lblInfo.Text = modMain.Ty("Merkmale des gewählten Modells 'festes Tagespensum':§03602§")
				lblModelSummary.Text = modMain.Ty("Dieses Modell ist zu empfehlen, wenn Sie kein konkretes Zieldatum für den Lernstoff haben, aber kontinuierlich lernen und in jeder Sitzung eine etwa gleichbleibende Menge an Lernstoff trainieren möchten. Die besten Lernergebnisse erzielen Sie bei diesem Modell, indem Sie weder nach oben noch nach unten zu stark vom täglichen Lernpensum abweichen.§03603§")
				
				lblEndDateInfo.Text = modMain.Ty("{{Zieldatum:}} wird anhand des Tagespensums vom Computer geschätzt§03604§")
				lblVocsPerDayInfo.Text = modMain.Ty("{{Tagespensum:}} wird von Ihnen festgelegt§03605§")
				lblDelayInfo.Text = modMain.Ty("{{Abfrageintervalle:}} werden vom Computer bei Über-/Unterschreitung des Tagespensums flexibel angepasst§03606§")
				lblNewVocsInfo.Text = modMain.Ty("{{Neuaufnahme:}} wird zur Einhaltung von Tagespensum und Abfrageintervallen vom Computer gesteuert§03607§")
				lblCalendarInfo.Text = modMain.Ty("{{Terminkalender:}} nicht erforderlich, da Zieldatum flexibel§03608§")
				
				' Fixed daily amount: the user sets only the daily amount, and the calendar cannot
				' be set.
				lblEndDateAgent.Text = mstrAGENT_AUTO
				lblVocsPerDayAgent.Text = mstrAGENT_USER
				lblDelayAgent.Text = mstrAGENT_AUTO
				lblNewVocsAgent.Text = mstrAGENT_AUTO
				lblCalendarAgent.Text = mstrAGENT_NONE
				
			Case clsTutorial.menuModel.Leitner
				
				lblInfo.Text = modMain.Ty("Merkmale des gewählten Modells 'feste Abfrageintervalle':§03609§")
				lblModelSummary.Text = modMain.Ty("Dieses Modell können Sie wählen, wenn Ihnen eine genaue Einhaltung der Abfrageintervalle (z.B. 3 Tage -> 10 Tage -> 30 Tage etc.) wichtig ist und Sie dafür auch in Kauf nehmen, dass an einigen Tagen wenig, an anderen sehr viel zu lernen ist. Die genauen Abfrageintervalle können Sie mit der Wahl des Tutorsystems bestimmen.§03610§")
				
				lblEndDateInfo.Text = modMain.Ty("{{Zieldatum:}} wird anhand der Neuaufnahme vom Computer geschätzt§03611§")
				lblVocsPerDayInfo.Text = modMain.Ty("{{Tagespensum:}} ergibt sich aus Neuaufnahme und notwendigen Wiederholungen, kann stark schwanken§03612§")
				lblDelayInfo.Text = modMain.Ty("{{Abfrageintervalle:}} sind fest vorgegeben und werden strikt eingehalten§03613§")
				lblNewVocsInfo.Text = modMain.Ty("{{Neuaufnahme:}} wird von Ihnen gesteuert und wirkt sich auf Zieldatum und Tagespensum aus§03614§")
				lblCalendarInfo.Text = modMain.Ty("{{Terminkalender:}} nicht möglich, da Abfrageintervalle fest vorgegeben§03615§")
				
				' Fixed intervals: the user sets only the intake of new entries, and the calendar
				' cannot be set.
				lblEndDateAgent.Text = mstrAGENT_AUTO
				lblVocsPerDayAgent.Text = mstrAGENT_AUTO
				lblDelayAgent.Text = mstrAGENT_AUTO
				lblNewVocsAgent.Text = mstrAGENT_USER
				lblCalendarAgent.Text = mstrAGENT_NONE
				
		End Select
		
		' A heading is enabled only when its agent marker differs from the none marker. For
		' example, VocsPerDay and Leitner disable the calendar row, while EndDate enables all five
		' rows.
		lblEndDate.Enabled = (lblEndDateAgent.Text <> mstrAGENT_NONE)
		lblVocsPerDay.Enabled = (lblVocsPerDayAgent.Text <> mstrAGENT_NONE)
		lblDelay.Enabled = (lblDelayAgent.Text <> mstrAGENT_NONE)
		lblNewVocs.Enabled = (lblNewVocsAgent.Text <> mstrAGENT_NONE)
		lblCalendar.Enabled = (lblCalendarAgent.Text <> mstrAGENT_NONE)
		
		' Each info label follows the state of its heading label, so a feature row is always
		' enabled or disabled as a whole.
		lblEndDateInfo.Enabled = lblEndDate.Enabled
		lblVocsPerDayInfo.Enabled = lblVocsPerDay.Enabled
		lblDelayInfo.Enabled = lblDelay.Enabled
		lblNewVocsInfo.Enabled = lblNewVocs.Enabled
		lblCalendarInfo.Enabled = lblCalendar.Enabled
		
	End Sub
	
End Class
