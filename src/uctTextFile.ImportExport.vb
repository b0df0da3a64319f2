' Moves entries of the active file between the file and text on disk, the clipboard, a preview
' window or a returned string. TextExport and TextImport follow the same path: read the control's
' structure settings into an export or import object, stop and mark the faulty spot in txtCont if
' the settings are invalid, ask for a file name when a file is involved, run the job through
' frmBackgroundWorker, then act on the result object. TextImport passes its outcome back through
' meintResult, which tells the output frame whether to close and which menu step follows. The two
' result classes turn counts into user messages, and the remaining handlers maintain the style
' import and export lists.
Option Strict On
Option Explicit On

Imports System.Drawing
Imports System.Windows.Forms

Partial Friend Class uctTextFile
	Inherits System.Windows.Forms.UserControl
	'Das Userformular uctTextFile enthält Funktionen zum Ein- und Auslesen von CSV- und Textdateien.
	'Stand: 01.11.2008
	
	' Konstante für Markierung
	'-------------------------
	Friend Enum menuMarkType
		Gap
		Med
		Add
	End Enum
	
	' Resultat des Imports von Strukturen
	'------------------------------------
	Friend Enum menuImportResult
		''' <summary>
		''' Value that TextImport leaves in meintResult; None means the output frame only refreshes
		''' its status and stays open.
		''' </summary>
		None
		''' <summary>
		''' Chosen when the import asks to hide the form and the active file is not loaded;
		''' MenuStep_3_4 is chosen when it is loaded.
		''' </summary>
		MenuStep_1_2
		MenuStep_3_4
	End Enum
	
	'benötigt clsUctInfo
	
	'benötigt Grunddaten
	
	'Ergebnis des Imports
	
	Friend Function TextExport(ByVal vSelection As clsSelection, ByVal veintExportDest As clsTextExport.menuExportDest, ByVal vblnPlainText As Boolean, Optional ByVal vblnSilent As Boolean = False) As String
		' Returns the exported text, or "" on every abort path (empty selection, invalid
		' structure, cancelled dialog, no result), so callers cannot tell an abort from an empty
		' export by the return value alone.
		Dim cTxtExport As clsTextExport
		Dim cError As clsTextExportError
		Dim eintDestFormat As clsTextExport.menuDestFormat
		Dim cTxtExportResult As clsTextExportResult
		Dim strTextPF As String
		Dim strDir As String
		
		' Checked before any export object is created, so this early exit has nothing to dispose.
		If vSelection.IsEmpty Then
			MsgBoxWithProgramTitle(Ty("Es sind keine V+einträge geladen oder ausgewählt!§03459§"))
			TextExport = ""
			Exit Function
		End If
		
		' Export-Klasse setzen
		'---------------------
		cTxtExport = New clsTextExport
		' GetFromFrm reads the control's current settings together with the selection; a returned
		' error object means the described text structure cannot be used, and its mintSelStart and
		' mintSelLength point into txtCont.
		cError = cTxtExport.GetFromFrm(Me, mAct, mFields, vSelection)
		If Not (cError Is Nothing) Then
			'Fehlerbehandlung
			MsgBoxNormal(cError.mstrMsg, , Ty("Aufbaufehler im Hauptteil§03471§"))
			With txtCont
				If .Visible Then
					'Fehler ggf. im Text anzeigen (markieren durch Selektion)
					txtCont.SelectionStart = MinMaxInt(cError.mintSelStart, 0, Len(txtCont.Text))
					txtCont.SelectionLength = MaxInt(cError.mintSelLength, 0)
					SecureSetFocus(txtCont)
				End If
			End With
			
			' Every exit after the export object is created disposes it first.
			cTxtExport.Dispose()
			TextExport = ""
			Exit Function
		End If
		
		' Export
		'-------
		strTextPF = ""
		If veintExportDest = clsTextExport.menuExportDest.File Then
			' The remembered export folder is used only while it is set and still exists;
			' otherwise the dialog opens in the user's personal documents folder.
			If Not String.IsNullOrEmpty(gWinOpt.mstrTextExportPath) AndAlso PathExists(gWinOpt.mstrTextExportPath) Then
				strDir = gWinOpt.mstrTextExportPath
			Else
				strDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
			End If
			
			' Dateiname abfragen
			With gfrmFrame.dlgSave
				.DefaultExt = ".txt"
				.Title = Ty("Textdatei exportieren§03463§")
				.FileName = ""
				' The file filter follows the requested format: *.txt for plain text, *.rtf
				' otherwise, each with an all-files fallback.
				If vblnPlainText Then .Filter = Tx("~1 (*.txt)|*.txt|~2 (*.*)|*.*", New String() {Ty("Textdateien {{anzeigen}}§03464§"), Ty("Alle Dateien {{anzeigen}}§03465§")}) Else .Filter = Tx("~1 (*.rtf)|*.rtf|~2 (*.*)|*.*", New String() {Ty("Rich-Textdateien {{anzeigen}}§09860§"), Ty("Alle Dateien {{anzeigen}}§09861§")})
				.FilterIndex = 0
				.InitialDirectory = strDir
			End With
			
			' Cancelling the dialog and confirming an empty file name both abort without
			' exporting.
			If gfrmFrame.dlgSave.ShowDialog = Windows.Forms.DialogResult.Cancel Then
				cTxtExport.Dispose()
				TextExport = ""
				Exit Function
			End If
			
			strTextPF = gfrmFrame.dlgSave.FileName
			If String.IsNullOrEmpty(strTextPF) Then
				cTxtExport.Dispose()
				TextExport = ""
				Exit Function
			End If
			
			' The folder is remembered only after a file name has been confirmed, so a cancelled
			' dialog keeps the previous path.
			gWinOpt.mstrTextExportPath = PathOf(strTextPF)
		End If
		
		If vblnPlainText Then
			eintDestFormat = clsTextExport.menuDestFormat.PlainText
		Else
			eintDestFormat = clsTextExport.menuDestFormat.RTF
		End If
		' For destinations other than File, strTextPF stays "".
		cTxtExport.SetDest(veintExportDest, eintDestFormat, strTextPF)
		' The export runs under frmBackgroundWorker; the export object is disposed right after,
		' before the result is checked, and a Nothing result is treated as an abort.
		cTxtExportResult = frmBackgroundWorker.CallShowTextExport(cTxtExport)
		cTxtExport.Dispose()
		
		If cTxtExportResult Is Nothing Then
			TextExport = ""
			Exit Function
		End If
		
		'Ergebnisse verarbeiten
		MousePointerDefault()
		' Only Clipboard and Preview need work here; File and RetVal get no extra handling, and
		' the text is handed back through the return value for every destination.
		Select Case cTxtExportResult.meintExportDest
			Case clsTextExport.menuExportDest.Clipboard
				'Zwischenablage
				If eintDestFormat = clsTextExport.menuDestFormat.PlainText Then
					' The clipboard format matches the chosen export format, so plain text is
					' stored as Unicode text and the other format as RTF.
					Clipboard.SetText(cTxtExportResult.mstrText, TextDataFormat.UnicodeText)
				Else
					Clipboard.SetText(cTxtExportResult.mstrText, TextDataFormat.Rtf)
				End If
				
			Case clsTextExport.menuExportDest.Preview
				'Vorschau
				If eintDestFormat = clsTextExport.menuDestFormat.PlainText Then
					frmMedShow.CallShowText(cTxtExportResult.mstrText, Ty("Vorschau§03468§"), TriState.True, True)
				Else
					frmMedShow.CallShowRichText(cTxtExportResult.mstrText, Ty("Vorschau§09838§"), TriState.True, True)
				End If
				
			Case clsTextExport.menuExportDest.File
				'Datei
			Case clsTextExport.menuExportDest.RetVal
				'RückgabeParameter
		End Select
		
		'Ausgabe des Resultats. Aber nur, wenn Nachrichten vorliegen.
		If Not (vblnSilent Or cTxtExportResult Is Nothing) Then
			' A message appears only when not silent and the result carries text; the Preview
			' branch stays quiet, and clsTextExportResult already gives Preview an empty message.
			If Not String.IsNullOrEmpty(cTxtExportResult.mstrMsg) Then
				Select Case veintExportDest
					Case clsTextExport.menuExportDest.Preview
						'Keine Rückmeldung, wenn Vorschau
					Case clsTextExport.menuExportDest.Clipboard
						MsgBoxNormal(cTxtExportResult.mstrMsg, , Ty("V+einträge in die Zwischenablage exportieren§08317§"))
					Case clsTextExport.menuExportDest.RetVal
						MsgBoxNormal(cTxtExportResult.mstrMsg, , Ty("V+einträge exportieren§09390§"))
					Case clsTextExport.menuExportDest.File
						MsgBoxNormal(cTxtExportResult.mstrMsg, , mUctInfo.Title)
					Case Else
						UnexpectedCase("")
				End Select
			End If
		End If
		
		' The text is returned for every destination, including clipboard and file exports.
		TextExport = cTxtExportResult.mstrText
	End Function
	
	''' <summary>
	''' Imports entries from a file or the clipboard into the active file; there is no return value,
	''' and the outcome is left in meintResult and acted on through gfrmOutputFrame.
	''' </summary>
	Friend Sub TextImport(ByVal vSelection As clsSelection, ByVal vblnFromClipboard As Boolean, ByVal vblnEnforcePlainText As Boolean)
		Dim cTxtImport As clsTextImport
		Dim cError As clsTextImportError
		Dim cTxtImportResult As clsTextImportResult
		Dim strTextPF As String
		Dim strDir As String
		
		'Import-Klasse setzen
		'---------------------
		cTxtImport = New clsTextImport
		' Same structure check as in TextExport, but here the faulty spot is marked only when
		' mintSelStart is not negative.
		cError = cTxtImport.GetFromFrm(Me, mAct, mFields, vSelection)
		If Not (cError Is Nothing) Then
			'Fehlerbehandlung
			MsgBoxNormal(cError.mstrMsg, , Ty("Aufbaufehler im Hauptteil§03458§"))
			With txtCont
				If .Visible And (cError.mintSelStart >= 0) Then
					'Fehler ggf. im Text anzeigen (markieren durch Selektion)
					txtCont.SelectionStart = MinMaxInt(cError.mintSelStart, 0, Len(txtCont.Text))
					txtCont.SelectionLength = MaxInt(cError.mintSelLength, 0)
					SecureSetFocus(txtCont)
				End If
			End With
			Exit Sub
		End If
		
		'TXT-Datei suchen
		'-----------------
		strTextPF = ""
' Jump target for the retry loop: when the chosen file does not exist the dialog is shown again,
' until an existing file is picked or the user cancels or leaves the name empty.
TextFileQuestion: 
		If Not vblnFromClipboard Then 
			If Not String.IsNullOrEmpty(gWinOpt.mstrTextImportPath) AndAlso PathExists(gWinOpt.mstrTextImportPath) Then
				strDir = gWinOpt.mstrTextImportPath
			Else
				strDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
			End If
			
			'Dateiname ermitteln
			With gfrmFrame.dlgOpen
				.DefaultExt = ".txt"
				.Title = Ty("Textdatei importieren§03448§")
				.FileName = ""
				If vblnEnforcePlainText Then
					.Filter = Tx("~1 (*.txt)|*.txt|~2 (*.*)|*.*", New String() {Ty("Textdateien {{anzeigen}}§03449§"), Ty("Alle Dateien {{anzeigen}}§03450§")})
				Else
					.Filter = Tx("~1 (*.rtf)|*.rtf|~2 (*.*)|*.*", New String() {Ty("Rich-Textdateien {{anzeigen}}§09862§"), Ty("Alle Dateien {{anzeigen}}§09863§")})
				End If
				.FilterIndex = 0
				.InitialDirectory = strDir
			End With
			
			' Cancelling leaves meintResult at None and refreshes the output frame's status, so it
			' stays open.
			If gfrmFrame.dlgOpen.ShowDialog = Windows.Forms.DialogResult.Cancel Then
				meintResult = menuImportResult.None
				Call gfrmOutputFrame.RefreshStatus()
				Exit Sub
			End If
			
			strTextPF = gfrmFrame.dlgOpen.FileName
			If String.IsNullOrEmpty(strTextPF) Then
				meintResult = menuImportResult.None
				Call gfrmOutputFrame.RefreshStatus()
				Exit Sub
			End If
			
			If Not FileExists(strTextPF) Then
				MsgBoxNormal(Ty("Datei nicht gefunden!§03451§"), MsgBoxStyle.Exclamation, Ty("Fehler{{error}}§03452§"))
				' Goes back to the open dialog; the remembered import path is not updated for a
				' missing file.
				GoTo TextFileQuestion
			End If
			
			gWinOpt.mstrTextImportPath = PathOf(strTextPF)
		End If
		
		
		
		'Import
		'-------
		If vblnFromClipboard Then
			' The clipboard source takes no encoding; for files, the encoding combo box index is
			' cast straight to menuEncoding, so the combo items must stay in the enum's order.
			cTxtImport.SetSourceClipboard(vblnEnforcePlainText)
		Else
			If vblnEnforcePlainText Then
				' The source format follows vblnEnforcePlainText: PlainText when it is set, RTF
				' otherwise.
				cTxtImport.SetSourceFile(strTextPF, CType(Me.cboEncoding.SelectedIndex, clsTextImport.menuEncoding), clsTextImport.menuSourceFormat.PlainText, vblnEnforcePlainText)
			Else
				cTxtImport.SetSourceFile(strTextPF, CType(Me.cboEncoding.SelectedIndex, clsTextImport.menuEncoding), clsTextImport.menuSourceFormat.RTF, vblnEnforcePlainText)
			End If
		End If
		
		' Datei aktualisieren?
		With mAct.mVF
			' The wiki refresh runs before write access is requested, so that any reload happens
			' while the file is not yet opened for writing.
			If .IsWikiFile And gShow.WikiDownload Then
				If frmWikiDownload.CallShow(mAct, False, False) = clsWikiDownload.menuResult.FileRefreshed Then
					'Wurde neu geladen. Die Datei nochmals neu laden, damit
					' sichergestellt ist, dass der Schreibpuffer synchronisiert ist.
					Call mAct.Reload(False, gWinOpt, True)
				End If
			End If
		End With
		
		' Lese- und Schreibzugriff setzen
		If mAct.SetWriteAccess <> genuVFOpenError.None Then
			' Without write access the import is not started at all and the form stays open.
			meintResult = menuImportResult.None
			Call gfrmOutputFrame.RefreshStatus()
			Exit Sub
		End If
		
		' The import runs under frmBackgroundWorker; afterwards the import object is disposed and
		' the reference cleared.
		cTxtImportResult = frmBackgroundWorker.CallShowTextImport(cTxtImport)
		If Not (cTxtImport Is Nothing) Then
			cTxtImport.Dispose()
		End If
		
		cTxtImport = Nothing
		
		' Schreibfehler abfangen
		If mAct.mVF.HasWriteAccess Then
			' Only while write access is still held: the count is recalculated before saving so
			' the saved file carries the updated value, then file and options are saved and access
			' falls back to read-only.
			mAct.mVF.CalcNVoc()
			mAct.SaveVF(False)
			mAct.SaveVFOpt(False, True)
			Call mAct.SetReadAccess()
		End If
		
		' Resultat ausgeben
		If Not (cTxtImportResult Is Nothing) Then cTxtImportResult.ShowMsg(mUctInfo.Title)
		
		'Ggf. Upload
		If mAct.mVF.IsWikiFile And gShow.WikiUpload(mAct) Then
			'Erforderlichen RefTypen ggf. laden
			If clsWikiRefs.Download(True) Then
				'Hochladen
				Call frmWikiUpload.CallShow(mAct, True)
				'Da nichts zurückgegeben wird, wird in clsFileCollection.Reload angenommen,
				' dass der Upload abgebrochen (oder erfolgreich beendet) wurde und die
				' lokale Datei neu geladen werden kann.
				Me.Refresh()
			End If
		End If
		
		' Resets the pointer after the background work, the message and any upload.
		MousePointerDefault()
		
		' Resultat des Vorganges bestimmen
		If cTxtImportResult Is Nothing Then
			'Unvorhergesehene Aktion.
			meintResult = menuImportResult.None
			Call gfrmOutputFrame.RefreshStatus()
		Else
			' mblnHideTheForm decides whether the output frame closes; if it does, meintResult
			' tells the caller whether the file is loaded (MenuStep_3_4) or not (MenuStep_1_2).
			If cTxtImportResult.mblnHideTheForm Then
				If mAct.mVF.IsLoaded Then
					meintResult = menuImportResult.MenuStep_3_4
					Call gfrmOutputFrame.mmuClose_Click(gfrmOutputFrame.mmuClose, New System.EventArgs)
				Else
					meintResult = menuImportResult.MenuStep_1_2
					Call gfrmOutputFrame.mmuClose_Click(gfrmOutputFrame.mmuClose, New System.EventArgs)
				End If
			Else
				meintResult = menuImportResult.None
				Call gfrmOutputFrame.RefreshStatus()
			End If
		End If
	End Sub
	
	
	' Stil-Import
	'------------
	Private Sub cmdStyleImportAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportAll.Click
		' Checks every item in the style import list; the None button below unchecks them all.
		LstCheck(lstStyleImport, True)
	End Sub

	Private Sub cmdStyleImportNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportNone.Click
		LstCheck(lstStyleImport, False)
	End Sub
	
	Private Sub lstStyleImport_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstStyleImport.SelectedIndexChanged
		' Up is enabled for every item but the first, and Down for every item but the last; with 3
		' items and index 2 selected, Up is on and Down is off because 2 + 1 < 3 is false.
		If lstStyleImport.SelectedIndex < 0 Then
			Me.cmdStyleImportUp.Enabled = False
			Me.cmdStyleImportDown.Enabled = False
		Else
			Me.cmdStyleImportUp.Enabled = (lstStyleImport.SelectedIndex > 0)
			Me.cmdStyleImportDown.Enabled = (lstStyleImport.SelectedIndex + 1 < lstStyleImport.Items.Count)
		End If
	End Sub
	
	Private Sub cmdStyleImportUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportUp.Click
		Call LstMoveItemUp(lstStyleImport)
	End Sub

	Private Sub cmdStyleImportDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportDown.Click
		Call LstMoveItemDown(lstStyleImport)
	End Sub

	Private Sub cmdStyleImportPropsAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportPropsAll.Click
		LstCheck(lstStyleImportProps, True)
	End Sub

	Private Sub cmdStyleImportPropsNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportPropsNone.Click
		LstCheck(lstStyleImportProps, False)
	End Sub
	
	Private Sub cmdStyleImportReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleImportReset.Click
		' Refills the style import list from the active file's styles.
		mAct.mVF.Stys.ToLst(lstStyleImport, Nothing, Nothing)
	End Sub
	
	
	' Stil-Export
	'------------
	Private Sub cmdStyleExportPropsAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleExportPropsAll.Click
		LstCheck(lstStyleExportProps, True)
	End Sub

	Private Sub cmdStyleExportPropsNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdStyleExportPropsNone.Click
		LstCheck(lstStyleExportProps, False)
	End Sub
	
	
	' Markieren
	'----------
	Private Sub chkSepMISC_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles chkSepWrdOther.CheckedChanged, chkSepTabOther.CheckedChanged, chkSepParOther.CheckedChanged, chkSepNumOther.CheckedChanged
		' Any of the four "other" separator boxes changing re-runs ShowElements so the dependent
		' controls follow the new state.
		Call ShowElements()
	End Sub
End Class

''' <summary>
''' Holds the counts of a finished import and builds from them, in the constructor, the message and
''' the mblnHideTheForm flag that TextImport reads.
''' </summary>
Class clsTextImportResult
	'Diese Klasse enthält die Eigenschaften des Resultats eines Imports
	'Stand: 01.11.2008
	
	' Totale Textlänge
	Friend mintTextLength As Integer
	
	' Anzahl gelesener Elemente
	Friend mintReadCount As Integer
	' Anzahl nicht importierte Doubletten
	Friend mintTwinCount As Integer
	
	' Staammdaten: Name der Textdatei und Verweis auf die Quelle (Clipboard)
	Friend meintSource As clsTextImport.menuSource
	''' <summary>
	''' Used in the message only for a file source; clipboard messages ignore it.
	''' </summary>
	Friend mstrTextPF As String
	
	' Flag, über das der weitere Programmverlauf gesteuert wird
	Friend mblnHideTheForm As Boolean
	
	' Erklärender Text zum Lesevorgang
	Friend mstrMsg As String
	
	
	''' <summary>
	''' Message trace: reading 3 entries from a file with 1 duplicate gives the "3 entries imported
	''' from file" text, a blank line and the one-duplicate note; 0 read, 0 duplicates and an empty
	''' clipboard gives the empty-clipboard hint and keeps the form shown.
	''' </summary>
	Friend Sub New(ByVal vintTextLength As Integer, ByVal vintReadCount As Integer, ByVal vintTwinCount As Integer, ByVal veintSource As clsTextImport.menuSource, Optional ByVal vstrTextPF As String = "")
		mintTextLength = vintTextLength
		mintReadCount = vintReadCount
		mintTwinCount = vintTwinCount
		meintSource = veintSource
		mstrTextPF = vstrTextPF
		
		'Dieses Ergebnis soll die gesamte Importseite einblenden.
		mblnHideTheForm = True
		
		
		'Text ermitteln
		'---------------
		If mintReadCount > 0 Then
			' Singular and plural texts are chosen separately; counts other than 1 are inserted
			' through CultStr.
			If (meintSource = clsTextImport.menuSource.Clipboard) Then
				If mintReadCount = 1 Then
					mstrMsg = Ty("1 V+eintrag wurde aus der Zwischenablage in die V+datei importiert!§08163§")
				Else
					mstrMsg = Tx(Ty("~1 V+einträge wurden aus der Zwischenablage in die V+datei importiert!§08164§"), New String() {CultStr(mintReadCount)})
				End If
			Else
				If mintReadCount = 1 Then
					mstrMsg = Tx(Ty("1 V+eintrag wurde aus der Textdatei ~1 in die V+datei importiert!§03454§"), New String() {mstrTextPF})
				Else
					mstrMsg = Tx(Ty("~1 V+einträge wurden aus der Textdatei ~2 in die V+datei importiert!§03455§"), New String() {CultStr(mintReadCount), mstrTextPF})
				End If
			End If
			
			If mintTwinCount > 0 Then
				If mintTwinCount = 1 Then
					mstrMsg = mstrMsg & vbNewLine & vbNewLine & Ty("1 V+eintrag war bereits vorhanden und wurde nicht importiert.§09785§")
				Else
					mstrMsg = mstrMsg & vbNewLine & vbNewLine & Tx(Ty("~1 V+einträge waren bereits vorhanden und wurden nicht importiert.§09786§"), New String() {CultStr(mintTwinCount)})
				End If
			End If
			
		Else
			' When nothing new was read but duplicates were found, mblnHideTheForm stays True, so
			' the form still closes.
			If mintTwinCount > 0 Then
				If mintTwinCount = 1 Then
					mstrMsg = Ty("Der gefundene V+eintrag war bereits vorhanden und wurde nicht importiert.§09787§")
				Else
					mstrMsg = Tx(Ty("Alle gefundenen ~1 V+einträge waren bereits vorhanden und wurden nicht importiert.§09788§"), New String() {CultStr(mintTwinCount)})
				End If
			Else
				' The empty-clipboard hint needs both a clipboard source and a text length of 0;
				' clipboard text that yields no entries falls to the structure-mismatch message
				' instead.
				If (meintSource = clsTextImport.menuSource.Clipboard) And mintTextLength = 0 Then
					mstrMsg = Ty("Die Zwischenablage ist leer! Bitte kopieren Sie zuerst Text in die Zwischenablage, indem Sie den gewünschten Text z.B. in einem Word- oder Excel-Dokument markieren und das Menü 'Bearbeiten / Kopieren' aufrufen oder die Tastenkombination Strg + C verwenden. Rufen Sie dann die Importfunktion erneut auf.§08165§")
					mblnHideTheForm = False
				Else
					If meintSource = clsTextImport.menuSource.Clipboard Then
						mstrMsg = Ty("Es wurden keine V+einträge gefunden. Bitte überprüfen Sie, ob der Aufbau des Textes in der Zwischenablage mit dem von Ihnen angegebenen Aufbau übereinstimmt!§08166§")
					Else
						mstrMsg = Ty("Es wurden keine V+einträge gefunden. Bitte überprüfen Sie, ob der Aufbau der Textdatei mit dem von Ihnen angegebenen Aufbau übereinstimmt!§03456§")
					End If
					mblnHideTheForm = False
				End If
			End If
		End If
	End Sub
	
	''' <summary>
	''' Shows nothing when the message is empty; clipboard imports use their own title, file imports
	''' use the caller's title.
	''' </summary>
	Friend Sub ShowMsg(ByVal vstrUctInfoTitle As String)
		If String.IsNullOrEmpty(mstrMsg) Then Exit Sub
		
		If meintSource = clsTextImport.menuSource.Clipboard Then
			MsgBoxNormal(mstrMsg, , Ty("V+einträge aus der Zwischenablage einlesen§08167§"))
		Else
			MsgBoxNormal(mstrMsg, , vstrUctInfoTitle)
		End If
	End Sub
End Class

''' <summary>
''' Holds the counts and produced text of a finished export; the constructor derives the message
''' that TextExport shows.
''' </summary>
Class clsTextExportResult
	'Diese Klasse enthält die Eigenschaften des Resultats eines Exports
	'Stand: 01.11.2008
	
	
	' Stammdaten
	'-----------
	
	' Anzahl exportierter Elemente
	Friend mintSelectionCount As Integer
	' Ziel des Exports
	Friend meintExportDest As clsTextExport.menuExportDest
	
	' Dateiname (menuExportDest = File) und Markierung (menuExportDest = Markier)
	Friend mstrTextPF As String
	' Quellangaben (menuExportDest = Variable)
	Friend mstrText As String
	Friend mlngTextLength As Long
	
	'Ausgabe
	Friend mstrMsg As String
	
	
	''' <summary>
	''' mstrText carries the export output that TextExport places on the clipboard, shows in the
	''' preview or returns.
	''' </summary>
	Friend Sub New(ByVal vintSelectionCount As Integer, ByVal veintExportDest As clsTextExport.menuExportDest, Optional ByVal vstrTextPF As String = "", Optional ByVal vlngTextLen As Long = 0, Optional ByVal vstrText As String = "")
		mintSelectionCount = vintSelectionCount
		meintExportDest = veintExportDest
		mstrTextPF = vstrTextPF
		mlngTextLength = vlngTextLen
		mstrText = vstrText
		
		' Noch 'mstrMsg' definieren
		Select Case veintExportDest
			' Preview gets an empty message, so TextExport shows no box for it.
			Case clsTextExport.menuExportDest.Preview
				mstrMsg = ""
				
			Case clsTextExport.menuExportDest.Clipboard
				If mintSelectionCount = 1 Then
					mstrMsg = Ty("1 V+eintrag wurde erfolgreich in die Zwischenablage exportiert!§08314§")
				Else
					mstrMsg = Tx(Ty("~1 V+einträge wurden erfolgreich in die Zwischenablage exportiert!§08315§"), New String() {CultStr(mintSelectionCount)})
				End If
				' Clipboard messages always get the paste hint appended after a blank line.
				mstrMsg = mstrMsg & vbNewLine & vbNewLine & Ty("Verwenden Sie das Menü 'Bearbeiten / Einfügen' oder die Tastenkombination Strg + V, um die Zwischenablage z.B. in ein Textdokument oder eine Tabelle (Word, Excel etc.) zu übertragen.§08316§")
				
			Case clsTextExport.menuExportDest.RetVal
				If mintSelectionCount = 1 Then
					mstrMsg = Ty("1 V+eintrag wurde erfolgreich exportiert!§09388§")
				Else
					mstrMsg = Tx(Ty("~1 V+einträge wurden erfolgreich exportiert!§09389§"), New String() {CultStr(mintSelectionCount)})
				End If
				
			Case clsTextExport.menuExportDest.File
				If mintSelectionCount = 1 Then
					mstrMsg = Tx(Ty("1 V+eintrag wurde erfolgreich in die Datei ~1 exportiert!§03469§"), New String() {mstrTextPF})
				Else
					mstrMsg = Tx(Ty("~1 V+einträge wurden erfolgreich in die Datei ~2 exportiert!§03470§"), New String() {CultStr(mintSelectionCount), mstrTextPF})
				End If
				
			Case Else
				' Any destination not listed is reported and leaves an empty message.
				UnexpectedCase("")
				mstrMsg = ""
		End Select
	End Sub
End Class

''' <summary>
''' Pairs one style property kind with its display text; ToString returns that text, so list
''' controls holding these objects show it.
''' </summary>
Friend Class clsTextFileStyProp
	
	' Member-Variablen
	'-----------------
	Friend meintType As menuType
	Friend mstrText As String
	
	' Konstante Members
	'------------------
	Friend Enum menuType
		FontName
		Size
		Bold
		Italic
		Underline
		StrikeOut
		Color
	End Enum
	''' <summary>
	''' Equals the number of menuType members, FontName through Color, which is 7.
	''' </summary>
	Friend Const mintN_TYPE As Integer = 7
	
	Friend Sub New(ByVal veintType As menuType, ByVal vstrText As String)
		meintType = veintType
		mstrText = vstrText
	End Sub
	
	Public Overrides Function ToString() As String
		ToString = mstrText
	End Function
End Class
