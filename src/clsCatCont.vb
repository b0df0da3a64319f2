Friend Class clsCatCont
	
	Friend mCat As clsCat
	
	'**************************************
	'** geändert am 08.06.07 für VB2005! **
	'**************************************
	
	' Tabelle mit allen existierenden Einträgen oder Werten (also z.B. auch max. ID eines gelöschten Wertes)
	' ID ist immer Dimension in Array, d.h. von Zeile in Database abweichende ID möglich durch fehlende Zeilen.
	Friend mintMaxID As Integer ' 0 bedeutet: Es existiert gar kein Eintrag!
	Friend mItem() As clsCatItem 'Array, nur für die IDs ist ein Element vorhanden, andernfalls Nothing
	
	Friend Sub New(ByVal vCat As clsCat)
		
		mCat = vCat
		mintMaxID = 0
		ReDimToMaxID()

	End Sub
	
	Friend Sub New(ByVal vVF As clsVF, ByVal vCat As clsCat)
		
		'liest den ganzen Inhalt einer Category-Tabelle (vCat) aus der Dokumentendatenbank zur Anwendung ein
		
		mCat = vCat
		
		Dim rowVF As DataRow
		
		Dim colIDName As String = clsVF.IDColumn(mCat.mstrTableName)
		
		' Max-ID bestimmen
		mintMaxID = vVF.IDMaxOfTable(mCat.mstrTableName)
		
		ReDimToMaxID()
		
		'einlesen...

		Dim intID As Integer
		Dim item As clsCatItem
		Dim strCap As String
		For Each rowVF In vVF.mdset.Tables(mCat.mstrTableName).Rows
			intID = ObjInt(rowVF.Item(colIDName), 0, 0)
			strCap = ObjStr(rowVF.Item(mCat.mstrTableName), "", "")
			Select Case mCat.meintTableType
			Case genuFT.SelRef
				item = New clsCatItemRef(intID, strCap)
				
			Case genuFT.SelAttr
				item = New clsCatItemAttr(intID, strCap, ObjStr(rowVF.Item("Alias"), "", ""))
				
			Case genuFT.SelNum
				item = New clsCatItemNum(intID, strCap, _
				ObjSng(rowVF.Item("Min"), 0, 0), _
				ObjSng(rowVF.Item("Max"), 0, 0))
				
			Case genuFT.SelText
				item = New clsCatItemText(intID, strCap, _
				ObjStr(rowVF.Item("Min"), "", ""), _
				ObjStr(rowVF.Item("Max"), "", ""))
				
			Case Else
				UnexpectedCase("")
				item = Nothing
				
			End Select
			mItem(intID) = item
		Next rowVF

	End Sub
	
	
	Friend Sub New(ByVal vCatColumns As clsExcelCatColumns, ByVal vLog As clsToolsLog)

		'nach evtl. Anpassungen von vCatColumns wird die Kategorienliste gemäß der darin enthaltenen Spalteninformation neu(!) aufgebaut,
		'd.h. es werden alle bisher bereits eingelesenen bzw. generierten Werte gelöscht!

		mCat = vCatColumns.mCat
		mintMaxID = 0

		If vCatColumns.mdtabCat Is Nothing Then
			'Beispiel: Übersetzung existiert, Zusatztabelle (Category-Liste) ist in der Exceltabelle nicht enthalten, sondern soll intern generiert werden
			Select Case mCat.meintTableType
			Case genuFT.SelRef
				NewFromCatRef(vCatColumns, vLog)

			Case genuFT.SelAttr
				NewFromCatAttr(vCatColumns, vLog)

			Case genuFT.SelNum, genuFT.SelText
				

			End Select
		Else

			'Geht Datenbank der Zusatztabelle zeilenweise durch:
			'Sammelt Namen der Einträge zusammen und vergibt fortlaufend gezählte ID pro Eintrag, wenn nicht bereits in Exceltabelle vorhanden
			'Achtung! Für diesen Fall sind Lücken in der Nummerierung praktisch nicht zu erwarten aber ggf. denkbar!

			Dim rowCat As DataRow

			Dim i As Integer
			Dim j As Integer
			Dim item As clsCatItem
			Dim strCaption As String
			Dim strAlias As String
			Dim sngMin As Single, sngMax As Single
			Dim strMin As String, strMax As String

			' Delta 1. Arbeitsblatt 2.09.10
			' Wenn keine CatID-Spalte vorhanden ist (zB. Mixed Direction), dann fortlaufende Nummerierung wenn 1. Mal eingelesen

			'Max-ID bestimmen
			If vCatColumns.mdcolCatID Is Nothing Then
				mintMaxID = vCatColumns.mdtabCat.Rows.Count
			Else
				For Each rowCat In vCatColumns.mdtabCat.Rows
					mintMaxID = MaxInt(mintMaxID, ObjInt(rowCat.Item(vCatColumns.mdcolCatID), 0, 0))
				Next rowCat
			End If
			ReDimToMaxID()

			'einlesen...
			j = 0
			For Each rowCat In vCatColumns.mdtabCat.Rows
				j = j + 1
				If vCatColumns.mdcolCatID Is Nothing Then
					'Delta 1. Arbeitsblatt 2.09.10
					'fortlaufende Nummerierung
					i = j
				Else
					i = ObjInt(rowCat.Item(vCatColumns.mdcolCatID), 0, 0)
					If i <= 0 Then
						If String.IsNullOrEmpty(ObjStr(rowCat.Item(vCatColumns.mdcolCatID), "", "")) Then
							vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, j, vCatColumns.mdcolCatID, _
								Ty("Leere Zeile oder fehlende ID! Die Zeile konnte nicht eingelesen werden. Bitte löschen Sie diese Zeile bzw. ergänzen Sie eine ID.§07228§"))
						Else
							vLog.AppendLineCat(clsToolsLog.menuType.Err, mCat.mstrTableName, j, vCatColumns.mdcolCatID, _
								Ty("Null oder negative Werte sind in dieser Spalte nicht zulässig! Diese Zeile konnte nicht eingelesen werden.§04247§"))
						End If
						GoTo NextCatRow
					End If
					If Not mItem(i) Is Nothing Then
						vLog.AppendLineCat(clsToolsLog.menuType.Warning, mCat.mstrTableName, j, vCatColumns.mdcolCatID, _
							Tx(Ty("Der Wert ~1 kommt in dieser Spalte mehrfach vor! Nur die erste Zeile mit diesem Wert konnte eingelesen werden.§04248§"), CultStr(i)))
						GoTo NextCatRow
					End If
				End If
				strCaption = ""
				If Not vCatColumns.mdcolCatText Is Nothing Then
					strCaption = ObjStr(rowCat.Item(vCatColumns.mdcolCatText), "", "")
				End If
				Select Case mCat.meintTableType
					Case genuFT.SelRef
						item = New clsCatItemRef(i, strCaption)

					Case genuFT.SelAttr
						strAlias = ""
						If Not vCatColumns.mdcolCatAlias Is Nothing Then
							strAlias = ObjStr(rowCat.Item(vCatColumns.mdcolCatAlias), "", "")
						End If
						item = New clsCatItemAttr(i, strCaption, strAlias)

					Case genuFT.SelNum
						If Not vCatColumns.mdcolCatNumMin Is Nothing Then
							sngMin = ObjSng(rowCat.Item(vCatColumns.mdcolCatNumMin), 0, 0)
						End If
						If Not vCatColumns.mdcolCatNumMax Is Nothing Then
							sngMax = ObjSng(rowCat.Item(vCatColumns.mdcolCatNumMax), 0, 0)
						End If
						item = New clsCatItemNum(i, strCaption, sngMin, sngMax)

					Case genuFT.SelText
						strMin = ""
						strMax = ""
						If Not vCatColumns.mdcolCatTextMin Is Nothing Then
							strMin = ObjStr(rowCat.Item(vCatColumns.mdcolCatTextMin), "", "")
						End If
						If Not vCatColumns.mdcolCatTextMax Is Nothing Then
							strMax = ObjStr(rowCat.Item(vCatColumns.mdcolCatTextMax), "", "")
						End If
						item = New clsCatItemText(i, strCaption, strMin, strMax)

					Case Else
						UnexpectedCase("")
						item = Nothing

				End Select
				mItem(i) = item
NextCatRow:
			Next rowCat

		End If

	End Sub
	
	Private Sub NewFromCatRef(ByVal vCatColumns As clsExcelCatColumns, ByVal vLog As clsToolsLog)
		
		' läuft die Vokabeltabelle durch und gewinnt daraus die Liste der Werte und die Index-Spalte
		
		' Voraussetzung:
		' vCatColumns.mdcolVoc ist definiert und mit Spaltenkopfeinträgen besetzt
		' vCatColumns.mdcolVocRefID ist ggf. definiert und teilweise oder ganz mit Referenz-IDs besetzt
		
		' Ergebnis:
		' vCatColumns.mdcolVocRefID ist definitiv vorhanden und vollständig mit Referenz-IDs besetzt
		' Die Kategorie-Liste enthält alle - bis auf die in Zeile liegender Konflikte - importierbaren Einträge.
		
		If vCatColumns.mdcolVoc Is Nothing Then
			Exit Sub 'Sicherheit: Darf eigentlich gar nicht passieren. Sub sollte nur dann aufgerufen werden, wenn Vokabelspalte vorhanden ist.
		End If
		
		Dim row As DataRow
		Dim rowno As Integer
		
		Dim strVoc As String
		' bisher für Verknüpfung verwendete Ref-ID
		Dim iRefID As Integer
		
		If vCatColumns.mdcolVocRefID Is Nothing Then
			' RefID-Spalte anlegen und mit den IDs der Einträge besetzen
			vCatColumns.mdcolVocRefID = New DataColumn(clsVF.IDRefColumn(mCat.mstrTableName), Type.GetType("System.Int32"))
			vCatColumns.mdtabVoc.Columns.Add(vCatColumns.mdcolVocRefID)
			
			mintMaxID = 0
			ReDimToMaxID()
			
			For Each row In vCatColumns.mdtabVoc.Rows
				strVoc = Trim(ObjStr(row.Item(vCatColumns.mdcolVoc), "", ""))
				If Not String.IsNullOrEmpty(strVoc) Then
					' vorhandene oder neu vergebene ID eintragen
					row.Item(vCatColumns.mdcolVocRefID) = IndexOfCaption(strVoc, True)
				End If
			Next row
			
		Else
			' RefIDs auf vorhandene Spalte zur Speicherung sind bereits existent, die Liste muss aber komplett aufgebaut werden
			mintMaxID = 0
			For Each row In vCatColumns.mdtabVoc.Rows
				mintMaxID = MaxInt(mintMaxID, ObjInt(row.Item(vCatColumns.mdcolVocRefID), 0, 0))
			Next row
			If mintMaxID > 0 Then
				ReDimToMaxID()
				rowno = 0
				For Each row In vCatColumns.mdtabVoc.Rows
					rowno = rowno + 1
					iRefID = ObjInt(row.Item(vCatColumns.mdcolVocRefID), 0, 0)
					strVoc = Trim(ObjStr(row.Item(vCatColumns.mdcolVoc), "", ""))
					If iRefID < 0 Then
						' Null soll hier erlaubt sein, da hier keine Mindest-ID erzwungen
						vLog.AppendLineVoc(clsToolsLog.menuType.Err, rowno, vCatColumns.mdcolVocRefID, _
							Ty("Negative Werte sind in dieser Spalte nicht zulässig! Diese Zeile konnte nicht eingelesen werden.§04249§"))
					Else
						If iRefID = 0 Then
							' fehlende ID: vorhandene oder neu vergebene ID eintragen
							If Not String.IsNullOrEmpty(strVoc) Then
								row.Item(vCatColumns.mdcolVocRefID) = IndexOfCaption(strVoc, True)
							End If
						ElseIf Not mItem(iRefID) Is Nothing Then
							' Existing Ref with ID
							' Name muss identisch sein, sonst ID-Konflikt
							If mItem(iRefID).mstrCaption <> strVoc Then
								vLog.AppendLineVoc(clsToolsLog.menuType.Warning, rowno, vCatColumns.mdcolVocRefID, _
									Tx(Ty("Unter der Nummer ~1 wurde aus einer früheren Zeile bereits ein anderer Wert (Spalte '~2') in die Zusatztabelle gespeichert!§04250§"), _
										CultStr(iRefID), vCatColumns.mdcolVoc.Caption))
							End If
						Else
							' neue Ref mit durch Voc vorgegebene ID
							mItem(iRefID) = New clsCatItemRef(iRefID, strVoc)
						End If
					End If
				Next row
			End If
		End If
		
	End Sub
	
	Private Sub NewFromCatAttr(ByVal vCatColumns As clsExcelCatColumns, ByVal vLog As clsToolsLog)
		
		' läuft die Vokabeltabelle durch und gewinnt daraus die Liste der Werte
		
		' Voraussetzung:
		' vCatColumns.mdcolVoc ist definiert und mit Spaltenkopfeinträgen besetzt
		
		' Ergebnis:
		' Die Kategorie-Liste enthält alle - bis auf die in Zeile liegender Konflikte - importierbaren Einträge.
		
		Dim row As DataRow
		Dim strVoc As String
		Dim strItem() As String
		Dim strAlias, strAlias2 As String
		Dim blnExisting As Boolean
		Dim i, i2 As Integer
		
		mintMaxID = 0
		ReDimToMaxID()
		
		For Each row In vCatColumns.mdtabVoc.Rows
			strVoc = ObjStr(row.Item(vCatColumns.mdcolVoc), "", "")
			If String.IsNullOrEmpty(strVoc) Then
				GoTo NextVocRow
			End If
			
			strVoc = SReplace(strVoc, ", ", "; ", False)
			
			strItem = Split(strVoc, "; ")
			If strItem Is Nothing OrElse strItem.Length <= 0 Then
				GoTo NextVocRow
			End If
			
			For Each strAlias In strItem
				strAlias = Trim(strAlias)
				If String.IsNullOrEmpty(strAlias) Then
					GoTo NextItem
				End If
				
				' prüfen, ob dieses Attribut bereits in Tabelle vorhanden ist:
				blnExisting = False
				If mintMaxID > 0 Then
					For i = 1 To mintMaxID
						If mItem(i) Is Nothing Then
							GoTo nextI
						End If
						strAlias2 = DirectCast(mItem(i), clsCatItemAttr).mstrAlias
						If strAlias2 = strAlias Then
							blnExisting = True
							Exit For
						End If
nextI:
					Next i
				End If
				
				If Not blnExisting Then
					
					mintMaxID = mintMaxID + 1
					If mintMaxID >= mItem.Length Then
						i2 = MaxInt(mintMaxID, CInt(mItem.Length * 1.5))
						ReDim Preserve mItem(i2)
					End If
					mItem(mintMaxID) = New clsCatItemAttr(mintMaxID, strAlias, strAlias)
				End If
NextItem:
			Next strAlias 'aktueller WortTypwert innerhalb einer Zeilenzeichenfolge
NextVocRow:
		Next row 'aktuelle Zeile mit Wortname(n) und Typwert(en)
		
	End Sub
	
	
	'**************************************
	'** geändert am 08.06.07 für VB2005! **
	'**************************************
	Friend Function CaptionOfItem(ByVal vintID As Integer) As String
		
		If vintID > mintMaxID Then
			CaptionOfItem = ""
		ElseIf mItem(vintID) Is Nothing Then 
			CaptionOfItem = ""
		Else
			CaptionOfItem = mItem(vintID).mstrCaption
		End If
		
	End Function
	
	Friend Function AliasOfItem(ByVal vintID As Integer) As String
		
		If vintID > mintMaxID Then
			AliasOfItem = ""
		ElseIf mItem(vintID) Is Nothing Then 
			AliasOfItem = ""
		Else
			AliasOfItem = DirectCast(mItem(vintID), clsCatItemAttr).mstrAlias
		End If
		
	End Function
	
	Friend ReadOnly Property CountExisting() As Integer
		Get
			
			Dim i As Integer
			CountExisting = 0
			For i = 1 To mintMaxID
				If Not mItem(i) Is Nothing Then
					CountExisting = CountExisting + 1
				End If
			Next i
			
		End Get
	End Property
	
	Friend Sub AddContentFromWikiCat(ByVal vTable As clsWikiTable, ByVal vLog As clsWikiLog)
		
		' Liest mehrere Datensätze aus einer Wiki-Tabelle ein und ergänzt damit die vorhandene Kategorienliste
		
		Dim j As Integer
		Dim col As clsWikiTableCol
		Dim row As clsWikiTableRow
		Dim item As clsCatItem
		Dim strCap As String
		Dim strAlias As String
		Dim sngMin, sngMax As Single
		Dim strMin, strMax As String
		Dim i As Integer
		Dim iRow As Integer
		
		'neue Sequenzbasis aufbauen:
		j = mintMaxID
		
		' Delta 1. Arbeitsblatt 2.09.10
		'Max-ID bestimmen
		If vTable.ColOfType(clsWikiTableCol.menuType.Cat_ID) Is Nothing Then
			mintMaxID = mintMaxID + vTable.mintNRow
		Else
			For iRow = 0 To vTable.mintNRow - 1
				mintMaxID = MaxInt(mintMaxID, clsWiki.ReadInt(vTable.mRow(iRow).WTItem(clsWikiTableCol.menuType.Cat_ID), 0, 0))
			Next
		End If
		
		ReDimPreserve(mintMaxID)
		
		'Spaltenverweis aufbauen
		col = vTable.ColOfType(clsWikiTableCol.menuType.Cat_ID)
		
		'Daten lesen
		i = 0
		For iRow = 0 To vTable.mintNRow - 1
			
			row = vTable.mRow(iRow)
			
			j = j + 1 ' laufend nummeriert
			
			' Delta 1. Arbeitsblatt 2.09.10
			' Wenn keine ID-Spalte vorhanden ist (zB. Mixed Direction), dann fortlaufende Nummerierung wenn 1. Mal eingelesen
			If vTable.ColOfType(clsWikiTableCol.menuType.Cat_ID) Is Nothing Then
				i = j
			Else
				i = clsWiki.ReadInt(row.WTItem(clsWikiTableCol.menuType.Cat_ID), -1, -1)
				If i <= 0 Then
					vLog.AppendLineCat(clsWikiLog.menuType.Err, mCat.mstrTableName, row, col, _
						Ty("Null oder negative Werte sind in dieser Spalte nicht zulässig! Diese Zeile konnte nicht eingelesen werden.§07229§"))
					GoTo NextCatRow
				End If
				If Not mItem(i) Is Nothing Then
					vLog.AppendLineCat(clsWikiLog.menuType.Warning, mCat.mstrTableName, row, col, _
						Tx(Ty("Der Wert ~1 kommt in dieser Spalte mehrfach vor! Nur die erste Zeile mit diesem Wert konnte eingelesen werden.§07230§"), CultStr(i)))
					GoTo NextCatRow
				End If
			End If
			
			' Daten auslesen...
			
			' Caption-Text:
			strCap = ""
			If vTable(clsWikiTableCol.menuType.Cat_Caption) Then
				strCap = clsWiki.ReadText(row.WTItem(clsWikiTableCol.menuType.Cat_Caption), False, False)
			End If
			' Neuen Daten-Eintrag anhand der Item-Werte aufbauen:
			Select Case mCat.meintTableType
				
				Case genuFT.SelRef
					item = New clsCatItemRef(i, strCap)
				Case genuFT.SelAttr
					' Alias eingeben
					strAlias = ""
					If vTable(clsWikiTableCol.menuType.Cat_Alias) Then
						strAlias = clsWiki.ReadText(row.WTItem(clsWikiTableCol.menuType.Cat_Alias), False, False)
					End If
					item = New clsCatItemAttr(i, strCap, strAlias)
				Case genuFT.SelNum
					If vTable(clsWikiTableCol.menuType.Cat_Num_Min) Then
						sngMin = clsWiki.ReadSng(row.WTItem(clsWikiTableCol.menuType.Cat_Num_Min), 0, 0)
					End If
					If vTable(clsWikiTableCol.menuType.Cat_Num_Max) Then
						sngMax = clsWiki.ReadSng(row.WTItem(clsWikiTableCol.menuType.Cat_Num_Max), 0, 0)
					End If
					item = New clsCatItemNum(i, strCap, sngMin, sngMax)
				Case genuFT.SelText
					strMin = ""
					strMax = ""
					If vTable(clsWikiTableCol.menuType.Cat_Text_Min) Then
						strMin = clsWiki.ReadText(row.WTItem(clsWikiTableCol.menuType.Cat_Text_Min), False, False)
					End If
					If vTable(clsWikiTableCol.menuType.Cat_Text_Max) Then
						strMax = clsWiki.ReadText(row.WTItem(clsWikiTableCol.menuType.Cat_Text_Max), False, False)
					End If
					item = New clsCatItemText(i, strCap, strMin, strMax)
					
				Case Else
					UnexpectedCase("")
					item = Nothing
					
			End Select
			
			'Element platzieren
			mItem(i) = item
NextCatRow: 
			
		Next 'Zeile lesen
		
	End Sub
	
	Friend Sub AddItemAttr(ByVal vstrCaption As String, ByVal vstrAlias As String)
		
		mintMaxID = mintMaxID + 1
		ReDimPreserve(mintMaxID)
		mItem(mintMaxID) = New clsCatItemAttr(mintMaxID, vstrCaption, vstrAlias)
		
	End Sub
	
	Friend Sub AddContentFromWikiVoc(ByVal vTable As clsWikiTable, ByVal vintColIndex As Integer, ByVal vLog As clsWikiLog)
		
		' Ergänzt die Attributliste um die Werte der angegebenen Spalte, die noch nicht vorhanden sind.
		' Param: vintColIndex: Spaltenindex, in der eine Zeichenkette mit Attributwerten enthalten ist
		
		Dim i5 As Integer
		Dim row As clsWikiTableRow
		Dim sCat(), sCat2 As String
		Dim strAlias As String
		Dim blnExisting As Boolean
		Dim i As Integer
		
		For i5 = 0 To vTable.mintNRow - 1
			
			row = vTable.mRow(i5)
			
			strAlias = clsWiki.ReadText(row.mCell(vintColIndex).mstrWT, False, False)
			
			If String.IsNullOrEmpty(strAlias) Then
				GoTo NextRowWithoutValue
			End If
			
			strAlias = SReplace(strAlias, ", ", "; ", False)
			
			' Alias aufteilen
			sCat = Split(strAlias, "; ")
			If sCat Is Nothing OrElse sCat.Length <= 0 Then
				GoTo NextRowWithoutValue
			End If
			
			For Each sCat2 In sCat
				
				sCat2 = Trim(sCat2)
				If String.IsNullOrEmpty(sCat2) Then
					GoTo NextValue
				End If
				
				' prüfen, ob dieses Attribut bereits in Tabelle vorhanden ist:
				blnExisting = False
				If mintMaxID > 0 Then
					For i = 1 To mintMaxID
						If mItem(i) Is Nothing Then
							GoTo nextI
						End If
						If DirectCast(mItem(i), clsCatItemAttr).mstrAlias = sCat2 Then
							blnExisting = True
							Exit For
						End If
nextI:
					Next i
				End If
				
				If Not blnExisting Then
					mintMaxID = mintMaxID + 1
					If mintMaxID >= mItem.Length Then
						ReDimPreserve(MaxInt(mintMaxID, CInt(mItem.Length * 1.5)))
					End If
					mItem(mintMaxID) = New clsCatItemAttr(mintMaxID, sCat2, sCat2)
				End If
NextValue: 
			Next
			
NextRowWithoutValue: 
			
		Next
		
	End Sub
	
	Friend Function IndexOfCaption(ByVal vstrCaption As String, Optional ByVal vblnAddIfNotFound As Boolean = False) As Integer
		
		'**************************************
		'** geändert am 26.06.07 für VB2005: **
		'** R1: Vorhandene oder neue ID      **
		'**************************************
		
		'Vorhandenen oder NEUEN Wert suchen
		
		Dim i As Integer
		
		If mintMaxID > 0 Then
			For i = 1 To mintMaxID
				If mItem(i) Is Nothing Then
					GoTo NextI
				End If
				If mItem(i).mstrCaption = vstrCaption Then
					IndexOfCaption = i
					Exit For
				End If
NextI: 
			Next i
		End If
		
		' Nicht gefunden: ggf. neu anlegen
		If IndexOfCaption = 0 And vblnAddIfNotFound Then
			
			mintMaxID = mintMaxID + 1
			
			If mintMaxID >= mItem.Length Then
				ReDimPreserve(MaxInt(mintMaxID, CInt(mItem.Length * 1.5)))
			End If
			mItem(mintMaxID) = New clsCatItemRef(mintMaxID, vstrCaption)
			
			IndexOfCaption = mintMaxID
			
		End If
		
		
	End Function
	
	Friend Function IndexOfAlias(ByVal vstrAlias As String) As Integer
		
		Dim i As Integer
		Dim catAttr As clsCatItemAttr
		
		If mCat.meintTableType <> genuFT.SelAttr Then
			' Bei falschem Aufruf, dh. wenn Tabellentyp nicht Attr ist, immer 0 liefern
			UnexpectedCase("")
			Exit Function
		End If
		
		If mintMaxID <= 0 Then
			Exit Function
		End If
			
		For i = 1 To mintMaxID
				
			If mItem(i) Is Nothing Then
				GoTo NextI
			End If
				
			catAttr = DirectCast(mItem(i), clsCatItemAttr)
			If catAttr.mstrAlias = vstrAlias Then
				IndexOfAlias = i
				Exit For
			End If
NextI: 
				
		Next i
		
		
	End Function
	
	Friend Sub Dispose()
		
		mintMaxID = 0
		ReDimToMaxID()
		
	End Sub
	
	Private Sub ReDimPreserve(ByVal vintNewDim As Integer)
		
		ReDim Preserve mItem(mintMaxID)
		
	End Sub
	
	Private Sub ReDimToMaxID()
		
		ReDim mItem(mintMaxID)
		
	End Sub
	
	'**************************************
	'** geändert am 08.06.07 für VB2005  **
	'**************************************
	Friend Function ToTextForWiki() As String
		
		Dim sb As New System.Text.StringBuilder
		
		sb.Append(vbNewLine & "{| class=""prettytable""" & vbNewLine & "|- bgcolor=#e0e0e0")
		If mCat.meintTableType = genuFT.SelRef Then
			sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(Ty("ID§07231§"), False, True), "ID"))
		End If
		If mCat.meintTableType = genuFT.SelAttr Then
			sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(Ty("Alias§07232§"), False, True), "ALIAS"))
		End If
		sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(mCat.mstrTableName & " ", False, True), "TEXT"))
		Select Case mCat.meintTableType
			Case genuFT.SelRef
			Case genuFT.SelAttr
			Case genuFT.SelNum
				sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(Ty("Min§07233§"), False, True), "NUM_MIN"))
				sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(Ty("Max§07234§"), False, True), "NUM_MAX"))
			Case genuFT.SelText
				sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(Ty("Min§07235§"), False, True), "TEXT_MIN"))
				sb.Append(clsWiki.HeaderCell("", clsWiki.WikiText(Ty("Max§07236§"), False, True), "TEXT_MAX"))
		End Select
		Dim item As clsCatItem
		Dim iaItem As clsCatItemAttr
		Dim inItem As clsCatItemNum
		Dim itItem As clsCatItemText
		Dim i As Integer
		For i = 1 To mintMaxID
			item = mItem(i)
			If item Is Nothing Then
			Else
				sb.Append(vbNewLine & "|- ")
				If mCat.meintTableType = genuFT.SelRef Then
					clsWiki.ExportAddStringCell(sb, clsWiki.WikiInt(i))
				End If
				If mCat.meintTableType = genuFT.SelAttr Then
					iaItem = DirectCast(item, clsCatItemAttr)
					clsWiki.ExportAddStringCell(sb, clsWiki.WikiText(iaItem.mstrAlias, False, True))
				End If
				clsWiki.ExportAddStringCell(sb, clsWiki.WikiText(item.mstrCaption, False, True))
				Select Case mCat.meintTableType
					Case genuFT.SelRef
					Case genuFT.SelAttr
					Case genuFT.SelNum
						inItem = DirectCast(item, clsCatItemNum)
						clsWiki.ExportAddStringCell(sb, clsWiki.WikiSng(inItem.msngNumMin))
						clsWiki.ExportAddStringCell(sb, clsWiki.WikiSng(inItem.msngNumMax))
					Case genuFT.SelText
						itItem = DirectCast(item, clsCatItemText)
						clsWiki.ExportAddStringCell(sb, clsWiki.WikiText(itItem.mstrTextMin, False, True))
						clsWiki.ExportAddStringCell(sb, clsWiki.WikiText(itItem.mstrTextMax, False, True))
				End Select
				
			End If
		Next i
			
		sb.Append(vbNewLine & "|}")
		
		ToTextForWiki = sb.ToString
		
	End Function
	
	Friend Function ToTextForExcel() As String
		
		Dim sb As New System.Text.StringBuilder
		
		' Zeile für Exceltabelle, Bsp Worttypen
		sb.Append(mCat.mstrTableName & "-" & Ty("Nummer§04251§") & " (ID)")
		sb.Append(vbTab & mCat.mstrTableName & " (TEXT)")
		Select Case mCat.meintTableType
			Case genuFT.SelRef
			Case genuFT.SelAttr
				sb.Append(vbTab & "(ALIAS)")
			Case genuFT.SelNum
				sb.Append(vbTab & "(NUM_MIN)")
				sb.Append(vbTab & "(NUM_MAX)")
			Case genuFT.SelText
				sb.Append(vbTab & "(TEXT_MIN)")
				sb.Append(vbTab & "(TEXT_MAX)")
		End Select
		
		sb.Append(vbNewLine)
		Dim item As clsCatItem
		Dim iaItem As clsCatItemAttr
		Dim inItem As clsCatItemNum
		Dim itItem As clsCatItemText
		Dim i As Integer
		For i = 1 To mintMaxID
			item = mItem(i)
			If item Is Nothing Then
			Else
				
				sb.Append(DataStr(i))
				sb.Append(vbTab & item.mstrCaption)
				
				Select Case mCat.meintTableType
					
					Case genuFT.SelRef
					Case genuFT.SelAttr
						iaItem = DirectCast(item, clsCatItemAttr)
						sb.Append(vbTab & iaItem.mstrAlias)
					Case genuFT.SelNum
						inItem = DirectCast(item, clsCatItemNum)
						sb.Append(vbTab & DataStr(inItem.msngNumMin))
						sb.Append(vbTab & DataStr(inItem.msngNumMax))
					Case genuFT.SelText
						itItem = DirectCast(item, clsCatItemText)
						sb.Append(vbTab & itItem.mstrTextMin)
						sb.Append(vbTab & itItem.mstrTextMax)
						
				End Select
				
				sb.Append(vbNewLine)
				
			End If
		Next i
		ToTextForExcel = sb.ToString
		
	End Function
	
	Friend Function ToVF(ByVal vVF As clsVF) As Integer
		
		'Gibt -1 zurück, wenn nicht alle Datensätze eingetragen werden konnten, sonst 0
		
		If mintMaxID <= 0 Then
			Exit Function
		End If
		
		Dim rowVF As DataRow
		
		Dim table As DataTable
		table = vVF.mdset.Tables(mCat.mstrTableName)
		If table Is Nothing Then
			ToVF = -1
			Exit Function
		End If
		
		Dim item As clsCatItem
		Dim itemAttr As clsCatItemAttr
		Dim itemNum As clsCatItemNum
		Dim itemText As clsCatItemText
		Dim i As Integer
		For i = 1 To mintMaxID
			
			item = mItem(i)
			If item Is Nothing Then
				GoTo NextItem
			End If
			
			' Eintrag anfügen
			Try
				
				rowVF = table.NewRow
				
				rowVF.Item(clsVF.IDColumn(mCat.mstrTableName)) = i
				
				rowVF.Item(mCat.mstrTableName) = item.mstrCaption
				
				Select Case mCat.meintTableType
					Case genuFT.SelRef

					Case genuFT.SelAttr
						itemAttr = DirectCast(item, clsCatItemAttr)
						rowVF.Item("Alias") = itemAttr.mstrAlias

					Case genuFT.SelNum
						itemNum = DirectCast(item, clsCatItemNum)
						rowVF.Item("Min") = itemNum.msngNumMin
						rowVF.Item("Max") = itemNum.msngNumMax

					Case genuFT.SelText
						itemText = DirectCast(item, clsCatItemText)
						rowVF.Item("Min") = itemText.mstrTextMin
						rowVF.Item("Max") = itemText.mstrTextMax

				End Select
				
				table.Rows.Add(rowVF)
				
			Catch ex As Exception
				ToVF = -1
			
			End Try

NextItem:
		Next
		
	End Function
	
	Friend Sub ToCbo(ByVal vcbo As ComboBox, Optional ByVal vblnClearItems As Boolean = True)
		
		If vblnClearItems Then
			vcbo.Items.Clear()
		End If
		
		Select Case mCat.meintTableType
			Case genuFT.SelRef, genuFT.SelAttr

			Case Else 'In CB ungeeignet
				UnexpectedCase("")
				Exit Sub

		End Select
		
		Dim item As clsCatItem
		Dim i As Integer
		For i = 1 To mintMaxID
			
			item = mItem(i)
			If item Is Nothing Then
				GoTo NextI
			End If
			
			Select Case mCat.meintTableType
				
				Case genuFT.SelRef
					vcbo.Items.Add(item)


				Case genuFT.SelAttr
					vcbo.Items.Add(item)
				
				Case Else
					UnexpectedCase("")
					
			End Select
NextI: 
		Next i
		
	End Sub
	
	
End Class
