Friend Class clsExcel

    ''' <summary>
    ''' Brackets that replace "[sty " ... "]" style tags in exported text, so "[sty abc]" becomes
    ''' "&lt;abc&gt;".
    ''' </summary>
    Friend Const mstrSTY_BR1 As String = "<"
    Friend Const mstrSTY_BR2 As String = ">"
    ''' <summary>
    ''' Opening and closing gap markers in exported phrases; ExportTreatVLin reports any phrase text
    ''' that already contains them.
    ''' </summary>
    Friend Const mstrGAP_BR1 As String = "#" 'engl. Text "°°" mit deutschem Tastaturlayout nicht eingebbar!
    Friend Const mstrGAP_BR2 As String = "#" 'engl. Text "°°" mit deutschem Tastaturlayout nicht eingebbar!
    Friend Const mstrCURLY_BR1 As String = "{"
    Friend Const mstrCURLY_BR2 As String = "}"
    ''' <summary>
    ''' Replaces "[srt]" in exported text; text already containing this marker is reported before
    ''' the replacement.
    ''' </summary>
    Friend Const mstrSORT As String = "°°" 'engl. Text "^'" mit deutschem Tastaturlayout nicht eingebbar!
    ''' <summary>
    ''' Footnote numbers appear as "(n)" in the main cell, and a line's footnote groups are joined
    ''' by mstrFOOTNOTE_SEP in the "+" cell.
    ''' </summary>
    Friend Const mstrFOOTNOTE_BR1 As String = "("
    Friend Const mstrFOOTNOTE_BR2 As String = ")"
    Friend Const mstrFOOTNOTE_SEP As String = "; "
    Friend Const mstrTEMPLATE_BR1 As String = "["
    Friend Const mstrTEMPLATE_BR2 As String = "]"

    ''' <summary>
    ''' Non-breaking space; a word whose separator is empty is accepted if its text starts with this
    ''' or with a normal space.
    ''' </summary>
    Friend Const mstrSPACE_WRONG As String = ChrW(160)
    Friend Const mstrSPACE_CORRECT As String = " "

    Friend Const mstrDASH_WRONG_1 As String = "–"
    Friend Const mstrDASH_WRONG_2 As String = "—"
    Friend Const mstrDASH_CORRECT As String = "-"
    Friend Const mstrQUOT_MARK_SINGLE_LEFT As String = "‘"
    Friend Const mstrQUOT_MARK_SINGLE_RIGHT As String = "’"
    Friend Const mstrQUOT_MARK_SINGLE_LEFT_LOW9 As String = "‚"
    Friend Const mstrQUOT_MARK_SINGLE_RIGHT_HIGHREV9 As String = "‛"
    Friend Const mstrQUOT_MARK_SINGLE_CORRECT As String = "'"
    Friend Const mstrQUOT_MARK_DOUBLE_LEFT As String = "“"
    Friend Const mstrQUOT_MARK_DOUBLE_RIGHT As String = "”"
    Friend Const mstrQUOT_MARK_DOUBLE_LEFT_LOW9 As String = "„"
    Friend Const mstrQUOT_MARK_DOUBLE_RIGHT_HIGHREV9 As String = "‟"
    Friend Const mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_LEFT As String = "«"
    Friend Const mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_RIGHT As String = "»"
    Friend Const mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_LEFT_SPACED As String = "« "
    Friend Const mstrQUOT_MARK_DOUBLE_POINTING_ANGLE_RIGHT_SPACED As String = " »"
    Friend Const mstrQUOT_MARK_DOUBLE_CORRECT As String = """"

    Friend Const mstrOMISSION_MARK_WRONG As String = "…"
    Friend Const mstrOMISSION_MARK_CORRECT As String = "..."

    ''' <summary>
    ''' Word texts have their internal ", ", "; " and " / " rewritten to these forms, so "a, b" is
    ''' written as "a,_b" and is not read as two words; text that already contains them is reported.
    ''' </summary>
    Friend Const mstrPROTECTED_COMMA As String = "," & "_"
    Friend Const mstrPROTECTED_COMMA_2 As String = "," & "_ "
    Friend Const mstrPROTECTED_SEMICOLON As String = ";" & "_"
    Friend Const mstrPROTECTED_SEMICOLON_2 As String = ";" & "_ "
    Friend Const mstrPROTECTED_SLASH As String = "_" & "/" & "_"
    Friend Const mstrPROTECTED_SLASH_2 As String = "_" & "/" & "_ "

    ''' <summary>
    ''' Separators between words of one cell; ExportTreatVLin writes only these three without the
    ''' explicit marker.
    ''' </summary>
    Friend Const mstrSEP_COMMA As String = ", "
    Friend Const mstrSEP_SEMICOLON As String = "; "
    Friend Const mstrSEP_SLASH As String = " / "
    Friend Const mstrSEP_EXPLICIT As String = " | " 'needed for special case: empty separator (necessary for phrases; impossible for words)
    ''' <summary>
    ''' Placeholders for the "[tab]" and "[par]" separator codes in exported separator text.
    ''' </summary>
    Friend Const mstrSEP_TAB As String = "<TAB>"
    Friend Const mstrSEP_PAR As String = "<ENTER>"
    Friend Const mstrSEP_SPACE As String = "<SPACE>"

    ''' <summary>
    ''' Written in front of a line's text to mark form lines and comment lines.
    ''' </summary>
    Friend Const mstrLIN_TYPE_FORM As String = "<FORM>"
    Friend Const mstrLIN_TYPE_COMMENT As String = "<COMMENT>" 'also used for general comments

    ''' <summary>
    ''' Marker for the entry-number column; Import checks for it before every other Voc column
    ''' marker.
    ''' </summary>
    Friend Const mstrCOL_ID As String = "(ID)"

    ''' <summary>
    ''' Category column prefixes, followed by the table name and mstrCOL_CAT_END. The trailing space
    ''' keeps "(LIST " from matching inside "(LIST_ID ".
    ''' </summary>
    Friend Const mstrCOL_CAT_REF_X As String = "(LIST "
    Friend Const mstrCOL_CAT_REF_ID_X As String = "(LIST_ID "
    Friend Const mstrCOL_CAT_ATTR_X As String = "(ALIAS "
    Friend Const mstrCOL_CAT_NUM_X As String = "(NUM "
    Friend Const mstrCOL_CAT_TEXT_X As String = "(TEXT "
    Friend Const mstrCOL_CAT_END As String = ")"

    ''' <summary>
    ''' Voc column markers. "(W1)" is not a substring of "(W1+)", so Import's InStr tests tell the
    ''' plain and "+" columns apart.
    ''' </summary>
    Friend Const mstrCOL_L1_WRD As String = "(W1)"
    Friend Const mstrCOL_L1_WRD_ADD As String = "(W1+)"
    Friend Const mstrCOL_L1_PHR As String = "(S1)"
    Friend Const mstrCOL_L1_PHR_ADD As String = "(S1+)"
    Friend Const mstrCOL_L2_WRD As String = "(W2)"
    Friend Const mstrCOL_L2_WRD_ADD As String = "(W2+)"
    Friend Const mstrCOL_L2_PHR As String = "(S2)"
    Friend Const mstrCOL_L2_PHR_ADD As String = "(S2+)"
    Friend Const mstrCOL_COMMENT As String = "(COMMENT)"
    Friend Const mstrCOL_L1_TEMPLATE As String = "(T1)"
    Friend Const mstrCOL_L2_TEMPLATE As String = "(T2)"

    Friend Const mstrCAT_TABLE_ID As String = "(ID)"
    Friend Const mstrCAT_TABLE_TEXT As String = "(TEXT)"
    Friend Const mstrCAT_TABLE_ALIAS As String = "(ALIAS)"
    Friend Const mstrCAT_TABLE_NUM_MIN As String = "(NUM_MIN)"
    Friend Const mstrCAT_TABLE_NUM_MAX As String = "(NUM_MAX)"
    Friend Const mstrCAT_TABLE_TEXT_MIN As String = "(TEXT_MIN)"
    Friend Const mstrCAT_TABLE_TEXT_MAX As String = "(TEXT_MAX)"

    ''' <summary>
    ''' Captions of the two Info sheet columns; Export writes them as the first Info row, and Import
    ''' finds the key and value columns by them.
    ''' </summary>
    Friend Const mstrCOL_INFO_KEY As String = "(KEY)"
    Friend Const mstrCOL_INFO_VALUE As String = "(VALUE)"
    ''' <summary>
    ''' Keys of the Info sheet rows, written by Export in the order of its ExportAddInfoCell calls.
    ''' </summary>
    Friend Const mstrINFO_KEY_FILE As String = "File"
    Friend Const mstrINFO_KEY_FOLDER As String = "Folder"
    Friend Const mstrINFO_KEY_TARGET_GROUP As String = "TargetGroup"
    Friend Const mstrINFO_KEY_LANG1 As String = "Language1"
    Friend Const mstrINFO_KEY_LANG2 As String = "Language2"
    Friend Const mstrINFO_KEY_LANG1_ENGLISH As String = "Language1_In_English"
    Friend Const mstrINFO_KEY_LANG2_ENGLISH As String = "Language2_In_English"
    Friend Const mstrINFO_KEY_AUTHOR As String = "Author"
    Friend Const mstrINFO_KEY_COPYRIGHT As String = "Copyright"
    Friend Const mstrINFO_KEY_CONTENTS As String = "Contents"
    Friend Const mstrINFO_KEY_COMMENT As String = "Comment"
    Friend Const mstrINFO_KEY_TRAIN_FILE As String = "Signature"
    Friend Const mstrINFO_KEY_SORT_TUT As String = "Sort_Tutorial"
    Friend Const mstrINFO_KEY_SORT_INDEX As String = "Sort_Index"
    Friend Const mstrINFO_KEY_STY_F As String = "StyleBoldForWords"
    Friend Const mstrINFO_KEY_STY_K As String = "StyleItalicForCurlyBrackets"
    Friend Const mstrINFO_KEY_SEP_PAR As String = "SeparateWordsByParagraph"
    Friend Const mstrINFO_KEY_ALLOW_TRANSLATION As String = "AllowTranslation"
    Friend Const mstrINFO_KEY_ALLOW_DICTATION As String = "AllowDictation"
    Friend Const mstrINFO_KEY_ALLOW_RECOGNIZER As String = "AllowRecognizer"
    Friend Const mstrINFO_KEY_SPECIAL_SETTINGS As String = "SpecialSettings"
    Friend Const mstrINFO_KEY_PREFIXES_LANG1 As String = "PrefixesLanguage1"
    Friend Const mstrINFO_KEY_PREFIXES_LANG2 As String = "PrefixesLanguage2"
    Friend Const mstrINFO_VALUE_TRUE As String = "YES"
    Friend Const mstrINFO_VALUE_FALSE As String = "NO"
    ''' <summary>
    ''' Abbreviation rows use this key followed by a space and the abbreviation itself, one row per
    ''' abbreviation.
    ''' </summary>
    Friend Const mstrINFO_KEY_ABBREV As String = "Abbrev"
    Friend Const mstrINFO_KEY_TEMPLATE As String = "Template"

    ''' <summary>
    ''' Written for empty cells, and also placed in front of text that needs protection in
    ''' ExportAddStringCell.
    ''' </summary>
    Friend Const mstrEMPTY_CELL As String = " "

    ''' <summary>
    ''' Caption prefixes indexed 0 to 4 by the type index of additions and media; ExportTreatVLin
    ''' loops over exactly these indices.
    ''' </summary>
    Friend Shared mstrCAPT_ADD(4) As String
    Friend Shared mstrCAPT_MED(4) As String
    ''' <summary>
    ''' Style tags obtained from clsSty once, when the type is initialised, and then used for
    ''' matching in ExportReplaceSty.
    ''' </summary>
    Friend Shared mstrSTY_0 As String = clsSty.TagOfStandardStyle
    Friend Shared mstrSTY_F As String = clsSty.Tag("f")
    Friend Shared mstrSTY_K As String = clsSty.Tag("k")

    ''' <summary>
    ''' Fills the caption arrays. The index order must stay in step with the type indices of
    ''' mVAdds.mType and mVMeds.mType that ExportTreatVLin uses.
    ''' </summary>
    Shared Sub New()
        mstrCAPT_ADD(0) = "GIVEN: "
        mstrCAPT_ADD(1) = "= "
        mstrCAPT_ADD(2) = "WRONG: "
        mstrCAPT_ADD(3) = "INFO: "
        mstrCAPT_ADD(4) = "# "
        mstrCAPT_MED(0) = "AUDIO: "
        mstrCAPT_MED(1) = "PIC: "
        mstrCAPT_MED(2) = "VIDEO: "
        mstrCAPT_MED(3) = "TEXT: "
        mstrCAPT_MED(4) = "PHON: "
    End Sub

    ''' <summary>
    ''' Runs the export as three clipboard rounds: Info, then Voc, then each category table. Each
    ''' round blocks on an OK-only message box, so the clipboard is overwritten only after the user
    ''' confirms the paste.
    ''' </summary>
    Friend Shared Sub Export(ByVal vAct As clsAct, ByVal vVF As clsVF, ByVal vOpt As clsExcelOpt)

        ' Language indices used for vVF.Lang, vVF.mAutoTexts and the per-language columns.
        Const intL1 As Short = 1
        Const intL2 As Short = 2

        Dim drow As DataRow, i As Integer
        ' mCatConts is indexed from 1 to mCats.Count; ReDim to Count makes that the upper bound,
        ' and slot 0 stays empty.
        Dim mCats As New clsCats, mCatConts() As clsCatCont, stbEntries As New Text.StringBuilder
        ' mCats.Calc must run before the header and rows are built, because both walk mCats.mCat
        ' in the same order.
        mCats.Calc(vVF)
        ReDim mCatConts(mCats.Count)
        For i = 1 To mCats.Count
            mCatConts(i) = New clsCatCont(vVF, mCats.mCat(i))
        Next i

        'first row of table:
        stbEntries.Append(Ty("V+eintrag Nummer§04384§") & " (ID)")
        ' One header column per category, except SelRef, which gets two (ID, then caption).
        ' ExportTreatRow writes the cells in the same order and counts.
        For i = 1 To mCats.Count
            With mCats.mCat(i)
                ' Category types other than the four listed add no header column here and no cell
                ' in ExportTreatRow.
                Select Case .meintTableType
                    Case genuFT.SelRef
                        stbEntries.Append(vbTab & .mstrTableName & "-ID (LIST_ID " & .mstrTableName & ")")
                        stbEntries.Append(vbTab & .mstrTableName & " (LIST " & .mstrTableName & ")")
                    Case genuFT.SelAttr
                        stbEntries.Append(vbTab & .mstrTableName & " (ALIAS " & .mstrTableName & ")")
                    Case genuFT.SelNum
                        stbEntries.Append(vbTab & .mstrTableName & " (NUM " & .mstrTableName & ")")
                    Case genuFT.SelText
                        stbEntries.Append(vbTab & .mstrTableName & " (TEXT " & .mstrTableName & ")")
                End Select
            End With
        Next i
        ' Language column order W1, W1+, W2, W2+, S1, S1+, S2, S2+; it must match the order of the
        ' cells appended at the end of ExportTreatRow.
        stbEntries.Append(vbTab & vVF.Lang(intL1).Caption & " " & Ty("Stichwörter§04385§") & " (W1)")
        stbEntries.Append(vbTab & Ty("Zusatz§04386§") & " (W1+)")
        stbEntries.Append(vbTab & vVF.Lang(intL2).Caption & " " & Ty("Stichwörter§04387§") & " (W2)")
        stbEntries.Append(vbTab & Ty("Zusatz§04388§") & " (W2+)")
        stbEntries.Append(vbTab & vVF.Lang(intL1).Caption & " " & Ty("Sätze§04389§") & " (S1)")
        stbEntries.Append(vbTab & Ty("Zusatz§04390§") & " (S1+)")
        stbEntries.Append(vbTab & vVF.Lang(intL2).Caption & " " & Ty("Sätze§04391§") & " (S2)")
        stbEntries.Append(vbTab & Ty("Zusatz§04392§") & " (S2+)")
        ' Ends the header row; each data row is then added with AppendLine.
        stbEntries.Append(vbCrLf)

        'info entries:
        Dim stbInfo As New Text.StringBuilder

        'common info entries:
        ExportAddInfoCell(stbInfo, mstrCOL_INFO_KEY, mstrCOL_INFO_VALUE)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_FILE, vAct(False))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_FOLDER, vVF.Folder.Caption)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_TARGET_GROUP, vVF.TargetGroup.Caption)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_LANG1, vVF.Lang(intL1).Caption)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_LANG2, vVF.Lang(intL2).Caption)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_LANG1_ENGLISH, gLangInfos.FirstName(vVF.Lang(intL1).ISOLang, clsLangInfo.menuDisplayLang.English, False))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_LANG2_ENGLISH, gLangInfos.FirstName(vVF.Lang(intL2).ISOLang, clsLangInfo.menuDisplayLang.English, False))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_AUTHOR, vVF.mstrAuthor)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_COPYRIGHT, vVF.mstrCopyright)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_CONTENTS, vVF.mstrContents)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_COMMENT, vVF.mstrComment)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_TRAIN_FILE, vVF.mstrTrainFile)
        ' Sort and index settings are converted by TagCont with square brackets and comma
        ' separators before being written.
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_SORT_TUT, TagCont(intL1, vVF.mstrSetSortTut, mstrTEMPLATE_BR1, mstrTEMPLATE_BR2, False, mstrSEP_COMMA))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_SORT_INDEX, TagCont(intL1, vVF.mstrSetChapDir, mstrTEMPLATE_BR1, mstrTEMPLATE_BR2, False, mstrSEP_COMMA))

        'options entries:
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_STY_F, clsExcelOpt.ValueOfBln(vOpt.mblnUseDefaultStyFInWrd))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_STY_K, clsExcelOpt.ValueOfBln(vOpt.mblnCurlyBracketsForStyK))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_SEP_PAR, clsExcelOpt.ValueOfBln(vOpt.mblnSeparateWrdByPar))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_ALLOW_TRANSLATION, clsExcelOpt.ValueOfBln(vOpt.mblnAllowTranslation))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_ALLOW_DICTATION, clsExcelOpt.ValueOfBln(vOpt.mblnAllowDictation))
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_ALLOW_RECOGNIZER, clsExcelOpt.ValueOfBln(vOpt.mblnAllowRecognizer))
        ' The enum is written by its member name through ToString.
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_SPECIAL_SETTINGS, vOpt.meintSpecialSettings.ToString)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_PREFIXES_LANG1, vVF.mAutoTexts(intL1).mAutoWrdRig.PrefixesForExcelOrXML)
        ExportAddInfoCell(stbInfo, mstrINFO_KEY_PREFIXES_LANG2, vVF.mAutoTexts(intL2).mAutoWrdRig.PrefixesForExcelOrXML)

        'abbreviation entries:
        Dim rtbTemp As New RichTextBox, strLin() As String, strLinCont As String, strLinKey As String, strLinValue As String, strLinConts() As String
        ' The abbreviation list is held as RTF; a temporary RichTextBox turns it into plain text,
        ' which is then split at LF.
        clsMonoProblem.RTF_Rtf_set(rtbTemp, vVF.mstrAbbrev)
        strLin = Split(rtbTemp.Text, vbLf)
        rtbTemp.Dispose()
        ' Only lines with exactly one tab and a non-empty key and value are exported. For example
        ' "e.g.<tab>for example" becomes the row "Abbrev e.g." / "for example"; lines with no tab
        ' or two tabs are skipped.
        If Not (strLin Is Nothing) AndAlso strLin.Length > 0 Then
            For Each strLinCont In strLin
                strLinCont = Trim(strLinCont)
                If Not String.IsNullOrEmpty(strLinCont) Then
                    strLinConts = Split(strLinCont, vbTab)
                    If Not (strLinConts Is Nothing) AndAlso strLinConts.Length = 2 Then
                        strLinKey = Trim(strLinConts(0))
                        strLinValue = Trim(strLinConts(1))
                        If Not String.IsNullOrEmpty(strLinKey) And Not String.IsNullOrEmpty(strLinValue) Then
                            ExportAddInfoCell(stbInfo, mstrINFO_KEY_ABBREV & " " & strLinKey, strLinValue)
                        End If
                    End If
                End If
            Next strLinCont
        End If

        ' The message box waits until the user has pasted the Info text, before the clipboard is
        ' reused for the Voc table.
        System.Windows.Forms.Clipboard.SetText(stbInfo.ToString)
        MsgBoxWithProgramTitle(Ty("Bitte fügen Sie die Dateiinformationen aus der Zwischenablage in die Excel-Tabelle (Tabellenblatt 'Info') ein und klicken Sie DANACH auf OK!§04393§"), MsgBoxStyle.OkOnly)

        ' Each vocabulary DataRow becomes one tab-separated line below the header.
        For Each drow In vVF.mdtabVoc.Rows
            stbEntries.AppendLine(ExportTreatRow(vVF, drow, mCats, mCatConts, vOpt))
        Next drow
        System.Windows.Forms.Clipboard.SetText(stbEntries.ToString)
        MsgBoxWithProgramTitle(Ty("Bitte fügen Sie die V+tabelle aus der Zwischenablage in die Excel-Tabelle (Tabellenblatt 'Voc') ein und klicken Sie DANACH auf OK!§04394§"), MsgBoxStyle.OkOnly)

        ' One clipboard round per category table, each announced with the table name as its sheet
        ' name.
        For i = 1 To mCats.Count
            System.Windows.Forms.Clipboard.SetText(mCatConts(i).ToTextForExcel)
            MsgBoxWithProgramTitle(Tx(Ty("Bitte fügen Sie die Zusatztabelle '~1' aus der Zwischenablage in die Excel-Tabelle (Tabellenblatt '~1') ein und klicken Sie DANACH auf OK!§04395§"), mCatConts(i).mCat.mstrTableName), MsgBoxStyle.OkOnly)
        Next i

    End Sub

    ''' <summary>
    ''' Builds one Voc line: the entry number, the category cells, then eight language cells. Every
    ''' cell after the first is added with a leading tab.
    ''' </summary>
    Private Shared Function ExportTreatRow(ByVal vVF As clsVF, ByVal vdrow As DataRow, ByVal vCats As clsCats, ByVal vCatCont() As clsCatCont, ByVal vOpt As clsExcelOpt) As String

        Const intL1 As Short = 1
        Const intL2 As Short = 2

        Dim stbRow As New Text.StringBuilder, stbWrd() As Text.StringBuilder, stbMedAndAdd() As Text.StringBuilder, intAddCount() As Integer, stbLin() As Text.StringBuilder, stbLinAdd() As Text.StringBuilder, intLinAddCount() As Integer
        Dim intCat As Integer, intLang As Integer, intLin As Integer
        Dim mCat As clsCat, lin As clsVEntry, linV As clsVLin

        'treat ID and categories:
        stbRow.Append(DataStr(ObjInt(vdrow("Nr"), 0, 0)))
        ' Category cells follow mCats order. Missing or invalid values fall back to 0 or to an
        ' empty string through ObjInt, ObjStr and ObjSng.
        For intCat = 1 To vCats.Count
            mCat = vCats.mCat(intCat)
            Select Case mCat.meintTableType
                Case genuFT.SelRef
                    ' SelRef writes the stored item ID as a number, and then the caption that the
                    ' category content gives for that ID.
                    ExportAddNumCell(stbRow, DataStr(ObjInt(vdrow(mCat.mstrVocColumnName), 0, 0)))
                    ExportAddStringCell(stbRow, vCatCont(intCat).CaptionOfItem(ObjInt(vdrow(mCat.mstrVocColumnName), 0, 0)))
                Case genuFT.SelText, genuFT.SelAttr
                    ExportAddStringCell(stbRow, ObjStr(vdrow(mCat.mstrVocColumnName), "", ""))
                Case genuFT.SelNum
                    ' Numeric categories are read as Single and written without text protection.
                    ExportAddNumCell(stbRow, DataStr(ObjSng(vdrow(mCat.mstrVocColumnName), 0.0F, 0.0F)))
            End Select
        Next intCat

        'treat language-specific info:
        ReDim stbWrd(intL2), stbMedAndAdd(intL2), intAddCount(intL2), _
            stbLin(intL2), stbLinAdd(intL2), intLinAddCount(intL2)
        ' Each language collects four texts: words, word media and additions, phrases, phrase
        ' additions. Word and phrase counters are separate, so footnote numbers start at 1 in each
        ' column.
        For intLang = intL1 To intL2
            stbWrd(intLang) = New Text.StringBuilder
            stbMedAndAdd(intLang) = New Text.StringBuilder
            intAddCount(intLang) = 0
            stbLin(intLang) = New Text.StringBuilder
            stbLinAdd(intLang) = New Text.StringBuilder
            intLinAddCount(intLang) = 0

            ' Parses the entry text of this language into lines (mVLin), each marked as word or
            ' phrase.
            lin = New clsVEntry(intLang, vVF.VEntry(intLang, vdrow), False, False, False, False, Nothing, -1, False, "")
            With lin
                'loop through s/w:
                For intLin = 0 To .mintNVLin - 1
                    linV = .mVLin(intLin)
                    ' The same routine handles both kinds; the flag chooses phrase rules for
                    ' separators, gaps and protection.
                    If linV.IsWrd Then
                        'TREAT w
                        ExportTreatVLin(vVF, linV, False, stbWrd(intLang), stbMedAndAdd(intLang), intAddCount(intLang), vOpt)
                    Else
                        'TREAT s
                        ExportTreatVLin(vVF, linV, True, stbLin(intLang), stbLinAdd(intLang), intLinAddCount(intLang), vOpt)
                    End If
                Next intLin
            End With
        Next intLang

        'concatenate entries of the language-specific info:
        ExportAddStringCell(stbRow, stbWrd(intL1).ToString)
        ' Appended in the header's order W1, W1+, W2, W2+, S1, S1+, S2, S2+.
        ExportAddStringCell(stbRow, stbMedAndAdd(intL1).ToString)
        ExportAddStringCell(stbRow, stbWrd(intL2).ToString)
        ExportAddStringCell(stbRow, stbMedAndAdd(intL2).ToString)
        ExportAddStringCell(stbRow, stbLin(intL1).ToString)
        ExportAddStringCell(stbRow, stbLinAdd(intL1).ToString)
        ExportAddStringCell(stbRow, stbLin(intL2).ToString)
        ExportAddStringCell(stbRow, stbLinAdd(intL2).ToString)

        Return stbRow.ToString

    End Function

    ''' <summary>
    ''' Writes one Info row as key, tab, value, CRLF. CRLF inside the value becomes " | ", so
    ''' "a&lt;CRLF&gt;b" is written as "a | b" in one cell. A value that already contains " | " is
    ''' reported through UnexpectedCase, because it could not be told apart on reading.
    ''' </summary>
    Private Shared Sub ExportAddInfoCell(ByVal vstbInfo As Text.StringBuilder, ByVal vstrKey As String, ByVal vstrValue As String)

        vstbInfo.Append(vstrKey)
        If InStr(vstrValue, mstrSEP_EXPLICIT) > 0 Then
            UnexpectedCase("")
        End If
        vstrValue = SReplace(vstrValue, vbCrLf, mstrSEP_EXPLICIT, False)
        ExportAddStringCell(vstbInfo, vstrValue)
        vstbInfo.Append(vbCrLf)

    End Sub

    ''' <summary>
    ''' Appends a tab and the cell text. Empty text becomes a single space. Text that starts with =,
    ''' ' or ", or that equals WAHR, FALSCH, TRUE or FALSE in any case, gets a leading space so the
    ''' spreadsheet keeps it as text; "true" is written as " true".
    ''' </summary>
    Private Shared Sub ExportAddStringCell(ByVal vstbRow As Text.StringBuilder, ByVal vstrCellText As String)

        Dim blnProtectMe As Boolean = False
        If String.IsNullOrEmpty(vstrCellText) Then
            vstrCellText = mstrEMPTY_CELL
        Else
            If InStr("='""", Left(vstrCellText, 1)) > 0 Then
                blnProtectMe = True
            Else
                Select Case UCase(vstrCellText)
                    Case "WAHR", "FALSCH", "TRUE", "FALSE"
                        blnProtectMe = True
                End Select
            End If
            ' A leading +, -, comma or % followed by text that DataDbl reads as non-zero is only
            ' reported through UnexpectedCase; the text is still written unchanged.
            If InStr("+-,%", Left(vstrCellText, 1)) > 0 Then
                If DataDbl(Mid(vstrCellText, 2), 0) <> 0 Then
                    UnexpectedCase("")
                End If
            End If
        End If

        vstbRow.Append(ControlChars.Tab)
        If blnProtectMe Then
            vstbRow.Append(mstrEMPTY_CELL)
        End If
        vstbRow.Append(vstrCellText)

    End Sub

    ''' <summary>
    ''' Numeric cells are written as given, with none of the checks or protection of
    ''' ExportAddStringCell.
    ''' </summary>
    Private Shared Sub ExportAddNumCell(ByVal vstbRow As Text.StringBuilder, ByVal vstrCellText As String)

        vstbRow.Append(vbTab & vstrCellText)

    End Sub

    ''' <summary>
    ''' Appends one entry line to vstbCell: separator, then type marker, then text, then footnote
    ''' numbers. Its media and additions go to vstbCellMedAndAdd. rintAddCount is ByRef and carries
    ''' the footnote number across all lines of the same cell.
    ''' </summary>
    Private Shared Sub ExportTreatVLin(ByVal vVF As clsVF, ByVal vVLin As clsVLin, ByVal vblnIsPhr As Boolean, ByVal vstbCell As Text.StringBuilder, ByVal vstbCellMedAndAdd As Text.StringBuilder, ByRef rintAddCount As Integer, ByVal vOpt As clsExcelOpt)

        Dim blnFirstOfVLin As Boolean

        'treat separator of previous item:
        Dim strSepText As String = vVLin.mstrSepText
        ' A separator containing "|" is reported, since "|" is the explicit separator marker in
        ' the output.
        If InStr(strSepText, Trim(mstrSEP_EXPLICIT)) > 0 Then
            UnexpectedCase("")
        End If
        ' Separator codes become readable placeholders, for example "[par]" becomes "<ENTER>".
        strSepText = SReplace(strSepText, "[tab]", mstrSEP_TAB, False)
        strSepText = SReplace(strSepText, "[par]", mstrSEP_PAR, False)

        'add separator to string of entry:
        If vblnIsPhr Then
            ' Phrases in one cell are always joined by " | ", and the separator text follows
            ' unless it is a paragraph break. Two phrases where the second has separator "[par]"
            ' give "A | B".
            If vstbCell.Length > 0 Then
                vstbCell.Append(mstrSEP_EXPLICIT)
            End If
            If strSepText <> mstrSEP_PAR Then
                vstbCell.Append(strSepText)
            End If
        Else
            ' The first word of an entry may have an empty separator; for any later word, an empty
            ' separator goes through the cases below.
            If String.IsNullOrEmpty(strSepText) And vVLin.IndexInEntry = 0 Then
                'empty separator, ok.
            Else
                ' With paragraph separation on, the only expected separator is "<ENTER>", written
                ' as "; ". Any other separator is reported and nothing is written for it.
                If vOpt.mblnSeparateWrdByPar Then
                    Select Case strSepText
                        Case mstrSEP_PAR
                            vstbCell.Append(mstrSEP_SEMICOLON)
                        Case Else
                            UnexpectedCase("")
                    End Select
                Else
                    Select Case strSepText
                        ' The three standard separators are written unchanged, since import splits
                        ' words at them.
                        Case mstrSEP_COMMA, mstrSEP_SEMICOLON, mstrSEP_SLASH
                            vstbCell.Append(strSepText)
                        ' Spaces, tabs and these tab-wrapped labels are written after " | ", so
                        ' "<TAB>pl<TAB>" becomes " | <TAB>pl<TAB>".
                        Case mstrSPACE_CORRECT, mstrSEP_TAB, "<TAB>pl<TAB>", "<TAB>pl meist<TAB>", "<TAB>pl Am<TAB>", "<TAB>abbr<TAB>"
                            vstbCell.Append(mstrSEP_EXPLICIT & strSepText)
                        ' An empty separator is expected only when the word text, without style
                        ' tags, starts with a space. It is written as " | " followed by nothing.
                        Case ""
                            Select Case Left(NoStyRefs(vVLin.mstrText), 1)
                                Case mstrSPACE_CORRECT, mstrSPACE_WRONG
                                Case Else
                                    UnexpectedCase("")
                            End Select
                            vstbCell.Append(mstrSEP_EXPLICIT & strSepText)
                        ' Unknown separators are reported but still written after the explicit
                        ' marker, so no text is lost.
                        Case Else
                            UnexpectedCase("")
                            vstbCell.Append(mstrSEP_EXPLICIT & strSepText)
                    End Select
                End If
            End If 'not (empty separator)
        End If

        'add type indicator to string of entry:
        Select Case vVLin.meintType
            ' Normal lines get no marker. General comments are written with the same marker as
            ' comments.
            Case clsVLin.menuType.Normal
            Case clsVLin.menuType.Form
                vstbCell.Append(mstrLIN_TYPE_FORM)
            Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                vstbCell.Append(mstrLIN_TYPE_COMMENT)
        End Select

        'copy string of entry and replace some substrings:
        Dim strText As String = vVLin.mstrText

        ' The sort marker must not already occur in the text, or it would be taken for a converted
        ' "[srt]".
        If InStr(strText, mstrSORT) > 0 Then
            UnexpectedCase("")
        End If
        strText = SReplace(strText, "[srt]", mstrSORT, False)

        ' In phrases each "[gapN]" for N from 0 to mintNVGap - 1 becomes the opening gap marker
        ' and "[/gap]" the closing one. "I [gap0]am[/gap] here" becomes "I #am# here". Gaps that
        ' carry additions or media, and any "[gap" left over, are reported.
        If vblnIsPhr Then
            If InStr(strText, mstrGAP_BR1) > 0 Or InStr(strText, mstrGAP_BR2) > 0 Then
                UnexpectedCase("")
            End If
            Dim intGap As Integer
            For intGap = 0 To vVLin.mintNVGap - 1
                If Not vVLin.mVGap(intGap).mVAdds.IsEmpty Then
                    UnexpectedCase("")
                End If
                If Not vVLin.mVGap(intGap).mVMeds.IsEmpty Then
                    UnexpectedCase("")
                End If
                strText = SReplace(strText, "[gap" & DataStr(intGap) & "]", mstrGAP_BR1, False)
            Next intGap
            strText = SReplace(strText, "[/gap]", mstrGAP_BR2, False)
            If InStr(strText, "[gap") > 0 Then
                UnexpectedCase("")
            End If
        Else
            ' Words are not expected to contain gaps at all.
            If InStr(strText, "[gap") > 0 Then
                UnexpectedCase("")
            End If
        End If

        ' Style tags are converted before brackets are removed by RemoveBr.
        strText = ExportReplaceSty(strText, vblnIsPhr, False, vOpt)
        strText = RemoveBr(strText)

        ' Protection is applied only to words, after style conversion, so that "a / b" inside one
        ' word becomes "a_/_b".
        If Not vblnIsPhr Then
            If InStr(strText, mstrPROTECTED_COMMA) > 0 Or InStr(strText, mstrPROTECTED_SEMICOLON) > 0 Or InStr(strText, mstrPROTECTED_SLASH) > 0 Then
                UnexpectedCase("")
            End If
            strText = SReplace(strText, mstrSEP_COMMA, mstrPROTECTED_COMMA, False)
            strText = SReplace(strText, mstrSEP_SEMICOLON, mstrPROTECTED_SEMICOLON, False)
            strText = SReplace(strText, mstrSEP_SLASH, mstrPROTECTED_SLASH, False)
        End If

        vstbCell.Append(strText)

        'treat meds and adds:
        blnFirstOfVLin = True
        ' Media are written before additions, type by type from 0 to 4; media flagged as auto text
        ' are skipped and take no footnote number.
        If Not vVLin.mVMeds.IsEmpty Then
            For intMed As Integer = 0 To 4
                With vVLin.mVMeds.mType(intMed)
                    If Not .IsEmpty Then
                        Dim med As clsVMedElem
                        For imed As Integer = 0 To .mintNElem - 1
                            med = .mElem(imed)
                            If Not med.mblnIsAutoText Then
                                ExportTreatVLinAddFootnote(blnFirstOfVLin, vVLin, vstbCell, vstbCellMedAndAdd, rintAddCount)
                                vstbCellMedAndAdd.Append(mstrCAPT_MED(intMed) & med.mstrText)
                                blnFirstOfVLin = False
                            End If
                        Next imed
                    End If
                End With
            Next intMed
        End If
        If Not vVLin.mVAdds.IsEmpty Then
            For intAdd As Integer = 0 To 4
                With vVLin.mVAdds.mType(intAdd)
                    If Not .IsEmpty Then
                        Dim add As clsVAddElem, strAddText As String
                        For iadd As Integer = 0 To .mintNElem - 1
                            add = .mElem(iadd)
                            ' Additions that carry their own media are reported, and the media are
                            ' not exported.
                            If Not add.mVMeds.IsEmpty Then
                                UnexpectedCase("")
                            End If
                            If intAdd = 1 And InStr(add.mstrSepText, "~") > 0 Then 'old layout export file compatibility
                            Else
                                ExportTreatVLinAddFootnote(blnFirstOfVLin, vVLin, vstbCell, vstbCellMedAndAdd, rintAddCount)
                                strAddText = add.mstrText
                                ' Addition texts get style conversion with vblnIsAdd set, so the
                                ' bold-to-standard rewrite for main words does not apply to them.
                                strAddText = ExportReplaceSty(strAddText, vblnIsPhr, True, vOpt)
                                strAddText = RemoveBr(strAddText)
                                vstbCellMedAndAdd.Append(mstrCAPT_ADD(intAdd) & strAddText)
                                blnFirstOfVLin = False
                            End If
                        Next iadd
                    End If
                End With
            Next intAdd
        End If

    End Sub

    ''' <summary>
    ''' For the first item of a line, increments rintAddCount and appends " (n)" to the main cell
    ''' and "(n) " to the "+" cell, preceded by "; " when n is more than 1. Later items of the same
    ''' line only add "; ". For example, word 1 with a media item and an addition, then word 2 with
    ''' an addition, gives "+" text "(1) AUDIO: x; INFO: y; (2) GIVEN: z".
    ''' </summary>
    Private Shared Sub ExportTreatVLinAddFootnote(ByVal vblnIsFirstOfVLin As Boolean, ByVal vVLin As clsVLin, ByVal vstbCell As Text.StringBuilder, ByVal vstbCellMedAndAdd As Text.StringBuilder, ByRef rintAddCount As Integer)

        If vblnIsFirstOfVLin Then
            rintAddCount += 1
            Dim strAddCount As String = mstrFOOTNOTE_BR1 & DataStr(rintAddCount) & mstrFOOTNOTE_BR2
            vstbCell.Append(mstrSPACE_CORRECT & strAddCount)
            If rintAddCount > 1 Then
                vstbCellMedAndAdd.Append(mstrFOOTNOTE_SEP)
            End If
            vstbCellMedAndAdd.Append(strAddCount & mstrSPACE_CORRECT)
            ' Reports a line whose own text already contains the same footnote number, since the
            ' two could be confused.
            If InStr(vVLin.mstrText, strAddCount) > 0 Then
                UnexpectedCase("")
            End If
        Else
            vstbCellMedAndAdd.Append(mstrFOOTNOTE_SEP)
        End If

    End Sub

    ''' <summary>
    ''' Rewrites internal style tags into the sheet's bracket notation, in three passes: an optional
    ''' bold-to-standard rewrite, curly brackets for the k style, and then angle brackets for every
    ''' remaining "[sty ...]" tag.
    ''' </summary>
    Private Shared Function ExportReplaceSty(ByVal vstrText As String, ByVal vblnIsPhr As Boolean, ByVal vblnIsAdd As Boolean, ByVal vOpt As clsExcelOpt) As String

        'remove tags of standard style if opt.mblnUseDefaultStyFInWrd:
        If vOpt.mblnUseDefaultStyFInWrd And Not vblnIsPhr And Not vblnIsAdd Then
            If StrBeginsWith(vstrText, mstrSTY_F, True) Then
                vstrText = Mid(vstrText, mstrSTY_F.Length + 1)
            End If
            vstrText = SReplace(vstrText, mstrSTY_F, mstrSTY_0, False)
        End If

        'if wrd is entirely styled, add tag at end (>> clsExcelOpt.mblnSeparateWrdByPar)
        Dim intPos As Integer

        ' When the last style tag is not the standard one, a standard tag is appended, so that
        ' styled text ends in the standard style.
        intPos = InStrRev(vstrText, "[sty ")
        If intPos > 0 Then
            If Not StrContainsAt(vstrText, intPos, mstrSTY_0, True, 0) Then
                vstrText &= mstrSTY_0
            End If
        End If

        ' Each k-style tag and the text up to the next "[sty " tag (or to the end) become
        ' "{text}". A standard tag directly after the span is removed as well, so k-tag + "abc" +
        ' standard-tag + "d" becomes "{abc}d". Braces already present are reported first, because
        ' they would be read as k style.
        If vOpt.mblnCurlyBracketsForStyK Then
            If InStr(vstrText, mstrCURLY_BR1) > 0 Or InStr(vstrText, mstrCURLY_BR2) > 0 Then
                UnexpectedCase("")
            End If
            Dim intCurlyL As Integer, intCurlyR As Integer, intBeyondKBegin As Integer, intBeyondKEnd As Integer
            intCurlyL = 0
            Do
                intCurlyL = InStr(intCurlyL + 1, vstrText, mstrSTY_K)
                If intCurlyL = 0 Then Exit Do
                intBeyondKBegin = intCurlyL + mstrSTY_K.Length
                intCurlyR = InStr(intBeyondKBegin, vstrText, "[sty ")
                If intCurlyR = 0 Then
                    intCurlyR = Len(vstrText) + 1
                End If
                intBeyondKEnd = intCurlyR
                If StrContainsAt(vstrText, intCurlyR, mstrSTY_0, True, 0) Then
                    intBeyondKEnd += mstrSTY_0.Length
                End If
                vstrText = Left(vstrText, intCurlyL - 1) & mstrCURLY_BR1 & Mid(vstrText, intBeyondKBegin, intCurlyR - intBeyondKBegin) & mstrCURLY_BR2 & Mid(vstrText, intBeyondKEnd)
            Loop
        End If

        ' Each remaining "[sty X]" becomes "<X>". The search restarts one character after the
        ' replaced position, because the text has become shorter.
        intPos = 0
        Do
            intPos = InStr(intPos + 1, vstrText, "[sty ")
            If intPos = 0 Then Exit Do
            Dim intEnd As Integer = InStr(intPos, vstrText, "]")
            If intEnd = 0 Then
                UnexpectedCase("")
            End If
            vstrText = Left(vstrText, intPos - 1) & mstrSTY_BR1 & Mid(vstrText, intPos + "[sty ".Length, intEnd - (intPos + "[sty ".Length)) & mstrSTY_BR2 & Mid(vstrText, intEnd + "]".Length)
        Loop
        Return vstrText
    End Function

    ''' <summary>
    ''' Replaces the content of vVF with the workbook's Info, Voc and category sheets, and returns
    ''' the log as text. Problems in column captions are written to the log; only a missing Voc
    ''' sheet, or a missing Info sheet when vVF has no dataset, ends the import early.
    ''' </summary>
    Friend Shared Function Import(ByVal vVF As clsVF, ByVal vstrExcelPathFile As String, ByVal vstrDestPathFile As String, ByRef rstrNewFile As String, ByVal vLangInfos As clsLangInfos) As String

        MousePointerHourglass()
        Dim dcol As DataColumn
        ' Import options start from fixed values; clsExOpt is passed to ImportInfo and ImportCont,
        ' and its allow flags and special settings are read at the end.
        Dim clsExOpt As New clsExcelOpt(True, True, False, True, True, True, clsVF.menuSpecialSettings.None, Nothing)

        Dim log As New clsToolsLog, clsExCols As clsExcelVocColumns, strTableType As String

        ' These strings only build the help text listing the valid column markers for the error
        ' messages.
        Dim strCatHeader1 As String = Ty("Name§04396§")
        Dim strCatHeader2 As String = "(ID), (T1), (W1), (W1+), (S1), (S1+), (T2), (W2), (W2+), (S2), (S2+)"
        Dim strMsg As String
        strTableType = mstrCOL_CAT_REF_X & strCatHeader1 & "), (LIST_ID " & strCatHeader1 & "), (ALIAS " & strCatHeader1 & "), (NUM " & strCatHeader1 & "), (TEXT " & strCatHeader1 & ")"

        ' Existing entries and category tables are removed before any sheet is read, so they are
        ' already gone even if the import returns early.
        ClearVF(vVF)
        clsExCols = New clsExcelVocColumns

        Dim nvocErr As String = "", dtabInfo As DataTable

        'ImportInfo:
        dtabInfo = DataTableOfExcelFile(vstrExcelPathFile, "Info", True, True, nvocErr)
        ' Without an Info sheet the import stops only when vVF has no dataset; otherwise it goes
        ' on with the vocabulary alone.
        If dtabInfo Is Nothing Then
            If vVF.mdset Is Nothing Then
                MousePointerDefault()
                log.AppendLineVoc(clsToolsLog.menuType.Err, 0, nvocErr) 'the error of the info sheet is also returned in nvocErr
                Return log.ToText
            Else
                'no import of information is done, only treatment of vocabulary entries
            End If
        Else
            clsExCols.mdtabInfo = dtabInfo
            Dim strCol As String
            ' Info columns are matched by caption substrings. Comment columns are skipped, and any
            ' other column is logged as an error.
            For Each dcol In dtabInfo.Columns
                strCol = dcol.Caption
                If InStr(strCol, mstrCOL_INFO_KEY) > 0 Then
                    clsExCols.mdcolInfoKey = dcol
                ElseIf InStr(strCol, mstrCOL_INFO_VALUE) > 0 Then
                    clsExCols.mdcolInfoValue = dcol
                ElseIf InStr(strCol, mstrCOL_COMMENT) > 0 Then
                    'just ignore
                Else
                    strMsg = Tx(Ty("Spaltentitel '~1': Spaltentyp unbekannt! Die Spalte konnte nicht eingelesen werden.§04397§"), strCol)
                    strMsg = strMsg & " " & Tx(Ty("Bitte kennzeichnen Sie den Spaltentyp der Spalten in der Titelzeile mit den Zusätzen ~1 und ~2.§04398§"), mstrCOL_INFO_KEY, mstrCOL_INFO_VALUE)
                    strMsg = strMsg & " " & Tx(Ty("Kommentarspalten, die beim Einlesen ignoriert werden sollen, kennzeichnen Sie bitte mit dem Zusatz ~1.§04399§"), mstrCOL_COMMENT)
                    log.AppendLineInfo(clsToolsLog.menuType.Err, 0, strMsg)
                End If
            Next dcol
            ' If the key or value column is missing, mdtabInfo is cleared before ImportInfo is
            ' called.
            If clsExCols.mdcolInfoKey Is Nothing Then
                log.AppendLineInfo(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz '~1' im Spaltentitel!§04400§"), mstrCOL_INFO_KEY))
                clsExCols.mdtabInfo = Nothing
            End If
            If clsExCols.mdcolInfoValue Is Nothing Then
                log.AppendLineInfo(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz '~1' im Spaltentitel!§04401§"), mstrCOL_INFO_VALUE))
                clsExCols.mdtabInfo = Nothing
            End If

            clsExCols.ImportInfo(vVF, vstrDestPathFile, log, clsExOpt, rstrNewFile, vLangInfos)
        End If

        'ImportHeader:
        Dim dtabVoc As DataTable = DataTableOfExcelFile(vstrExcelPathFile, "Voc", True, True, nvocErr)
        ' A missing Voc sheet ends the import, returning the log with the error from
        ' DataTableOfExcelFile.
        If dtabVoc Is Nothing Then
            MousePointerDefault()
            log.AppendLineVoc(clsToolsLog.menuType.Err, 0, nvocErr)
            Return log.ToText
        Else
            clsExCols.mdtabVoc = dtabVoc
        End If

        Dim strColCaption As String
        ' The first marker found decides a column's role, so the order of tests matters. "(ID)" is
        ' tested before the category prefixes, and "(T1)" before "(W1)".
        For Each dcol In dtabVoc.Columns
            strColCaption = dcol.Caption
            If InStr(strColCaption, mstrCOL_ID) > 0 Then
                clsExCols.mdcolID = dcol
            ElseIf InStr(strColCaption, mstrCOL_CAT_REF_X) > 0 Then
                clsExCols.AddCat(dcol, strColCaption, log)
            ElseIf InStr(strColCaption, mstrCOL_CAT_REF_ID_X) > 0 Then
                clsExCols.AddCat(dcol, strColCaption, log)
            ElseIf InStr(strColCaption, mstrCOL_CAT_ATTR_X) > 0 Then
                clsExCols.AddCat(dcol, strColCaption, log)
            ElseIf InStr(strColCaption, mstrCOL_CAT_NUM_X) > 0 Then
                clsExCols.AddCat(dcol, strColCaption, log)
            ElseIf InStr(strColCaption, mstrCOL_CAT_TEXT_X) > 0 Then
                clsExCols.AddCat(dcol, strColCaption, log)
            ElseIf InStr(strColCaption, mstrCOL_L1_TEMPLATE) > 0 Then
                clsExCols.mdcolL1Template = dcol
            ElseIf InStr(strColCaption, mstrCOL_L1_WRD) > 0 Then
                clsExCols.mdcolL1Wrd = dcol
            ElseIf InStr(strColCaption, mstrCOL_L1_WRD_ADD) > 0 Then
                clsExCols.mdcolL1WrdAdd = dcol
            ElseIf InStr(strColCaption, mstrCOL_L1_PHR) > 0 Then
                clsExCols.mdcolL1Phr = dcol
            ElseIf InStr(strColCaption, mstrCOL_L1_PHR_ADD) > 0 Then
                clsExCols.mdcolL1PhrAdd = dcol
            ElseIf InStr(strColCaption, mstrCOL_L2_TEMPLATE) > 0 Then
                clsExCols.mdcolL2Template = dcol
            ElseIf InStr(strColCaption, mstrCOL_L2_WRD) > 0 Then
                clsExCols.mdcolL2Wrd = dcol
            ElseIf InStr(strColCaption, mstrCOL_L2_WRD_ADD) > 0 Then
                clsExCols.mdcolL2WrdAdd = dcol
            ElseIf InStr(strColCaption, mstrCOL_L2_PHR) > 0 Then
                clsExCols.mdcolL2Phr = dcol
            ElseIf InStr(strColCaption, mstrCOL_L2_PHR_ADD) > 0 Then
                clsExCols.mdcolL2PhrAdd = dcol
            ElseIf InStr(strColCaption, mstrCOL_COMMENT) > 0 Then
                'just ignore
            Else
                strMsg = Tx(Ty("Spaltentitel '~1': Spaltentyp unbekannt! Die Spalte konnte nicht eingelesen werden.§04402§"), strColCaption)
                strMsg = strMsg & " " & Tx(Ty("Bitte kennzeichnen Sie den Spaltentyp jeder Spalte in der Titelzeile mit einem der folgenden Zusätze: ~1; ~2.§04403§"), strCatHeader2, strTableType)
                strMsg = strMsg & " " & Tx(Ty("Kommentarspalten, die beim Einlesen ignoriert werden sollen, kennzeichnen Sie bitte mit dem Zusatz ~1.§04404§"), mstrCOL_COMMENT)
                log.AppendLineVoc(clsToolsLog.menuType.Err, 0, strMsg)
            End If

        Next dcol

        ' Missing word columns are only logged; the import continues with the columns it found.
        If clsExCols.mdcolL1Wrd Is Nothing Then
            log.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte für die Stichwörter von Sprache 1 konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04405§"), mstrCOL_L1_WRD))
        End If
        If clsExCols.mdcolL2Wrd Is Nothing Then
            log.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte für die Stichwörter von Sprache 2 konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04406§"), mstrCOL_L2_WRD))
        End If

        ' Phrase columns are expected for both languages or for neither; a single one is logged as
        ' an error.
        If clsExCols.mdcolL1Phr Is Nothing And Not clsExCols.mdcolL2Phr Is Nothing Then
            log.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte für die Sätze von Sprache 1 konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04407§"), mstrCOL_L1_PHR))
        End If
        If Not clsExCols.mdcolL1Phr Is Nothing And clsExCols.mdcolL2Phr Is Nothing Then
            log.AppendLineVoc(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte für die Sätze von Sprache 2 konnte nicht identifiziert werden! Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04408§"), mstrCOL_L2_PHR))
        End If

        ' A phrase "+" column without its phrase column is logged as a warning.
        If Not clsExCols.mdcolL1PhrAdd Is Nothing And clsExCols.mdcolL1Phr Is Nothing Then
            log.AppendLineVoc(clsToolsLog.menuType.Warning, 0, clsExCols.mdcolL1PhrAdd, Tx(Ty("Die Spalte für die Satz-Anmerkungen von Sprache 1 wird ignoriert, da keine Spalte für die Sätze von Sprache 1 identifiziert werden konnte. Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04409§"), mstrCOL_L1_PHR))
        End If
        If Not clsExCols.mdcolL2PhrAdd Is Nothing And clsExCols.mdcolL2Phr Is Nothing Then
            log.AppendLineVoc(clsToolsLog.menuType.Warning, 0, clsExCols.mdcolL2PhrAdd, Tx(Ty("Die Spalte für die Satz-Anmerkungen von Sprache 2 wird ignoriert, da keine Spalte für die Sätze von Sprache 2 identifiziert werden konnte. Bitte kennzeichnen Sie diese Spalte mit dem Zusatz ~1 im Spaltentitel!§04410§"), mstrCOL_L2_PHR))
        End If

        Dim i As Integer, clsCatCol As clsExcelCatColumns, strTableName As String
        ' All category headers are read and all their tables created in vVF before any category
        ' content is imported in the second loop.
        For i = 1 To clsExCols.mintNCatColumns
            clsCatCol = clsExCols.mCatColumns(i)
            clsCatCol.ImportHeader(vstrExcelPathFile, log)
            vVF.NewTable(clsCatCol.mCat.mstrTableName, clsCatCol.mCat.meintTableType, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Show, True, Nothing)
        Next i

        For i = 1 To clsExCols.mintNCatColumns
            clsCatCol = clsExCols.mCatColumns(i)
            clsCatCol.ImportCont(vVF, log)
            strTableName = clsCatCol.mCat.mstrTableName
            If clsCatCol.mCat.meintTableType = genuFT.SelRef Then
                ' For list categories, references in the index and sort-tutorial settings are
                ' rewritten to point at the category's own table. For table "Unit", "{Voc.[Unit]}"
                ' becomes "{Unit.[Unit]}".
                vVF.mstrSetChapDir = SReplace(vVF.mstrSetChapDir, "{Voc.[" & strTableName & "]}", "{" & strTableName & ".[" & strTableName & "]}", False)
                vVF.mstrSetSortTut = SReplace(vVF.mstrSetSortTut, "{Voc.[" & strTableName & "]}", "{" & strTableName & ".[" & strTableName & "]}", False)
            End If
        Next i

        ' Entries are imported after all category tables exist and have content; clsExCols is
        ' disposed right after.
        clsExCols.ImportCont(vVF, log, clsExOpt)
        clsExCols.Dispose()
        ImportCalcTrainCont(vVF, log, clsExOpt.meintSpecialSettings)

        ' The import can only switch these permissions off; it never sets them to True here.
        If Not clsExOpt.mblnAllowTranslation Then
            vVF.AllowTranslation = False
        End If
        If Not clsExOpt.mblnAllowDictation Then
            vVF.AllowDictation = False
        End If
        If Not clsExOpt.mblnAllowRecognizer Then
            vVF.AllowRecognizer = False
        End If

        ' Both timestamps are set to the same moment of import.
        vVF.mdtmDateTimeChanged = Now
        vVF.mdtmDateTimeChangedIndex = Now

        log.AppendCount()
        MousePointerDefault()
        Return log.ToText

    End Function

    ''' <summary>
    ''' Recomputes training content after an import and resets the training type string, then
    ''' applies the special-settings profile read from the workbook.
    ''' </summary>
    Private Shared Sub ImportCalcTrainCont(ByVal vVF As clsVF, ByVal vLog As clsToolsLog, ByVal veintSpecialSettings As clsVF.menuSpecialSettings)

        vVF.CalcTrainCont()

        ' Twenty characters, ten "1" followed by ten "0".
        vVF.mstrTrainTypes = New String("1"c, 10) & New String("0"c, 10)

        Select Case veintSpecialSettings
            ' The Mid statement changes characters 7 and 8 (1-based) to "0", so the first ten
            ' become "1111110011"; the table orientation is also set to vertical.
            Case clsVF.menuSpecialSettings.VerbTables
                vVF.ResetUnitOpt(False, clsUnitOptSpecific.menuSpecialVF.VerbTables)
                vVF.ResetUnitOptCont(False, clsUnitOptCommon.menuSpecialVF.VerbTables)
                vVF.ResetUnitOptCont(True, clsUnitOptCommon.menuSpecialVF.VerbTables)
                Mid(vVF.mstrTrainTypes, 8) = "0"
                Mid(vVF.mstrTrainTypes, 7) = "0"
                vVF.mblnTableOrientationVertical = True
            Case clsVF.menuSpecialSettings.None
            ' Any other settings value is reported through UnexpectedCase.
            Case Else
                UnexpectedCase("")
        End Select

    End Sub

    ''' <summary>
    ''' Empties a vocabulary file. All rows of mdtabVoc are removed, the counters are recomputed,
    ''' and every category table is deleted. Without a dataset it does nothing.
    ''' </summary>
    Friend Shared Sub ClearVF(ByVal vVF As clsVF)

        If vVF.mdset Is Nothing Then Exit Sub

        ' The category list is taken before any deletion, so it still names every table that has
        ' to be removed.
        Dim mCats As New clsCats, intSel As Integer
        mCats.Calc(vVF)

        vVF.mdtabVoc.Clear()
        vVF.CalcNVoc()
        vVF.CalcVocIDMax()

        For intSel = 1 To mCats.Count
            vVF.DeleteTable(mCats.mCat(intSel).mstrTableName, Nothing)
        Next

        ' The voc fields are recomputed once, after all category tables are gone.
        vVF.CalcVocFields()

    End Sub

End Class
