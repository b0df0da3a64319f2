' Imports a vocabulary file from XML into this object, building a new database from the file's
' head data, media collections, abbreviations, up to four category tables and every entry. Control
' runs top to bottom once. Header values come first because the database and language settings
' must exist before tables and rows are added, and category tables come before entries because an
' entry's references are only stored when the matching table exists. Each entry becomes two
' clsVEntry objects, which are serialized into a new row of mdtabVoc and fed to a clsTrainCont
' that ends up in mstrTrainCont. Problems are collected in one clsXMLErrorLog, and its text is
' returned, so callers learn of errors from the returned string rather than from an exception.
Imports System.Text
Imports System.Xml

Partial Friend Class clsVF

    ''' <summary>
    ''' rstrNewFile receives the file name read from the info section, and the same value is passed
    ''' to NewDatabase. vLangInfos supplies the per-language preferences for both languages. The
    ''' return value is the text of the error log gathered during the whole import.
    ''' </summary>
    Friend Function ReadXML(ByVal vstrXMLPathFile As String, ByVal vstrDestPathFile As String, ByRef rstrNewFile As String, ByVal vLangInfos As clsLangInfos) As String
        Dim blnNewCaps As Boolean
        ' Stays UseDefault until the first line carrying the old-data marker triggers a question.
        ' The answer is then kept for every later entry, so the user is asked at most once per
        ' import.
        Dim triUseGruWo99 As TriState = TriState.UseDefault
        Dim xmlErrorLog As New clsXMLErrorLog
        ' The error log is handed to the root tag so that parse problems end up in the same log
        ' that this method fills and returns.
        Dim g_xmlVF As New clsXMLTag(clsXMLTag.menuType.VF, vstrXMLPathFile, xmlErrorLog, Nothing, Nothing)
        Dim blnDictation, blnAllow1To2, blnAllow2To1, blnRecognizer, blnTranslation, blnDefault1To2 As Boolean
        Dim lngIDVocFile, intIdxLang, iChildTable, intIdxMT, intIdxSort, intSortLevel3, intSortLevel2, intSortLevel1 As Integer
        Dim xmlAbbrev As clsXMLTag
        Dim langFolder As clsLanguage
        Dim xmlBeginVoc, xmlMediaColl As clsXMLTag
        Dim lang1, lang2, langTargetGroup As clsLanguage
        Dim lTrainCont As clsTrainCont
        Dim xmlVFHead, xmlVFInfo As clsXMLTag
        Dim strDownloadURL As String
        Dim strChildTableElems(), strRefElems() As String
        Dim strInfoURL As String
        Dim strSortElem(), strSortTableNames() As String
        Dim strPrefixesLang1, strPrefixesLang2, strPurchaseURL As String
        Dim strStyElemsExpl(), strStyElems(), ChildTableCaptions() As String
        Dim strSignature As String
        Dim mt As genuMT
        Dim intIdxColl As Integer
        Dim xmlMedIndex2, xmlMedIndex As clsXMLTag
        Dim lngMedFileSize2, lngMedFileSize As Long
        Dim strMedDownloadURL2, strMedFile2, strMediaISO, strMedDownloadURL, strMedFile, strMedPathFile As String
        Dim xmlAbbrevItem As clsXMLTag
        Dim cmtRichText As System.Windows.Forms.RichTextBox
        Dim biAbbrevs As StringBuilder
        Dim intSortLevel As Integer
        Dim csCat As clsCat
        Dim cctCatCont As clsCatCont
        Dim xmlChapter, xmlBeginCat As clsXMLTag
        Dim strChildTable, strCaptionChildTable As String
        Dim drowVoc As DataRow
        Dim lngIDVoc As Integer
        Dim xmlStrings As clsXMLTag
        Dim vEntries() As clsVEntry
        Dim strVEntry(), childTableTexts() As String
        Dim xmlRef As clsXMLTag
        Dim biStrings As StringBuilder
        Dim strRefElem, strCaption As String
        Dim blnPreGruWo99Data As Boolean
        Dim i, iStart, iAttrCnt As Integer
        Dim xmlStyElem As clsXMLTag
        Dim vEntry As clsVEntry
        Dim vLin As clsVLin
        Dim biText As StringBuilder
        Dim strSepText, strText As String
        Dim xmlStringsExplicit As clsXMLTag
        Dim biGap As StringBuilder
        Dim intGapIdx As Integer
        Dim strGapText As String
        Dim xmlAdd As clsXMLTag
        Dim strAdd, strMT As String

        ' Any exception inside this block ends the rest of the import. For example, a boolean
        ' element whose text XmlConvert cannot parse causes this. Rows already added stay in
        ' place.
        Try

            ' VF-Kopf lesen
            xmlVFHead = g_xmlVF.ChildTag(mstrXML_ELEM_VOCFILE, xmlErrorLog)
            ' Lookups that pass Nothing instead of the log are the optional ones, such as media
            ' collections and abbreviations, and the code after them checks for Nothing.
            xmlVFInfo = xmlVFHead.ChildTag(mstrXML_ELEM_VOCFILEINFO, xmlErrorLog)
            langFolder = New clsLanguage(xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_FOLDER, xmlErrorLog), xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_FOLDER_ISO, xmlErrorLog))
            langTargetGroup = New clsLanguage(xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_TARGET_GROUP, xmlErrorLog), xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_TARGET_GROUP_ISO, xmlErrorLog))
            rstrNewFile = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_FILENAME, xmlErrorLog)
            lang1 = New clsLanguage(xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_LANGUAGE1, xmlErrorLog), xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_LANGUAGE1_ISO, xmlErrorLog))
            lang2 = New clsLanguage(xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_LANGUAGE2, xmlErrorLog), xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_LANGUAGE2_ISO, xmlErrorLog))
            strSignature = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_SIGNATURE, xmlErrorLog)
            ' lang1 and lang2 are passed in here, and the loop below reads mLang(1) and mLang(2),
            ' so this call must come before the preference steps.
            NewDatabase(clsFile.menuLocation.Common, Nothing, langFolder, langTargetGroup, rstrNewFile, lang1, lang2, True, strSignature)
            mStysCommon.SetPrefs()
            ResetUnitOpt(False, clsUnitOptSpecific.menuSpecialVF.None)
            For intIdxLang = 1 To 2
                ' Each of the two languages gets the preferences found in vLangInfos for its ISO
                ' code, applied together with the target group language.
                SetLangInfoPrefs(intIdxLang, vLangInfos.LangInfo(mLang(intIdxLang).ISOLang, True), langTargetGroup)
            Next intIdxLang
            lTrainCont = New clsTrainCont
            intSortLevel1 = XmlConvert.ToInt32(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_VOCFILEID, xmlErrorLog))
            intSortLevel2 = XmlConvert.ToInt32(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_VOCFILEID, xmlErrorLog))
            intSortLevel3 = XmlConvert.ToInt32(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_VOCFILEID, xmlErrorLog))
            ' A free demo sets mblnForDemo, and a purchased file marks the author type as
            ' publisher. A user-generated value, or any value not listed, changes neither.
            Select Case xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_USERACCESS, xmlErrorLog)
                Case mstrXML_VALUE_USERACCESS_FREEDEMO
                    mblnForDemo = True
                Case mstrXML_VALUE_USERACCESS_PURCHASED
                    meintAuthorType = menuAuthorType.Publisher
                Case mstrXML_VALUE_USERACCESS_USERGENERATED
            End Select
            ' Both timestamps are parsed as UTC. A malformed date throws, which ends the import
            ' through the Catch.
            mdtmDateTimeCreated = XmlConvert.ToDateTime(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_DATECREATED, xmlErrorLog), XmlDateTimeSerializationMode.Utc)
            mdtmDateTimeChanged = XmlConvert.ToDateTime(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_DATECHANGED, xmlErrorLog), XmlDateTimeSerializationMode.Utc)
            mstrAuthor = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_AUTHOR, xmlErrorLog)
            mstrCopyright = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_COPYRIGHT, xmlErrorLog)
            mstrContents = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_CONTENTS, xmlErrorLog)
            mstrComment = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_TECHNICALCOMMENT, xmlErrorLog)
            blnTranslation = XmlConvert.ToBoolean(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_ALLOW_TRANSLATION, xmlErrorLog))
            blnDictation = XmlConvert.ToBoolean(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_ALLOW_DICTATION, xmlErrorLog))
            blnRecognizer = XmlConvert.ToBoolean(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_ALLOW_RECOGNIZER, xmlErrorLog))
            strPrefixesLang1 = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_PREFIXES_LANG1, xmlErrorLog)
            strPrefixesLang2 = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_PREFIXES_LANG2, xmlErrorLog)
            lngIDVocFile = XmlConvert.ToInt32(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_VOCFILEID, xmlErrorLog))
            strInfoURL = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_INFOURL, xmlErrorLog)
            strPurchaseURL = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_PURCHASEURL, xmlErrorLog)
            strDownloadURL = xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_DOWNLOADURL, xmlErrorLog)
            blnAllow1To2 = XmlConvert.ToBoolean(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_ALLOWDIRECTION1TO2, xmlErrorLog))
            blnAllow2To1 = XmlConvert.ToBoolean(xmlVFInfo.ChildTagISOText(mstrXML_ELEM_ALLOWDIRECTION2TO1, xmlErrorLog))
            ' True only on an exact match with the 1-to-2 value. An empty or different text gives
            ' False.
            blnDefault1To2 = (xmlVFInfo.ChildTagUnicodeText(mstrXML_ELEM_DEFAULTDIRECTION, xmlErrorLog) = mstrXML_VALUE_DEFAULTDIRECTION_1TO2)
            ' When the file name read from the XML equals this one fixed name, both sides of every
            ' entry later go through CorrectGruWo2009.
            If rstrNewFile = "Grundwortschatz 2009" Then
                blnNewCaps = True
            End If

            ' For each of the five media types, both languages start with their own ISO code as
            ' the media collection language, before any collection elements are read.
            For intIdxMT = 0 To 4
                mUseMediaColls(intIdxMT, 1) = New clsISOLang(mLang(1).ISOLang(True))
                mUseMediaColls(intIdxMT, 2) = New clsISOLang(mLang(2).ISOLang(True))
            Next intIdxMT
            ' Both indexes of the training container start as True. The allow-direction flags are
            ' applied only after all entries, at the end of the method.
            lTrainCont(1) = True
            lTrainCont(2) = True

            ' Walks the sibling MEDIACOLL elements. A file with none simply skips the loop.
            xmlMediaColl = xmlVFInfo.ChildTag(mstrXML_ELEM_MEDIACOLL, Nothing)
            Do While xmlMediaColl IsNot Nothing
                intIdxColl = XmlConvert.ToInt32(xmlMediaColl.ChildTagISOText(mstrXML_ELEM_MEDIACOLLID, xmlErrorLog))
                strMediaISO = xmlMediaColl.ChildTagUnicodeText(mstrXML_ELEM_MEDIA_ISO, xmlErrorLog)
                mt = genuMT.Unknown
                ' The media type text is compared against the five mstrXML_VALUE_MT values, and
                ' the index of the first match is cast to genuMT. For example, a match at index 2
                ' gives CType(2, genuMT). That array's order must therefore follow the enum values
                ' 0 to 4.
                For intIdxMT = 0 To 4
                    If xmlMediaColl.ChildTagUnicodeText(mstrXML_ELEM_MEDIATYPE, xmlErrorLog) = mstrXML_VALUE_MT(intIdxMT) Then
                        mt = CType(intIdxMT, genuMT)
                        Exit For
                    End If
                Next intIdxMT
                ' A collection whose type matches none of the five is skipped without any log
                ' entry.
                If mt = genuMT.Unknown Then
                    xmlMediaColl = xmlMediaColl.NextBrotherTag(mstrXML_ELEM_MEDIACOLL)
                Else
                    xmlMedIndex = xmlMediaColl.ChildTag(mstrXML_ELEM_MEDINDEXLINK, xmlErrorLog)
                    strMedFile = xmlMedIndex.ChildTagUnicodeText(mstrXML_ELEM_MEDFILENAME, xmlErrorLog)
                    lngMedFileSize = XmlConvert.ToInt64(xmlMedIndex.ChildTagISOText(mstrXML_ELEM_MEDFILESIZE, xmlErrorLog))
                    strMedDownloadURL = xmlMedIndex.ChildTagUnicodeText(mstrXML_ELEM_MEDDOWNLOADURL, xmlErrorLog)
                    xmlMedIndex2 = xmlMediaColl.ChildTag(mstrXML_ELEM_MEDINDEXLINK, xmlErrorLog)
                    strMedFile2 = xmlMedIndex2.ChildTagUnicodeText(mstrXML_ELEM_MEDFILENAME, xmlErrorLog)
                    lngMedFileSize2 = XmlConvert.ToInt64(xmlMedIndex2.ChildTagISOText(mstrXML_ELEM_MEDFILESIZE, xmlErrorLog))
                    strMedDownloadURL2 = xmlMedIndex2.ChildTagUnicodeText(mstrXML_ELEM_MEDDOWNLOADURL, xmlErrorLog)
                    ' A source is registered only for a language whose ISO code equals
                    ' strMediaISO, compared case-insensitively because both sides are upper-cased.
                    ' If neither language matches, the collection is read but not used. Only
                    ' strMedFile, from the first index link, becomes the source path under the
                    ' common media folder.
                    For intIdxLang = 1 To 2
                        If mLang(intIdxLang).ISOLang.CodeUCase(True) = UCase(strMediaISO) Then
                            strMedPathFile = PathAndFile(gInstallInfo.Path(clsFile.menuLocation.Common, clsFile.menuFolder.Media, gUser), strMedFile)
                            mMediaSources(intIdxLang)(mt).AddSource(clsMediaTypeSource.menuType.MediaColl, False, strMedPathFile, False)
                        End If
                    Next intIdxLang
                    xmlMediaColl = xmlMediaColl.NextBrotherTag(mstrXML_ELEM_MEDIACOLL)
                End If
            Loop

            ' Optional abbreviation list. Each ABBREV becomes one line of the form short text,
            ' Tab, long text.
            xmlAbbrev = xmlVFHead.ChildTag(mstrXML_ELEM_ABBREVIATIONS, Nothing)
            If xmlAbbrev IsNot Nothing Then
                biAbbrevs = New StringBuilder
                xmlAbbrevItem = xmlAbbrev.ChildTag(mstrXML_ELEM_ABBREV, xmlErrorLog)
                Do While xmlAbbrevItem IsNot Nothing
                    biAbbrevs.Append(xmlAbbrevItem.ChildTagUnicodeText(mstrXML_ELEM_SHORT, xmlErrorLog))
                    biAbbrevs.Append(ControlChars.Tab)
                    biAbbrevs.AppendLine(xmlAbbrevItem.ChildTagUnicodeText(mstrXML_ELEM_LONG, xmlErrorLog))
                    xmlAbbrevItem = xmlAbbrevItem.NextBrotherTag(mstrXML_ELEM_ABBREV)
                Loop
                ' The temporary RichTextBox only turns the plain tab-separated text into RTF with
                ' an 8-point Arial font for mstrAbbrev. The font and the control are disposed
                ' right after the Rtf property is read.
                cmtRichText = New System.Windows.Forms.RichTextBox
                cmtRichText.Font = NewSecureFont("Arial", 8.0F, FontStyle.Regular)
                cmtRichText.Text = biAbbrevs.ToString
                mstrAbbrev = cmtRichText.Rtf
                cmtRichText.Font.Dispose()
                cmtRichText.Dispose()
            End If

            ' Sortierung
            strChildTableElems = {mstrXML_ELEM_TOPICLIST, mstrXML_ELEM_UNITLIST, mstrXML_ELEM_POSLIST, mstrXML_ELEM_LEVELLIST}
            strRefElems = {mstrXML_ELEM_TOPICREF, mstrXML_ELEM_UNITREF, mstrXML_ELEM_POSREF, mstrXML_ELEM_LEVELREF}
            ChildTableCaptions = {Ty("Kapitel§08551§"), Ty("Lektion{{unit}}§08552§"), Ty("Wortart§08553§"), Ty("Wortschatz§08554§")}
            ' Indexes 1 to 4 take the table caption for each sort level. Index 0 is never read by
            ' the loop that builds mstrSetChapDir.
            strSortTableNames = New String(4) {}
            For iChildTable = 0 To 3
                strChildTable = strChildTableElems(iChildTable)
                strCaptionChildTable = ChildTableCaptions(iChildTable)
                xmlBeginCat = xmlVFHead.ChildTag(strChildTable, Nothing)
                If xmlBeginCat IsNot Nothing Then
                    NewTable(strCaptionChildTable, genuFT.SelAttr, menuCatVis.Show, menuCatVis.Show, False, Nothing)
                    ' A sort level of 0 or below creates the table but leaves it out of the sort
                    ' order. A level above 4 is logged as an error and ignored. If two tables give
                    ' the same level, the later one overwrites the earlier.
                    intSortLevel = XmlConvert.ToInt32(xmlBeginCat.ChildTagISOText(mstrXML_ELEM_SORTLEVEL, xmlErrorLog))
                    If intSortLevel > 0 Then
                        If intSortLevel > 4 Then
                            xmlErrorLog.AppendError(Tx(Ty("Zusatztabelle '~1'§09510§"), strChildTable), _
                                Tx(Ty("Wert für '~1' zu hoch! (~2)§09511§"), mstrXML_ELEM_SORTLEVEL, xmlBeginCat.ChildTag(mstrXML_ELEM_SORTLEVEL, Nothing).DebugInfo))
                        Else
                            strSortTableNames(intSortLevel) = strCaptionChildTable
                        End If
                    End If
                    ' Each CHAPTER adds one item, made of its trimmed caption and its trimmed
                    ' reference passed through ReadXMLAddAliasQuots. ToVF(Me) then writes the
                    ' collected items into this object.
                    csCat = New clsCat(genuFT.SelAttr, strCaptionChildTable)
                    cctCatCont = New clsCatCont(csCat)
                    xmlChapter = xmlBeginCat.ChildTag(mstrXML_ELEM_CHAPTER, xmlErrorLog)
                    Do While xmlChapter IsNot Nothing
                        cctCatCont.AddItemAttr(Trim(xmlChapter.ChildTagUnicodeText(mstrXML_ELEM_CAPTION, xmlErrorLog)), _
                                ReadXMLAddAliasQuots(Trim(xmlChapter.ChildTagUnicodeText(mstrXML_ELEM_REF, xmlErrorLog))))
                        xmlChapter = xmlChapter.NextBrotherTag(mstrXML_ELEM_CHAPTER)
                    Loop
                    cctCatCont.ToVF(Me)
                End If
            Next iChildTable

            ' Builds the field list in sort level order 1 to 4, skipping unused levels. For
            ' example, with tables only at levels 1 and 3, two fields are added, the level-1 table
            ' first.
            mstrSetChapDir = ""
            For intIdxSort = 1 To 4
                If Not String.IsNullOrEmpty(strSortTableNames(intIdxSort)) Then
                    FieldListAdd(mstrSetChapDir, mstrTABLE_VOC, strSortTableNames(intIdxSort))
                End If
            Next intIdxSort

            ' Six element names count as entry lines. The four style elements form a line's text.
            ' The explicit list leaves out the gap element, so gap content is read only from
            ' normal, bold and italic children.
            strSortElem = {mstrXML_ELEM_W1, mstrXML_ELEM_W1_FORM, mstrXML_ELEM_W2, mstrXML_ELEM_W2_FORM, mstrXML_ELEM_S1, mstrXML_ELEM_S2}
            strStyElems = {mstrXML_ELEM_NORMAL, mstrXML_ELEM_BOLD, mstrXML_ELEM_ITALIC, mstrXML_ELEM_GAP}
            strStyElemsExpl = {mstrXML_ELEM_NORMAL, mstrXML_ELEM_BOLD, mstrXML_ELEM_ITALIC}

            xmlBeginVoc = xmlVFHead.ChildTag(mstrXML_ELEM_ENTRY, xmlErrorLog)
            Do While xmlBeginVoc IsNot Nothing

                ' Sortfelder
                childTableTexts = New String(3) {}
                ' For each of the four tables, all of the entry's reference elements are trimmed,
                ' passed through ReadXMLAddAliasQuots and joined with "; ". For example, two topic
                ' references A and B give "A; B".
                For iChildTable = 0 To 3
                    strRefElem = strRefElems(iChildTable)
                    strCaption = ChildTableCaptions(iChildTable)
                    biStrings = New StringBuilder
                    xmlRef = xmlBeginVoc.ChildTag(strRefElem, Nothing)
                    Do While xmlRef IsNot Nothing
                        If biStrings.Length > 0 Then
                            biStrings.Append("; ")
                        End If
                        biStrings.Append(ReadXMLAddAliasQuots(Trim(xmlRef.TextTag()(False, Nothing, Nothing))))
                        xmlRef = xmlRef.NextBrotherTag(strRefElem)
                    Loop
                    If biStrings.Length > 0 Then
                        ' If no table with this caption was created, an error naming the entry
                        ' (counted from 1) is logged and the references are dropped. The entry
                        ' itself is still imported.
                        If Not TableExists(strCaption) Then
                            xmlErrorLog.AppendError(Tx(Ty("Eintrag Nr. ~1§09512§"), CultStr(mintNVoc + 1, True)), _
                                Tx(Ty("Das Element '~1' verweist auf eine Tabelle, die nicht definiert ist! Bitte ergänzen Sie einen '~2'-Abschnitt! (~3)§09513§"), strRefElem, strChildTableElems(iChildTable), xmlBeginVoc.DebugInfo))
                        Else
                            childTableTexts(iChildTable) = biStrings.ToString
                        End If
                    End If
                Next iChildTable

                ' alle Bedeutungs-/Formelemente
                vEntries = New clsVEntry(2) {}
                vEntries(1) = New clsVEntry(1)
                vEntries(2) = New clsVEntry(2)
                ' Looking up and stepping with the name array visits every child whose name is any
                ' of the six, so the lines are processed in document order regardless of type.
                xmlStrings = xmlBeginVoc.ChildTag(strSortElem, xmlErrorLog)
                Do While xmlStrings IsNot Nothing
                    vEntry = Nothing
                    vLin = Nothing

                    ' Elements for language 1 fill vEntries(1), and those for language 2 fill
                    ' vEntries(2).
                    Select Case xmlStrings.mstrName
                        Case mstrXML_ELEM_W1, mstrXML_ELEM_W1_FORM, mstrXML_ELEM_S1
                            vEntry = vEntries(1)
                        Case mstrXML_ELEM_W2, mstrXML_ELEM_W2_FORM, mstrXML_ELEM_S2
                            vEntry = vEntries(2)
                        Case Else : UnexpectedCase("")
                    End Select

                    ' Word and form elements are inserted at the index given by mintNWrd, as
                    ' normal or form lines. Sentence elements are inserted with the first argument
                    ' True at mintNVLin.
                    Select Case xmlStrings.mstrName
                        Case mstrXML_ELEM_W1, mstrXML_ELEM_W2
                            vLin = vEntry.InsertEmptyLin(False, vEntry.mintNWrd, clsVLin.menuType.Normal)
                        Case mstrXML_ELEM_W1_FORM, mstrXML_ELEM_W2_FORM
                            vLin = vEntry.InsertEmptyLin(False, vEntry.mintNWrd, clsVLin.menuType.Form)
                        Case mstrXML_ELEM_S1, mstrXML_ELEM_S2
                            vLin = vEntry.InsertEmptyLin(True, vEntry.mintNVLin, clsVLin.menuType.Normal)
                        Case Else : UnexpectedCase("")
                    End Select

                    ' The separator is optional and is only set when the element has non-empty
                    ' text.
                    strSepText = xmlStrings.ChildTagUnicodeText(mstrXML_ELEM_SEP, Nothing)
                    If Not String.IsNullOrEmpty(strSepText) Then
                        vLin.mstrSepText = ReadXMLReplaceSpecialChars(strSepText, xmlErrorLog, mintNVoc)
                    End If

                    ' Each plain style element adds the output of ReadXMLStyShortcut and then its
                    ' text with line breaks handled by ReplaceBr. An element without text adds
                    ' only the shortcut and logs a warning.
                    biText = New StringBuilder ' Text des vKomp aufbauen, und ...
                    xmlStyElem = xmlStrings.ChildTag(strStyElems, xmlErrorLog)
                    Do While xmlStyElem IsNot Nothing
                        ' A gap gathers the text of its normal, bold and italic children. An empty
                        ' gap is dropped entirely. Otherwise it is registered on the line, and the
                        ' index AddVGap returns, formatted by DataStr, is written into the opening
                        ' marker around the gap text.
                        If xmlStyElem.mstrName = mstrXML_ELEM_GAP Then
                            biGap = New StringBuilder
                            xmlStringsExplicit = Nothing
                            xmlStringsExplicit = xmlStyElem.ChildTag(strStyElemsExpl, xmlErrorLog)
                            Do While xmlStringsExplicit IsNot Nothing
                                biGap.Append(ReadXMLStyShortcut(xmlStringsExplicit))
                                If xmlStringsExplicit.TextTag() IsNot Nothing Then
                                    biGap.Append(ReplaceBr(xmlStringsExplicit.TextTag()(False, Nothing, Nothing), False))
                                Else
                                    xmlErrorLog.AppendWarning(Tx(Ty("Eintrag Nr. ~1§09514§"), CultStr(mintNVoc + 1, True)), Tx(Ty("<~1> enthält keinen Text: ~2§09515§"), xmlStringsExplicit.mstrName, xmlStringsExplicit.DebugInfo))
                                End If
                                xmlStringsExplicit = xmlStringsExplicit.NextBrotherTag(strStyElemsExpl)
                            Loop
                            If biGap.Length > 0 Then
                                strGapText = biGap.ToString
                                intGapIdx = vLin.AddVGap(New clsVGap(vLin, strGapText, 0, False, vLin.IsPhr))
                                biText.Append("[gap" & DataStr(intGapIdx) & "]" & strGapText & "[/gap]")
                            End If
                            xmlStyElem = xmlStyElem.NextBrotherTag(strStyElems)
                        Else
                            biText.Append(ReadXMLStyShortcut(xmlStyElem))
                            If xmlStyElem.TextTag() IsNot Nothing Then
                                biText.Append(ReplaceBr(xmlStyElem.TextTag()(False, Nothing, Nothing), False))
                            Else
                                xmlErrorLog.AppendWarning(Tx(Ty("Eintrag Nr. ~1§09516§"), CultStr(mintNVoc + 1, True)), Tx(Ty("<~1> enthält keinen Text: ~2§09517§"), xmlStyElem.mstrName, xmlStyElem.DebugInfo))
                            End If
                            xmlStyElem = xmlStyElem.NextBrotherTag(strStyElems)
                        End If
                    Loop

                    ' The assembled text is first reduced by StyleSimplify and then has special
                    ' characters replaced. The gap check below works on this stored result.
                    vLin.mstrText = ReadXMLReplaceSpecialChars(StyleSimplify(biText.ToString), xmlErrorLog, mintNVoc)
                    ' ... auf Lückenformatierungfehler testen
                    strText = NoStyRefs(vLin.mstrText)
                    i = 1
                    Do
                        ' InStr is 1-based and Chars is 0-based, so Chars(i - 2) is the character
                        ' before position i, and Chars(iStart - 1) is the character at iStart. A
                        ' marker at position 1 has nothing before it, so the loop just steps past
                        ' it.
                        i = InStr(i, strText, "[gap", CompareMethod.Binary)
                        If i = 0 Then
                            Exit Do
                        ElseIf i = 1 Then
                            i += "[gap".Length
                        Else
                            iStart = InStr(i, strText, "]", CompareMethod.Binary)
                            If iStart = 0 Then
                                UnexpectedCase("")
                                Exit Do
                            End If
                            iStart += "]".Length
                            If iStart > Len(strText) Then
                                Exit Do
                            ElseIf Char.IsLetterOrDigit(strText.Chars(i - 2)) And Char.IsLetterOrDigit(strText.Chars(iStart - 1)) Then
                                xmlErrorLog.AppendWarning(Tx(Ty("Eintrag Nr. ~1§09518§"), CultStr(mintNVoc + 1, True)), Tx(Ty("Lücke beginnt mitten im Wort: ~1§09519§"), GapRefsToBrackets(strText, "[", "]")))
                            End If
                            i = iStart
                            i = InStr(i, strText, "[/gap]", CompareMethod.Binary)
                            If i = 0 Then
                                UnexpectedCase("")
                                Exit Do
                            End If
                            iStart = i + "[/gap]".Length
                            If iStart > Len(strText) Then
                                Exit Do
                            ElseIf Char.IsLetterOrDigit(strText.Chars(i - 2)) And Char.IsLetterOrDigit(strText.Chars(iStart - 1)) Then
                                xmlErrorLog.AppendWarning(Tx(Ty("Eintrag Nr. ~1§09520§"), CultStr(mintNVoc + 1, True)), Tx(Ty("Lücke endet mitten im Wort: ~1§09521§"), GapRefsToBrackets(strText, "[", "]")))
                            End If
                            i = iStart
                        End If
                    Loop

                    ' Reset per line. It is set when attribute type 3 holds the
                    ' "###GruWo-1999...###" marker, and such a value is not stored as an
                    ' attribute.
                    blnPreGruWo99Data = False
                    For iAttrCnt = 0 To 4
                        ' All attribute elements of each of the five types are added in document
                        ' order. Elements without a text tag are skipped silently.
                        xmlAdd = xmlStrings.ChildTag(mstrXML_ELEM_AT(iAttrCnt), Nothing)
                        Do While xmlAdd IsNot Nothing
                            If xmlAdd.HasTextTag Then
                                strAdd = xmlAdd.TextTag()(False, Nothing, Nothing)
                                strAdd = ReadXMLReplaceSpecialChars(strAdd, xmlErrorLog, mintNVoc)
                                If iAttrCnt = 3 And StrBeginsWith(strAdd, "###GruWo-1999", True) And StrEndsWith(strAdd, "###", True) Then
                                    blnPreGruWo99Data = True
                                Else
                                    vLin.mVAdds.mType(iAttrCnt).AddElem(strAdd, True)
                                End If
                            End If
                            xmlAdd = xmlAdd.NextBrotherTag(mstrXML_ELEM_AT(iAttrCnt))
                        Loop
                    Next iAttrCnt

                    For intIdxMT = 0 To 4
                        ' At most one media reference per media type is read for each line, and
                        ' empty ones are ignored.
                        strMT = xmlStrings.ChildTagUnicodeText(mstrXML_ELEM_MT(intIdxMT), Nothing)
                        If Not String.IsNullOrEmpty(strMT) Then
                            vLin.mVMeds.mType(intIdxMT).AddElem(strMT, False)
                        End If
                    Next intIdxMT

                    ' A marked line is already fully built at this point. If the user declines, it
                    ' is removed from its entry using its own index. The answer applies to all
                    ' later marked lines.
                    If blnPreGruWo99Data Then
                        If triUseGruWo99 = TriState.UseDefault Then
                            Select Case MsgBoxWithProgramTitle(Ty("Sollen die Sätze aus dem Grundwortschatz 1999 mit eingelesen werden?§09672§"), MsgBoxStyle.YesNo)
                                Case MsgBoxResult.Yes
                                    triUseGruWo99 = TriState.True
                                Case MsgBoxResult.No
                                    triUseGruWo99 = TriState.False
                                Case Else
                                    UnexpectedCase("")
                            End Select
                        End If
                        If triUseGruWo99 = TriState.False Then
                            vEntry.DeleteVLin(vLin.IndexInEntry)
                        End If
                    End If

                    xmlStrings = xmlStrings.NextBrotherTag(strSortElem)
                Loop

                ' Runs once per entry, after all of its lines are read, and covers both sides.
                If blnNewCaps Then
                    vEntries(1).CorrectGruWo2009()
                    vEntries(2).CorrectGruWo2009()
                End If

                strVEntry = New String(2) {}
                ' The new ID is one above the current maximum. For example, if the highest ID is
                ' 41, the row gets 42. The row is added to the table before its texts are filled
                ' in.
                CalcVocIDMax()
                lngIDVoc = mintVocIDMax + 1
                drowVoc = mdtabVoc.NewRow
                drowVoc.Item(mstrCOL_INT_ID) = lngIDVoc
                mdtabVoc.Rows.Add(drowVoc)
                strVEntry(1) = vEntries(1).ToStringV(False)
                strVEntry(2) = vEntries(2).ToStringV(False)
                VEntrySetBoth(drowVoc, strVEntry(1), strVEntry(2))
                ' The training container is fed the same serialized strings that are stored in the
                ' row.
                lTrainCont.Calc(strVEntry(1), strVEntry(2))

                ' The joined references go into the column named after the table caption, so the
                ' caption used when creating the table and the one used here must be identical.
                For iChildTable = 0 To 3
                    If Not String.IsNullOrEmpty(childTableTexts(iChildTable)) Then
                        drowVoc.Item(ChildTableCaptions(iChildTable)) = childTableTexts(iChildTable)
                    End If
                Next iChildTable

                mintVocIDMax = MaxInt(mintVocIDMax, lngIDVoc)
                ' mintNVoc counts stored entries, which is why the messages above use mintNVoc + 1
                ' as the number of the current entry.
                mintNVoc = mintNVoc + 1

                xmlBeginVoc = xmlBeginVoc.NextBrotherTag(mstrXML_ELEM_ENTRY)
            Loop

            ' Direction restrictions are applied only after every entry has been passed to Calc.
            If Not blnAllow1To2 Then
                lTrainCont.Disallow1To2()
            End If
            If Not blnAllow2To1 Then
                lTrainCont.Disallow2To1()
            End If

            mstrTrainCont = lTrainCont.ToStringV

            AllowTranslation = blnTranslation
            AllowDictation = blnDictation
            AllowRecognizer = blnRecognizer

            ' An empty prefix list in the file keeps the current value instead of clearing it.
            If Not String.IsNullOrEmpty(strPrefixesLang1) Then
                PrefixesLang1 = strPrefixesLang1
            End If

            If Not String.IsNullOrEmpty(strPrefixesLang2) Then
                PrefixesLang2 = strPrefixesLang2
            End If

            ' Runs last, after all rows exist.
            StyBoldForKeywords()

        Catch exError As Exception
            ' The exception text is logged as an error with an empty location, and everything
            ' imported before the failure stays in place.
            xmlErrorLog.Append(clsXMLErrorLog.menuType.Err, "", exError.Message)
        End Try

        ' The caller receives every error and warning gathered above, including a caught
        ' exception.
        ReadXML = xmlErrorLog.ToText

    End Function

End Class
