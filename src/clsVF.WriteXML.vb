' Writes the vocabulary data held by this partial class to an XML file. The file has an info block
' that holds the media collection descriptions, then an optional abbreviation list, up to four
' category catalogs, and one entry element per vocabulary row. WriteXML drives the whole write.
' The WriteXmlCat calls run before the row loop because they return the digit widths that
' WriteXmlCatRef later uses to format numeric references. Each text line of an entry goes through
' WriteXMLVLin, which splits styled text into runs and emits them through WriteXmlElement. The
' AllowForms and AllowDictation flag properties read and write single character positions of
' mstrTrainCont, which is shared with the rest of the class.
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.Xml
Imports VB = Microsoft.VisualBasic

Partial Friend Class clsVF
	
	''' <summary>
	''' Indexed by language number; WriteXML reads only indices 1 and 2.
	''' </summary>
	Friend Property Lang(ByVal vintIndex As Integer) As clsLanguage
		Get
			Lang = mLang(vintIndex)
		End Get
		Set(ByVal Value As clsLanguage)
			mLang(vintIndex) = Value
		End Set
	End Property
	Friend Property Folder() As clsLanguage
		Get
			Folder = mFolder
		End Get
		Set(ByVal Value As clsLanguage)
			mFolder = Value
		End Set
	End Property
	Friend Property TargetGroup() As clsLanguage
		Get
			TargetGroup = mTargetGroup
		End Get
		Set(ByVal Value As clsLanguage)
			mTargetGroup = Value
		End Set
	End Property
	''' <summary>
	''' Recomputes mTargetGroup from both languages and the folder through the function overload of
	''' the same name, so WriteXML writes a target group consistent with the current languages.
	''' </summary>
	Friend Sub InferTargetGroup()
		mTargetGroup = InferTargetGroup(mLang(1), mLang(2), mFolder)
	End Sub
	
	
	''' <summary>
	''' The second character of mstrTrainCont is a two-flag code: "1" means language 1 only, "2"
	''' means language 2 only, "3" means both and "0" means neither. Any vintLang other than 1 is
	''' treated as language 2.
	''' </summary>
	Friend Property AllowForms(ByVal vintLang As Integer) As Boolean
		Get
			Dim strRepc As String = Mid(mstrTrainCont, 2, 1)
			If (vintLang = 1) Then
				AllowForms = (strRepc = "1") Or (strRepc = "3")
			Else
				AllowForms = (strRepc = "2") Or (strRepc = "3")
			End If
		End Get
		Set(ByVal Value As Boolean)
			' Flips only the flag of the requested language and keeps the other one. For example,
			' "2" with language 1 set True becomes "3", and "3" with language 2 set False becomes
			' "1". A character outside "0" to "3" is written back unchanged.
			Dim strRepc As String = Mid(mstrTrainCont, 2, 1)
			If (vintLang = 1) Then
				Select Case strRepc
					Case "2", "3" : strRepc = IIfStr(Value, "3", "2")
					Case "0", "1" : strRepc = IIfStr(Value, "1", "0")
				End Select
			Else
				Select Case Mid(mstrTrainCont, 2, 1)
					Case "1", "3" : strRepc = IIfStr(Value, "3", "1")
					Case "0", "2" : strRepc = IIfStr(Value, "2", "0")
				End Select
			End If
			Mid(mstrTrainCont, 2, 1) = strRepc
		End Set
	End Property
	''' <summary>
	''' True when any of characters 5 to 8 of mstrTrainCont is not "0".
	''' </summary>
	Friend Property AllowDictation() As Boolean
		Get
			AllowDictation = (Mid(mstrTrainCont, 5, 4) <> "0000")
		End Get
		Set(ByVal Value As Boolean)
			' Setting True does nothing; only clearing has an effect.
			If (Not Value) Then
				Mid(mstrTrainTypes, 5, 1) = "0"
				' Keeps the first four characters and zeroes the next four, so anything after
				' position 8 is dropped.
				mstrTrainCont = Left(mstrTrainCont, 4) & "0000"
			End If
		End Set
	End Property
	''' <summary>
	''' True if either language has a recognizer language other than None. Setting True does
	''' nothing; False resets both.
	''' </summary>
	Friend Property AllowRecognizer() As Boolean
		Get
			AllowRecognizer = (meintHAPILang(1) <> clsHAPI.menuLang.None) Or (meintHAPILang(2) <> clsHAPI.menuLang.None)
		End Get
		Set(ByVal Value As Boolean)
			If Not Value Then
				meintHAPILang(1) = clsHAPI.menuLang.None
				meintHAPILang(2) = clsHAPI.menuLang.None
			End If
		End Set
	End Property
	''' <summary>
	''' Only a stored value of exactly 1 counts as direction 1 to 2; every other value makes
	''' WriteXML write the 2-to-1 default.
	''' </summary>
	Friend ReadOnly Property DefaultDirection1To2() As Boolean
		Get
			With mUnitOptSpecific(3, 0)
				DefaultDirection1To2 = .mshoDirec(0) = 1
			End With
		End Get
	End Property
	
	''' <summary>
	''' Only an exact match with one of these four training-file signatures yields VerbTables.
	''' </summary>
	Friend ReadOnly Property SpecialSettings() As menuSpecialSettings
		Get
			Select Case mstrTrainFile
				Case "Eng-Kon-20080801-120000-WELRONOR", "Fra-Kon-20080801-120000-WELRONOR", "Ita-Kon-20080801-120000-WELRONOR", "Spa-Kon-20080801-120000-WELRONOR"
					SpecialSettings = menuSpecialSettings.VerbTables
				Case Else
					SpecialSettings = menuSpecialSettings.None
			End Select
		End Get
	End Property
	
	''' <summary>
	''' Creates or overwrites vstrDestPathFile and writes the XML in a fixed order: info, media
	''' collections, abbreviations, catalogs, entries. vstrVocFileBase is written only as the
	''' file-name value.
	''' </summary>
	Friend Sub WriteXML(ByVal vstrDestPathFile As String, ByVal vstrVocFileBase As String)
		
		' The stream is opened before the Try, so a failure to open it leaves nothing to close.
		' The Finally then releases the file even if any later write throws.
		Dim fs As FileStream = New FileStream(vstrDestPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
		Try
		Dim settings As XmlWriterSettings = New XmlWriterSettings()
		With settings
			.Encoding = System.Text.Encoding.UTF8
			.Indent = True
			.IndentChars = "  "
			' Line-break characters in values are escaped as character references rather than
			' normalized.
			.NewLineHandling = NewLineHandling.Entitize
			.NewLineOnAttributes = False
			.OmitXmlDeclaration = False
		End With
		
		Dim w As XmlWriter = XmlWriter.Create(fs, settings)
		' The root element is never ended explicitly; w.Close at the end closes it along with any
		' other open element.
		w.WriteStartElement(mstrXML_ELEM_VOCFILE)
		' This info element stays open until after the media collection loop, so media collections
		' are nested inside it.
		w.WriteStartElement(mstrXML_ELEM_VOCFILEINFO)
		
		w.WriteElementString(mstrXML_ELEM_VOCFILEID, XmlConvert.ToString(0))
		w.WriteElementString(mstrXML_ELEM_VERSION, XmlConvert.ToString(40050))
		w.WriteElementString(mstrXML_ELEM_REQUIREDVERSION, XmlConvert.ToString(mintREQ_VERSION))
		
		' A demo build takes precedence. Otherwise the access is purchased when the author is a
		' publisher or the signature ends with the given suffix, and user-generated in all other
		' cases.
		If (mblnForDemo) Then
			w.WriteElementString(mstrXML_ELEM_USERACCESS, mstrXML_VALUE_USERACCESS_FREEDEMO)
		ElseIf (meintAuthorType = clsVF.menuAuthorType.Publisher) Or (StrEndsWith(mstrTrainFile, mstrTRAIN_FILE_SUFFIX_WELRONOR, True)) Then
			w.WriteElementString(mstrXML_ELEM_USERACCESS, mstrXML_VALUE_USERACCESS_PURCHASED)
		Else
			w.WriteElementString(mstrXML_ELEM_USERACCESS, mstrXML_VALUE_USERACCESS_USERGENERATED)
		End If
		w.WriteElementString(mstrXML_ELEM_FOLDER, mFolder.Caption)
		w.WriteElementString(mstrXML_ELEM_FOLDER_ISO, mFolder.ISOLangCodeOrEmpty)
		w.WriteElementString(mstrXML_ELEM_TARGET_GROUP, mTargetGroup.Caption)
		w.WriteElementString(mstrXML_ELEM_TARGET_GROUP_ISO, mTargetGroup.ISOLangCodeOrEmpty)
		w.WriteElementString(mstrXML_ELEM_LANGUAGE1, mLang(1).Caption)
		w.WriteElementString(mstrXML_ELEM_LANGUAGE2, mLang(2).Caption)
		w.WriteElementString(mstrXML_ELEM_LANGUAGE1_ISO, mLang(1).ISOLangCodeOrEmpty)
		w.WriteElementString(mstrXML_ELEM_LANGUAGE2_ISO, mLang(2).ISOLangCodeOrEmpty)
		w.WriteElementString(mstrXML_ELEM_FILENAME, vstrVocFileBase)
		w.WriteElementString(mstrXML_ELEM_DATECREATED, XmlConvert.ToString(mdtmDateTimeCreated, XmlDateTimeSerializationMode.Utc))
		w.WriteElementString(mstrXML_ELEM_DATECHANGED, XmlConvert.ToString(mdtmDateTimeChanged, XmlDateTimeSerializationMode.Utc))
		w.WriteElementString(mstrXML_ELEM_SIGNATURE, mstrTrainFile)
		w.WriteElementString(mstrXML_ELEM_AUTHOR, mstrAuthor)
		w.WriteElementString(mstrXML_ELEM_COPYRIGHT, mstrCopyright)
		w.WriteElementString(mstrXML_ELEM_CONTENTS, mstrContents)
		w.WriteElementString(mstrXML_ELEM_TECHNICALCOMMENT, mstrComment)
		' XmlConvert writes Boolean values as "true" or "false".
		w.WriteElementString(mstrXML_ELEM_ALLOW_TRANSLATION, XmlConvert.ToString(AllowTranslation))
		w.WriteElementString(mstrXML_ELEM_ALLOW_DICTATION, XmlConvert.ToString(AllowDictation))
		w.WriteElementString(mstrXML_ELEM_ALLOW_RECOGNIZER, XmlConvert.ToString(AllowRecognizer))
		w.WriteElementString(mstrXML_ELEM_PREFIXES_LANG1, PrefixesLang1)
		w.WriteElementString(mstrXML_ELEM_PREFIXES_LANG2, PrefixesLang2)
		w.WriteElementString(mstrXML_ELEM_ENTRYCOUNT, XmlConvert.ToString(mintNVoc))
		' The info, purchase and download URL elements are always written empty.
		w.WriteElementString(mstrXML_ELEM_INFOURL, "")
		w.WriteElementString(mstrXML_ELEM_PURCHASEURL, "")
		w.WriteElementString(mstrXML_ELEM_DOWNLOADURL, "")
		w.WriteElementString(mstrXML_ELEM_ALLOWDIRECTION1TO2, XmlConvert.ToString(AllowDirection1To2))
		w.WriteElementString(mstrXML_ELEM_ALLOWDIRECTION2TO1, XmlConvert.ToString(AllowDirection2To1))
		w.WriteElementString(mstrXML_ELEM_DEFAULTDIRECTION, IIfStr(DefaultDirection1To2, mstrXML_VALUE_DEFAULTDIRECTION_1TO2, mstrXML_VALUE_DEFAULTDIRECTION_2TO1))
		
		Dim intILang As Integer
		Dim intMT As Integer
		Dim intINr As Integer
		' Covers both languages and media types 0 to 4. Only static media-collection sources
		' produce output; dynamic ones fall through the empty branch.
		For intILang = 1 To 2
			For intMT = 0 To 4
				With mMediaSources(intILang)(intMT)
					If (.Count > 0) Then
						For intINr = 1 To .Count
							With .mSource(intINr)
								If (.meintSourceType = clsMediaTypeSource.menuType.MediaColl) Then
									If (.mblnIsDynamic) Then
									Else
										Dim strSource As String = .mstrSource
										' Replaces the source's suffix with the version 5
										' media-index suffix, because that form of the path is the
										' key used to look up the collection.
										strSource = WithSuffix(NoSuffix(strSource, SuffixOfFile(strSource, True), False), gstrSUFFIX_MI(genuVersion.V5))
										Dim objDCC As clsMediaColl = gMediaCollManager.MediaColl(strSource)
										' An unknown collection is reported through UnexpectedCase
										' and nothing is written for that source.
										If (objDCC Is Nothing) Then
											UnexpectedCase("")
										Else
											w.WriteStartElement(mstrXML_ELEM_MEDIACOLL)
											w.WriteElementString(mstrXML_ELEM_MEDIACOLLID, XmlConvert.ToString(0))
											w.WriteElementString(mstrXML_ELEM_MEDIA_ISO, mLang(intILang).ISOLangCodeOrEmpty)
											
											Dim intCount As Integer = 0
											Dim intIMedType As Integer
											' At most one media type is written per collection;
											' finding a second one reports UnexpectedCase and
											' stops the scan.
											For intIMedType = 0 To 4
												If (objDCC.HasMedType(CType(intIMedType, genuMT))) Then
													If (intCount > 0) Then
														UnexpectedCase("")
														Exit For
													Else
														w.WriteElementString(mstrXML_ELEM_MEDIATYPE, mstrXML_VALUE_MT(intIMedType))
														intCount = intCount + 1
													End If
												End If
											Next intIMedType
											w.WriteElementString(mstrXML_ELEM_MEDENTRYCOUNT, XmlConvert.ToString(objDCC.MedRefCount))
											
											' The suffix-free source path is the base for both the
											' index link and the data link; each size is taken
											' from the file with the matching version 5 suffix.
											Dim strFileNoSuffix As String = NoSuffix(.mstrSource, SuffixOfFile(.mstrSource, True), False)
											
											' -----------------------------
											'  Media Index Links
											' -----------------------------
											w.WriteStartElement(mstrXML_ELEM_MEDINDEXLINK)
											w.WriteElementString(mstrXML_ELEM_MEDFILENAME, FileOf(strFileNoSuffix))
											w.WriteElementString(mstrXML_ELEM_MEDFILESIZE, XmlConvert.ToString(SecureFileSize(WithSuffix(strFileNoSuffix, gstrSUFFIX_MI(genuVersion.V5)))))
											w.WriteElementString(mstrXML_ELEM_MEDDOWNLOADURL, "")
											w.WriteEndElement()
											
											' -----------------------------
											'  Media Data Links
											' -----------------------------
											w.WriteStartElement(mstrXML_ELEM_MEDDATALINK)
											w.WriteElementString(mstrXML_ELEM_MEDFILENAME, FileOf(strFileNoSuffix))
											w.WriteElementString(mstrXML_ELEM_MEDFILESIZE, XmlConvert.ToString(SecureFileSize(WithSuffix(strFileNoSuffix, gstrSUFFIX_MD(genuVersion.V5)))))
											w.WriteElementString(mstrXML_ELEM_MEDDOWNLOADURL, "")
											w.WriteEndElement()
											
											' Closes the media collection element opened above.
											w.WriteEndElement()
										End If
									End If
								End If
							End With
						Next intINr
					End If
				End With
			Next intMT
		Next intILang
		
		' Ends the info element; everything written after this sits directly under the root.
		w.WriteEndElement()
		
		Dim strAbbrev As String
		Dim objRTB As RichTextBox
		Dim vstrLines() As String
		Dim strLine As String
		
		' mstrAbbrev holds RTF, so it is loaded into a RichTextBox to get its plain text.
		If Not String.IsNullOrEmpty(mstrAbbrev) Then
			objRTB = New RichTextBox()
			clsMonoProblem.RTF_Rtf_set(objRTB, mstrAbbrev)
			strAbbrev = objRTB.Text
			' Line breaks are normalized through a NUL placeholder: CRLF is parked first so that a
			' bare LF can become CRLF without doubling. For example, "a\r\nb\nc" becomes
			' "a\0b\r\nc" and then "a\r\nb\r\nc". A lone CR is left as it is.
			strAbbrev = SReplace(strAbbrev, vbCrLf, vbNullChar, False)
			strAbbrev = SReplace(strAbbrev, vbLf, vbCrLf, False)
			strAbbrev = SReplace(strAbbrev, vbNullChar, vbCrLf, False)
			vstrLines = Split(strAbbrev, vbCrLf)
			objRTB.Dispose()
			' Split on non-empty text returns at least one element, so the list element is written
			' even when every line turns out to be empty.
			If (Not vstrLines Is Nothing) Then
				If (vstrLines.Length > 0) Then
					w.WriteStartElement(mstrXML_ELEM_ABBREVIATIONS)
					For Each strLine In vstrLines
						If Not String.IsNullOrEmpty(strLine) Then
							Dim intITab As Integer
							w.WriteStartElement(mstrXML_ELEM_ABBREV)
							' Text before the first tab is the short form and the rest is the long
							' form. For example, "adj.\tadjective" has its tab at 5, giving Left 4
							' = "adj." and Mid from 6 = "adjective". A line without a tab gives an
							' empty short form.
							intITab = InStr(strLine, vbTab)
							If intITab = 0 Then
								w.WriteElementString(mstrXML_ELEM_SHORT, "")
								w.WriteElementString(mstrXML_ELEM_LONG, strLine)
							Else
								w.WriteElementString(mstrXML_ELEM_SHORT, VB.Left(strLine, intITab - 1))
								w.WriteElementString(mstrXML_ELEM_LONG, Mid(strLine, intITab + 1))
							End If
							w.WriteEndElement()
						End If
					Next
					w.WriteEndElement()
				End If
			End If
		End If
		
		Dim strTNTopics As String = ""
		Dim strTNUnits As String = ""
		Dim strTNPos As String = ""
		Dim strTNLevels As String = ""
		Dim objCATS As clsCats
		' Builds the catalogs from this object. Their table names are then matched against the
		' localized names to pick the topic, unit, part-of-speech and level tables.
		objCATS = New clsCats()
		objCATS.Calc(Me)
		Dim intICat As Integer
		Dim strTN As String
		For intICat = 1 To objCATS.Count
			With objCATS.mCat(intICat)
				strTN = .mstrTableName
				' A later matching catalog overwrites an earlier one in the same role. A role left
				' empty makes both WriteXmlCat and WriteXmlCatRef skip it.
				Select Case strTN
					Case Ty("Kapitel§§§§"), Ty("Kapitel§07260§"), Ty("Thema§§§§"), Ty("Thema§07261§")
						strTNTopics = strTN
					Case Ty("Lektion§§§§"), Ty("Lektion{{unit}}§07262§")
						strTNUnits = strTN
					Case Ty("Wortart§§§§"), Ty("Wortart§07263§")
						strTNPos = strTN
					Case Ty("Wortschatz§§§§"), Ty("Wortschatz§07264§")
						strTNLevels = strTN
				End Select
			End With
		Next intICat
		' Filled ByRef by WriteXmlCat. They remain 0 when a catalog is skipped, and the matching
		' WriteXmlCatRef call then also exits without using them.
		Dim intDigitsTopics As Integer
		Dim intDigitsUnits As Integer
		Dim intDigitsPos As Integer
		Dim intDigitsLevels As Integer
		WriteXmlCat(w, objCATS, strTNTopics, mstrXML_ELEM_TOPICLIST, intDigitsTopics)
		WriteXmlCat(w, objCATS, strTNUnits, mstrXML_ELEM_UNITLIST, intDigitsUnits)
		WriteXmlCat(w, objCATS, strTNPos, mstrXML_ELEM_POSLIST, intDigitsPos)
		WriteXmlCat(w, objCATS, strTNLevels, mstrXML_ELEM_LEVELLIST, intDigitsLevels)
		
		' Each data row becomes one entry. Its category references come first, then the word lines
		' of language 1, then those of language 2, then the paired extra lines.
		For Each objVocRow As DataRow In mdtabVoc.Rows
			Dim aVEntry(2) As clsVEntry
			' -----------------------------
			'  loop over voc-entries
			' -----------------------------
			w.WriteStartElement(mstrXML_ELEM_ENTRY)
			' -----------------------------
			'  Topic, Unit, Level, Position
			' -----------------------------
			For intILang = 1 To 2
				' Builds the parsed entry of each language from the row; slot 0 of aVEntry stays
				' unused.
				aVEntry(intILang) = New clsVEntry(intILang, VEntry(intILang, objVocRow), False, False, False, False, Me, -1, False, "")
			Next intILang
			WriteXmlCatRef(w, objCATS, strTNTopics, mstrXML_ELEM_TOPICREF, objVocRow, intDigitsTopics)
			WriteXmlCatRef(w, objCATS, strTNUnits, mstrXML_ELEM_UNITREF, objVocRow, intDigitsUnits)
			WriteXmlCatRef(w, objCATS, strTNPos, mstrXML_ELEM_POSREF, objVocRow, intDigitsPos)
			WriteXmlCatRef(w, objCATS, strTNLevels, mstrXML_ELEM_LEVELREF, objVocRow, intDigitsLevels)
			' loop over 2 or 1 languages
			For intILang = 1 To 2
				With aVEntry(intILang)
					Dim intIWrd As Integer
					For intIWrd = 0 To .mintNWrd - 1
						WriteXMLVLin(w, .mVLin(intIWrd), intILang)
					Next intIWrd
				End With
			Next intILang
			Dim intISp As Integer 'Index added text-line
			intISp = 0
			Do While (aVEntry(1).mintNWrd + intISp < aVEntry(1).mintNVLin) And (aVEntry(2).mintNWrd + intISp < aVEntry(2).mintNVLin)
				For intILang = 1 To 2
					With aVEntry(intILang)
						WriteXMLVLin(w, .mVLin(.mintNWrd + intISp), intILang)
					End With
				Next intILang
				intISp = intISp + 1
			Loop
			w.WriteEndElement()
		Next objVocRow
		w.Close()
		Finally
		fs.Close()
		End Try
	End Sub

    ''' <summary>
    ''' Writes one text line of an entry. The element name depends on whether the line is a word,
    ''' whether it is a form, and its language. The line's styled text, add-ons and media follow
    ''' inside that element.
    ''' </summary>
    Private Sub WriteXMLVLin(ByVal vxwrNN As XmlWriter, ByVal vVLin As clsVLin, ByVal vintILang As Integer)

        Dim strElem As String
        If vVLin.IsWrd Then
            Select Case vVLin.meintType
                Case Is = clsVLin.menuType.Form : strElem = IIfStr(vintILang = 1, mstrXML_ELEM_W1_FORM, mstrXML_ELEM_W2_FORM)
                Case Else : strElem = IIfStr(vintILang = 1, mstrXML_ELEM_W1, mstrXML_ELEM_W2)
            End Select
        Else
            strElem = IIfStr(vintILang = 1, mstrXML_ELEM_S1, mstrXML_ELEM_S2)
        End If
        vxwrNN.WriteStartElement(strElem)
        If Not String.IsNullOrEmpty(vVLin.mstrSepText) Then vxwrNN.WriteElementString(mstrXML_ELEM_SEP, vVLin.mstrSepText)

        Dim objRTFAud As clsRTF
        Dim strAudChars As System.Text.StringBuilder
        Dim strAudText As System.Text.StringBuilder
        Dim blnIsGap As Boolean
        Dim intCh As Integer
        Dim strLastElement As String
        Dim blnLastItalic As Boolean
        Dim strCurrElement As String
        Dim strCurrType As String
        Dim intISty As Integer
        Dim objSty As clsSty
        Dim intIAT As Integer
        Dim eAT2 As genuAT
        Dim intIElem As Integer
        Dim intMT As Integer
        Dim strCont() As String

        'Text
        objRTFAud = New clsRTF()
        strAudChars = New System.Text.StringBuilder()

        ' FromVocFormat fills mstrText, mstrMeta and mstrSty as parallel strings. The loop below
        ' reads all three at the same index, so they must have equal length.
        objRTFAud.FromVocFormat(NoSort(vVLin.mstrText), "", True, False, StysCommon)

        ' Empty text still produces one empty normal element.
        If String.IsNullOrEmpty(objRTFAud.mstrText) Then
            vxwrNN.WriteElementString(mstrXML_ELEM_NORMAL, "")
        Else
            strLastElement = ""
            strCurrType = ""
            strAudText = New System.Text.StringBuilder
            blnLastItalic = False
            ' Characters of the same output kind are merged into one run, and a run is flushed
            ' when the kind changes. For example, "ab" in normal style followed by "c" in bold
            ' gives a normal "ab" and a bold "c".
            For intCh = 0 To objRTFAud.mstrText.Length - 1
                Select Case objRTFAud.mstrMeta.Chars(intCh)
                    ' Meta code 1 opens a gap element and code 2 closes it. The pending run is
                    ' flushed first so that no run crosses a gap boundary, and the marker
                    ' characters are not added to any text.
                    Case ChrW(1)
                        WriteXmlElement(vxwrNN, strLastElement, strCurrType, strAudText)
                        vxwrNN.WriteStartElement(mstrXML_ELEM_GAP)
                        strLastElement = ""
                        strCurrType = ""
                        blnIsGap = True
                    Case ChrW(2)
                        WriteXmlElement(vxwrNN, strLastElement, strCurrType, strAudText)
                        vxwrNN.WriteEndElement()
                        strLastElement = ""
                        strCurrType = ""
                        blnIsGap = False
                    Case Else
                        ' sty
                        intISty = StysCommon.ValidStyInd(AscW(objRTFAud.mstrSty.Chars(intCh)))
                        objSty = StysCommon.mSty(intISty)
                        ' Characters whose style has mblnAutoRigDel go to the italic element and
                        ' are left out of strAudChars. Bold and normal characters are collected
                        ' there for the audio comparison below.
                        If objSty.mblnAutoRigDel Then
                            strCurrElement = mstrXML_ELEM_ITALIC
                            blnLastItalic = False
                        ElseIf objSty.mblnBold Then
                            strCurrElement = mstrXML_ELEM_BOLD
                            blnLastItalic = True
                        Else
                            strCurrElement = mstrXML_ELEM_NORMAL
                            blnLastItalic = True
                        End If
                        ' strCurrType is always empty on this path, so WriteXmlElement always
                        ' takes its plain-element branch when called from here.
                        If (strCurrElement <> strLastElement) Then
                            WriteXmlElement(vxwrNN, strLastElement, strCurrType, strAudText)
                            strLastElement = strCurrElement
                            strCurrType = ""
                        End If
                        strAudText.Append(objRTFAud.mstrText.Chars(intCh))
                        If blnLastItalic Then strAudChars.Append(objRTFAud.mstrText.Chars(intCh))
                End Select
            Next intCh
            ' Flushes the final run, which the loop itself never writes.
            WriteXmlElement(vxwrNN, strLastElement, strCurrType, strAudText)
        End If

        ' Writes add-on texts of types 0 to 4 with style references stripped. For Giv and Puz, the
        ' Exit For ends the element loop, so only the first element of those types is written.
        For intIAT = 0 To 4
            eAT2 = CType(intIAT, genuAT)
            With vVLin.mVAdds.mType(intIAT)
                If (Not .HasElem) Then
                Else
                    For intIElem = 0 To .mintNElem - 1
                        With .mElem(intIElem)
                            vxwrNN.WriteElementString(mstrXML_ELEM_AT(intIAT), NoStyRefs(.mstrText))
                            Select Case eAT2
                                Case genuAT.Giv, genuAT.Puz : Exit For
                            End Select
                        End With
                    Next intIElem
                End If
            End With
        Next intIAT

        ' which media?
        For intMT = 0 To 4
            With vVLin.mVMeds.mType(intMT)
                If (.HasElem) Then
                    vxwrNN.WriteElementString(mstrXML_ELEM_MT(intMT), .mElem(0).mstrText)
                ElseIf (intMT = 0) Then
                    strCont = mAutoTexts(vintILang).AutoText(vVLin.IsPhr, clsAutoText.menuAutoType.Aud).Result(vVLin.mstrText, StysCommon)
                    If (Not strCont Is Nothing) Then
                        If (strCont.Length > 0) Then
                            If (strCont(0) = strAudChars.ToString) Then
                            Else
                                vxwrNN.WriteElementString(mstrXML_ELEM_MT(0), strCont(0))
                            End If
                        End If
                    End If
                End If
            End With
        Next intMT

        vxwrNN.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Emits the pending run under vstrLastElem and then hands the caller a new empty builder
    ''' through ByRef. With no element name pending it writes nothing and keeps the buffered text.
    ''' </summary>
    Private Sub WriteXmlElement(ByVal vxwrNN As XmlWriter, ByVal vstrLastElem As String, ByVal vstrLastType As String, ByRef rstbText As System.Text.StringBuilder)
        If Not String.IsNullOrEmpty(vstrLastElem) Then
            If String.IsNullOrEmpty(vstrLastType) Then
                vxwrNN.WriteElementString(vstrLastElem, rstbText.ToString())
            Else
                vxwrNN.WriteStartElement(vstrLastElem)
                vxwrNN.WriteAttributeString(mstrXML_ATTR_TYPE, vstrLastType)
                vxwrNN.WriteValue(rstbText.ToString())
                vxwrNN.WriteEndElement()
            End If
            rstbText = New System.Text.StringBuilder
        End If
    End Sub

    ''' <summary>
    ''' Writes the catalog list for one table and returns through rintDigits the width used to
    ''' format its numeric references. SelNum and SelText tables write nothing and leave rintDigits
    ''' unchanged; other table types are reported through UnexpectedCase.
    ''' </summary>
    Private Sub WriteXmlCat(ByVal vxwrNN As XmlWriter, ByVal vCats As clsCats, ByVal vstrTableName As String, ByVal vstrELEM As String, ByRef rintDigits As Integer)
        ' write a complete catalog
        If vCats Is Nothing Or String.IsNullOrEmpty(vstrTableName) Then Exit Sub
        If vCats.Cat(vstrTableName) Is Nothing Then Exit Sub
        Dim intI As Integer
        Dim intSortLevel As Integer
        With vCats.Cat(vstrTableName)
            Select Case .meintTableType
                Case genuFT.SelRef, genuFT.SelAttr

                    vxwrNN.WriteStartElement(vstrELEM)

                    ' get hierarchical sort level of this table
                    ' just use position
                    intSortLevel = InStr(mstrSetChapDir, "[" & .mstrTableName & "]")
                    If intSortLevel > 0 Then
                        intSortLevel = InstrCount(mstrSetChapDir, "[", 1, intSortLevel + 1, False)
                    End If
                    vxwrNN.WriteElementString(mstrXML_ELEM_SORTLEVEL, XmlConvert.ToString(intSortLevel))

                    Dim objCatCont As clsCatCont
                    objCatCont = New clsCatCont(Me, vCats.Cat(vstrTableName))
                    Dim intMinDigits As Integer
                    ' This compares the raw table name rather than the localized names used by
                    ' WriteXML.
                    Select Case .mstrTableName
                        Case "Wortschatz" : intMinDigits = 1
                        Case "Wortart" : intMinDigits = 2
                        Case Else : intMinDigits = 3
                    End Select
                    ' The width is the larger of the length of the largest ID and the minimum. For
                    ' example, a largest ID of 57 with a minimum of 3 gives 3, and 1200 gives 4.
                    rintDigits = MaxInt(Len(Trim(DataStr(objCatCont.mintMaxID))), intMinDigits)

                    For intI = 1 To objCatCont.mintMaxID
                        ' IDs with an empty caption are skipped, so gaps in the ID range produce
                        ' no chapter.
                        If Not String.IsNullOrEmpty(objCatCont.CaptionOfItem(intI)) Then
                            vxwrNN.WriteStartElement(mstrXML_ELEM_CHAPTER)
                            Select Case .meintTableType
                                Case genuFT.SelRef
                                    ' SelRef tables are referenced by the formatted number and
                                    ' SelAttr tables by the item's alias with enclosing quotes
                                    ' removed. WriteXmlCatRef uses the same forms so that
                                    ' references match the list.
                                    vxwrNN.WriteElementString(mstrXML_ELEM_REF, DataStrDigits(intI, rintDigits, True))
                                Case genuFT.SelAttr
                                    vxwrNN.WriteElementString(mstrXML_ELEM_REF, WriteXmlCatRemoveAliasQuots(objCatCont.AliasOfItem(intI)))
                            End Select
                            vxwrNN.WriteElementString(mstrXML_ELEM_CAPTION, objCatCont.CaptionOfItem(intI))
                            vxwrNN.WriteEndElement()
                        End If
                    Next intI
                    vxwrNN.WriteEndElement()

                Case genuFT.SelNum, genuFT.SelText
                    Exit Sub
                Case Else : UnexpectedCase("")
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Writes a row's reference or references for one catalog. Skipped tables and table types
    ''' follow the same rules as in WriteXmlCat.
    ''' </summary>
    Private Sub WriteXmlCatRef(ByVal vxwrNN As XmlWriter, ByVal vCats As clsCats, ByVal vstrTableName As String, ByVal vstrELEMREF As String, ByVal vdrow As DataRow, ByVal vintDigits As Integer)
        ' write a ref of a complete catalog
        If vCats Is Nothing Or String.IsNullOrEmpty(vstrTableName) Then Exit Sub
        If vCats.Cat(vstrTableName) Is Nothing Then Exit Sub
        With vCats.Cat(vstrTableName)
            Select Case .meintTableType
                Case genuFT.SelRef
                    ' A missing or non-numeric column value is read as 0 and formatted with the
                    ' width from WriteXmlCat.
                    vxwrNN.WriteElementString(vstrELEMREF, DataStrDigits(ObjInt(vdrow.Item(.mstrVocColumnName), 0, 0), vintDigits, True))

                Case genuFT.SelAttr
                    Dim strRef As String
                    strRef = ObjStr(vdrow.Item(.mstrVocColumnName), "", "")
                    ' Commas are treated like semicolons, so both separators split the list. For
                    ' example, "a, \"b\";;c" writes a, b and c as three elements, and empty pieces
                    ' are dropped.
                    strRef = SReplace(strRef, ",", ";", False)
                    Dim astrRef() As String
                    astrRef = Split(strRef, ";", -1, CompareMethod.Binary)
                    If (Not astrRef Is Nothing) Then
                        If (astrRef.Length) > 0 Then
                            Dim strRef_i As String
                            For Each strRef_i In astrRef
                                strRef_i = Trim(strRef_i)
                                If Not String.IsNullOrEmpty(strRef_i) Then
                                    vxwrNN.WriteElementString(vstrELEMREF, WriteXmlCatRemoveAliasQuots(strRef_i))

                                End If
                            Next strRef_i
                        End If
                    End If

                Case genuFT.SelNum, genuFT.SelText
                    Exit Sub
                Case Else : UnexpectedCase("")
            End Select
        End With
    End Sub
    ''' <summary>
    ''' Removes one pair of enclosing double quotes only when both ends have one. For example,
    ''' "\"x\"" becomes x, "\"\"" becomes empty, and a single "\"" is returned unchanged.
    ''' </summary>
    Private Function WriteXmlCatRemoveAliasQuots(ByVal vstrText As String) As String
        If String.IsNullOrEmpty(vstrText) Then Return ""
        If vstrText.Length >= 2 * """".Length AndAlso StrBeginsWith(vstrText, """", True) AndAlso StrEndsWith(vstrText, """", True) Then
            Return Mid(vstrText, """".Length + 1, vstrText.Length - 2 * """".Length)
        Else
            Return vstrText
        End If
    End Function

End Class
