' Finds groups of vocabulary rows whose selected fields give identical comparison keys, then
' bookmarks and filters those rows so they show group by group. clsTwins copies its options from a
' frmDBTwins dialog in New. Start then builds one clsTwinsRef per row, sorts the references by key
' and ID, and walks runs of equal keys to hand out group IDs. TreatText cuts an entry text down to
' the tagged parts the options ask for before it joins the key. clsTwinsLins and clsTwinsLin hold
' tagged lines with a hash-first equality test, and clsTxtNum binds a text or up-down control to a
' clamped Single value with keyboard stepping.
Imports System.Text
Imports VB = Microsoft.VisualBasic

Friend Class clsTwins
  Private Const mstrRIG_SUM_SEP As String = Chr(0)
  ''' <summary>
  ''' Appended after every used field, so "ab"+"c" and "a"+"bc" give different keys, and a row whose
  ''' fields all contribute nothing yields a key made only of separators.
  ''' </summary>
  Private Const mchrSORT_SEP As Char = Chr(0)

  Private mAct As clsAct
  Private mVF As clsVF

  ''' <summary>
  ''' One-based per-field arrays. ReDim(n) gives n+1 slots, so slot 0 stays unused and every loop
  ''' runs 1 to mintNField.
  ''' </summary>
  Private mblnField() As Boolean
  Private mstrFieldName() As String
  Private meintFieldType() As genuFT
  Private mintNField As Integer

  ''' <summary>
  ''' Switches that decide which tagged sections TreatText keeps in VocEntry text. Sep, Sty and Gap
  ''' only modify the text kept by the others.
  ''' </summary>
  Private mblnWrd As Boolean
  Private mblnPhr As Boolean
  Private mblnSep As Boolean
  Private mblnSty As Boolean
  Private mblnMed As Boolean
  Private mblnAdd As Boolean
  Private mblnGap As Boolean
  Private mblnCaseSensitive As Boolean

  ''' <summary>
  ''' Which members of a duplicate group get a bookmark, by their position in the sorted run: first,
  ''' middle or last.
  ''' </summary>
  Private mblnSetBook As Boolean
  Private mblnSetBookFirst As Boolean
  Private mblnSetBookMid As Boolean
  Private mblnSetBookLast As Boolean

  Private mblnDel As Boolean
  Private mblnDelAuto As Boolean

  Private mblnRigFill As Boolean
  Private mblnRigFillSty0 As Boolean

  Private mblnCancel As Boolean

  ''' <summary>
  ''' Allocated in Start from mVF.mintVocIDMax. Only entries 1 to mintNRef are filled.
  ''' </summary>
  Private mRef() As clsTwinsRef
  Private mintNRef As Integer

  Friend mstrErrMsg As String

  ''' <summary>
  ''' Copies all options from the dialog into fields, so Start works only on these copies.
  ''' </summary>
  Friend Sub New(ByVal vAct As clsAct, ByVal frm As frmDBTwins)
    mAct = vAct
    mVF = vAct.mVF

    mblnCancel = False

    mblnWrd = BlnOfChk(frm.chkWrd)
    mblnPhr = BlnOfChk(frm.chkPhr)
    mblnSep = BlnOfChk(frm.chkSep)
    mblnSty = BlnOfChk(frm.chkSty)
    mblnMed = BlnOfChk(frm.chkMed)
    mblnAdd = BlnOfChk(frm.chkAdd)
    mblnGap = BlnOfChk(frm.chkGap)
    mblnCaseSensitive = BlnOfChk(frm.chkCaseSensitive)

    mblnSetBook = BlnOfChk(frm.chkSetBook)
    If mblnSetBook Then
      ' Maps the combo index to first/middle/last flags: 0 all, 1 first only, 2 all but first, 3
      ' last only, 4 all but last. An unknown index is reported and bookmarks nothing.
      Select Case frm.cboSetBookMode.SelectedIndex
        Case 0 : Call InitBookMode(True, True, True)
        Case 1 : Call InitBookMode(True, False, False)
        Case 2 : Call InitBookMode(False, True, True)
        Case 3 : Call InitBookMode(False, False, True)
        Case 4 : Call InitBookMode(True, True, False)
        Case Else
          Call UnexpectedCase("")
          Call InitBookMode(False, False, False)
      End Select
    Else
      Call InitBookMode(False, False, False)
    End If

    mintNField = frm.mintNField
    ReDim mblnField(mintNField)
    ReDim mstrFieldName(mintNField)
    ReDim meintFieldType(mintNField)
    For i As Integer = 1 To mintNField
      mblnField(i) = BlnOfChk(frm.chkField(i))
      mstrFieldName(i) = frm.chkField(i).Text
      meintFieldType(i) = frm.meintFieldType(i)
    Next i

  End Sub

  Friend Sub InitBookMode(ByVal vblnSetBookFirst As Boolean, ByVal vblnSetBookMid As Boolean, ByVal vblnSetBookLast As Boolean)
    mblnSetBookFirst = vblnSetBookFirst
    mblnSetBookMid = vblnSetBookMid
    mblnSetBookLast = vblnSetBookLast
  End Sub

  ''' <summary>
  ''' Only sets the flag that Start polls: after each row read, after sorting, and at every 100th
  ''' reference while grouping.
  ''' </summary>
  Friend Sub Cancel()
    mblnCancel = True
  End Sub

  Friend Sub Dispose()
    mAct = Nothing
    mVF = Nothing
    mRef = Nothing
  End Sub

  ''' <summary>
  ''' Returns ErrMsg with mstrErrMsg set when options are unusable or no duplicates exist. Returns
  ''' Cancel on cancellation, too few entries or an exception. Returns OK after filter and sort
  ''' order are written and the display options are switched on.
  ''' </summary>
  Friend Function Start(ByVal vStatus As clsBackgroundWorkerStatus) As menuResult
    Try

      '- Prüfen, ob alle Optionen OK

      Dim blnField As Boolean = False
      For intField As Integer = 1 To mintNField
        If mblnField(intField) Then
          blnField = True
          Exit For
        End If
      Next intField
      If Not blnField Then
        mstrErrMsg = Ty("Bitte wählen Sie mindestens ein Feld aus!§00867§")
        Return menuResult.ErrMsg
      End If

      ' At least one content option must be on. Sep, Sty and Gap alone select nothing to compare.
      If Not (mblnWrd Or mblnPhr Or mblnMed Or mblnAdd) Then
        mstrErrMsg = Ty("Bitte aktivieren Sie mindestens eine der Optionen 'V+n{{keywords}}', 'Sätze', 'Media-Verweise' oder 'Zusatzinformationen'!§00868§")
        Return menuResult.ErrMsg
      End If

      '- Anzahl der Vokabeleinträge prüfen
      Call mVF.CalcVocIDMax()
      ' With fewer than two entries no pair can exist, so the run ends before any work.
      If mVF.mintVocIDMax < 2 Then
        MsgBoxWithProgramTitle(Ty("Die V+datei enthält weniger als 2 V+einträge!§00869§"), MsgBoxStyle.OkOnly)
        Return menuResult.Cancel
      End If

      '- Hourglass
      Call MousePointerHourglass()

      '- Vokabeln lesen
      ReDim mRef(mVF.mintVocIDMax)
      vStatus.CurTask = Ty("Einträge lesen§09763§")
      vStatus.Progress1 = 0
      mintNRef = 0

      For Each dtrVoc As DataRow In mVF.mdtabVoc.Rows
        Dim intVocID As Integer = ObjInt(dtrVoc.Item("Nr"), 0, 0)
        Dim sbrSort As StringBuilder = New StringBuilder

        Dim intNFieldUsed As Integer = 0
        For intField As Integer = 1 To mintNField
          If Not mblnField(intField) Then Continue For

          Dim strFieldName As String = mstrFieldName(intField)

          ' Each selected field adds one key piece. SelRef uses the row's ID column, SelNum a
          ' formatted number, and the text types are lowercased unless case-sensitive. The
          ' remaining types add nothing but still get a separator.
          Select Case meintFieldType(intField)
            Case genuFT.VocEntry
              Dim strText As String = TreatText(mVF.VEntry(intField, dtrVoc))
              If mblnCaseSensitive Then
                sbrSort.Append(strText)
              Else
                sbrSort.Append(LCase(strText))
              End If
            Case genuFT.SelRef
              sbrSort.Append(DataStr(ObjInt(dtrVoc.Item(clsVF.IDRefColumn(strFieldName)), 0, 0)))
            Case genuFT.SelNum
              sbrSort.Append(DataStr(ObjSng(dtrVoc.Item(strFieldName), 0, 0)))
            Case genuFT.SelText, genuFT.SelAttr
              If mblnCaseSensitive Then
                sbrSort.Append(ObjStr(dtrVoc.Item(strFieldName), "", ""))
              Else
                sbrSort.Append(LCase(ObjStr(dtrVoc.Item(strFieldName), "", "")))
              End If
            Case genuFT.Filter,
              genuFT.Sort,
              genuFT.Edited_OLD,
              genuFT.VocCapt,
              genuFT.DateCreated,
              genuFT.DateChanged,
              genuFT.V_char,
              genuFT.V_vab,
              genuFT.V_idf
              '- Nothing
          End Select

          sbrSort.Append(mchrSORT_SEP)
          intNFieldUsed += 1
        Next intField

        ' The length equals the number of used fields only when every piece was empty. Example:
        ' two fields selected, both empty, gives a key of two separators with length 2, so the row
        ' is skipped and can never pair with other empty rows.
        If sbrSort.Length <> intNFieldUsed Then
          Dim twsNew As clsTwinsRef = New clsTwinsRef

          twsNew.mstrSort = sbrSort.ToString
          twsNew.mintVocID = intVocID

          mintNRef += 1
          mRef(mintNRef) = twsNew
        End If

        If mVF.mintVocIDMax > 0 Then
          ' Progress is the row's ID as a fraction of the largest ID, e.g. ID 250 of 1000 gives
          ' 0.25.
          vStatus.Progress1 = intVocID / mVF.mintVocIDMax
        End If

        '- Abgebrochen?
        If mblnCancel Then
          Return menuResult.Cancel
        End If
      Next dtrVoc

      '- Abgebrochen?
      If mblnCancel Then Return menuResult.Cancel

      '- Doppelte sortieren

      vStatus.CurTask = Ty("Doppelte suchen§09765§")
      vStatus.Progress1 = 0

      ' Sorts only slots 1 to mintNRef. Equal keys become adjacent, ordered by ascending VocID
      ' thanks to the comparer's tie-break.
      Call clsSort(Of clsTwinsRef).Sort(mRef, 1, mintNRef, New clsCompareBySortAndVocID, vStatus, 0, 100)

      '- Abgebrochen?
      If mblnCancel Then
        Return menuResult.Cancel
      End If

      '- Einzelne streichen

      vStatus.CurTask = Ty("Einzelne streichen§09764§")
      vStatus.Progress1 = 0

      '- Bookmark löschen
      If mblnSetBook Then
        ' Clears the bookmarks of all existing entries first, so afterwards only this run's
        ' duplicates are bookmarked. The Nothing check skips IDs that have no entry when False is
        ' passed.
        For intVocID As Integer = 1 To mVF.mintVocIDMax
          Dim fsoVoc As clsFilterSort = mAct.mFilterSorts.ItemOfVocID(intVocID, False)
          If Not fsoVoc Is Nothing Then
            fsoVoc.Bookmark = False
          End If
        Next intVocID
      End If

      Dim intGroupID As Integer = 0
      Dim intRef As Integer = 0
      ' Scans sorted runs of equal keys. Example: keys A,A,A,B,C,C give group 1 for refs 1 to 3
      ' and group 2 for refs 5 and 6. Ref 4 keeps group 0. After a run, intRef jumps to its end,
      ' so the next pass starts after it.
      While intRef < mintNRef
        intRef += 1

        ' Progress and cancellation are checked only every 100th reference.
        If intRef Mod 100 = 0 Then
          If mintNRef > 0 Then
            vStatus.Progress1 = intRef / mintNRef
          End If

          '- Abgebrochen?
          If mblnCancel Then
            Return menuResult.Cancel
          End If
        End If

        Dim strSort As String = mRef(intRef).mstrSort
        If String.IsNullOrEmpty(strSort) Then Continue While

        Dim intRefEnd As Integer = intRef + 1
        ' AndAlso stops before reading past mintNRef at the end of the array.
        While intRefEnd <= mintNRef AndAlso mRef(intRefEnd).mstrSort = strSort
          intRefEnd += 1
        End While
        intRefEnd -= 1
        If intRefEnd <> intRef Then
          blnField = True
          intGroupID += 1
          For intRefAffected As Integer = intRef To intRefEnd
            mRef(intRefAffected).mintGroupID = intGroupID
            If mblnSetBook Then
              Dim blnSetBook As Boolean
              ' intRef is tested first, so in a pair the first member takes the First flag and the
              ' second the Last flag. Middle applies only from three members up, e.g. position 2
              ' of 3.
              Select Case intRefAffected
                Case intRef : blnSetBook = mblnSetBookFirst
                Case intRefEnd : blnSetBook = mblnSetBookLast
                Case Else
                  blnSetBook = mblnSetBookMid
              End Select
              If blnSetBook Then
                ' Passes True here, unlike the clearing loop, and sets the bookmark on the
                ' returned entry.
                mAct.mFilterSorts.ItemOfVocID(mRef(intRefAffected).mintVocID, True).Bookmark = True
              End If
            End If
          Next intRefAffected
          intRef = intRefEnd
        End If

      End While

      '--- Ergebnis anzeigen
      If intGroupID = 0 Then
        mstrErrMsg = Ty("Zu diesen Einstellungen wurden keine Doppelten gefunden!§00877§")
        Return menuResult.ErrMsg
      End If

      '- Filter löschen
      Call clsFilterSort.ClearAllFilters(mAct.mFilterSorts)

      '- V.index setzen
      For i As Integer = 1 To mintNRef
        ' Sort gets the sorted position i, which keeps each group contiguous and in ascending ID
        ' order when shown by user order.
        If mRef(i).mintGroupID > 0 Then
          With mAct.mFilterSorts.ItemOfVocID(mRef(i).mintVocID, True)
            .Filter = True
            .Sort = i
          End With
        End If
      Next i

      '-- Mit dem Index anzeigen
      mAct.mOpt.mblnApplyFilter = True
      mAct.mOpt.mblnEditSortByUserOrder = True

      Return menuResult.OK

    Catch ex As Exception

      ' Any exception is reported, the mouse pointer is reset, and the run counts as cancelled.
      Call ErrorMsg(genuErrorLevel.High, ex, "", "")
      Call MousePointerDefault()
      Return menuResult.Cancel

    End Try

  End Function


  Friend Enum menuResult
    ErrMsg = 0
    Cancel = 1
    OK = 2
  End Enum

  ''' <summary>
  ''' Orders by key with binary (ordinal, case-exact) comparison, then by VocID. Only identical key
  ''' and ID compare equal, so the sorted order is fully determined.
  ''' </summary>
  Private Class clsCompareBySortAndVocID
    Implements IComparer(Of clsTwinsRef)

    Public Function Compare(ByVal x As clsTwinsRef, ByVal y As clsTwinsRef) As Integer Implements System.Collections.Generic.IComparer(Of clsTwinsRef).Compare
      Select Case StrComp(x.mstrSort, y.mstrSort, CompareMethod.Binary)
        Case -1 : Return -1
        Case 1 : Return 1
        Case Else
          If x.mintVocID < y.mintVocID Then
            Return -1
          ElseIf x.mintVocID > y.mintVocID Then
            Return 1
          Else
            Return 0
          End If
      End Select
    End Function
  End Class

  ''' <summary>
  ''' Two modes. If any of words or phrases is on, the text keeps everything except the disabled
  ''' sections. Otherwise only [med] and [add] sections are kept. In both modes, text wrapped in
  ''' [ent] is first cut to the entry part.
  ''' </summary>
  Private Function TreatText(ByVal vstrText As String) As String
    If String.IsNullOrEmpty(vstrText) Then Return ""

    ' Example: "xx[ent]abc" + newline + "[/ent]" puts the start at 8 (the "a"), finds the newline
    ' at 11, and Mid(text, 8, 3) gives "abc".
    Dim intPosEnt1 As Integer = InStr(vstrText, "[ent]", CompareMethod.Binary)
    Dim intPosEnt2 As Integer
    If intPosEnt1 > 0 Then
      '- Nur den Text nach "[ent]" verwenden
      '  (Wenn wir Hotlink mit msg.. einen Satz auswählen,
      '    wird der gesamte Vokabel-Eintrag dargestellt.)
      intPosEnt1 += "[ent]".Length
      '- Bis "[/ent]" lesen
      intPosEnt2 = InStr(intPosEnt1, vstrText, vbNewLine & "[/ent]", CompareMethod.Binary)
      ' Falls back to a bare "[/ent]", and failing that to the end of text (Length + 1), so Mid
      ' takes the rest.
      If intPosEnt2 = 0 Then
        '- Wenn es keinen Zeilenumbruch gibt: nur "[/ent]" verwenden
        Call UnexpectedCase("")
        intPosEnt2 = InStr(intPosEnt1, vstrText, "[/ent]", CompareMethod.Binary)
        If intPosEnt2 = 0 Then
          intPosEnt2 = vstrText.Length + 1
        End If
      End If
      vstrText = Mid(vstrText, intPosEnt1, intPosEnt2 - intPosEnt1)
    End If

    If (mblnWrd Or mblnPhr) Then
      '- Das Entry nicht auftrennen, sondern einfach alles streichen,
      '  was gestrichen werden muss
      If Not mblnWrd Then
        ' The wrd and phr markers include a leading newline and space, so they match only at line
        ' starts.
        vstrText = RemoveTags(vstrText, vbNewLine & " [wrd]", vbNewLine & " [/wrd]")
      End If
      If Not mblnPhr Then
        vstrText = RemoveTags(vstrText, vbNewLine & " [phr]", vbNewLine & " [/phr]")
      End If

      If Not mblnSep Then vstrText = RemoveTags(vstrText, "[sep]", "[/sep]")

      If Not mblnSty Then
        '- Sollen wir [sty]-Infos entfernen? Problematisch, weil man
        '  hier für Start und Ende des Tags unterschiedliche Zeichen hat.
        vstrText = RemoveTags(vstrText, "[sty ", "]")
      End If

      If Not mblnMed Then vstrText = RemoveTags(vstrText, "[med]", "[/med]")
      If Not mblnAdd Then vstrText = RemoveTags(vstrText, "[add]", "[/add]")

      If Not mblnGap Then
        ' Only the gap markers are dropped. The gap text itself stays in the key.
        vstrText = SReplace(vstrText, "[gap]", "", False)
        vstrText = SReplace(vstrText, "[/gap]", "", False)
      End If

      Return vstrText
    Else
      '- Den Text in wrd/phr/... zerlegen

      Dim sbr As StringBuilder = New StringBuilder

      '- (Zu viele) zusätzliche Infos

      If mblnMed Then
        ' Collects each [med] section including its opening tag but not its closing tag. Example:
        ' "[med]a[/med][med]b[/med]" gives "[med]a[med]b". An unclosed section stops the scan.
        intPosEnt1 = 1
        While True
          intPosEnt1 = InStr(intPosEnt1, vstrText, "[med]", CompareMethod.Binary)
          If intPosEnt1 = 0 Then Exit While

          intPosEnt2 = InStr(intPosEnt1 + "[med]".Length, vstrText, "[/med]", CompareMethod.Binary)
          If intPosEnt2 = 0 Then Exit While

          sbr.Append(Mid(vstrText, intPosEnt1, intPosEnt2 - intPosEnt1))
          intPosEnt1 = intPosEnt2 + "[/med]".Length
        End While
      End If

      ' Same scan for [add] sections. Their pieces follow all [med] pieces, whatever their order
      ' in the text.
      If mblnAdd Then
        intPosEnt1 = 1
        While True
          intPosEnt1 = InStr(intPosEnt1, vstrText, "[add]", CompareMethod.Binary)
          If intPosEnt1 = 0 Then Exit While

          intPosEnt2 = InStr(intPosEnt1 + "[add]".Length, vstrText, "[/add]", CompareMethod.Binary)
          If intPosEnt2 = 0 Then Exit While

          sbr.Append(Mid(vstrText, intPosEnt1, intPosEnt2 - intPosEnt1))
          intPosEnt1 = intPosEnt2 + "[/add]".Length
        End While
      End If

      Return sbr.ToString

    End If
  End Function

End Class

''' <summary>
''' Growable one-based list. Capacity doubles past the count: the first Add makes capacity 2, the
''' third makes it 6.
''' </summary>
Friend Class clsTwinsLins
  Friend mLin() As clsTwinsLin
  Friend mintNLin As Integer
  Friend mintMLin As Integer

  Friend Sub Add(ByVal vNewLin As clsTwinsLin)
    mintNLin += 1
    If mintNLin > mintMLin Then
      mintMLin = mintNLin * 2
      ReDim Preserve mLin(mintMLin)
    End If
    mLin(mintNLin) = vNewLin
  End Sub

  ''' <summary>
  ''' Linear scan using clsTwinsLin.Matches. It stops at the first match.
  ''' </summary>
  Friend Function ContainsMatch(ByVal vComp As clsTwinsLin) As Boolean
    If mintNLin = 0 Then Return False

    Dim blnMatch As Boolean = False
    For i As Integer = 1 To mintNLin
      If mLin(i).Matches(vComp) Then
        blnMatch = True
        Exit For
      End If
    Next i
    Return blnMatch
  End Function

  ''' <summary>
  ''' Renders only lines of the requested kind. Each line starts with a new line, two spaces and the
  ''' tag, then an optional [sep] section, then the text and "[/lin]".
  ''' </summary>
  Friend Function ToBlock(ByVal vblnPhr As Boolean) As String
    Dim i As Integer
    Dim sbr As StringBuilder = New StringBuilder
    Dim lin As clsTwinsLin
    For i = 1 To mintNLin
      lin = mLin(i)
      If lin.mblnIsPhr <> vblnPhr Then Continue For

      sbr.Append(vbNewLine & " " & " " & lin.mstrTag)
      If Not String.IsNullOrEmpty(lin.mstrSep) Then
        sbr.Append("[sep]" & lin.mstrSep & "[/sep]")
      End If
      sbr.Append(lin.mstrText & "[/lin]")
    Next i
    Return sbr.ToString
  End Function

End Class

''' <summary>
''' Tag and text must not be Nothing, since their hashes are taken in the constructor.
''' </summary>
Friend Class clsTwinsLin

  Friend mblnIsPhr As Boolean
  Friend mstrTag As String
  Private mintTagHash As Integer
  Friend mstrSep As String
  Friend mstrText As String
  Private mintTextHash As Integer

  Friend Sub New(ByVal vblnIsPhr As Boolean, ByVal vstrTag As String, ByVal vstrSep As String, ByVal vstrText As String)
    mblnIsPhr = vblnIsPhr
    mstrTag = vstrTag
    mintTagHash = vstrTag.GetHashCode
    mstrSep = vstrSep
    mstrText = vstrText
    mintTextHash = vstrText.GetHashCode
  End Sub

  ''' <summary>
  ''' Cached hashes give a quick reject. The string comparisons confirm, since different strings can
  ''' share a hash. Sep does not take part in the match.
  ''' </summary>
  Friend Function Matches(ByVal vComp As clsTwinsLin) As Boolean
    If Me.mblnIsPhr <> vComp.mblnIsPhr Then Return False
    If Me.mintTextHash <> vComp.mintTextHash Then Return False
    If Me.mintTagHash <> vComp.mintTagHash Then Return False
    If Not (mstrText = vComp.mstrText) Then Return False
    If Not (mstrTag = vComp.mstrTag) Then Return False
    Return True
  End Function

End Class

''' <summary>
''' One candidate row. mintGroupID stays 0 unless Start places the row in a duplicate group.
''' </summary>
Friend Class clsTwinsRef
  Friend mstrSort As String = ""
  Friend mintVocID As Integer = 0
  Friend mintGroupID As Integer = 0

  Friend Sub New()
  End Sub
End Class

''' <summary>
''' Binds one control to a Single value kept between msngMinValue and msngMaxValue. msngErrorValue
''' stands in whenever the text cannot be read.
''' </summary>
Friend Class clsTxtNum
  Friend mctr As Control
  Friend msngMinValue As Single
  Friend msngMaxValue As Single
  Friend msngSmallStep As Single
  Friend msngLargeStep As Single
  Friend msngErrorValue As Single
  Friend mstrPrefix As String
  Friend mstrSuffix As String
  Friend mblnFormatNumber As Boolean
  Friend mintNumDigitsAfterDecimal As Integer
  Friend mblnGroupDigits As Boolean

  ''' <summary>
  ''' Private so every instance goes through the full constructor.
  ''' </summary>
  Private Sub New()
  End Sub
  Friend Sub New(ByVal vctr As Control, _
      ByVal vblnHandleEnter As Boolean, _
      ByVal vblnHandleKeyDown As Boolean, _
      ByVal vblnHandleValidating As Boolean, _
      ByVal vsngMinValue As Single, _
      ByVal vsngMaxValue As Single, _
      ByVal vsngSmallStep As Single, _
      ByVal vsngLargeStep As Single, _
      ByVal vsngErrorValue As Single, _
      Optional ByVal vstrPrefix As String = "", _
      Optional ByVal vstrSuffix As String = "", _
      Optional ByVal vblnFormatNumber As Boolean = False, _
      Optional ByVal vintNumDigitsAfterDecimal As Integer = -1, _
      Optional ByVal vblnGroupDigits As Boolean = False)

    mctr = vctr
    msngMinValue = vsngMinValue
    msngMaxValue = vsngMaxValue
    msngSmallStep = vsngSmallStep
    msngLargeStep = vsngLargeStep
    msngErrorValue = vsngErrorValue
    mstrPrefix = vstrPrefix
    mstrSuffix = vstrSuffix
    mblnFormatNumber = vblnFormatNumber
    mintNumDigitsAfterDecimal = vintNumDigitsAfterDecimal
    mblnGroupDigits = vblnGroupDigits

    ' Handlers are wired only on request. Callers can still invoke KeyDown or Validating directly,
    ' as KeyDownChange does.
    If vblnHandleEnter Then
      AddHandler mctr.Enter, AddressOf Enter
    End If
    If vblnHandleKeyDown Then
      AddHandler mctr.KeyDown, AddressOf KeyDown
    End If
    If vblnHandleValidating Then
      AddHandler mctr.Validating, AddressOf Validating
    End If

    ' The control starts out showing the error value, clamped to the range.
    Call FromSng(msngErrorValue, True)

  End Sub
  Friend Sub Enter(ByVal sender As Object, ByVal e As System.EventArgs)
    Try
      ' Selects the whole content on entry. Any failure is ignored.
      If TypeOf mctr Is TextBox Then
        DirectCast(sender, TextBox).Select(0, System.Int32.MaxValue)
      ElseIf TypeOf mctr Is NumericUpDown Then
        DirectCast(sender, NumericUpDown).Select(0, System.Int32.MaxValue)
      ElseIf TypeOf mctr Is DomainUpDown Then
        DirectCast(sender, DomainUpDown).Select(0, System.Int32.MaxValue)
      End If
    Catch ex As System.Exception
      'do nothing
    End Try
  End Sub
  ''' <summary>
  ''' Returns True when the key changed the control's text.
  ''' </summary>
  Friend Function KeyDownChange(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) As Boolean
    Dim strText As String = mctr.Text
    Call KeyDown(sender, e)
    Return Not (mctr.Text = strText)
  End Function
  Friend Sub KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

    Dim sngValue As Single = ToSng()
    Dim sngStep As Single = sngValue

    ' Integer division by &H10000 isolates the modifier bits: none gives 0, Shift 1, Control 2,
    ' Alt 4. Example: Control+Home is &H20024, giving 2.
    Select Case e.KeyData \ &H10000
      Case 0
        Select Case e.KeyCode
          Case Keys.PageUp : sngStep = sngValue + msngLargeStep
          Case Keys.PageDown : sngStep = sngValue - msngLargeStep
          Case Keys.Up : sngStep = sngValue + msngSmallStep
          Case Keys.Down : sngStep = sngValue - msngSmallStep
          Case Keys.End, Keys.Home, Keys.Left, Keys.Right
            '- Nothing
        End Select

      Case 2
        '- Control

        Select Case e.KeyCode
          ' With Control, End jumps to the minimum and Home to the maximum.
          Case Keys.End : sngStep = msngMinValue
          Case Keys.Home : sngStep = msngMaxValue

        End Select

      Case Else
        '- Shift, Control+Shift: Nothing
    End Select

    ' A step past a limit still counts as a change. Example: value 10, max 10, Up with step 1
    ' gives 11, which FromSng clamps to 10. The text is then reselected and the key marked
    ' handled, so the control does not also act on it.
    If sngStep <> sngValue Then
      Call FromSng(sngStep, True)
      Call Enter(mctr, New System.EventArgs)
      e.Handled = True
    End If
  End Sub

  ''' <summary>
  ''' Rewrites the text in normalized, clamped form, or with the error value if it cannot be read.
  ''' e.Cancel is never set, so focus may always leave.
  ''' </summary>
  Friend Sub Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
    Try
      Call FromSng(ToSng, True)
    Catch ex As System.Exception
      Call FromSng(msngErrorValue, True)
    End Try
  End Sub

  ''' <summary>
  ''' Each From* overload clamps to the range by default, then stores through the Value setter.
  ''' </summary>
  Friend Sub FromSho(ByVal vshoValue As Short, Optional ByVal vblnEnsureMinMax As Boolean = True)
    If vblnEnsureMinMax Then
      vshoValue = MinMaxSho(vshoValue, msngMinValue, msngMaxValue)
    End If
    Value = vshoValue
  End Sub

  Friend Sub FromInt(ByVal vintValue As Integer, Optional ByVal vblnEnsureMinMax As Boolean = True)
    If vblnEnsureMinMax Then
      vintValue = MinMaxInt(vintValue, msngMinValue, msngMaxValue)
    End If
    Value = vintValue
  End Sub

  Friend Sub FromSng(ByVal vsngValue As Single, Optional ByVal vblnEnsureMinMax As Boolean = True)
    If vblnEnsureMinMax Then
      vsngValue = MinMaxSng(vsngValue, msngMinValue, msngMaxValue)
    End If
    Value = vsngValue
  End Sub

  Friend Sub FromDbl(ByVal vdblValue As Double, Optional ByVal vblnEnsureMinMax As Boolean = True)
    If vblnEnsureMinMax Then
      vdblValue = MinMaxDbl(vdblValue, msngMinValue, msngMaxValue)
    End If
    Value = vdblValue
  End Sub

  ''' <summary>
  ''' The getter clamps too, so typed values outside the range are pulled back in. Unreadable text
  ''' throws here and is turned into the error value by the To* functions.
  ''' </summary>
  Private Property Value() As Single
    Get
      If TypeOf mctr Is NumericUpDown Then
        '- If we use a NumericUpDown control and the user types directly into it
        '  (bypassing cmdUpDown_KeyDown):
        '  If the minimum or maximum value is exceeded, txt.Text is set to the error value.
        '  Therefore we do test for the minimum/maximum value here.
        Return MinMaxSng(CType(mctr, NumericUpDown).Value, msngMinValue, msngMaxValue)
      Else
        Return MinMaxSng(TextWithoutPrefixAndSuffix(), msngMinValue, msngMaxValue)
      End If
    End Get
    Set(ByVal Value As Single)
      If TypeOf mctr Is NumericUpDown Then
        CType(mctr, NumericUpDown).Value = CType(Value, Decimal)
      Else
        If mblnFormatNumber Then
          ' Formatted output uses the digit count and grouping options, wrapped in prefix and
          ' suffix.
          mctr.Text = mstrPrefix & CultStr(Value, mintNumDigitsAfterDecimal, mblnGroupDigits) & mstrSuffix
        Else
          '- Es ist entscheidend, daß wir anstatt Steps() CultStr() verwenden,
          '  sonst kann das zu dem in "clsTextNumHex.Value (29340)" beschriebenen
          '  Problem führen
          mctr.Text = mstrPrefix & CultStr(Value) & mstrSuffix
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Prefix and suffix are matched after trimming. Example: prefix "$ " and text " $ 12" give "$
  ''' 12", then "12".
  ''' </summary>
  Private Function TextWithoutPrefixAndSuffix() As String
    Dim strValue As String = Trim(mctr.Text)
    '- Remove prefix
    If Not String.IsNullOrEmpty(mstrPrefix) AndAlso Trim(mstrPrefix) <> "" Then
      If StrBeginsWith(strValue, Trim(mstrPrefix), True) Then
        strValue = Trim(Mid(strValue, Trim(mstrPrefix).Length + 1))
      End If
    End If
    '- Remove suffix
    If Not String.IsNullOrEmpty(mstrSuffix) AndAlso Trim(mstrSuffix) <> "" Then
      If StrEndsWith(strValue, Trim(mstrSuffix), True) Then
        strValue = Left(strValue, Len(strValue) - Trim(mstrSuffix).Length)
      End If
    End If
    Return strValue
  End Function

  ''' <summary>
  ''' Any conversion failure returns the error value instead of throwing.
  ''' </summary>
  Friend Function ToSho() As Short
    Try
      Return CType(Value, Short)
    Catch ex As System.Exception
      Return CShort(msngErrorValue)
    End Try
  End Function
  Friend Function ToInt() As Integer
    Try
      Return CType(Value, Integer)
    Catch ex As System.Exception
      Return CInt(msngErrorValue)
    End Try
  End Function
  Friend Function ToSng() As Single
    Try
      Return CType(Value, Single)
    Catch ex As System.Exception
      Return CSng(msngErrorValue)
    End Try
  End Function
  Friend Function ToDbl() As Double
    Try
      Return CType(Value, Double)
    Catch ex As System.Exception
      Return CSng(msngErrorValue)
    End Try
  End Function


End Class
