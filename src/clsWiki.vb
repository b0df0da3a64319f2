''' <summary>
''' Converts program data to and from wiki table markup. The three index Export overloads and the
''' vocabulary Export write wikitext tables into StringBuilders. Each header cell, and each info row
''' key, carries an internal name in an HTML comment, so the matching Import overloads can find it
''' again through clsWikiPage, its tables and rows. A vocabulary file is written top-down: Export
''' builds one shared column header, then for each entry calls ExportTreatEntry, which calls
''' ExportTreatVLin for every line, then ExportTreatVLinText, ExportReplaceSty and
''' ExportTreatMedAndAdd. Output builders and footnote counters are passed down by reference.
''' WikiText and ReadText form an escape/unescape pair for the characters that would break table
''' syntax.
''' </summary>
Friend Class clsWiki
#Region "Constants"
    Friend Const mdblDOWNLOAD_AGAIN_DELAY_min As Double = 1
    Friend Const mdblPROTECTED_ENTRIES_QUOTA_TO_DENY_UPLOAD As Double = 0.5
    ''' <summary>
    ''' Caption prefixes for the five addition types, filled by the shared constructor and indexed
    ''' by the type number 0..4 that ExportTreatMedAndAdd loops over.
    ''' </summary>
    Friend Shared mstrCAPT_ADD(4) As String
    ''' <summary>
    ''' Caption prefixes for the five media types, indexed like the media type loop in
    ''' ExportTreatMedAndAdd.
    ''' </summary>
    Friend Shared mstrCAPT_MED(4) As String
    ''' <summary>
    ''' Joined with spaces between a local file base and a wiki reference caption by
    ''' VFFileBaseWithWikiRef.
    ''' </summary>
    Friend Const mstrLOCAL_VF_NAME_AT_SIGN As String = "@"
    Friend Const mblnSET_DATE_TO_YESTERDAY As Boolean = True
    ''' <summary>
    ''' WikiText replaces these angle brackets with their replacement entities so cell text cannot
    ''' open HTML tags; ReadText turns the entities back.
    ''' </summary>
    Friend Const mstrHTML_BR1 As String = "<"
    Friend Const mstrHTML_BR2 As String = ">"
    ''' <summary>
    ''' Opening and closing HTML comment markers; they hide index info keys, and they wrap the whole
    ''' complex data section so it does not render on the page.
    ''' </summary>
    Friend Const mstrCOMMENT_BEGIN As String = "<!--"
    Friend Const mstrCOMMENT_END As String = "-->"
    ''' <summary>
    ''' The three index header styles are the same padding string; the index Export overloads add an
    ''' align attribute to some of them before passing them to HeaderCell.
    ''' </summary>
    Private Const mstrINDEX1_HEADER_STYLE As String = "style=""padding-right: 6px; padding-left: 6px;"""
    Private Const mstrINDEX2_HEADER_STYLE As String = "style=""padding-right: 6px; padding-left: 6px;"""
    Private Const mstrINDEX3_HEADER_STYLE As String = "style=""padding-right: 6px; padding-left: 6px;"""
    Private Const mstrALIGN_LEFT As String = "align=""left"""
    Private Const mstrALIGN_RIGHT As String = "align=""right"""
    ''' <summary>
    ''' A bare pipe would split a wiki table cell, so WikiText swaps it for a replacement entity and
    ''' CellRemoveStyle searches for it to drop cell attributes.
    ''' </summary>
    Friend Const mstrWIKI_CELL_SEP As String = "|"
    Friend Const mstrWIKI_CELL_SEP_SPACE As String = " | "
    ''' <summary>
    ''' Every row and cell opener starts with a line break, so appending one to a builder always
    ''' begins a new wikitext line without extra AppendLine calls.
    ''' </summary>
    Friend Const mstrWIKI_NEW_HEADER_CELL As String = vbNewLine & "! "
    Friend Const mstrWIKI_NEW_LINE As String = vbNewLine & "|- "
    Friend Const mstrWIKI_NEW_CELL As String = vbNewLine & "| "
    ''' <summary>
    ''' Opens a wiki table and writes its first row marker with a grey background; the header cells
    ''' that HeaderCell appends next go into that row.
    ''' </summary>
    Friend Const mstrWIKI_TABLE_START As String = vbNewLine _
                                                & "{| class=""prettytable""" & vbNewLine _
                                                & "|- bgcolor=#e0e0e0"
    Friend Const mstrWIKI_TABLE_END As String = vbNewLine _
                                                & "|}"
    Friend Const mstrWIKI_CELL_EMPTY As String = " "
    Friend Const mstrWIKI_STY_BR1 As String = "<"
    Friend Const mstrWIKI_STY_BR2 As String = ">"
    Friend Const mstrWIKI_STY_BOLD As String = "'''"
    Friend Const mstrWIKI_STY_ITALIC As String = "''"
    Friend Const mstrWIKI_LINK_B As String = "[["
    Friend Const mstrWIKI_LINK_E As String = "]]"
    Friend Const mstrWIKI_LINK_PIPE As String = "|"
    ''' <summary>
    ''' Replacement text for a right arrow, used between folder and native captions and before index
    ''' links.
    ''' </summary>
    Friend Shared ReadOnly mstrWIKI_RARR As String = clsISO.Replacement(clsISO.menuISO.rarr)
    Friend Shared ReadOnly mstrWIKI_NBSP As String = clsISO.Replacement(clsISO.menuISO.nbsp)
    ''' <summary>
    ''' Style tags taken from clsSty; ExportReplaceSty uses the standard tag and the "f" tag when
    ''' the default word style option is on.
    ''' </summary>
    Friend Shared ReadOnly mstrVOC_STY_0 As String = clsSty.TagOfStandardStyle
    Friend Shared ReadOnly mstrVOC_STY_F As String = clsSty.Tag("f")
    Friend Shared ReadOnly mstrVOC_STY_K As String = clsSty.Tag("k")
    Friend Shared ReadOnly mstrVOC_STY_U As String = clsSty.Tag("u")
    ''' <summary>
    ''' Plain square brackets mark gaps inside a line; in Normal export WikiTextVoc rewrites literal
    ''' brackets to the NOGAP pair, so gap brackets restored afterwards stay distinguishable.
    ''' </summary>
    Friend Const mstrGAP_BR1 As String = "["
    Friend Const mstrGAP_BR2 As String = "]"
    Friend Const mstrNOGAP_BR1 As String = "{["
    Friend Const mstrNOGAP_BR2 As String = "]}"
    ''' <summary>
    ''' Replaces the "[srt]" marker in line text before gap and style processing.
    ''' </summary>
    Friend Const mstrSORT As String = "°"
    Friend Const mstrFOOTNOTE_BR1 As String = "("
    Friend Const mstrFOOTNOTE_BR2 As String = ")"
    Friend Const mstrFOOTNOTE_SEP As String = "; "
    ''' <summary>
    ''' Written into the word columns of every extra phrase row after the first;
    ''' ExportTreatMedAndAdd also skips additions of type 1 whose separator text contains it.
    ''' </summary>
    Friend Const mstrWRD_TILDE As String = "~"
    ''' <summary>
    ''' Protected forms of the word separators; ExportTreatVLinText rewrites separators that occur
    ''' inside a single word to these, so only real separators between words keep the plain form.
    ''' </summary>
    Friend Const mstrPROTECTED_COMMA As String = ",_"
    Friend Const mstrPROTECTED_SEMICOLON As String = ";_"
    Friend Const mstrPROTECTED_SLASH As String = "_/_"
    Friend Const mstrSEP_COMMA As String = ", "
    Friend Const mstrSEP_SEMICOLON As String = "; "
    Friend Const mstrSEP_SLASH As String = " / "
    Friend Const mstrSEP_EXPLICIT As String = " // "
    Friend Const mstrSEP_EXPLICIT_AT_BEGINNING As String = "// "
    Friend Const mstrSEP_PAR As String = "<br/>"
    Friend Shared ReadOnly mstrSEP_TAB As String = clsISO.Replacement(clsISO.menuISO.rarr)
    ''' <summary>
    ''' Separators that may appear between words in a word cell; phrases only use the paragraph and
    ''' explicit separators.
    ''' </summary>
    Friend Shared ReadOnly mstrSEP_GROUP_WRD() As String = {
                                                              mstrSEP_COMMA,
                                                              mstrSEP_SEMICOLON,
                                                              mstrSEP_SLASH,
                                                              mstrSEP_TAB,
                                                              mstrSEP_PAR,
                                                              mstrSEP_EXPLICIT
                                                           }
    Friend Shared ReadOnly mstrSEP_GROUP_PHR() As String = {
                                                              mstrSEP_PAR,
                                                              mstrSEP_EXPLICIT
                                                           }
    ''' <summary>
    ''' Plain punctuation, space, the tab replacement, numbered prefixes from 1 to 10 followed by
    ''' either ". " or the tab replacement, and a few fixed labels followed by the tab replacement.
    ''' </summary>
    Friend Shared ReadOnly mstrSEP_SPECIAL() As String = {
                                                            ",", ";", mstrSEP_TAB, mstrSEP_PAR, " ",
                                                            "1. ",
                                                            "2. ",
                                                            "3. ",
                                                            "4. ",
                                                            "5. ",
                                                            "6. ",
                                                            "7. ",
                                                            "8. ",
                                                            "9. ",
                                                            "10. ",
                                                            "1." & mstrSEP_TAB,
                                                            "2." & mstrSEP_TAB,
                                                            "3." & mstrSEP_TAB,
                                                            "4." & mstrSEP_TAB,
                                                            "5." & mstrSEP_TAB,
                                                            "6." & mstrSEP_TAB,
                                                            "7." & mstrSEP_TAB,
                                                            "8." & mstrSEP_TAB,
                                                            "9." & mstrSEP_TAB,
                                                            "10." & mstrSEP_TAB,
                                                            "Pl" & mstrSEP_TAB,
                                                            "pl" & mstrSEP_TAB,
                                                            "pl meist" & mstrSEP_TAB,
                                                            "pl Am" & mstrSEP_TAB,
                                                            "abbr" & mstrSEP_TAB
                                                            }
    ''' <summary>
    ''' Markers written around form and comment lines; ExportTreatVLin writes the comment pair,
    ''' while form lines get square brackets instead.
    ''' </summary>
    Friend Const mstrLIN_TYPE_FORM As String = "<FORM>"
    Friend Const mstrLIN_TYPE_COMMENT_B As String = "<!>"
    Friend Const mstrLIN_TYPE_COMMENT_E As String = "</!>"
    ''' <summary>
    ''' Internal column names that HeaderCell writes as HTML comments after each vocabulary header
    ''' caption.
    ''' </summary>
    Friend Const mstrVOC_COL_ID As String = "ID"
    Friend Const mstrVOC_COL_L1_WRD As String = "W1"
    Friend Const mstrVOC_COL_L1_PHR As String = "S1"
    Friend Const mstrVOC_COL_L2_WRD As String = "W2"
    Friend Const mstrVOC_COL_L2_PHR As String = "S2"
    Friend Const mstrVOC_COL_ADD As String = "INFO"
    Friend Const mstrVOC_COL_CAT_REF As String = "REF"
    ''' <summary>
    ''' All five category prefixes are "REF " followed by a space; the header cell appends the
    ''' category table name, so category columns are told apart by that name.
    ''' </summary>
    Friend Const mstrVOC_COL_CAT_REF_X As String = mstrVOC_COL_CAT_REF & " "
    Friend Const mstrVOC_COL_CAT_REF_ID_X As String = mstrVOC_COL_CAT_REF & " "
    Friend Const mstrVOC_COL_CAT_ATTR_X As String = mstrVOC_COL_CAT_REF & " "
    Friend Const mstrVOC_COL_CAT_NUM_X As String = mstrVOC_COL_CAT_REF & " "
    Friend Const mstrVOC_COL_CAT_TEXT_X As String = mstrVOC_COL_CAT_REF & " "
    ''' <summary>
    ''' Column names for category tables.
    ''' </summary>
    Friend Const mstrCAT_COL_ID As String = "ID"
    Friend Const mstrCAT_COL_TEXT As String = "TEXT"
    Friend Const mstrCAT_COL_ALIAS As String = "ALIAS"
    Friend Const mstrCAT_COL_NUM_MIN As String = "NUM_MIN"
    Friend Const mstrCAT_COL_NUM_MAX As String = "NUM_MAX"
    Friend Const mstrCAT_COL_TEXT_MIN As String = "TEXT_MIN"
    Friend Const mstrCAT_COL_TEXT_MAX As String = "TEXT_MAX"
    ''' <summary>
    ''' Keys of the info table rows; ExportAddInfoLine writes them as HTML comments after the row
    ''' caption.
    ''' </summary>
    Friend Const mstrINFO_COL_KEY As String = "KEY"
    Friend Const mstrINFO_COL_VALUE As String = "VALUE"
    Friend Const mstrINFO_KEY_COMPLEX_NOTE As String = "ComplexNote"
    Friend Const mstrINFO_KEY_FILE As String = "File"
    Friend Const mstrINFO_KEY_LANG1 As String = "Language1"
    Friend Const mstrINFO_KEY_LANG2 As String = "Language2"
    Friend Const mstrINFO_KEY_CONTENTS As String = "Contents"
    Friend Const mstrINFO_KEY_COMMENT As String = "Comment"
    Friend Const mstrINFO_KEY_FOLDER As String = "Folder"
    Friend Const mstrINFO_KEY_TARGET_GROUP_LANGUAGE As String = "TargetGroupLanguage"
    Friend Const mstrINFO_KEY_REFERENCES As String = "References"
    Friend Const mstrINFO_KEY_SOFTWARE As String = "Software"
    Friend Const mstrINFO_KEY_VERSION As String = "Version"
    Friend Const mstrINFO_KEY_REQ_VERSION As String = "RequiredVersion"
    Friend Const mstrINFO_KEY_TRAIN_FILE As String = "Signature"
    Friend Const mstrINFO_KEY_SORT_INDEX As String = "Sort_Index"
    Friend Const mstrINFO_KEY_SORT_TUT As String = "Sort_Tutorial"
    Friend Const mstrINFO_KEY_STY_F As String = "StyleBoldForWords"
    Friend Const mstrINFO_KEY_SEP_PAR As String = "SeparateWordsByParagraph"
    Friend Const mstrINFO_KEY_ALLOW_DIRECTION_1TO2 As String = "AllowDirection1To2"
    Friend Const mstrINFO_KEY_ALLOW_DIRECTION_2TO1 As String = "AllowDirection2To1"
    Friend Const mstrINFO_KEY_DEFAULT_DIRECTION_1TO2 As String = "DefaultDirection1To2"
    ''' <summary>
    ''' Textual boolean values for info entries.
    ''' </summary>
    Friend Const mstrINFO_VALUE_TRUE As String = "YES"
    Friend Const mstrINFO_VALUE_FALSE As String = "NO"
    ''' <summary>
    ''' Separator and equals sign for internal key/value strings; ExportAddHiddenInfo uses this
    ''' equals sign but joins pairs with mstrSEP_SEMICOLON.
    ''' </summary>
    Friend Const mstrINFO_INTERNAL_SEP As String = ";"
    Friend Const mstrINFO_INTERNAL_EQUALS As String = "="
    Friend Const mstrABBREV_COL_SHORT As String = "SHORT"
    Friend Const mstrABBREV_COL_LONG As String = "LONG"
    ''' <summary>
    ''' Heading and row keys of the section that carries the whole vocabulary file as base64 in
    ''' complex export types.
    ''' </summary>
    Friend Const mstrCOMPLEX_TABLE As String = "COMPLEX_DATA"
    Friend Const mstrCOMPLEX_COL_KEY As String = "CKEY"
    Friend Const mstrCOMPLEX_COL_VALUE As String = "CVALUE"
    Friend Const mstrCOMPLEX_KEY_VERSION As String = "Version"
    Friend Const mstrCOMPLEX_KEY_REQ_VERSION As String = "RequiredVersion"
    Friend Const mstrCOMPLEX_KEY_LENGTH As String = "Length"
    Friend Const mstrCOMPLEX_KEY_DATA As String = "Data"
    ''' <summary>
    ''' Internal column names of the three index tables, emitted by HeaderCell so the index Import
    ''' overloads can identify columns.
    ''' </summary>
    Friend Const mstrINDEX1_COL_CPM As String = "CPM"
    Friend Const mstrINDEX1_COL_FOREIGN As String = "FOREIGN"
    Friend Const mstrINDEX1_COL_NATIVE As String = "NATIVE"
    Friend Const mstrINDEX1_COL_PAGE_COUNT As String = "PAGECOUNT"
    Friend Const mstrINDEX1_COL_ENTRY_COUNT As String = "ENTRYCOUNT"
    Friend Const mstrINDEX1_COL_LAST_UPDATED As String = "LAST_UPDATED"
    Friend Const mstrINDEX2_COL_CPM As String = "CPM"
    Friend Const mstrINDEX2_COL_PAIR As String = "PAIR"
    Friend Const mstrINDEX2_COL_PAGE_COUNT As String = "PAGECOUNT"
    Friend Const mstrINDEX2_COL_ENTRY_COUNT As String = "ENTRYCOUNT"
    Friend Const mstrINDEX2_COL_LAST_UPDATED As String = "LAST_UPDATED"
    Friend Const mstrINDEX3_COL_CPM As String = "CPM"
    Friend Const mstrINDEX3_COL_NAME As String = "NAME"
    Friend Const mstrINDEX3_COL_CONTENTS As String = "CONTENTS"
    Friend Const mstrINDEX3_COL_CHANGED As String = "CHANGED"
    ''' <summary>
    ''' Keys of the hidden markers that ExportIndexInfo wraps around each piece of a file row's
    ''' description; SetVFDatesToYesterday also uses the DateCreated key as a data column name.
    ''' </summary>
    Friend Const mstrINDEX3_KEY_ENTRY_COUNT As String = "EntryCount"
    Friend Const mstrINDEX3_KEY_L1 As String = "Language1"
    Friend Const mstrINDEX3_KEY_L2 As String = "Language2"
    Friend Const mstrINDEX3_KEY_CONTENTS As String = "Contents"
    Friend Const mstrINDEX3_KEY_REFERENCES As String = "References"
    Friend Const mstrINDEX3_KEY_DATE_CREATED As String = "DateCreated"
    Friend Const mstrINDEX3_KEY_SIZE As String = "Size"

    ''' <summary>
    ''' Runs once before the first use of any shared member, so the caption arrays are filled before
    ''' any export reads them; prefix 3 of the additions is empty, so that type's text follows the
    ''' footnote number directly.
    ''' </summary>
    Shared Sub New()
        mstrCAPT_ADD(0) = "PRESET: "
        mstrCAPT_ADD(1) = "= "
        mstrCAPT_ADD(2) = clsISO.Replacement(clsISO.menuISO.ne) & " "
        mstrCAPT_ADD(3) = ""
        mstrCAPT_ADD(4) = "# "
        mstrCAPT_MED(0) = "AUDIO: "
        mstrCAPT_MED(1) = "PIC: "
        mstrCAPT_MED(2) = "VIDEO: "
        mstrCAPT_MED(3) = "TEXT: "
        mstrCAPT_MED(4) = "IPA: "
    End Sub

#End Region

#Region "Export: Index"
    ''' <summary>
    ''' Writes the first index level: a reference line, then a table with six header columns and one
    ''' row per item, in the order left by vIndex1.Sort. Cells are escaped with WikiText; the native
    ''' caption becomes an internal link to the item's second level page.
    ''' </summary>
    Friend Shared Function Export(
                          ByVal vIndex1 As clsWikiIndex1,
                          ByVal vPageNames As clsWikiPageNames,
                          ByVal vblnAllowExternalLinks As Boolean
                          ) As String
        Dim lstbExport As New Text.StringBuilder
        Dim lintI As Integer
        Dim lItem As clsWikiIndex1Item
        Dim lstrForeign As String
        Dim lstrNative As String

#Region "Refline"
        lstbExport.AppendLine(vPageNames.RefLineForIndex1)
#End Region
#Region "Headers"
        ' If the Ty text for the second caption is empty, the header shows only the first caption;
        ' otherwise both are joined by a "<br/>" line break inside the cell.
        If String.IsNullOrEmpty(Ty("languages")) Then
            lstrForeign = WikiText(Ty("foreign"))
        Else
            lstrForeign = WikiText(Ty("foreign")) _
                        & mstrSEP_PAR _
                        & WikiText(Ty("languages"))
        End If
        If String.IsNullOrEmpty(Ty("language")) Then
            lstrNative = WikiText(Ty("native"))
        Else
            lstrNative = WikiText(Ty("native")) _
                       & mstrSEP_PAR _
                       & WikiText(Ty("language"))
        End If
        lstbExport.Append(mstrWIKI_TABLE_START)
        lstbExport.Append(HeaderCell(mstrINDEX1_HEADER_STYLE & " " & mstrALIGN_RIGHT, WikiText(Ty("CpM")), mstrINDEX1_COL_CPM))
        lstbExport.Append(HeaderCell(mstrINDEX1_HEADER_STYLE & " " & mstrALIGN_RIGHT, lstrForeign, mstrINDEX1_COL_FOREIGN))
        lstbExport.Append(HeaderCell(mstrINDEX1_HEADER_STYLE & " " & mstrALIGN_LEFT, lstrNative, mstrINDEX1_COL_NATIVE))
        lstbExport.Append(HeaderCell(mstrINDEX1_HEADER_STYLE, WikiText(Ty("pages")), mstrINDEX1_COL_PAGE_COUNT))
        lstbExport.Append(HeaderCell(mstrINDEX1_HEADER_STYLE, WikiText(Ty("entries")), mstrINDEX1_COL_ENTRY_COUNT))
        lstbExport.Append(HeaderCell(mstrINDEX1_HEADER_STYLE, WikiText(Ty("last updated")), mstrINDEX1_COL_LAST_UPDATED))
#End Region
#Region "Entries"
        ' Sorts the caller's index in place, so vIndex1 keeps the new order after the export
        ' returns.
        vIndex1.Sort()
        For lintI = 0 To vIndex1.ItemCount - 1
            lItem = vIndex1.mItem(lintI)
            lstbExport.Append(mstrWIKI_NEW_LINE)
            ' CpM is a Single and CInt rounds half to even, so 2.5 is written as 2 and 3.5 as 4.
            ExportAddIndexCell(lstbExport, WikiInt(CInt(lItem.msngCpM)), True)
            ExportAddIndexCell(lstbExport, WikiInt(lItem.mintNForeign), True)

            ' The literal "'''" opens bold, and mstrWIKI_STY_BOLD, the same triple quote, closes
            ' it after the link.
            ExportAddIndexCell(lstbExport, mstrWIKI_RARR & " '''" _
                                                          & WikiLink(lItem.mstrIndex2Link, WikiText(lItem.mstrNativeCaption)) _
                                                          & mstrWIKI_STY_BOLD)
            ExportAddIndexCell(lstbExport, WikiInt(lItem.mintPageCount), True)
            ExportAddIndexCell(lstbExport, WikiInt(lItem.mintEntryCount), True)
            ExportAddIndexCell(lstbExport, WikiDtm(lItem.mdtmLastUpdated), True)
        Next
#End Region
        ' The closing marker starts with a line break, and the extra AppendLine ends the last line
        ' so later text starts fresh.
        lstbExport.Append(mstrWIKI_TABLE_END)
        lstbExport.AppendLine()
        Export = lstbExport.ToString
    End Function

    ''' <summary>
    ''' Writes the second index level: a reference line, a five-column table, then one row per
    ''' sorted item. The pair cell links to the item's third level page, with the folder shown in
    ''' bold, then an arrow, then the native caption.
    ''' </summary>
    Friend Shared Function Export(
                       ByVal vIndex2 As clsWikiIndex2,
                       ByVal vPageNames As clsWikiPageNames,
                       ByVal vblnAllowExternalLinks As Boolean
                       ) As String
        Dim lstbExport As New Text.StringBuilder
        Dim lintI As Integer
        Dim lItem As clsWikiIndex2Item
        Dim lstrFolderCategoryTargetGroup As String
        Dim lstrVocPages As String
        Dim lstrVocEntries As String
        Dim lstrLastUpdated As String

#Region "Captions"
        ' The Ty captions of this overload and the next keep their § tags inside the key passed to
        ' Ty.
        Dim lstrPair As String = Ty("CpM§07648§")
#End Region
#Region "Refline"
        lstbExport.AppendLine(vPageNames.RefLineForIndex2)
#End Region
#Region "Headers"
        lstrFolderCategoryTargetGroup = WikiText(Ty("Fremdsprache§07649§")) _
                                      & " " _
                                      & mstrWIKI_RARR _
                                      & " " _
                                      & WikiText(Ty("Muttersprache§07650§"))
        lstrVocPages = Ty("Seiten§07651§")
        lstrVocEntries = Ty("Einträge§07652§")
        lstrLastUpdated = Ty("geändert am§07653§")
        lstbExport.Append(mstrWIKI_TABLE_START)
        lstbExport.Append(HeaderCell(mstrINDEX2_HEADER_STYLE & " " & mstrALIGN_RIGHT, WikiText(lstrPair), mstrINDEX2_COL_CPM))
        lstbExport.Append(HeaderCell(mstrINDEX2_HEADER_STYLE, lstrFolderCategoryTargetGroup, mstrINDEX2_COL_PAIR))
        lstbExport.Append(HeaderCell(mstrINDEX2_HEADER_STYLE, WikiText(lstrVocPages), mstrINDEX2_COL_PAGE_COUNT))
        lstbExport.Append(HeaderCell(mstrINDEX2_HEADER_STYLE, WikiText(lstrVocEntries), mstrINDEX2_COL_ENTRY_COUNT))
        lstbExport.Append(HeaderCell(mstrINDEX2_HEADER_STYLE, WikiText(lstrLastUpdated), mstrINDEX2_COL_LAST_UPDATED))
#End Region
#Region "Entries"
        ' Sorts vIndex2 in place before rows are written.
        vIndex2.Sort()
        For lintI = 0 To vIndex2.ItemCount - 1
            lItem = vIndex2.mItem(lintI)
            lstbExport.Append(mstrWIKI_NEW_LINE)
            ExportAddIndexCell(lstbExport, WikiInt(CInt(lItem.msngCpM)), True)
            ' The link caption is built here and escaped part by part; the link target itself is
            ' not passed through WikiText.
            ExportAddIndexCell(lstbExport, WikiLink(lItem.mstrIndex3Link,
                                                    mstrWIKI_STY_BOLD _
                                                  & WikiText(lItem.mstrFolder) _
                                                  & "''' " _
                                                  & mstrWIKI_RARR _
                                                  & " " _
                                                  & WikiText(lItem.mstrNativeCaption)))
            ExportAddIndexCell(lstbExport, WikiInt(lItem.mintPageCount), True)
            ExportAddIndexCell(lstbExport, WikiInt(lItem.mintEntryCount), True)
            ExportAddIndexCell(lstbExport, WikiDtm(lItem.mdtmLastUpdated), True)
        Next
#End Region
        lstbExport.Append(mstrWIKI_TABLE_END)
        lstbExport.AppendLine()
        Export = lstbExport.ToString
    End Function

    ''' <summary>
    ''' Writes the third index level, one row per file. The description cell is built from pieces,
    ''' each wrapped by ExportIndexInfo in named hidden markers, so an importer can pick them out of
    ''' the prose. The file name links to the download URL, and the last cell holds the change date.
    ''' </summary>
    Friend Shared Function Export(
                      ByVal vIndex3 As clsWikiIndex3,
                      ByVal vPageNames As clsWikiPageNames,
                      ByVal vblnAllowExternalLinks As Boolean
                      ) As String
        Dim lstbExport As New Text.StringBuilder
        Dim lintI As Integer
        Dim lFile As clsWebDirFile
        Dim lstbDescr As Text.StringBuilder
        Dim lstrDescription As String
        Dim lstrDate As String
        Dim lstrSize As String
        Dim lstrNVoc As String
        Dim lstrL1 As String
        Dim lstrL2 As String
        Dim lstrContents As String
        Dim lstrReferences As String

#Region "Captions"
        ' Captions of the four header cells; the description and date captions are assigned just
        ' below, and lstrDate is reused later for each row's creation date.
        Dim lstrCpM As String = Ty("CpM§07654§")
        Dim lstrName As String = Ty("Name§07655§")
#End Region
#Region "Refline"
        lstbExport.AppendLine(vPageNames.RefLineForIndex3)
#End Region
#Region "Header"
        lstrDescription = Ty("Info§07656§")
        lstrDate = Ty("Datum§07657§")
        lstbExport.Append(mstrWIKI_TABLE_START)
        lstbExport.Append(HeaderCell(mstrINDEX3_HEADER_STYLE, WikiText(lstrCpM), mstrINDEX3_COL_CPM))
        lstbExport.Append(HeaderCell(mstrINDEX3_HEADER_STYLE, WikiText(lstrName), mstrINDEX3_COL_NAME))
        lstbExport.Append(HeaderCell(mstrINDEX3_HEADER_STYLE, WikiText(lstrDescription), mstrINDEX3_COL_CONTENTS))
        lstbExport.Append(HeaderCell(mstrINDEX3_HEADER_STYLE, WikiText(lstrDate), mstrINDEX3_COL_CHANGED))
#End Region
#Region "Entries"
        vIndex3.Sort()
        For lintI = 0 To vIndex3.ItemCount - 1
            lFile = vIndex3.mItem(lintI)
            ' Each value is enclosed between named comment markers; for 12 entries the result is
            ' "<!--EntryCount-->12<!--/EntryCount-->".
            lstrNVoc = ExportIndexInfo(WikiInt(lFile.mintNVoc),
                                       mstrINDEX3_KEY_ENTRY_COUNT)
            lstrL1 = ExportIndexInfo(WikiText(lFile.mLang(1).Caption),
                                     mstrINDEX3_KEY_L1)
            lstrL2 = ExportIndexInfo(WikiText(lFile.mLang(2).Caption),
                                     mstrINDEX3_KEY_L2)
            lstrDate = ExportIndexInfo(WikiDtm(lFile.mdtmDateCreated),
                                       mstrINDEX3_KEY_DATE_CREATED)
            ' Without external links, contents and references go through clsURL.NoHttp before
            ' escaping. Contents is escaped with line-break replacement on, so multi-line contents
            ' becomes one line joined by " // ".
            If vblnAllowExternalLinks Then
                lstrContents = ExportIndexInfo(WikiText(lFile.mstrContents, True),
                                               mstrINDEX3_KEY_CONTENTS)
                lstrReferences = ExportIndexInfo(WikiText(lFile.mstrReferences),
                                                 mstrINDEX3_KEY_REFERENCES)
            Else
                lstrContents = ExportIndexInfo(WikiText(clsURL.NoHttp(lFile.mstrContents), True),
                                               mstrINDEX3_KEY_CONTENTS)
                lstrReferences = ExportIndexInfo(WikiText(clsURL.NoHttp(lFile.mstrReferences)),
                                                 mstrINDEX3_KEY_REFERENCES)
            End If
            ' The size divides the compressed byte count by 1024 as a floating value, rounds with
            ' CInt and keeps at least 1. So 300 bytes gives 0.29, rounded to 0, shown as 1 KB, and
            ' 2600 bytes gives 2.54, rounded to 3.
            lstrSize = ExportIndexInfo(WikiInt(MaxInt(CInt(lFile.mlngSizeCompr / 1024), 1)),
                                       mstrINDEX3_KEY_SIZE)
            lstbDescr = New Text.StringBuilder
            ' Picks the singular text for exactly one entry and the plural text for every other
            ' count, including zero. The wrapped count is set in bold.
            If lFile.mintNVoc = 1 Then
                lstbDescr.Append(Tx(Ty("~1 Eintrag§08982§"),
                                     mstrWIKI_STY_BOLD _
                                     & lstrNVoc _
                                     & mstrWIKI_STY_BOLD))
            Else
                lstbDescr.Append(Tx(Ty("~1 Einträge§08983§"),
                                     mstrWIKI_STY_BOLD _
                                     & lstrNVoc _
                                     & mstrWIKI_STY_BOLD))
            End If
            ' Appends the two wrapped language captions into the " ~1 - ~2." pattern, giving a
            ' hyphen between them and a full stop after them.
            lstbDescr.Append(Tx(" ~1 - ~2.",
                                          lstrL1,
                                          lstrL2))
            ' Contents is only added when the raw text is non-empty. The full-stop test uses the
            ' raw text, because the wrapped value always ends with a comment marker.
            If Not String.IsNullOrEmpty(lFile.mstrContents) Then
                lstbDescr.Append(" ")
                lstbDescr.Append(lstrContents)
                If Not StrEndsWith(lFile.mstrContents,
                                            ".",
                                            True) Then
                    lstbDescr.Append(".")
                End If
            End If
            lstbDescr.Append(" ")
            ' The creation date and size values wrapped above fill the closing sentence.
            lstbDescr.Append(Tx(Ty("Erstellt am ~1, ~2 KB.§07660§"),
                                       lstrDate,
                                       lstrSize))
            lstbExport.Append(mstrWIKI_NEW_LINE)
            ' The first cell holds msngDpM, rounded with CInt like CpM in the other index tables.
            ExportAddIndexCell(lstbExport, WikiInt(CInt(lFile.msngDpM)), True)
            ExportAddIndexCell(lstbExport, mstrWIKI_STY_BOLD _
                                         & WikiLink(lFile.mstrURLDownload, lFile.mstrFile) _
                                         & mstrWIKI_STY_BOLD)
            ExportAddIndexCell(lstbExport, lstbDescr.ToString)
            ExportAddIndexCell(lstbExport, WikiDtm(lFile.mdtmDateChanged), True)
        Next
#End Region
        lstbExport.Append(mstrWIKI_TABLE_END)
        lstbExport.AppendLine()
        Export = lstbExport.ToString
    End Function
#End Region

    ''' <summary>
    ''' Builds "&lt;!--KEY--&gt;value&lt;!--/KEY--&gt;". The closing marker repeats the key with a
    ''' slash, so each value is delimited even when several sit in one cell.
    ''' </summary>
    Private Shared Function ExportIndexInfo(ByVal vstrWTCaption As String,
                                            ByVal vstrKEY As String) As String
        Return mstrCOMMENT_BEGIN & vstrKEY & mstrCOMMENT_END _
             & vstrWTCaption _
             & "<!--/" & vstrKEY & mstrCOMMENT_END
    End Function

    ''' <summary>
    ''' Starts a new cell. The right alignment case writes the attribute followed by " | ", which
    ''' separates cell attributes from cell text in wiki table syntax, so numbers line up on the
    ''' right.
    ''' </summary>
    Private Shared Sub ExportAddIndexCell(ByVal vstbIndex As Text.StringBuilder,
                                          ByVal vstrWTCaption As String,
                                          Optional ByVal vblnAlignRight As Boolean = False)
        vstbIndex.Append(mstrWIKI_NEW_CELL)
        If vblnAlignRight Then
            vstbIndex.Append("align=""right"" | ")
        End If
        vstbIndex.Append(vstrWTCaption)
    End Sub

    ''' <summary>
    ''' Numbers and dates use the invariant culture, so the same page text is produced whatever the
    ''' user's locale; ReadInt, ReadSng and ReadDtm parse with the same culture.
    ''' </summary>
    Friend Shared Function WikiInt(ByVal vintValue As Integer) As String
        Return WikiText(vintValue.ToString(clsCultureInfos.InvariantCultureInfo))
    End Function

    Friend Shared Function WikiSng(ByVal vsngValue As Single) As String
        Return WikiText(vsngValue.ToString(clsCultureInfos.InvariantCultureInfo))
    End Function

    ''' <summary>
    ''' Drops the time part and writes the invariant short date pattern, month/day/four-digit year,
    ''' which ReadDtm parses back with the same format info.
    ''' </summary>
    Friend Shared Function WikiDtm(ByVal vdtmValue As Date) As String
        Return WikiText(vdtmValue.Date.ToString("d", clsCultureInfos.InvariantCultureInfo))
    End Function

    ''' <summary>
    ''' Produces "[[target|caption]]"; the caption should already be escaped, and the target is
    ''' inserted as given.
    ''' </summary>
    Friend Shared Function WikiLink(ByVal vstrLink As String,
                                    ByVal vstrWTCaption As String) As String
        Return mstrWIKI_LINK_B _
             & vstrLink _
             & mstrWIKI_LINK_PIPE _
             & vstrWTCaption _
             & mstrWIKI_LINK_E
    End Function

    ''' <summary>
    ''' Escapes text for a wiki cell: angle brackets always, and the pipe only when one is present.
    ''' Line breaks become " // " on request, and links lose their http part when external links are
    ''' not allowed.
    ''' </summary>
    Friend Shared Function WikiText(ByVal vstrText As String,
                                    Optional ByVal vblnReplaceLineBreak As Boolean = False,
                                    Optional ByVal vblnAllowExternalLinks As Boolean = True) As String
        vstrText = SReplace(vstrText, mstrHTML_BR1, clsISO.Replacement(clsISO.menuISO.lt))
        vstrText = SReplace(vstrText, mstrHTML_BR2, clsISO.Replacement(clsISO.menuISO.gt))
        If InStr(vstrText, mstrWIKI_CELL_SEP) > 0 Then
            vstrText = SReplace(vstrText, mstrWIKI_CELL_SEP, clsISO.Replacement(clsISO.menuISO.vert))
        End If
        If vblnReplaceLineBreak Then
            ' CR LF pairs are replaced before lone CR and LF, so "a" CRLF "b" becomes "a // b"
            ' rather than two separators in a row.
            vstrText = SReplace(vstrText, vbCrLf, mstrSEP_EXPLICIT)
            vstrText = SReplace(vstrText, vbCr, mstrSEP_EXPLICIT)
            vstrText = SReplace(vstrText, vbLf, mstrSEP_EXPLICIT)
        End If
        If Not vblnAllowExternalLinks Then
            vstrText = clsURL.NoHttp(vstrText)
        End If
        Return vstrText
    End Function

    ''' <summary>
    ''' Reverses WikiText. Outer bold or italic is stripped first, then on request every " // "
    ''' becomes CR LF, then the entities return to angle brackets and the pipe. An explicit
    ''' separator in the original text is turned into a line break too.
    ''' </summary>
    Friend Shared Function ReadText(ByVal vstrWT As String,
                                    Optional ByVal vblnRestoreLineBreak As Boolean = False,
                                    Optional ByVal vblnRemoveOuterWikiStyle As Boolean = False) As String
        If String.IsNullOrEmpty(vstrWT) Then Return ""
        If vblnRemoveOuterWikiStyle Then
            vstrWT = RemoveBoldOrItalic(vstrWT)
        End If
        If vblnRestoreLineBreak Then
            vstrWT = SReplace(vstrWT, mstrSEP_EXPLICIT, vbCrLf)
        End If
        vstrWT = SReplace(vstrWT, clsISO.Replacement(clsISO.menuISO.lt), mstrHTML_BR1, False)
        vstrWT = SReplace(vstrWT, clsISO.Replacement(clsISO.menuISO.gt), mstrHTML_BR2, False)
        vstrWT = SReplace(vstrWT, clsISO.Replacement(clsISO.menuISO.vert), mstrWIKI_CELL_SEP, True)
        Return vstrWT
    End Function

    ''' <summary>
    ''' Empty input and a cell that is empty once attributes are removed both give vintNullValue;
    ''' any parse failure gives vintErrorValue. For example `align="right" | 42` returns 42.
    ''' </summary>
    Friend Shared Function ReadInt(ByVal vstrWT As String,
                                   Optional ByVal vintNullValue As Integer = 0,
                                   Optional ByVal vintErrorValue As Integer = 0) As Integer
        If String.IsNullOrEmpty(vstrWT) Then Return vintNullValue
        vstrWT = CellRemoveStyle(vstrWT)
        If String.IsNullOrEmpty(vstrWT) Then Return vintNullValue
        Try
            Return Integer.Parse(vstrWT,
                                 clsCultureInfos.InvariantCultureInfo)
        Catch ex As Exception
            Return vintErrorValue
        End Try
    End Function

    ''' <summary>
    ''' Same rules as ReadInt, parsed as a Single with the invariant culture, so the decimal
    ''' separator is a point.
    ''' </summary>
    Friend Shared Function ReadSng(ByVal vstrWT As String,
                                   Optional ByVal vsngNullValue As Single = 0,
                                   Optional ByVal vsngErrorValue As Single = 0) As Single
        If String.IsNullOrEmpty(vstrWT) Then Return vsngNullValue
        vstrWT = CellRemoveStyle(vstrWT)
        If String.IsNullOrEmpty(vstrWT) Then Return vsngNullValue
        Try
            Return Single.Parse(vstrWT,
                                clsCultureInfos.InvariantCultureInfo)
        Catch ex As Exception
            Return vsngErrorValue
        End Try
    End Function

    ''' <summary>
    ''' Returns the link target of the first "[[...]]" in the text and sets the caption. For "x
    ''' [[Page|Cap]] y" the inner text is "Page|Cap", the pipe is at position 5, the caption is
    ''' "Cap" and the target is "Page". Without a pipe the caption equals the target. A missing
    ''' opener or closer returns "" with an empty caption.
    ''' </summary>
    Friend Shared Function ReadLink(ByVal vstrWTLink As String,
                                    ByRef rstrWTCaption As String) As String
        Dim lintStart As Integer
        Dim lintEnd As Integer
        Dim lintPipe As Integer
        rstrWTCaption = ""
        If String.IsNullOrEmpty(vstrWTLink) Then Return ""
        lintStart = InStr(vstrWTLink,
                          mstrWIKI_LINK_B)
        If lintStart = 0 Then Return ""
        lintStart += mstrWIKI_LINK_B.Length
        lintEnd = InStr(lintStart,
                        vstrWTLink,
                        mstrWIKI_LINK_E)
        If lintEnd = 0 Then Return ""
        vstrWTLink = Mid(vstrWTLink,
                         lintStart,
                         lintEnd - lintStart)
        lintPipe = InStr(vstrWTLink,
                         mstrWIKI_LINK_PIPE)
        If lintPipe = 0 Then
            rstrWTCaption = vstrWTLink
            Return vstrWTLink
        Else
            rstrWTCaption = Mid(vstrWTLink,
                                lintPipe + mstrWIKI_LINK_PIPE.Length)
            Return Left(vstrWTLink,
                        lintPipe - 1)
        End If
    End Function

    ''' <summary>
    ''' Cell attributes are stripped first; empty or unparsable text yields DtmMinValue instead of
    ''' throwing, so callers must test for that sentinel.
    ''' </summary>
    Friend Shared Function ReadDtm(ByVal vstrWT As String) As Date
        vstrWT = CellRemoveStyle(vstrWT)
        If String.IsNullOrEmpty(vstrWT) Then Return DtmMinValue()
        Try
            Return Date.Parse(vstrWT,
                              clsCultureInfos.InvariantCultureInfo.DateTimeFormat)
        Catch ex As Exception
            Return DtmMinValue()
        End Try
    End Function

    ''' <summary>
    ''' Removes a leading attribute part from a cell. The first pipe preceded by an even number of
    ''' double quotes is taken as the separator, and the trimmed text after it is returned.
    ''' `align="right" | 42` has two quotes before its pipe and gives "42", while a pipe inside a
    ''' quoted attribute value has an odd count and is skipped. Without such a pipe the whole
    ''' trimmed text is returned.
    ''' </summary>
    Friend Shared Function CellRemoveStyle(ByVal vstrText As String) As String
        Dim lintPipe As Integer
        Dim lstrResult As String
        If String.IsNullOrEmpty(vstrText) Then Return ""
        lstrResult = Trim(vstrText)
        lintPipe = 1
        Do
            lintPipe = InStr(lintPipe,
                             vstrText,
                             mstrWIKI_CELL_SEP)
            If lintPipe > 0 Then
                If (InstrCount(vstrText,
                               """",
                               1,
                               lintPipe,
                               False) Mod 2) = 0 Then
                    lstrResult = Trim(Mid(vstrText,
                                          lintPipe + mstrWIKI_CELL_SEP.Length))
                    Exit Do
                End If
                ' Moves past the rejected pipe so the next InStr finds the following one; the loop
                ' ends once InStr returns 0.
                lintPipe += 1
            End If
        Loop While lintPipe <> 0
        Return lstrResult
    End Function


    ''' <summary>
    ''' Bold is removed before italic: bold is three quotes and italic two, so stripping italic
    ''' first would leave a stray quote of each bold marker.
    ''' </summary>
    Friend Shared Function RemoveBoldOrItalic(ByVal vstrWT As String) As String
        vstrWT = NoPrefix(vstrWT, mstrWIKI_STY_BOLD, False)
        vstrWT = NoSuffix(vstrWT, mstrWIKI_STY_BOLD, False)
        vstrWT = NoPrefix(vstrWT, mstrWIKI_STY_ITALIC, False)
        vstrWT = NoSuffix(vstrWT, mstrWIKI_STY_ITALIC, False)
        Return vstrWT
    End Function

#Region "Export: Vocabulary file"
    ''' <summary>
    ''' Writes a whole vocabulary file as a wiki page. It builds a column header string once, then
    ''' an info section, then one table per leaf chapter that holds entries, then category,
    ''' abbreviation and, for complex types, base64 data sections. The header is reused before each
    ''' chapter table, so its columns must match, in the same order, the cells ExportTreatEntry
    ''' writes. rintEntriesOmitted is reset here and then handed to lChapDirs.Create.
    ''' </summary>
    Friend Shared Function Export(ByVal vActOfSourceFile As clsAct,
                                  ByVal vstrNewFileBase As String,
                                  ByVal vVF As clsVF,
                                  ByVal vOpt As clsWikiOpt,
                                  ByVal vExportOpt As clsWikiExportOpt,
                                  ByVal vblnAllowExternalLinks As Boolean,
                                  ByVal vPageNames As clsWikiPageNames,
                                  ByRef rintEntriesOmitted As Integer
                                  ) As String
        Dim lblnOnlyTypeRef As Boolean
        Dim lCats As New clsCats
        Dim lCatCont() As clsCatCont = Nothing
        Dim lCat As clsCat
        Dim lAct As clsAct
        Dim lChapDirs As clsChapDirs
        Dim lHashItems As clsHashItems(Of clsTrainResult)
        Dim lstrParK As String
        Dim lintVoc As Integer
        Dim lstbInfoArr As Text.StringBuilder
        Dim lstrInfo As String
        Dim lChapDir As clsChapDir
        Dim lstrName() As String
        Dim lintNLevel As Integer
        Dim lintILevel As Integer
        Dim lstbLevelName As Text.StringBuilder
        Dim lstrLevelName As String
        Dim lstrPartName As String
        Dim lblnAddLevelName As Boolean
        Dim lintC As Integer
        Dim lintIVoc As Integer
        Dim lVocRow As System.Data.DataRow
        Dim lstrHeader As String
        Dim lCatFld As clsCat
        Dim lrich As RichTextBox
        Dim lstbContentsSources As Text.StringBuilder
        Dim lstrContentsSources As String
        Dim lstrLine() As String
        Dim lstrColumn() As String
        Dim lstrAbbrev As String
        Dim lstrLong As String
        Dim lstrVFBase64 As String
        Dim lstrSpanBegin As String
        Dim lstrSpanEnd As String
        Dim lstrNote As String

#Region "Start"
        ' lCatCont gets one slot more than the category count because categories are numbered from
        ' 1. Ignored categories keep Nothing in their slot, and every later reader skips the same
        ' ignored categories.
        lCats.Calc(vVF)
        ReDim lCatCont(lCats.Count)
        For lintC = 1 To lCats.Count
            lCat = lCats.mCat(lintC)
            If vExportOpt.IgnoreCat(lCat.mstrTableName) Then Continue For
            lCatCont(lintC) = New clsCatCont(vVF,
                                             lCat)
        Next
        ' The builder first collects only the table start and header cells for entry tables; that
        ' string is saved in lstrContentsSources and the builder is replaced before the page
        ' itself is written.
        lstbContentsSources = New Text.StringBuilder
        lstbContentsSources.Append(mstrWIKI_TABLE_START)
        ' The order words 1, words 2, phrases 1, phrases 2, additions, categories must stay the
        ' same as the cell order in ExportTreatEntry, or values would land under the wrong
        ' headings.
        If vExportOpt.mblnWrd(1) Then
            lstbContentsSources.Append(HeaderCell("",
                                              WikiText(vVF.Lang(1).Caption),
                                              mstrVOC_COL_L1_WRD))
        End If
        If vExportOpt.mblnWrd(2) Then
            lstbContentsSources.Append(HeaderCell("",
                                              WikiText(vVF.Lang(2).Caption),
                                              mstrVOC_COL_L2_WRD))
        End If
        If vExportOpt.mblnPhr(1) Then
            lstbContentsSources.Append(HeaderCell("",
                                              WikiText(vVF.Lang(1).Caption & ": " & Ty("Satz§07265§")),
                                              mstrVOC_COL_L1_PHR))
        End If
        If vExportOpt.mblnPhr(2) Then
            lstbContentsSources.Append(HeaderCell("",
                                              WikiText(vVF.Lang(2).Caption & ": " & Ty("Satz§07266§")),
                                              mstrVOC_COL_L2_PHR))
        End If
        If vExportOpt.AnyAdd Then
            lstbContentsSources.Append(HeaderCell("",
                                              WikiText(Ty("Zusatz§07267§")),
                                              mstrVOC_COL_ADD))
        End If
        If vExportOpt.mblnCats Then
            For lintC = 1 To lCats.Count
                lCatFld = lCats.mCat(lintC)
                If vExportOpt.IgnoreCat(lCatFld.mstrTableName) Then Continue For
                ' A SelRef category can yield two columns, its ID and its text, depending on the
                ' export options; the other category types yield one column each.
                Select Case lCatFld.meintTableType
                    Case genuFT.SelRef
                        If vExportOpt.mblnCatSelRefID Then
                            lstrHeader = Tx(Ty("~1-ID§07268§"),
                                            lCatFld.mstrTableName)
                            lstbContentsSources.Append(HeaderCell("",
                                                              WikiText(lstrHeader),
                                                              mstrVOC_COL_CAT_REF_ID_X & lCatFld.mstrTableName))
                        End If
                        If vExportOpt.mblnCatSelRefText Then
                            lstbContentsSources.Append(HeaderCell("",
                                                              WikiText(lCatFld.mstrTableName),
                                                              mstrVOC_COL_CAT_REF_X & lCatFld.mstrTableName))
                        End If
                    Case genuFT.SelAttr
                        lstbContentsSources.Append(HeaderCell("",
                                                          WikiText(lCatFld.mstrTableName),
                                                          mstrVOC_COL_CAT_REF_X & lCatFld.mstrTableName))
                    Case genuFT.SelNum
                        lstbContentsSources.Append(HeaderCell("",
                                                          WikiText(lCatFld.mstrTableName),
                                                          mstrVOC_COL_CAT_REF_X & lCatFld.mstrTableName))
                    Case genuFT.SelText
                        lstbContentsSources.Append(HeaderCell("",
                                                          WikiText(lCatFld.mstrTableName),
                                                          mstrVOC_COL_CAT_REF_X & lCatFld.mstrTableName))
                End Select
            Next
        End If
        lstrContentsSources = lstbContentsSources.ToString

#Region "Get entries"
        ' Entries are gathered through a chapter directory tree built on a fresh clsAct, whose
        ' options copy the file's chapter setting and clear the chapter level. Create fills
        ' lChapDirs with the file's items and may change rintEntriesOmitted.
        lAct = New clsAct(Nothing)
        lHashItems = New clsHashItems(Of clsTrainResult)
        lChapDirs = New clsChapDirs(clsChapDirs.menuDirType.ChapDir,
                                    Nothing,
                                    Nothing)
        rintEntriesOmitted = 0
        lAct.mOpt.mstrSetChapDir = vVF.mstrSetChapDir
        lAct.mOpt.mstrChapLevel = ""
        lChapDirs.Create(0, 100, 0, 9999, 0, 999,
                         False, False,
                         vVF,
                         lAct,
                         lHashItems,
                         gWinOpt,
                         clsChapDirs.menuGroupByTut.None,
                         True,
                         clsChapDirs.menuPreSelect.AllOpenNoneSelected,
                         True,
                         gVFHashTables,
                         rintEntriesOmitted)
        lChapDirs.blnMade = True
        lblnOnlyTypeRef = lChapDirs.OnlyTypeRef
#End Region
#End Region
#Region "Refline"
        ' From here the builder holds the page itself, starting with the reference line and an
        ' info heading.
        lstbContentsSources = New Text.StringBuilder
        lstbContentsSources.AppendLine(vPageNames.RefLineVF)
        lstbContentsSources.AppendLine(Tx("== ~1 ==",
                                          WikiText(Ty("Info§07269§"))))
        lstbContentsSources.AppendLine()
#End Region
#Region "Header of table from indexfile"
        ' The info table has two columns, key caption and value, with non-breaking spaces as
        ' visible header captions.
        lstbContentsSources.Append(mstrWIKI_TABLE_START)
        lstbContentsSources.Append(HeaderCell("width=""200""",
                                              mstrWIKI_NBSP,
                                              mstrINFO_COL_KEY))
        lstbContentsSources.Append(HeaderCell("",
                                              mstrWIKI_NBSP,
                                              mstrINFO_COL_VALUE))
#End Region
#Region "Info lines"
        ' Collects `KEY="value"` pairs joined by "; ". The result is written as one hidden comment
        ' after the software row, so version, sort and direction settings travel with the page
        ' without being shown.
        lstbInfoArr = New Text.StringBuilder
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_VERSION,
                            DataStr(40050))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_REQ_VERSION,
                            DataStr(40021))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_TRAIN_FILE,
                            vVF.mstrTrainFile)
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_SORT_INDEX,
                            TagCont(1, vVF.mstrSetChapDir, "[", "]", False, mstrSEP_COMMA))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_SORT_TUT,
                            TagCont(1, vVF.mstrSetSortTut, "[", "]", False, mstrSEP_COMMA))
        ' Boolean options are turned into text with clsWikiOpt.ValueOfBln before they are stored
        ' as hidden values.
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_STY_F,
                            clsWikiOpt.ValueOfBln(vOpt.mblnUseDefaultStyFInWrd))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_SEP_PAR,
                            clsWikiOpt.ValueOfBln(vOpt.mblnSeparateWrdByPar))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_ALLOW_DIRECTION_1TO2,
                            clsWikiOpt.ValueOfBln(vVF.AllowDirection1To2))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_ALLOW_DIRECTION_2TO1,
                            clsWikiOpt.ValueOfBln(vVF.AllowDirection2To1))
        ExportAddHiddenInfo(lstbInfoArr,
                            mstrINFO_KEY_DEFAULT_DIRECTION_1TO2,
                            clsWikiOpt.ValueOfBln(vVF.DefaultDirection1To2))
        ' The software text differs only in how the developer URL appears: as a bracketed external
        ' link when links are allowed, otherwise without its http part, in parentheses.
        If vblnAllowExternalLinks Then
            lstrInfo = WikiText(Tx(Ty("Mit dem '''[~1 Wellerel Vokabeltrainer]''' können Sie diesen Wortschatz mit vielen verschiedenen Funktionen '''trainieren''' (z.B. Karteikartensystem, Prüfungsmodus, Multiple Choice, Kreuzworträtsel, Superlearning und Tutorium), in unterschiedlichen Formaten '''drucken''' (z.B. V+kärtchen, V+listen, V+tests, Kreuzworträtsel) und '''exportieren''' (z.B. auf Ihr Handy).§08984§"),
                                       clsURL.DeveloperMainFromWiki))
        Else
            lstrInfo = WikiText(Tx(Ty("Mit dem '''Wellerel Vokabeltrainer''' (~1) können Sie diesen Wortschatz mit vielen verschiedenen Funktionen '''trainieren''' (z.B. Karteikartensystem, Prüfungsmodus, Multiple Choice, Kreuzworträtsel, Superlearning und Tutorium), in unterschiedlichen Formaten '''drucken''' (z.B. V+kärtchen, V+listen, V+tests, Kreuzworträtsel) und '''exportieren''' (z.B. auf Ihr Handy).§08985§"),
                                       clsURL.NoHttp(clsURL.DeveloperMainFromWiki)))
        End If
        ' Normal export adds nothing here. Both complex types add a highlighted note row telling
        ' editors that page changes are lost on the next update. Any other type triggers
        ' UnexpectedCase.
        Select Case vExportOpt.meintType
            Case clsWikiExportOpt.menuType.Normal
            Case clsWikiExportOpt.menuType.Complex,
                 clsWikiExportOpt.menuType.ComplexUseVocCapt
                lstrSpanBegin = "<span style=""background-color: #ffcc00"">"
                lstrSpanEnd = "</span>"
                If vblnAllowExternalLinks Then
                    lstrNote = WikiText(Tx(Ty("Dieser Wortschatz{{vocabulary}} kann wegen seines komplexen Datenformats nur mit der [~1 Vokabeltrainer-Software] bearbeitet werden.§07663§"),
                                           clsURL.DeveloperMainFromWiki))
                Else
                    lstrNote = WikiText(Tx(Ty("Dieser Wortschatz{{vocabulary}} kann wegen seines komplexen Datenformats nur mit der Vokabeltrainer-Software (~1) bearbeitet werden.§08986§"),
                                           clsURL.NoHttp(clsURL.DeveloperMainFromWiki)))
                End If
                lstrNote = lstrNote _
                         & " " _
                         & WikiText(Ty("Diese Seite enthält nur eine Vorschau in vereinfachtem Format; Änderungen an dieser Seite gehen daher bei der nächsten Aktualisierung des Wortschatzes{{vocabulary}} verloren.§07664§"))
                ExportAddInfoLine(lstbContentsSources,
                                  WikiText(Ty("Hinweis für Bearbeiter§07665§")),
                                  mstrINFO_KEY_COMPLEX_NOTE,
                                  lstrSpanBegin _
                                & lstrNote _
                                & lstrSpanEnd)
            Case Else
                UnexpectedCase()
        End Select
#End Region
#Region "Info rows"
        ' Each info row has a visible caption, a hidden key and a value. The language, folder and
        ' target group rows also carry an ISO code as a hidden value, which may be empty.
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Name des Wortschatzes{{vocabulary}}§07666§")),
                          mstrINFO_KEY_FILE,
                          mstrWIKI_STY_BOLD _
                        & WikiText(vstrNewFileBase) _
                        & mstrWIKI_STY_BOLD)
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Sprache 1§07667§")),
                          mstrINFO_KEY_LANG1,
                          WikiText(vVF.Lang(1).Caption),
                          vVF.Lang(1).ISOLangCodeOrEmpty)
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Sprache 2§07668§")),
                          mstrINFO_KEY_LANG2,
                          WikiText(vVF.Lang(2).Caption),
                          vVF.Lang(2).ISOLangCodeOrEmpty)
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Inhalt§07669§")),
                          mstrINFO_KEY_CONTENTS,
                          mstrWIKI_STY_BOLD _
                        & WikiText(vVF.mstrContents,
                                   False,
                                   vblnAllowExternalLinks) _
                        & mstrWIKI_STY_BOLD)
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Kommentar§07670§")),
                          mstrINFO_KEY_COMMENT,
                          WikiText(vVF.mstrComment,
                                   False,
                                   vblnAllowExternalLinks))
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Fremdsprache / Sachgebiet§07671§")),
                          mstrINFO_KEY_FOLDER,
                          WikiText(vVF.Folder.Caption),
                          vVF.Folder.ISOLangCodeOrEmpty)
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Sprache der Zielgruppe§07672§")),
                          mstrINFO_KEY_TARGET_GROUP_LANGUAGE,
                          WikiText(vVF.TargetGroup.Caption),
                          vVF.TargetGroup.ISOLangCodeOrEmpty)
        ExportAddInfoLine(lstbContentsSources,
                          WikiText(Ty("Quelle{{references}}§08987§")),
                          mstrINFO_KEY_REFERENCES,
                          WikiText(vVF.mstrCopyright,
                                   False,
                                   vblnAllowExternalLinks))
        ' The software row's hidden value is the key/value string collected in lstbInfoArr.
        ExportAddInfoLine(lstbContentsSources,
                                          WikiText(Ty("Software§07675§")),
                                          mstrINFO_KEY_SOFTWARE,
                                          lstrInfo,
                                          lstbInfoArr.ToString)
        lstbContentsSources.AppendLine(mstrWIKI_TABLE_END)
        lstbContentsSources.AppendLine()
#End Region
#Region "Entries"
        'Remark: vocabulary file is sorted by chapdirs
        ReDim lstrName(lChapDirs.MaxLevel)
        lintILevel = 0
        lstrParK = ""
        For lintC = 1 To lChapDirs.intNChapDir
            lChapDir = lChapDirs(lintC)
            lstrName(lChapDir.mintLevel) = lChapDir.mstrName
            ' Only leaf chapters with at least one item produce a section and a table; inner nodes
            ' only update lstrName.
            If lChapDir.mblnEndOfTree Then
                If Not lChapDir.mintNItem = 0 Then
                    lstbLevelName = New Text.StringBuilder
                    lstrPartName = ""
                    ' Builds the heading from the level names. A group level followed by another
                    ' group level is left out. A group level that is the leaf itself, above level
                    ' 0, becomes a sub heading instead. Colons in names become " - " because ": "
                    ' joins the levels. So a non-group "Unit 1" over a leaf group "Part A" gives
                    ' heading "Unit 1" and sub heading "Part A".
                    For lintNLevel = 0 To lChapDir.mintLevel
                        lblnAddLevelName = True
                        If lChapDir.meintFieldTypeOfLevel(lintNLevel) = genuFT.Group Then
                            If lintNLevel < lChapDir.mintLevel Then
                                If lChapDir.meintFieldTypeOfLevel(lintNLevel + 1) = genuFT.Group Then
                                    lblnAddLevelName = False
                                End If
                            ElseIf lintNLevel > 0 And lintNLevel = lChapDir.mintLevel Then
                                lstrPartName = lstrName(lintNLevel)
                                lblnAddLevelName = False
                            End If
                        End If
                        If lblnAddLevelName Then
                            If lstbLevelName.Length > 0 Then lstbLevelName.Append(": ")
                            lstbLevelName.Append(SReplace(lstrName(lintNLevel),
                                                          ":",
                                                          " - "))
                        End If
                    Next
                    lstrLevelName = lstbLevelName.ToString
                    ' When every level was left out, the part name is promoted to the main heading
                    ' and no sub heading is written.
                    If String.IsNullOrEmpty(lstrLevelName) Then
                        lstrLevelName = lstrPartName
                        lstrPartName = ""
                    End If
                    lstbContentsSources.AppendLine()
                    lstbContentsSources.AppendLine()
                    ' The "==" heading is only repeated when it differs from the previous leaf's,
                    ' so consecutive leaves under the same path share one heading, and each gets
                    ' its own "===" part heading and table.
                    If lstrLevelName <> lstrParK Then
                        lstbContentsSources.AppendLine(Tx("== ~1 ==",
                                                          WikiText(lstrLevelName)))
                        lstrParK = lstrLevelName
                    End If
                    If Not String.IsNullOrEmpty(lstrPartName) Then
                        lstbContentsSources.AppendLine(Tx("=== ~1 ===",
                                                          WikiText(lstrPartName)))
                    End If
                    ' Every chapter table starts with the same saved header string, and each entry
                    ' adds one or more rows beneath it.
                    lstbContentsSources.Append(lstrContentsSources)
                    For lintIVoc = 1 To lChapDir.mintNItem
                        lintVoc = lChapDir.mintVocIDOfItem(lintIVoc)
                        ' Rows.Find looks entries up by the primary key of the vocabulary table;
                        ' IDs with no row are skipped without a message.
                        lVocRow = vVF.mdtabVoc.Rows.Find(lintVoc)
                        If lVocRow Is Nothing Then Continue For
                        lstbContentsSources.Append(ExportTreatEntry(vVF,
                                                                    lVocRow,
                                                                    lCats,
                                                                    lCatCont,
                                                                    vOpt,
                                                                    vExportOpt,
                                                                    lstrContentsSources))
                    Next
                    lstbContentsSources.AppendLine(mstrWIKI_TABLE_END)
                End If
            End If
        Next
#End Region
#Region "Cat"
        ' Each category that is not ignored gets its own section, filled by the clsCatCont built
        ' at the start.
        If vExportOpt.mblnCats Then
            For lintC = 1 To lCats.Count
                lCat = lCats.mCat(lintC)
                If vExportOpt.IgnoreCat(lCat.mstrTableName) Then Continue For
                lstbContentsSources.AppendLine()
                lstbContentsSources.AppendLine()
                lstbContentsSources.AppendLine()
                lstbContentsSources.AppendLine(Tx("== ~1 ==",
                                                  WikiText(lCat.mstrTableName)))
                lstbContentsSources.Append(lCatCont(lintC).ToTextForWiki)
            Next
        End If
#End Region
#Region "Abbrevs"
        ' Abbreviations are stored as RTF; a RichTextBox converts them to plain text and is
        ' disposed right after. Each line must split on a tab into exactly two parts that are
        ' non-empty after trimming; other lines are dropped.
        lrich = New RichTextBox
        clsMonoProblem.RTF_Rtf_set(lrich,
                                   vVF.mstrAbbrev)
        lstrLine = Split(lrich.Text,
                         vbLf)
        lrich.Dispose()
        If Not lstrLine Is Nothing Then
            If lstrLine.Length > 0 Then
                lstbContentsSources.AppendLine()
                lstbContentsSources.AppendLine()
                lstbContentsSources.AppendLine()
                lstbContentsSources.AppendLine(Tx("== ~1 ==",
                                                  WikiText(Ty("Abkürzungen§07676§"))))
                lstbContentsSources.Append(mstrWIKI_TABLE_START)
                lstbContentsSources.Append(HeaderCell("",
                                                  WikiText(Ty("Abkürzung§07677§")),
                                                  mstrABBREV_COL_SHORT))
                lstbContentsSources.Append(HeaderCell("",
                                                  WikiText(Ty("Text§07678§")),
                                                  mstrABBREV_COL_LONG))
                For Each lstrLine1 As String In lstrLine
                    lstrLine1 = Trim(lstrLine1)
                    If String.IsNullOrEmpty(lstrLine1) Then Continue For
                    lstrColumn = Split(lstrLine1,
                                       vbTab)
                    If Not lstrColumn Is Nothing Then
                        If lstrColumn.Length = 2 Then
                            lstrAbbrev = Trim(lstrColumn(0))
                            lstrLong = Trim(lstrColumn(1))
                            If Not String.IsNullOrEmpty(lstrAbbrev) And Not String.IsNullOrEmpty(lstrLong) Then
                                ' Abbreviation rows use an empty key, so ExportAddInfoLine writes
                                ' no hidden key comment for them.
                                ExportAddInfoLine(lstbContentsSources,
                                                  WikiText(lstrAbbrev),
                                                  "",
                                                  WikiText(lstrLong))
                            End If
                        End If
                    End If
                Next
                lstbContentsSources.AppendLine(mstrWIKI_TABLE_END)
            End If
        End If
#End Region
#Region "ComplexData"
        ' Complex types add the whole vocabulary file as base64 inside an HTML comment, so it does
        ' not render. Version, required version and the character count of the data come first. An
        ' empty base64 string triggers UnexpectedCase and no section.
        Select Case vExportOpt.meintType
            Case clsWikiExportOpt.menuType.Normal

            Case clsWikiExportOpt.menuType.Complex,
                 clsWikiExportOpt.menuType.ComplexUseVocCapt
                lstrVFBase64 = vVF.ToBase64(vActOfSourceFile)
                If String.IsNullOrEmpty(lstrVFBase64) Then
                    UnexpectedCase()
                Else
                    lstbContentsSources.AppendLine()
                    lstbContentsSources.AppendLine()
                    lstbContentsSources.AppendLine()
                    lstbContentsSources.AppendLine(mstrCOMMENT_BEGIN)
                    lstbContentsSources.AppendLine(Tx("== ~1 ==",
                                                      WikiText(mstrCOMPLEX_TABLE)))
                    lstbContentsSources.AppendLine()
                    lstbContentsSources.AppendLine(WikiText("IMPORTANT NOTICE: Please do not modify this section!"))
                    lstbContentsSources.AppendLine(WikiText(Ty("WICHTIGER HINWEIS: Bitte diesen Abschnitt nicht verändern!§07679§")))
                    lstbContentsSources.Append(mstrWIKI_TABLE_START)
                    lstbContentsSources.Append(HeaderCell("",
                                                      mstrCOMPLEX_COL_KEY,
                                                      ""))
                    lstbContentsSources.Append(HeaderCell("",
                                                      mstrCOMPLEX_COL_VALUE,
                                                      ""))
                    ExportAddInfoLine(lstbContentsSources,
                                      mstrCOMPLEX_KEY_VERSION,
                                      "",
                                      WikiInt(40050))
                    ExportAddInfoLine(lstbContentsSources,
                                      mstrCOMPLEX_KEY_REQ_VERSION,
                                      "",
                                      WikiInt(40021))
                    ExportAddInfoLine(lstbContentsSources,
                                      mstrCOMPLEX_KEY_LENGTH,
                                      "",
                                      WikiInt(lstrVFBase64.Length))
                    ' Passing the complex data flag makes ExportAddInfoLine write the base64
                    ' string in lines of 64 characters.
                    ExportAddInfoLine(lstbContentsSources,
                                      mstrCOMPLEX_KEY_DATA,
                                      "",
                                      lstrVFBase64,
                                      "",
                                      True)
                    lstbContentsSources.AppendLine(mstrWIKI_TABLE_END)
                    lstbContentsSources.AppendLine(mstrCOMMENT_END)
                    lstbContentsSources.AppendLine()
                End If
            Case Else
                UnexpectedCase()
        End Select
#End Region
        Export = lstbContentsSources.ToString
    End Function

    ''' <summary>
    ''' Adds one `KEY="value"` pair, preceded by "; " only when the builder already holds text and
    ''' the caller allows a separator. Quotes inside the value are written as they are.
    ''' </summary>
    Private Shared Sub ExportAddHiddenInfo(ByVal vstbNN As Text.StringBuilder,
                                           ByVal vstrKEY As String,
                                           ByVal vstrValue As String,
                                           Optional ByVal vblnAllowSep As Boolean = True)
        If vstbNN.Length > 0 And vblnAllowSep Then vstbNN.Append(mstrSEP_SEMICOLON)
        vstbNN.Append(vstrKEY _
                    & mstrINFO_INTERNAL_EQUALS _
                    & """" _
                    & vstrValue _
                    & """")
    End Sub

    ''' <summary>
    ''' Returns a header cell on a new line: "! ", optional attributes followed by " | ", the
    ''' caption, and the internal name as an HTML comment when one is given. For example, style
    ''' `width="200"`, caption "X" and name "KEY" give `! width="200" | X &lt;!-- KEY --&gt;`.
    ''' </summary>
    Friend Shared Function HeaderCell(ByVal vstrStyle As String,
                                      ByVal vstrWTCaption As String,
                                      ByVal vstrInternalName As String) As String
        If Not String.IsNullOrEmpty(vstrStyle) Then vstrStyle = vstrStyle & mstrWIKI_CELL_SEP_SPACE
        If String.IsNullOrEmpty(vstrInternalName) Then
            Return mstrWIKI_NEW_HEADER_CELL _
                 & vstrStyle _
                 & vstrWTCaption
        Else
            Return mstrWIKI_NEW_HEADER_CELL _
                 & vstrStyle _
                 & vstrWTCaption _
                 & " <!-- " _
                 & vstrInternalName _
                 & " -->"
        End If
    End Function

    ''' <summary>
    ''' Turns one vocabulary row into one or more table rows. The first row holds both word cells.
    ''' Each further row holds the next phrase of each language, with a tilde in the word columns.
    ''' Media and addition text for words and for phrase 1 share the first additions slot; phrase n
    ''' uses slot n, each slot with its own footnote counter.
    ''' </summary>
    Private Shared Function ExportTreatEntry(ByVal vVF As clsVF,
                                             ByVal vdrow As DataRow,
                                             ByVal vCats As clsCats,
                                             ByVal vCatCont() As clsCatCont,
                                             ByVal vOpt As clsWikiOpt,
                                             ByVal vExportOpt As clsWikiExportOpt,
                                             ByVal vstrVocHeader As String
                                             ) As String
        Dim lstbResultEntry As New Text.StringBuilder
        Dim lVEntry As clsVEntry
        Dim lVLin As clsVLin
        Dim lintNPhr(2) As Integer
        Dim lstbCells(2) As Text.StringBuilder
        Dim lstbVLinText(,) As Text.StringBuilder = Nothing
        Dim lstbCellMedAndAdd(1) As Text.StringBuilder
        Dim lintAddCount(1) As Integer
        ' Both maxima start at 1, so an entry with no phrases, or an export without phrase
        ' columns, still yields exactly one row.
        Dim lintNPhrMax As Integer = 1
        Dim lintNPhrMedAddMax As Integer = 1
        Dim lintILang As Integer
        Dim lintIPhr As Integer
        Dim lintI As Integer
        Dim lCat As clsCat
        Dim lintCat As Integer

#Region "Parts of vocab"
        ' Slot 1 is created before the loop because word lines of both languages write their media
        ' and additions into it.
        lstbCellMedAndAdd(lintNPhrMedAddMax) = New Text.StringBuilder
        lintAddCount(lintNPhrMedAddMax) = 0

        For lintILang = 1 To 2
            lstbCells(lintILang) = New Text.StringBuilder
            lVEntry = New clsVEntry(lintILang,
                                    vVF.VEntry(lintILang, vdrow),
                                    False,
                                    False,
                                    False,
                                    False,
                                    Nothing,
                                    -1,
                                    False,
                                    "")
            ' Lines that are not words are counted as phrases, so the phrase count is the line
            ' count minus the word count.
            lintNPhr(lintILang) = lVEntry.mintNVLin - lVEntry.mintNWrd
            ' The phrase count only raises the row count when some phrase column is exported;
            ' otherwise extra phrases would add rows with nothing in them.
            If vExportOpt.AnyPhr Then
                lintNPhrMax = MaxInt(lintNPhrMax,
                                     lintNPhr(lintILang))
            End If
            ' ReDim Preserve may only change the last dimension; the first stays at 2 languages,
            ' so existing phrase builders survive the growth.
            ReDim Preserve lstbVLinText(2,
                                        lintNPhrMax)
            ReDim Preserve lstbCellMedAndAdd(lintNPhrMax)
            ReDim Preserve lintAddCount(lintNPhrMax)
            lintIPhr = 0
            For lintI = 0 To lVEntry.mintNVLin - 1
                lVLin = lVEntry.mVLin(lintI)
                If lVLin.IsWrd Then
                    If vExportOpt.mblnWrd(lintILang) Then
                        ExportTreatVLin(vVF,
                                        lVLin,
                                        False,
                                        lstbCells(lintILang),
                                        lstbCellMedAndAdd(1),
                                        lintAddCount(1),
                                        vOpt,
                                        vExportOpt,
                                        lintILang)
                    End If
                Else
                    If vExportOpt.mblnPhr(lintILang) Then
                        lintIPhr = lintIPhr + 1
                        ' lintIPhr grows by one per phrase, so builders are created for every slot
                        ' up to the new maximum in turn. If language 1 has two phrases and
                        ' language 2 three, slot 3 is created while language 2 is processed.
                        If lintIPhr > lintNPhrMedAddMax Then
                            lintNPhrMedAddMax = lintIPhr
                            lstbCellMedAndAdd(lintNPhrMedAddMax) = New Text.StringBuilder
                        End If
                        lstbVLinText(lintILang, lintIPhr) = New Text.StringBuilder
                        ExportTreatVLin(vVF,
                                        lVLin,
                                        True,
                                        lstbVLinText(lintILang, lintIPhr),
                                        lstbCellMedAndAdd(lintIPhr),
                                        lintAddCount(lintIPhr),
                                        vOpt,
                                        vExportOpt,
                                        lintILang)
                    End If
                End If
            Next
        Next
#End Region
#Region "Export Phrases"
        ' Emits one table row per phrase index. For the two-and-three example, row 3 gets an empty
        ' language 1 phrase cell because that builder stays Nothing.
        For lintIPhr = 1 To lintNPhrMax
            lstbResultEntry.Append(mstrWIKI_NEW_LINE)
            If vExportOpt.mblnWrd(1) Then
                If lintIPhr = 1 Then
                    ExportAddStringCell(lstbResultEntry, lstbCells(1).ToString)
                Else
                    ExportAddStringCell(lstbResultEntry, mstrWRD_TILDE)
                End If
            End If
            If vExportOpt.mblnWrd(2) Then
                If lintIPhr = 1 Then
                    ExportAddStringCell(lstbResultEntry, lstbCells(2).ToString)
                Else
                    ExportAddStringCell(lstbResultEntry, mstrWRD_TILDE)
                End If
            End If
            If vExportOpt.mblnPhr(1) Then
                If Not lstbVLinText(1, lintIPhr) Is Nothing Then
                    ExportAddStringCell(lstbResultEntry, lstbVLinText(1, lintIPhr).ToString)
                Else
                    ExportAddEmptyCell(lstbResultEntry)
                End If
            End If
            If vExportOpt.mblnPhr(2) Then
                If Not lstbVLinText(2, lintIPhr) Is Nothing Then
                    ExportAddStringCell(lstbResultEntry, lstbVLinText(2, lintIPhr).ToString)
                Else
                    ExportAddEmptyCell(lstbResultEntry)
                End If
            End If
            If vExportOpt.AnyAdd Then
                If Not lstbCellMedAndAdd(lintIPhr) Is Nothing Then
                    ExportAddStringCell(lstbResultEntry, lstbCellMedAndAdd(lintIPhr).ToString)
                Else
                    ExportAddEmptyCell(lstbResultEntry)
                End If
            End If
            ' Category values appear only on the first row. Later rows get empty cells, so each
            ' row keeps as many cells as the header has columns.
            If vExportOpt.mblnCats Then
                For lintCat = 1 To vCats.Count
                    lCat = vCats.mCat(lintCat)
                    If vExportOpt.IgnoreCat(lCat.mstrTableName) Then Continue For
                    Select Case lCat.meintTableType
                        Case genuFT.SelRef
                            If vExportOpt.mblnCatSelRefID Then
                                If lintIPhr = 1 Then
                                    ' A SelRef ID is read from the row as an integer. Its text is
                                    ' the caption that the matching clsCatCont gives for that ID.
                                    ExportAddNumCell(lstbResultEntry,
                                                    WikiInt(ObjInt(vdrow(lCat.mstrVocColumnName))))
                                Else
                                    ExportAddEmptyCell(lstbResultEntry)
                                End If
                            End If
                            If vExportOpt.mblnCatSelRefText Then
                                If lintIPhr = 1 Then
                                    ExportAddStringCell(lstbResultEntry,
                                                        WikiText(vCatCont(lintCat).CaptionOfItem(ObjInt(vdrow(lCat.mstrVocColumnName)))))
                                Else
                                    ExportAddEmptyCell(lstbResultEntry)
                                End If
                            End If
                        Case genuFT.SelText,
                             genuFT.SelAttr
                            If lintIPhr = 1 Then
                                ExportAddStringCell(lstbResultEntry,
                                                    WikiText(ObjStr(vdrow(lCat.mstrVocColumnName))))
                            Else
                                ExportAddEmptyCell(lstbResultEntry)
                            End If
                        Case genuFT.SelNum
                            If lintIPhr = 1 Then
                                ExportAddNumCell(lstbResultEntry,
                                                WikiSng(ObjSng(vdrow(lCat.mstrVocColumnName))))
                            Else
                                ExportAddEmptyCell(lstbResultEntry)
                            End If
                    End Select
                Next
            End If
        Next
#End Region
        ExportTreatEntry = lstbResultEntry.ToString
    End Function

    Private Shared Sub ExportAddInfoLine(ByVal vstbInfo As Text.StringBuilder,
                                         ByVal vstrWTKeyCaption As String,
                                         ByVal vstrKEY As String,
                                         ByVal vstrWTValue As String,
                                         Optional ByVal vstrValueInternal As String = "",
                                         Optional ByVal vblnIsComplexData As Boolean = False)
        Dim lintI As Integer

        vstbInfo.Append(mstrWIKI_NEW_LINE)
        vstbInfo.Append(mstrWIKI_NEW_CELL)
        vstbInfo.Append(vstrWTKeyCaption)
        If Not String.IsNullOrEmpty(vstrKEY) Then
            vstbInfo.Append(" <!-- " _
                          & vstrKEY _
                          & " -->")
        End If
        ' The check runs before the replacement, so only separators already in the value are
        ' reported, not those made from its line breaks.
        If InStr(vstrWTValue, mstrSEP_EXPLICIT) > 0 Then
            UnexpectedCase()
        End If
        vstrWTValue = SReplace(vstrWTValue, vbCrLf, mstrSEP_EXPLICIT)
        If vblnIsComplexData Then
            ExportAddStringCell(vstbInfo,
                                "")
            vstbInfo.AppendLine()
            For lintI = 0 To vstrWTValue.Length - 1 Step 64
                If (lintI + 64) < vstrWTValue.Length Then
                    vstbInfo.AppendLine(vstrWTValue.Substring(lintI,
                                                              64))
                Else
                    vstbInfo.Append(vstrWTValue.Substring(lintI))
                End If
            Next
        Else
            ExportAddStringCell(vstbInfo,
                                vstrWTValue)
            If Not String.IsNullOrEmpty(vstrValueInternal) Then
                vstbInfo.Append(" <!-- " _
                              & vstrValueInternal _
                              & " -->")
            End If
        End If
    End Sub

    ''' <summary>
    ''' An empty cell is just the new cell marker, which keeps column positions aligned.
    ''' </summary>
    Friend Shared Sub ExportAddEmptyCell(ByVal vstbRow As Text.StringBuilder)
        vstbRow.Append(mstrWIKI_NEW_CELL)
    End Sub

    ''' <summary>
    ''' Cell text is trimmed, so leading or trailing spaces of a value are not kept on the page.
    ''' </summary>
    Friend Shared Sub ExportAddStringCell(ByVal vstbRow As Text.StringBuilder,
                                          ByVal vstrWTCellText As String)
        vstbRow.Append(mstrWIKI_NEW_CELL)
        vstbRow.Append(Trim(vstrWTCellText))
    End Sub

    Friend Shared Sub ExportAddNumCell(ByVal vstbRow As Text.StringBuilder,
                                       ByVal vstrWTCellText As String)
        vstbRow.Append(mstrWIKI_NEW_CELL)
        vstbRow.Append(Trim(vstrWTCellText))
    End Sub

    ''' <summary>
    ''' Writes one line of an entry into a cell builder. In order it writes the separator before the
    ''' line, an opening marker for form or comment lines, the line text and a closing marker. Last
    ''' comes the footnote reference that points to the line's media and additions in the other
    ''' cell.
    ''' </summary>
    Private Shared Sub ExportTreatVLin(ByVal vVF As clsVF,
                                       ByVal vVLin As clsVLin,
                                       ByVal vblnIsPhr As Boolean,
                                       ByVal vstbWTCell As Text.StringBuilder,
                                       ByVal vstbCellMedAndAdd As Text.StringBuilder,
                                       ByRef rintAddCount As Integer,
                                       ByVal vOpt As clsWikiOpt,
                                       ByVal vExportOpt As clsWikiExportOpt,
                                       ByVal vintILang As Integer)
        Dim lstrSepText As String
        Dim lstrText As String
        Dim lstrWikiText As String
        Dim lstrWikiTextOriginalWithoutSty As String
        Dim lstrMedAndAdd As String

        lstrSepText = vVLin.mstrSepText
        If InStr(lstrSepText, Trim(mstrSEP_EXPLICIT)) > 0 Then UnexpectedCase()
        ' "[tab]" and "[par]" become control characters 0 and 1 before WikiTextVoc. In Normal
        ' export WikiTextVoc rewrites square brackets, which would spoil these markers. The
        ' characters are swapped for the real separators afterwards.
        lstrSepText = SReplace(lstrSepText, "[tab]", ChrW(0))
        lstrSepText = SReplace(lstrSepText, "[par]", ChrW(1))
        lstrText = WikiTextVoc(lstrSepText, False, vExportOpt)
        lstrText = SReplace(lstrText, ChrW(0), mstrSEP_TAB)
        lstrText = SReplace(lstrText, ChrW(1), mstrSEP_PAR)

        ' Phrases within one cell are joined by " // "; a separator that is only a paragraph break
        ' is dropped, since the join already divides them.
        If vblnIsPhr Then
            If vstbWTCell.Length > 0 Then vstbWTCell.Append(mstrSEP_EXPLICIT)
            If Not (lstrText = mstrSEP_PAR) Then
                vstbWTCell.Append(lstrText)
            End If
        Else
            ' An empty separator on the first line of the entry adds nothing, so a word cell does
            ' not begin with a separator.
            If String.IsNullOrEmpty(lstrText) And vVLin.IndexInEntry = 0 Then
            Else
                ' With separate-by-paragraph on, the only accepted separator is a paragraph break,
                ' and it becomes "; "; any other value triggers UnexpectedCase.
                If vOpt.mblnSeparateWrdByPar Then
                    Select Case lstrText
                        Case mstrSEP_PAR
                            vstbWTCell.Append(mstrSEP_SEMICOLON)
                        Case Else
                            UnexpectedCase()
                    End Select
                ElseIf StrBeginsWith(lstrText,
                                     mstrSEP_PAR,
                                     True) Then
                    vstbWTCell.Append(lstrText)
                ElseIf StrBeginsWith(lstrText,
                                     mstrSEP_TAB,
                                     True) Then
                    vstbWTCell.Append(lstrText)
                Else
                    Select Case lstrText
                        Case mstrSEP_COMMA,
                             mstrSEP_SEMICOLON,
                             mstrSEP_SLASH
                            vstbWTCell.Append(lstrText)
                        Case " ",
                             "  ",
                             "   ",
                             "    ",
                             "     "
                            vstbWTCell.Append(mstrSEP_EXPLICIT _
                                            & lstrText)
                        Case String.Empty
                            vstbWTCell.Append(mstrSEP_EXPLICIT _
                                            & lstrText)
                        Case Else
                            vstbWTCell.Append(mstrSEP_EXPLICIT _
                                            & lstrText)
                    End Select
                End If
            End If
        End If
        ' Form lines are put in square brackets and comment lines in the comment markers; normal
        ' lines get nothing.
        Select Case vVLin.meintType
            Case clsVLin.menuType.Normal
            Case clsVLin.menuType.Form
                vstbWTCell.Append("[")
            Case clsVLin.menuType.Comment,
                 clsVLin.menuType.GeneralComment
                vstbWTCell.Append(mstrLIN_TYPE_COMMENT_B)
        End Select
        lstrWikiTextOriginalWithoutSty = ""
        ' Normal and Complex export convert the stored text with its style and gap markers.
        ' ComplexUseVocCapt renders the caption through VocCapt instead. In both cases the plain
        ' text is kept for the footnote number check.
        Select Case vExportOpt.meintType
            Case clsWikiExportOpt.menuType.Normal,
                 clsWikiExportOpt.menuType.Complex
                lstrWikiTextOriginalWithoutSty = NoStyRefs(vVLin.mstrText)
                ExportTreatVLinText(vVF,
                                    vVLin,
                                    vblnIsPhr,
                                    vstbWTCell,
                                    vstbCellMedAndAdd,
                                    rintAddCount,
                                    vOpt,
                                    vExportOpt,
                                    vintILang,
                                    lstrWikiTextOriginalWithoutSty)
            Case clsWikiExportOpt.menuType.ComplexUseVocCapt
                lstrWikiText = vVF.StysCommon.VocCapt(vVLin.mstrText,
                                                      vVF.Lang(vintILang).ISOLang,
                                                      TriState.UseDefault,
                                                      True)
                lstrWikiTextOriginalWithoutSty = lstrWikiText
                vstbWTCell.Append(WikiTextVoc(lstrWikiText, False, vExportOpt))
            Case Else
                UnexpectedCase()
        End Select
        Select Case vVLin.meintType
            Case clsVLin.menuType.Normal
            Case clsVLin.menuType.Form
                vstbWTCell.Append("]")
            Case clsVLin.menuType.Comment,
                 clsVLin.menuType.GeneralComment
                vstbWTCell.Append(mstrLIN_TYPE_COMMENT_E)
        End Select
        ' Media and additions go into the separate builder. The returned " (n)" reference, or an
        ' empty string when nothing was written, follows the line text.
        lstrMedAndAdd = ExportTreatMedAndAdd(vVF,
                                             vVLin.mVMeds,
                                             vVLin.mVAdds,
                                             lstrWikiTextOriginalWithoutSty,
                                             vstbCellMedAndAdd,
                                             rintAddCount,
                                             vOpt,
                                             vExportOpt,
                                             vintILang)
        vstbWTCell.Append(lstrMedAndAdd)
    End Sub

    ''' <summary>
    ''' Converts a line's text, resolving each "[gapN]...[/gap]" to control characters 2 and 3
    ''' around the gap text and its own footnote reference. Styles are applied next, separators
    ''' inside words protected, and finally the control characters become square brackets. Doing
    ''' that last keeps WikiTextVoc from rewriting the gap brackets.
    ''' </summary>
    Private Shared Sub ExportTreatVLinText(ByVal vVF As clsVF,
                                           ByVal vVLin As clsVLin,
                                           ByVal vblnIsPhr As Boolean,
                                           ByVal vstbWTCell As Text.StringBuilder,
                                           ByVal vstbCellMedAndAdd As Text.StringBuilder,
                                           ByRef rintAddCount As Integer,
                                           ByVal vOpt As clsWikiOpt,
                                           ByVal vExportOpt As clsWikiExportOpt,
                                           ByVal vintILang As Integer,
                                           ByVal vstrOrigTextWithoutSty As String)
        Dim lintStart As Integer
        Dim lintEnd As Integer
        Dim lstrText As String
        Dim lstrWikiText As String
        Dim lintBr1 As Integer
        Dim lintBr2 As Integer
        Dim lintIGap As Integer
        Dim lstrMedAndAdd As String

        lstrText = vVLin.mstrText
        lstrText = SReplace(lstrText, "[srt]", mstrSORT)
        lintStart = 0
        Do
            ' For "a [gap0]b[/gap] c" the tag starts at 3 and its "]" is at 8. The index is the
            ' text from 7 to 7, "0", and the closing tag is found at 10. The text becomes "a " +
            ' chr 2 + "b" + chr 3 + " c".
            lintStart = InStr(lintStart + 1,
                              lstrText,
                              mstrGAP_BR1 _
                            & "gap")
            If lintStart = 0 Then Exit Do
            lintBr2 = InStr(lintStart,
                            lstrText,
                            mstrGAP_BR2)
            If lintBr2 = 0 Then UnexpectedCase() : Exit Do
            lintBr1 = lintStart + (mstrGAP_BR1 _
                                 & "gap").Length
            lintIGap = DataInt(Mid(lstrText,
                                   lintBr1,
                                   lintBr2 - lintBr1))
            ' The gap index must lie in 0 to mintNVGap - 1; out-of-range indices trigger
            ' UnexpectedCase and the tag is left as it is.
            If (lintIGap < 0) Or (lintIGap >= vVLin.mintNVGap) Then
                UnexpectedCase()
            Else
                lintBr2 = lintBr2 + mstrGAP_BR2.Length
                lintEnd = InStr(lintBr2,
                                lstrText,
                                mstrGAP_BR1 _
                              & "/" _
                              & "gap" _
                              & mstrGAP_BR2)
                If lintEnd = 0 Then UnexpectedCase() : Exit Do
                lstrMedAndAdd = ExportTreatMedAndAdd(vVF,
                                                     vVLin.mVGap(lintIGap).mVMeds,
                                                     vVLin.mVGap(lintIGap).mVAdds,
                                                     vstrOrigTextWithoutSty,
                                                     vstbCellMedAndAdd,
                                                     rintAddCount,
                                                     vOpt,
                                                     vExportOpt,
                                                     vintILang)
                lstrText = Left(lstrText,
                                lintStart - 1) _
                         & ChrW(2) _
                         & Mid(lstrText,
                               lintBr2,
                               lintEnd - lintBr2) _
                         & lstrMedAndAdd _
                         & ChrW(3) _
                         & Mid(lstrText,
                               lintEnd + (mstrGAP_BR1 _
                                        & "/" _
                                        & "gap" _
                                        & mstrGAP_BR2).Length)
                ' Moves the search start past the rebuilt gap (marker, inner text and reference),
                ' so the next InStr from one further on begins after it.
                lintStart = lintStart + (1 _
                                       + (lintEnd - lintBr2) _
                                       + Len(lstrMedAndAdd) _
                                       + 1 - 1)
            End If
        Loop
        ' Any closing tag left over, such as one after an invalid index, is turned into the
        ' closing control character too.
        lstrText = SReplace(lstrText,
                            mstrGAP_BR1 _
                          & "/" _
                          & "gap" _
                          & mstrGAP_BR2,
                          ChrW(3))

        lstrWikiText = ExportReplaceSty(vVF.StysCommon,
                                        lstrText,
                                        vblnIsPhr,
                                        False,
                                        vOpt,
                                        vExportOpt)
        lstrWikiText = RemoveBr(lstrWikiText)
        ' For words, ", ", "; " and " / " inside the text become ",_", ";_" and "_/_", so "a, b"
        ' in one word is written "a,_b" and is not read as two words. Text that already holds a
        ' protected form triggers UnexpectedCase, since the two could not be told apart.
        If Not vblnIsPhr Then
            If InStr(lstrWikiText,
                     mstrPROTECTED_COMMA) > 0 Or
               InStr(lstrWikiText,
                     mstrPROTECTED_SEMICOLON) > 0 Or
               InStr(lstrWikiText,
                     mstrPROTECTED_SLASH) > 0 Then
                UnexpectedCase()
            End If
            lstrWikiText = SReplace(lstrWikiText,
                                    mstrSEP_COMMA,
                                    mstrPROTECTED_COMMA)
            lstrWikiText = SReplace(lstrWikiText,
                                    mstrSEP_SEMICOLON,
                                    mstrPROTECTED_SEMICOLON)
            lstrWikiText = SReplace(lstrWikiText,
                                    mstrSEP_SLASH,
                                    mstrPROTECTED_SLASH)
        End If
        lstrWikiText = SReplace(lstrWikiText,
                                ChrW(2),
                                mstrGAP_BR1,
                                False)
        lstrWikiText = SReplace(lstrWikiText,
                                ChrW(3),
                                mstrGAP_BR2,
                                False)
        vstbWTCell.Append(lstrWikiText)
    End Sub

    ''' <summary>
    ''' Runs WikiText, then in Normal export turns the arrow character into a hyphen with a
    ''' greater-than entity. Both bracket forms, and the H61/H63 tokens when allowed, go through
    ''' control characters 4 and 5 and end up as "{[" and "]}". Complex types keep the text after
    ''' WikiText. The result must hold no CR or LF.
    ''' </summary>
    Private Shared Function WikiTextVoc(ByVal vstrText As String,
                                        ByVal vblnMayContainSfBr As Boolean,
                                        ByVal vExportOpt As clsWikiExportOpt) As String
        Dim lblnRecodeLt As Boolean = True
        vstrText = WikiText(vstrText)
        Select Case vExportOpt.meintType
            Case clsWikiExportOpt.menuType.Normal
                vstrText = SReplace(vstrText, "→", "-" & clsISO.Replacement(clsISO.menuISO.gt))
                If vblnMayContainSfBr And lblnRecodeLt Then
                    vstrText = SReplace(vstrText, "[H61]", ChrW(4), True)
                    vstrText = SReplace(vstrText, "[H63]", ChrW(5), True)
                End If
                vstrText = SReplace(vstrText, mstrGAP_BR1, ChrW(4), True)
                vstrText = SReplace(vstrText, mstrGAP_BR2, ChrW(5), True)
                vstrText = SReplace(vstrText, ChrW(4), mstrNOGAP_BR1)
                vstrText = SReplace(vstrText, ChrW(5), mstrNOGAP_BR2)
            Case clsWikiExportOpt.menuType.Complex,
                 clsWikiExportOpt.menuType.ComplexUseVocCapt
            Case Else
                UnexpectedCase()
        End Select
        If InStr(vstrText, vbCr) > 0 Then UnexpectedCase()
        If InStr(vstrText, vbLf) > 0 Then UnexpectedCase()
        WikiTextVoc = vstrText
    End Function

    ''' <summary>
    ''' Writes a line's media, types 0..4, and then its additions, types 0..4, into the
    ''' media/addition cell, each element with its caption prefix. ExportTreatVLinAddFootnote places
    ''' the footnote number before the first element and "; " before later ones. Returns the
    ''' footnote reference, or "" when nothing qualified.
    ''' </summary>
    Private Shared Function ExportTreatMedAndAdd(ByVal vVF As clsVF,
                                                 ByVal vVMeds As clsVMeds,
                                                 ByVal vVAdds As clsVAdds,
                                                 ByVal vstrOrigTextWithoutSty As String,
                                                 ByVal vstbWTCellMedAndAdd As Text.StringBuilder,
                                                 ByRef rintAddCount As Integer,
                                                 ByVal vOpt As clsWikiOpt,
                                                 ByVal vExportOpt As clsWikiExportOpt,
                                                 ByVal vintILang As Integer
                                                 ) As String
        Dim lstrRef As String = ""
        Dim lintIType As Integer
        Dim lintIElem As Integer
        Dim lVMedType As clsVMedType
        Dim lVMedElem As clsVMedElem
        Dim lintIType1 As Integer
        Dim lintIElem1 As Integer
        Dim lVAddType As clsVAddType
        Dim lVAddElem As clsVAddElem
        Dim lstrText As String

        If vExportOpt.mblnMed(vintILang) And
           Not vVMeds.IsEmpty Then
            For lintIType = 0 To 4
                lVMedType = vVMeds.mType(lintIType)
                If lVMedType.IsEmpty Or
                   Not vExportOpt.mblnMedType(lintIType) Then
                    'leer oder nicht gewünscht
                Else
                    For lintIElem = 0 To lVMedType.mintNElem - 1
                        lVMedElem = lVMedType.mElem(lintIElem)
                        ' Media elements marked as auto text are not exported and do not use a
                        ' footnote number.
                        If Not lVMedElem.mblnIsAutoText Then
                            ExportTreatVLinAddFootnote(lstrRef,
                                                       vstrOrigTextWithoutSty,
                                                       vstbWTCellMedAndAdd,
                                                       rintAddCount)
                            vstbWTCellMedAndAdd.Append(mstrCAPT_MED(lintIType) _
                                                     & WikiTextVoc(lVMedElem.mstrText,
                                                                   False,
                                                                   vExportOpt))
                        End If
                    Next
                End If
            Next
        End If
        If vExportOpt.mblnAdd(vintILang) And
           Not vVAdds.IsEmpty Then
            For lintIType1 = 0 To 4
                lVAddType = vVAdds.mType(lintIType1)
                If lVAddType.IsEmpty Or
                   Not vExportOpt.mblnAddType(lintIType1) Then
                    'leer oder nicht gewünscht
                Else
                    For lintIElem1 = 0 To lVAddType.mintNElem - 1
                        lVAddElem = lVAddType.mElem(lintIElem1)
                        ' Additions of type 1 whose separator contains the tilde are skipped, as
                        ' are additions whose text is empty once style references are removed.
                        If (lintIType1 = 1) And
                           (InStr(lVAddElem.mstrSepText,
                                  mstrWRD_TILDE) > 0) Then
                            Continue For
                        End If
                        If String.IsNullOrEmpty(Trim(NoStyRefs(lVAddElem.mstrText))) Then Continue For
                        ExportTreatVLinAddFootnote(lstrRef,
                                                   vstrOrigTextWithoutSty,
                                                   vstbWTCellMedAndAdd,
                                                   rintAddCount)

                        ' Normal and Complex export convert addition styles to HTML tags;
                        ' ComplexUseVocCapt uses the rendered caption, escaped with WikiText.
                        Select Case vExportOpt.meintType
                            Case clsWikiExportOpt.menuType.Normal,
                                 clsWikiExportOpt.menuType.Complex
                                lstrText = ExportReplaceSty(vVF.StysCommon,
                                                            lVAddElem.mstrText,
                                                            False,
                                                            True,
                                                            vOpt,
                                                            vExportOpt)
                            Case clsWikiExportOpt.menuType.ComplexUseVocCapt
                                lstrText = WikiText(vVF.StysCommon.VocCapt(lVAddElem.mstrText,
                                                                           vVF.Lang(vintILang).ISOLang,
                                                                           TriState.UseDefault,
                                                                           True))
                            Case Else
                                lstrText = ""
                                UnexpectedCase()
                        End Select
                        vstbWTCellMedAndAdd.Append(mstrCAPT_ADD(lintIType1) _
                                                 & lstrText)
                    Next
                End If
            Next
        End If
        ExportTreatMedAndAdd = lstrRef
    End Function

    ''' <summary>
    ''' The first call for a line raises the cell's counter, writes "(n) " and sets the reference to
    ''' " (n)"; later calls for that line only write "; ". Two lines with media give a cell like
    ''' "(1) PIC: x; AUDIO: y; (2) = z".
    ''' </summary>
    Private Shared Sub ExportTreatVLinAddFootnote(ByRef rstrRef As String,
                                                  ByVal vstrOrigTextWithoutSty As String,
                                                  ByVal vstbWTCellMedAndAdd As Text.StringBuilder,
                                                  ByRef rintAddCount As Integer)
        If String.IsNullOrEmpty(rstrRef) Then
            rintAddCount = rintAddCount + 1
            Dim lstrAddCount As String = mstrFOOTNOTE_BR1 _
                                       & WikiInt(rintAddCount) _
                                       & mstrFOOTNOTE_BR2
            '!!!not as footnote in text, but as reference at end of line!!!
            rstrRef = " " & lstrAddCount
            If rintAddCount > 1 Then vstbWTCellMedAndAdd.Append(mstrSEP_SEMICOLON)
            vstbWTCellMedAndAdd.Append(lstrAddCount _
                                     & " ")
            ' A plain text that already contains "(n)" triggers UnexpectedCase, since the footnote
            ' reference could then be mistaken for text.
            If InStr(vstrOrigTextWithoutSty,
                     lstrAddCount) > 0 Then UnexpectedCase()
        Else
            vstbWTCellMedAndAdd.Append(mstrSEP_SEMICOLON)
        End If
    End Sub

    ''' <summary>
    ''' Converts "[sty X]" markers into HTML style tags and escapes the text between them with
    ''' WikiTextVoc. Under the default-style option, for words that are not additions, a leading "f"
    ''' tag is dropped and later ones become the standard style. A change of style closes the old
    ''' tags and opens the new ones. A repeated or unknown shortcut changes nothing, and the last
    ''' style is closed at the end.
    ''' </summary>
    Private Shared Function ExportReplaceSty(ByVal vStys As clsStys,
                                        ByVal vstrText As String,
                                        ByVal vblnIsPhr As Boolean,
                                        ByVal vblnIsAdd As Boolean,
                                        ByVal vOpt As clsWikiOpt,
                                        ByVal vExportOpt As clsWikiExportOpt
                                        ) As String
        Dim lintPosSty As Integer
        Dim lintPosEndSty As Integer
        Dim lstrShortcut As String
        Dim lSty As clsSty
        Dim lstbReplaced As New Text.StringBuilder
        Dim lintPosLast As Integer
        Dim lEndedSty As clsSty

#Region "Replace default sty f (lite version only bold style in words allowed)"

        If vOpt.mblnUseDefaultStyFInWrd And
           Not vblnIsPhr And
           Not vblnIsAdd Then
            If StrBeginsWith(vstrText,
                             mstrVOC_STY_F,
                             True) Then
                vstrText = Mid(vstrText,
                               mstrVOC_STY_F.Length + 1)
            End If
            vstrText = SReplace(vstrText,
                                mstrVOC_STY_F,
                                mstrVOC_STY_0)
        End If
#End Region
#Region "Replace sty"
        lSty = Nothing
        lintPosLast = 1
        Do
            lintPosSty = InStr(lintPosLast,
                               vstrText,
                               "[sty ")
            If lintPosSty = 0 Then
                lstbReplaced.Append(WikiTextVoc(Mid(vstrText,
                                                    lintPosLast),
                                                True,
                                                vExportOpt))
                Exit Do
            End If
            lintPosEndSty = InStr(lintPosSty,
                                  vstrText,
                                  "]")
            ' A "[sty " with no closing bracket triggers UnexpectedCase, and the rest of the text
            ' is treated as plain text.
            If lintPosEndSty = 0 Then
                UnexpectedCase()
                lstbReplaced.Append(WikiTextVoc(Mid(vstrText,
                                                    lintPosLast),
                                                True,
                                                vExportOpt))
                Exit Do
            End If
            lstrShortcut = Mid(vstrText,
                               lintPosSty + "[sty ".Length,
                               lintPosEndSty - (lintPosSty + "[sty ".Length))
            lEndedSty = vStys.StyOfShortcut(lstrShortcut, False)
            lstbReplaced.Append(WikiTextVoc(Mid(vstrText,
                                                lintPosLast,
                                                lintPosSty - lintPosLast),
                                            True,
                                            vExportOpt))
            If Not lEndedSty Is Nothing And Not lEndedSty Is lSty Then
                ExportReplaceStyEndSty(lSty,
                                        lstbReplaced)
                ExportReplaceStyBeginSty(lEndedSty,
                                          lstbReplaced)
                lSty = lEndedSty
            End If
            lintPosLast = lintPosEndSty + "]".Length
        Loop
        ExportReplaceStyEndSty(lSty,
                                lstbReplaced)
#End Region
        ExportReplaceSty = lstbReplaced.ToString
    End Function

    ''' <summary>
    ''' Opens tags in the order b, i, u, s, sup, sub; ExportReplaceStyEndSty closes them in reverse,
    ''' so bold with italic gives "&lt;b&gt;&lt;i&gt;…&lt;/i&gt;&lt;/b&gt;" with proper nesting.
    ''' </summary>
    Private Shared Sub ExportReplaceStyBeginSty(ByVal vSty As clsSty,
                                                ByVal vstbWT As Text.StringBuilder)
        If vSty Is Nothing Then Exit Sub

        If vSty.mblnBold Then vstbWT.Append("<b>")
        If vSty.mblnItalic Then vstbWT.Append("<i>")
        If vSty.mblnUnderline Then vstbWT.Append("<u>")
        If vSty.mblnStrikeOut Then vstbWT.Append("<s>")
        If vSty.mblnSuperScript Then vstbWT.Append("<sup>")
        If vSty.mblnSubScript Then vstbWT.Append("<sub>")
    End Sub

    Private Shared Sub ExportReplaceStyEndSty(ByVal vSty As clsSty,
                                              ByVal vstbWT As Text.StringBuilder)
        If vSty Is Nothing Then Exit Sub
        If vSty.mblnSubScript Then vstbWT.Append("</sub>")
        If vSty.mblnSuperScript Then vstbWT.Append("</sup>")
        If vSty.mblnStrikeOut Then vstbWT.Append("</s>")
        If vSty.mblnUnderline Then vstbWT.Append("</u>")
        If vSty.mblnItalic Then vstbWT.Append("</i>")
        If vSty.mblnBold Then vstbWT.Append("</b>")
    End Sub
#End Region

#Region "Import: Index"
    ''' <summary>
    ''' Parses a first-level index page and adds each valid row to vIndex1. Any invalid page, table,
    ''' row or entry clears mblnAllowWrite, but the valid rows are still added. Only an invalid page
    ''' stops early. The page is disposed on both paths, and the log text is returned.
    ''' </summary>
    Friend Shared Function Import(ByVal vIndex1 As clsWikiIndex1,
                                  ByVal vstrText As String) As String
        Dim lintI As Integer
        Dim lTable As clsWikiTable
        Dim lintJ As Integer
        Dim lRow As clsWikiTableRow
        Dim lEntry As clsWikiIndex1Item
        Dim lLog As New clsWikiLog
        Dim lPage As New clsWikiPage(clsWikiPage.menuType.Index1Natives,
                                     vstrText,
                                     lLog)
        If Not lPage.IsValid Then
            vIndex1.mblnAllowWrite = False
            lPage.Dispose()
            Return lLog.ToText
        End If

        For lintI = 0 To lPage.mintNTable - 1
            lTable = lPage.mTable(lintI)
            ' A valid table of another type also clears the write flag and is skipped.
            If (Not lTable.IsValid) Or (lTable.meintType <> clsWikiTable.menuType.Index1Natives) Then
                vIndex1.mblnAllowWrite = False
                Continue For
            End If
            For lintJ = 0 To lTable.mintNRow - 1
                lRow = lTable.mRow(lintJ)
                If Not lRow.IsValid Then
                    vIndex1.mblnAllowWrite = False
                    Continue For
                End If
                lEntry = lRow.ToIndex1Entry(lLog)
                If lEntry Is Nothing Then
                    vIndex1.mblnAllowWrite = False
                    Continue For
                End If
                vIndex1.Add(lEntry)
            Next
        Next
        lPage.Dispose()
        Return lLog.ToText
    End Function

    ''' <summary>
    ''' Same flow as the first-level import; each row is converted against the index's target group.
    ''' </summary>
    Friend Shared Function Import(ByVal vIndex2 As clsWikiIndex2,
                                  ByVal vstrText As String) As String
        Dim lintI As Integer
        Dim lTable As clsWikiTable
        Dim lintJ As Integer
        Dim lRow As clsWikiTableRow
        Dim lEntry As clsWikiIndex2Item
        Dim lLog As New clsWikiLog
        Dim lPage As New clsWikiPage(clsWikiPage.menuType.Index2Pairs,
                                     vstrText,
                                     lLog)
        If Not lPage.IsValid Then
            vIndex2.mblnAllowWrite = False
            lPage.Dispose()
            Return lLog.ToText
        End If

        For lintI = 0 To lPage.mintNTable - 1
            lTable = lPage.mTable(lintI)
            If (Not lTable.IsValid) Or (lTable.meintType <> clsWikiTable.menuType.Index2Pairs) Then
                vIndex2.mblnAllowWrite = False
                Continue For
            End If
            For lintJ = 0 To lTable.mintNRow - 1
                lRow = lTable.mRow(lintJ)
                If Not lRow.IsValid Then
                    vIndex2.mblnAllowWrite = False
                    Continue For
                End If
                lEntry = lRow.ToIndex2Entry(vIndex2.mTargetGroup,
                                            lLog)
                If lEntry Is Nothing Then
                    vIndex2.mblnAllowWrite = False
                    Continue For
                End If
                vIndex2.Add(lEntry)
            Next
        Next
        lPage.Dispose()
        Return lLog.ToText
    End Function

    ''' <summary>
    ''' Same flow again; rows become directory file entries, converted with the target group and the
    ''' given language infos.
    ''' </summary>
    Friend Shared Function Import(ByVal vIndex3 As clsWikiIndex3,
                                  ByVal vstrText As String,
                                  ByVal vLangInfos As clsLangInfos) As String
        Dim lintI As Integer
        Dim lTable As clsWikiTable
        Dim lintJ As Integer
        Dim lRow As clsWikiTableRow
        Dim lEntry As clsWebDirFile
        Dim lLog As New clsWikiLog
        Dim lPage As New clsWikiPage(clsWikiPage.menuType.Index3Files,
                                     vstrText,
                                     lLog)

        If Not lPage.IsValid Then
            vIndex3.mblnAllowWrite = False
            lPage.Dispose()
            Return lLog.ToText
        End If

        For lintI = 0 To lPage.mintNTable - 1
            lTable = lPage.mTable(lintI)
            If (Not lTable.IsValid) Or (lTable.meintType <> clsWikiTable.menuType.Index3Files) Then
                vIndex3.mblnAllowWrite = False
                Continue For
            End If
            For lintJ = 0 To lTable.mintNRow - 1
                lRow = lTable.mRow(lintJ)
                If Not lRow.IsValid Then
                    vIndex3.mblnAllowWrite = False
                    Continue For
                End If
                lEntry = lRow.ToIndex3Entry(vIndex3.mTargetGroup,
                                            lLog,
                                            vLangInfos)
                If lEntry Is Nothing Then
                    vIndex3.mblnAllowWrite = False
                    Continue For
                End If
                vIndex3.Add(lEntry)
            Next
        Next
        lPage.Dispose()
        Return lLog.ToText
    End Function
#End Region

#Region "Import: vocabulary file"
    ''' <summary>
    ''' Passes on the target path, folder, file and location of vAct. A missing vAct triggers
    ''' UnexpectedCase and the import still runs with empty strings and NotFound as location.
    ''' </summary>
    Friend Shared Function Import(ByVal vVF As clsVF,
                                  ByVal vstrText As String,
                                  ByRef rstrNewFileBase As String,
                                  ByVal vLangInfos As clsLangInfos,
                                  ByVal vUser As clsUser,
                                  ByVal vdtmSetDate As Date,
                                  ByVal vstrWikiPageURL As String,
                                  ByVal vAct As clsAct
                                  ) As String
        If vAct Is Nothing Then
            UnexpectedCase()
            Import = Import(vVF,
                            vstrText,
                            rstrNewFileBase,
                            vLangInfos,
                            vUser,
                            vdtmSetDate,
                            vstrWikiPageURL,
                            "",
                            "",
                            "",
                            clsFile.menuLocation.NotFound)
        Else
            Import = Import(vVF,
                            vstrText,
                            rstrNewFileBase,
                            vLangInfos,
                            vUser,
                            vdtmSetDate,
                            vstrWikiPageURL,
                            vAct.Path,
                            vAct.mstrFolder,
                            vAct.FileAndSuffix,
                            vAct.meintLocation)
        End If
    End Function

    ''' <summary>
    ''' Imports a vocabulary page into vVF. A page with a complex data table is restored as a whole
    ''' from that data, and the info, category and entry steps are skipped. Otherwise info,
    ''' categories and entries are read, training content is recalculated and the change timestamps
    ''' are set.
    ''' </summary>
    Friend Shared Function Import(ByVal vVF As clsVF,
                                  ByVal vstrText As String,
                                  ByRef rstrNewFileBase As String,
                                  ByVal vLangInfos As clsLangInfos,
                                  ByVal vUser As clsUser,
                                  ByVal vdtmSetDate As Date,
                                  ByVal vstrWikiPageURL As String,
                                  ByVal vstrVFDestPath As String,
                                  ByVal vstrVFDestFolder As String,
                                  ByVal vstrVFDestFileAndSuffix As String,
                                  ByVal veintVFDestLocation As clsFile.menuLocation
                                  ) As String
        Dim lLog As clsWikiLog
        Dim lOpt As clsWikiOpt
        Dim lPage As clsWikiPage

        ' A set date of today or later is moved to yesterday at midnight, so imported entries
        ' never carry today's or a future date.
        If vdtmSetDate.Date >= Now.Date Then vdtmSetDate = Now.Subtract(New TimeSpan(1, 0, 0, 0)).Date

        ' Every return path sets the mouse pointer back, including the early one for an invalid
        ' page.
        MousePointerHourglass()

        lOpt = New clsWikiOpt(False, False, Nothing)
        lLog = New clsWikiLog
        lPage = New clsWikiPage(clsWikiPage.menuType.VF,
                                vstrText,
                                lLog)
        If Not lPage.IsValid Then
            lPage.Dispose()
            MousePointerDefault()
            Return lLog.ToText
        End If
        If Not lPage.mComplexDataTable Is Nothing Then
            lPage.ImportComplexData(vVF,
                                    lLog,
                                     vstrVFDestPath,
                                     vstrVFDestFolder,
                                     vstrVFDestFileAndSuffix,
                                     veintVFDestLocation,
                                     vUser)
            lPage.Dispose()
        Else
            ' lOpt goes to ImportInfo before ImportVocCont receives it, so whatever ImportInfo
            ' sets on it applies to the entries (and its directions to the training content).
            ' Categories are imported before the entries and written after them.
            lPage.ImportInfo(vVF,
                            lLog,
                            lOpt,
                            rstrNewFileBase,
                            vLangInfos,
                            vstrWikiPageURL)
            lPage.ImportCatCont(vVF, lLog)
            lPage.ImportVocCont(vVF, lLog, lOpt, vdtmSetDate)
            lPage.WriteCatCont(vVF,
                               lLog)
            lPage.Dispose()
            ImportCalcTrainCont(vVF,
                                lLog,
                                lOpt)
            vVF.mdtmDateTimeChanged = Now
            vVF.mdtmDateTimeChangedIndex = Now
        End If

        ' The log's counts are added before its text is returned, on both import paths.
        lLog.AppendCount()
        MousePointerDefault()

        Return lLog.ToText
    End Function

    ''' <summary>
    ''' Recalculates training content with the direction flags that ImportInfo left in the options.
    ''' Then stores a 20-character training type string: ten "1" followed by ten "0".
    ''' </summary>
    Private Shared Sub ImportCalcTrainCont(ByVal vVF As clsVF,
                                           ByVal vLog As clsWikiLog,
                                           ByVal vOpt As clsWikiOpt)
        vVF.CalcTrainCont(vOpt.mblnAllowDirection1To2, vOpt.mblnAllowDirection2To1)
        vVF.mstrTrainTypes = New String("1"c,
                                        10) _
                           & New String("0"c,
                                        10)
    End Sub
#End Region

    ''' <summary>
    ''' Returns the ten info keys joined by ", ", starting "File, Folder, TargetGroupLanguage"; this
    ''' order differs from the row order of the export.
    ''' </summary>
    Friend Shared Function KeySumInfo() As String
        Dim lstrKEY(9) As String

        lstrKEY(0) = mstrINFO_KEY_FILE
        lstrKEY(1) = mstrINFO_KEY_FOLDER
        lstrKEY(2) = mstrINFO_KEY_TARGET_GROUP_LANGUAGE
        lstrKEY(3) = mstrINFO_KEY_CONTENTS
        lstrKEY(4) = mstrINFO_KEY_COMMENT
        lstrKEY(5) = mstrINFO_KEY_LANG1
        lstrKEY(6) = mstrINFO_KEY_LANG2
        lstrKEY(7) = mstrINFO_KEY_REFERENCES
        lstrKEY(8) = mstrINFO_KEY_SOFTWARE
        lstrKEY(9) = mstrINFO_KEY_COMPLEX_NOTE

        Return Join(lstrKEY,
                    mstrSEP_COMMA)
    End Function

    ''' <summary>
    ''' Shows a timestamp in the user's culture. A stamp that cannot be parsed comes back with "T"
    ''' and "Z" replaced by spaces and trimmed.
    ''' </summary>
    Friend Shared Function CultStrOfTimeStamp(ByVal vstrTimeStamp As String) As String
        Dim ldtmErrorVal As Date = DtmMinValue()
        Dim ldtm As Date = DtmOfTimeStamp(vstrTimeStamp,
                                          DtmMinValue())
        If ldtm = ldtmErrorVal Then
            vstrTimeStamp = SReplace(vstrTimeStamp, "T", " ")
            vstrTimeStamp = SReplace(vstrTimeStamp, "Z", " ")
            Return Trim(vstrTimeStamp)
        Else
            Return CultStr(ldtm, True)
        End If
    End Function

    ''' <summary>
    ''' Reads stamps of the form YYYY-MM-DDThh:mm:ssZ as UTC and returns local time. "T", "Z" and
    ''' ":" become "-" before splitting. Fewer than three parts return the error value. Three to
    ''' five parts give midnight of that day, and six or more give the full time. Parse or range
    ''' failures, such as month 13, also return the error value.
    ''' </summary>
    Friend Shared Function DtmOfTimeStamp(ByVal vstrTimeStamp As String,
                                          ByVal vdtmErrorVal As Date) As Date
        Dim lstr As String
        Dim lstr1() As String
        Dim ldtmGMT As Date
        If String.IsNullOrEmpty(vstrTimeStamp) Then Return vdtmErrorVal
        Try
            lstr = vstrTimeStamp
            lstr = SReplace(lstr, "T", "-")
            lstr = SReplace(lstr, "Z", "-")
            lstr = SReplace(lstr, ":", "-")
            lstr1 = Split(lstr, "-")
            If lstr1.Length < 3 Then Return vdtmErrorVal
            If lstr1.Length < 6 Then
                ldtmGMT = New Date(DataInt(lstr1(0)),
                                   DataInt(lstr1(1)),
                                   DataInt(lstr1(2)),
                                   0, 0, 0,
                                   DateTimeKind.Utc)
            Else
                ldtmGMT = New Date(DataInt(lstr1(0)),
                                   DataInt(lstr1(1)),
                                   DataInt(lstr1(2)),
                                   DataInt(lstr1(3)),
                                   DataInt(lstr1(4)),
                                   DataInt(lstr1(5)),
                                   DateTimeKind.Utc)
            End If
            Return ldtmGMT.ToLocalTime
        Catch ex As Exception
            Return vdtmErrorVal
        End Try
    End Function

    ''' <summary>
    ''' Clamps each vocabulary row's creation and change values that fall after yesterday to
    ''' yesterday at midnight; earlier values stay as they are.
    ''' </summary>
    Friend Shared Sub SetVFDatesToYesterday(ByVal vVF As clsVF)
        Dim lRow As DataRow
        Dim ldtm As Date
        Dim ldtmDateCreated As Date
        Dim ldtmDateTimeChanged As Date

        ldtm = Now.Subtract(New TimeSpan(1, 0, 0, 0)).Date
        For Each lRow In vVF.mdtabVoc.Rows
            ldtmDateCreated = ObjDtm(lRow(mstrINDEX3_KEY_DATE_CREATED))
            If ldtmDateCreated.Date > ldtm Then
                lRow(mstrINDEX3_KEY_DATE_CREATED) = ldtm
            End If
            ldtmDateTimeChanged = ObjDtm(lRow.Item("DateChanged"))
            If ldtmDateTimeChanged.Date > ldtm Then
                lRow.Item("DateChanged") = ldtm
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds "file @ caption" from a file base and the wiki reference caption.
    ''' </summary>
    Friend Shared Function VFFileBaseWithWikiRef(ByVal vstrFile As String,
                                                 ByVal vWikiRef As clsWikiRef) As String
        Return vstrFile & " " & mstrLOCAL_VF_NAME_AT_SIGN & " " & vWikiRef.mstrCaption
    End Function
End Class
