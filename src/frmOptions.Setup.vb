' Builds and prepares the options dialog: the constructor lets code reach designer controls by
' index, wraps numeric text boxes in clsTxtNum or clsTxtFontSize helpers, and fills the combo
' boxes with '#'-separated item lists. Some lists depend on other selections, so LoadCboPos and
' LoadCboPosRTF refill them and restore the earlier index while mintChanging is raised. Each time
' the dialog is opened, CallShow fills the microphone list, loads gOptionsOpt, and then runs
' OptionsSet and ShowHighlight before showing the form. The shadowed Size and ClientSize setters
' and the tab handler depend on mblnInitializeDone, which becomes True only at the end of the
' constructor.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmOptions
	Inherits System.Windows.Forms.Form

	Public WithEvents lblMusicVolumeBreakPerc As Label
	Public WithEvents txtMusicVolumeBreak As TextBox
	Public WithEvents lblMusicVolumeSessionPerc As Label
	Public WithEvents txtMusicVolumeSession As TextBox
	Public WithEvents chkUseDirectXForWav As CheckBox
	Public WithEvents chkAvoidLineBreaksInVLin As CheckBox

	''' <summary>
	''' Two-slot arrays (index 0 and 1) that the constructor points at the designer's Abf and Conn
	''' HAPI text boxes, so other code can pick one by index.
	''' </summary>
	Private txtHAPIGarbage(1) As System.Windows.Forms.TextBox
	Private txtHAPILimit(1) As System.Windows.Forms.TextBox
	''' <summary>
	''' Two-by-six Short tables (indexes 0..1 and 0..5).
	''' </summary>
	Friend mshoTmpHAPIGarbage(1, 5) As Short
	Friend mshoTmpHAPILimit(1, 5) As Short
	''' <summary>
	''' Six entries, indexes 0..5.
	''' </summary>
	Friend meintHAPILangOfCboLI(5) As clsHAPI.menuLang
	''' <summary>
	''' Slots 1 to 3 hold designer combos; slot 0 stays Nothing.
	''' </summary>
	Friend cboPlayMode(3) As System.Windows.Forms.ComboBox
	''' <summary>
	''' Thirteen slots, 0 to 12, each bound to the designer combo with the same suffix.
	''' </summary>
	Friend cboAudioPlayMode(12) As System.Windows.Forms.ComboBox
	Friend lstMusic(1) As System.Windows.Forms.CheckedListBox
	
	Public Sub New()
		
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Win98-Problem beseitigen (siehe vorn in modMain):
		Call clsMonoProblem.InitializeComponent2(Me)
		
		' The arrays must be filled here, after InitializeComponent has created the controls;
		' before that the designer fields are still Nothing.
		txtHAPIGarbage(0) = txtHAPIGarbageAbf
		txtHAPIGarbage(1) = txtHAPIGarbageConn
		txtHAPILimit(0) = txtHAPILimitAbf
		txtHAPILimit(1) = txtHAPILimitConn
		
		cboPlayMode(1) = cboPlayMode_1 ' cboPlayMode_0 gibt es nicht im Designer sondern wird im Code nur als Füller verwendet
		cboPlayMode(2) = cboPlayMode_2
		cboPlayMode(3) = cboPlayMode_3
		
		cboAudioPlayMode(0) = cboAudioPlayMode_0
		cboAudioPlayMode(1) = cboAudioPlayMode_1
		cboAudioPlayMode(2) = cboAudioPlayMode_2
		cboAudioPlayMode(3) = cboAudioPlayMode_3
		cboAudioPlayMode(4) = cboAudioPlayMode_4
		cboAudioPlayMode(5) = cboAudioPlayMode_5
		cboAudioPlayMode(6) = cboAudioPlayMode_6
		cboAudioPlayMode(7) = cboAudioPlayMode_7
		cboAudioPlayMode(8) = cboAudioPlayMode_8
		cboAudioPlayMode(9) = cboAudioPlayMode_9
		cboAudioPlayMode(10) = cboAudioPlayMode_10
		cboAudioPlayMode(11) = cboAudioPlayMode_11
		cboAudioPlayMode(12) = cboAudioPlayMode_12
		
		lstMusic(0) = lstMusic_0
		lstMusic(1) = lstMusic_1
		
		' Each numeric text box gets a helper object built from its control and a fixed set of
		' literal arguments; the font-size boxes instead pass gFontSizes.SizeMin and SizeMax where
		' the others pass literal numbers.
		mTxtAutoSaveUnitMin = New clsTxtNum(txtAutoSaveUnitMin, True, True, True, 0, 60, 1, 5, 5)
		mTxtBoxAnimLen = New clsTxtNum(txtBoxAnimLen, True, True, True, 5, 300, 1, 10, 50)
		mTxtBreakMin = New clsTxtNum(txtBreakMin, True, True, True, 0, 999, 1, 10, 5)
		mTxtBreakSec = New clsTxtNum(txtBreakSec, True, True, True, 1, 999, 1, 10, 20)
		mTxtDeskSizeXAbf = New clsTxtNum(txtDeskSizeXAbf, True, True, True, 480, 8000, 10, 100, 1280)
		mTxtDeskSizeXCon = New clsTxtNum(txtDeskSizeXCon, True, True, True, 480, 8000, 10, 100, 1280)
		mTxtDeskSizeXGap = New clsTxtNum(txtDeskSizeXGap, True, True, True, 480, 8000, 10, 100, 1280)
		mTxtDeskSizeYAbf = New clsTxtNum(txtDeskSizeYAbf, True, True, True, 400, 8000, 10, 100, 1024)
		mTxtDeskSizeYCon = New clsTxtNum(txtDeskSizeYCon, True, True, True, 400, 8000, 10, 100, 1024)
		mTxtDeskSizeYGap = New clsTxtNum(txtDeskSizeYGap, True, True, True, 400, 8000, 10, 100, 1024)
		mTxtExpMinAbf = New clsTxtFontSize(txtExpMinAbf, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 8)
		mTxtExpMinCon = New clsTxtFontSize(txtExpMinCon, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 8)
		mTxtExpMinGap = New clsTxtFontSize(txtExpMinGap, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 12)
		mTxtExpMaxAbf = New clsTxtFontSize(txtExpMaxAbf, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 18)
		mTxtExpMaxCon = New clsTxtFontSize(txtExpMaxCon, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 18)
		mTxtExpMaxGap = New clsTxtFontSize(txtExpMaxGap, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 12)
		mTxtFrmMedShowSize = New clsTxtNum(txtFrmMedShowSize, True, True, True, 10, 90, 1, 10, 25)
		' The four HAPI wrappers are the only ones here whose fourth argument is False.
		mTxtHAPIGarbageAbf = New clsTxtNum(txtHAPIGarbageAbf, True, True, False, 0, 100, 1, 10, 33)
		mTxtHAPIGarbageConn = New clsTxtNum(txtHAPIGarbageConn, True, True, False, 0, 100, 1, 10, 33)
		mTxtHAPILimitAbf = New clsTxtNum(txtHAPILimitAbf, True, True, False, 0, 100, 1, 10, 80)
		mTxtHAPILimitConn = New clsTxtNum(txtHAPILimitConn, True, True, False, 0, 100, 1, 10, 80)
		mTxtMCSizeH = New clsTxtNum(txtMCSizeH, True, True, True, 10, 50, 1, 10, 20)
		mTxtSpeakHAPISize = New clsTxtNum(txtSpeakHAPISize, True, True, True, 10, 80, 1, 10, 50)
		mTxtMCSizeV = New clsTxtNum(txtMCSizeV, True, True, True, 10, 50, 1, 10, 20)
		mTxtPlayAudioDelay = New clsTxtNum(txtPlayAudioDelay, True, True, True, 0, 30, 1, 10, 3)
		mTxtPlayAudioDelayClick = New clsTxtNum(txtPlayAudioDelayClick, True, True, True, 0, 1, 0.1, 0.1, 0.3)
        mTxtPlayAudioDelayBetween = New clsTxtNum(txtPlayAudioDelayBetween, True, True, True, 0, 200, 1, 10, 0)
        ' The noise and gate-width wrappers add a True and a 3 after two skipped optional
        ' arguments; they are the only calls here that use those trailing parameters.
        mTxtNoise = New clsTxtNum(txtNoise, True, True, True, 0.001, 0.1, 0.001, 0.01, 0.01, , , True, 3)
        mTxtGateCloseWidth = New clsTxtNum(txtGateWidth, True, True, True, 0.1, 1, 0.01, 0.1, 0.3, , , True, 3)
		mTxtRateLimit = New clsTxtNum(txtRateLimit, True, True, True, 0, 100, 1, 10, 80)
		mTxtRtfInputFontSize = New clsTxtFontSize(txtRtfInputFontSize, True, True, True, gFontSizes.SizeMin, gFontSizes.SizeMax, 1, 3, 14)
		mTxtSlowScrollTime = New clsTxtNum(txtSlowScrollTime, True, True, True, 0, 100, 1, 10, 50)
		mTxtSpellMisMax = New clsTxtNum(txtSpellMisMax, True, True, True, 1, 20, 1, 5, 2)
		mTxtSpellMisMin = New clsTxtNum(txtSpellMisMin, True, True, True, 1, 20, 1, 5, 1)
		' Unlike the other wrappers, this one takes its last numeric argument from
		' gOptionsOpt.mshoSysChangeGoal and adds a " " and a "%" string.
		mTxtSysChangeGoal = New clsTxtNum(txtSysChangeGoal, True, True, True, 10, 90, 1, 10, gOptionsOpt.mshoSysChangeGoal, " ", "%")
		mTxtTrazKeyLock = New clsTxtNum(txtTrazKeyLock, True, True, True, 0, 3, 0.1, 1, 1)
        mTxtTrazGameSleep = New clsTxtNum(txtTrazGameSleep, True, True, True, 0, 3, 0.1, 1, 0.5)
        mTxtMusicVolumeTrain = New clsTxtNum(txtMusicVolumeTrain, True, True, True, 1, 100, 1, 10, 100)
        mTxtMusicVolumeHAPI = New clsTxtNum(txtMusicVolumeHAPI, True, True, True, 1, 100, 1, 10, 100)
        mTxtMusicVolumeBreak = New clsTxtNum(txtMusicVolumeBreak, True, True, True, 1, 100, 1, 10, 100)
        mTxtMusicVolumeSession = New clsTxtNum(txtMusicVolumeSession, True, True, True, 1, 100, 1, 10, 100)

        ' From here on the flag comes from EarlyInitializeDone(). Size and ClientSize changes made
        ' earlier, during InitializeComponent, see the field's default of False.
        mblnInitializeDone = EarlyInitializeDone()

		Dim blnHAPI As Boolean
		Dim blnV5 As Boolean
		Dim cbo As System.Windows.Forms.ComboBox
		Dim shoI As Short
		Dim strItems As String

		lblAlwaysDecodeMP3.Text = Ty("Ändern Sie diese Einstellungen, wenn Vertonungen nicht oder unvollständig (d.h. 'abgehackt' oder 'verschluckt') wiedergegeben werden, und erhöhen Sie oben ggf. die Verzögerung zwischen aufeinanderfolgenden Dateien§02597§")
		lblWavRecInfo1.Text = Ty("Das Ende einer Audio-Aufnahme kann automatisch bestimmt werden. Dazu muss das Programm die Lautstärke der Hintergrundgeräusche (Rauschpegel) messen.§07989§")
		lblWavRecInfo2.Text = Ty("Hinweis: Ein zu hoch eingestellter Rauschpegel kann dazu führen, dass Teile der Sprachaufnahme (z.B. Wortendungen) abgeschnitten werden; ein zu niedrig eingestellter Rauschpegel kann dazu führen, dass die Aufnahme nicht automatisch beendet wird.§08157§")
		chkMusicSession.Text = Ty("Während der übrigen Arbeit mit dem+V+trainer§08301§")
		' The second argument to Tx is a path pattern: data folder, wav folder, and the V5 gong
		' file name, followed by '*' and the gong suffix, all joined with DirSep. It goes in
		' together with the text that holds the ~1 marker.
		chkBreakGong.Text = Tx(Ty("Signal am &Ende der Pause (~1)§08302§"), clsInstallInfo.FolderNameData(genuVersion.V5) & DirSep() & clsInstallInfo.FolderNameWav(genuVersion.V5) & DirSep() & clsFile.FileName(genuVersion.V5, clsFile.menuType.Gong_) & "*" & clsFile.Suffix(genuVersion.V5, clsFile.menuType.Gong_))

		Call Ty(Me, ToolTip1, genuForm.Options, Ty("Optionen zum V+training§02596§"), clsUserInterface.menuResolveMode.FirstTime)
		Call gColors.NewColors(Me, genuForm.Options, clsColors.menuResolveMode.FirstTime)

		' blnHAPI is fixed at True, so the HAPI panel and HAPI music check box are always shown,
		' while the test button is always hidden.
		blnHAPI = True
		pnlHAPI.Visible = blnHAPI
		cmdHapiTest.Visible = False
		chkMusicHAPI.Visible = blnHAPI

		Call CboFill(cboPosControl, Ty("Oben im Fenster#Unten im Fenster#Links im Fenster#Rechts im Fenster§02598§"), -2)
		Call CboFill(cboPosQA, Ty("Frage oben, Antwort unten#Frage unten, Antwort oben#Frage links, Antwort rechts#Frage rechts, Antwort links§02599§"), -2)
		' LoadCboPosRTF reads cboPosQA.SelectedIndex, so cboPosQA has to be filled first; likewise
		' LoadCboPos comes after cboPosControl has been filled.
		Call LoadCboPosRTF()
		Call CboFill(cboPosMC, Ty("{{Position des Auswahlfelds:}} Über Frage / Antwort#Unter Frage / Antwort#Links von Frage / Antwort#Rechts von Frage / Antwort§02600§"), -2)
		Call LoadCboPos()
		' Two translated lists are joined with '#' to make one combo of thirteen entries: five
		' fixed column counts followed by eight per-column maxima.
		Call CboFill(cboMCLayout, Ty("Immer in 1 Spalte#Immer in 2 Spalten#Immer in 3 Spalten#Immer in 4 Spalten#Immer in 5 Spalten§02601§") & "#" & Ty("Maximal 3 pro Spalte#Maximal 4 pro Spalte#Maximal 5 pro Spalte#Maximal 6 pro Spalte#Maximal 7 pro Spalte#Maximal 8 pro Spalte#Maximal 9 pro Spalte#Maximal 10 pro Spalte§02602§"), -2)
		Call CboFill(cboSortWrdAndPhr, Ty("(Beliebig)#Erst alle V+n{{keywords}}, dann alle Sätze#Erst alle Sätze, dann alle V+n{{keywords}}#V+n{{keywords}} direkt vor den zugehörigen Sätzen#Sätze direkt vor den zugehörigen V+n{{keywords}}#V+n{{keywords}} irgendwann vor den zugehörigen Sätzen#Sätze irgendwann vor den zugehörigen V+n{{keywords}}§06440§"), -1)

		' Each pass picks one of four style combos and gives it the same item list; only indexes 1
		' to 4 occur, so the Case Else branch is never reached.
		For shoI = 1 To 4
			Select Case shoI
				Case 1
					cbo = cboStyleQA
				Case 2
					cbo = cboStyleMC
				Case 3
					cbo = cboStyleBox
				Case 4
					cbo = cboStyleStat
				Case Else
					cbo = Nothing
			End Select
			Call CboFill(cbo, Ty("{{Darstellung des Anzeigefelds:}} Transparent, ohne Rahmen#Transparent, mit Rahmen#Farbig, ohne Rahmen#Farbig, mit Rahmen§02603§"), -2)
		Next
		Call CboFill(cboStyleRTF, Ty("Transparent#Farbig#Lückenfarbe§02604§"), -2)

		' Six alignment combos, question and answer for Abf, Con and Gap, all receive the same
		' nine-entry list.
		For shoI = 1 To 6
			Select Case shoI
				Case 1
					cbo = cboAlignQAbf
				Case 2
					cbo = cboAlignQCon
				Case 3
					cbo = cboAlignQGap
				Case 4
					cbo = cboAlignAAbf
				Case 5
					cbo = cboAlignACon
				Case 6
					cbo = cboAlignAGap
				Case Else
					cbo = Nothing
			End Select
			Call CboFill(cbo, Ty("Oben linksbündig#Oben zentriert#Oben rechtsbündig#Mitte linksbündig#Mitte zentriert#Mitte rechtsbündig#Unten linksbündig#Unten zentriert#Unten rechtsbündig§02605§"), -2)
		Next

		' The six info and sentence display combos share one four-entry list.
		For shoI = 1 To 6
			Select Case shoI
				Case 1
					cbo = cboDispInfoAbf
				Case 2
					cbo = cboDispInfoCon
				Case 3
					cbo = cboDispInfoGap
				Case 4
					cbo = cboDispSentAbf
				Case 5
					cbo = cboDispSentCon
				Case 6
					cbo = cboDispSentGap
				Case Else
					cbo = Nothing
			End Select
			Call CboFill(cbo, Ty("Nie#Auf Wunsch; neu layouten#Auf Wunsch; Platz freihalten#Sofort§02606§"), -2)
		Next

		' Filled directly rather than through CboFill, so no selection argument is passed for this
		' combo.
		With cboEqualizeScale
			.Items.Clear()
			.Items.Add(Ty("Text in jedem Feld so groß wie möglich darstellen§02607§"))
			.Items.Add(Ty("Einheitliche Schriftgröße in allen Feldern§02608§"))
			.Items.Add(Ty("Einheitliche Schriftgröße, auch beim Aufdecken von Beispielsätzen§02609§"))
		End With

		Call CboFill(cboRateStyle, Ty("{{Wertung anzeigen:}} Als Prozentzahl#Als Farbe#In Worten#Gar nicht§02610§"), -2)
		Call CboFill(cboControlVisSymbol, Ty("Nie anzeigen#Nur bei Bedarf anzeigen#Immer anzeigen§08374§"), -2)
		Call CboFill(cboControlVisEdgesFormGap, Ty("Nicht anzeigen#Nur 'Alle auflösen'#Alle anzeigen§08375§"), -2)
		Call CboFill(cboAbfMisMode, Ty("{{Die Bewertung der Tastatureingabe wird...}} Durch 0% / 100% ersetzt, falls Eingabefeld leer#Immer durch 0% / 100% ersetzt#Immer übernommen (keine Eingabe = 0%)§02612§"), -2)

		' Indexes 0 to 12 map one-to-one to cboAudioPlayMode. Several indexes share a list: 1, 2,
		' 5, 7 and 12 get the three-entry list, and 4 and 10 get the two-entry one.
		For intAudio As Integer = 0 To 12
			Select Case intAudio
				Case 0
					strItems = Ty("{{Trainingstyp Ansehen: Audio-Dateien abspielen:}} (Nur per Mausklick)#Beim Aufdecken, sofort#Beim Aufdecken, verzögert#Beim Fixieren, sofort#Beim Fixieren, verzögert§02613§")
				Case 1, 2, 5, 7, 12
					strItems = Ty("(Nur per Mausklick)#Sofort#Verzögert§02614§")
				Case 3
					strItems = Ty("{{Trainingstyp Zuordnen: Audio-Dateien abspielen:}} (Nur per Mausklick)#Beim Zuordnen{{-}}#Beim richtigen Zuordnen{{-}}§02615§")
				Case 4, 10
					strItems = Ty("(Nur per Mausklick)#Sofort§02616§")
				Case 6
					strItems = Ty("(Nur per Mausklick)#Richtige Lösung#Nur richtige Antworten#Auch falsche Antworten§02617§")
				Case 8
					strItems = Ty("(Nicht abspielen)#Immer abspielen#Nur falls Eingabe richtig§02618§")
				Case 9
					strItems = Ty("(Nicht abspielen)#Bei richtiger Eingabe§02619§")
				Case 11
					strItems = Ty("{{Kreuzworträtsel-Eintrag: Audio-Dateien abspielen:}} (Nur per Mausklick)#Nach Eingabe eines Wortes#Nur falls Eingabe richtig§02620§")
				Case Else
					strItems = ""
			End Select
			' A blank list from the Case Else branch would skip the fill and leave that combo as
			' the designer left it.
			If strItems <> "" Then
				Call CboFill(cboAudioPlayMode(intAudio), strItems, 0)
			End If
		Next

		Call CboFill(cboFrmMedShowPos, Ty("{{Anordnen des Media-Anzeigefensters:}} Oben#Unten#Links#Rechts§02621§"), 0)

		' The loop runs 0 to 4, but only cases 1 to 3 are filled. That keeps it off the unused
		' slot 0 and off index 4, which would be outside the array.
		For intPlay As Integer = 0 To 4
			Select Case intPlay
				Case 1, 2, 3
					Call CboFill(cboPlayMode(intPlay), Ty("{{Bild etc. anzeigen:}} Sofort; im Hauptfenster#Sofort; in eigenem Fenster#Erst auf Mausklick rechts / links§02622§"), -2)
			End Select
		Next

		Call CboFill(cboMisCountFirst, Ty("{{Fehler bei der ersten Abfrage:}} Nicht werten#Als ganzen Fehler werten#Als halben Fehler werten§02623§"), -2)
		Call CboFill(cboWindowMaximize, Ty("{{Fenstergröße maximieren:}} Nur von Hand#Bei Beginn einer Lektion#Bei Programmstart§02624§"), -2)

		lstMusicTrainType.Items.Clear()
		' Train types 1 to 10 are added in order, so list position 0 corresponds to train type 1.
		For intTT As Integer = 1 To 10
			lstMusicTrainType.Items.Add(gfrmFrame.NameOfTrainType(intTT))
		Next

		' Visibility follows what gAccess permits. The speak-size row needs version V5 or higher,
		' audio mode 12 needs the Speak train type, and the Traz panel needs the Traz unit, while
		' chkTrazMaximize follows gShow rather than gAccess.
		blnV5 = gAccess.VersionMin(genuVersion.V5)
		lblSpeakHAPISize.Visible = blnV5
		txtSpeakHAPISize.Visible = blnV5
		lblSpeakHAPISizePerc.Visible = blnV5
		lblAudioPlayMode_12.Visible = gAccess.TrainType(genuTT.Speak)
		cboAudioPlayMode_12.Visible = gAccess.TrainType(genuTT.Speak)
		chkTrazMaximize.Visible = gShow.Unit_Traz
		pnlTraz.Visible = gAccess.Unit_Traz

		' Set only after all lists and visibilities are in place, so the tab handler and the size
		' setters treat earlier changes as part of initialisation.
		mblnInitializeDone = True
	End Sub
	
	''' <summary>
	''' Runs on every opening. The microphone list is refilled, gOptionsOpt is reloaded from install
	''' info, user and colours, and only then do OptionsSet and ShowHighlight run, so they work with
	''' the values just loaded.
	''' </summary>
	Friend Sub CallShow(ByVal vblnFromFrame As Boolean)
		
        Call clsWavRecording.MicrophonesToCbo(cboMicrophone)

        Call gOptionsOpt.Load(gInstallInfo, gUser, gColors)
		Call OptionsSet()
		Call ShowHighlight()
        Call gfrmFrame.ShowWithCmdGen(Me, genuForm.Options)
	End Sub
	
	''' <summary>
	''' Shadows rather than overrides: only calls made through a frmOptions reference reach this
	''' setter, which passes the new size and the init flag to SetAutoScaleModeOfSize before the
	''' base size changes.
	''' </summary>
	Public Shadows Property Size() As System.Drawing.Size
		Get
			Size = MyBase.Size
		End Get
		Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Options)
            MyBase.Size = Value
		End Set
    End Property
    ''' <summary>
    ''' Same pattern as Size, for the client area.
    ''' </summary>
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Options)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Activated
        Call BTFActivated(Me, genuForm.Options)
    End Sub
	''' <summary>
	''' After the shared BTFShown handling, the mouse pointer is reset and the help topic is set for
	''' this form.
	''' </summary>
	Private Sub Form_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, genuForm.Options)
		
		Call MousePointerDefault
		Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
	End Sub
	
	''' <summary>
	''' Rebuilds the box-graphic and statistics position lists to match the current control
	''' position, then tries to restore both earlier selections.
	''' </summary>
	Friend Sub LoadCboPos()
		Dim mshoPosBoxOld As Integer
		Dim mshoPosStatOld As Integer
		
		mshoPosBoxOld = cboPosBox.SelectedIndex
		mshoPosStatOld = cboPosStat.SelectedIndex
		' A counter rather than a flag, so nested refills stay balanced as long as each increment
		' is matched by the decrement at the end.
		mintChanging = mintChanging + 1
		
		' A left or right control position offers vertical placements for the graphic; any other
		' index, including -1 when nothing is selected, offers horizontal ones.
		Select Case cboPosControl.SelectedIndex
			Case modMain.genuPosControl.Left, modMain.genuPosControl.Right
				Call CboFill(cboPosBox, Ty("{{Position der Kärtchen-Grafik:}} Über Steuerung und Statistik#Oben und vergrößert#Zwischen Steuerung und Statistik#Unter Steuerung und Statistik#Unten und vergrößert§02645§"), -2)
				' The statistics list is chosen from the box index saved before the refill. For
				' example, a Left control with box index Up yields "above graphic / left / right
				' of control". An old index of -1 falls into Case Else.
				Select Case mshoPosBoxOld
					Case modMain.genuPosBox.Up
						Call CboFill(cboPosStat, Ty("{{Position der Statistik:}} Über Grafik / Steuerung#Links von Steuerung#Rechts von Steuerung§02646§"), -2)
					Case modMain.genuPosBox.Down
						Call CboFill(cboPosStat, Ty("Links von Steuerung#Rechts von Steuerung#Unter Grafik / Steuerung§02647§"), -2)
					Case Else
						Call CboFill(cboPosStat, Ty("Über Grafik / Steuerung#Zwischen Grafik / Steuerung#Unter Grafik / Steuerung§02648§"), -2)
				End Select
			Case Else
				Call CboFill(cboPosBox, Ty("Links von Steuerung und Statistik#Links und vergrößert#Zwischen Steuerung und Statistik#Rechts von Steuerung und Statistik#Rechts und vergrößert§02649§"), -2)
				Select Case mshoPosBoxOld
					Case modMain.genuPosBox.Left
						Call CboFill(cboPosStat, Ty("Links von Grafik / Steuerung#Über Steuerung#Unter Steuerung§02650§"), -2)
					Case modMain.genuPosBox.Right
						Call CboFill(cboPosStat, Ty("Über Steuerung#Unter Steuerung#Rechts von Grafik / Steuerung§02651§"), -2)
					Case Else
						Call CboFill(cboPosStat, Ty("Links von Grafik / Steuerung#Zwischen Grafik / Steuerung#Rechts von Grafik / Steuerung§02652§"), -2)
				End Select
		End Select
		' The saved indexes are put back into the new lists; what happens when an index does not
		' fit the new list is left to SetCbo.
		Call SetCbo(cboPosBox, mshoPosBoxOld)
		Call SetCbo(cboPosStat, mshoPosStatOld)
		
		mintChanging = mintChanging - 1
	End Sub
	
	''' <summary>
	''' Refills the input-field position list according to the question/answer layout and keeps the
	''' earlier choice where SetCbo allows.
	''' </summary>
	Friend Sub LoadCboPosRTF()
		Dim mshoPosRTFOld As Integer
		
		mshoPosRTFOld = cboPosRTF.SelectedIndex
		mintChanging = mintChanging + 1
		' Up or Down gives three entries and Left or Right gives two. Any other index leaves
		' cboPosRTF unchanged, e.g. an old choice of 2 ("between") meets a two-entry list after
		' switching to Left.
		Select Case cboPosQA.SelectedIndex
			Case modMain.genuPosQA.Up, modMain.genuPosQA.Down
				Call CboFill(cboPosRTF, Ty("{{Position des Eingabefelds:}} Über Frage / Antwort#Unter Frage / Antwort#Zwischen Frage / Antwort§02653§"), -2)
			Case modMain.genuPosQA.Left, modMain.genuPosQA.Right
				Call CboFill(cboPosRTF, Ty("Über Frage / Antwort#Unter Frage / Antwort§02654§"), -2)
		End Select
		' Here the counter is lowered before the selection is restored, so SetCbo runs with
		' mintChanging back at its outer value, unlike in LoadCboPos.
		mintChanging = mintChanging - 1
		Call SetCbo(cboPosRTF, mshoPosRTFOld)
	End Sub
	
	''' <summary>
	''' Despite its name, it only hides all seven colour labels and never shows any of them.
	''' </summary>
	Friend Sub ShowColLabels()
		lblColQA.Visible = False
		lblColRTF.Visible = False
		lblColMC.Visible = False
		lblColBox.Visible = False
		lblColStat.Visible = False
		lblColChangeInfo.Visible = False
		lblCol.Visible = False
	End Sub
	
	''' <summary>
	''' Shows each music volume box and its percent label only when its check box is ticked; the
	''' train-type list and its label follow the train check box.
	''' </summary>
	Friend Sub ShowMusicControls()
		Dim mblnTrain As Boolean
		Dim mblnHapi As Boolean
		Dim mblnBreak As Boolean
		Dim mblnSession As Boolean
		
		mblnTrain = BlnOfChk(chkMusicTrain)
		' HAPI music counts only when training music is on as well, e.g. HAPI ticked with training
		' unticked hides the HAPI volume.
		mblnHapi = (mblnTrain And BlnOfChk(chkMusicHAPI))
		mblnBreak = BlnOfChk(chkMusicBreak)
		mblnSession = BlnOfChk(chkMusicSession)
		txtMusicVolumeTrain.Visible = mblnTrain
		lblMusicVolumeTrainPerc.Visible = mblnTrain
		txtMusicVolumeHAPI.Visible = mblnHapi
		lblMusicVolumeHAPIPerc.Visible = mblnHapi
		txtMusicVolumeBreak.Visible = mblnBreak
		lblMusicVolumeBreakPerc.Visible = mblnBreak
        txtMusicVolumeSession.Visible = mblnSession
        lblMusicVolumeSessionPerc.Visible = mblnSession
		' The header stays visible while any volume row is shown; because mblnHapi implies
		' mblnTrain, in practice it depends on training, break and session.
		lblVolumeHeader.Visible = (mblnTrain Or mblnHapi Or mblnBreak Or mblnSession)
		lstMusicTrainType.Visible = mblnTrain
        lblMusicTrainType.Visible = mblnTrain
    End Sub

    ' **************************************************************************
    ' tabOpt
    ' **************************************************************************

    Private Sub tabOpt_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabOpt.SelectedIndexChanged
        ' Ignores tab changes made during construction or while the form is hidden, so the help
        ' topic is only set for tab switches on the visible dialog.
        If Not (mblnInitializeDone And Me.Visible) Then Exit Sub '18.12.06

        ' Wechsel des Reiters
        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub
End Class
