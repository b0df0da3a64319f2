' Represents one grammar-info rule: a set of abbreviations, optional language restrictions, and a
' text to be spoken in a chosen language and position. An instance is created with defaults,
' copied from another, or read from a line-based text stream. Save writes the fields in exactly
' the order Load reads them, so the two must be changed together. SetToFrm and GetFromFrm move the
' fields to and from an edit form. Load and GetFromFrm reset the cached Hash so it is rebuilt on
' next use. CalcMatchText tests the rule at a position in vocabulary text and returns the longest
' abbreviation found together with a score.
Imports System.Text

Friend Class clsGrammarInfo

  ''' <summary>
  ''' Marks the cached hash as not computed. If the built string itself hashes to 0, Hash simply
  ''' recomputes on every call and stays correct.
  ''' </summary>
  Private Const mintHASH_INVALID As Integer = 0

  ''' <summary>
  ''' Shown between language names. LangListFromText splits on the trimmed form ",", so lists typed
  ''' with or without the space both parse.
  ''' </summary>
  Private Const mstrLANG_LIST_SEP As String = ", "
  Private Const mstrLVW_ABBREV_LIST_SEP As String = ", "

  Private Const mstrCLIPBOARD_ABBREV_SEP As String = "#"
  Private Const mstrCLIPBOARD_COMMENT_CR_REPL As String = "||"

  Friend meintLocation As clsFile.menuLocation
  ''' <summary>
  ''' May be longer than mintNAbbrev, because GetFromFrm sizes it to the number of lines before
  ''' skipping blanks. Only the first mintNAbbrev entries are valid.
  ''' </summary>
  Private mstrAbbrev() As String
  Private mintNAbbrev As Integer  'number of abbreviations
  Private meintAbbrevType As menuAbbrevType
  ''' <summary>
  ''' Languages the vocabulary line itself must be in for CalcMatchText to match. A count of zero
  ''' means no restriction.
  ''' </summary>
  Private mAbbrevLang() As clsLanguage
  Private mintNAbbrevLang As Integer
  ''' <summary>
  ''' Either the line's language or the other language must appear in this list for a match. A count
  ''' of zero means no restriction.
  ''' </summary>
  Private mAbbrevLangContext() As clsLanguage
  Private mintNAbbrevLangContext As Integer
  Private mblnOnlyIfTextInvisible As Boolean
  Private mSpeakLang As clsLanguage
  Private mstrSpeakText As String
  Private meintSpeakPosition As menuSpeakPosition
  Private mstrComment As String
  Private mintHash As Integer ' hash value for simple comparison

  ''' <summary>
  ''' Filled by CalcSort, cleared by DisposeSort, and copied by CopyFrom. Otherwise it keeps
  ''' whatever value it last had.
  ''' </summary>
  Friend mstrSort As String

  Friend Enum menuAbbrevType
    Unknown = 0
    Grammar = 1
    SubjectArea = 2
    MetaText = 3
    Other = 4
  End Enum

  Friend Enum menuSpeakPosition
    Normal = 0
    BeforeMainText = 1
    AfterMainText = 2
  End Enum

  ''' <summary>
  ''' Equals the number of menuAbbrevType members (Unknown through Other), for callers sizing
  ''' caption arrays indexed by the enum.
  ''' </summary>
  Friend Const mintN_ABBREV_TYPE As Integer = 5

  Friend Sub New(ByVal veintLocation As clsFile.menuLocation)

    meintLocation = veintLocation

    meintAbbrevType = menuAbbrevType.Unknown
    meintSpeakPosition = menuSpeakPosition.Normal
    ' The speak language defaults to the current user-interface language.
    mSpeakLang = New clsLanguage(gUserInterface.CurISOLang(False), gLangInfos, clsLangInfo.menuDisplayLang.Current, True)

    InvalidateHash()

  End Sub

  Friend Sub New(ByVal veintLocation As clsFile.menuLocation, ByVal vModel As clsGrammarInfo)
    CopyFrom(veintLocation, vModel)
  End Sub

  Friend Sub New(ByVal srd As IO.StreamReader, ByVal veintLocation As clsFile.menuLocation, ByVal vintFileVersion As Integer)
    meintLocation = veintLocation
    Load(srd, vintFileVersion)
  End Sub

  ''' <summary>
  ''' Abbreviations are copied into a new array of exactly count length, and each language entry is
  ''' rebuilt through the clsLanguage constructor. When a count is zero the target's old array is
  ''' left in place, and only the count marks it empty. Hash and sort key are taken from the model,
  ''' so they are current only if the model's were.
  ''' </summary>
  Friend Sub CopyFrom(ByVal veintLocation As clsFile.menuLocation, ByVal vModel As clsGrammarInfo)

    meintLocation = veintLocation

    mintNAbbrev = vModel.mintNAbbrev
    If mintNAbbrev > 0 Then
      ReDim mstrAbbrev(mintNAbbrev - 1)
      Dim n As Integer
      For n = 0 To mintNAbbrev - 1
        mstrAbbrev(n) = vModel.mstrAbbrev(n)
      Next n
    End If
    meintAbbrevType = vModel.meintAbbrevType
    mintNAbbrevLangContext = vModel.mintNAbbrevLangContext
    If mintNAbbrevLangContext > 0 Then
      ReDim mAbbrevLangContext(mintNAbbrevLangContext - 1)
      Dim n As Integer
      For n = 0 To mintNAbbrevLangContext - 1
        mAbbrevLangContext(n) = New clsLanguage(vModel.mAbbrevLangContext(n))
      Next n
    End If
    mintNAbbrevLang = vModel.mintNAbbrevLang
    If mintNAbbrevLang > 0 Then
      ReDim mAbbrevLang(mintNAbbrevLang - 1)
      Dim n As Integer
      For n = 0 To mintNAbbrevLang - 1
        mAbbrevLang(n) = New clsLanguage(vModel.mAbbrevLang(n))
      Next n
    End If
    mblnOnlyIfTextInvisible = vModel.mblnOnlyIfTextInvisible

    mSpeakLang = New clsLanguage(vModel.mSpeakLang)
    mstrSpeakText = vModel.mstrSpeakText
    meintSpeakPosition = vModel.meintSpeakPosition

    mstrComment = vModel.mstrComment

    mintHash = vModel.mintHash
    mstrSort = vModel.mstrSort

  End Sub

  ''' <summary>
  ''' Writes one value per line. Each count line comes before its items so Load knows how many lines
  ''' follow. clsLanguage.Save writes its own lines.
  ''' </summary>
  Friend Sub Save(ByVal swr As IO.StreamWriter)

    swr.WriteLine(DataStr(mintNAbbrev))
    If mintNAbbrev > 0 Then
      Dim n As Integer
      For n = 0 To mintNAbbrev - 1
        swr.WriteLine(IOText(mstrAbbrev(n)))
      Next n
    End If
    swr.WriteLine(DataStr(meintAbbrevType))
    swr.WriteLine(DataStr(mintNAbbrevLangContext))
    If mintNAbbrevLangContext > 0 Then
      Dim n As Integer
      For n = 0 To mintNAbbrevLangContext - 1
        mAbbrevLangContext(n).Save(swr)
      Next n
    End If
    swr.WriteLine(DataStr(mintNAbbrevLang))
    If mintNAbbrevLang > 0 Then
      Dim n As Integer
      For n = 0 To mintNAbbrevLang - 1
        mAbbrevLang(n).Save(swr)
      Next n
    End If
    swr.WriteLine(DataStr(mblnOnlyIfTextInvisible))
    mSpeakLang.Save(swr)
    swr.WriteLine(IOText(mstrSpeakText))
    swr.WriteLine(DataStr(meintSpeakPosition))
    swr.WriteLine(IOText(mstrComment))

  End Sub

  Friend Sub Load(ByVal srd As IO.StreamReader, ByVal vintFileVersion As Integer)

    mintNAbbrev = DataInt(srd.ReadLine, 0)
    If mintNAbbrev > 0 Then
      ' The array is resized to the new count. Reading exactly mintNAbbrev lines keeps the stream
      ' aligned for the fields after it.
      ReDim Preserve mstrAbbrev(mintNAbbrev - 1)
      Dim n As Integer
      For n = 0 To mintNAbbrev - 1
        mstrAbbrev(n) = IOTextRestore(srd.ReadLine)
      Next n
    End If
    Try
      ' A failure while reading or converting the type line falls back to Unknown instead of
      ' aborting the whole load.
      meintAbbrevType = CType(DataInt(srd.ReadLine, 0), menuAbbrevType)
    Catch ex As Exception
      meintAbbrevType = menuAbbrevType.Unknown
    End Try
    mintNAbbrevLangContext = DataInt(srd.ReadLine, 0)
    If mintNAbbrevLangContext > 0 Then
      ReDim Preserve mAbbrevLangContext(mintNAbbrevLangContext - 1)
      Dim n As Integer
      For n = 0 To mintNAbbrevLangContext - 1
        mAbbrevLangContext(n) = New clsLanguage(srd, vintFileVersion)
      Next n
    End If
    mintNAbbrevLang = DataInt(srd.ReadLine, 0)
    If mintNAbbrevLang > 0 Then
      ReDim Preserve mAbbrevLang(mintNAbbrevLang - 1)
      Dim n As Integer
      For n = 0 To mintNAbbrevLang - 1
        mAbbrevLang(n) = New clsLanguage(srd, vintFileVersion)
      Next n
    End If
    mblnOnlyIfTextInvisible = DataBln(srd.ReadLine)
    ' Each language object reads its own lines from the shared stream, so their position in this
    ' sequence must match Save.
    mSpeakLang = New clsLanguage(srd, vintFileVersion)
    mstrSpeakText = IOTextRestore(srd.ReadLine)
    Try
      meintSpeakPosition = CType(DataInt(srd.ReadLine, 0), menuSpeakPosition)
    Catch ex As Exception
      meintSpeakPosition = menuSpeakPosition.Normal
    End Try
    mstrComment = IOTextRestore(srd.ReadLine)

    InvalidateHash()

  End Sub

  Private Sub InvalidateHash()
    mintHash = mintHASH_INVALID
  End Sub

  ''' <summary>
  ''' Builds a text from the abbreviations, the ISO codes of both language lists, the speak language
  ''' code and the speak text, and hashes it. Each group ends with an empty line, so abbreviation
  ''' "a" alone cannot give the same text as context language "a". Comment, type, position and the
  ''' invisibility flag are left out, so changing only those keeps the hash unchanged. String hash
  ''' codes are not guaranteed stable across processes, so the value suits in-memory comparison
  ''' only.
  ''' </summary>
  Friend ReadOnly Property Hash As Integer
    Get
      If mintHash = mintHASH_INVALID Then
        Dim sb As New System.Text.StringBuilder
        'Build string with the values causing changes in voc line. Empty lines separate the groups to avoid mix confusion, e.g. on abbrevs
        Dim nAbbrev As Integer
        For nAbbrev = 0 To mintNAbbrev - 1
          sb.AppendLine(mstrAbbrev(nAbbrev))
        Next nAbbrev
        sb.AppendLine()

        If mintNAbbrevLangContext > 0 Then
          Dim n3 As Integer
          For n3 = 0 To mintNAbbrevLangContext - 1
            sb.AppendLine(mAbbrevLangContext(n3).ISOLangCodeOrEmpty)
          Next n3
        End If
        sb.AppendLine()

        If mintNAbbrevLang > 0 Then
          Dim n3 As Integer
          For n3 = 0 To mintNAbbrevLang - 1
            sb.AppendLine(mAbbrevLang(n3).ISOLangCodeOrEmpty)
          Next n3
        End If
        sb.AppendLine()

        sb.AppendLine(mSpeakLang.ISOLangCodeOrEmpty)
        sb.AppendLine(mstrSpeakText)

        mintHash = sb.ToString.GetHashCode
      End If
      Return mintHash
    End Get
  End Property

  ''' <summary>
  ''' Key layout is language display name, "_", the lower-cased speak text, then each lower-cased
  ''' abbreviation followed by "/". For example, language "English", text "Plural" and abbreviations
  ''' "pl" and "Pl." give "English_pluralpl/pl./". Because the name is shown in the current UI
  ''' language, the key changes with it.
  ''' </summary>
  Friend Sub CalcSort()
    ' calculates a comparison text for use in sorting and storing in binary files
    Dim sbld As New StringBuilder

    sbld.Append(mSpeakLang(clsLangInfo.menuDisplayLang.Current, False))
    sbld.Append("_")
    sbld.Append(LCase(mstrSpeakText))
    If mintNAbbrev > 0 Then
      Dim n As Integer
      For n = 0 To mintNAbbrev - 1
        sbld.Append(LCase(mstrAbbrev(n)))
        sbld.Append("/")
      Next n
    End If

    mstrSort = sbld.ToString

  End Sub

  Friend Sub DisposeSort()
    mstrSort = Nothing
  End Sub

  Friend Sub SetToFrm(ByVal frm As frmGrammarInfo, ByVal vblnDeactivate As Boolean)
    ' Locations map to combo indices 0, 1 and 2. Any other location leaves the combo as it is.
    Select Case meintLocation
      Case clsFile.menuLocation.Installed
        SetCbo(frm.cboLocation, 0)
      Case clsFile.menuLocation.Common
        SetCbo(frm.cboLocation, 1)
      Case clsFile.menuLocation.Personal
        SetCbo(frm.cboLocation, 2)
    End Select

    ' The checkbox shows the opposite of vblnDeactivate, and GetFromFrm reads it back the same
    ' way.
    SetChk(frm.chkSpeakText, Not vblnDeactivate)
    frm.txtSpeakText.Text = mstrSpeakText
    frm.cboSpeakLang.Text = mSpeakLang(clsLangInfo.menuDisplayLang.Current, False)

    ' Combo indices equal the enum values, which GetFromFrm relies on when casting SelectedIndex
    ' back.
    SetCbo(frm.cboAbbrevType, meintAbbrevType)
    SetCbo(frm.cboSpeakPosition, meintSpeakPosition)

    Dim sbldAbbrev As New StringBuilder
    If mintNAbbrev > 0 Then
      Dim n As Integer
      For n = 0 To mintNAbbrev - 1
        sbldAbbrev.AppendLine(mstrAbbrev(n))
      Next n
    End If
    frm.txtAbbrevs.Text = sbldAbbrev.ToString

    frm.txtAbbrevLangContext.Text = LangListToText(mAbbrevLangContext, mintNAbbrevLangContext)
    frm.txtAbbrevLang.Text = LangListToText(mAbbrevLang, mintNAbbrevLang)
    SetChk(frm.chkOnlyIfTextInvisible, mblnOnlyIfTextInvisible)

    frm.txtComment.Text = mstrComment
  End Sub

  Friend Sub GetFromFrm(ByVal frm As frmGrammarInfo, ByRef rblnDeactivate As Boolean)

    ' Index 0 (Installed) is kept only if the rule is already Installed; otherwise it becomes
    ' Common, so the form cannot move a rule into the installed location. Index 2 and any other
    ' index, including -1 for no selection, give Personal.
    Select Case frm.cboLocation.SelectedIndex
      Case 0
        If meintLocation <> clsFile.menuLocation.Installed Then
          meintLocation = clsFile.menuLocation.Common
        End If
      Case 1
        meintLocation = clsFile.menuLocation.Common
      Case Else
        meintLocation = clsFile.menuLocation.Personal
    End Select

    rblnDeactivate = Not BlnOfChk(frm.chkSpeakText)
    mstrSpeakText = Trim(frm.txtSpeakText.Text)
    mSpeakLang = New clsLanguage(frm.cboSpeakLang.Text, gLangInfos)
    Try
      meintAbbrevType = CType(frm.cboAbbrevType.SelectedIndex, menuAbbrevType)
    Catch ex As Exception
      meintAbbrevType = menuAbbrevType.Unknown
    End Try
    Try
      meintSpeakPosition = CType(frm.cboSpeakPosition.SelectedIndex, menuSpeakPosition)
    Catch ex As Exception
      meintSpeakPosition = menuSpeakPosition.Normal
    End Try

    ' One abbreviation per line. Entries are trimmed and blanks skipped, so the text "pl\r\n\r\n
    ' sg " yields a three-slot array holding "pl" and "sg" with mintNAbbrev 2.
    Dim strAbbrevList() As String = Split(frm.txtAbbrevs.Text, vbCrLf)
    mintNAbbrev = 0
    If Not strAbbrevList Is Nothing AndAlso strAbbrevList.Length > 0 Then
      ReDim Preserve mstrAbbrev(strAbbrevList.Length - 1)
      Dim strAbbrev As String
      For Each strAbbrev In strAbbrevList
        strAbbrev = Trim(strAbbrev)
        If String.IsNullOrEmpty(strAbbrev) Then Continue For
        mstrAbbrev(mintNAbbrev) = strAbbrev
        mintNAbbrev += 1
      Next strAbbrev
    End If

    mAbbrevLangContext = LangListFromText(frm.txtAbbrevLangContext.Text, mintNAbbrevLangContext)
    mAbbrevLang = LangListFromText(frm.txtAbbrevLang.Text, mintNAbbrevLang)

    mblnOnlyIfTextInvisible = BlnOfChk(frm.chkOnlyIfTextInvisible)

    mstrComment = frm.txtComment.Text

    'Reset hash
    InvalidateHash()
  End Sub

  ''' <summary>
  ''' Joins display names in the current UI language with ", ", giving for example "English,
  ''' German". A count of zero or less gives "".
  ''' </summary>
  Friend Shared Function LangListToText(ByVal vLang() As clsLanguage, ByVal vintNLang As Integer) As String
    If vintNLang <= 0 Then Return ""
    Dim sbld As New System.Text.StringBuilder
    Dim n As Integer
    For n = 0 To vintNLang - 1
      If sbld.Length > 0 Then sbld.Append(mstrLANG_LIST_SEP)
      sbld.Append(vLang(n)(clsLangInfo.menuDisplayLang.Current, False))
    Next n
    Return sbld.ToString
  End Function

  ''' <summary>
  ''' Splits on ",", trims each part and skips blanks. The returned array keeps one slot per part,
  ''' so "English, , German" gives three slots, two filled, and rintNLang 2.
  ''' </summary>
  Private Function LangListFromText(ByVal vstrText As String, ByRef rintNLang As Integer) As clsLanguage()
    rintNLang = 0
    Dim strLangList() As String = Split(vstrText, Trim(mstrLANG_LIST_SEP))
    If strLangList Is Nothing OrElse strLangList.Length = 0 Then Return Nothing
    Dim Lang(strLangList.Length - 1) As clsLanguage
    Dim strLang As String
    For Each strLang In strLangList
      strLang = Trim(strLang)
      If String.IsNullOrEmpty(strLang) Then Continue For
      Lang(rintNLang) = New clsLanguage(strLang, gLangInfos)
      rintNLang += 1
    Next strLang
    Return Lang
  End Function

  ''' <summary>
  ''' Same as LangListToText but lists the ISO code, or the caption when there is no code.
  ''' </summary>
  Friend Shared Function LangListToTextISO(ByVal vLang() As clsLanguage, ByVal vintNLang As Integer) As String
    If vintNLang <= 0 Then Return ""
    Dim sbld As New System.Text.StringBuilder
    Dim n As Integer
    For n = 0 To vintNLang - 1
      If sbld.Length > 0 Then sbld.Append(mstrLANG_LIST_SEP)
      sbld.Append(vLang(n).ISOLangCodeOrCaption)
    Next n
    Return sbld.ToString
  End Function

  Private Function LangListFromTextISO(ByVal vstrText As String, ByRef rintNLang As Integer, ByVal veintDisplayLang As clsLangInfo.menuDisplayLang) As clsLanguage()
    rintNLang = 0
    Dim strLangList() As String = Split(vstrText, Trim(mstrLANG_LIST_SEP))
    If strLangList Is Nothing OrElse strLangList.Length = 0 Then Return Nothing
    Dim Lang(strLangList.Length - 1) As clsLanguage
    Dim strLang As String
    Dim LangItem As clsLanguage
    For Each strLang In strLangList
      LangItem = LangFromTextISO(Trim(strLang), veintDisplayLang)
      If Not LangItem Is Nothing Then
        Lang(rintNLang) = LangItem
        rintNLang += 1
      End If
    Next strLang
    Return Lang
  End Function

  ''' <summary>
  ''' Treats the text as an ISO code. If a display name exists for that code, the language is built
  ''' from the name and code; otherwise the text is parsed as a name. Empty text gives Nothing,
  ''' which LangListFromTextISO skips.
  ''' </summary>
  Private Function LangFromTextISO(ByVal vstrText As String, ByVal veintDisplayLang As clsLangInfo.menuDisplayLang) As clsLanguage
    If String.IsNullOrEmpty(vstrText) Then Return Nothing
    Dim strFirstName As String = gLangInfos.FirstName(New clsISOLang(vstrText), veintDisplayLang, False)
    If Not String.IsNullOrEmpty(strFirstName) Then
      Return New clsLanguage(strFirstName, vstrText)
    Else
      Return New clsLanguage(vstrText, gLangInfos)
    End If
  End Function

  ''' <summary>
  ''' Columns are speak language, type caption, speak text and the joined abbreviations.
  ''' vstrAbbrevTypeCaption needs an entry for every menuAbbrevType value.
  ''' </summary>
  Friend Function ToListViewItem(ByVal vstrAbbrevTypeCaption() As String) As ListViewItem
    Dim strSpeakLang As String = mSpeakLang(clsLangInfo.menuDisplayLang.Current, False)
    Dim strAbbrevType As String = vstrAbbrevTypeCaption(CInt(meintAbbrevType))
    Dim strSpeakText As String = mstrSpeakText
    Dim sbldAbbrevs As New StringBuilder
    If mintNAbbrev > 0 Then
      For n = 0 To mintNAbbrev - 1
        If sbldAbbrevs.Length > 0 Then sbldAbbrevs.Append(mstrLVW_ABBREV_LIST_SEP)
        sbldAbbrevs.Append(mstrAbbrev(n))
      Next n
    End If
    Dim strAbbrevs As String = sbldAbbrevs.ToString
    Return New ListViewItem(New String() {strSpeakLang, strAbbrevType, strSpeakText, strAbbrevs})
  End Function

  Friend ReadOnly Property SpeakPosition As menuSpeakPosition
    Get
      Return meintSpeakPosition
    End Get
  End Property

  Friend ReadOnly Property SpeakISOLang As clsISOLang
    Get
      If Not mSpeakLang Is Nothing Then
        Return mSpeakLang.ISOLang
      Else
        Return Nothing
      End If
    End Get
  End Property

  Friend ReadOnly Property SpeakText As String
    Get
      Return mstrSpeakText
    End Get
  End Property

  ''' <summary>
  ''' If either language restriction fails, returns "" with score 0. Otherwise the score is a
  ''' language tier plus the match length. For example, a speak language equal to the line's
  ''' language and the match "pl." give 20003. The tier outweighs the length unless a match exceeds
  ''' 9999 characters. The tier is added even when no abbreviation matched, so callers must check
  ''' the returned text rather than the score alone.
  ''' </summary>
  Friend Function CalcMatchText(ByVal vstrText As String, ByVal vintStartPos As Integer, ByVal vISOLangOfVLin As clsISOLang, ByVal vOtherISOLang As clsISOLang, ByVal vVFTargetISOLang As clsISOLang, ByRef rintScore As Integer) As String
    Dim n As Integer
    'Reset match score
    rintScore = 0

    'Check language restrictions
    If mintNAbbrevLangContext > 0 Then
      Dim blnFound As Boolean = False
      For n = 0 To mintNAbbrevLangContext - 1
        ' Passes if any context language equals either the line's language or the other language.
        If mAbbrevLangContext(n).ISOLang.IsEqual(vISOLangOfVLin, True) Then
          blnFound = True
          Exit For
        ElseIf mAbbrevLangContext(n).ISOLang.IsEqual(vOtherISOLang, True) Then
          blnFound = True
          Exit For
        End If
      Next n
      If Not blnFound Then Return ""
    End If
    If mintNAbbrevLang > 0 Then
      'Find the language of the voc line in the abbreviation language list
      Dim blnFound As Boolean = False
      For n = 0 To mintNAbbrevLang - 1
        If mAbbrevLang(n).ISOLang.IsEqual(vISOLangOfVLin, True) Then
          blnFound = True
          Exit For
        End If
      Next n
      If Not blnFound Then Return ""
    End If

    'Find longest abbrev entry at the start position in text
    Dim strMatchText As String = ""
    For n = 0 To mintNAbbrev - 1
      Dim strAbbrev As String = mstrAbbrev(n)
      ' An abbreviation counts when start position plus its length exceeds the text length, or
      ' when the character at zero-based index start + length - 1 is not a letter or digit. Among
      ' those, the longest wins, and on equal length the earlier entry is kept.
      If StrContainsAt(vstrText, vintStartPos, strAbbrev, True, 0) Then
        If vintStartPos + strAbbrev.Length > vstrText.Length OrElse Not Char.IsLetterOrDigit(vstrText, vintStartPos + strAbbrev.Length - 1) Then
          'abbrev ends at end of text or before word delimiter character
          If strAbbrev.Length > strMatchText.Length Then strMatchText = strAbbrev
        End If
      End If
    Next n

    'Count match score
    If Not mSpeakLang Is Nothing AndAlso mSpeakLang.HasValidISOLang AndAlso Not vVFTargetISOLang Is Nothing Then
      ' Tiers are 30000 for the target language, then 20000 for the line's language, then 10000
      ' for the other language. Only the first equal one counts.
      If mSpeakLang.ISOLang.IsEqual(vVFTargetISOLang, True) Then
        rintScore += 30000
      ElseIf mSpeakLang.ISOLang.IsEqual(vISOLangOfVLin, True) Then
        rintScore += 20000
      ElseIf mSpeakLang.ISOLang.IsEqual(vOtherISOLang, True) Then
        rintScore += 10000
      End If
    End If

    rintScore += strMatchText.Length
    Return strMatchText
  End Function

End Class
