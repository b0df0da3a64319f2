''' <summary>
''' Turns a user-designed layout template into text for a selection of vocabulary entries, as plain
''' text or RTF, written to a file or returned as a string for preview, clipboard or caller use.
''' GetFromFrm reads every option from the form, builds a font and colour per style index, and calls
''' Init, which splits the template into prefix/field elements kept in mElem; SetDest must then set
''' the target before Start runs. Start writes the first text, one StartEntry result per selected
''' row, then the last text, and every piece passes through StartWrite, which appends plain text or
''' formats style runs in RichTextBoxes. Vocabulary-entry fields are composed in the two shared
''' clsVP objects and their pre-print pieces joined, with reverse-styled pieces buffered and flushed
''' through AppendRev. mintNum, mblnStopWriting and mlngResultLength are shared state carried across
''' these calls.
''' </summary>
Friend Class clsTextExport

#Region "Declarations"

  ''' <summary>
  ''' Field names in the layout text sit between mstrBRACK_1 and mstrBRACK_2; GetFromFrm rejects a
  ''' layout with no mstrBRACK_1 at all, and Init splits the layout on both.
  ''' </summary>
  Private Const mstrBRACK_1 As String = "[" ' Verletzen die Form, wegen Compiler.
  Private Const mstrBRACK_2 As String = "]"
  ''' <summary>
  ''' Style index given to literal prefixes and separators; StartWrite tests for the same value
  ''' 65535 and gives such runs mfntFontDefault and mcolDefault instead of an entry of the style
  ''' arrays.
  ''' </summary>
  Private Shared mintSTY_IND_SEP As Int32 = 65535 ' Wie gross Absätze vom System sind (markieren für Wechsel von rtl und ltr).
  ''' <summary>
  ''' Used for field values, numbers, dates and the first/last texts, so in RTF they take the font
  ''' built for style 0.
  ''' </summary>
  Private Const mintSTY_IND_DEFAULT As Int32 = 0 ' Darf in jedem Fall der Index von Standard sein, da die StyStringBuilder jeden Text mit Index Default hinzufügen.

	' Allgemeines:
	Private mVF As clsVF

	Private mFields As clsTextFileFields
  Private mSelection As clsSelection
	''' <summary>
	''' Written once before and once after all entries; StartInsertNum replaces {NUM} in them.
	''' </summary>
	Private mstrFirstText As String
	Private mstrLastText As String
	''' <summary>
	''' Running entry number: fills {NUM} in the first text and Num fields, and rises after each
	''' found entry, so the last text sees the start value plus the number of entries written.
	''' </summary>
	Private mintNum As Int32

	' Formatierung:
	Private meintGapStyle As menuGapStyle
	''' <summary>
	''' Begin and end gap marks, passed to SetGapStyle in every compose format that is built.
	''' </summary>
	Private mstrGapMark1 As String
	Private mstrGapMark2 As String

	Private mblnShowMed As Boolean
	Private meintMedStyle As clsVP.menuMedStyle
	Private mstrMedMark1 As String
	Private mstrMedMark2 As String
	''' <summary>
	''' When set, a masked gap keeps the length of its hidden text; otherwise a masked gap is always
	''' 10 characters.
	''' </summary>
	Private mblnGapLen As Boolean

	Private mblnShowAdd As Boolean
	Private mblnShowAddRig As Boolean
	Private mblnShowAddWro As Boolean
	Private mblnShowAddInf As Boolean
	Private mblnShowAddPuz As Boolean
	''' <summary>
	''' Surround the additions; GetFromFrm falls back to " (" and ")" when either one is empty.
	''' </summary>
	Private mstrAddMark1 As String
	Private mstrAddMark2 As String

	' Ausgabe begrenzen:
	Private mintMaxTextLen As Int32

	' Aussehen:
	Private meintFileEncoding As menuEncoding

  ''' <summary>
  ''' Indexed by style index and sized to mVF.Stys.mintStyAdd1; filled in GetFromFrm and read by
  ''' StartWrite only for RTF output.
  ''' </summary>
  Private mfntFontOfStyleIndex() As System.Drawing.Font
  Private mfntFontDefault As System.Drawing.Font
  Private mcolColorOfStyleIndex() As System.Drawing.Color
  ''' <summary>
  ''' Black counts as "no colour" in StartWrite, so a black style keeps the RichTextBox default
  ''' colour.
  ''' </summary>
  Private mcolDefault As System.Drawing.Color

	' Struktur der Zieldatei:
  Private mchrGapStyle As Char

	' Globale Arrays:
	Private mElem() As clsTextExportElem
	''' <summary>
	''' mElem is used from index 1 to mintNElem; index 0 stays empty.
	''' </summary>
	Private mintNElem As Int32 ' Tatsächliche Anzahl von Elementen.
	Private mintMElem As Int32 ' Maximale Anzahl von Elementen im Array bevor es vergrössert werden muss.
	''' <summary>
	''' True when any element is a Value, LastLearned, FirstLearned or Age field; only then does
	''' StartEntry fetch the training result those fields read.
	''' </summary>
	Private mblnElemsUseTrainResults As Boolean

	' Ziel:
	Private meintDest As menuExportDest
	Private meintDestFormat As menuDestFormat
  Private mstrDestPF As String
  Private mssbResult As clsStyStringBuilder ' Ergebnis in der Zwischenablage oder als String (Bei RTF verwendet als RTB.RTF)
	''' <summary>
	''' Counted after preview truncation; Start compares it with mintMaxTextLen after the loop and
	''' reports it in the result.
	''' </summary>
	Private mlngResultLength As Int64 ' Länge bisher in das Ergebnisobjekt geschrieben.
	''' <summary>
	''' Set by StartWrite once preview text reaches mintMaxTextLen; Start leaves the entry loop on
	''' it.
	''' </summary>
	Private mblnStopWriting As Boolean

	' VEntries:
	Private mVP(2) As clsVP

  ''' <summary>
  ''' Preview, Clipboard and RetVal all collect a string returned in clsTextExportResult; only
  ''' Preview is cut at mintMaxTextLen.
  ''' </summary>
  Friend Enum menuExportDest
    Preview
    Clipboard
    File
    RetVal ' String wird in der Funktion zurückgegeben
  End Enum

	''' <summary>
	''' Cast directly from cboEncoding's selected index, so the enum order must match the combo
	''' items; Start maps ANSI to the system default encoding and any value beyond the first three
	''' to UTF-8.
	''' </summary>
	Friend Enum menuEncoding
		' WICHTIG: Bevor wieder geändert wird ändern in modSpeechCommands bzgl. Sprachausgabe!!!
    ANSI ' Microsoft.VisualBasic.ChrW(32) -> ?
		Unicode ' Microsoft.VisualBasic.ChrW(32) -> Normales Leerzeichen
    UnicodeBigEndian
    UTF8 ' Universell
  End Enum

  ''' <summary>
  ''' RTF output is assembled in RichTextBoxes; plain text goes through a StreamWriter or a
  ''' clsStyStringBuilder.
  ''' </summary>
  Friend Enum menuDestFormat
    PlainText
    RTF
  End Enum

	''' <summary>
	''' Cast from cboGapStyle's selected index; Init maps Text to ChrW(0), meaning gaps keep their
	''' text, and the others to "_" or ".".
	''' </summary>
	Friend Enum menuGapStyle
		Text
		Underscore
		Dots
	End Enum

	''' <summary>
	''' Slot 0 of mVP is never created; slot 1 serves single-language output and both slots are used
	''' for parallel output.
	''' </summary>
	Friend Sub New()
    mVP(1) = New clsVP
    mVP(2) = New clsVP
  End Sub

  ''' <summary>
  ''' Releases both VPs and every per-style font, dropping the references so they are not reused.
  ''' </summary>
  Friend Sub Dispose()
    Dim intI As Int32

    For intI = 1 To 2
      If Not mVP(intI) Is Nothing Then mVP(intI).Dispose()
    Next intI
    mVF = Nothing
    mFields = Nothing
    If Not mfntFontOfStyleIndex Is Nothing Then
      For intI = 0 To mfntFontOfStyleIndex.Length - 1
        If Not mfntFontOfStyleIndex(intI) Is Nothing Then
          mfntFontOfStyleIndex(intI).Dispose()
          mfntFontOfStyleIndex(intI) = Nothing
        End If
      Next
      mfntFontOfStyleIndex = Nothing
    End If
  End Sub

  ''' <summary>
  ''' Returns Nothing on success, or a clsTextExportError spanning the whole layout text when that
  ''' text is empty or holds no mstrBRACK_1; on success all options are stored and the layout is
  ''' analysed by Init.
  ''' </summary>
  Friend Function GetFromFrm(ByVal frm As uctTextFile, _
                             ByVal vAct As clsAct, _
                             ByVal vFields As clsTextFileFields, _
                             ByVal vSelection As clsSelection) _
                             As clsTextExportError
    Dim strTxtCont As String
    Dim ssentries As clsStys
    Dim intI As Int32
    Dim fnt0 As clsSty
    Dim ValType As clsTextFileStyProp
    Dim fntTemp As clsSty
    Const strFEL As String = "§03462§"

    mVF = vAct.mVF
    mFields = vFields
    mSelection = vSelection

    ' Text:
    strTxtCont = uctTextFile.ChangeText(frm.txtCont.Text)
    ' A layout without an opening bracket has no fields, so nothing per entry could be written.
    If String.IsNullOrEmpty(strTxtCont) Or InStr(strTxtCont, mstrBRACK_1) = 0 Then
      Dim strError As String
      strError = Ty("Bitte geben Sie an, wie die Textdatei aufgebaut sein soll, in die Sie V+einträge exportieren " & _
        "möchten!§03460§") & vbNewLine & vbNewLine & Ty("Klicken Sie dazu in das Feld 'Aufbau' in der Registerkarte " & _
        "'Aufbau' und klicken Sie in der Liste 'Element einfügen' nacheinander die Elemente an, aus denen ein " & _
        "V+eintrag in der Textdatei bestehen soll.§03461§") & " "
      strError &= Ty("(Z.B. erst die fremdsprachigen Stichwörter, dann ein Tabulator <TAB>, dann die deutschen Stichwörter, " & _
        "dann ein Zeilenvorschub <ENTER>)." & strFEL)
      Return New clsTextExportError(strError, 0, Len(frm.txtCont.Text))
    End If

    ' First/last texts are used only with ShowFirstLast and the second combo item selected;
    ' otherwise both stay empty, and StartWrite skips empty text.
    If frm.ShowFirstLast And frm.cboControls.SelectedIndex = 1 Then
      mstrFirstText = uctTextFile.ChangeText(frm.txtFirst.Text)
      mstrLastText = uctTextFile.ChangeText(frm.txtLast.Text)
    Else
      mstrFirstText = ""
      mstrLastText = ""
    End If
    mintNum = frm.mTxtNum.ToInt

    ' Formatierung:
    meintGapStyle = CType(frm.cboGapStyle.SelectedIndex, clsTextExport.menuGapStyle)
    frm.GetCboMarkStyleBeginAndEnd(uctTextFile.menuMarkType.Gap, mstrGapMark1, mstrGapMark2, False)

    mblnShowMed = BlnOfChk(frm.chkShowMed)
    ' Combo items 0 to 2 map to File, FolderFile and PathFile; any other index reports an
    ' unexpected case and keeps the previous value.
    Select Case frm.cboMedStyle.SelectedIndex
      Case 0
        meintMedStyle = clsVP.menuMedStyle.File
      Case 1
        meintMedStyle = clsVP.menuMedStyle.FolderFile
      Case 2
        meintMedStyle = clsVP.menuMedStyle.PathFile
      Case Else
        UnexpectedCase("")
    End Select
    frm.GetCboMarkStyleBeginAndEnd(uctTextFile.menuMarkType.Med, mstrMedMark1, mstrMedMark2, False)
    mblnGapLen = BlnOfChk(frm.chkGapLen)

    mblnShowAdd = BlnOfChk(frm.chkShowAddAdd)
    mblnShowAddRig = BlnOfChk(frm.chkShowAddRig)
    mblnShowAddWro = BlnOfChk(frm.chkShowAddWro)
    mblnShowAddInf = BlnOfChk(frm.chkShowAddInf)
    mblnShowAddPuz = BlnOfChk(frm.chkShowAddPuz)
    frm.GetCboMarkStyleBeginAndEnd(uctTextFile.menuMarkType.Add, mstrAddMark1, mstrAddMark2, True)
    If String.IsNullOrEmpty(mstrAddMark1) Or String.IsNullOrEmpty(mstrAddMark2) Then
      ' Gibt's nicht mehr - Uniformität mit der anderen Formatierung.
      mstrAddMark1 = " ("
      mstrAddMark2 = ")"
    End If

    ' Begrenzung:
    mintMaxTextLen = frm.mTxtPreviewChar.ToInt

    ' Aussehen:
    meintFileEncoding = CType(frm.cboEncoding.SelectedIndex, clsTextExport.menuEncoding)

    ssentries = mVF.Stys
    ' One font and one colour per style index, 0 to mintStyAdd1 - 1, so StartWrite can look them
    ' up by the index carried in each styled character.
    ReDim mfntFontOfStyleIndex(0 To ssentries.mintStyAdd1 - 1)
    ReDim mcolColorOfStyleIndex(0 To ssentries.mintStyAdd1 - 1)
    For intI = 0 To ssentries.mintStyAdd1 - 1
      fntTemp = New clsSty
      fnt0 = ssentries.mSty(intI)

      ' Setze Standardschrift auf Arial, weil DejaVu Sans für die meisten Anwender nicht im System vorhanden
      ' ist (ist aber die Standardschrift im Programm). Besonders Notebooks können kein DejaVu Sans. Arial kann aber
      ' jeder. Und alle Systme skalieren Arial-Text weniger "failig" auf größere Pixelgrößen, als Times New Roman.
      With fntTemp
        .mstrName = "Arial"
        .msngSize = ssentries.mSty(0).msngSize
        .mblnBold = False
        .mblnItalic = False
        .mblnUnderline = False
        .mblnStrikeOut = False
        .mcolColor = Color.Black
      End With

      ' The default font for separators is this plain base at index 0, taken before any checked
      ' property is applied.
      If intI = 0 Then
        mfntFontDefault = fntTemp.ToFont(fntTemp.msngSize)
        mcolDefault = System.Drawing.Color.Black
      End If

      ' Only properties checked in lstStyleExportProps are copied from the style; unchecked ones
      ' keep the plain black Arial base at style 0's size. Example: with only Bold checked, a bold
      ' Times style exports as bold Arial at style 0's size.
      For i As Int32 = 0 To frm.lstStyleExportProps.Items.Count - 1
        If Not frm.lstStyleExportProps.GetItemChecked(i) Then Continue For
        ValType = CType(frm.lstStyleExportProps.Items(i), clsTextFileStyProp)
        Select Case ValType.meintType
          Case clsTextFileStyProp.menuType.FontName
            fntTemp.mstrName = fnt0.mstrName
          Case clsTextFileStyProp.menuType.Size
            ' The size comes from StyToFontSize for this index rather than the style's own
            ' msngSize.
            fntTemp.msngSize = ssentries.StyToFontSize(intI, 0, False)
          Case clsTextFileStyProp.menuType.Bold
            fntTemp.mblnBold = fnt0.mblnBold
          Case clsTextFileStyProp.menuType.Italic
            fntTemp.mblnItalic = fnt0.mblnItalic
          Case clsTextFileStyProp.menuType.Underline
            fntTemp.mblnUnderline = fnt0.mblnUnderline
          Case clsTextFileStyProp.menuType.StrikeOut
            fntTemp.mblnStrikeOut = fnt0.mblnStrikeOut
          Case clsTextFileStyProp.menuType.Color
            fntTemp.mcolColor = fnt0.mcolColor
          Case Else
            UnexpectedCase("")
        End Select
      Next i

      mfntFontOfStyleIndex(intI) = fntTemp.ToFont(fntTemp.msngSize)
      mcolColorOfStyleIndex(intI) = fntTemp.mcolColor
    Next intI


    ' Format analysieren:
    Init(vFields, strTxtCont)

    Return Nothing
  End Function

  ''' <summary>
  ''' Splits the layout into elements, each a literal prefix followed by one field, plus a
  ''' prefix-only element for text after the last field; also resets both VPs and chooses the gap
  ''' character.
  ''' </summary>
  Private Sub Init(ByVal vFields As clsTextFileFields, _
                    ByVal vstrContText As String)
    Dim intC As Int32 ' Current
    Dim intBeg As Int32 ' 1. Zeichen nach '['
    Dim intEnd As Int32 ' ']' Zeichen
    Dim intNext As Int32 ' Nächstes Start-Zeichen
    Dim strName As String ' Feldname ohne Klammern.
    Dim strPrefix As String

    Dim TF As clsTextFileField = Nothing

    ' VP:
    InitializeVP(mVF)

    ' Format, erst einmal eher allgemein:

    Select Case meintGapStyle

      Case clsTextExport.menuGapStyle.Text
        ' ChrW(0) tells StartVEntryPrePrinToText to leave gap text unchanged.
        mchrGapStyle = ChrW(0)
      Case clsTextExport.menuGapStyle.Underscore
        mchrGapStyle = "_"c
      Case clsTextExport.menuGapStyle.Dots
        mchrGapStyle = "."c
      Case Else
        UnexpectedCase("")
        mchrGapStyle = ChrW(0)
    End Select

    ' Zunächst Elemente so erstellen, dann später mit Vokabeln und Tabellenfeldern abgleichen.

    ' Positionen von '[' bis zum ersten Zeichen nach ']' merken.
    mblnElemsUseTrainResults = False



    ' Example: "A[x]B[y]C" gives ("A", x), ("B", y) and ("C", Nothing); if TField returns Nothing
    ' for a name, that element is prefix-only and the bracketed name is dropped from output.
    mintNElem = 0
    intC = 1
    Do While intC <= vstrContText.Length
      intNext = InStr(intC, vstrContText, mstrBRACK_1)
      ' When no "[" follows, intNext is 0 and the test below ends parsing; an opening bracket
      ' without a closing one also ends it, and the rest, brackets included, becomes literal text.
      intEnd = InStr(intNext + mstrBRACK_1.Length, vstrContText, mstrBRACK_2)

      If intNext = 0 Or intEnd = 0 Then
        AddElem(New clsTextExportElem(Mid$(vstrContText, intC), Nothing))
        Exit Do
      End If

      intBeg = intNext + mstrBRACK_1.Length

      strPrefix = Mid(vstrContText, intC, intNext - intC)
      strName = Mid(vstrContText, intBeg, intEnd - intBeg)

      intC = intEnd + mstrBRACK_2.Length

      TF = vFields.TField(strName)
      AddElem(New clsTextExportElem(strPrefix, TF))

      If Not TF Is Nothing Then
        Select Case TF.meintFieldType
          ' These field types read the training result, so StartEntry must look it up for each
          ' entry.
          Case genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
            mblnElemsUseTrainResults = True
          Case Else
            ' Not Relevant.
        End Select
      End If
    Loop

    ' Später muss für jeden zu schreibenden V+eintrag diese Tabelle abegarbeitet werden und die Werte rausgeschrieben werden.
  End Sub

  ''' <summary>
  ''' Appends at the next 1-based slot, growing capacity by half when full. Example: capacity
  ''' becomes 2 on the first element (1 * 1.5 rounds to 2), 4 on the third (4.5 rounds to even 4)
  ''' and 8 on the fifth.
  ''' </summary>
  Private Sub AddElem(ByVal vNewElem As clsTextExportElem)
    mintNElem += 1
    If mintNElem > mintMElem Then
      mintMElem = CType(mintNElem * 1.5, Int32)
      ReDim Preserve mElem(mintMElem)
    End If
    mElem(mintNElem) = vNewElem
  End Sub

  ''' <summary>
  ''' Both VPs are prepared against the same vocabulary file and the global user options.
  ''' </summary>
  Private Sub InitializeVP(ByVal vVF As clsVF)
    Dim i As Int32

    For i = 1 To 2
      mVP(i).Initialize(vVF, Nothing, gOptionsOpt, gColors, gSpellWrong, gUser, clsPicStyle.menuType.Unknown)
    Next i
  End Sub

  ''' <summary>
  ''' Must run after GetFromFrm and before Start; vstrDestPF is used for file output and in error
  ''' messages.
  ''' </summary>
  Friend Sub SetDest(ByVal veintDest As menuExportDest, _
                     ByVal veintDestFormat As menuDestFormat, _
                     ByVal vstrDestPF As String)
    meintDest = veintDest
    meintDestFormat = veintDestFormat
    mstrDestPF = vstrDestPF
  End Sub

  ''' <summary>
  ''' Writes the first text, one rendered entry per selected row found in the vocabulary table, then
  ''' the last text or "..." for a cut preview; any exception is reported and Nothing returned.
  ''' </summary>
  Friend Function Start(Optional ByVal vStatus As clsBackgroundWorkerStatus = Nothing) _
                         As clsTextExportResult
    ' Schreibt die Ergebnisse in die Zieldatei.
    '**************************************
    ' Achtung: Tastenabfrage möglich!!!   *
    '**************************************

    Dim FS As System.IO.FileStream = Nothing ' Blocken.
    Dim sw As System.IO.StreamWriter = Nothing ' Zweiter Block
    Dim intI As Int32
    Dim intSelected As Int32
    Dim dtmLastDoEvent As Date
    Dim dtmStart As Date
    Dim strResultText As String
    Dim VE As DataRow
    Dim intVocID As Int32
    Dim tsResult As clsStyStringBuilder
    Dim rtfTemp As RichTextBox
    Dim rtfResult As RichTextBox
    Dim tsText As clsStyString

    Try
      ' Daten erfassen:
      If Not vStatus Is Nothing Then

        ' Taskbeschreibung:
        Select Case meintDest
          Case menuExportDest.Preview
            vStatus.CurTask = Ty("V+einträge ins Vorschaufenster schreiben:§03467§")
          Case menuExportDest.Clipboard
            vStatus.CurTask = Ty("V+einträge in die Zwischenablage schreiben:§08313§")
          Case menuExportDest.RetVal
            vStatus.CurTask = Ty("V+einträge exportieren:§09387§")
          Case menuExportDest.File
            vStatus.CurTask = Ty("V+einträge in die Textdatei schreiben:§03466§")
          Case Else
            UnexpectedCase("")
        End Select
      End If

      dtmLastDoEvent = Now()


      ' Anfangen:
      intSelected = 0
      dtmStart = Now()

      mblnStopWriting = False
      mlngResultLength = 0

      tsResult = Nothing
      rtfResult = Nothing
      rtfTemp = Nothing
      ' rtfTemp formats one piece at a time and rtfResult accumulates the pieces.
      If meintDestFormat = menuDestFormat.RTF Then
        rtfResult = New RichTextBox
        rtfTemp = New RichTextBox
      End If

      Select Case meintDest
        Case menuExportDest.File
          If meintDestFormat = menuDestFormat.PlainText Then
            ' FileMode.Create overwrites an existing file; plain text streams to disk while
            ' entries are written, whereas RTF is saved in one go at the end.
            FS = New System.IO.FileStream(mstrDestPF, _
                                          IO.FileMode.Create, _
                                          IO.FileAccess.Write, _
                                          IO.FileShare.None)
            Select Case meintFileEncoding
              Case menuEncoding.ANSI
                sw = New System.IO.StreamWriter(FS, Text.Encoding.Default)
              Case menuEncoding.Unicode
                sw = New System.IO.StreamWriter(FS, Text.Encoding.Unicode)
              Case menuEncoding.UnicodeBigEndian
                sw = New System.IO.StreamWriter(FS, Text.Encoding.BigEndianUnicode)
              Case Else
                sw = New System.IO.StreamWriter(FS, Text.Encoding.UTF8)
            End Select
          End If

        Case menuExportDest.Preview, menuExportDest.Clipboard, menuExportDest.RetVal
          If meintDestFormat = menuDestFormat.PlainText Then
            ' For string targets plain text collects in tsResult; it stays Nothing for RTF and for
            ' file output.
            tsResult = New clsStyStringBuilder
          End If


        Case Else
          UnexpectedCase("")
      End Select

      ' {NUM} in the first text gets the starting number.
      tsText = StartInsertNum(mstrFirstText, mintNum)
      StartWrite(tsText, tsResult, sw, rtfTemp, rtfResult)

      For intI = 1 To mSelection.Count
        VE = Nothing
        intVocID = mSelection.mItem(intI).mintVocID
        ' Rows.Find looks the ID up by primary key; a missing row writes nothing and leaves
        ' mintNum unchanged, but still counts toward progress.
        VE = mVF.mdtabVoc.Rows.Find(intVocID)

        If Not VE Is Nothing Then
          ' Normaler Schreibvorgang.
          tsText = StartEntry(VE, intVocID, dtmStart)
          StartWrite(tsText, tsResult, sw, rtfTemp, rtfResult)
          mintNum += 1
          ' Preview truncation in StartWrite ends the loop early; the closing text is still
          ' written afterwards.
          If mblnStopWriting Then Exit For
        End If

        intSelected += 1
        ' Updates:
        If Now.Subtract(dtmLastDoEvent).TotalSeconds > 0.04 Then ' Schnellste mgl. Updates: 25 in der Sekunde.
          ' Progress is the share of selection items processed, e.g. 50 of 200 gives 0.25.
          If Not vStatus Is Nothing Then vStatus.Progress1 = intSelected / mSelection.Count
          DoEvents(genuDoEventsReason.RefreshScreen)
          dtmLastDoEvent = Now()
        End If
      Next

      ' Letzen Eintrag schreiben:
      If meintDest = menuExportDest.Preview And mlngResultLength >= mintMaxTextLen Then
        ' A preview that reached its limit ends with "..." in place of the last text.
        tsText = New clsStyString("...", mintSTY_IND_DEFAULT)
        StartWrite(tsText, tsResult, sw, rtfTemp, rtfResult)
      Else
        ' {NUM} gets the number after the final entry, e.g. start 1 with 3 entries written gives
        ' 4.
        tsText = StartInsertNum(mstrLastText, mintNum)
        StartWrite(tsText, tsResult, sw, rtfTemp, rtfResult)
      End If

      strResultText = ""
      Select Case meintDest
        Case menuExportDest.Preview, menuExportDest.Clipboard, menuExportDest.RetVal
          If meintDestFormat = menuDestFormat.PlainText Then
            strResultText = tsResult.Text
          Else
            strResultText = rtfResult.Rtf
          End If

        Case menuExportDest.File
          If meintDestFormat = menuDestFormat.RTF Then
            ' The accumulated RTF is saved directly; no stream was opened for RTF file output.
            rtfResult.SaveFile(mstrDestPF, RichTextBoxStreamType.RichText)
          Else
            SecureClose(sw, FS)
          End If

          strResultText = ""

        Case Else
          UnexpectedCase("")
      End Select

      If Not rtfTemp Is Nothing Then
        rtfTemp.Dispose()
        rtfTemp = Nothing
      End If
      If Not rtfResult Is Nothing Then
        rtfResult.Dispose()
        rtfResult = Nothing
      End If

      ' The reported count is the whole selection, including rows that were not found.
      Return New clsTextExportResult(mSelection.Count, meintDest, mstrDestPF, mlngResultLength, strResultText)

    Catch ex As Exception
      ' Only plain-text file output opened a stream, so only that case needs closing here.
      If meintDest = menuExportDest.File And meintDestFormat = menuDestFormat.PlainText Then SecureClose(sw, FS)
      If Not rtfTemp Is Nothing Then rtfTemp.Dispose()
      If Not rtfResult Is Nothing Then rtfResult.Dispose()
      ErrorMsg(genuErrorLevel.High, ex, mstrDestPF, "")
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Replaces {NUM} with the culture-formatted number and tags the whole text with the default
  ''' style index.
  ''' </summary>
  Private Shared Function StartInsertNum(ByVal vstrText As String, _
                                          ByVal vintINum As Int32) _
                                          As clsStyString
    ' Setzt EINMALIG im Titeltext den {NUM} Code.
    Return New clsStyString(SReplace(vstrText, "{NUM}", CultStr(vintINum), False), mintSTY_IND_DEFAULT)
  End Function

  ''' <summary>
  ''' Sends one styled piece to the target: plain text goes to the StreamWriter or the cache
  ''' builder, RTF is formatted run by run in vrtfTemp and appended to vrtfResult; preview output is
  ''' cut at mintMaxTextLen.
  ''' </summary>
  Private Sub StartWrite(ByVal vstsText As clsStyString, _
                          ByVal vssbTextCache As clsStyStringBuilder, _
                          ByVal swrTS As System.IO.StreamWriter, _
                          ByVal vrtfTemp As RichTextBox, _
                          ByVal vrtfResult As RichTextBox)
    Dim intS As Int32
    Dim intE As Int32
    Dim chrStyInd As Char
    Dim intStyInd As Int32
    Dim colThis As System.Drawing.Color
    Dim strSty As String

    ' Empty input writes nothing and cannot trigger truncation.
    If vstsText.Length = 0 Then Exit Sub

    If meintDest = menuExportDest.Preview Then
      ' Begrenzung des angezeigten Textes beachten:
      If meintDestFormat = menuDestFormat.PlainText AndAlso (vssbTextCache.Length + vstsText.Length) >= mintMaxTextLen Then
        ' Text abkürzen.
        vstsText = vstsText.SubString(1, MaxInt(mintMaxTextLen - vssbTextCache.Length, 0))
        mblnStopWriting = True ' Affen keinen neuen Text mehr reinlassen.
      ElseIf meintDestFormat = menuDestFormat.RTF AndAlso (vrtfResult.TextLength + vstsText.Length) >= mintMaxTextLen Then
        ' Text abkürzen.
        vstsText = vstsText.SubString(1, MaxInt(mintMaxTextLen - vrtfResult.TextLength, 0))
        mblnStopWriting = True ' Affen keinen neuen Text mehr reinlassen.
      End If
    End If

    mlngResultLength += vstsText.Length

    If meintDestFormat = menuDestFormat.PlainText Then
      If meintDest = menuExportDest.File Then
        swrTS.Write(vstsText.Text)
      Else
        vssbTextCache.Append(vstsText)
      End If
      Exit Sub
    End If


    ' Jetzt der RichTextBox-Teil. Hiet wird VORAUSGESETZT, dass alle oberen Formatierungen wie "Erste" ohne
    ' Schirftstil kommen und als solcher erkennbar sind.

    vstsText.Replace(vbNewLine, vbLf, True)
    ' RichTextBox keeps a line break as a single LF, so converting CR LF first keeps the character
    ' offsets used in Select below aligned with the style string.
    vrtfTemp.Clear()
    vrtfTemp.Text = vstsText.Text

    ' Each character of Sty carries, as its code, the style index of the matching text character.
    strSty = vstsText.Sty
    intS = 0
    ' Walks runs of equal style characters; example: style codes 3,3,0 give a selection of length
    ' 2 with style 3, then one of length 1 with style 0.
    Do While intS < strSty.Length
      chrStyInd = strSty.Chars(intS)
      intStyInd = AscW(chrStyInd)
      intE = intS
      Do
        intE += 1
      Loop While intE < strSty.Length AndAlso strSty.Chars(intE) = chrStyInd

      vrtfTemp.Select(intS, intE - intS)

      ' 65535 equals mintSTY_IND_SEP, the index given to prefixes and separators.
      If intStyInd = 65535 Then
        vrtfTemp.SelectionFont = mfntFontDefault
        colThis = mcolDefault
      Else
        vrtfTemp.SelectionFont = mfntFontOfStyleIndex(intStyInd)
        colThis = mcolColorOfStyleIndex(intStyInd)
      End If
      ' Black is skipped, leaving the box's default colour in place.
      If colThis <> Color.Black Then vrtfTemp.SelectionColor = colThis
      intS = intE
    Loop

    ' An empty result gets one LF so there is always a last character to select.
    If vrtfResult.TextLength = 0 Then vrtfResult.Text = vbLf

    ' An Ergebnistext anhängen:
    vrtfResult.Select(vrtfResult.TextLength - 1, 1)
    vrtfResult.SelectedRtf = vrtfTemp.Rtf
  End Sub

  ''' <summary>
  ''' Walks all elements in order: each prefix goes in with the separator style, then the field's
  ''' value with the default style; vocabulary-entry fields are handed to StartVEntry.
  ''' </summary>
  Private Function StartEntry(ByVal vdrow As DataRow, _
                              ByVal vintIVocID As Int32, _
                              ByVal vdtmINow As Date) _
                              As clsStyString
    ' Passende Sprache vorhanden.
    Dim intI As Int32
    Dim Elem As clsTextExportElem
    Dim TF As clsTextFileField
    Dim blnSkipNextElem As Boolean
    Dim tsr As clsTrainResult = Nothing
    Dim tssbResult As clsStyStringBuilder
    Dim EleNext As clsTextExportElem = Nothing

    ' Fetched only when some element needs training data; the Value, date and Age cases below rely
    ' on tsr being set here.
    If mblnElemsUseTrainResults Then tsr = gUser.mTrainResults.ItemOfHashOrEmptyItem(clsVF.Hash(vdrow))

    tssbResult = New clsStyStringBuilder
    For intI = 1 To mintNElem
      Elem = mElem(intI)
      TF = Elem.mField
      If TF Is Nothing Then
        ' Nur Prefix, hat kein Tabellenfeld.
        tssbResult.AppendText(Elem.mstrPrefix, mintSTY_IND_SEP)
      ElseIf TF.meintFieldType = genuFT.VocEntry Then

        EleNext = Nothing
        ' The following element is passed so two Phr2OrHigher fields in different languages can be
        ' written side by side.
        If intI < mintNElem Then EleNext = mElem(intI + 1)
        blnSkipNextElem = False
        tssbResult.Append(StartVEntry(vdrow, Elem, EleNext, blnSkipNextElem))
        ' Raising the For counter skips the element that StartVEntry already consumed.
        If blnSkipNextElem Then intI += 1
      Else
        ' Keine V/eg-Block:
        Dim strText As String
        strText = ""
        Select Case TF.meintFieldType
          Case genuFT.VocID, genuFT.SelRef
            strText = CultStr(ObjInt(vdrow(TF.mstrField), 0, 0))
          Case genuFT.SelNum
            strText = CultStr(ObjSng(vdrow(TF.mstrField), 0.0F, 0.0F))
          Case genuFT.SelText, genuFT.SelAttr
            strText = ObjStr(vdrow(TF.mstrField), "", "")
          Case genuFT.RefCont
            ' Reads a field of another table through the ID stored in this row's mstrRefField.
            strText = mVF.GetTableCont(TF.mstrTable, ObjInt(vdrow(TF.mstrRefField), 0, 0), TF.mstrField)
          Case genuFT.DateCreated
            strText = Trim$(CultStr(ObjDtm(vdrow(TF.mstrField)), False))
          Case genuFT.DateChanged
            strText = Trim$(CultStr(ObjDtm(vdrow(TF.mstrField)), False))
          Case genuFT.Num
            ' Num uses the running counter, so it matches the {NUM} numbering.
            strText = CultStr(mintNum)
          Case genuFT.Value
            strText = tsr.ValueCaption
          Case genuFT.FirstLearned
            strText = Trim$(CultStr(tsr.FirstLearned.Date, False))
          Case genuFT.LastLearned
            strText = Trim$(CultStr(tsr.LastLearned.Date, False))
          Case genuFT.Age
            ' Age is the difference of the DblOfDtm values of both dates, taken on dates only; a
            ' LastLearned not after DtmMinValue gives "---".
            If tsr.LastLearned > DtmMinValue() Then
              strText = CultStr(DblOfDtm(vdtmINow.Date) - DblOfDtm(tsr.LastLearned.Date))
            Else
              strText = "---"
            End If
        End Select
        ' Prefix and value carry different style indices, so RTF output formats them separately.
        tssbResult.AppendText(Elem.mstrPrefix, mintSTY_IND_SEP)
        tssbResult.AppendText(strText, mintSTY_IND_DEFAULT)
      End If

    Next intI

    Return New clsStyString(tssbResult)

  End Function

  ''' <summary>
  ''' Parallel output needs this field to be Phr2OrHigher and the next element to be a Phr2OrHigher
  ''' vocabulary field of another language; then rblnSkipNextElem tells StartEntry to skip that
  ''' element.
  ''' </summary>
  Private Function StartVEntry(ByVal vdrow As DataRow, _
                                ByVal vIElem As clsTextExportElem, _
                                ByVal vINextElem As clsTextExportElem, _
                                ByRef rblnSkipNextElem As Boolean) _
                                As clsStyString
    Dim blnUseTwoLanguages As Boolean
    Dim TFNext As clsTextFileField = Nothing

    Dim TFThis As clsTextFileField = vIElem.mField
    If Not vINextElem Is Nothing Then TFNext = vINextElem.mField

    ' Parallelausgabe?
    blnUseTwoLanguages = False
    If TFThis.meintBlock = clsTextFileField.menuBlock.Phr2OrHigher Then
      If TFNext Is Nothing Then
        ' Nix.
      ElseIf TFNext.meintFieldType = genuFT.VocEntry Then
        If TFNext.meintBlock = clsTextFileField.menuBlock.Phr2OrHigher Then
          If TFNext.mshoLang <> TFThis.mshoLang Then
            ' Hier Parallelausgabe.
            blnUseTwoLanguages = True
          End If
        End If
      End If
    End If

    If blnUseTwoLanguages Then
      ' Parallelausgabe.
      rblnSkipNextElem = True
      Return StartVEntry1And2(vdrow, vIElem, vINextElem)
    Else
      Return StartVEntry1(vdrow, vIElem)
    End If
  End Function

  ''' <summary>
  ''' Composes the entry in mVP(1) and joins its pieces, inserting "¶" per paragraph step, " - " per
  ''' column step and, for Phr2OrHigher, the prefix before every new line.
  ''' </summary>
  Private Function StartVEntry1(ByVal vdrow As DataRow, _
                                ByVal vIElem As clsTextExportElem) _
                                As clsStyString
    Dim TF As clsTextFileField = Nothing
    Dim VP As clsVP
    Dim intIPar As Int32 ' Derzeit aktuell vorhandener Par., in das später geschrieben wird.
    Dim intICol As Int32
    Dim intILin As Int32 ' Eigener zähler für VLins in einem pro/phr-BLock. Index in diesem Phr, bei Index bis Lin.IndexInEntry. Null ist Prefix.
    Dim strPrefixes As String
    Dim intI As Int32
    Dim tssbResult As clsStyStringBuilder
    Dim tssbPrePrinRev As clsStyStringBuilder ' Gescondert aufgebaut um nicht eine Reversion zu viel zu machen.

    TF = vIElem.mField

    VP = mVP(1)
    StartVEntryCompose(VP, TF, vdrow)
    tssbResult = New clsStyStringBuilder
    ' Other blocks write the prefix once up front; Phr2OrHigher repeats it per line below instead.
    If TF.meintBlock <> clsTextFileField.menuBlock.Phr2OrHigher Then tssbResult.AppendText(vIElem.mstrPrefix, mintSTY_IND_SEP)
    ' An entry with no pieces yields only that prefix, or nothing for Phr2OrHigher.
    If VP.mintNPrePrin = 0 Then Return New clsStyString(tssbResult)

    strPrefixes = ""
    If TF.meintBlock = clsTextFileField.menuBlock.Phr2OrHigher Then
      ' Bei 2-STufen-BLöcke ist der Prefix je Block IDENTISCH:
      strPrefixes = vIElem.mstrPrefix
      ' Starting one below the first line's index makes the first piece open a line and emit the
      ' prefix.
      intILin = VP.mPrePrin(1).mVLin.IndexInEntry - 1
    Else
      ' Bei 1-STufen-Blöcken ist die Linie mit VLins identisch.
    End If

    tssbPrePrinRev = New clsStyStringBuilder
    intICol = 0
    intIPar = VP.mPrePrin(1).mintPar
    For intI = 1 To VP.mintNPrePrin
      With VP.mPrePrin(intI)
        If TF.meintBlock = clsTextFileField.menuBlock.Phr2OrHigher Then
          If .mVLin.IndexInEntry > intILin Then
            intILin = .mVLin.IndexInEntry
            StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
            tssbResult.AppendText(strPrefixes, mintSTY_IND_SEP)
          End If
        End If

        ' Example: moving from paragraph 1 to 3 emits two "¶" and resets the column to 0.
        If .mintPar > intIPar Then
          StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
          Do
            tssbResult.AppendText("¶", mintSTY_IND_SEP)
            intIPar += 1
          Loop While intIPar < .mintPar
          intIPar = .mintPar
          intICol = 0
        End If

        ' Example: moving from column 0 to 2 emits " - " twice.
        If .mintCol > intICol Then
          StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
          Do
            tssbResult.AppendText(" - ", mintSTY_IND_SEP)
            intICol += 1
          Loop While intICol < .mintCol
          intICol = .mintCol
        End If

        ' Reverse-styled pieces collect in tssbPrePrinRev; a new line, paragraph, column,
        ' non-reverse piece or the end flushes them into the result through AppendRev.
        If StartVEntryIsReverse(VP.mPrePrin(intI)) Then
          tssbPrePrinRev.Append(StartVEntryPrePrinToText(VP.mPrePrin(intI)))
        Else
          ' Kein VLin angehoben, deshalb andersherum.
          StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
          tssbResult.Append(StartVEntryPrePrinToText(VP.mPrePrin(intI)))
        End If
      End With
    Next intI
    ' Flushes reverse pieces still buffered at the end.
    StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
    
    Return New clsStyString(tssbResult)
  End Function

  ''' <summary>
  ''' Composes the entry in both VPs and interleaves them line by line, each line opened by its own
  ''' element's prefix, until both VPs' pieces are used up.
  ''' </summary>
  Private Function StartVEntry1And2(ByVal vdrow As DataRow, _
                                    ByVal vIElem As clsTextExportElem, _
                                    ByVal vINextElem As clsTextExportElem) _
                                    As clsStyString
    Dim i As Int32
    Dim Elem() As clsTextExportElem = New clsTextExportElem(2) {}
    Dim TF() As clsTextFileField = New clsTextFileField(2) {}
    Dim lngLang() As Int32 = New Int32(2) {}
    Dim strPrefix() As String
    Dim intILin() As Int32 ' Eigener zähler für VLins in einem pro/phr-BLock. Index in diesem Phr, bei Index bis Lin.IndexInEntry. Null ist Prefix.
    Dim intIVP() As Int32 ' Nächster zu zeigender VP in StartEntry1And2
    Dim tssbResult As clsStyStringBuilder
    Dim tssbPrePrinRev As clsStyStringBuilder ' Gescondert aufgebaut um nicht eine Reversion zu viel zu machen.
    Dim PrePrin As clsPrePrin

    Elem(1) = vIElem
    Elem(2) = vINextElem

    For i = 1 To 2
      TF(i) = Elem(i).mField
      lngLang(i) = TF(i).mshoLang
      StartVEntryCompose(mVP(i), TF(i), vdrow)
    Next i

    If mVP(1).mintNPrePrin = 0 And mVP(2).mintNPrePrin = 0 Then Return New clsStyString

    ReDim strPrefix(2)
    ReDim intILin(2)
    ReDim intIVP(2)
    For i = 1 To 2
      strPrefix(i) = Elem(i).mstrPrefix
      ' Each counter starts one below its VP's first line index, so the first pass shows the first
      ' line of each language.
      intILin(i) = mVP(i).mPrePrin(1).mVLin.IndexInEntry - 1
      intIVP(i) = 0
    Next i

    tssbPrePrinRev = New clsStyStringBuilder
    tssbResult = New clsStyStringBuilder

    Do While intIVP(1) < mVP(1).mintNPrePrin Or intIVP(2) < mVP(2).mintNPrePrin
      For i = 1 To 2

        With mVP(i)
          ' The prefix is written on every pass even when this VP has no piece on the current
          ' line, e.g. when the other language has more lines.
          intILin(i) += 1
          StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
          tssbResult.AppendText(strPrefix(i), mintSTY_IND_SEP)
          Do While intIVP(i) < .mintNPrePrin
            PrePrin = .mPrePrin(intIVP(i) + 1)
            ' Pieces of later lines wait for the next pass.
            If PrePrin.mVLin.IndexInEntry > intILin(i) Then Exit Do
            If StartVEntryIsReverse(PrePrin) Then
              tssbPrePrinRev.Append(StartVEntryPrePrinToText(PrePrin))
            Else
              StartVEntryAddRevString(tssbPrePrinRev, tssbResult)
              tssbResult.Append(StartVEntryPrePrinToText(PrePrin))
            End If
            intIVP(i) += 1
          Loop
        End With
      Next i
    Loop
    StartVEntryAddRevString(tssbPrePrinRev, tssbResult)

    Return New clsStyString(tssbResult) ' Damit kein schnittstellendings dabei ist.

  End Function

  ''' <summary>
  ''' Replaces the VP's entry with the row's entry in the field's language, then composes it with
  ''' the format for the field's block.
  ''' </summary>
  Private Sub StartVEntryCompose(ByVal vVP As clsVP, _
                                  ByVal vTField As clsTextFileField, _
                                  ByVal vdrow As DataRow)
    ' Anformatieren.

    vVP.VEntry = New clsVEntry(vTField.mshoLang, mVF.VEntry(vTField.mshoLang, vdrow), False, False, False, False, mVF, 3, False, "")
    vVP.CreateNewFillIns()
    vVP.Compose(genuCT.Irrelevant, _
                  StartVEntryComposeFormat(vTField.meintBlock, vTField.mshoLang), _
                  clsVP.menuGapWizard.DontUse, 0, clsAbf.menuCont.Translation, False)
  End Sub

  ''' <summary>
  ''' Block type selects how the main line is split, then optional additions and media are added and
  ''' media and gap style set; with block None the default format returns at once, so none of those
  ''' settings apply.
  ''' </summary>
  Private Function StartVEntryComposeFormat(ByVal veintBlock As clsTextFileField.menuBlock, _
                                             ByVal vshoILang As Int16) _
                                             As clsVPComposeFormat
    ' VLin-Block falls gewünscht:
    Dim VPCF As clsVPComposeFormat
    VPCF = New clsVPComposeFormat

    If veintBlock = clsTextFileField.menuBlock.None Then
      Return VPCF
    Else
      VPCF.Clear()
      VPCF.mLinMain.SetValues(False, "", "", "")
      Select Case veintBlock
        Case clsTextFileField.menuBlock.Wrd
          ' Wrd, Phr1 and Phr2OrHigher differ in the first argument and the final range: 1 to
          ' 1000000, 1 to 1 and 2 to 1000000.
          VPCF.mLinMain.AddType(False, False, True, clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
        Case clsTextFileField.menuBlock.Phr1
          VPCF.mLinMain.AddType(True, False, True, "", "", "", 1, 1)
        Case clsTextFileField.menuBlock.Phr2OrHigher
          VPCF.mLinMain.AddType(True, False, True, "", "", "", 2, 1000000)
      End Select
    End If

    ' Zusätze:
    If mblnShowAdd Then
      ' Mit AddWrd
      If mblnShowAddRig Or mblnShowAddWro Or mblnShowAddInf Or mblnShowAddPuz Then
        ' Set up only when at least one kind of addition is chosen; the same format is then copied
        ' for phrases and gaps.
        With VPCF.mLinAddOfWrd
          .SetValues( False, mstrAddMark1, "; ", mstrAddMark2 )

          If mblnShowAddRig Then .AddType(genuAT.Rig, False, True, "= " & clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
          If mblnShowAddWro Then .AddType(genuAT.Wro, False, True, Ty("nicht:§03472§") & " " & clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
          If mblnShowAddInf Then .AddType(genuAT.Inf, False, True, clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
          If mblnShowAddPuz Then .AddType(genuAT.Puz, False, True, "# " & clsVPComposeFormat.ExistingSep, clsVPComposeFormat.ExistingSep, "", 1, 1000000)
        End With
        VPCF.mLinAddOfPhr.CopyFrom(VPCF.mLinAddOfWrd)
        VPCF.mLinAddOfGap.CopyFrom(VPCF.mLinAddOfWrd)
      End If
    End If

    If mblnShowMed Then
      With VPCF.mLinMediaOfWrd
        ' Word and phrase media get identical setups: IPA in its own brackets, the other media
        ' types comma-separated.
        .SetValues(False, " " & mstrMedMark1, "; ", mstrMedMark2)

        .AddType(genuMTView.PhoIPA, False, True, " [", "; ", "]", False, 1, 1000000)
        .AddType(genuMTView.PhoHAPI, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Aud, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Pic, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Vid, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Txt, False, True, "", ", ", "", False, 1, 1000000)
      End With
      With VPCF.mLinMediaOfPhr
        .SetValues(False, " " & mstrMedMark1, "; ", mstrMedMark2)

        .AddType(genuMTView.PhoIPA, False, True, " [", "; ", "]", False, 1, 1000000)
        .AddType(genuMTView.PhoHAPI, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Aud, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Pic, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Vid, False, True, "", ", ", "", False, 1, 1000000)
        .AddType(genuMTView.Txt, False, True, "", ", ", "", False, 1, 1000000)
      End With
    End If
    ' Media are shown only when mblnShowMed is set.
    VPCF.SetMedStyle(mblnShowMed, True, meintMedStyle, clsVP.menuIPAStyle.Text, True, clsVP.menuSortStyle.Delete, "")
    ' Gaps are composed showing their solution without marks; StartVEntryPrePrinToText later masks
    ' them with mchrGapStyle.
    VPCF.SetGapStyle(True, True, clsVP.menuGapCont.Solution, clsVP.menuGapStyle.NoMark, mstrGapMark1, mstrGapMark2)

    Return VPCF
  End Function

  ''' <summary>
  ''' A piece counts as reverse only when its style index is valid and that style has mblnReverse
  ''' set.
  ''' </summary>
  Private Function StartVEntryIsReverse(ByVal vPrePrin As clsPrePrin) _
                                        As Boolean
    Return mVF.Stys.IsValidStyInd(vPrePrin.mintISty) AndAlso _
            mVF.Stys.mSty(vPrePrin.mintISty).mblnReverse
  End Function

  ''' <summary>
  ''' ByRef so the caller's buffer is replaced by a fresh empty builder after flushing; an empty
  ''' buffer is left as it is.
  ''' </summary>
  Private Sub StartVEntryAddRevString(ByRef rstbRev As clsStyStringBuilder, _
                                       ByVal vstbResult As clsStyStringBuilder)
    ' Reverse Elemente eintragen:
    If rstbRev.Length > 0 Then
      vstbResult.AppendRev(rstbRev)
      rstbRev = New clsStyStringBuilder
    End If
  End Sub

  ''' <summary>
  ''' Gap pieces with text content are masked according to mchrGapStyle; every other piece keeps its
  ''' text, and the piece's style index is kept.
  ''' </summary>
  Private Function StartVEntryPrePrinToText(ByVal vPrePrin As clsPrePrin) _
                                            As clsStyString
    ' Schreibt einfach den Text in den Ausgabestring und wandelt Gaps und Adds um.
    Dim strText As String

    ' Bei einem Gap diesen in ein Gap-String umwandeln:
    If vPrePrin.meintField = clsVP.menuField.Gap And vPrePrin.meintCont = clsVP.menuCont.Text Then
      If mchrGapStyle <> ChrW(0) Then
        If mblnGapLen Then
          ' Example: a gap "house" with underscores and mblnGapLen gives "_____"; without
          ' mblnGapLen it is always ten characters.
          strText = New String(mchrGapStyle, Len(vPrePrin.mstrText))
        Else
          strText = New String(mchrGapStyle, 10)
        End If
      Else
        strText = vPrePrin.mstrText
      End If
    Else
      strText = vPrePrin.mstrText
    End If

    Return New clsStyString(strText, vPrePrin.mintISty)
  End Function

#End Region

End Class
