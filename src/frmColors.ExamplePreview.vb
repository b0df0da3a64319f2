' Builds, lays out and draws the sample shown in the colour form's preview area for whichever
' example kind CurExample names. The selection handler creates each sample object only while its
' form field is still Nothing, so switching back reuses the earlier object and its data. The
' crossword/search field and the lexicon entry are the exceptions and are rebuilt on every
' selection. RefreshExample then reapplies colours, chooses between the frame panel, the window
' panel and picExample, and recomputes layouts that depend on the current client size.
' picExample_Paint finally draws the cached object, so the required order is: create in the
' handler, lay out in RefreshExample, draw in Paint.
Option Strict Off
Option Explicit On 

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmColors
	Inherits System.Windows.Forms.Form
	
	'Farbgestaltung der Oberfläche, u.a. durch Auswahl von System-Themes.
	
	Private Sub cboExample_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPicExample.SelectedIndexChanged
		
		' Only scratch values are local here; every object a later Paint must reach is kept in a
		' form field.
		Dim mintNMoves As Integer
		Dim mvarQU As clsVPComposeFormat
		Dim mstrInstruction, mstrFrag As String
		Dim meintTrainTypeTT As genuTT
		Dim meintPuzzleFieldForm As clsCrossField.menuType
		Dim mdblFieldSizeRatio As Double
		Dim mintYMax As Integer
		Dim mintItemIsolated As Integer
		Dim mintItemCAbf, mintItemCAbfChar As Integer
		Dim mintXRead, mintYRead As Integer
		Dim mstrCAbf() As String 'Begriffe für die Kreuzwort- und Suchfelder
		Dim mstrCAbf1 As String
		Dim mintMMemoCard As Integer 'Anzahl Memory-Karten
		Dim mintItemMemoCard As Integer
		Dim mMemoCard1 As clsMemoCard
		Dim mTestSngX1, mTestSngX2 As Single
		
		' CurExample already holds the newly selected kind; each case prepares only that kind's
		' data, and RefreshExample at the end handles visibility and sizing for all kinds.
		Select Case CurExample 'neuer Wert
			
			Case menuExample.Frame
				'picExample ist unsichtbar; pnlExampleFrame wird angezeigt.
				
				'Kein Programm-Code erforderlich
				
			Case menuExample.Controls
				'picExample ist unsichtbar; pnlExampleWindow wird angezeigt.
				
				'Kein Programm-Code erforderlich
				
			Case menuExample.SysLearn
				
				'Optionen-Objekt bilden
				If mGraphDataLearn Is Nothing Then
					' The graph data takes the form's BackColor at creation; RefreshExample later
					' passes BackColor again to Calc.
					mGraphDataLearn = New clsGraphData(Me.BackColor)
				End If
				'Lern-System bilden
				If mSysLearn Is Nothing Then
					mSysLearn = New clsSys
					' The preview gets its own clsSys, filled through CopyFrom from the valid
					' system of type X1.
					mSysLearn.CopyFrom(gLearnSystems.ValidSys(clsSystems.menuType.X1)) 'irgendeine (erste) Lern-Kartei
				End If
				
				'Verhaltens- und Grafikzustands-Objekt bilden (nachdem das Darstellungs-Objekt gebildet wurde!)
				If mGraphStateLearn Is Nothing Then
					mGraphStateLearn = New clsGraphState
					With mGraphStateLearn
						.Estimate(mSysLearn, clsSystems.menuType.Learn, False, False, 30, 0, mintNMoves)
						' Fixed sample counts: slot 0 gets 24 and the slot one past the last box
						' (mintNBox + 1) gets 16, so mintVocCount must reach index mintNBox + 1.
						.mintVocCount(0) = 24
						.mintVocCount(mSysLearn.mintNBox + 1) = 16
					End With
				End If
				
				'Beispiel sichtbarmachen
				mGraphStateLearn.mblnVisible = True
				
			Case menuExample.SysTut
				
				'Optionen-Objekt bilden
				If mGraphDataTut Is Nothing Then
					mGraphDataTut = New clsGraphData(Me.BackColor)
				End If
				'Tutorial-System bilden
				If mSysTut Is Nothing Then
					mSysTut = New clsSys
					mSysTut.CopyFrom(gTutSystems.ValidSys(clsSystems.menuType.Tut)) 'irgendeine (erste) Tutorial-Kartei
				End If
				
				'Verhaltens- und Grafikzustands-Objekt bilden (nachdem das Darstellungs-Objekt gebildet wurde!)
				If mGraphStateTut Is Nothing Then
					mGraphStateTut = New clsGraphState
					With mGraphStateTut
						' Same setup as the learning sample, but with the Tut type and 20 instead
						' of 0 as the sixth argument.
						.Estimate(mSysTut, clsSystems.menuType.Tut, False, False, 30, 20, mintNMoves)
						.mintVocCount(0) = 136
						.mintVocCount(mSysTut.mintNBox + 1) = 42
						' Both mark counts come from box 1's count, splitting it 60/40: if box 1
						' holds 50, the two counts become 30 and 20.
						.mintVocMarkCount(1) = CInt(mGraphStateTut.mintVocCount(1) * 0.6)
						.mintVocMarkCount(2) = CInt(mGraphStateTut.mintVocCount(1) * 0.4)
					End With
				End If
				
				'Beispiel sichtbarmachen
				mGraphStateTut.mblnVisible = True
				
			Case menuExample.Exam
				'Prüfungs-Objekt bilden (Formatierung geschieht durch die Aufrufe von Exam.Initialize und Paint)
				If mExam Is Nothing Then
					' Only creation happens here; RefreshExample calls Initialize and sets CurTask
					' on every refresh.
					mExam = New clsExam
				End If
				
			Case menuExample.VEntry
				'Lexikoneintrag bilden
				If mVP Is Nothing Then
					mVP = New clsVP
					' Initialized for the Training picture style with gColors and gUser;
					' RefreshExample repeats this call before each Layout.
					mVP.Initialize(Nothing, Nothing, Nothing, gColors, Nothing, gUser, clsPicStyle.menuType.Training)
				End If
				If mFillIns Is Nothing Then
					' The fill-in container is attached to mVP only after the entry has been
					' assigned, and Compose runs with the CreateFillIns gap wizard.
					mFillIns = New clsFillIns(Nothing)
				End If
				
				'Stil-Objekte bilden
				If mStys Is Nothing Then
					mStys = New clsStys
					' mStys is shared with the crossword/search and print-list samples, so
					' whichever of them is selected first creates it.
					mStys.SetPrefs()
				End If
				
				'Lexikoneinträge bilden (plakativ)
				'Wortliste
				mstrInstruction = "[lin]laudare[/lin]"
				' Each [lin.f] line carries a [sep] part made of [par] and [tab] markers, which
				' lays the six verb forms out as a Sg/Pl table with person numbers; the text is
				' rebuilt on every selection.
				mstrInstruction = mstrInstruction & "[lin.f][sep][par][tab][tab]Sg[tab]Pl[par][tab]1.[tab][/sep]laudo[/lin]"
				mstrInstruction = mstrInstruction & "[lin.f][sep][tab][/sep]laudamus[/lin]"
				mstrInstruction = mstrInstruction & "[lin.f][sep][par][tab]2.[tab][/sep]laudas[/lin]"
				mstrInstruction = mstrInstruction & "[lin.f][sep][tab][/sep]laudatis[/lin]"
				mstrInstruction = mstrInstruction & "[lin.f][sep][par][tab]3.[tab][/sep]laudat[/lin]"
				mstrInstruction = mstrInstruction & "[lin.f][sep][tab][/sep]laudant[/lin]"
				'mit Ausgangstext
				mstrFrag = "[lin][sep][par][/sep]Veni, [gap]vidi[/gap], vici.[/lin]"
				mstrFrag = mstrFrag & "[lin][sep][par][/sep][gap]Errare[/gap] humanum est.[/lin]"
				'VEntry mit Wortliste und Ausgangstext
				mVP.VEntry = New clsVEntry(1, "[ent][wrd]" & mstrInstruction & "[/wrd][phr]" & mstrFrag & "[/phr][/ent]", False, False, False, False, Nothing, -1, False, "")
				'Eintragsgerüst zuweisen
				mVP.FillIns = mFillIns
				
				'Formatierung: Individuell, für Musterübungen
				mvarQU = New clsVPComposeFormat
				' All format settings must be made on mvarQU before it is handed to Compose.
				With mvarQU
					.SetLinMainForTrain(mVP.VEntry, "2232323", "22")
					.SetLinAddForTrain(mStys)
					.SetLinMediaForTrain(False, False, False, True, mStys)
					
					.SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.Block, "", "")
					.SetMedStyle(True, False, clsVP.menuMedStyle.SmallSymbol, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
				End With
				
				' Compose lays out the entry as question content; Paint later passes fill-in 2
				' from mVP.FillIns whenever at least two exist.
				mVP.Compose(genuCT.QU, mvarQU, clsVP.menuGapWizard.CreateFillIns, 0, clsAbf.menuCont.FormOrGap, False)
				
			Case menuExample.HAPIResult
				'Ergebnis für Lernphase bilden
				If mHAPIResult Is Nothing Then
					' Fixed sample result: each word's start and end times are tiled by its
					' phonemes, e.g. "on" spans 110–380, split into oh 110–250 and n 250–380. The
					' last AddPhon argument matches the word's second AddWord argument (1, 2, 3).
					mHAPIResult = New clsHAPIResult
					With mHAPIResult
						.AddWord("on", 1, 1, 1, 89, 110, 380, 1, 2)
						.AddWord("the", 1, 2, 2, 82, 380, 510, 1, 2)
						.AddWord("dot", 1, 3, 1, 61, 510, 960, 1, 3)
						.AddPhon("oh", "ɒ", "o", 82, 110, 250, 1)
						.AddPhon("n", "n", "n", 97, 250, 380, 1)
						.AddPhon("dh", "ð", "dh", 94, 380, 409, 2)
						.AddPhon("ih", "ə", "i", 71, 409, 510, 2)
						.AddPhon("d", "d", "d", 22, 510, 589, 3)
						.AddPhon("oh", "ɒ", "o", 63, 589, 740, 3)
						.AddPhon("t", "t", "t", 99, 740, 960, 3)
						.mshoTotalQual = 95
						' No wave file is attached, so the result is painted without audio data.
						.mWavFile = Nothing
					End With
				End If
				
			Case menuExample.Connect
				'Nichts vorzubereiten: Darstellung umfasst den Gesamtbereich + Farben
				
			Case menuExample.CrossField4, menuExample.CrossField6, menuExample.CrossField8, menuExample.SearchField4, menuExample.SearchField6, menuExample.SearchField8
				
				'Stil-Objekte bilden
				If mStys Is Nothing Then
					mStys = New clsStys
					mStys.SetPrefs()
				End If
				
				'Abhängigkeiten bilden
				If mCAbfs Is Nothing Then
					' New String(25) {} has 26 slots, indices 0..25, one word per letter; the loop
					' below maps word i-1 to the 1-based CAbf i.
					mstrCAbf = New String(25) {}
					mstrCAbf(0) = "Amsterdam"
					mstrCAbf(1) = "Baltimore"
					mstrCAbf(2) = "Casablanca"
					mstrCAbf(3) = "Danemark"
					mstrCAbf(4) = "Edison"
					mstrCAbf(5) = "Florida"
					mstrCAbf(6) = "Gallipoli"
					mstrCAbf(7) = "Havana"
					mstrCAbf(8) = "Italia"
					mstrCAbf(9) = "Jérusalem"
					mstrCAbf(10) = "Kilogramme"
					mstrCAbf(11) = "Liverpool"
					mstrCAbf(12) = "Madagaskar"
					mstrCAbf(13) = "New York"
					mstrCAbf(14) = "Oslo"
					mstrCAbf(15) = "Paris"
					mstrCAbf(16) = "Québec"
					mstrCAbf(17) = "Roma"
					mstrCAbf(18) = "Santiago"
					mstrCAbf(19) = "Tripoli"
					mstrCAbf(20) = "Upsala"
					mstrCAbf(21) = "Valencia"
					mstrCAbf(22) = "Washington"
					mstrCAbf(23) = "Xanthippe"
					mstrCAbf(24) = "Yokohama"
					mstrCAbf(25) = "Zürich"
					mAbfs = New clsAbfs
					mCAbfs = New clsCrossAbfs
					' Sizes the CAbf array so that indices 1..26 can be filled in the loop.
					mCAbfs.ReDimCAbf(26)
					For mintItemCAbf = 1 To 26
						' One AddNew per word keeps mAbfs.Count equal to the number of words, and
						' that count is assigned to mintNCAbf afterwards.
						mAbfs.AddNew() 'Abf-"Leeren" und ebenso den CAbf-Pointer richten
						mstrCAbf1 = mstrCAbf(mintItemCAbf - 1)
						' Each entry holds its index, the word, and an answer of Chr(0) characters
						' of equal length, so "Oslo" starts with four Chr(0).
						mCAbfs.mCAbf(mintItemCAbf) = New clsCrossAbf(mintItemCAbf, 0, mstrCAbf1, New String(Chr(0), Len(mstrCAbf1)), "", mintItemCAbf, "") 'ungefüllter CAbf
					Next mintItemCAbf
					
					' With 26 AddNew calls, mintNCAbf becomes 26.
					mCAbfs.mintNCAbf = mAbfs.Count 'Sofort nach Feld-Berechnung aktualisieren!
					
				End If
				
				'Feldgröße für beliebige Größe berechnen aus der festgelegten Feld-Breite
				mdblFieldSizeRatio = 20 / picExample.ClientRectangle.Width
				mintYMax = CInt(mdblFieldSizeRatio * picExample.ClientRectangle.Height)
				
				'Kreuzwort-Feld bilden
				mCrossField = New clsCrossField
				' The suffix 4/6/8 picks the field form below, while Cross versus Search picks the
				' training type here.
				Select Case CurExample
					Case menuExample.CrossField4, menuExample.CrossField6, menuExample.CrossField8
						meintTrainTypeTT = genuTT.Cross
					Case menuExample.SearchField4, menuExample.SearchField6, menuExample.SearchField8
						meintTrainTypeTT = genuTT.Search
					Case Else
						UnexpectedCase("")
				End Select
				Select Case CurExample
					Case menuExample.CrossField4, menuExample.SearchField4
						meintPuzzleFieldForm = clsCrossField.menuType.Square
					Case menuExample.CrossField6, menuExample.SearchField6
						meintPuzzleFieldForm = clsCrossField.menuType.Hexagon
					Case menuExample.CrossField8, menuExample.SearchField8
						meintPuzzleFieldForm = clsCrossField.menuType.Octagon
					Case Else
						UnexpectedCase("")
				End Select
				If mUnitOpt Is Nothing Then
					mUnitOpt = New clsUnitOpt
				End If
				' The options object is reused but every puzzle setting is overwritten, so a
				' previous Cross or Search choice never leaks into the new field.
				With mUnitOpt
					.meintTrainType = meintTrainTypeTT
					.mblnHideTextQU = False
					.mblnHideTextAN = False
					.meintPuzzleFieldForm = meintPuzzleFieldForm
					.mblnPuzzleUseAll = False
					.mintPuzzleFieldSizeX = 20
					.mintPuzzleFieldSizeY = mintYMax
					.mblnPuzzleCapitals = True
					.mblnPuzzleReverse = False
					.mblnPuzzleStyleSens = False
					.mblnPuzzleAllowTwins = False
					.mblnPuzzleCutComma = False
					.mAbfs = mAbfs
				End With
				' mintYMax / 20 is a floating division: 15 rows give 0.75.
				mCrossField.Calculate(Nothing, Nothing, mUnitOpt, mCAbfs, mintYMax / 20, 0, 0, 20) 'Field erforderlich
				
				' mintItemIsolated stays 0 until the first word that gets positive coordinates
				' writes its cells; from then on only that word gets Cursor and Highlight status.
				mintItemIsolated = 0
				For mintItemCAbf = 1 To 26
					
					'Wort einfügen
					If (mintItemCAbf > 1) And (Rnd(-mintItemCAbf) < 0.25) Then
						'Dieses Wort fällt aus und steht irgendwo im Suchsel (oder ist ungewählt im KW-Rätsel)
					Else
						With mCAbfs.mCAbf(mintItemCAbf)
							
							'Position der Abhängigkeit lesen
							mintXRead = .mintPosX
							mintYRead = .mintPosY
							
							' A word without positive coordinates draws nothing here, but it is
							' still flagged as written below.
							If mintXRead > 0 And mintYRead > 0 Then
								For mintItemCAbfChar = 1 To .mintLen
									If meintTrainTypeTT = genuTT.Cross Then
										'Einträge eintragen
										mCrossField.FieldText(mintXRead, mintYRead) = mCrossField(mintXRead, mintYRead)
									Else
										'Bridges direkt schraffieren
										If mintItemCAbfChar = 1 Then
											' Search mode marks the whole word in one call at its
											' first letter, using its direction and length.
											mCrossField.WriteBridge(mintXRead, mintYRead, .mintDx, .mintDy, .mintLen)
										End If
									End If
									' In both modes the isolated word's first cell gets Cursor
									' status and its other cells get Highlight status.
									If mintItemIsolated = 0 Or mintItemIsolated = mintItemCAbf Then
										'Die gitterfreie Abhängigkeit wird markiert
										If mintItemCAbfChar = 1 Then
											mCrossField.FieldStatus(mintXRead, mintYRead) = clsCrossField.menuStatus.Cursor
										Else
											mCrossField.FieldStatus(mintXRead, mintYRead) = clsCrossField.menuStatus.Highlight
										End If
										mintItemIsolated = mintItemCAbf
									End If
									' Steps along the word's direction; after the last letter the
									' coordinates point one cell past the word's end.
									mintXRead = mintXRead + .mintDx
									mintYRead = mintYRead + .mintDy
								Next mintItemCAbfChar
							End If
							
							'Geschrieben erklären.
							.mblnWritten = True
						End With
					End If
				Next mintItemCAbf
				
				'Cursor positionieren
				If meintTrainTypeTT = genuTT.Cross Then
					' In crossword mode the cursor is placed on the cell given by
					' mintXRead/mintYRead after PositionTopLeft has been called with them.
					mCrossField.PositionTopLeft(mintXRead, mintYRead)
					mCrossField.FieldStatus(mintXRead, mintYRead) = clsCrossField.menuStatus.Cursor
				End If
				
				'Objekt für die Anzeigen
				If mCrossDisplay Is Nothing Then
					' Created once; RefreshExample sizes it from the picture's client area through
					' Calc.
					mCrossDisplay = New clsCrossDisplay
				End If
				
				'Maus-Cursor zurücksetzen
				MousePointerDefault()
				
			Case menuExample.MemoCards
				If mMemoCard Is Nothing Then
					'Memory-Karten bilden
					mintMMemoCard = 24
					' ReDim to 24 gives indices 0..24, and the cards are stored at 1..24 (loop
					' index + 1), which is the range RefreshExample and Paint iterate.
					ReDim mMemoCard(mintMMemoCard)
					For mintItemMemoCard = 0 To mintMMemoCard - 1
						mMemoCard1 = New clsMemoCard
						With mMemoCard1
							' Each card reseeds with its own negative value, so the chosen part (0
							' or 1) is the same on every run.
							.mshoPart = IIfSho(Rnd(-5 * mintItemMemoCard - 1) < 0.5, 0, 1)
							' Mod 6 and \ 6 make a 6×4 grid: loop index 13 lands in column 1, row
							' 2.
							.mintPosX = mintItemMemoCard Mod 6
							.mintPosY = mintItemMemoCard \ 6
							.meintState = clsMemoCard.menuState.Normal
						End With
						' CInt(24 * 0.25) = 6 and CInt(19.2) = 19, so loop indices 6 and 19
						' (stored cards 7 and 20) are shown turned and right; the other cards
						' become invisible when their seeded Rnd is below 0.2.
						If mintItemMemoCard = CInt(mintMMemoCard * 0.25) Or mintItemMemoCard = CInt(mintMMemoCard * 0.8) Then
							mMemoCard1.meintState = clsMemoCard.menuState.TurnedAndRight
						ElseIf Rnd(-5 * mintItemMemoCard - 2) < 0.2 Then
							mMemoCard1.meintState = clsMemoCard.menuState.Invisible
						End If
						mMemoCard(mintItemMemoCard + 1) = mMemoCard1
					Next mintItemMemoCard
				End If
				
			Case menuExample.EvalDiaMis
				If mDiaMis Is Nothing Then
					'Dia-Objekt bilden
					mDiaMis = New clsDia(clsDia.menuType.Mis)
					With mDiaMis
						.mDiaSkalX = New clsDiaSkal(-5, 105, CShort(-4), CShort(4), 0, 10, 0, 20)
						.mDiaSkalY = New clsDiaSkal(11, 1, 5)
						' Each scale first takes its extent from the picture's client size, and
						' CalcUnitsPerPix follows in that order.
						.mDiaSkalX.GetWidth(0, picExample.ClientSize.Width)
						.mDiaSkalX.CalcUnitsPerPix()
						.mDiaSkalY.GetHeight(0, picExample.ClientSize.Height)
						.mDiaSkalY.CalcUnitsPerPix()
					End With
					
					'Position
					mDiaMis.GetSize(picExample)
					' The origin sits 15 % from the left and 82 % down: a 400×300 picture gives
					' offsets 60 and 246.
					mDiaMis.mintOffsetX = CInt(0.15 * picExample.ClientSize.Width)
					mDiaMis.mintOffsetY = CInt(0.82 * picExample.ClientSize.Height)
					
					'Beispielwerte zuweisen
					mTestSngX1 = mDiaMis.mDiaSkalX.msngUnitsPerPix
					With mDiaMis
						'Test: Einer wichtig, Anderer unwichtig, um Abstufung zu prüfen
						.mintVal(CInt(15.0! / mTestSngX1)) = 7
						.mintVal(CInt(25.0! / mTestSngX1)) = 3
						'Realistischer
						.mintVal(CInt(35.0! / mTestSngX1)) = 6
						.mintVal(CInt(45.0! / mTestSngX1)) = 8
						.mintVal(CInt(65.0! / mTestSngX1)) = 4
						.mintVal(CInt(75.0! / mTestSngX1)) = 9
						.mintVal(CInt(85.0! / mTestSngX1)) = 3
						.mintVal(CInt(95.0! / mTestSngX1)) = 1
					End With
					
				End If
				
			Case menuExample.EvalDiaTime
				If mDiaTime Is Nothing Then
					'TimeDia bilden (Beispiel)
					mDiaTime = New clsDia(clsDia.menuType.Time)
					With mDiaTime
						.mDiaSkalX = New clsDiaSkal(-50, 2350, CShort(-10), CShort(10), 100, 500)
						.mDiaSkalY = New clsDiaSkal(16, 1, 5)
						.mDiaSkalX.GetWidth(1, picExample.ClientSize.Width)
						.mDiaSkalX.CalcUnitsPerPix()
						.mDiaSkalY.GetHeight(1, picExample.ClientSize.Height)
						.mDiaSkalY.CalcUnitsPerPix()
					End With
					
					'Position
					mDiaTime.GetSize(picExample)
					mDiaTime.mintOffsetX = CInt(0.15 * picExample.ClientSize.Width)
					mDiaTime.mintOffsetY = CInt(0.82 * picExample.ClientSize.Height)
					
					'Beispielwerte zuweisen
					mTestSngX2 = mDiaTime.mDiaSkalX.msngUnitsPerPix
					With mDiaTime
						.mintVal(CInt(380.0! / mTestSngX2)) = 500
						.mintVal(CInt(450.0! / mTestSngX2)) = 300
						.mintVal(CInt(700.0! / mTestSngX2)) = 600
						.mintVal(CInt(1270.0! / mTestSngX2)) = 700
						.mintVal(CInt(1410.0! / mTestSngX2)) = 400
						.mintVal(CInt(1600.0! / mTestSngX2)) = 500
						.mintVal(CInt(1890.0! / mTestSngX2)) = 200
						.mintVal(CInt(2100.0! / mTestSngX2)) = 100
						.Blur()
					End With
				End If
				
			Case menuExample.PrintCardDraft
				If mPrintCardOpt Is Nothing Then
					'Vorgaben einbauen
					mPrintCardOpt = New clsPrintCardOpt
					' Preferences are loaded first, and only then is the object flagged as
					' initialized.
					mPrintCardOpt.SetPrefs()
					
					'Initialisieren
					mPrintCardOpt.mblnInitialized = True
				End If
				
			Case menuExample.PrintListDraft, menuExample.PrintListRow
				If mStys Is Nothing Then
					'Stil-Objekte bilden
					mStys = New clsStys
					mStys.SetPrefs()
				End If
				
				If mPrintListOpt Is Nothing Then
					mPrintListOpt = New clsPrintListOpt
					' List print options load their preferences with Nothing as the argument
					' before being flagged initialized.
					mPrintListOpt.SetPrefs(Nothing)
					
					'Initialisieren
					mPrintListOpt.mblnInitialized = True
				End If
				
			Case menuExample.IPAExamples
				'Keine Vorbereitungen notwendig
				
			Case menuExample.None
				'Keine Vorbereitungen notwendig
				
			Case Else
				UnexpectedCase("")
				
		End Select
		
		' Runs after every selection, including Frame and Controls, which need no prepared object.
		RefreshExample()
	End Sub
	
	''' <summary>
	''' Clears the tooltip, hides the scroll bar and reapplies colours, then shows exactly one of
	''' the two panels or picExample. For picture samples it recomputes size-dependent layout and
	''' invalidates picExample. It dereferences the objects made by the selection handler, so that
	''' handler must have run for the current CurExample first.
	''' </summary>
	Private Sub RefreshExample()
		
		'Die Hilfeanzeige über das gesamte Beispiel legen
		ToolTip1.SetToolTip(picExample, "")
		
		'Bei fast allen Beispielen verschwindet die Scroll-Leiste
		vsbExample.Visible = False
		
		'Reset-Aufruf
		ColorsChanged(clsColors.menuResolveMode.RefreshFromTag)
		
		'Welche Darstellung soll aktuell sein?
		Select Case CurExample
			' Frame and Controls only switch panels; picExample stays hidden and is not
			' invalidated.
			Case menuExample.Frame
				'Nur Farbvorlage
				pnlExampleFrame.Visible = True
				pnlExampleWindow.Visible = False
				picExample.Visible = False
				
			Case menuExample.Controls
				'Nur Farbvorlage
				pnlExampleFrame.Visible = False
				pnlExampleWindow.Visible = True
				picExample.Visible = False
				
			Case Else
				'Eines der Beispiele in picExample
				pnlExampleFrame.Visible = False
				pnlExampleWindow.Visible = False
				picExample.Visible = True
				
				'Dieses Beispiel-Objekt neu berechnen
				Select Case CurExample
					
					Case menuExample.SysLearn
						'(Beispiel-Objekt wurde bereits initialisiert)
						mGraphDataLearn.Calc(gGraphStyleLearn, 3, True, True, picExample.ClientRectangle.Width, picExample.ClientRectangle.Height, BackColor, 3)
						
					Case menuExample.SysTut
						mGraphDataTut.Calc(gGraphStyleTut, 3, True, True, picExample.ClientRectangle.Width, picExample.ClientRectangle.Height, BackColor, 3)
						
					Case menuExample.Exam
						' The exam sample is reinitialized with 136 and task 37 made current on
						' every refresh.
						mExam.Initialize(136, genuTT.None, True)
						mExam.CurTask = 37
						
					Case menuExample.VEntry
						'(Beispiel-Objekt wurde bereits initialisiert)
						mVP.Initialize(Nothing, Nothing, Nothing, gColors, Nothing, gUser, clsPicStyle.menuType.Training)
						mVP.Layout(genuCT.QU, picExample, mVPLayoutArgs, mVPLayoutScale, False, gColors)
						
					Case menuExample.HAPIResult
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.Connect
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.CrossField4, menuExample.CrossField6, menuExample.CrossField8, menuExample.SearchField4, menuExample.SearchField6, menuExample.SearchField8
						'(Beispiel-Objekt wurde bereits initialisiert)
						'Kreuzwort-/Suchrätsel-Anzeige
						mCrossDisplay.Calc(mStys, mCrossField, picExample.ClientSize.Width, picExample.ClientSize.Height)
						
					Case menuExample.MemoCards
						'(Beispiel-Objekt wurde bereits initialisiert)
						Dim mintXMax, mintYMax, mintSpaceSizeX, mintSpaceSizeY, mintSpaceX, mintSpaceY, mintOffsetX, mintOffsetY, mintItemMemoCard As Integer
						Dim mMemoCard1 As clsMemoCard
						' Usable area shrinks by Pix(7); the gap is about a tenth of a column,
						' rounded: mintXMax 593 gives 10, card width (593 - 50) \ 6 = 90 and
						' column pitch 100.
						mintXMax = picExample.ClientRectangle.Width - Pix(7)
						mintYMax = picExample.ClientRectangle.Height - Pix(7) 'Für Beispiel und Druck
						Dim mintOffsetBetween As Integer = CInt(Int(0.10000002384185791 * (mintXMax / 6) + 0.5))
						
						' The sizes are the same for every card; only the grid position read from
						' each card changes the offsets.
						For mintItemMemoCard = 1 To 24
							mMemoCard1 = mMemoCard(mintItemMemoCard)
							
							'Zielraum teilen in Karten und Lücken dazwischen
							'Größe und Abstand für Spalten
							mintSpaceSizeX = (mintXMax - 5 * mintOffsetBetween) \ 6
							mintSpaceX = mintSpaceSizeX + mintOffsetBetween
							'Größe und Abstand für Zeilen
							mintSpaceSizeY = (mintYMax - 3 * mintOffsetBetween) \ 4
							mintSpaceY = mintSpaceSizeY + mintOffsetBetween
							'Position innerhalb der Spalte/Zeile
							mintOffsetX = Pix(4) + Int(mMemoCard1.mintPosX * mintSpaceX)
							mintOffsetY = Pix(4) + Int(mMemoCard1.mintPosY * mintSpaceY)
							
							mMemoCard1.SetFPos(mintOffsetX, mintOffsetY, mintSpaceSizeX, mintSpaceSizeY)
							mMemoCard1.SetPPos(mintOffsetX + Pix(2), mintOffsetY + Pix(2), mintSpaceSizeX - Pix(4), mintSpaceSizeY - Pix(4))
						Next mintItemMemoCard
						
						'Maus-Cursor zurücksetzen
						MousePointerDefault()
						
					Case menuExample.EvalDiaMis
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.EvalDiaTime
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.PrintCardDraft
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.PrintListDraft, menuExample.PrintListRow
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.IPAExamples
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case menuExample.None
						'(Beispiel-Objekt wurde bereits initialisiert)
						
					Case Else
						UnexpectedCase("")
						
				End Select
				
				' Triggers picExample_Paint, which draws the object just prepared.
				picExample.Invalidate()
				
		End Select
		
	End Sub
	
	''' <summary>
	''' Draws the object cached for CurExample; most cases first check that their objects exist, so
	''' painting before they are built draws nothing.
	''' </summary>
	Private Sub picExample_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picExample.Paint
		'Beispiele zeichnen
		
		'Beispielobjekt zeichnen
		Select Case CurExample
			Case menuExample.SysLearn
				If Not mGraphDataLearn Is Nothing And Not mGraphStateLearn Is Nothing Then
					mGraphStateLearn.Paint(e.Graphics, mGraphDataLearn, gGraphStyleLearn, mSysLearn, True, False)
				End If
				
			Case menuExample.SysTut
				If Not mGraphDataTut Is Nothing And Not mGraphStateTut Is Nothing Then
					mGraphStateTut.Paint(e.Graphics, mGraphDataTut, gGraphStyleTut, mSysTut, True, False)
				End If
				
			Case menuExample.Exam
				If Not mExam Is Nothing Then
					mExam.Paint(e.Graphics, picExample, Nothing, ToolTip1)
				End If
				
			Case menuExample.VEntry
				If Not mVP Is Nothing Then
					'Aktuelles GapView-Feld 2 durchreichen
					Dim mFillIn As clsFillIn = Nothing
					' mFillIn stays Nothing unless at least two fill-ins exist.
					If mVP.FillIns.mintNFillIn >= 2 Then
						mFillIn = mVP.FillIns.mFillIn(2)
					End If
					mVP.Paint(genuCT.QU, False, e.Graphics, vsbExample, 0, 0, mVPLayoutArgs, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, picExample.ClientRectangle.Width, picExample.ClientRectangle.Height, False, "", "", False, False, False, True, 1.0!, Me.BackColor, mFillIn, -1, Nothing, 0, 1.0!, 1.0!, Nothing)
				End If
				
			Case menuExample.HAPIResult
				'Gedachte maximale Anzeigegröße ist der Bildanteil im Trainings-Bild
				If Not mHAPIResult Is Nothing Then
					'Wellenfenster anlegen (ohne Selection)
					Dim mCWavPaintArgs As clsWavPaintArgs = New clsWavPaintArgs(picExample, True, 0, 0, Nothing, mHAPIResult, msngHAPI_RESULT_RATIO)
					mHAPIResult.Paint(e.Graphics, mCWavPaintArgs, False, False, True, True, Nothing)
					mCWavPaintArgs.Dispose()
				End If
				
			Case menuExample.Connect
				'Verbindungszeichnung
				e.Graphics.Clear(gColors(clsColors.menuType.SystemControl))
				
				'8 Linien durcheinander zeichnen
				Dim mintItemConnect As Integer
				Dim mintLine As Integer
				
				' Line width is the smaller of form width and desk-size option, run through Pix,
				' then divided by 133 and clamped to 2..10: if Pix gives 800, the width is 6.
				Dim mintLineWidth As Integer = MinMaxInt(Pix(MinInt(Me.Width, gOptionsOpt.mshoDeskSizeXCon)) \ 133, 2, 10)
				For mintItemConnect = 1 To 8
					' Maps left slot i to a right slot (1→5, 2→1 …); each line runs from the
					' middle of the i-th eighth of the height on the left to the middle of the
					' target eighth on the right, e.g. at height 400 from y 25 to y 225.
					Select Case mintItemConnect
						Case 1 : mintLine = 5
						Case 2 : mintLine = 1
						Case 3 : mintLine = 7
						Case 4 : mintLine = 4
						Case 5 : mintLine = 6
						Case 6 : mintLine = 2
						Case 7 : mintLine = 8
						Case 8 : mintLine = 3
					End Select
					Dim mPenVerbindung As New Pen(gColors.ColConnectLin(mintItemConnect), mintLineWidth)
					e.Graphics.DrawLine(mPenVerbindung, 0, CInt((picExample.Height / 8) * (mintItemConnect - 0.5)), picExample.Width, CInt((picExample.Height / 8) * (mintLine - 0.5)))
					mPenVerbindung.Dispose()
				Next mintItemConnect
				mintItemConnect = 1
				Dim mBrushDown As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(gColors(clsColors.menuType.ConnectDotDown))
				e.Graphics.FillRectangle(mBrushDown, 0, CInt((picExample.Height / 8) * (mintItemConnect - 1)), Pix(10), CInt(picExample.Height / 8))
				mBrushDown.Dispose()
				mintItemConnect = 5
				Dim mBrushUp As System.Drawing.SolidBrush = New System.Drawing.SolidBrush(gColors(clsColors.menuType.ConnectDotMove))
				e.Graphics.FillRectangle(mBrushUp, picExample.Width - Pix(10), CInt((picExample.Height / 8) * (mintItemConnect - 1)), Pix(10), CInt(picExample.Height / 8))
				mBrushUp.Dispose()
				
			Case menuExample.CrossField4, menuExample.CrossField6, menuExample.CrossField8, menuExample.SearchField4, menuExample.SearchField6, menuExample.SearchField8
				'(Beispiel-Objekt wurde bereits berechnet)
				'Kreuzwort-/Suchrätsel-Anzeige
				If Not mCrossDisplay Is Nothing And Not mCrossField Is Nothing Then
					mCrossDisplay.PaintAll(e.Graphics, mStys, mCrossField, True, False, mUnitOpt)
				End If
				
			Case menuExample.MemoCards
				If Not mMemoCard Is Nothing Then
					' Relies on SetFPos/SetPPos from RefreshExample having placed all 24 cards.
					e.Graphics.Clear(gColors(clsColors.menuType.SystemControl)) 'vor dem Zeichnen der Memory-Karten löschen
					
					'Memory-Karten zeichnen (die Zielraum-Rechtecke müssen zuvor berechnet sein)
					Dim mintItemMemoCard As Integer
					Dim mMemoCard1 As clsMemoCard
					For mintItemMemoCard = 1 To 24
						mMemoCard1 = mMemoCard(mintItemMemoCard)
						mMemoCard1.Paint(e.Graphics, True)
					Next mintItemMemoCard
					
				End If
				
			Case menuExample.EvalDiaMis
				If Not mDiaMis Is Nothing Then
					'Dia-Bezeichnung und Datenpunkte anzeigen, ohne Smooth bzw. Blurr
					e.Graphics.Clear(gColors(clsColors.menuType.DiaBg))
					mDiaMis.Paint(e.Graphics, 1, 44, False)
				End If
				
			Case menuExample.EvalDiaTime
				If Not mDiaTime Is Nothing Then
					'Dia-Bezeichnung und Datenpunkte anzeigen, in einem Diagramm und mit Smooth/Blurr
					e.Graphics.Clear(gColors(clsColors.menuType.DiaBg))
					mDiaTime.Paint(e.Graphics, 100, 1075, False)
				End If
				
			Case menuExample.PrintCardDraft
				'Objekt anzeigen; Seitenverhältnis A4-Breite (0,21m) zu -Länge (0,297m) bezogen auf die Bildhöhe
				If Not mPrintCardOpt Is Nothing Then
					e.Graphics.Clear(gColors(clsColors.menuType.SystemHighlight)) 'System-Farbe, später: Blattfarbe
					' The page width follows the A4 ratio from the height: a height of 297 gives a
					' width of 210.
					mPrintCardOpt.PaintDraft(sender, e, False, CInt(picExample.ClientRectangle.Height / 297 * 210), picExample.ClientRectangle.Height, False)
				End If
				
			Case menuExample.PrintListDraft
				'Objekt anzeigen; Seitenverhältnis A4-Breite (0,21m) zu -Länge (0,297m) bezogen auf die Bildhöhe
				If Not mPrintListOpt Is Nothing Then
					e.Graphics.Clear(gColors(clsColors.menuType.SystemHighlight)) 'System-Farbe, später: Blattfarbe
					'Variable Spaltenanzahl und vertikale Ausdehnung
					Dim mstrLine As String = "x" & New String(" "c, mPrintListOpt.mintNElem - 1)
					mPrintListOpt.PaintDraft(e.Graphics, mStys, CInt(picExample.ClientRectangle.Height / 297 * 210), picExample.ClientRectangle.Height, 21, 29.7!, mstrLine)
				End If
				
			Case menuExample.PrintListRow
				'Objekt nur in Zeilenmodus anzeigen
				If Not mPrintListOpt Is Nothing Then
					e.Graphics.Clear(gColors(clsColors.menuType.SystemHighlight)) 'System-Farbe, später: Blattfarbe
					' Row height is 29/400 of the width: a 400-pixel-wide picture gives 29; the
					' two headers are localized through Ty.
					mPrintListOpt.PaintRow(picExample.ClientRectangle.Width, CInt(picExample.ClientRectangle.Width * 29 / 400), e.Graphics, Nothing, 21, Nothing, Ty("Englisch{{Fremdsprache}}§06350§"), Ty("Deutsch{{Muttersprache der Zielgruppe}}§06351§"), True)
				End If
				
			Case menuExample.IPAExamples
				' The IPA samples are drawn directly with the program title; no prepared object is
				' needed.
				gIPA.PaintPhonEx(e.Graphics, picExample, clsIPA.menuLang.Other, gInstallInfo.ProgramTitle(False, False, gAccess), 1, 1)
				
			Case menuExample.None
				'Nichts anzeigen
				
			Case Else
				' Any kind not listed above is reported through UnexpectedCase.
				UnexpectedCase("")
				
		End Select
		
	End Sub
End Class
