' Holds per-language tables of IPA symbols with example words, converts between IPA text, caption
' text and the single-byte phonetic notation, checks which IPA characters each language accepts,
' and paints and hit-tests the example grid. The constructor fills one clsIPAPhonExamples table
' per language in mPhonEx. PaintPhonEx picks the table for the requested language and stores it in
' mCurPhonEx, and it gives every cell its screen rectangle. PhonExOfMousePos reads mCurPhonEx and
' those rectangles, so it only finds anything after a paint has run. The shared checks
' (CorrectPho, CorrectRTF, IsValidIPA) mark invalid characters by building a mask string with one
' character per input character.
Imports System.Text

Friend Class clsIPA

''' <summary>
''' One-based table of example sets: the constructor fills indexes 1 to mintNPhonEx, and index 0 is
''' never assigned.
''' </summary>
Private mPhonEx As clsIPAPhonExamples()
''' <summary>
''' Number of used entries in mPhonEx; it is set to 0 when construction fails, so the lookup loop in
''' PaintPhonEx then finds no language.
''' </summary>
Private mintNPhonEx As Integer
''' <summary>
''' Table chosen by the last PaintPhonEx call, or Nothing if that language had no table;
''' PhonExOfMousePos searches only this table.
''' </summary>
Private mCurPhonEx As clsIPAPhonExamples

''' <summary>
''' Scratch control shared by all CorrectRTF calls, in which the coloured text is rebuilt before its
''' RTF is copied into the target box.
''' </summary>
Private Shared mrtfTemp As New RichTextBox
''' <summary>
''' Created the first time CorrectRTF runs and then reused by later calls.
''' </summary>
Private Shared mfntTemp As Font
''' <summary>
''' Shared renderer; PaintPhonEx reads its Width after each draw to place the next piece of text.
''' </summary>
Private Shared mTextRenderer As New clsTextRenderer(1, 1)

''' <summary>
''' None (-1) marks a language with no IPA table; Other stands for the combined table of all
''' symbols, and it has no example words.
''' </summary>
Friend Enum menuLang
  None = -1
  GE
  UK
  US
  FR
  IT
  SP
  Other
End Enum

' Class constructor
Friend Sub New()
  ' Any exception while building the tables is reported and leaves mintNPhonEx at 0, so the
  ' painting code treats every language as having no table.
  Try
    mintNPhonEx = 7

    ' ReDim with an upper bound of 7 gives indexes 0..7; the tables use 1..7.
    ReDim mPhonEx(mintNPhonEx)
    mPhonEx(1) = New clsIPAPhonExamples(menuLang.GE, 11, 4)
    ' In each example, square brackets enclose the letters that sound the symbol; PaintPhonEx
    ' draws that part in the bold font and drops the brackets.
    With mPhonEx(1)
      .Add("a", "[A]rm")
      .Add("b", "[B]ogen")
      .Add("ç", "si[ch]")
      .Add("d", "[D]ank")
      .Add("e", "[E]rde")
      .Add("ə", "Nas[e], seh[e]n")
      .Add("ɛ", "n[e]tt")
      .Add("f", "[F]uß")
      .Add("ɡ", "Au[g]e")
      .Add("ʒ", "Gara[g]e")
      .Add("h", "[H]and")
      .Add("i", "[I]dee")
      .Add("ɪ", "Be[i]n")
      .Add("j", "[J]ahr")
      .Add("k", "[K]ind")
      .Add("l", "[L]icht")
      .Add("m", "[M]ensch")
      .Add("n", "[N]ame")
      .Add("ŋ", "Fi[ng]er")
      .Add("o", "[O]hr")
      .Add("ɔ", "K[o]pf")
      .Add("ø", "sch[ö]n")
      .Add("œ", "k[ö]nnen")
      .Add("p", "[P]erson")
      .Add("r", "[R]egen")
      .Add("s", "be[ss]er")
      .Add("ʃ", "[sch]on")
      .Add("t", "[T]ür")
      .Add("u", "[U]mwelt, [U]fer")
      .Add("ʊ", "a[u]ch")
      .Add("v", "[W]ort")
      .Add("x", "ma[ch]en")
      .Add("y", "zur[ü]ck")
      .Add("ʏ", "Fre[u]nd")
      .Add("z", "Ge[s]icht")
      .Add("ˈ", "Ak[']zent")
      .Add("ː", "Na[:]se, O[:]r, Fu[:]ß")
      .Add("ã", "(Ch[an]ce)")
      .Add("ɑ̃", "(arr[an]giert)")
      .Add("ɛ̃", "(Cous[in])")
      .Add("õ", "(Sais[on])")
      .Add("ɔ̃", "(Champign[on])")
      .Add("œ̃", "(Parf[um])")
      .Add("θ", "([Th]riller)")
    End With

    mPhonEx(2) = New clsIPAPhonExamples(menuLang.UK, 10, 4)
    With mPhonEx(2)
      .Add("a", "b[u]y")
      .Add("ɑ", "[a]rm")
      .Add("ʌ", "l[u]ck")
      .Add("æ", "h[a]ve")
      .Add("b", "[b]ig")
      .Add("d", "[d]ream")
      .Add("ð", "[th]e")
      .Add("θ", "[th]ing")
      .Add("e", "h[ea]d")
      .Add("ə", "[a]bout")
      .Add("ɜ", "s[ir]")
      .Add("f", "[f]ace")
      .Add("ɡ", "[g]ood")
      .Add("h", "[h]and")
      .Add("i", "s[ee]")
      .Add("ɪ", "[i]n")
      .Add("j", "[y]ou")
      .Add("k", "[c]all")
      .Add("l", "[l]ine")
      .Add("m", "[m]ind")
      .Add("n", "[n]ame")
      .Add("ŋ", "so[ng]")
      .Add("ɔ", "c[a]ll")
      .Add("ɒ", "n[o]t")
      .Add("p", "[p]en")
      .Add("r", "[r]un")
      .Add("s", "[s]et")
      .Add("ʃ", "[sh]op")
      .Add("ʒ", "[j]ob")
      .Add("t", "[t]ake")
      .Add("u", "r[oo]m")
      .Add("ʊ", "l[oo]k")
      .Add("v", "[v]isit")
      .Add("w", "[w]ord")
      .Add("z", "ea[s]y")
      .Add("ˈ", "[']accent")
      .Add("ː", "a[:]rt, fee[:]l, do[:]")
      .Add("˛", "a[,]bbrevi'ation")
    End With

    mPhonEx(3) = New clsIPAPhonExamples(menuLang.US, 10, 4)
    With mPhonEx(3)
      .Add("a", "b[u]y")
      .Add("ɑ", "[a]rm")
      .Add("ʌ", "l[u]ck")
      .Add("æ", "h[a]ve")
      .Add("b", "[b]ig")
      .Add("d", "[d]ream")
      .Add("ð", "[th]e")
      .Add("θ", "[th]ing")
      .Add("e", "h[ea]d")
      .Add("ə", "[a]bout")
      .Add("ɜ", "s[ir]")
      .Add("f", "[f]ace")
      .Add("ɡ", "[g]ood")
      .Add("h", "[h]and")
      .Add("i", "s[ee]")
      .Add("ɪ", "[i]n")
      .Add("j", "[y]ou")
      .Add("k", "[c]all")
      .Add("l", "[l]ine")
      .Add("m", "[m]ind")
      .Add("n", "[n]ame")
      .Add("ŋ", "so[ng]")
      .Add("ɔ", "c[a]ll")
      .Add("ɒ", "n[o]t")
      .Add("p", "[p]en")
      .Add("r", "[r]un")
      .Add("s", "[s]et")
      .Add("ʃ", "[sh]op")
      .Add("ʒ", "[j]ob")
      .Add("t", "[t]ake")
      .Add("u", "r[oo]m")
      .Add("ʊ", "l[oo]k")
      .Add("v", "[v]isit")
      .Add("w", "[w]ord")
      .Add("z", "ea[s]y")
      .Add("ˈ", "[']accent")
      .Add("ː", "a[:]rt, fee[:]l, do[:]")
      .Add("˛", "a[,]bbrevi'ation")
    End With

    mPhonEx(4) = New clsIPAPhonExamples(menuLang.FR, 10, 4)
    With mPhonEx(4)
      .Add("a", "[a]voir")
      .Add("ɑ", "p[â]te")
      .Add("ɑ̃", "[e]n, gr[and]")
      .Add("b", "[b]on")
      .Add("d", "[d]ire")
      .Add("e", "[é]couter")
      .Add("ə", "l[e], s[e]")
      .Add("ɛ", "[ê]tre, [e]xister")
      .Add("ɛ̃", "[in]viter")
      .Add("f", "[f]aire")
      .Add("ɡ", "[g]rand")
      .Add("i", "[i]l")
      .Add("j", "b[i]en")
      .Add("k", "[c]omment, [qu]e")
      .Add("l", "[l]e, [l]a")
      .Add("m", "[m]erci")
      .Add("n", "[n]on")
      .Add("ɲ", "ga[gn]er")
      .Add("ŋ", "ping-po[ng]")
      .Add("o", "[au]ssi")
      .Add("ɔ", "[o]ffrir")
      .Add("ɔ̃", "n[on]")
      .Add("ø", "p[eu]")
      .Add("œ", "n[eu]f")
      .Add("œ̃", "l[un]di")
      .Add("p", "[p]our")
      .Add("ʀ", "[r]ien")
      .Add("s", "[s]e, [c]e")
      .Add("ʃ", "[ch]ez")
      .Add("ʒ", "[j]oli")
      .Add("t", "[t]out")
      .Add("u", "[ou]vrir")
      .Add("ɥ", "c[u]ire")
      .Add("v", "[v]oir")
      .Add("w", "[ou]i, voul[o]ir")
      .Add("y", "t[u]")
      .Add("z", "vi[s]ite")
      .Add("ˈ", "ac[']cent")
    End With

    mPhonEx(5) = New clsIPAPhonExamples(menuLang.IT, 7, 4)
    With mPhonEx(5)
      .Add("a", "[a]lto")
      .Add("b", "[b]ello")
      .Add("d", "[d]ire")
      .Add("e", "[e]sistere")
      .Add("ɛ", "[e]ssere")
      .Add("f", "[f]are")
      .Add("ɡ", "[g]rande")
      .Add("i", "[i]l")
      .Add("k", "[c]aldo")
      .Add("l", "[l]a")
      .Add("ʎ", "fami[gl]ia")
      .Add("m", "[m]ano")
      .Add("n", "[n]uovo")
      .Add("ɳ", "lu[ng]o")
      .Add("ɲ", "si[gn]ora")
      .Add("o", "n[o]n")
      .Add("ɔ", "[o]ggi")
      .Add("p", "[p]oco")
      .Add("r", "[r]idere")
      .Add("s", "[s]i")
      .Add("ʃ", "[sc]endere")
      .Add("dʒ", "[g]entile")
      .Add("t", "[t]enere")
      .Add("u", "[u]sare")
      .Add("v", "[v]ero")
      .Add("z", "[s]vizzero")
      .Add("ˈ", "ac[']cento")
      .Add("ː", "ca[:]ro, ve[:]ro, u[:]no")
    End With

    mPhonEx(6) = New clsIPAPhonExamples(menuLang.SP, 9, 4)
    With mPhonEx(6)
      .Add("a", "[a]brir")
      .Add("b", "[b]ueno")
      .Add("β", "a[b]ierto")
      .Add("d", "[d]os")
      .Add("ð", "i[d]eal")
      .Add("e", "[e]ntrar")
      .Add("ɛ", "[e]l")
      .Add("f", "[f]eliz")
      .Add("g", "[g]ustar")
      .Add("ɣ", "i[g]ual")
      .Add("i", "[i]r")
      .Add("ɪ̆", "situac[i]ón")
      .Add("j", "b[i]en")
      .Add("k", "[c]onocer")
      .Add("l", "[l]a")
      .Add("ʎ", "[ll]evar")
      .Add("m", "[m]uy")
      .Add("ɱ", "i[n]formar")
      .Add("n", "[n]ada")
      .Add("ɲ", "se[ñ]or")
      .Add("ɳ", "ba[n]co")
      .Add("ŋ", "bla[n]co")
      .Add("o", "n[o]")
      .Add("ɔ", "p[o]r")
      .Add("p", "[p]ensar")
      .Add("r", "i[r]")
      .Add("s", "[s]olo")
      .Add("tʃ", "mu[ch]o")
      .Add("t", "[t]ener")
      .Add("θ", "[c]entral")
      .Add("u", "[u]sar")
      .Add("ŭ", "c[u]erpo")
      .Add("w", "g[u]ardar")
      .Add("x", "via[j]ar")
      .Add("ˈ", "a[']cento")
    End With

    ' This table lists the symbols of all languages with empty examples; PaintPhonEx gives it a
    ' full-width highlight and draws no example text.
    mPhonEx(7) = New clsIPAPhonExamples(menuLang.Other, 10, 7)
    With mPhonEx(7)
      .Add("a", "")
      .Add("ã", "")
      .Add("ɑ", "")
      .Add("ɑ̃", "")
      .Add("ɒ", "")
      .Add("ʌ", "")
      .Add("æ", "")
      .Add("b", "")
      .Add("β", "")
      .Add("ç", "")
      .Add("d", "")
      .Add("ð", "")
      .Add("θ", "")
      .Add("dʒ", "")
      .Add("e", "")
      .Add("ə", "")
      .Add("ɛ", "")
      .Add("ɛ̃", "")
      .Add("ɜ", "")
      .Add("f", "")
      .Add("g", "")
      .Add("ɡ", "")
      .Add("ɣ", "")
      .Add("h", "")
      .Add("i", "")
      .Add("ɪ", "")
      .Add("ɪ̆", "")
      .Add("j", "")
      .Add("k", "")
      .Add("l", "")
      .Add("ʎ", "")
      .Add("m", "")
      .Add("ɱ", "")
      .Add("n", "")
      .Add("ɲ", "")
      .Add("ɳ", "")
      .Add("ŋ", "")
      .Add("o", "")
      .Add("õ", "")
      .Add("ɔ", "")
      .Add("ɔ̃", "")
      .Add("ø", "")
      .Add("œ", "")
      .Add("œ̃", "")
      .Add("p", "")
      .Add("r", "")
      .Add("ʀ", "")
      .Add("s", "")
      .Add("ʃ", "")
      .Add("ʒ", "")
      .Add("t", "")
      .Add("tʃ", "")
      .Add("u", "")
      .Add("ŭ", "")
      .Add("ɥ", "")
      .Add("ʊ", "")
      .Add("v", "")
      .Add("w", "")
      .Add("x", "")
      .Add("y", "")
      .Add("ʏ", "")
      .Add("z", "")
      .Add("ˈ", "")
      .Add("ː", "")
    End With

  Catch e As Exception
    UnexpectedCase("")
    mintNPhonEx = 0
  End Try
End Sub

''' <summary>
''' Characters that are written the same in IPA and in the phonetic notation: the space and the
''' lowercase letters a to z, with no q. Both conversion directions copy them unchanged, and
''' CorrectPho accepts them for every language.
''' </summary>
Private Const mstrCOMMON_CHARS_IPA_AND_LSPHON As String = " abcdefghijklmnoprstuvwxyz"
''' <summary>
''' Punctuation that both conversion directions copy unchanged.
''' </summary>
Private Const mstrCOMMON_PUNCT_IPA_AND_LSPHON As String = "[]()-."

''' <summary>
''' Maps the six languages that both enums share by name; any other value gives None, which
''' CorrectPho marks as wholly invalid.
''' </summary>
Friend Shared Function IPALangOfHAPILang(ByVal veintHAPILang As clsHAPI.menuLang) As menuLang

  Select Case veintHAPILang
    Case clsHAPI.menuLang.GE
      IPALangOfHAPILang = menuLang.GE
    Case clsHAPI.menuLang.UK
      IPALangOfHAPILang = menuLang.UK
    Case clsHAPI.menuLang.US
      IPALangOfHAPILang = menuLang.US
    Case clsHAPI.menuLang.FR
      IPALangOfHAPILang = menuLang.FR
    Case clsHAPI.menuLang.IT
      IPALangOfHAPILang = menuLang.IT
    Case clsHAPI.menuLang.SP
      IPALangOfHAPILang = menuLang.SP

    Case Else
      IPALangOfHAPILang = menuLang.None
  End Select

End Function

Friend Shared Function IsValidIPA(ByVal vstrIPA As String, ByVal veintHAPILang As clsHAPI.menuLang) As Boolean

  ' Converts the language first, so an unmapped language arrives as None; no Case handles None, so
  ' the result stays True.
  IsValidIPA = IsValidIPA(vstrIPA, IPALangOfHAPILang(veintHAPILang))

End Function

''' <summary>
''' Checks only characters beyond plain ASCII: a plain letter such as "a" makes this return False,
''' and callers such as CorrectPho test the common letters before they call this. An empty string
''' gives True, and so does Other for any input.
''' </summary>
Friend Shared Function IsValidIPA(ByVal vstrIPA As String, ByVal veintIPALang As menuLang) As Boolean

  Dim i As Integer
  Dim chrIPA As Char

  ' Starts as True and becomes False at the first character the language does not list; the
  ' remaining characters are not checked.
  IsValidIPA = True

  Select Case veintIPALang
    Case menuLang.GE
      For i = 0 To vstrIPA.Length - 1
        chrIPA = vstrIPA.Chars(i)
        Select Case chrIPA
          ' The last entry is the combining tilde, so a nasal vowel written as base letter plus
          ' tilde passes one character at a time.
          Case "ç", "ø", "œ", "ɑ", "ɔ", "ə", "ɛ", "ɡ", "ɪ", "ɳ", "ʃ", "ʊ", "ʏ", "ʒ", "ː", "̃"
          Case Else
            IsValidIPA = False
            Exit For
        End Select
      Next

    Case menuLang.UK
      For i = 0 To vstrIPA.Length - 1
        chrIPA = vstrIPA.Chars(i)
        Select Case chrIPA
          Case "æ", "ð", "ɑ"
          Case "ɒ", "ɔ", "ə", "ɜ", "ɡ", "ɪ", "ɳ", "ʃ", "ʊ", "ʌ", "ʒ", "ː", "θ"
          Case Else
            IsValidIPA = False
            Exit For
        End Select
      Next

    Case menuLang.US
      For i = 0 To vstrIPA.Length - 1
        chrIPA = vstrIPA.Chars(i)
        Select Case chrIPA
          Case "æ", "ð", "ɑ"
          Case "ɒ", "ɔ", "ɖ", "ə"
          Case "ɚ", "ɜ"
          Case "ɝ", "ɡ", "ɪ", "ɳ", "ʃ", "ʊ", "ʌ", "ʒ", "ː", "θ"
          Case Else
            IsValidIPA = False
            Exit For
        End Select
      Next

    Case menuLang.FR
      For i = 0 To vstrIPA.Length - 1
        chrIPA = vstrIPA.Chars(i)
        Select Case chrIPA
          Case "ø", "œ", "ɑ", "ɔ", "ə", "ɛ", "ɡ", "ɥ", "ɲ"
          Case "ɳ", "ʀ", "ʃ", "ʒ", "̃"
          Case Else
            IsValidIPA = False
            Exit For
        End Select
      Next

    Case menuLang.IT
      For i = 0 To vstrIPA.Length - 1
        chrIPA = vstrIPA.Chars(i)
        Select Case chrIPA
          Case "ɔ", "ɛ", "ɡ", "ɲ"
          Case "ɳ", "ʃ", "ʎ", "ʒ", "ː"
          Case Else
            IsValidIPA = False
            Exit For
        End Select
      Next

    Case menuLang.SP
      For i = 0 To vstrIPA.Length - 1
        chrIPA = vstrIPA.Chars(i)
        Select Case chrIPA
          Case "đ", "ĭ", "ŋ", "ŭ", "ƀ", "ǆ", "ɔ", "ɛ", "ɡ", "ɣ", "ɪ", "ɱ"
          Case "ɲ", "ɳ", "ʃ", "ʎ", "̃", "̆", "̗", "̩", "̬", "θ", "◡"
          Case Else
            IsValidIPA = False
            Exit For
        End Select
      Next

    Case menuLang.Other
      IsValidIPA = True
  End Select

End Function

''' <summary>
''' Turns IPA length and stress marks into keyboard-friendly look-alikes for display; IPAOfCaption
''' reverses the same three replacements.
''' </summary>
Friend Shared Function CaptionOfIPA(ByVal vstrIPA As String) As String
  ' Konvertiert: ː -> :, ˈ -> ' und ˌ -> ˛
  Dim strCaption As String

  strCaption = vstrIPA

  strCaption = SReplace(strCaption, "ː", ":", False)
  strCaption = SReplace(strCaption, "ˈ", "'", False)
  strCaption = SReplace(strCaption, "ˌ", "˛", False)

  Return strCaption

End Function

''' <summary>
''' Example: "HAPI:na:zə" has its prefix removed, becomes "naːzə", and is returned as "HAPI:naːzə";
''' removing the prefix first keeps its colon from being turned into a length mark.
''' </summary>
Friend Shared Function IPAOfCaption(ByVal vstrCaption As String) As String
  ' Konvertiert: : -> ː, ' -> ˈ, und ˛ -> ˌ. Beachtet bei der Konvertierung ggf. die Kennung HAPI:
  Dim strIPA As String
  Dim blnIsHAPI As Boolean

  blnIsHAPI = StrBeginsWith(vstrCaption, "HAPI:", True)
  If blnIsHAPI Then vstrCaption = Mid(vstrCaption, "HAPI:".Length + 1)

  strIPA = vstrCaption

  strIPA = SReplace(strIPA, ":", "ː", False)
  strIPA = SReplace(strIPA, "'", "ˈ", False)
  strIPA = SReplace(strIPA, "˛", "ˌ", False)

  If blnIsHAPI Then
    Return "HAPI:" & strIPA
  Else
    Return strIPA
  End If

End Function

''' <summary>
''' Walks the IPA string with a one-based index, trying two-character combinations first and single
''' characters second. Example: "ˈnaːzə" gives "'na:z@". A character with no mapping is reported
''' through UnexpectedCase, adds nothing and is skipped, so the output can be shorter than the
''' input.
''' </summary>
Friend Shared Function LSPhoneticOfIPA(ByVal vstrIPA As String, _
                                       Optional ByVal vblnAcceptSingle771Or774 As Boolean = False, _
                                       Optional ByVal vblnAcceptForwardSlash As Boolean = False) As String
  Dim i As Integer
  Dim chrIPA As Char
  Dim strLSPhon As New StringBuilder
  Dim blnDiaCritFound As Boolean
  Dim strDoubleChar As String

  ' i is a one-based position for Mid, while Chars needs i - 1.
  i = 1
  While i <= vstrIPA.Length
    blnDiaCritFound = False

    ' Zunächst auf Diakritische Zeichen von IPA überprüfen, welche als ein Zeichen verarbeitet werden.
    If i + 1 <= vstrIPA.Length Then
      blnDiaCritFound = True
      strDoubleChar = Mid(vstrIPA, i, 2)
      Select Case strDoubleChar
        Case "ã" : strLSPhon.Append("=")
        Case "õ" : strLSPhon.Append("3")
        Case "œ̃" : strLSPhon.Append("9")
        Case "ɑ̃" : strLSPhon.Append("6")
        Case "ɔ̃" : strLSPhon.Append("8")
        Case "ɛ̃" : strLSPhon.Append("7")
        Case "ɪ̆" : strLSPhon.Append("0")
        Case "ŭ" : strLSPhon.Append("§")
        Case Else
          blnDiaCritFound = False
      End Select
      ' A matched pair uses up both characters; otherwise the same position is handled once more
      ' below as a single character.
      If blnDiaCritFound Then i += 2
    End If

    If Not blnDiaCritFound Then
      chrIPA = vstrIPA.Chars(i - 1)

      ' Prüfen, ob ein IPA-Zeichen auch in Lautschrift im eigentlichen Sinne gültig ist:
      If InStr(mstrCOMMON_CHARS_IPA_AND_LSPHON, chrIPA) > 0 Then
        strLSPhon.Append(chrIPA)

      ElseIf InStr(mstrCOMMON_PUNCT_IPA_AND_LSPHON, chrIPA) > 0 Then
        strLSPhon.Append(chrIPA)

      Else
        Select Case chrIPA
          ' Both separators become ",", and IPAOfLSPhonetic turns "," back into ";", so a comma
          ' does not return unchanged.
          Case ";", ","
            strLSPhon.Append(",")
          ' Curly braces become square brackets here, because "{" is the phonetic code for æ.
          Case "{"
            strLSPhon.Append("[")
          Case "}"
            strLSPhon.Append("]")
          Case "æ" : strLSPhon.Append("{")
          Case "ç" : strLSPhon.Append("C")
          Case "ð" : strLSPhon.Append("D")
          Case "õ" : strLSPhon.Append("3")

          Case "ø" : strLSPhon.Append("ï")
          Case "ŋ" : strLSPhon.Append("Î")
          Case "œ" : strLSPhon.Append("Ï")
          Case "ɑ" : strLSPhon.Append("A")
          Case "ɒ" : strLSPhon.Append("Á")
          Case "ɔ" : strLSPhon.Append("O")
          Case "ə" : strLSPhon.Append("@")
          Case "ɛ" : strLSPhon.Append("E")
          Case "ɜ" : strLSPhon.Append("Æ")
          Case "ɡ" : strLSPhon.Append("g")
          Case "ɣ" : strLSPhon.Append("æ")
          Case "ɥ" : strLSPhon.Append("è")
          Case "ɪ" : strLSPhon.Append("I")
          Case "ɱ" : strLSPhon.Append("Í")
          Case "ɲ" : strLSPhon.Append("®")
          Case "ɳ" : strLSPhon.Append("î")
          Case "ʀ" : strLSPhon.Append("R")
          Case "ʃ" : strLSPhon.Append("S")
          Case "ʊ" : strLSPhon.Append("U")
          Case "ʌ" : strLSPhon.Append("ö")
          Case "ʎ" : strLSPhon.Append("ù")
          Case "ʏ" : strLSPhon.Append("Y")
          Case "ʒ" : strLSPhon.Append("Z")
          Case "ʔ" : strLSPhon.Append("?")
          Case "ˈ" : strLSPhon.Append("'")
          ' Both "ˌ" and "˛" become a double quote; the reverse conversion always turns it into
          ' "ˌ".
          Case "ˌ" : strLSPhon.Append("" & Chr(34))
          Case "ː" : strLSPhon.Append(":")
          Case "˛" : strLSPhon.Append("" & Chr(34))
          Case "β" : strLSPhon.Append("Â")
          Case "θ" : strLSPhon.Append("T")
          ' A combining tilde or breve on its own, not part of a known pair, is dropped without a
          ' report.
          Case "̃", "̆"
          Case "/"
            ' A slash is kept only when the caller allows it; otherwise it is reported like any
            ' unknown character.
            If vblnAcceptForwardSlash Then
              strLSPhon.Append("/")
            Else
              UnexpectedCase(Tx(Ty("ChrW(~1)§§§§"), DataStr(AscW(chrIPA))))
            End If
          Case Else
            UnexpectedCase(Tx(Ty("ChrW(~1)§§§§"), DataStr(AscW(chrIPA))))
        End Select
      End If

      ' Only the single-character path advances by one; the pair path has already advanced by two.
      i += 1
    End If
  End While

  Return strLSPhon.ToString()

End Function

''' <summary>
''' Maps each phonetic character to its IPA form one by one; some codes, such as "9" or "B", expand
''' to two characters. A character with no mapping adds nothing to the result, and nothing is
''' reported.
''' </summary>
Friend Shared Function IPAOfLSPhonetic(ByVal vstrLSPhon As String, _
                                       Optional ByVal vstrText As String = "", _
                                       Optional ByVal vintLine As Integer = 0, _
                                       Optional ByVal vISOLang As clsISOLang = Nothing) As String
  Dim chrLSP As Char
  Dim blnCompareMode As Boolean
  Dim strIPA As New StringBuilder

  For Each chrLSP In vstrLSPhon
    If InStr(mstrCOMMON_CHARS_IPA_AND_LSPHON, chrLSP) > 0 Then
      strIPA.Append(chrLSP)

    ElseIf InStr(mstrCOMMON_PUNCT_IPA_AND_LSPHON, chrLSP) > 0 Then
      strIPA.Append(chrLSP)

    Else
      blnCompareMode = False

      Select Case chrLSP
        Case "=" : strIPA.Append("ã")
        Case "3" : strIPA.Append("õ")
        Case "9" : strIPA.Append("œ̃")
        Case "6" : strIPA.Append("ɑ̃")
        Case "8" : strIPA.Append("ɔ̃")
        Case "7" : strIPA.Append("ɛ̃")

        Case "B" : strIPA.Append("tʃ")
        Case "0" : strIPA.Append("ɪ̆")
        Case "§" : strIPA.Append("ŭ")

        Case "," : strIPA.Append(";")
        Case "{" : strIPA.Append("æ")
        Case "C" : strIPA.Append("ç")
        Case "D" : strIPA.Append("ð")
        Case "ï" : strIPA.Append("ø")
        Case "Î" : strIPA.Append("ŋ")
        Case "Ï" : strIPA.Append("œ")
        Case "A" : strIPA.Append("ɑ")
        Case "Á" : strIPA.Append("ɒ")
        Case "O" : strIPA.Append("ɔ")
        Case "@" : strIPA.Append("ə")
        Case "E" : strIPA.Append("ɛ")
        Case "Æ" : strIPA.Append("ɜ")
        Case "g" : strIPA.Append("ɡ")
        Case "æ" : strIPA.Append("ɣ")
        Case "è" : strIPA.Append("ɥ")
        Case "I" : strIPA.Append("ɪ")
        Case "Í" : strIPA.Append("ɱ")
        Case "®" : strIPA.Append("ɲ")
        Case "î" : strIPA.Append("ɳ")
        Case "R" : strIPA.Append("ʀ")
        Case "S" : strIPA.Append("ʃ")
        Case "U" : strIPA.Append("ʊ")
        Case "ö" : strIPA.Append("ʌ")
        Case "ù" : strIPA.Append("ʎ")
        Case "Y" : strIPA.Append("ʏ")
        Case "Z" : strIPA.Append("ʒ")
        Case "?" : strIPA.Append("ʔ")
        Case "'" : strIPA.Append("ˈ")
        Case "" & Chr(34) : strIPA.Append("ˌ")
        Case ":" : strIPA.Append("ː")
        Case "Â" : strIPA.Append("β")
        Case "T" : strIPA.Append("θ")
        Case "J" : strIPA.Append("ɟ")
        Case Else
          blnCompareMode = True
      End Select
    End If
  Next

  Return strIPA.ToString()
End Function

''' <summary>
''' Draws each listed IPA character in 100-point Arial and counts how many have a measured width of
''' exactly 164. The check passes while that count stays below a fifth of the string length, rounded
''' down. For example, a 40-character list allows at most 7 such characters.
''' </summary>
Friend Shared Function IsSupported() As Boolean
  Dim chrIPA As Char
  Dim sngHeight As Single
  Dim fnt As New Font("Arial", 100, FontStyle.Regular, GraphicsUnit.Point, 0, False)
  Dim i As Integer
  Dim strIPA As String
  Dim intNMaxUnsupportedChars As Integer

  i = 0
  strIPA = "æçðøđĭŋœŭƀǆɑɒɔɖəɚɛɜɝɡɣɥɪɱɲɳʀʃʊʌʎʏʒː̗̩̬̃̆θ◡"
  For Each chrIPA In strIPA
    ' MeasureText takes a string, so each Char is converted first; the variable keeps the width
    ' despite its name.
    sngHeight = System.Windows.Forms.TextRenderer.MeasureText(chrIPA, fnt).Width
    If sngHeight = 164 Then i += 1
  Next

  fnt.Dispose()

  intNMaxUnsupportedChars = strIPA.Length \ 5

  Return i < intNMaxUnsupportedChars
End Function

''' <summary>
''' Shows a hint on how to install the system's complex-script language files so the phonetic
''' characters display.
''' </summary>
Friend Shared Sub ShowRemark()
  Dim strHint As String

  strHint = Ty("Hinweis: Damit die Lautschrift korrekt dargestellt werden kann, rufen Sie bitte die Windows-Funktion 'Start - Einstellungen - Systemsteuerung - Regions- und Sprachoptionen' auf.§04839§")
  strHint = strHint & " " & Ty("Aktivieren Sie in der Registerkarte 'Sprachen' anschließend die Option 'Dateien für Sprachen mit komplexen Schriftzeichen ... installieren', klicken Sie auf 'Übernehmen', beenden Sie den+V+trainer und starten Sie den Computer neu.§04840§")

  MsgBoxNormal(strHint, MsgBoxStyle.OkOnly, Ty("Lautschrift anzeigen§04841§"))

End Sub

''' <summary>
''' Recolours the box contents, marking every character that CorrectPho rejects, and returns the
''' mask in rstrRedText. The box keeps its original text and case, because the pieces are copied
''' from the unchanged rtf.Text; only the colours change.
''' </summary>
Friend Shared Sub CorrectRTF(ByVal rtf As RichTextBox, _
                             ByVal veintLang As menuLang, _
                             ByRef rstrRedText As String)
  ' Alle ungültigen IPA-Zeichen des Textes vom Objekt rtf werden rot angezeigt.
  Dim intStart As Integer
  Dim intLen As Integer
  Dim i As Integer
  Dim j As Integer
  Dim strPure As String
  Dim strRTF As String

  ' Cursor-Position aufheben und Text holen
  strRTF = rtf.Text
  ' The selection is saved here because replacing the RTF below resets it.
  intStart = rtf.SelectionStart
  intLen = rtf.SelectionLength

  ' The mask has one character per text character: a space for valid, "x" for invalid; the loop
  ' below relies on the two being the same length.
  strPure = CorrectPho(veintLang, strRTF, rstrRedText)

  ' Einfärbung durchführen
  mrtfTemp.Text = ""
  If mfntTemp Is Nothing Then mfntTemp = NewSecureFont("Arial", 8.25F, FontStyle.Regular, GraphicsUnit.Point, 0)
  mrtfTemp.Font = mfntTemp
  ' The loop copies the text in runs. It takes the run starting at i, finds where the mask changes
  ' between space and "x", appends that slice in the run's colour, and continues after it.
  ' Example: mask "  x " gives chars 1-2 normal, char 3 wrong, char 4 normal.
  i = 0
  Do
    mrtfTemp.SelectionStart = Len(mrtfTemp.Text)
    i += 1
    If i <= Len(rstrRedText) Then
      If StrContainsAt(rstrRedText, i, " ", True, 0) Then
        clsMonoProblem.RTF_SelectionColor_set(mrtfTemp, gColors(clsColors.menuType.SystemWindowText))
        j = InStr(i, rstrRedText, "x")
      Else
        clsMonoProblem.RTF_SelectionColor_set(mrtfTemp, gColors(clsColors.menuType.TextWrong))
        j = InStr(i, rstrRedText, " ")
      End If
      ' With no later change of kind, the run reaches to the end of the text.
      If j = 0 Then j = Len(rstrRedText) + 1
      clsMonoProblem.RTF_SelectedText_set(mrtfTemp, Mid(strRTF, i, j - i))
      ' Set back by one because the loop head adds 1 before the next run.
      i = j - 1
    End If
  Loop Until i >= Len(rstrRedText)
  clsMonoProblem.RTF_Rtf_set(rtf, mrtfTemp.Rtf)

  ' Cursor-Position wieder herstellen
  With rtf
    .SelectionStart = intStart
    ' The saved length is clamped to zero or more before it is restored.
    .SelectionLength = MaxInt(intLen, 0)
  End With

End Sub

''' <summary>
''' Returns the lowercased text with every rejected character removed, and sets rstrRedText to a
''' mask of the same length as the input. Example for German: "Naːx!" returns "naːx", with mask "
''' x".
''' </summary>
Friend Shared Function CorrectPho(ByVal veintLang As menuLang, _
                                  ByVal vstrText As String, _
                                  ByRef rstrRedText As String) As String
  ' Liefert die reine Autokorrektur als Funktionswert und eine Zeichenkettevariable mit roten Zeichen
  Dim i As Integer
  Dim strIPA As StringBuilder
  Dim strCompare As StringBuilder

  If String.IsNullOrEmpty(vstrText) Then
    rstrRedText = ""
    Return ""
  End If

  If veintLang = menuLang.None Then
    ' With no language, every character counts as invalid: the mask is all "x" and the result is
    ' empty.
    rstrRedText = New String("x"c, Len(vstrText))
    Return ""
  End If

  vstrText = LCase(vstrText)
  strIPA = New StringBuilder(vstrText.Length)
  strCompare = New StringBuilder(vstrText.Length)
  For i = 0 To vstrText.Length - 1
    ' A character passes if it is a space or a common letter, a primary or secondary stress mark,
    ' or a symbol the language accepts; with Other every character passes.
    If InStr(mstrCOMMON_CHARS_IPA_AND_LSPHON, vstrText.Chars(i)) > 0 OrElse _
       vstrText.Chars(i) = "ˈ"c OrElse vstrText.Chars(i) = "ˌ"c OrElse _
       IsValidIPA(vstrText.Chars(i), veintLang) Then
      strCompare.Append(" ")
      strIPA.Append(vstrText.Chars(i))
    Else
      strCompare.Append("x")
    End If
  Next

  rstrRedText = strCompare.ToString()
  Return strIPA.ToString()
End Function

''' <summary>
''' Lays the current language's examples out as a grid inside the picture box with fixed borders.
''' Each cell gets a highlight box, the caption-form symbol centred over that box, and the example
''' text with its bracketed part in bold. Any exception is swallowed; the three fonts are always
''' disposed.
''' </summary>
Friend Sub PaintPhonEx(ByVal g As Graphics, ByVal pic As PictureBox, _
                       ByVal veintIPALang As menuLang, ByVal vstrHighlight As String, _
                       ByVal vintSelStart As Integer, ByVal vintSelLength As Integer)
  Dim intIPAColor As Color
  Dim intBackColor As Color
  Dim intTextColor As Color
  Dim intBoldTextColor As Color
  Dim intColor As Color
  Dim intUsedColor As Color
  Dim intSelColor As Color
  Dim intBorder As Integer
  Dim intTopBorder As Integer
  Dim intRightBorder As Integer
  Dim intBottomBorder As Integer
  Dim i As Integer
  Dim j As Integer
  Dim intCol As Integer
  Dim intRow As Integer
  Dim intXPos As Integer
  Dim intYPos As Integer
  Dim intTextPos As Integer
  Dim intLastUsedPos As Integer
  Dim intWidth As Integer
  Dim intHeight As Integer
  Dim intColWidth As Integer
  Dim intRowHeight As Integer
  Dim intExHeight As Integer
  Dim intExOffset As Integer
  Dim intLineSpacingPhon As Integer
  Dim intLineSpacingEx As Integer
  Dim intColSpacing As Integer
  Dim intRowSpacing As Integer
  Dim strSel As String
  Dim ipx As clsIPAPhonExample
  Dim strExp As String
  Dim strPhon As String
  Dim fntBase As Font = NewSecureFont("Arial", 14, FontStyle.Bold, GraphicsUnit.Point, 0)
  Dim fntEx As Font = NewSecureFont("Arial", 12, FontStyle.Regular, GraphicsUnit.Point, 0)
  Dim fntPho As Font = NewSecureFont("Arial", 12, FontStyle.Bold, GraphicsUnit.Point, 0)
  Dim pen As Pen
  Dim brush As SolidBrush

  intBackColor = gColors(clsColors.menuType.IPAExamplesDesk)
  intIPAColor = gColors(clsColors.menuType.IPAExamplesTextPhon)
  intTextColor = gColors(clsColors.menuType.IPAExamplesTextNormal)
  intBoldTextColor = gColors(clsColors.menuType.IPAExamplesTextBold)
  intColor = gColors(clsColors.menuType.IPAExamplesNormal)
  intUsedColor = gColors(clsColors.menuType.IPAExamplesUsed)
  intSelColor = gColors(clsColors.menuType.IPAExamplesCur)

  intBorder = Pix(8)
  intTopBorder = Pix(8)
  intRightBorder = Pix(8)
  intBottomBorder = Pix(8)

  Try
    intWidth = pic.ClientRectangle.Width - intBorder - intRightBorder
    intHeight = pic.ClientRectangle.Height - intTopBorder - intBottomBorder
    ' The gap between columns is a twentieth of the usable width, rounded: a width of 800 gives a
    ' gap of 40.
    intColSpacing = CInt(Int(intWidth / 20 + 0.5))
    mTextRenderer.Font = fntBase

    ' Inhalt löschen
    g.Clear(intBackColor)

    ' Selektierten Text ermitteln
    strSel = ""
    ' With no selection the length is raised to 1, so a bare caret still selects the character
    ' after it.
    If vintSelStart >= 0 And vintSelStart < Len(vstrHighlight) Then
      strSel = Mid(vstrHighlight, vintSelStart + 1, MaxInt(vintSelLength, 1))
    End If

    ' Aktuelle Sprache bestimmen
    mCurPhonEx = Nothing
    For i = 1 To mintNPhonEx
      If mPhonEx(i).Lang = veintIPALang Then
        mCurPhonEx = mPhonEx(i)
        Exit For
      End If
    Next
    ' With no table for the language the grid stays empty, and mCurPhonEx stays Nothing, so mouse
    ' hit-testing finds nothing.
    If mCurPhonEx Is Nothing Then Exit Try

    ' Example: usable width 800, gap 40, 4 columns gives (800 - 3*40) \ 4 = 170 per column.
    intColWidth = (intWidth - (mCurPhonEx.ColCount - 1) * intColSpacing) \ mCurPhonEx.ColCount
    If veintIPALang <> menuLang.Other Then
      ' From a column width of 170: highlight box 26 wide, example text starting 43 pixels into
      ' the cell.
      intLastUsedPos = CInt(Int(intColWidth * 0.15 + 0.5))
      intLineSpacingPhon = CInt(Int(intColWidth * 0.25 + 0.5))
      intLineSpacingEx = CInt(Int(intColWidth * 0.75 + 0.5))
    Else
      intLastUsedPos = intColWidth
      intLineSpacingPhon = 0
      intLineSpacingEx = 0
    End If
    intRowSpacing = Pix(2)
    ' Rows share the usable height; the next lines cap each row at 1.5 times the tallest font's
    ' height, so a sparse table does not spread out.
    intRowHeight = (intHeight - (mCurPhonEx.RowCount - 1) * intRowSpacing) \ mCurPhonEx.RowCount

    intExHeight = CInt(MaxSng(fntBase.GetHeight(g), MaxSng(fntEx.GetHeight(g), fntPho.GetHeight(g))))
    intRowHeight = MinInt(intRowHeight, CInt(intExHeight * 1.5))
    intExHeight = MinInt(CInt(intExHeight * 1.2), intRowHeight)
    ' Moves the smaller example font down so it sits on roughly the same line as the larger symbol
    ' font.
    intExOffset = CInt((fntBase.GetHeight(g) - fntEx.GetHeight(g)) * 0.8)

    For intCol = 1 To mCurPhonEx.ColCount
      intXPos = intBorder + (intCol - 1) * (intColWidth + intColSpacing)
      For intRow = 1 To mCurPhonEx.RowCount
        intYPos = intTopBorder + (intRow - 1) * (intRowHeight + intRowSpacing)
        ipx = mCurPhonEx.Example(intRow, intCol)
        If ipx IsNot Nothing Then
          strPhon = CaptionOfIPA(ipx.Phon)
          strExp = ipx.Example
          With ipx
            ' Stores the cell rectangle; PhonExOfMousePos later tests the mouse position against
            ' it.
            .SetPosition(intXPos, intXPos + intColWidth, _
                         intYPos, intYPos + intRowHeight)
          End With

          ' Text hinterlegen
          If Trim(strPhon) <> "" Then
            ' The symbol is searched in caption form, so a length mark is looked for as ":". A
            ' symbol not present in vstrHighlight gets the normal colour. One also present in the
            ' selected part gets the selection colour, and one found only elsewhere in the text
            ' gets the used colour.
            If InStr(vstrHighlight, Trim(strPhon)) = 0 Then
              ' Nicht hinterlegen
              brush = New SolidBrush(intColor)
            ElseIf InStr(strSel, Trim(strPhon)) > 0 Then
              ' Aktuellen Ausdruck hinterlegen
              brush = New SolidBrush(intSelColor)
            Else
              ' Hinterlegen
              brush = New SolidBrush(intUsedColor)
            End If
            g.FillRectangle(brush, intXPos, intYPos, intLastUsedPos, intExHeight)
            brush.Dispose()
          End If

          ' IPA schreiben
          mTextRenderer.Font = fntBase
          mTextRenderer.Text = strPhon
          mTextRenderer.DrawText(g, intXPos + (intLastUsedPos - mTextRenderer.Width) \ 2, intYPos, intIPAColor)

          ' Beispiel schreiben
          mTextRenderer.Font = fntEx
          intTextPos = intXPos + intLineSpacingPhon
          If Not String.IsNullOrEmpty(strExp) Then
            ' Each pass draws the plain text before the next "[" and then the bracketed part in
            ' bold, continuing with the rest. Example: "Nas[e], seh[e]n" draws "Nas", bold "e", ",
            ' seh", bold "e", then "n". With no closing "]" the remaining text is drawn bold.
            Do
              i = InStr(strExp, "[")
              If i = 0 Then
                mTextRenderer.DrawText(g, strExp, fntEx, intTextPos, intYPos + intExOffset, intTextColor)
                intTextPos = intTextPos + mTextRenderer.Width
              Else
                mTextRenderer.DrawText(g, Left(strExp, i - 1), fntEx, intTextPos, intYPos + intExOffset, intTextColor)
                intTextPos = intTextPos + mTextRenderer.Width
                i += Len("[")
                j = InStr(i, strExp, "]")
                If j = 0 Then j = Len(strExp) + 1
                mTextRenderer.DrawText(g, Mid(strExp, i, j - i), fntPho, intTextPos, intYPos + intExOffset, intBoldTextColor)
                intTextPos = intTextPos + mTextRenderer.Width
                strExp = Mid(strExp, j + Len("]"))
              End If
            Loop While i <> 0
          End If

        End If
      Next
    Next

    ' Zeichnen der Linien
    If mCurPhonEx.ColCount > 1 Then
      pen = New Pen(gColors(clsColors.menuType.IPAExamplesLine))
      For intCol = 1 To mCurPhonEx.ColCount - 1
        ' Each divider sits in the middle of the gap between two columns.
        intTextPos = intBorder + intCol * (intColWidth + intColSpacing) - intColSpacing \ 2
        g.DrawLine(pen, intTextPos, intTopBorder, intTextPos, intTopBorder + intHeight - 1)
      Next
      pen.Dispose()
    End If

  Catch ex As Exception
  Finally
    fntEx.Dispose()
    fntPho.Dispose()
    fntBase.Dispose()

  End Try
End Sub

''' <summary>
''' Returns the IPA form of the symbol whose cell, as placed by the last PaintPhonEx, contains the
''' point; rows are searched before columns and the first hit wins. An empty string means no cell
''' matched or nothing has been painted yet.
''' </summary>
Friend Function PhonExOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As String
  Dim x As Integer
  Dim y As Integer
  Dim result As String
  Dim ipx As clsIPAPhonExample

  result = ""
  If mCurPhonEx IsNot Nothing Then
    For y = 1 To mCurPhonEx.RowCount
      For x = 1 To mCurPhonEx.ColCount
        ipx = mCurPhonEx.Example(y, x)
        If ipx IsNot Nothing Then
          If ipx.Contains(vintX, vintY) Then
            result = ipx.Phon
            Exit For
          End If
        End If
      Next
      ' The inner Exit For only leaves the column loop, so the row loop is left here once a symbol
      ' is found.
      If result <> "" Then Exit For
    Next
  End If

  Return result
End Function

End Class
