Imports System.Text

''' <summary>
''' Usage statistics for one abbreviation: how often it is used, where it first occurs, and in which
''' languages. SortValue is the abbreviation, so the sorted array is keyed on it.
''' </summary>
Friend Class clsGrammarInfoInstance
  Implements ISortedArrayItem(Of String)

  Friend mstrAbbrev As String
  Friend mAbbrevLang() As clsLanguage
  Friend mintNAbbrevLang As Integer
  ''' <summary>
  ''' Counts every call, including repeats in a language that is already listed.
  ''' </summary>
  Friend mintCount As Integer
  Friend mstrFirstInstance As String

  Public Sub New()
    ' empty
  End Sub

  Friend Sub New(ByVal vstrAbbrev As String)
    mstrAbbrev = vstrAbbrev
  End Sub

  Public Property SortValue() As String
    Get
      Return mstrAbbrev
    End Get
    Set(ByVal value As String)
      mstrAbbrev = value
    End Set
  End Property

  Friend ReadOnly Property ToText As String
    Get
      Dim sbldText As New StringBuilder
      sbldText.Append(DataStr(mintCount))
      sbldText.Append(vbTab)
      sbldText.Append(" " + mstrAbbrev)
      sbldText.Append(vbTab)
      sbldText.Append(" " + mstrFirstInstance)
      sbldText.Append(vbTab)
      sbldText.Append(" " + clsGrammarInfo.LangListToText(mAbbrevLang, mintNAbbrevLang))
      Return sbldText.ToString
    End Get
  End Property

  Friend Sub AddInstance(ByVal vAct As clsAct, ByVal vintVocID As Integer, ByVal vLang As clsLanguage, ByVal vRTF As clsRTF, ByVal vStys As clsStys)
    Dim n As Integer
    ' Only the first instance is described. Runs whose style lacks mblnAutoAudDel are wrapped in
    ' {{ }}. Example: plain "der " then a flagged "m" gives "{{der }}m", and after the
    ' replacements below "{{der}} m".
    If mintCount = 0 Then
      Dim sbldAbbrev As New StringBuilder
      Dim intLastStyNonAudio As TriState = TriState.UseDefault
      For n = 0 To vRTF.Length - 1
        Dim clsTempSty As clsSty = vStys.ValidSty(AscW(vRTF.mstrSty(n)))
        If clsTempSty.mblnAutoAudDel Then
          If intLastStyNonAudio = TriState.True Then sbldAbbrev.Append("}}")
          intLastStyNonAudio = TriState.False
        Else
          If intLastStyNonAudio <> TriState.True Then sbldAbbrev.Append("{{")
          intLastStyNonAudio = TriState.True
        End If
        sbldAbbrev.Append(vRTF.mstrText(n))
      Next n
      If intLastStyNonAudio = TriState.True Then sbldAbbrev.Append("}}")
      ' Moves spaces from inside the brackets to outside, so "{{ der }}" becomes " {{der}} ".
      Dim strTempAbbrev As String = SReplace(sbldAbbrev.ToString, "{{ ", " {{", False)
      strTempAbbrev = SReplace(strTempAbbrev, " }}", "}} ", False)
      mstrFirstInstance = strTempAbbrev + vbTab + Tx("~1, Nr. ~2", PathAndFile(vAct.mstrFolder, vAct(False)), DataStr(vintVocID))
    End If
    mintCount += 1
    'Very simplistic addition to AbbrevLangList
    If mintNAbbrevLang > 0 Then
      Dim n2 As Integer
      For n2 = 0 To mintNAbbrevLang - 1
        If mAbbrevLang(n2).ISOLang.IsEqual(vLang.ISOLang, True) Then
          'Lang already used for that abbrev
          Exit Sub
        End If
      Next n2
    End If
    ' Reached only for a language not listed yet, compared by ISO language. The array grows by one
    ' per new language.
    ReDim Preserve mAbbrevLang(mintNAbbrevLang)
    mAbbrevLang(mintNAbbrevLang) = vLang
    mintNAbbrevLang += 1
  End Sub

  ''' <summary>
  ''' These items are built in memory only; any Save or Load call is reported as an unexpected case.
  ''' </summary>
  Private Sub ISortedArrayItem_Save(ByVal vswrNN As System.IO.StreamWriter) Implements ISortedArrayItem(Of String).Save
    UnexpectedCase("")
  End Sub

  Private Sub ISortedArrayItem_Load(ByVal vsrdNN As System.IO.StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
    UnexpectedCase("")
  End Sub

  Private Sub ISortedArrayItem_Save(ByVal vbwrNN As System.IO.BinaryWriter) Implements ISortedArrayItem(Of String).Save
    UnexpectedCase("")
  End Sub

  Private Sub ISortedArrayItem_Load(ByVal vbrdNN As System.IO.BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
    UnexpectedCase("")
  End Sub

End Class
