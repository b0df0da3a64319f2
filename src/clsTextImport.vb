' Turns a layout pattern of bracketed field captions, literal delimiter text and curly-brace
' groups into a list of clsTextImportElem. It checks that each element can be delimited, then cuts
' a source text into entries written to mVF.mdtabVoc. GetFromFrm must run first (options,
' separators, styles, elements), then one SetSource method, then Start. Start steps from element
' to element via the search tables built by CalcSearch, gathers each entry in a clsTextImportEntry
' and commits it through StartUpdateDRow. StartVText rewrites entry-language fields into tagged
' lines, parking marked sections in one-character placeholders meanwhile; mrtfTemp, made by
' ReadSourceText, serves StartCalcStyString until DisposeRTF.
Imports System.Text

Friend Class clsTextImport

#Region "deklarationen"

    ''' <summary>
    ''' Single control characters that stand in for text while StartVText rewrites a field. MED and
    ''' ADD mark where extracted med and add sections go back in, ENTER replaces each line break,
    ''' and PAR and TAB briefly hold "[par]" and "[tab]" while StartVTextSep normalises separators.
    ''' Reinsertion pairs the n-th placeholder in the text with the n-th extracted section, so a
    ''' literal occurrence of the same character in the source counts as a placeholder too.
    ''' </summary>
    Private Const mchrMED_TEMP As Char = vbNullChar
    Private Const mchrADD_TEMP As Char = ChrW(1)
    Private Const mchrENTER_TEMP As Char = ChrW(2)
    Private Const mchrPAR_TEMP As Char = ChrW(3)
    Private Const mchrTAB_TEMP As Char = ChrW(4)
    ''' <summary>
    ''' Length of one placeholder as a string, which is 1. It is used to step past a placeholder and
    ''' to cut it off when sections are reinserted.
    ''' </summary>
    Private Shared mintMED_TEMP_LEN As Integer = CStr(mchrMED_TEMP).Length
    Private Shared mintADD_TEMP_LEN As Integer = CStr(mchrADD_TEMP).Length
    ''' <summary>
    ''' Separator list used when gAccess.ImportTextFileSep is off. "[par]" and "[tab]" are matched
    ''' as literal text, so a field that already contains these tags is also split there, and the
    ''' tag ends up in the separator text.
    ''' </summary>
    Private Shared mstrMAIN_TEXT_SEPS_DEFAULT() As String = {", ", "; ", " / ", "[par]", "[tab]"}
    ''' <summary>
    ''' Items inside one add section are split at this string. StartVTextAddExtract also appends it
    ''' to each section, so the last item ends with a separator like the others.
    ''' </summary>
    Private Shared mstrADD_TEXT_SEPS() As String = {"; "}
    ''' <summary>
    ''' Style index that AppendText gives to separator text (mintSTY_IND_SEP) and to med text
    ''' (mintSTY_IND_MED); both carry the same value.
    ''' </summary>
    Private Shared mintSTY_IND_SEP As Integer = 65535
    Private Shared mintSTY_IND_MED As Integer = 65535
    Private Const mintSTY_IND_DEFAULT As Integer = 0
    ''' <summary>
    ''' Paired by index with mstrPROTECED_REPL. When mblnSepProtectedSpace is set, an underscore
    ''' typed in place of a space, as in "a,_b", keeps the separator search for ", " from splitting
    ''' there. After splitting, StartVText turns ",_" back into ", ". SepProtectedCaption lists the
    ''' FIND side for display.
    ''' </summary>
    Private Shared mstrPROTECED_FIND() As String = {",_", ";_", "_/_", "_//_", "_-_"}
    Private Shared mstrPROTECED_REPL() As String = {", ", "; ", " / ", " // ", " - "}

    ''' <summary>
    ''' Set in GetFromFrm from vAct and vAct.mVF. StartUpdateDRow reads and updates mVF's voc table
    ''' and id counters, and adds filter/sort records through mAct.
    ''' </summary>
    Private mAct As clsAct
    Private mVF As clsVF

    ''' <summary>
    ''' In overwrite mode Start reuses the rows of this selection's voc ids, in selection order.
    ''' </summary>
    Private mSelection As clsSelection

    ''' <summary>
    ''' Per style index flags filled by CalcBracketSupport and passed to TagsEmbracePos in
    ''' StartVTextSep. An array is set to Nothing when every style supports that bracket kind.
    ''' </summary>
    Private mblnStySupportsRoundBrackets() As Boolean
    Private mblnStySupportsSquareBrackets() As Boolean

    ''' <summary>
    ''' Only set when the form shows them and cboControls index 1 is chosen. Start then imports just
    ''' the text after the first occurrence of mstrFirst and before the next mstrLast.
    ''' </summary>
    Private mstrFirst As String
    Private mstrLast As String
    ''' <summary>
    ''' True when the form's append option is off; Start then writes into the selected rows before
    ''' creating new ones.
    ''' </summary>
    Private mblnOverwrite As Boolean
    ''' <summary>
    ''' Begin/end mark pairs read from the style combos. StartVText and its helpers act on a pair
    ''' only when both halves are non-empty; the add pair alone falls back to " (" and ")".
    ''' </summary>
    Private mstrGapMark1 As String
    Private mstrGapMark2 As String
    Private mstrMedMark1 As String
    Private mstrMedMark2 As String
    ''' <summary>
    ''' Combo index of the med mark style; when it is 0 or more, a space in front of a med section
    ''' is removed together with the section.
    ''' </summary>
    Private mintMedMarkStyle As Integer
    ''' <summary>
    ''' When False, StartVTextAddExtract returns an empty string and add sections stay in the text
    ''' as written.
    ''' </summary>
    Private mblnShowAddAdd As Boolean
    Private mstrAddMark1 As String
    Private mstrAddMark2 As String
    ''' <summary>
    ''' Turns on line splitting at separators for word fields in StartVText.
    ''' </summary>
    Private mblnUseSep As Boolean

    ''' <summary>
    ''' Only True when appending, see GetFromFrm; it is handed to clsTextImportFlags, which judges
    ''' twins.
    ''' </summary>
    Private mblnAvoidTwins As Boolean

    ''' <summary>
    ''' mstrMainTextSeps holds every string that splits a word field into lines, the paragraph and
    ''' tab separators included. mstrParSeps and mstrTabSeps are the subsets that become "[par]" or
    ''' "[tab]". mstrNumSeps holds bullet strings such as "- " that StartVTextSepNum absorbs into a
    ''' separator.
    ''' </summary>
    Private mstrMainTextSeps() As String
    Private mstrParSeps() As String
    Private mstrTabSeps() As String
    Private mstrNumSeps() As String
    ''' <summary>
    ''' First index is a menuSepType1 value, second a menuSepType2 value; only second indices 0 to 2
    ''' are ever read.
    ''' </summary>
    Private mblnSepNum(3, 3) As Boolean
    ''' <summary>
    ''' UsePar makes numbering after a separator start a "[par]" line. UseTrim is passed to VEntry
    ''' when the entry text is built. UseSrt inserts "[srt]" after a matching keyword prefix.
    ''' </summary>
    Private mblnSepNumUsePar As Boolean
    Private mblnSepUseTrim As Boolean
    Private mblnSepProtectedSpace As Boolean
    Private mblnSepUseSrt As Boolean

    ''' <summary>
    ''' 1-based parallel arrays of the checked import styles: the style, its index as a char
    ''' (clsStyString keeps one such char per text character) and its font size at that index. Index
    ''' 0 is never filled by GetFromFrm and serves as the "no match" value in StartCalcStyString.
    ''' </summary>
    Private mStyImport() As clsSty
    Private mchrStyImportInd() As Char
    Private msngStyImportSize() As Single
    Private mintNStyImport As Integer

    ''' <summary>
    ''' 1-based list of the checked style properties; StartCalcStyString requires a character to
    ''' match all of them.
    ''' </summary>
    Private meintStyProp() As clsTextFileStyProp.menuType
    Private mintNStyProp As Integer

    ''' <summary>
    ''' 1-based. mintNElem is the number in use and mintMElem the capacity, which grows five slots
    ''' past the count. Element 1 and element mintNElem are the "{" and "}" that GetFromFrm wraps
    ''' around the layout.
    ''' </summary>
    Private mElem() As clsTextImportElem
    Private mintNElem As Integer
    Private mintMElem As Integer

    Private meintSource As menuSource
    Private meintSourceFormat As menuSourceFormat
    Private mstrSourcePF As String
    Private mblnEnforcePlainText As Boolean
    Private mstrSourceText As String
    ''' <summary>
    ''' Holds the RTF source while per-character styles are needed, so StartCalcStyString can read
    ''' font and colour per character; in every other case ReadSourceText frees it at once.
    ''' </summary>
    Private mrtfTemp As RichTextBox
    ''' <summary>
    ''' Style index char given to every character of a plain-text source. It is vbNullChar unless an
    ''' RTF source has exactly one checked import style.
    ''' </summary>
    Private mchrStyDefault As Char
    ''' <summary>
    ''' Tell StartCalcStyString which RichTextBox properties must be read for each character.
    ''' </summary>
    Private mblnStyFontUsed As Boolean
    Private mblnStyColorUsed As Boolean

    ''' <summary>
    ''' Equal to the member counts of menuSepType1 and menuSepType2.
    ''' </summary>
    Private Const mintN_SEP_TYPE1 As Integer = 4
    Private Const mintN_SEP_TYPE2 As Integer = 3

    Friend Enum menuSource
        Clipboard
        File
        Text
    End Enum

    ''' <summary>
    ''' With Auto, SetSourceFile checks for the UTF-8 signature and lets StreamReader detect the
    ''' encoding, falling back to Encoding.Default.
    ''' </summary>
    Friend Enum menuEncoding
        Auto
        ANSI
        Unicode
        UnicodeBigEndian
        UTF8
    End Enum

    Friend Enum menuSourceFormat
        PlainText
        RTF
    End Enum

    ''' <summary>
    ''' Numbering kinds recognised by StartVTextSepNum: digits, one lower-case letter, and capital
    ''' or small Roman numerals from one to twelve. Used as the first index of mblnSepNum.
    ''' </summary>
    Friend Enum menuSepType1
        D123
        Abc
        RomanCap
        RomanSm
    End Enum

    ''' <summary>
    ''' What surrounds the number: a trailing dot ("3."), a trailing bracket ("3)") or both brackets
    ''' ("(3)"). Used as the second index of mblnSepNum.
    ''' </summary>
    Friend Enum menuSepType2
        Dot
        Brack
        Bracks
    End Enum

#End Region

#Region "dispose"

    ''' <summary>
    ''' Drops all references and disposes the element objects. mrtfTemp is left to DisposeRTF, which
    ''' Start calls on both its normal and its exception exit.
    ''' </summary>
    Friend Sub Dispose()

        mAct = Nothing
        mVF = Nothing
        mblnStySupportsRoundBrackets = Nothing
        mblnStySupportsSquareBrackets = Nothing
        mSelection = Nothing

        Dim i As Integer

        With Me
            For i = 1 To .mintNStyImport
                mStyImport(i) = Nothing
            Next
            .mintNStyImport = 0
            mStyImport = Nothing
            mchrStyImportInd = Nothing
            msngStyImportSize = Nothing
            .mintNStyProp = 0
            meintStyProp = Nothing
            For i = 1 To .mintNElem
                If mElem(i) IsNot Nothing Then
                    mElem(i).Dispose()
                    mElem(i) = Nothing
                End If
            Next i
            .mintNElem = 0
            mElem = Nothing
            mstrSourceText = Nothing
        End With

    End Sub

    ''' <summary>
    ''' Disposes mrtfTemp if present and clears it; exceptions during disposal are swallowed, so
    ''' both of Start's exits can call it unconditionally.
    ''' </summary>
    Private Sub DisposeRTF()

        Try
            If mrtfTemp IsNot Nothing Then
                mrtfTemp.Dispose()
                mrtfTemp = Nothing
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

#Region "GetFromFrm"

    ''' <summary>
    ''' Reads every import option from the form and turns the layout text txtCont into mElem, then
    ''' checks that Start can find each element. Returns Nothing when the layout is usable;
    ''' otherwise it returns a clsTextImportError with a message plus a start and length for
    ''' highlighting. Checks run in this order: a missing field, brace and caption errors while
    ''' tokenising, duplicate delimiters, elements without a leading string, an element with no
    ''' delimiter to its successor, and an unclear entry start.
    ''' </summary>
    Friend Function GetFromFrm(frm As uctTextFile, vAct As clsAct, vFields As clsTextFileFields, vSelection As clsSelection) As clsTextImportError

        Dim i As Integer
        Dim j As Integer
        Dim arrintLevelStack() As Integer
        Dim intHighestLevel As Integer
        Dim intSearchStartPos2 As Integer
        Dim intGroupID As Integer
        Dim intPrefixPos2 As Integer
        Dim intPrefixPos As Integer
        Dim strSearchString As String
        Dim strCaption As String
        Dim blnCaptionOK As Boolean
        Dim intI0 As Integer
        Dim sf As clsTextFileField
        Dim j2 As Integer
        Dim selem As clsTextImportElem
        Dim k As clsTextImportSearch
        Dim intSuchPos As Integer
        Dim intNSchritte As Integer
        Dim intN As Integer
        Dim strFehler As String
        Dim se As clsTextImportElem
        Dim sFehlerElem As clsTextImportElem
        Dim sFehlerSearch As clsTextImportSearch
        Dim intI_Temp As Integer
        Dim n As clsTextImportElem
        Dim sNext As clsTextImportElem
        Dim strText As String
        Dim j3 As Integer

        ' These fields are shared by all later calls; CalcBracketSupport reads mVF and must
        ' therefore come after its assignment.
        mAct = vAct
        mVF = vAct.mVF
        mSelection = vSelection

        CalcBracketSupport()
        mblnOverwrite = Not BlnOfOpt(frm.optAppend)
        ' Twin avoidance is used only when entries are added; in overwrite mode it is always off.
        mblnAvoidTwins = BlnOfChk(frm.chkAvoidTwins) And Not mblnOverwrite
        If gAccess.ImportTextFileSep Then
            mblnUseSep = True
        Else
            mblnUseSep = BlnOfChk(frm.chkUseSep)
        End If
        mblnShowAddAdd = BlnOfChk(frm.chkShowAddAdd)
        mintMedMarkStyle = frm.cboMedMarkStyle.SelectedIndex

        strText = frm.txtCont.Text
        If frm.ShowFirstLast And frm.cboControls.SelectedIndex = 1 Then
            mstrFirst = uctTextFile.ChangeText(frm.txtFirst.Text)
            mstrLast = uctTextFile.ChangeText(frm.txtLast.Text)
        Else
            mstrFirst = ""
            mstrLast = ""
        End If

        frm.GetCboMarkStyleBeginAndEnd(uctTextFile.menuMarkType.Gap, mstrGapMark1, mstrGapMark2, False)
        frm.GetCboMarkStyleBeginAndEnd(uctTextFile.menuMarkType.Med, mstrMedMark1, mstrMedMark2, False)
        frm.GetCboMarkStyleBeginAndEnd(uctTextFile.menuMarkType.Add, mstrAddMark1, mstrAddMark2, True)
        ' With an empty begin or end mark, the add pair falls back to " (" and ")", so add
        ' sections are recognised whenever mblnShowAddAdd is on.
        If String.IsNullOrEmpty(mstrAddMark1) Or String.IsNullOrEmpty(mstrAddMark2) Then
            mstrAddMark1 = " ("
            mstrAddMark2 = ")"
        End If

        ' A layout without "[" has no field at all; the error highlights the whole layout text.
        If String.IsNullOrEmpty(strText) OrElse InStr(strText, "[") = 0 Then
            Return New clsTextImportError(Ty("Bitte geben Sie an, wie die Textdatei aufgebaut ist, aus der Sie V+einträge importieren möchten!§03434§") & vbNewLine & vbNewLine _
                                          & Ty("Klicken Sie dazu in das Feld 'Aufbau' in der Registerkarte 'Aufbau' und klicken Sie in der Liste 'Element einfügen' nacheinander die Elemente an, aus denen ein V+eintrag in der Textdatei aufgebaut ist.§03435§") & " " _
                                          & Ty("(Z.B. erst die fremdsprachigen Stichwörter, dann ein Tabulator <TAB>, dann die deutschen Stichwörter, dann ein Zeilenvorschub <ENTER>)§03436§"), 0, Len(frm.txtCont.Text))
        End If
        ' Wrapping in braces makes the whole layout one group: element 1 is always this "{", the
        ' last element always this "}", and both get group id 0. Example: "[A]<TAB>[B]<ENTER>"
        ' becomes "{[A]<TAB>[B]<ENTER>}", giving the elements "{", "[A]" with an empty prefix,
        ' "[B]" with prefix TAB, and "}" with prefix CRLF.
        strText = "{" & strText & "}"
        'arbeit mit den texten ist ab jetzt einfacher

        If gAccess.ImportTextFileSep Then
            mstrMainTextSeps = Nothing
            mstrMainTextSeps = AddSep(mstrMainTextSeps, frm.chkSepWrdComma)
            mstrMainTextSeps = AddSep(mstrMainTextSeps, frm.chkSepWrdSemiColon)
            mstrMainTextSeps = AddSep(mstrMainTextSeps, frm.chkSepWrdSlash)
            mstrMainTextSeps = AddSep(mstrMainTextSeps, frm.chkSepWrdOther, frm.txtSepWrdOther)
            mstrParSeps = Nothing
            mstrParSeps = AddSep(mstrParSeps, frm.chkSepParSlash)
            mstrParSeps = AddSep(mstrParSeps, frm.chkSepParParMark)
            mstrParSeps = AddSep(mstrParSeps, frm.chkSepParTag)
            mstrParSeps = AddSep(mstrParSeps, frm.chkSepParOther, frm.txtSepParOther)
            mstrMainTextSeps = AddSep(mstrMainTextSeps, mstrParSeps)
            mstrTabSeps = Nothing
            mstrTabSeps = AddSep(mstrTabSeps, frm.chkSepTabMinus)
            mstrTabSeps = AddSep(mstrTabSeps, frm.chkSepTabFwd)
            mstrTabSeps = AddSep(mstrTabSeps, frm.chkSepTabTag)
            mstrTabSeps = AddSep(mstrTabSeps, frm.chkSepTabOther, frm.txtSepTabOther)
            mstrMainTextSeps = AddSep(mstrMainTextSeps, mstrTabSeps)
            ' Rows follow menuSepType1 (digits, letter, capital Roman, small Roman); columns
            ' follow menuSepType2 (dot, bracket, both brackets).
            mblnSepNum(0, 0) = BlnOfChk(frm.chkSepNum123Dot)
            mblnSepNum(0, 1) = BlnOfChk(frm.chkSepNum123Brack)
            mblnSepNum(0, 2) = BlnOfChk(frm.chkSepNum123Bracks)
            mblnSepNum(1, 0) = BlnOfChk(frm.chkSepNumAbcDot)
            mblnSepNum(1, 1) = BlnOfChk(frm.chkSepNumAbcBrack)
            mblnSepNum(1, 2) = BlnOfChk(frm.chkSepNumAbcBracks)
            mblnSepNum(2, 0) = BlnOfChk(frm.chkSepNumRomanCapDot)
            mblnSepNum(2, 1) = BlnOfChk(frm.chkSepNumRomanCapBrack)
            mblnSepNum(2, 2) = BlnOfChk(frm.chkSepNumRomanCapBracks)
            mblnSepNum(3, 0) = BlnOfChk(frm.chkSepNumRomanSmDot)
            mblnSepNum(3, 1) = BlnOfChk(frm.chkSepNumRomanSmBrack)
            mblnSepNum(3, 2) = BlnOfChk(frm.chkSepNumRomanSmBracks)
            mstrNumSeps = Nothing
            ' Bullets are fixed strings, so they are added without the a/b stripping.
            If BlnOfChk(frm.chkSepNumMinus) Then mstrNumSeps = AddSep(mstrNumSeps, "- ", False)
            If BlnOfChk(frm.chkSepNumPlus) Then mstrNumSeps = AddSep(mstrNumSeps, "+ ", False)
            If BlnOfChk(frm.chkSepNumAsterisk) Then mstrNumSeps = AddSep(mstrNumSeps, "* ", False)
            mstrNumSeps = AddSep(mstrNumSeps, frm.chkSepNumOther, frm.txtSepNumOther)
            mblnSepNumUsePar = BlnOfChk(frm.chkSepNumUsePar)
            mblnSepUseTrim = BlnOfChk(frm.chkSepUseTrim)
            mblnSepProtectedSpace = BlnOfChk(frm.chkSepProtectedSpace)
            mblnSepUseSrt = BlnOfChk(frm.chkSepUseSrt)
        Else
            ' Defaults: the shared default separator list, no paragraph, tab, numbering or bullet
            ' separators, and trimming and protected spaces switched on.
            mstrMainTextSeps = mstrMAIN_TEXT_SEPS_DEFAULT
            mstrParSeps = Nothing
            mstrTabSeps = Nothing
            ReDim mblnSepNum(3, 2)
            mstrNumSeps = Nothing
            mblnSepNumUsePar = False
            mblnSepUseTrim = True
            mblnSepProtectedSpace = True
            mblnSepUseSrt = False
        End If


        ' The arrays are sized to the number of listed styles, so every checked style fits from
        ' index 1; unchecked ones are skipped. Each style's index in mVF.Stys is stored as a char
        ' through ChrW.
        j = frm.lstStyleImport.Items.Count
        ReDim mStyImport(j)
        ReDim mchrStyImportInd(j)
        ReDim msngStyImportSize(j)
        mintNStyImport = 0
        For i = 0 To frm.lstStyleImport.Items.Count - 1
            If Not frm.lstStyleImport.GetItemChecked(i) Then
                Continue For
            End If
            mintNStyImport += 1
            mStyImport(mintNStyImport) = frm.lstStyleImport.Items(i)
            intI0 = mVF.Stys.StyIndOfSty(mStyImport(mintNStyImport), 0)
            mchrStyImportInd(mintNStyImport) = ChrW(intI0)
            msngStyImportSize(mintNStyImport) = mVF.Stys.StyToFontSize(intI0, 0, False)
        Next i
        ' Checked properties are stored in list order, and StartCalcStyString compares them in
        ' that order.
        ReDim meintStyProp(frm.lstStyleImportProps.Items.Count)
        mintNStyProp = 0
        For i = 0 To frm.lstStyleImportProps.Items.Count - 1
            If Not frm.lstStyleImportProps.GetItemChecked(i) Then
                Continue For
            End If
            mintNStyProp += 1
            meintStyProp(mintNStyProp) = CType(frm.lstStyleImportProps.Items(i), clsTextFileStyProp).meintType
        Next i

        ' Each pass finds the next "{", "[" or "}" after position j and makes one element from it.
        ' The element's prefix is the literal text between the previous token and this one.
        ' arrintLevelStack(level) holds the group id of the open brace at that level, so "[...]"
        ' and "}" inherit the id of their innermost "{". A "{" records the level outside it, a "}"
        ' the level inside it.
        ReDim arrintLevelStack(8)
        mintNElem = 0
        j = 0
        intHighestLevel = 0
        intGroupID = 0
        Do
            strCaption = ""
            selem = New clsTextImportElem
            intSearchStartPos2 = NextSd(j + 1, strText, "{&[&}", False, strCaption)
            If intSearchStartPos2 > 0 Then
                With selem
                    .mintTxtPosPrefix = j + 1
                    .mintTxtPosElemMin = intSearchStartPos2
                    .mintTxtPosElemMax = intSearchStartPos2
                End With
                If intSearchStartPos2 - j - 1 > 0 Then
                    selem.mstrPrefix = Mid(strText, j + 1, intSearchStartPos2 - j - 1)
                Else
                    selem.mstrPrefix = ""
                End If
                ' The first character of strCaption decides which kind of token was found.
                strSearchString = Left(strCaption, 1)
                If strSearchString = "{" Then
                    With selem
                        .mstrField = "{"
                        .mstrCaption = "{"
                        .mintGroupLevel = intHighestLevel
                    End With
                    intHighestLevel += 1
                    ' At most eight levels, the outer wrapper included, which is why the message
                    ' offers seven to the user; arrintLevelStack has slots up to index 8.
                    If intHighestLevel > 8 Then
                        Return New clsTextImportError(Tx(Ty("Mehr als ~1 Ebenen von geschweiften Klammern sind nicht erlaubt!§03437§"), CultStr(7)), -1, -1)
                    End If
                    ' A "{" takes a fresh group id. intGroupID counts up over the whole layout, so
                    ' sibling groups get distinct ids too.
                    selem.mintGroupID = intGroupID
                    arrintLevelStack(intHighestLevel) = selem.mintGroupID
                    intGroupID += 1
                    j = intSearchStartPos2

                ElseIf strSearchString = "[" Then
                    ' The caption runs to the next "]"; when there is none, the error spans from
                    ' the "[" to the end of the layout.
                    intPrefixPos2 = InStr(intSearchStartPos2 + 1, strText, "]")
                    If intPrefixPos2 = 0 Then
                        strFehler = Tx(Ty("Klammer ~1 fehlt!§03438§"), "]")
                        Return New clsTextImportError(strFehler, intSearchStartPos2, Len(frm.txtCont.Text))
                    End If
                    strSearchString = Mid(strText, intSearchStartPos2 + 1, intPrefixPos2 - intSearchStartPos2 - 1)
                    With selem
                        .mstrCaption = "[" & strSearchString & "]"
                        .mintTxtPosElemMax = intPrefixPos2
                        .mintGroupLevel = intHighestLevel
                        .mintGroupID = arrintLevelStack(intHighestLevel)
                    End With

                    blnCaptionOK = False
                    ' Captions match vFields case-insensitively. The loop does not stop at a hit,
                    ' so when two fields share a caption the last one wins. Phr1 and Phr2OrHigher
                    ' both become menuBlock.Phr.
                    For intI0 = 1 To vFields.Count
                        sf = vFields.mTField(intI0)
                        If StrComp(strSearchString, sf.mstrCaption, CompareMethod.Text) = 0 Then
                            blnCaptionOK = True
                            With selem
                                .mstrField = sf.mstrField
                                .meintFieldType = sf.meintFieldType
                                .mintLang = sf.mshoLang
                            End With
                            With sf
                                Select Case .meintBlock
                                    Case clsTextFileField.menuBlock.None
                                        selem.meintBlock = clsTextImportElem.menuBlock.None
                                    Case clsTextFileField.menuBlock.Wrd
                                        selem.meintBlock = clsTextImportElem.menuBlock.Wrd
                                    Case clsTextFileField.menuBlock.Phr1, clsTextFileField.menuBlock.Phr2OrHigher
                                        selem.meintBlock = clsTextImportElem.menuBlock.Phr
                                    Case Else
                                        UnexpectedCase("")
                                End Select
                            End With
                        End If
                    Next
                    If Not blnCaptionOK Then
                        ' The highlight starts at the "[" and covers the caption plus both
                        ' brackets.
                        Return New clsTextImportError(Tx(Ty("Unbekanntes Element ~1!§03439§"), selem.mstrCaption), _
                                                      intSearchStartPos2, _
                                                      Len(strSearchString) + 2)
                    End If
                    j = intPrefixPos2

                ElseIf strSearchString = "}" Then
                    With selem
                        .mstrField = "}"
                        .mstrCaption = "}"
                        .mintGroupLevel = intHighestLevel
                        .mintGroupID = arrintLevelStack(intHighestLevel)
                    End With
                    intHighestLevel -= 1
                    ' The wrapper's own "}" is the last character of strText, so falling to level
                    ' 0 at any earlier "}" means the layout has one closing brace too many.
                    If intHighestLevel <= 0 And intSearchStartPos2 < Len(strText) Then
                        Return New clsTextImportError(Tx(Ty("Überschüssige Klammer ~1 !§03440§"), "}"), _
                                                       intSearchStartPos2, 1)
                    End If
                    j = intSearchStartPos2
                End If

                mintNElem += 1
                ' Grows five slots past the new count, so ReDim Preserve is not needed for every
                ' element.
                If mintNElem > mintMElem Then
                    mintMElem = mintNElem + 5
                    ReDim Preserve mElem(mintMElem)
                End If
                mElem(mintNElem) = selem
            End If
        Loop While intSearchStartPos2 <> 0

        ' A level still open after the last token means a "{" without its "}"; the error points at
        ' the end of the text.
        If intHighestLevel > 0 Then
            strFehler = Tx(Ty("Klammer ~1 fehlt!§03441§"), "}")
            Return New clsTextImportError(strFehler, Len(strText), 0)
        End If
        'das auswerten geschweifter klammern ist abgeschlossen und soweit brauchbar

        For i = 1 To mintNElem
            ' For each "{", find its "}" (same group id) and set mintGroupMin of every element of
            ' that group in between to the index of the "{". Elements of nested groups keep their
            ' own group's value. In the example layout all four elements get mintGroupMin 1.
            ' CalcSearch uses this value to jump back to a group's start.
            se = mElem(i)
            If se.mstrField <> "{" Then Continue For
            For j2 = i + 1 To mintNElem
                sFehlerElem = mElem(j2)
                If sFehlerElem.mstrField = "}" And sFehlerElem.mintGroupID = se.mintGroupID Then
                    For j3 = i To j2
                        n = mElem(j3)
                        If n.mintGroupID = se.mintGroupID Then
                            n.mintGroupMin = i
                        End If
                    Next j3
                    Exit For
                End If
            Next j2
        Next i


        ' intI_Temp remembers the last element whose search table came out empty. intPrefixPos
        ' becomes the lowest element index at which a search hit starts a new entry; mintNElem + 1
        ' means there is none.
        intI_Temp = 0
        intPrefixPos = mintNElem + 1

        'vorbereitungen vor der suche
        For i = 1 To mintNElem
            ' mblnCanBeFound marks elements that some search table can reach. Element 2 is where
            ' every entry starts, so it counts as reachable unless it is a brace.
            mElem(i).mblnCanBeFound = False
        Next i
        If mElem(2).mstrField <> "{" And mElem(2).mstrField <> "}" Then
            mElem(2).mblnCanBeFound = True
        End If

        'suchen
        For i = 2 To mintNElem - 1
            ' Only element 2 and elements with a prefix get a search table here. Every target in a
            ' table is marked reachable. Two entries of one table with the same text would leave
            ' Start unable to choose the next element; that case is reported with both element
            ' numbers and the shared delimiter.
            se = mElem(i)
            If i <> 2 And String.IsNullOrEmpty(se.mstrPrefix) Then Continue For
            CalcSearch(i, se)
            If se.mintNSearch <= 0 Then
                intI_Temp = i
            Else
                For intN = 1 To se.mintNSearch
                    k = se.mSearch(intN)
                    ' A hit flagged mblnNextEntry begins a new entry; the lowest such target index
                    ' is kept for the check after the loop.
                    If k.mblnNextEntry Then
                        intPrefixPos = MinInt(intPrefixPos, k.mintElem)
                    End If
                    intSuchPos = k.mintElem
                    sNext = mElem(intSuchPos)
                    sNext.mblnCanBeFound = True
                    If intN < se.mintNSearch Then
                        For intNSchritte = intN + 1 To se.mintNSearch
                            sFehlerSearch = se.mSearch(intNSchritte)
                            If k.mstrText <> sFehlerSearch.mstrText Then Continue For
                            strFehler = Tx(Ty("Element Nr. ~1 '~2' und Nr. ~3 '~4' werden mit derselben Zeichenfolge ~5 eingeleitet!§03442§"), _
                              CultStr(intSuchPos), _
                              sNext.mstrCaption, _
                              CultStr(sFehlerSearch.mintElem), _
                              mElem(sFehlerSearch.mintElem).mstrCaption, _
                              k.mstrText)
                            Return New clsTextImportError(strFehler, _
                             sNext.mintTxtPosPrefix, _
                             sNext.mintTxtPosElemMin - sNext.mintTxtPosPrefix)
                        Next intNSchritte
                    End If
                Next intN
            End If
        Next i
        ' An unreachable field element with a prefix is treated as an unexpected case; one without
        ' a prefix cannot be located in the source, hence the message asking for its leading
        ' string.
        For i = 1 To mintNElem
            se = mElem(i)
            If se.mblnCanBeFound Then Continue For
            If (se.mstrField = "{") Or (se.mstrField = "}") Then Continue For
            If String.IsNullOrEmpty(se.mstrPrefix) Then
                strFehler = Tx(Ty("Das Element Nr. ~1 '~2' ist nicht eindeutig abgegrenzt.§03443§"), _
                 CultStr(i), _
                 se.mstrCaption) & " " & _
                  Ty("Bitte geben Sie an, mit welcher Zeichenfolge es eingeleitet wird!§03444§")
                Return New clsTextImportError(strFehler, se.mintTxtPosElemMin, 0)
            Else
                UnexpectedCase("")
            End If
        Next i

        ' An element whose search table stayed empty has no delimiter to whatever follows it, so
        ' Start could not tell where its text ends.
        If intI_Temp > 0 Then
            se = mElem(intI_Temp)
            strFehler = Tx(Ty("Die Abgrenzung des Elements Nr. ~1 '~2' zum nächsten Element fehlt!§03445§"), _
                  CultStr(intI_Temp), _
                  se.mstrCaption)
            Return New clsTextImportError(strFehler, _
              se.mintTxtPosElemMin, _
              se.mintTxtPosElemMax - se.mintTxtPosElemMin + 1)
        End If

        ' When a new entry can only be recognised at element intPrefixPos, any field element
        ' before it in the layout cannot be reached at an entry's start, so a field element with a
        ' lower index is an error. Braces carry no text and are skipped.
        If intPrefixPos <= mintNElem Then
            For i = 1 To mintNElem
                If (mElem(i).mstrField = "{") Or (mElem(i).mstrField = "}") Then Continue For
                If i >= intPrefixPos Then Continue For
                strFehler = Ty("Das Ende eines V+eintrags bzw. der Beginn eines neuen Eintrags ist nicht klar bestimmt!§03446§") _
                            & " " & _
                             Ty("Bitte geben Sie ein, mit welcher Zeichenfolge ein V+eintrag eingeleitet oder beendet wird!§03447§")
                Return New clsTextImportError(strFehler, 1, 0)
            Next i
        End If

        ' ChangeText converts the prefixes only after all checks, so the duplicate check and the
        ' messages above use the prefixes as typed in the layout.
        For i = 1 To mintNElem
            mElem(i).mstrPrefix = uctTextFile.ChangeText(mElem(i).mstrPrefix)
        Next i

        Return Nothing

    End Function

    ''' <summary>
    ''' Records, for each style below mintStyAdd1, whether it supports round and square brackets.
    ''' When all styles support a kind, that array is set to Nothing, and Nothing is what
    ''' StartVTextSep then passes to TagsEmbracePos. With no mVF or no styles, it reports an
    ''' unexpected case and leaves both arrays untouched.
    ''' </summary>
    Private Sub CalcBracketSupport()
        Dim k As Integer
        Dim ssty As clsSty
        Dim blnAlleKlammernUnterstuetztRund As Boolean
        Dim blnAlleKlammernUnterstuetztEckig As Boolean

        If mVF Is Nothing OrElse mVF.Stys.mintStyAdd1 <= 0 Then
            UnexpectedCase("")
            Exit Sub
        End If

        ReDim mblnStySupportsRoundBrackets(mVF.Stys.mintStyAdd1 - 1)
        ReDim mblnStySupportsSquareBrackets(mVF.Stys.mintStyAdd1 - 1)

        blnAlleKlammernUnterstuetztRund = True
        blnAlleKlammernUnterstuetztEckig = True

        With mVF.Stys
            For k = 0 To mVF.Stys.mintStyAdd1 - 1
                ssty = .mSty(k)
                mblnStySupportsRoundBrackets(k) = ssty.SupportsRoundBrackets
                If Not mblnStySupportsRoundBrackets(k) Then blnAlleKlammernUnterstuetztRund = False
                mblnStySupportsSquareBrackets(k) = ssty.SupportsSquareBrackets
                If Not mblnStySupportsSquareBrackets(k) Then blnAlleKlammernUnterstuetztEckig = False
            Next k
        End With

        If blnAlleKlammernUnterstuetztRund Then mblnStySupportsRoundBrackets = Nothing
        If blnAlleKlammernUnterstuetztEckig Then mblnStySupportsSquareBrackets = Nothing

    End Sub

    ''' <summary>
    ''' Adds the caption of a checked box as a separator, with the caption's leading "a" and
    ''' trailing "b" removed; an unchecked box leaves the list unchanged.
    ''' </summary>
    Private Function AddSep(vstrSeps() As String, chk As CheckBox) As String()
        Return If(
            BlnOfChk(chk),
            AddSep(vstrSeps, chk.Text, True),
            vstrSeps)
    End Function

    ''' <summary>
    ''' When the box is checked, each line of the text box becomes a separator, also stripped of a
    ''' surrounding "a"…"b". Empty lines are dropped by the final overload.
    ''' </summary>
    Private Function AddSep(vstrSeps() As String, chk As CheckBox, txt As TextBox) As String()
        If BlnOfChk(chk) Then
            Dim avstrSeps() As String = Split(txt.Text, vbNewLine)
            If avstrSeps IsNot Nothing AndAlso avstrSeps.Length > 0 Then
                For Each strSep As String In avstrSeps
                    vstrSeps = AddSep(vstrSeps, strSep, True)
                Next strSep
            End If
        End If
        Return vstrSeps
    End Function

    ''' <summary>
    ''' Appends every string of another list unchanged; used to merge the paragraph and tab
    ''' separators into mstrMainTextSeps.
    ''' </summary>
    Private Function AddSep(vstrSeps() As String, vstrSepDescriptions() As String) As String()

        Dim vstrSepDescription As String

        If vstrSepDescriptions IsNot Nothing AndAlso vstrSepDescriptions.Length > 0 Then
            For Each vstrSepDescription In vstrSepDescriptions
                vstrSeps = AddSep(vstrSeps, vstrSepDescription, False)
            Next vstrSepDescription
        End If

        Return vstrSeps

    End Function

    ''' <summary>
    ''' Appends one separator by growing the array one slot; a Nothing list becomes a one-element
    ''' array, and a Nothing or empty description is ignored. With vblnRemoveAB, a description that
    ''' starts with "a" and ends with "b" loses both, so "a / b" becomes " / ". Callers must store
    ''' the returned array, because ReDim replaces the array object.
    ''' </summary>
    Private Function AddSep(vstrSeps() As String, vstrSepDescription As String, vblnRemoveAB As Boolean) As String()

        If String.IsNullOrEmpty(vstrSepDescription) Then Return vstrSeps
        If vblnRemoveAB AndAlso StrBeginsWith(vstrSepDescription, "a", True) AndAlso StrEndsWith(vstrSepDescription, "b", True) Then
            vstrSepDescription = Mid(vstrSepDescription, 2, vstrSepDescription.Length - 2)
        End If

        If vstrSeps Is Nothing Then
            ReDim vstrSeps(0)
        Else
            ReDim Preserve vstrSeps(vstrSeps.Length - 1 + 1)
        End If
        vstrSeps(vstrSeps.Length - 1) = vstrSepDescription

        Return vstrSeps

    End Function

    ''' <summary>
    ''' Reads the clipboard text right away and marks the source as clipboard, so later clipboard
    ''' changes do not affect Start.
    ''' </summary>
    Friend Sub SetSourceClipboard(ByVal vblnEnforcePlainText As Boolean)

        Dim blnIsTextFromClipboard As Boolean

        blnIsTextFromClipboard = True
        meintSource = menuSource.Clipboard
        mstrSourcePF = ""
        If blnIsTextFromClipboard Or vblnEnforcePlainText OrElse Not Clipboard.ContainsText(TextDataFormat.Rtf) Then
            meintSourceFormat = menuSourceFormat.PlainText
            mstrSourceText = Clipboard.GetText(TextDataFormat.UnicodeText)
        Else
            meintSourceFormat = menuSourceFormat.RTF
            mstrSourceText = Clipboard.GetText(TextDataFormat.Rtf)
        End If
        mblnEnforcePlainText = False

    End Sub

    ''' <summary>
    ''' Reads the whole file into mstrSourceText now; Start works only on that string. On any
    ''' failure, the error is shown with the file path and the text is left empty, so Start reads
    ''' nothing.
    ''' </summary>
    Friend Sub SetSourceFile(ByVal vstrTextPF As String, _
                             ByVal veintEncoding As menuEncoding, _
                             ByVal veintFormat As menuSourceFormat, _
                             ByVal vblnEnforcePlainText As Boolean)

        Dim fs As IO.FileStream = Nothing
        Dim sr As IO.StreamReader = Nothing
        Dim blnHasBOM As Boolean

        meintSource = menuSource.File
        mstrSourcePF = vstrTextPF
        meintSourceFormat = veintFormat
        mblnEnforcePlainText = vblnEnforcePlainText

        Try
            fs = New IO.FileStream(vstrTextPF, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Select Case veintEncoding
                ' The first three bytes are compared with the UTF-8 signature EF BB BF, and the
                ' stream is rewound so the reader starts at byte 0. A reader with encoding
                ' detection is then opened. If it reports UTF-8 although no signature was seen,
                ' the file is reopened and read with Encoding.Default instead.
                Case menuEncoding.Auto
                    'encoding identifizieren
                    blnHasBOM = False
                    Try
                        If fs.ReadByte() = &HEF Then
                            If fs.ReadByte() = &HBB Then
                                If fs.ReadByte() = &HBF Then blnHasBOM = True
                            End If
                        End If
                        fs.Position = 0
                    Catch ex As Exception

                    End Try

                    sr = New IO.StreamReader(fs, True)
                    If sr.CurrentEncoding Is Encoding.UTF8 And Not blnHasBOM Then
                        sr.Close()
                        fs.Close()
                        fs = New IO.FileStream(vstrTextPF, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                        sr = New IO.StreamReader(fs, Encoding.Default)
                    End If

                Case menuEncoding.ANSI
                    sr = New IO.StreamReader(fs, Encoding.Default)
                Case menuEncoding.Unicode
                    sr = New IO.StreamReader(fs, Encoding.Unicode)
                Case menuEncoding.UnicodeBigEndian
                    sr = New IO.StreamReader(fs, Encoding.BigEndianUnicode)
                Case Else 'UTF8
                    sr = New IO.StreamReader(fs, Encoding.UTF8)
            End Select
            mstrSourceText = sr.ReadToEnd()
            SecureClose(sr, fs)
        Catch ex As Exception
            SecureClose(sr, fs)
            ErrorMsg(genuErrorLevel.Medium, ex, vstrTextPF, Ty("Fehler{{error}} beim Einlesen der Datei§03457§"))
            mstrSourceText = ""
        End Try

    End Sub

    ''' <summary>
    ''' Uses a given string as the source; veintFormat says whether it is plain text or RTF.
    ''' </summary>
    Friend Sub SetSourceString(ByVal vstrWholeText As String, Optional veintFormat As menuSourceFormat = menuSourceFormat.PlainText)

        meintSource = menuSource.Text
        mstrSourcePF = ""
        meintSourceFormat = veintFormat
        mstrSourceText = vstrWholeText

    End Sub

    ''' <summary>
    ''' Prepares mstrSourceText and the element prefixes for Start. For plain text it only aligns
    ''' line ends. For RTF it notes which character properties are needed, loads the RTF into
    ''' mrtfTemp and replaces the source with its plain text. The source falls back to plain text
    ''' when that text is empty, plain text is forced, or no style or no property is checked. With
    ''' exactly one style, every character simply gets that style through mchrStyDefault.
    ''' </summary>
    Private Sub ReadSourceText(Optional vStatus As clsBackgroundWorkerStatus = Nothing)

        Dim i As Integer

        mchrStyDefault = vbNullChar
        If meintSourceFormat = menuSourceFormat.PlainText Then
            ' A text without CR, such as a file written on Linux, ends its lines with LF alone.
            If InStr(mstrSourceText, vbCr) = 0 Then
                ' Prefixes typed with CRLF become LF so that they match such lines.
                For i = 1 To mintNElem
                    mElem(i).mstrPrefix = SReplace(mElem(i).mstrPrefix, vbNewLine, vbLf, False)
                Next i
            End If
            Exit Sub
        End If

        ' Colour and font come from different RichTextBox members, so these flags let
        ' StartCalcStyString fetch only what the checked properties need.
        For i = 1 To mintNStyProp
            Select Case meintStyProp(i)
                Case clsTextFileStyProp.menuType.Color
                    mblnStyColorUsed = True
                Case clsTextFileStyProp.menuType.FontName, _
                    clsTextFileStyProp.menuType.Size, _
                    clsTextFileStyProp.menuType.Bold, _
                    clsTextFileStyProp.menuType.Italic, _
                    clsTextFileStyProp.menuType.Underline, _
                    clsTextFileStyProp.menuType.StrikeOut
                    mblnStyFontUsed = True
                Case Else
                    UnexpectedCase("")
                    mblnStyColorUsed = True
                    mblnStyFontUsed = True
            End Select
        Next i

        ' Any failure while loading the RTF leaves an empty plain-text source, so Start then reads
        ' nothing.
        Try
            mrtfTemp = New RichTextBox
            mrtfTemp.Rtf = mstrSourceText
            mstrSourceText = mrtfTemp.Text
            If String.IsNullOrEmpty(mstrSourceText) Then
                meintSourceFormat = menuSourceFormat.PlainText
            ElseIf mblnEnforcePlainText Then
                meintSourceFormat = menuSourceFormat.PlainText
            ElseIf mintNStyImport = 0 Or mintNStyProp = 0 Then
                meintSourceFormat = menuSourceFormat.PlainText
            ElseIf mintNStyImport = 1 Then
                mchrStyDefault = mchrStyImportInd(1)
                meintSourceFormat = menuSourceFormat.PlainText
            ElseIf InStr(mstrSourceText, vbCr) = 0 Then
                'mach enters immer zu enters, damit es mit plain text eindeutig gleich ist
                For i = 1 To mintNElem
                    mElem(i).mstrPrefix = SReplace(mElem(i).mstrPrefix, vbNewLine, vbLf, False)
                Next i
            End If
        Catch ex As Exception
            mstrSourceText = ""
            meintSourceFormat = menuSourceFormat.PlainText
        End Try

        ' In every plain-text outcome the RichTextBox is released here; only the styled case keeps
        ' it for Start.
        If meintSourceFormat = menuSourceFormat.PlainText Then DisposeRTF()

    End Sub

    ''' <summary>
    ''' Fills vDestElem's search table with the delimiters that may follow element vintIDestElem in
    ''' the source and the element each one leads to. Moving forward, every element with a prefix is
    ''' added. When that element lies at or below the lowest group level passed so far, its prefix
    ''' is mandatory and the scan stops. Otherwise it lies in a deeper group: the rest of that group
    ''' is skipped and the scan goes on, so the text after the group is searched as well.
    ''' </summary>
    Private Sub CalcSearch(vintIDestElem As Integer, vDestElem As clsTextImportElem)

        Dim j As Integer
        Dim j2 As Integer
        Dim intElemMax As Integer
        Dim intLevelMin As Integer
        Dim intLevelMin_Temp As Integer
        Dim intLevelMin2 As Integer
        Dim intHighestLevel As Integer
        Dim selem As clsTextImportElem

        vDestElem.ClearSearch()

        intElemMax = mintNElem
        intLevelMin = vintIDestElem

        j = vintIDestElem
        selem = mElem(j)
        intLevelMin_Temp = selem.mintGroupLevel

        Do
            ' Standing on a "}", the elements of its group from mintGroupMin + 1 up to intLevelMin
            ' are searched with the same stop-and-skip rule, so a group's beginning may follow its
            ' end. A hit found while standing on the wrapper's final "}" is flagged as starting a
            ' new entry. intLevelMin then moves to this group's "{", so a later look-back stops
            ' before it.
            If selem.mstrField = "}" Then
                j2 = selem.mintGroupMin
                intLevelMin2 = mElem(j2 + 1).mintGroupLevel
                Do
                    j2 += 1
                    If j2 > intLevelMin Then Exit Do
                    With mElem(j2)
                        intLevelMin2 = MinInt(intLevelMin2, .mintGroupLevel)
                        If String.IsNullOrEmpty(.mstrPrefix) Then
                            'prefix nicht suchen
                        Else
                            vDestElem.AddSearch(New clsTextImportSearch(.mstrPrefix, j2, j = mintNElem))
                            If .mintGroupLevel <= intLevelMin2 Then Exit Do
                            intHighestLevel = .mintGroupLevel
                            Do While j2 <= intLevelMin AndAlso mElem(j2).mintGroupLevel >= intHighestLevel
                                j2 += 1
                            Loop
                            j2 -= 1
                        End If
                    End With
                Loop While j2 < intLevelMin
                intLevelMin = selem.mintGroupMin
            End If
            ' Elements without a prefix are passed over, because nothing in the source marks where
            ' they begin. In the example layout, the scan for "[A]" adds TAB leading to "[B]" and
            ' stops there, because "[B]" lies on the lowest level seen so far.
            j += 1
            If j > mintNElem Then Exit Do
            selem = mElem(j)
            intLevelMin_Temp = MinInt(intLevelMin_Temp, selem.mintGroupLevel)
            If String.IsNullOrEmpty(selem.mstrPrefix) Then
                'prefix nicht suchen
            Else
                vDestElem.AddSearch(New clsTextImportSearch(selem.mstrPrefix, j, False))
                If selem.mintGroupLevel <= intLevelMin_Temp Then Exit Do
                intHighestLevel = selem.mintGroupLevel
                Do While j <= intElemMax AndAlso mElem(j).mintGroupLevel >= intHighestLevel
                    j += 1
                Loop
                j -= 1
            End If
        Loop Until j > mintNElem

    End Sub

    ''' <summary>
    ''' Parses mstrSourceText and writes one voc row per entry. intPos0 is the current element and
    ''' intPos2 the read position; the element's NextText returns its text and sets ssearch to the
    ''' search hit, which names the next element and says whether a new entry begins. A new entry
    ''' first commits the previous one through StartUpdateDRow, then gets a row: in overwrite mode
    ''' the next selected row, otherwise a new one. Returns the counts in a clsTextImportResult, or
    ''' Nothing after an exception.
    ''' </summary>
    Friend Function Start(Optional vStatus As clsBackgroundWorkerStatus = Nothing) As clsTextImportResult

        Dim i As Integer
        Dim intStartPos As Integer
        Dim intStartTextLen As Integer
        Dim strCurText As String
        Dim sstsCurText As clsStyString
        Dim intPos0 As Integer
        Dim sel As clsTextImportElem
        Dim intPos2 As Integer
        Dim blnNextEntry1 As Boolean
        Dim blnIsNewEntry0 As Boolean
        Dim blnIsNewEntry As Boolean
        Dim intVocID As Integer
        Dim drow As DataRow = Nothing
        Dim objFlags As clsTextImportFlags
        Dim ssearch As clsTextImportSearch = Nothing
        Dim dHashItems As New clsHashItems(Of clsTrainResult)
        Dim tentry As clsTextImportEntry = Nothing
        Dim dtmLastCheck As Date
        Dim intSel As Integer
        Dim intI2 As Integer
        Dim intLast As Integer
        Dim intTextMax As Integer

        Try
            dtmLastCheck = Now
            ' Only the clipboard and file sources set a status text.
            Select Case meintSource
                Case menuSource.Clipboard
                    If vStatus IsNot Nothing Then vStatus.CurTask = Ty("V+einträge aus der Zwischenablage isolieren:§08162§")
                Case menuSource.File
                    If vStatus IsNot Nothing Then vStatus.CurTask = Ty("V+einträge aus der Textdatei isolieren:§03453§")
                Case menuSource.Text
                    'no need to write Status here
                Case Else
                    UnexpectedCase("")
            End Select
            ReadSourceText(vStatus)

            ' When appending, empty entries are deleted before the import starts.
            If Not mblnOverwrite Then mVF.DeleteEmptyEntries(0)
            intSel = 0
            ' Parsing starts at element 2, the first element inside the wrapper. blnNextEntry1 =
            ' True makes the first read open an entry, and blnIsNewEntry0 = False keeps that first
            ' opening from committing anything.
            intPos0 = 2

            sel = mElem(intPos0)
            blnNextEntry1 = True
            blnIsNewEntry0 = False

            ' Search tables are rebuilt for every element, because GetFromFrm built them only for
            ' element 2 and for elements with a prefix.
            For i = 2 To mintNElem
                CalcSearch(i, mElem(i))
            Next i

            objFlags = New clsTextImportFlags(mblnAvoidTwins, mVF)

            ' Without mstrFirst, reading starts at the beginning. A missing marker moves the start
            ' past the end, so nothing is read. A found marker moves it just past the marker: in
            ' "xxSTART..." with marker "START", reading starts at 3 + 5 = 8.
            intStartPos = 1
            If Not String.IsNullOrEmpty(mstrFirst) Then
                intStartPos = InStr(mstrSourceText, mstrFirst)
                If intStartPos = 0 Then
                    intStartPos = mstrSourceText.Length + 1
                Else
                    intStartPos += mstrFirst.Length
                End If
            End If

            ' The region ends at the first mstrLast after the start, or at the end of the text
            ' when there is no marker or it is not found. intStartTextLen is the region's length,
            ' used for progress and for the result.
            intTextMax = mstrSourceText.Length + 1
            If Not String.IsNullOrEmpty(mstrLast) Then
                intTextMax = InStr(intStartPos, mstrSourceText, mstrLast)
                If intTextMax = 0 Then intTextMax = mstrSourceText.Length + 1
            End If
            intStartTextLen = intTextMax - intStartPos

            ' If the region starts with element 2's leading string, that string is skipped so the
            ' first field begins after it.
            If StrContainsAt(mstrSourceText, intStartPos, mElem(intPos0).mstrPrefix, True, 0) Then intStartPos += mElem(intPos0).mstrPrefix.Length
            intPos2 = intStartPos
            Do While intPos2 < intTextMax
                intLast = intPos2
                strCurText = mElem(intPos0).NextText(mstrSourceText, intPos2, ssearch)
                If blnNextEntry1 Then
                    If blnIsNewEntry0 Then
                        StartUpdateDRow(drow, tentry, dHashItems, objFlags)
                        blnIsNewEntry0 = False
                    End If

                    ' A fresh clsTextImportEntry collects the fields of this entry until it is
                    ' committed.
                    tentry = New clsTextImportEntry
                    blnIsNewEntry = False
                    If mblnOverwrite Then
                        ' Selected rows are reused in selection order. A voc id without a row, or
                        ' an exhausted selection, falls back to a new row. A reused row gets its
                        ' change date at once.
                        If intSel < mSelection.Count Then
                            intSel += 1
                            intVocID = mSelection.mItem(intSel).mintVocID
                            drow = mVF.mdtabVoc.Rows.Find(intVocID)
                            If drow Is Nothing Then
                                blnIsNewEntry = True
                            Else
                                drow("DateChanged") = objFlags.DateChanged
                            End If
                        Else
                            blnIsNewEntry = True
                        End If
                    Else
                        blnIsNewEntry = True
                    End If
                    If blnIsNewEntry Then
                        ' When gAccess refuses another entry, the loop stops before this entry
                        ' gets a row; the entries before it were already committed just above.
                        If Not gAccess.AllowsNewEntry(mVF.mdtabVoc, True) Then Exit Do
                        drow = mVF.mdtabVoc.NewRow
                        ' Nr 0 marks the row as new. StartUpdateDRow assigns the real id and adds
                        ' the row to the table only when the entry is not a twin.
                        drow("Nr") = 0
                    End If
                    If mVF.mblnEnterAuthor Then mVF.AuthorAdd(drow, gUser.Shortcut)
                    blnIsNewEntry0 = True
                End If
                ' Braces carry no text of their own. Voc-entry fields go through styling and
                ' tagging and are appended to the entry; every other field type is written
                ' directly by StartTreatElem.
                If sel.FieldIsBrack Then
                    'für klammern braucht kein feldtyp angegeben werden, trotzdem akzeptieren
                ElseIf sel.meintFieldType = genuFT.VocEntry Then
                    ' intLast - 1 turns the 1-based position where this read began into the
                    ' 0-based character index used by mrtfTemp.
                    sstsCurText = StartCalcStyString(strCurText, intLast - 1)
                    StartVText(sstsCurText, sel, sel.mintLang)
                    tentry.AppendText(sstsCurText, sel)
                    sstsCurText.Dispose()
                Else
                    StartTreatElem(sel, tentry, drow, strCurText, objFlags)
                End If
                ' The search hit picks the next element and tells whether it starts a new entry.
                intPos0 = ssearch.mintElem
                sel = mElem(intPos0)
                blnNextEntry1 = ssearch.mblnNextEntry
                ' When the hit is the wrapper's "}" and element 2 has no leading string, the entry
                ' ends with the delimiter in front of "}", so the following text is element 2 of a
                ' new entry. In the example layout, reading "[B]" stops at CRLF, which leads to
                ' "}" and therefore back to "[A]".
                If intPos0 = mintNElem AndAlso String.IsNullOrEmpty(mElem(2).mstrPrefix) Then
                    intPos0 = 2
                    sel = mElem(intPos0)
                    blnNextEntry1 = True
                End If
                If vStatus IsNot Nothing Then
                    ' Progress is the share of the region read so far; cancellation is checked
                    ' after each element.
                    vStatus.Progress1 = intPos2 / intStartTextLen
                    If vStatus.CancellationPending Then
                        Exit Do
                    End If
                End If
                dtmLastCheck = Now

            Loop

            ' The last entry has no following entry to trigger its commit, so it is committed
            ' here.
            If blnIsNewEntry0 Then
                StartUpdateDRow(drow, tentry, dHashItems, objFlags)
                blnIsNewEntry0 = False
            End If

            drow = Nothing

            ' Train results collected per voc id are moved into the user's results, keyed by each
            ' row's hash, for every id that has both a result and a row. This runs only when
            ' objFlags reports that a train field was imported.
            If objFlags.AnyTransfer() Then
                mVF.CalcVocIDMax()
                For intI2 = 1 To mVF.mintVocIDMax
                    Dim trainresult As clsTrainResult = dHashItems.ItemOfHash(intI2, False)
                    If trainresult Is Nothing Then Continue For
                    drow = mVF.mdtabVoc.Rows.Find(intI2)
                    If drow Is Nothing Then Continue For
                    objFlags.TransferTrainResults(trainresult, gUser.mTrainResults.ItemOfHash(clsVF.Hash(drow), True))
                Next
            End If
            If objFlags.mintReadCount > 0 Then mVF.IndexDateTimeSet()

            DisposeRTF()

            Return New clsTextImportResult(intStartTextLen, _
                                          objFlags.mintReadCount, objFlags.mintTwinCount, meintSource, mstrSourcePF)
        Catch ex As Exception
            DisposeRTF()
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Writes a non-text field of the current entry into vdrow or into the entry's train result.
    ''' Dates and numbers go through the culture conversions, and integers default to 0. A reference
    ''' field looks up its own table by text and stores the id of the matching row, or adds a new
    ''' row with the largest id + 1 (ids 1, 2 and 5 give 6); empty text adds nothing. Value is
    ''' clamped to 0..100 and learn dates to DtmMinValue..DateLearned.
    ''' </summary>
    Private Sub StartTreatElem(ByVal vElem As clsTextImportElem, _
                               ByVal vNewEntry As clsTextImportEntry, _
                               ByVal vdrow As DataRow, _
                               ByVal vstrCurText As String, _
                               ByVal vFlags As clsTextImportFlags)

        Dim strCurField As String
        Dim drow1 As DataRow
        Dim j As Integer

        strCurField = vElem.mstrField
        'kann nie klammer sein
        With vElem
            Select Case .meintFieldType
                Case genuFT.Dummy, genuFT.Num
                    'do nothing
                Case genuFT.VocID
                    'do nothing
                Case genuFT.VocEntry
                    UnexpectedCase("")
                    'vocentry -> sollte im aufrufer behandelt werden
                Case genuFT.DateCreated, genuFT.DateChanged
                    vdrow(strCurField) = CultDtm(vstrCurText)
                Case genuFT.SelRef
                    vdrow(strCurField) = CultInt(vstrCurText, 0)
                Case genuFT.RefCont
                    ' Without a table of that name, the value is ignored.
                    If Not mVF.TableExists(strCurField) Then
                        'do nothing
                    Else
                        drow1 = Nothing
                        j = 0
                        For Each drow1 In mVF.mdset.Tables(strCurField).Rows
                            j = MaxInt(j, ObjInt(drow1(clsVF.IDColumn(strCurField)), 0, 0))
                            ' While searching for the text, j tracks the largest id seen, so a new
                            ' row needs no second pass; Exit Sub leaves as soon as a match is
                            ' stored.
                            If ObjStr(drow1(strCurField), "", "") = vstrCurText Then
                                vdrow(clsVF.IDRefColumn(strCurField)) = ObjInt(drow1(clsVF.IDColumn(strCurField)), 0, 0)
                                Exit Sub
                            End If
                        Next
                        If Not String.IsNullOrEmpty(vstrCurText) Then
                            drow1 = mVF.mdset.Tables(strCurField).NewRow()
                            drow1(strCurField) = vstrCurText
                            drow1(clsVF.IDColumn(strCurField)) = j + 1
                            vdrow(clsVF.IDRefColumn(strCurField)) = ObjInt(drow1(clsVF.IDColumn(strCurField)), 0, 0)
                            mVF.mdset.Tables(strCurField).Rows.Add(drow1)
                        End If
                    End If
                Case genuFT.SelNum
                    vdrow(strCurField) = CultInt(vstrCurText, 0)
                Case genuFT.SelText, genuFT.SelAttr
                    If Not String.IsNullOrEmpty(vstrCurText) Then vdrow(strCurField) = vstrCurText
                Case genuFT.Value
                    vFlags.mblnTransferValue = True
                    vNewEntry.mTrainResult.Value = CByte(MinMaxInt(CultInt(vstrCurText, 0), 0, 100))
                Case genuFT.FirstLearned
                    vFlags.mblnTransferFirstLearned = True
                    vNewEntry.mTrainResult.FirstLearned = MinMaxDtm(CultDtm(vstrCurText).Date, DtmMinValue(), vFlags.DateLearned)
                Case genuFT.LastLearned
                    vFlags.mblnTransferLastLearned = True
                    vNewEntry.mTrainResult.LastLearned = MinMaxDtm(CultDtm(vstrCurText).Date, DtmMinValue(), vFlags.DateLearned)
                ' Age counts days before DateLearned. The value is clamped to
                ' 0..DblOfDtm(DateLearned), cut to whole days by Int and subtracted, so "3.7"
                ' gives DateLearned minus 3 days.
                Case genuFT.Age
                    vFlags.mblnTransferLastLearned = True
                    vNewEntry.mTrainResult.LastLearned = _
                        vFlags.DateLearned.AddDays( _
                            -Int(MinMaxDbl(CultDbl(vstrCurText, 0), 0, DblOfDtm(vFlags.DateLearned))))
                Case Else
                    'do nothing
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Commits one entry. It builds both language texts and drops twins. A new row (Nr 0) gets the
    ''' next voc id, a filter/sort record and both dates, and is added to the table. Then the hash
    ''' is registered, the texts are written, and the train result is stored under the voc id for
    ''' Start's final transfer.
    ''' </summary>
    Private Sub StartUpdateDRow(vdrow As DataRow, _
                                vNewEntry As clsTextImportEntry, _
                                vTrainResults As clsHashItems(Of clsTrainResult), _
                                vFlags As clsTextImportFlags)

        Dim intL As Integer
        Dim intVocID As Integer
        Dim strText As String()
        Dim strTText As String
        Dim intHashOut As Integer

        strText = New String(2) {}
        With vNewEntry
            ' Plain-text sources pass True as VEntry's last argument; mblnSepUseTrim is handed on
            ' unchanged.
            strText(1) = .VEntry(1, mVF.Stys, mblnSepUseTrim, meintSourceFormat = menuSourceFormat.PlainText)
            strText(2) = .VEntry(2, mVF.Stys, mblnSepUseTrim, meintSourceFormat = menuSourceFormat.PlainText)
        End With

        ' A twin is counted and dropped; a new row for it is never added to the table.
        If vFlags.EntryIsTwin(mVF, strText(1), strText(2), intHashOut) Then
            vFlags.mintTwinCount += 1
            Exit Sub
        End If

        intVocID = ObjInt(vdrow("Nr"), 0, 0)
        If intVocID = 0 Then
            intVocID = mVF.mintVocIDMax + 1
            vdrow("Nr") = intVocID
            ' The new id gets a filter/sort record with Filter set to True and Sort equal to the
            ' id.
            With mAct.mFilterSorts.ItemOfVocID(intVocID, True)
                .Filter = True
                .Sort = intVocID
            End With
            vdrow("DateCreated") = vFlags.DateCreated
            vdrow("DateChanged") = vFlags.DateChanged
            mVF.mdtabVoc.Rows.Add(vdrow)
            mVF.mintNVoc += 1
            mVF.mintVocIDMax = intVocID
        End If
        vFlags.AddHash(intHashOut, intVocID)
        ' A language the layout filled replaces the row's text. A language it did not fill keeps
        ' the row's text, and only an empty one gets the empty entry skeleton below.
        For intL = 1 To 2
            If vNewEntry.mblnUseVLang(intL) Then
                mVF.VEntry(intL, vdrow) = strText(intL)
            Else
                strTText = mVF.VEntry(intL, vdrow)
                If String.IsNullOrEmpty(strTText) Then
                    mVF.VEntry(intL, vdrow) = "" & _
                    vbNewLine & "[ent]" & _
                    vbNewLine & " [wrd]" & _
                    vbNewLine & "  [lin][/lin]" & _
                    vbNewLine & " [/wrd]" & _
                    vbNewLine & "[/ent]"
                End If
            End If
        Next intL
        ' Stored by voc id here; Start later maps these results to the user's train results by row
        ' hash.
        vTrainResults.ItemOfHash(intVocID, True).CopyFrom(vNewEntry.mTrainResult, False)
        vFlags.mintReadCount += 1

    End Sub

    ''' <summary>
    ''' Rewrites the text of a voc-entry field into line markup. Each line break first becomes one
    ''' ENTER placeholder (CRLF before lone CR and LF, so a pair yields one). Med and add sections
    ''' are cut out into placeholders. Word fields may be split into lines at separators, and their
    ''' breaks become new [par] lines; phrase fields get gap tags, breaks as " - " and one leading
    ''' [par] separator. Protected separators are then restored, the sections reinserted, and the
    ''' text wrapped in [lin] tags.
    ''' </summary>
    Private Sub StartVText(ByRef rstsCurText As clsStyString, ByVal vElem As clsTextImportElem, ByVal vintLang As Integer)

        'nicht einfach indexpaar schritt für schritt suchen und ersetzen

        Dim strMedStr As String
        Dim stsAddStr As clsStyString
        Dim intPos2 As Integer
        Dim intPos3 As Integer
        Dim strIPreSty As String

        rstsCurText.Replace(vbNewLine, mchrENTER_TEMP, True)
        rstsCurText.Replace(vbCr, mchrENTER_TEMP, True)
        rstsCurText.Replace(vbLf, mchrENTER_TEMP, True)

        ' Med sections are cut before add sections; the two kinds are reinserted later in the
        ' reverse order.
        strMedStr = StartVTextMedExtract(rstsCurText)
        stsAddStr = StartVTextAddExtract(rstsCurText, vElem.mintLang, vElem.meintBlock = clsTextImportElem.menuBlock.Phr)

        'mischung der einfaerbungen je nach feldtyp
        strIPreSty = ""
        ' Plain text has no per-character style, so the language's default style tag for words or
        ' phrases is placed after each separator instead.
        If vElem.meintBlock = clsTextImportElem.menuBlock.Wrd Then
            If meintSourceFormat = menuSourceFormat.PlainText Then
                strIPreSty = mVF.DefSty(vElem.mintLang, clsVF.menuDefStyContext.Wrd, True)
            End If
            ' Decides whether to split at separators; trailing placeholders are skipped to find
            ' the last real character. A text that ends in "...", starts with a lower-case letter,
            ' or ends in anything but "!", "?", "¡" or "¿" is split. A capitalised text ending in
            ' one of these is taken as a sentence and left whole, so "Hello, how are you?" stays
            ' one line while "house, home" is split.
            If mblnUseSep And rstsCurText.Length > 0 Then
                Dim blnFirstCharLowerCase As Boolean

                Dim i As Integer = rstsCurText.Length
                While i > 1 AndAlso (Mid(rstsCurText.Text, i, 1) = mchrMED_TEMP OrElse Mid(rstsCurText.Text, i, 1) = mchrADD_TEMP)
                    i -= 1
                End While
                If StrContainsAt(rstsCurText.Text, i - 2, "...", True, 0) Then
                    blnFirstCharLowerCase = True
                ElseIf Char.IsLower(rstsCurText.Text, 0) Then
                    blnFirstCharLowerCase = True
                Else
                    Select Case Mid(rstsCurText.Text, i, 1)
                        Case "!", "?", "¡", "¿"
                            blnFirstCharLowerCase = False
                        Case Else
                            blnFirstCharLowerCase = True
                    End Select
                End If
                If blnFirstCharLowerCase Then
                    StartVTextSep(rstsCurText, strIPreSty, vintLang)
                End If

            End If
            ' Line breaks left in a word field start a new line whose separator is [par], followed
            ' by the default style again.
            If rstsCurText.TextInstr(mchrENTER_TEMP) > 0 Then rstsCurText.ReplaceByTag(mchrENTER_TEMP, _
              "[/lin]" & _
              vbNewLine & _
              "  [lin][sep][par][/sep]" & strIPreSty, True)
        Else
            If meintSourceFormat = menuSourceFormat.PlainText Then
                strIPreSty = mVF.DefSty(vElem.mintLang, clsVF.menuDefStyContext.Phr, True)
            End If
            ' Gap marks are replaced in pairs from left to right. After the opening mark is
            ' swapped, the closing position shifts by the length difference; a two-character mark
            ' moves it by 5 - 2 = 3. The next search starts right after "[/gap]".
            If Not String.IsNullOrEmpty(mstrGapMark1) And Not String.IsNullOrEmpty(mstrGapMark2) Then
                intPos2 = 1
                Do
                    intPos2 = rstsCurText.TextInstr(intPos2, mstrGapMark1)
                    intPos3 = rstsCurText.TextInstr(intPos2 + 1, mstrGapMark2)
                    If intPos2 = 0 Or intPos3 = 0 Then Exit Do
                    rstsCurText.ReplaceTagAt(intPos2, mstrGapMark1.Length, "[gap]")
                    intPos3 = intPos3 - mstrGapMark1.Length + "[gap]".Length
                    rstsCurText.ReplaceTagAt(intPos3, mstrGapMark2.Length, "[/gap]")
                    intPos2 = intPos3 - mstrGapMark2.Length + "[/gap]".Length
                Loop
            End If
            ' In phrases a line break becomes " - " within the single line.
            rstsCurText.Replace(mchrENTER_TEMP, " - ", True)
            rstsCurText.InsertTagAt(1, "[sep][par][/sep]" & strIPreSty)
        End If

        'sonderzeichen schützen
        If mblnSepProtectedSpace Then rstsCurText.Replace(mstrPROTECED_FIND, mstrPROTECED_REPL, False)

        ' Add sections go back first, then med sections; each placeholder is filled with its
        ' section in order of occurrence.
        StartVTextAddInsert(rstsCurText, stsAddStr)
        StartVTextMedInsert(rstsCurText, strMedStr)

        ' A text that already starts with "[sep]" has its style tag after that separator; any
        ' other text gets the tag in front. The line is then opened on a new line and closed.
        If Not StrBeginsWith(rstsCurText.Text, "[sep]", True) Then rstsCurText.InsertTagAt(1, strIPreSty)
        rstsCurText.InsertTagAt(1, _
          vbNewLine & _
          "  [lin]")
        rstsCurText.AppendTag("[/lin]")

    End Sub

    ''' <summary>
    ''' Splits a word field at separators into [lin] lines, each new line starting with a [sep] tag
    ''' that holds the separator text. Numbering at the very start becomes a separator without a new
    ''' line. With mblnSepUseSrt, "[srt]" goes after the first matching keyword prefix from the
    ''' language's auto texts. Each separator found is skipped inside round or square brackets,
    ''' merged with directly following separators, mapped to [par]/[tab] where configured, extended
    ''' by numbering after it, and replaced by the line-break tags.
    ''' </summary>
    Private Sub StartVTextSep(ByRef rstsCurText As clsStyString, _
                                   ByVal vstrIPreSty As String, _
                                   ByVal vintLang As Integer)

        Dim intPos0 As Integer

        Dim intSepPos As Integer
        Dim strSep1 As String
        Dim strTempPart As String
        Dim strSepNew As String
        Dim s As Integer
        Dim ssty As clsStyStringBuilder

        intPos0 = 1

        intSepPos = 1
        strSep1 = ""
        StartVTextSepNum(rstsCurText, intSepPos, strSep1, True)
        ' intSepPos has moved past leading numbering, so "1. word" yields "1. " as the separator
        ' text.
        If intSepPos > 1 Then
            ssty = New clsStyStringBuilder
            ssty.AppendTag("[sep]")
            ssty.AppendText(strSep1, mintSTY_IND_SEP)
            ssty.AppendTag("[/sep]" & vstrIPreSty)
            rstsCurText.ReplaceAt(intPos0, intSepPos - intPos0, ssty)
            intPos0 += ssty.Length
        End If

        ' Errors while reading the auto texts are swallowed, and then no [srt] tag is inserted.
        If mblnSepUseSrt Then
            Try
                strSepNew = ""
                For Each strSepNew In mVF.mAutoTexts(vintLang).AutoText(False, clsAutoText.menuAutoType.Rig).PrefixesForStyBoldKeywords
                    strSepNew &= " "
                    If StrContainsAt(rstsCurText.Text, intPos0, strSepNew, True, 0) Then
                        rstsCurText.InsertTagAt(intPos0 + strSepNew.Length, "[srt]")
                        Exit For
                    End If
                Next strSepNew
            Catch ex As Exception

            End Try
        End If

        Do
            s = intPos0
            strSep1 = FirstInstr(intPos0, rstsCurText.Text, mstrMainTextSeps, intPos0)
            If intPos0 <= 0 Then Exit Do
            Select Case strSep1
                Case "): ", ":) "
                    'execption if strings are exactly "(. .)", then a word was found, not a sep
                    If Not StrContainsAt(rstsCurText.Text, s, "(", True, 0) Then intPos0 += 1 : Continue Do
                    intPos0 += 2
                    strSep1 = " "
                Case "]: ", ":] "
                    'execption if strings are exactly "[. .]", then a word was found, not a sep
                    If Not StrContainsAt(rstsCurText.Text, s, "[", True, 0) Then intPos0 += 1 : Continue Do
                    intPos0 += 2
                    strSep1 = " "
                Case Else
                    'if sep is within braces, they do not count as sep but as "extra information", eg " (or: ... )"
                    If rstsCurText.TagsEmbracePos(intPos0, "(", ")", mblnStySupportsRoundBrackets) Then intPos0 += 1 : Continue Do
                    If rstsCurText.TagsEmbracePos(intPos0, "[", "]", mblnStySupportsSquareBrackets) Then intPos0 += 1 : Continue Do
            End Select

            '--- ok, there is a sep at actual text position ---

            strTempPart = ""
            ' Directly following separators are merged, so ", " followed by "; " becomes the
            ' single separator text ", ; ".
            intSepPos = intPos0 + strSep1.Length
            Do While StrContainsAt(rstsCurText.Text, intSepPos, mstrMainTextSeps, True, strTempPart)
                If String.IsNullOrEmpty(strTempPart) Then Exit Do
                intSepPos += strTempPart.Length 'so ist intSepPos immer pos nach sep
                strSep1 = Mid(rstsCurText.Text, intPos0, intSepPos - intPos0)
            Loop
            ' Literal "[par]"/"[tab]" and the user's paragraph and tab separators all pass through
            ' the PAR and TAB placeholders, so a paragraph separator " / " ends up as "[par]", and
            ' a tag produced by one replacement is not hit by a later separator string.
            strSep1 = SReplace(strSep1, "[par]", mchrPAR_TEMP, False)
            strSep1 = SReplace(strSep1, "[tab]", mchrTAB_TEMP, False)
            If mstrParSeps IsNot Nothing Then
                For Each strTempPart In mstrParSeps
                    strSep1 = SReplace(strSep1, strTempPart, mchrPAR_TEMP, False)
                Next strTempPart
            End If
            If mstrTabSeps IsNot Nothing Then
                For Each strTempPart In mstrTabSeps
                    strSep1 = SReplace(strSep1, strTempPart, mchrTAB_TEMP, False)
                Next strTempPart
            End If
            strSep1 = SReplace(strSep1, mchrPAR_TEMP, "[par]", False)
            strSep1 = SReplace(strSep1, mchrTAB_TEMP, "[tab]", False)

            ' Numbering right after the separator joins it; with mblnSepNumUsePar, a separator
            ' such as ", " then gives way to "[par]".
            StartVTextSepNum(rstsCurText, intSepPos, strSep1, False)

            ' The separator is replaced by a line end, a new line, the separator in the separator
            ' style, and the default style for the following text.
            ssty = New clsStyStringBuilder
            ssty.AppendTag("[/lin]" & _
              vbNewLine & _
              "  [lin][sep]")
            ssty.AppendText(strSep1, mintSTY_IND_SEP)
            ssty.AppendTag("[/sep]" & vstrIPreSty)
            rstsCurText.ReplaceAt(intPos0, intSepPos - intPos0, ssty)
            intPos0 += ssty.Length
        Loop While intPos0 <> 0

    End Sub

    ''' <summary>
    ''' Starting at rintIPos, collects spaces, numbering tokens and bullet strings into rstrSep and
    ''' moves rintIPos past them. A token is the text up to the next space and is tested against
    ''' every enabled numbering style, so "2) foo" with digits/bracket enabled yields "2) ". When
    ''' not at a line's start, the separator is ended with "[par]" by StartVTextSepNumUsePar.
    ''' Scanning stops at the first other token, or when no space follows, so numbering at the very
    ''' end of the text is not taken.
    ''' </summary>
    Private Sub StartVTextSepNum(ByRef rstsCurText As clsStyString, _
                          ByRef rintIPos As Integer, ByRef rstrSep As String, _
                          Optional ByVal vblnIsAtBeginningOfVLin As Boolean = False)

        'wenn man als wort am ende "a." verwendet, dann wird das immer als separator erkannt

        Dim strText As String
        Dim pos2 As Integer
        Dim str2 As String
        Dim intI2 As Integer
        Dim intI3 As Integer
        Dim blnSpecialSep As Boolean
        Dim str4 As String
        Dim strTempPart As String

        strText = rstsCurText.Text()

        Do While rintIPos <= strText.Length
            ' strText is indexed 0-based, so the 1-based position rintIPos is reduced by one.
            If strText(rintIPos - 1) = " "c Then
                rintIPos += 1
                rstrSep &= " "
                Continue Do
            End If

            pos2 = InStr(rintIPos, strText, " ")
            If pos2 = 0 Or pos2 = rintIPos Then Exit Do
            str2 = Mid(strText, rintIPos, pos2 - rintIPos)

            ' The first enabled style that fits wins; the token plus its following space (pos2 +
            ' 1) is then appended to the separator.
            For intI2 = 0 To 3
                For intI3 = 0 To 2
                    If Not mblnSepNum(intI2, intI3) Then Continue For
                    blnSpecialSep = False
                    Select Case CType(intI3, menuSepType2)
                        Case menuSepType2.Dot
                            If str2.Chars(str2.Length - 1) <> "."c Then
                                Continue For
                            End If
                            str4 = str2.Substring(0, str2.Length - 1)
                        Case menuSepType2.Brack
                            If str2.Chars(str2.Length - 1) <> ")"c Then
                                Continue For
                            End If
                            str4 = str2.Substring(0, str2.Length - 1)
                        Case menuSepType2.Bracks
                            If str2.Chars(0) <> "("c Then Continue For
                            If str2.Chars(str2.Length - 1) <> ")"c Then
                                Continue For
                            End If
                            str4 = str2.Substring(1, str2.Length - 2)
                        Case Else
                            UnexpectedCase("")
                            Continue For
                    End Select
                    Select Case CType(intI2, menuSepType1)
                        Case menuSepType1.D123 : blnSpecialSep = StrConsistsOfDigits(str4)
                        ' Abc accepts exactly one lower-case letter, so "b)" counts but "ab)" does
                        ' not; the Roman kinds accept only the listed numerals.
                        Case menuSepType1.Abc : blnSpecialSep = (str4.Length = 1 AndAlso Char.IsLower(str4(0)))
                        Case menuSepType1.RomanCap 'für I) II) III) IV) V) VI) VII) VIII) IX) X)
                            Select Case str4
                                Case "I", "II", "III", "IV", "V", "VI", "VII", "VIII", "IX", "X", "XI", "XII"
                                    blnSpecialSep = True
                                Case Else
                            End Select
                        Case menuSepType1.RomanSm 'für i) ii) iii) iv) v) vi) vii) viii) ix) x)
                            Select Case str4
                                Case "i", "ii", "iii", "iv", "v", "vi", "vii", "viii", "ix", "x", "xi", "xii"
                                    blnSpecialSep = True
                                Case Else
                            End Select
                    End Select
                    If blnSpecialSep Then
                        If Not vblnIsAtBeginningOfVLin Then rstrSep = StartVTextSepNumUsePar(rstrSep)
                        pos2 += 1
                        rstrSep &= Mid(strText, rintIPos, pos2 - rintIPos)
                        rintIPos = pos2
                        Continue Do
                    End If
                Next intI3
            Next intI2

            strTempPart = ""
            ' Bullets from mstrNumSeps are taken as they stand, for example "- ".
            If Not StrContainsAt(strText, rintIPos, mstrNumSeps, True, strTempPart) Then Exit Do
            If Not vblnIsAtBeginningOfVLin Then rstrSep = StartVTextSepNumUsePar(rstrSep)
            rstrSep &= strTempPart
            rintIPos += strTempPart.Length
        Loop

    End Sub

    ''' <summary>
    ''' Turns a separator into one that ends in "[par]": trailing spaces and one trailing ",", ";"
    ''' or "/" are removed, so ", " and " / " both become "[par]". Returns the input unchanged when
    ''' the option is off or "[par]" is already present.
    ''' </summary>
    Private Function StartVTextSepNumUsePar(ByVal vstrSep As String) As String
        'vom aufrufer anfuegen, damit es da nicht mehrfach gemacht wird

        If Not mblnSepNumUsePar Then Return vstrSep
        If InStr(vstrSep, "[par]") > 0 Then Return vstrSep
        vstrSep = RTrim(vstrSep)
        vstrSep = NoSuffix(vstrSep, ",", False)
        vstrSep = NoSuffix(vstrSep, ";", False)
        vstrSep = NoSuffix(vstrSep, "/", False)
        vstrSep = RTrim(vstrSep)
        Return vstrSep & "[par]"

    End Function

    ''' <summary>
    ''' Puts extracted add sections back: the k-th ADD placeholder in the text receives the k-th
    ''' section of rstsAddStr, wrapped in [add]...[/add]. Each pass rebuilds the text and removes
    ''' the used section and its placeholder from rstsAddStr. The loop stops when either side has no
    ''' placeholder left.
    ''' </summary>
    Private Sub StartVTextAddInsert(ByRef rstsCurText As clsStyString, ByRef rstsAddStr As clsStyString)

        Dim intMedPos1 As Integer
        Dim intMedPos As Integer
        Dim ssty As clsStyStringBuilder

        If rstsAddStr.IsEmpty Then
            'do nothing too save a little bit energy
        Else
            intMedPos1 = 1
            Do
                intMedPos1 = rstsCurText.TextInstr(intMedPos1, CStr(mchrADD_TEMP))
                intMedPos = rstsAddStr.TextInstr(CStr(mchrADD_TEMP))
                If intMedPos1 = 0 Or intMedPos = 0 Then Exit Do

                ssty = New clsStyStringBuilder
                'anfang
                ssty.Append(rstsCurText, 1, intMedPos1 - 1)

                ssty.AppendTag("[add]")
                ssty.Append(rstsAddStr, 1, intMedPos - 1)
                ssty.AppendTag("[/add]")

                'rest
                ssty.Append(rstsCurText, intMedPos1 + mintADD_TEMP_LEN)

                rstsCurText = New clsStyString(ssty)
                ' The next search starts after the inserted block; a placeholder at 5 and a
                ' 3-character section give 5 + 5 + 3 + 6 = 19.
                intMedPos1 += "[add]".Length + (intMedPos - 1) + "[/add]".Length
                rstsAddStr.RemoveAt(1, intMedPos + mintADD_TEMP_LEN - 1)

            Loop
        End If

    End Sub

    ''' <summary>
    ''' Same pairing for med sections, which arrive as one string with a vbNullChar after each
    ''' section; their text gets the med style index and [med] tags.
    ''' </summary>
    Private Shared Sub StartVTextMedInsert(ByRef rstsCurText As clsStyString, ByRef rstrMedStr As String)

        Dim intMedPos1 As Integer
        Dim intMedPos As Integer
        Dim ssty As clsStyStringBuilder

        If String.IsNullOrEmpty(rstrMedStr) Then
            'do nothing too save a little bit energy
        Else
            intMedPos1 = 1
            Do
                intMedPos1 = rstsCurText.TextInstr(intMedPos1, CStr(mchrMED_TEMP))
                intMedPos = InStr(rstrMedStr, CStr(mchrMED_TEMP))
                If intMedPos1 = 0 Or intMedPos = 0 Then Exit Do

                ssty = New clsStyStringBuilder
                'anfang
                ssty.Append(rstsCurText, 1, intMedPos1 - 1)

                ssty.AppendTag("[med]")
                ssty.AppendText(Left(rstrMedStr, intMedPos - 1), mintSTY_IND_MED)
                ssty.AppendTag("[/med]")

                'rest
                ssty.Append(rstsCurText, intMedPos1 + mintMED_TEMP_LEN)

                rstsCurText = New clsStyString(ssty)
                intMedPos1 += "[med]".Length + (intMedPos - 1) + "[/med]".Length
                rstrMedStr = Mid(rstrMedStr, intMedPos + mintMED_TEMP_LEN)
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Cuts add sections out of the text and returns them as one styled string, each group followed
    ''' by an ADD placeholder. The same placeholder replaces the section, marks included, in the
    ''' text. A section counts only at the end of the text or before ",", ";" or a main separator.
    ''' The first section that fails this test, or is never closed, ends the extraction. Returns an
    ''' empty string when mblnShowAddAdd is off.
    ''' </summary>
    Private Function StartVTextAddExtract(ByRef rstsCurText As clsStyString, ByVal vintILang As Integer, ByVal vblnForPhr As Boolean) As clsStyString

        'alles zwischen mstrAddMark1 und mstrAddMark2

        Dim intBrackPos1 As Integer
        Dim intBrackPos2 As Integer
        Dim ssty As clsStyStringBuilder
        Dim sstyGroup As clsStyStringBuilder
        Dim intLenElemType As Integer
        Dim intBrackLvl As Integer
        Dim intNextPos As Integer
        Dim intStartPos As Integer
        Dim strText As String
        Dim strtemp3 As String
        Dim intAddTextType As genuAT
        Dim stsRes2 As clsStyString
        Dim sssepStr As clsStyString
        Dim sssepstr1 As clsStyString
        Dim sssep As clsStyString
        Dim strOtherPrefix As String
        Dim blnFirstInGroup As Boolean
        Dim intNextSep As Integer

        If Not mblnShowAddAdd Then Return New clsStyString

        Dim strMinus As String = Ty("nicht:§03473§") & " "

        ssty = New clsStyStringBuilder
        intBrackPos1 = 1
        Do
            intBrackPos1 = rstsCurText.TextInstr(intBrackPos1, mstrAddMark1)
            ' The level starts at 1 after the opening mark; further opening marks raise it and
            ' closing marks lower it. With the marks " (" and ")", "x (a (b) c)" therefore ends at
            ' the last ")".
            intBrackLvl = 1
            If intBrackPos1 = 0 Then Exit Do
            intNextPos = intBrackPos1 + mstrAddMark1.Length
            strText = rstsCurText.Text
            intBrackPos2 = intNextPos - 1
            Do
                intBrackPos2 += 1
                If intBrackPos2 <= strText.Length Then
                    If StrContainsAt(strText, intBrackPos2, mstrAddMark2, True, 0) Then
                        intBrackLvl -= 1
                    ElseIf StrContainsAt(strText, intBrackPos2, mstrAddMark1, True, 0) Then
                        intBrackLvl += 1
                    End If
                    If intBrackLvl = 0 Then Exit Do
                End If
            Loop Until intBrackPos2 > strText.Length
            If intBrackLvl <> 0 Then Exit Do
            If intBrackPos2 <> rstsCurText.Length Then
                If StrContainsAt(strText, intBrackPos2 + 1, ",", True, 0) Or StrContainsAt(strText, intBrackPos2 + 1, ";", True, 0) Then
                ElseIf Not StrContainsAt(strText, intBrackPos2 + 1, mstrMainTextSeps, True, "") Then
                    Exit Do
                End If
            End If
            intStartPos = intBrackPos2 + mstrAddMark2.Length
            sssepStr = New clsStyString(rstsCurText, intNextPos, intBrackPos2 - intNextPos)
            ' Appending the item separator "; " makes every item, the last one included, end with
            ' it, so the loop below needs no special case for the last item.
            sssepStr.AppendText(mstrADD_TEXT_SEPS(0), mintSTY_IND_SEP)
            blnFirstInGroup = True
            sstyGroup = New clsStyStringBuilder
            Do
                strtemp3 = FirstInstr(sssepStr.Text, mstrADD_TEXT_SEPS, intNextSep)
                If intNextSep = 0 Then Exit Do
                sssepstr1 = New clsStyString(sssepStr, 1, intNextSep - 1)
                sssepStr.RemoveAt(1, intNextSep + strtemp3.Length - 1)
                strOtherPrefix = ""
                ' An item may start with "[par]", which becomes its separator. A prefix then picks
                ' its kind: strMinus, "= ", "# ", or none for an info item.
                If StrBeginsWith(sssepstr1.Text, "[par]", False) Then
                    strOtherPrefix = "[par]"
                    sssepstr1.RemoveAt(1, "[par]".Length)
                End If
                intAddTextType = genuAT.None
                If StrBeginsWith(sssepstr1.Text, strMinus, False) Then
                    intAddTextType = genuAT.Wro
                    sssepstr1.RemoveAt(1, strMinus.Length)
                ElseIf StrBeginsWith(sssepstr1.Text, "= ", False) Then
                    intAddTextType = genuAT.Rig
                    sssepstr1.RemoveAt(1, "= ".Length)
                ElseIf StrBeginsWith(sssepstr1.Text, "# ", False) Then
                    intAddTextType = genuAT.Puz
                    sssepstr1.RemoveAt(1, "# ".Length)
                Else
                    intAddTextType = genuAT.Inf
                End If
                If intAddTextType = genuAT.None Then
                    'do nothing
                ElseIf intAddTextType = genuAT.Inf Then
                    sstyGroup.AppendTag(gstrSfAdd(intAddTextType))
                    sstyGroup.AppendTag("[sep]")
                    If Not String.IsNullOrEmpty(strOtherPrefix) Then
                        sstyGroup.AppendText(strOtherPrefix, mintSTY_IND_SEP)
                    ElseIf Not blnFirstInGroup Then
                        sstyGroup.AppendText("; ", mintSTY_IND_SEP)
                    End If
                    sstyGroup.AppendTag("[/sep]")
                    If meintSourceFormat = menuSourceFormat.PlainText Then
                        sstyGroup.AppendTag(mVF.DefSty(vintILang, clsVF.menuDefStyContext.AddInf, False))
                    End If
                    sstyGroup.Append(sssepstr1)
                    sstyGroup.AppendTag(gstrSfAddE(intAddTextType))
                    blnFirstInGroup = False
                Else
                    sssepstr1.AppendText(", ", mintSTY_IND_SEP)
                    Do
                        intLenElemType = sssepstr1.TextInstr(", ")
                        If intLenElemType = 0 Then Exit Do
                        intNextPos = intLenElemType + ", ".Length
                        sssep = New clsStyString(sssepstr1, 1, intLenElemType - 1)
                        sstyGroup.AppendTag(gstrSfAdd(intAddTextType))
                        If Not String.IsNullOrEmpty(strOtherPrefix) Then
                            sstyGroup.AppendTag("[sep]")
                            sstyGroup.AppendText(strOtherPrefix, mintSTY_IND_SEP)
                            sstyGroup.AppendTag("[/sep]")
                        End If
                        sstyGroup.Append(sssep)
                        sstyGroup.AppendTag(gstrSfAddE(intAddTextType))
                        If String.IsNullOrEmpty(strOtherPrefix) Then strOtherPrefix = ", "
                        sssepstr1.RemoveAt(1, intNextPos - 1)
                    Loop
                End If
            Loop
            stsRes2 = New clsStyString(sstyGroup)
            ' Placeholder chars inside the group are removed, so the later pairing by placeholder
            ' count stays aligned.
            stsRes2.Replace(mchrADD_TEMP, "", True)
            ssty.Append(stsRes2)
            ssty.AppendTag(CStr(mchrADD_TEMP))
            ' Everything from the opening mark to just after the closing mark is replaced; with
            ' the default " (" the space before the bracket goes too.
            rstsCurText.ReplaceTagAt(intBrackPos1, intStartPos - intBrackPos1, CStr(mchrADD_TEMP))
            intBrackPos1 += mintADD_TEMP_LEN
        Loop

        Return New clsStyString(ssty)

    End Function

    ''' <summary>
    ''' Cuts med sections out. Each text between mstrMedMark1 and mstrMedMark2 is checked, in lower
    ''' case, against the suffix lists of gMedType(0) to gMedType(4). If any suffix occurs in it,
    ''' StartVTextMedExtract2 turns it into tagged items and one MED placeholder replaces it in the
    ''' text; otherwise it stays and the search moves past it. The returned string lists the tagged
    ''' groups, each ended by vbNullChar. Returns "" when either mark is empty.
    ''' </summary>
    Private Function StartVTextMedExtract(ByRef rstsCurText As clsStyString) As String

        Dim mfound As Boolean
        Dim medtype As Int16
        Dim intPos3 As Integer
        Dim pos2 As Integer
        Dim pos As Integer
        Dim intPos1 As Integer
        Dim j As Integer
        Dim strtemp As String
        Dim strtemp1 As String
        Dim strMedSuf As StringBuilder

        strMedSuf = New StringBuilder

        If String.IsNullOrEmpty(mstrMedMark1) Or String.IsNullOrEmpty(mstrMedMark2) Then Return ""

        pos = 1
        Do
            pos = rstsCurText.TextInstr(pos, mstrMedMark1)
            pos2 = rstsCurText.TextInstr(pos + 1, mstrMedMark2)
            If pos = 0 Or pos2 = 0 Then Exit Do
            intPos1 = pos + mstrMedMark1.Length
            intPos3 = pos2 + mstrMedMark2.Length
            mfound = False
            strtemp = Mid(rstsCurText.Text, intPos1, pos2 - intPos1)
            strtemp1 = LCase(strtemp)
            medtype = 0
            Do
                For j = 1 To gMedType(medtype).mintNSuffix
                    If InStr(strtemp1, gMedType(medtype).mstrSuffix(j)) > 0 Then
                        mfound = True
                        Exit For
                    End If
                Next j
                If mfound Then Exit Do
                medtype += 1S
            Loop While medtype <= 4
            If Not mfound Then
                pos = pos2 + mstrMedMark2.Length
            Else
                strtemp = SReplace(strtemp, vbNullChar, "", False)
                ' Null chars are removed so they cannot be taken for the group terminator; "; "
                ' becomes "*", the item separator that StartVTextMedExtract2 splits at.
                strtemp = SReplace(strtemp, "; ", "*", False)
                strMedSuf.Append(StartVTextMedExtract2(strtemp) & vbNullChar)
                If pos > 1 AndAlso StrContainsAt(rstsCurText.Text, pos - 1, " ", True, 0) AndAlso mintMedMarkStyle >= 0 Then
                    '" (wo)" --> " "
                    pos -= 1
                End If
                rstsCurText.ReplaceTagAt(pos, intPos3 - pos, vbNullChar)
                pos += mintMED_TEMP_LEN
            End If
        Loop

        Return strMedSuf.ToString

    End Function

    ''' <summary>
    ''' Splits at "*", trims each item and skips empty ones. Each item is typed by its file suffix,
    ''' taking the first gMedType that contains the suffix and falling back to type 0, and is
    ''' wrapped in that type's gstrSfMed and gstrSfMedE tags.
    ''' </summary>
    Private Function StartVTextMedExtract2(ByVal vstrIMed As String) As String

        Dim int0 As Integer
        Dim strRes As StringBuilder
        Dim int3 As Integer
        Dim int1 As Integer
        Dim j As Integer
        Dim str2 As String

        If String.IsNullOrEmpty(vstrIMed) Then Return ""
        strRes = New StringBuilder

        int0 = 1
        Do
            int3 = InStr(int0, vstrIMed, "*")
            If int3 = 0 Then int3 = vstrIMed.Length + 1
            str2 = Trim(Mid(vstrIMed, int0, int3 - int0))
            int0 = int3 + "*".Length
            If String.IsNullOrEmpty(str2) Then Continue Do
            Dim str_Temp As String = SuffixOfFile(str2, False)
            int1 = 0
            For j = 0 To 4
                If gMedType(j).ContainsSuffix(str_Temp) Then
                    int1 = j : Exit For
                End If
            Next j
            strRes.Append(gstrSfMed(int1) & str2 & gstrSfMedE(int1))
        Loop While int0 <= vstrIMed.Length

        Return strRes.ToString()

    End Function

    ''' <summary>
    ''' Returns vstrText paired with one style index char per character. Plain-text sources get
    ''' mchrStyDefault throughout. For RTF, each character at vintTextPos0 + offset is selected in
    ''' mrtfTemp and its font and colour are read. The first import style whose every checked
    ''' property equals the character's wins; otherwise index 0 is used. Every character is selected
    ''' once, so the cost grows with the text length.
    ''' </summary>
    Private Function StartCalcStyString(ByVal vstrText As String, ByVal vintTextPos0 As Integer) As clsStyString

        Dim str As System.Text.StringBuilder
        Dim chrInd As Char
        Dim ssty As clsSty
        Dim j As Integer
        Dim colColor As Color
        Dim fntFont As System.Drawing.Font
        Dim intJ As Integer
        Dim blnEgal As Boolean
        Dim intPos0 As Integer

        If String.IsNullOrEmpty(vstrText) Then Return New clsStyString
        If meintSourceFormat = menuSourceFormat.PlainText Then Return New clsStyString(vstrText, mchrStyDefault)

        If mrtfTemp Is Nothing Then
            UnexpectedCase("")
            Return New clsStyString(vstrText, mchrStyDefault)
        End If

        str = New System.Text.StringBuilder

        For intPos0 = 0 To vstrText.Length - 1
            fntFont = Nothing
            ' The selection indexes mrtfTemp's text, which is the very string ReadSourceText
            ' stored in mstrSourceText for styled sources.
            mrtfTemp.Select(vintTextPos0 + intPos0, 1)
            If mblnStyFontUsed Then
                fntFont = mrtfTemp.SelectionFont
                If fntFont Is Nothing Then
                    'diese bedingung kommt nur bei (VB.Net-)RTF-Extraktionsfehlern vor
                    str.Append(mchrStyImportInd(0))
                    Continue For
                End If
            End If
            If mblnStyColorUsed Then
                colColor = mrtfTemp.SelectionColor
                If colColor = Nothing Then
                    'diese bedingung kommt nur bei (VB.Net-)RTF-Extraktionsfehlern vor
                    If fntFont IsNot Nothing Then fntFont.Dispose()
                    str.Append(mchrStyImportInd(0))
                    Continue For
                End If
            End If

            'dafür gibt es normalerweise keinen index
            chrInd = mchrStyImportInd(0)

            For intJ = 1 To mintNStyImport
                ssty = mStyImport(intJ)
                For j = 1 To mintNStyProp
                    With ssty
                        Select Case meintStyProp(j)
                            Case clsTextFileStyProp.menuType.FontName
                                blnEgal = (StrComp(.mstrName, fntFont.Name, CompareMethod.Text) = 0)
                            Case clsTextFileStyProp.menuType.Size
                                blnEgal = (msngStyImportSize(intJ) = fntFont.Size)
                            Case clsTextFileStyProp.menuType.Bold
                                blnEgal = (.mblnBold = fntFont.Bold)
                            Case clsTextFileStyProp.menuType.Italic
                                blnEgal = (.mblnItalic = fntFont.Italic)
                            Case clsTextFileStyProp.menuType.Underline
                                blnEgal = (.mblnUnderline = fntFont.Underline)
                            Case clsTextFileStyProp.menuType.StrikeOut
                                blnEgal = (.mblnStrikeOut = fntFont.Strikeout)
                            Case clsTextFileStyProp.menuType.Color
                                blnEgal = (.mcolColor = colColor)
                            Case Else
                                UnexpectedCase("")
                                blnEgal = False
                        End Select
                    End With
                    If Not blnEgal Then Exit For
                Next j
                If blnEgal Then
                    chrInd = mchrStyImportInd(intJ)
                    Exit For
                End If
            Next intJ
            str.Append(chrInd)
            ' The font returned by SelectionFont is disposed once the character's style has been
            ' chosen.
            If fntFont IsNot Nothing Then fntFont.Dispose()
        Next intPos0

        Return New clsStyString(vstrText, str.ToString)

    End Function

    ''' <summary>
    ''' Builds the display text of the protected separators in the same "a…b" form as the separator
    ''' captions, two spaces apart, beginning "a,_b  a;_b".
    ''' </summary>
    Friend Shared Function SepProtectedCaption() As String

        Dim sbAllSeps As StringBuilder
        Dim strSep As String

        If mstrPROTECED_FIND Is Nothing Then Return ""

        sbAllSeps = New StringBuilder
        For Each strSep In mstrPROTECED_FIND
            If sbAllSeps.Length > 0 Then sbAllSeps.Append("  ")
            sbAllSeps.Append("a" & strSep & "b")
        Next strSep

        Return sbAllSeps.ToString

    End Function

#End Region

End Class
