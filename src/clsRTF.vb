' Converts rich text between a bracket-tag text format and a RichTextBox, keeping each character's
' data in four parallel strings: the text, a style index, a gap code and a meta kind, each stored
' as a character code. FromVocFormat parses the tags into these strings and ToVocFormat writes
' them back. ToControl paints the strings into a control by hiding the style, gap and meta values
' in the low bits of each character's colour, and FromControl reads the colours back. Styles
' marked reverse are stored turned, and Turn flips them between stored and tag order. The editing
' helpers keep the four strings the same length.
Option Strict On
Option Explicit On

Imports System.Text

' clsRTF kümmert sich um die Kommunikation von RichText-Strings zwischen Vokabel-Format und RichTextBox.

Friend Class clsRTF

#Region "Variables / Properties"

  ''' <summary>
  ''' Meta kind of one character; its numeric value is stored directly as a character code in
  ''' mstrMeta, so None is ChrW(0).
  ''' </summary>
  Friend Enum menuMeta As Integer
    None          '0 - no special meanings
    GapBegin      '1 - Gap/MultChoice start; one char
    GapEnd        '2 - Gap/MultChoice end; one char
    Sort          '3 - Sort char; one char
  End Enum

  ''' <summary>
  ''' mstrText, mstrSty, mstrGap and mstrMeta are read and written position by position together, so
  ''' every edit must change all four by the same amount; ToControl pads the shorter ones before
  ''' indexing them.
  ''' </summary>
  Friend mstrText As String
  ''' <summary>
  ''' Each character's code is the style index of the matching text character, as an index into
  ''' clsStys.mSty.
  ''' </summary>
  Friend mstrSty As String
  ''' <summary>
  ''' Each character's code is the gap code of the matching text character; ChrW(0) means outside
  ''' any gap, and FromVocFormat stores the tag's number plus one.
  ''' </summary>
  Friend mstrGap As String
  Friend mstrMeta As String        '0 - normal text, 1 - GapBegin, 2 - GapEnd, 3 = Sort char

  ''' <summary>
  ''' These two build the 9-bit meta code packed into a colour: 255 marks a sort character, codes
  ''' below 256 are a gap begin with that gap code, and 256 plus the gap code is a gap end.
  ''' </summary>
  Private Const mintCODE_SORT As Integer = 255                'ChrW(255) = "ÿ"
  Private Const mintGAP_END_OFFSET As Integer = 256           'ChrW(256) = "Ā"

  ''' <summary>
  ''' Holds every display bracket and the sort mark, so ToVocFormat can test with one InStr whether
  ''' a character flagged as gap begin or end is really such a bracket.
  ''' </summary>
  Private Const mstrDISP_SUM As String = "[]°ÎÐÎÐ"

  Friend Const mstrDISP_SORT As String = "°"
  Friend Const mstrDISP_GAP_1 As String = "["
  Friend Const mstrDISP_GAP_2 As String = "]"
  Private Const mstrDISP_GAP_1_BWGRKL As String = "Î"
  Private Const mstrDISP_GAP_2_BWGRKL As String = "Ð"
  Private Const mstrDISP_GAP_1_BWHEBB As String = "Î"
  Private Const mstrDISP_GAP_2_BWHEBB As String = "Ð"

  ''' <summary>
  ''' All instances share this one off-screen box as a scratch control for ToControl and
  ''' FromControl, so their calls must not overlap.
  ''' </summary>
  Private Shared mrtf As New RichTextBox

#End Region

#Region "Constructor"

  Friend Sub New()
    Clear()
  End Sub

  ''' <summary>
  ''' Takes the four strings as given and does not check that their lengths match.
  ''' </summary>
  Friend Sub New(ByVal vstrText As String, _
                 ByVal vstrSty As String, ByVal vstrGap As String, ByVal vstrMeta As String)
    mstrText = vstrText
    mstrSty = vstrSty
    mstrGap = vstrGap
    mstrMeta = vstrMeta
  End Sub

  ''' <summary>
  ''' The builder fills all four fields through its ToRTF call.
  ''' </summary>
  Friend Sub New(ByVal vRTFBuilder As clsRTFBuilder)
    vRTFBuilder.ToRTF(Me)
  End Sub

  Friend Sub New(ByVal vRTF As clsRTF)
    With vRTF
      mstrText = .mstrText
      mstrSty = .mstrSty
      mstrGap = .mstrGap
      mstrMeta = .mstrMeta
    End With
  End Sub

  ''' <summary>
  ''' Mid uses 1-based positions and returns a shorter piece or "" when the range runs past the end,
  ''' so a copy taken near the end can be shorter than vintSLen.
  ''' </summary>
  Friend Sub New(ByVal vRTF As clsRTF, ByVal vintSPos As Integer, ByVal vintSLen As Integer)
    mstrText = Mid(vRTF.mstrText, vintSPos, vintSLen)
    mstrSty = Mid(vRTF.mstrSty, vintSPos, vintSLen)
    mstrGap = Mid(vRTF.mstrGap, vintSPos, vintSLen)
    mstrMeta = Mid(vRTF.mstrMeta, vintSPos, vintSLen)
  End Sub

  ''' <summary>
  ''' Leaves all four strings empty rather than Nothing, so the concatenating methods can append to
  ''' them.
  ''' </summary>
  Friend Sub Clear()
    mstrText = ""
    mstrSty = ""
    mstrGap = ""
    mstrMeta = ""
  End Sub

#End Region

#Region "From/ToVoc"

  ''' <summary>
  ''' Walks the tag text from one "[" to the next and sends each plain piece and each bracket
  ''' replacement to FromVocFormatAppend with the current style and gap code. Pieces in a reverse
  ''' style collect in a second builder until a non-reverse piece flushes them.
  ''' </summary>
  Friend Sub FromVocFormat(ByVal vstrText As String, ByVal vstrDefaultSty As String, _
                           ByVal vblnGapBracks As Boolean, ByVal vblnOnlyForDisplay As Boolean, _
                           ByVal vStys As clsStys)
    Try
      Clear()
      ' With no input, the default style argument itself becomes the text to parse.
      If String.IsNullOrEmpty(vstrText) Then
        vstrText = vstrDefaultSty
      End If

      ' Init

      Dim intPos As Integer = 1
      Dim intChr1 As Integer
      Dim intChr2 As Integer
      Dim intSty As Integer = 0
      ' Parsing starts in style 0 until a "[sty" tag changes it, and blnCurStyReverse follows the
      ' current style.
      Dim sty As clsSty = vStys.mSty(intSty)
      Dim blnCurStyReverse As Boolean = sty.mblnReverse
      Dim intGap As Integer = 0
      ' RTFOuter receives the final order; RTFReverse holds the current run of reverse-style
      ' pieces until FromVocFormatAppend hands it to RTFOuter.
      Dim RTFOuter As clsRTFBuilder = New clsRTFBuilder
      Dim RTFReverse As clsRTFBuilder = New clsRTFBuilder
      Dim strGap1 As String
      Dim strGap2 As String

      ' Process styles and gaps..

      Do
        ' Binary compare, so tag detection is case-sensitive on the bracket search; the tag names
        ' themselves are compared by StrContainsAt.
        intChr1 = InStr(intPos, vstrText, "[", vbBinaryCompare)
        If intChr1 = 0 Then
          FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, Mid(vstrText, intPos), intSty, intGap)
          Exit Do
        End If
        ' Text between the previous tag and this "[" goes out with the style and gap that were in
        ' force before the tag.
        FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, Mid(vstrText, intPos, intChr1 - intPos), intSty, intGap)

        intChr2 = InStr(intChr1, vstrText, "]", vbBinaryCompare)
        ' A "[" without any later "]" is kept as a literal bracket, and scanning continues at the
        ' next character.
        If intChr2 = 0 Then
          FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, "[", intSty, intGap)
          intPos = intChr1 + 1
        ElseIf StrContainsAt(vstrText, intChr1, "[sty ", True, 0) And intChr2 > intChr1 + "[sty ".Length Then
          ' Sty
          intSty = vStys.StyIndOfShortcut(Mid(vstrText, intChr1 + "[sty ".Length, intChr2 - intChr1 - "[sty ".Length), 0)
          ' The shortcut between "[sty " and "]" was mapped to a style index, so later pieces use
          ' it and its reverse flag.
          sty = vStys.mSty(intSty)
          blnCurStyReverse = sty.mblnReverse
          intPos = intChr2 + 1
        ElseIf StrContainsAt(vstrText, intChr1, "[srt]", True, 0) Then
          ' Sort
          FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, mstrDISP_SORT, intSty, intGap, menuMeta.Sort)
          ' The sort tag becomes one visible sort mark whose meta is Sort; its gap code is
          ' whatever gap is open.
          intPos = intChr2 + 1
        ElseIf StrContainsAt(vstrText, intChr1, "[gap", True, 0) Then
          ' Lückenbeginn
          If vblnGapBracks = False Then
            ' Without gap brackets the tag is dropped and intGap stays as it was, so text inside
            ' the gap keeps gap code 0.
            intPos = intChr2 + 1
          Else
            ' In a reverse style the opening tag shows the closing bracket character, because that
            ' run is stored turned.
            strGap1 = IIfStr(blnCurStyReverse, mstrDISP_GAP_2, mstrDISP_GAP_1)
            If vblnOnlyForDisplay Then
              If sty.IsBwHeb_ Then
                strGap1 = IIfStr(blnCurStyReverse, mstrDISP_GAP_2_BWHEBB, mstrDISP_GAP_1_BWHEBB)
              ElseIf sty.IsBwGrk_ Then
                strGap1 = IIfStr(blnCurStyReverse, mstrDISP_GAP_2_BWGRKL, mstrDISP_GAP_1_BWGRKL)
              End If
              FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, strGap1, intSty, intGap)
            Else
              ' The number after "[gap" is stored plus one so that 0 can mean no gap, for example
              ' "[gap2]" gives code 3 for the bracket and for all text up to "[/gap]".
              intGap = DataInt(Mid(vstrText, intChr1 + "[gap".Length, intChr2 - "[gap".Length - intChr1), 0) + 1
              FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, strGap1, intSty, intGap, menuMeta.GapBegin)
            End If
            intPos = intChr2 + 1
          End If
        ElseIf StrContainsAt(vstrText, intChr1, "[/gap]", True, 0) Then
          ' Lückenende
          If vblnGapBracks = False Then
            intPos = intChr2 + 1
            ' Closing a gap resets the code so following text counts as outside any gap.
            intGap = 0
          Else
            strGap2 = IIfStr(blnCurStyReverse, mstrDISP_GAP_1, mstrDISP_GAP_2)
            If vblnOnlyForDisplay Then
              If sty.IsBwHeb_ Then
                strGap2 = IIfStr(blnCurStyReverse, mstrDISP_GAP_1_BWHEBB, mstrDISP_GAP_2_BWHEBB)
              ElseIf sty.IsBwGrk_ Then
                strGap2 = IIfStr(blnCurStyReverse, mstrDISP_GAP_1_BWGRKL, mstrDISP_GAP_2_BWGRKL)
              End If
              FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, strGap2, intSty, intGap)
            Else
              FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, strGap2, intSty, intGap, menuMeta.GapEnd)
            End If
            intPos = intChr2 + 1
            intGap = 0
          End If
        ElseIf StrContainsAt(vstrText, intChr1, "[H61]", True, 0) Then
          FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, "[", intSty, intGap)
          ' "[H61]" and "[H63]" produce literal "[" and "]" characters in the text, with no meta.
          intPos = intChr1 + "[H61]".Length
        ElseIf StrContainsAt(vstrText, intChr1, "[H63]", True, 0) Then
          FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, "]", intSty, intGap)
          intPos = intChr1 + "[H63]".Length
        Else
          FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, "[", intSty, intGap)
          ' Any other bracket is kept literally, and only the "[" is consumed, so the rest of the
          ' bracket is parsed as text.
          intPos = intChr1 + 1
        End If
      Loop Until intChr1 = 0 Or intPos > vstrText.Length

      ' An empty result gets one space in the current style so the control still has a character
      ' carrying that style.
      If RTFOuter.IsEmpty And RTFReverse.IsEmpty Then
        FromVocFormatAppend(RTFOuter, RTFReverse, blnCurStyReverse, " ", intSty, intGap)
      End If

      ' Reverse pieces still pending at the end of the input are flushed here, after all other
      ' text.
      RTFOuter.AppendRev(RTFReverse)

      RTFOuter.ToRTF(Me)

    Catch ex As Exception
      ' Any exception is reported through UnexpectedCase, and the instance keeps whatever was
      ' built or cleared so far.
      UnexpectedCase("")
    End Try
  End Sub

  ''' <summary>
  ''' In a reverse style the piece is only collected in vRevBuilder. Any other piece first moves the
  ''' collected reverse run into vBuilder through AppendRev and empties vRevBuilder, then appends
  ''' itself, so each reverse run stays in front of the following normal text.
  ''' </summary>
  Private Sub FromVocFormatAppend(ByVal vBuilder As clsRTFBuilder, ByVal vRevBuilder As clsRTFBuilder, _
                                  ByVal vblnCurStyReverse As Boolean, ByVal vstrText As String, _
                                  ByVal vintSty As Integer, _
                                  Optional ByVal vintGap As Integer = 0, Optional ByVal veintMeta As menuMeta = menuMeta.None)
    ' Textfragment an Reverse vom Builder anfügen, wenn diese Sty reverse, sonst Reverse von Reverse an Builder anfügen
    If vblnCurStyReverse Then
      vRevBuilder.Append(vstrText, vintSty, vintGap, veintMeta)
    Else
      vBuilder.AppendRev(vRevBuilder)
      vRevBuilder.Clear()
      vBuilder.Append(vstrText, vintSty, vintGap, veintMeta)
    End If
  End Sub

  ''' <summary>
  ''' Paints the parallel strings into rtf. It first types the whole text into the shared scratch
  ''' box, then restyles each run of equal style, gap, meta and mark. The result is copied to rtf
  ''' only when its Rtf differs. vstrSpChMark holds "x" for each character to be shown in the
  ''' wrong-text colour.
  ''' </summary>
  Friend Sub ToControl(ByVal rtf As System.Windows.Forms.RichTextBox, _
                       ByVal vsngSizeFac As Single, ByVal vintScaleAdd As Integer, _
                       ByVal vstrSpChMark As String, _
                       ByVal vStys As clsStys, _
                       ByVal vbytMainCS As Byte, _
                       ByVal vColors As clsColors, _
                       Optional ByVal vblnCallRefreshIfChanged As Boolean = False)

    If String.IsNullOrEmpty(mstrText) Then
      clsMonoProblem.RTF_Rtf_set(rtf, "")
      Exit Sub
    End If

    ' An "x" mark one position past the text appends "_" to mstrText itself, so the mark can be
    ' shown; this changes the instance, not only the display.
    If vstrSpChMark.Length > mstrText.Length AndAlso vstrSpChMark.Chars(mstrText.Length) = "x"c Then
      mstrText &= "_"
    End If
    Dim chrLast As Char
    ' Missing style characters repeat the last style character, or ChrW(0) when there is none, so
    ' a text longer than its style string keeps its last style.
    If mstrSty.Length < mstrText.Length Then
      If String.IsNullOrEmpty(mstrSty) Then
        chrLast = ControlChars.NullChar
      Else
        chrLast = mstrSty.Chars(mstrSty.Length - 1)
      End If
      mstrSty &= New String(chrLast, mstrText.Length - mstrSty.Length)
    End If
    If mstrGap.Length < mstrText.Length Then
      mstrGap &= New String(ControlChars.NullChar, mstrText.Length - mstrGap.Length)
    End If
    If mstrMeta.Length < mstrText.Length Then
      mstrMeta &= New String(ControlChars.NullChar, mstrText.Length - mstrMeta.Length)
    End If
    ' The mark string is padded locally with spaces so it can be indexed at every text position.
    If vstrSpChMark.Length < mstrText.Length Then
      vstrSpChMark &= New String(" "c, mstrText.Length - vstrSpChMark.Length)
    End If
    Dim strText As String = mstrText
    Dim intChr As Integer = 0
    Do
      ' A marked space is shown as "_" so its colour is visible; only the local copy strText
      ' changes, mstrText keeps the space.
      intChr = InStr(intChr + 1, strText, " ", vbBinaryCompare)
      If intChr > 0 AndAlso vstrSpChMark.Chars(intChr - 1) = "x"c Then
        Mid(strText, intChr, 1) = "_"
      End If
    Loop Until intChr = 0

    Dim intSCnt As Integer
    Dim j As Integer

    ' The whole text is written in base style 0 first, then each run below is restyled by
    ' selecting it.
    mrtf.Clear()

    SetRTFToStyle(mrtf, vStys, 0, vbytMainCS, vsngSizeFac, vintScaleAdd, vColors, False, 0, menuMeta.None)
    ' Text
    clsMonoProblem.RTF_SelectedText_set(mrtf, strText)

    intSCnt = 0                                         ' Start of current style from here

    Do
      'alle gleichen sty,gap,meta,sp-chmark aufsuchen
      j = intSCnt + 1
      ' Extends j while the character at j matches the run start in all four attributes, then j -=
      ' 1 makes j the run's last index. For styles "AAB": the run 0..1 is painted, then the run
      ' 2..2.
      Do While j < mstrText.Length
        If mstrSty.Chars(intSCnt) <> mstrSty.Chars(j) Then Exit Do
        If mstrGap.Chars(intSCnt) <> mstrGap.Chars(j) Then Exit Do
        If mstrMeta.Chars(intSCnt) <> mstrMeta.Chars(j) Then Exit Do
        If vstrSpChMark.Chars(intSCnt) <> vstrSpChMark.Chars(j) Then Exit Do
        j += 1
      Loop
      j -= 1

      ' Change Sty 
      mrtf.SelectionStart = intSCnt
      mrtf.SelectionLength = j - intSCnt + 1
      ' One SetRTFToStyle per run sets the colour that encodes style, gap and meta, the font, and
      ' the wrong-text colour for "x" marks.
      SetRTFToStyle(mrtf, vStys, AscW(mstrSty.Chars(intSCnt)), vbytMainCS, vsngSizeFac, vintScaleAdd, vColors, vstrSpChMark.Chars(intSCnt) = "x"c, AscW(mstrGap.Chars(intSCnt)), CType(AscW(mstrMeta.Chars(intSCnt)), menuMeta))

      intSCnt = j + 1

    Loop Until intSCnt >= mstrText.Length

    ' Setting Rtf only on a difference avoids rewriting the target control when nothing changed.
    If rtf.Rtf <> mrtf.Rtf Then
      clsMonoProblem.RTF_Rtf_set(rtf, mrtf.Rtf)
      If vblnCallRefreshIfChanged Then
        rtf.Refresh()
      End If
    End If

  End Sub

#End Region

  ''' <summary>
  ''' Splits the text into alternating runs of non-reverse and reverse style and rebuilds it with
  ''' each reverse run mirrored in all four strings. Normal runs keep their place, so calling Turn
  ''' twice restores the original.
  ''' </summary>
  Friend Sub Turn(ByVal vStys As clsStys)
    If IsEmpty() = True Then Exit Sub

    Dim intPos As Integer        ' Position
    Dim intSPos As Integer       ' Start position gesammelter Text

    Dim RTFBuilder As clsRTFBuilder = New clsRTFBuilder(mstrText.Length)
    intPos = 1

    Do
      intSPos = intPos
      ' The while stops one short of the end, and the check below decides whether the last
      ' character still belongs to this run.
      Do While intPos < mstrText.Length And Not vStys.mSty(SecureAscW(Mid(mstrSty, intPos, 1), 0)).mblnReverse
        intPos += 1
      Loop
      If intPos = mstrText.Length AndAlso Not vStys.mSty(SecureAscW(Mid(mstrSty, intPos, 1), 0)).mblnReverse Then
        intPos += 1
      End If
      If intPos > intSPos Then
        RTFBuilder.Append(Mid(mstrText, intSPos, intPos - intSPos), _
                          Mid(mstrSty, intSPos, intPos - intSPos), _
                          Mid(mstrGap, intSPos, intPos - intSPos), _
                          Mid(mstrMeta, intSPos, intPos - intSPos))
      End If
      If intPos > mstrText.Length Then Exit Do
      intSPos = intPos
      Do While intPos < mstrText.Length And vStys.mSty(SecureAscW(Mid(mstrSty, intPos, 1), 0)).mblnReverse
        intPos += 1
      Loop
      If intPos = mstrText.Length AndAlso vStys.mSty(SecureAscW(Mid(mstrSty, intPos, 1), 0)).mblnReverse Then
        intPos += 1
      End If
      If intPos > intSPos Then
        ' StrReverse on all four pieces keeps each character aligned with its style, gap and meta.
        RTFBuilder.Append(StrReverse(Mid(mstrText, intSPos, intPos - intSPos)), _
                          StrReverse(Mid(mstrSty, intSPos, intPos - intSPos)), _
                          StrReverse(Mid(mstrGap, intSPos, intPos - intSPos)), _
                          StrReverse(Mid(mstrMeta, intSPos, intPos - intSPos)))
      End If
    Loop

    RTFBuilder.ToRTF(Me)

  End Sub

  ''' <summary>
  ''' Inserts one sort mark with meta Sort and no gap before 1-based position vintSPos.
  ''' </summary>
  Friend Sub InsertSort(ByVal vintSPos As Integer, ByVal vintSty As Integer)
    InsertIntoRTF(vintSPos, mstrDISP_SORT, vintSty, 0, menuMeta.Sort)
  End Sub

  Friend Sub InsertIntoRTF(ByVal vintSPos As Integer, ByVal vstrIText As String, _
                           ByVal vintISty As Integer, _
                           Optional ByVal vintIGap As Integer = 0, _
                           Optional ByVal veintMeta As menuMeta = menuMeta.None)
    InsertIntoRTF(vintSPos, vstrIText, ChrW(vintISty), ChrW(vintIGap), veintMeta)
  End Sub

  ''' <summary>
  ''' Inserts before 1-based position vintSPos, giving every inserted character the same style, gap
  ''' and meta. On an empty instance the insert becomes the whole content, whatever the position,
  ''' and an empty insert changes nothing.
  ''' </summary>
  Friend Sub InsertIntoRTF(ByVal vintSPos As Integer, ByVal vstrIText As String, _
                           ByVal vchrISty As Char, ByVal vchrIGap As Char, ByVal veintMeta As menuMeta)
    If String.IsNullOrEmpty(mstrText) Then
      mstrText = vstrIText
      mstrSty = New String(vchrISty, vstrIText.Length)
      mstrGap = New String(vchrIGap, vstrIText.Length)
      mstrMeta = New String(ChrW(veintMeta), vstrIText.Length)
    ElseIf String.IsNullOrEmpty(vstrIText) Then
      Exit Sub
    Else
      ' neu aufbauen
      mstrText = Left(mstrText, vintSPos - 1) & vstrIText & Mid(mstrText, vintSPos)
      mstrSty = Left(mstrSty, vintSPos - 1) & New String(vchrISty, vstrIText.Length) & Mid(mstrSty, vintSPos)
      mstrGap = Left(mstrGap, vintSPos - 1) & New String(vchrIGap, vstrIText.Length) & Mid(mstrGap, vintSPos)
      mstrMeta = Left(mstrMeta, vintSPos - 1) & New String(ChrW(veintMeta), vstrIText.Length) & Mid(mstrMeta, vintSPos)
    End If
  End Sub

  Friend Sub Append(ByVal vstrIText As String, _
                    ByVal vintISty As Integer, _
                    Optional ByVal vintIGap As Integer = 0, _
                    Optional ByVal veintMeta As menuMeta = menuMeta.None)
    Append(vstrIText, ChrW(vintISty), ChrW(vintIGap), veintMeta)
  End Sub

  ''' <summary>
  ''' Same rules as InsertIntoRTF, but adds at the end; an empty instance takes the new text as its
  ''' whole content.
  ''' </summary>
  Friend Sub Append(ByVal vstrIText As String, _
                    ByVal vchrISty As Char, ByVal vchrIGap As Char, ByVal veintMeta As menuMeta)
    If String.IsNullOrEmpty(mstrText) Then
      mstrText = vstrIText
      mstrSty = New String(vchrISty, vstrIText.Length)
      mstrGap = New String(vchrIGap, vstrIText.Length)
      mstrMeta = New String(ChrW(veintMeta), vstrIText.Length)
      Exit Sub
    ElseIf String.IsNullOrEmpty(vstrIText) Then
      Exit Sub
    End If
    mstrText &= vstrIText
    mstrSty &= New String(vchrISty, vstrIText.Length)
    mstrGap &= New String(vchrIGap, vstrIText.Length)
    mstrMeta &= New String(ChrW(veintMeta), vstrIText.Length)
  End Sub

  ''' <summary>
  ''' Removes the 1-based range vintSPos through vintSPos + vintSLen - 1 from all four strings
  ''' through StrWithoutMid.
  ''' </summary>
  Friend Sub DeleteFromRTF(ByVal vintSPos As Integer, ByVal vintSLen As Integer)
    mstrText = StrWithoutMid(mstrText, vintSPos, vintSPos + vintSLen - 1)
    mstrSty = StrWithoutMid(mstrSty, vintSPos, vintSPos + vintSLen - 1)
    mstrGap = StrWithoutMid(mstrGap, vintSPos, vintSPos + vintSLen - 1)
    mstrMeta = StrWithoutMid(mstrMeta, vintSPos, vintSPos + vintSLen - 1)
  End Sub

  Friend Sub ReplaceInRTF(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vstrIText As String, _
                          ByVal vintISty As Integer, _
                          Optional ByVal vintIGap As Integer = 0, _
                          Optional ByVal veintMeta As menuMeta = menuMeta.None)
    ReplaceInRTF(vintSPos, vintSLen, vstrIText, ChrW(vintISty), ChrW(vintIGap), veintMeta)
  End Sub

  ''' <summary>
  ''' Replaces vintSLen characters from 1-based vintSPos with text of one style, gap and meta. An
  ''' empty instance simply takes the new text, and empty new text turns the call into a delete.
  ''' </summary>
  Friend Sub ReplaceInRTF(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vstrIText As String, _
                          ByVal vchrISty As Char, ByVal vchrIGap As Char, ByVal veintMeta As menuMeta)
    If String.IsNullOrEmpty(mstrText) Then
      mstrText = vstrIText
      mstrSty = New String(vchrISty, vstrIText.Length)
      mstrGap = New String(vchrIGap, vstrIText.Length)
      mstrMeta = New String(ChrW(veintMeta), vstrIText.Length)
    ElseIf String.IsNullOrEmpty(vstrIText) Then
      DeleteFromRTF(vintSPos, vintSLen)
    Else
      mstrText = Left(mstrText, vintSPos - 1) & vstrIText & Mid(mstrText, vintSPos + vintSLen)
      mstrSty = Left(mstrSty, vintSPos - 1) & New String(vchrISty, vstrIText.Length) & Mid(mstrSty, vintSPos + vintSLen)
      mstrGap = Left(mstrGap, vintSPos - 1) & New String(vchrIGap, vstrIText.Length) & Mid(mstrGap, vintSPos + vintSLen)
      mstrMeta = Left(mstrMeta, vintSPos - 1) & New String(ChrW(veintMeta), vstrIText.Length) & Mid(mstrMeta, vintSPos + vintSLen)
    End If
  End Sub

  ''' <summary>
  ''' Splices the insert's own four strings in, so each inserted character keeps its style, gap and
  ''' meta.
  ''' </summary>
  Friend Sub ReplaceInRTF(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vInsertRTF As clsRTF)
    If IsEmpty() Then
      mstrText = vInsertRTF.mstrText
      mstrSty = vInsertRTF.mstrSty
      mstrGap = vInsertRTF.mstrGap
      mstrMeta = vInsertRTF.mstrMeta
    ElseIf vInsertRTF.IsEmpty Then
      DeleteFromRTF(vintSPos, vintSLen)
    Else
      mstrText = Left(mstrText, vintSPos - 1) & vInsertRTF.mstrText & Mid(mstrText, vintSPos + vintSLen)
      mstrSty = Left(mstrSty, vintSPos - 1) & vInsertRTF.mstrSty & Mid(mstrSty, vintSPos + vintSLen)
      mstrGap = Left(mstrGap, vintSPos - 1) & vInsertRTF.mstrGap & Mid(mstrGap, vintSPos + vintSLen)
      mstrMeta = Left(mstrMeta, vintSPos - 1) & vInsertRTF.mstrMeta & Mid(mstrMeta, vintSPos + vintSLen)
    End If
  End Sub

  Friend Function SubString(ByVal vintSPos As Integer, ByVal vintSLen As Integer) As clsRTF
    Return New clsRTF(Me, vintSPos, vintSLen)
  End Function

  ''' <summary>
  ''' Removes the prefix from all four strings only when the text starts with it, compared binary or
  ''' not as requested.
  ''' </summary>
  Friend Sub RemovePrefix(ByVal vstrPrefix As String, Optional ByVal vblnCompareBinary As Boolean = False)
    If String.IsNullOrEmpty(vstrPrefix) Then Exit Sub
    If StrBeginsWith(mstrText, vstrPrefix, vblnCompareBinary) Then
      DeleteFromRTF(1, vstrPrefix.Length)
    End If
  End Sub

  Friend Sub RemoveSuffix(ByVal vstrSuffix As String, Optional ByVal vblnCompareBinary As Boolean = False)
    If String.IsNullOrEmpty(vstrSuffix) Then Exit Sub
    If StrEndsWith(mstrText, vstrSuffix, vblnCompareBinary) Then
      ' Start of the suffix in 1-based terms, for example text length 7 and suffix "ab" give
      ' position 6.
      DeleteFromRTF(mstrText.Length - vstrSuffix.Length + 1, vstrSuffix.Length)
    End If
  End Sub

  ''' <summary>
  ''' Sets one style for a 1-based range, cut at the text end; a start past the end changes nothing.
  ''' For length 5, SetStyle(4, 10, s) restyles positions 4 and 5 only.
  ''' </summary>
  Friend Sub SetStyle(ByVal vintSPos As Integer, ByVal vintSLen As Integer, ByVal vintISty As Integer)
    If vintSPos > Length Then Exit Sub
    If vintSPos + vintSLen - 1 > Length Then
      ' Bereich reduzieren
      vintSLen = Length + 1 - vintSPos
    End If

    mstrSty = Left(mstrSty, vintSPos - 1) & _
              New String(ChrW(vintISty), vintSLen) & _
              Mid(mstrSty, vintSPos + vintSLen)
  End Sub

  ''' <summary>
  ''' Returns the style index shared by every character in the clipped range, or -1 when the start
  ''' is past the end or the styles differ.
  ''' </summary>
  Friend Function GetStyle(ByVal vintSPos As Integer, ByVal vintSLen As Integer) As Integer
    If vintSPos > Length Then Return -1
    If vintSPos + vintSLen - 1 > Length Then
      ' Bereich reduzieren
      vintSLen = Length + 1 - vintSPos
    End If

    Dim intSty As Integer = AscW(mstrSty.Chars(vintSPos - 1))
    Dim intIdx As Integer

    ' The loop index is 0-based, so it starts at the second character of the range and ends at its
    ' last.
    For intIdx = vintSPos To vintSPos + vintSLen - 2
      If AscW(mstrSty.Chars(intIdx)) <> intSty Then
        ' inkonsistent, -1
        intSty = -1
        Exit For
      End If
    Next

    Return intSty
  End Function

  ''' <summary>
  ''' Turns the instance into stored order, drops gap flags on characters that are not brackets, and
  ''' for the main text inserts missing gap brackets, setting rblnModified. It then writes a style
  ''' tag at each style change, tags for metas, and plain runs through ReplaceBr.
  ''' </summary>
  Friend Function ToVocFormat(ByVal vStys As clsStys, ByVal vblnForTextMain As Boolean, _
                              ByVal vblnDeleteSpace As Boolean, _
                              Optional ByRef rblnModified As Boolean = False) As String
    ' vblnForTextMain is needed for Gaps:
    ' True: return "[gap#]" and "[/gap]" for gap begin and end
    ' False: ignore these gap signs

    Dim chrGap2 As Char    'Gap number
    Dim chrSty As Char
    Dim intChr1 As Integer
    Dim intGap2 As Integer = 0

    Dim intISty As Integer
    Dim intIEnd As Integer

    ' Reverse runs are turned into tag order first, and they are turned back at the end only when
    ' some style is reverse.
    Turn(vStys)


    ' --- brute force ---

    ' 1. eliminate gap metas whose char is no gap bracket

    ' 1.1. Gaps
    intISty = 0
    Do
      ' A gap-begin or gap-end flag on a character that is not one of the display brackets loses
      ' both its meta and its gap code, so the tag writer treats it as plain text.
      intISty = InStr(intISty + 1, mstrMeta, ChrW(1))
      If intISty = 0 Then Exit Do
      If InStr(mstrDISP_SUM, Mid(mstrText, intISty, 1)) = 0 Then
        Mid(mstrGap, intISty, 1) = vbNullChar
        Mid(mstrMeta, intISty, 1) = vbNullChar
      End If
    Loop
    intISty = 0
    Do
      intISty = InStr(intISty + 1, mstrMeta, ChrW(2))
      If intISty = 0 Then Exit Do
      If InStr(mstrDISP_SUM, Mid(mstrText, intISty, 1)) = 0 Then
        Mid(mstrGap, intISty, 1) = vbNullChar
        Mid(mstrMeta, intISty, 1) = vbNullChar
      End If
    Loop


    ' 2. correct paired metas and gap nums
    rblnModified = False
    ' Pairs gap brackets from left to right. Each round finds the next begin and end after
    ' intISty, inserts whatever bracket is missing, and continues after it.
    If vblnForTextMain Then
      '  Gap-Matching
      intISty = 0
      Do
        intChr1 = InStr(intISty + 1, mstrMeta, ChrW(1))
        If intChr1 = 0 Then
          intChr1 = Len(mstrMeta) + 1
        End If
        intIEnd = InStr(intISty + 1, mstrMeta, ChrW(2))
        If intIEnd = 0 Then
          intIEnd = Len(mstrMeta) + 1
        End If
        ' An end before any begin gets a new opening bracket in front of it, with the end's style
        ' and gap code.
        If intIEnd < intChr1 Then
          ' Lückenende ohne Beginn
          chrSty = mstrSty.Chars(intIEnd - 1)
          chrGap2 = mstrGap.Chars(intIEnd - 1)
          ' After inserting the begin, the end has moved one place right and intISty now points at
          ' it, so the next round searches after it.
          InsertIntoRTF(intIEnd, mstrDISP_GAP_1, chrSty, chrGap2, menuMeta.GapBegin)
          intISty = intIEnd + 1  'so optimal?
          rblnModified = True
        ElseIf intChr1 > Len(mstrMeta) Then
          Exit Do
        Else
          ' Lückenbeginn-Char
          chrSty = mstrSty.Chars(intChr1 - 1)
          chrGap2 = mstrGap.Chars(intChr1 - 1)

          ' neuen RTF-Ende-Platz finden
          intIEnd = InStr(intChr1 + 1, mstrMeta, ChrW(1))
          ' intIEnd and intGap2 are reused here for the next begin and the next end after this
          ' begin.
          intGap2 = InStr(intChr1 + 1, mstrMeta, ChrW(2))
          ' With no later begin or end, the gap is closed right after its opening bracket, leaving
          ' it empty.
          If intGap2 = 0 And intIEnd = 0 Then
            ' nur Gap-Ende an's Ende anfügen (keine neue Lücke)
            InsertIntoRTF(intChr1 + 1, mstrDISP_GAP_2, chrSty, chrGap2, menuMeta.GapEnd)
            intISty = intChr1 + 1
            rblnModified = True
          ElseIf intGap2 = 0 Then
            ' neue Lücke beginnt, vor deren Beginn Ende anfügen
            InsertIntoRTF(intIEnd, mstrDISP_GAP_2, mstrSty.Chars(intIEnd - 2), chrGap2, menuMeta.GapEnd)
            intISty = intIEnd
            rblnModified = True
          ElseIf intIEnd > 0 And intIEnd < intGap2 Then
            ' neue Lücke beginnt, vor deren Beginn Ende anfügen
            InsertIntoRTF(intIEnd, mstrDISP_GAP_2, mstrSty.Chars(intIEnd - 2), chrGap2, menuMeta.GapEnd)
            intISty = intIEnd
            rblnModified = True
          Else
            ' jetziges Ende ist korrekt
            If mstrGap.Chars(intGap2 - 1) = chrGap2 Then
              ' Ende gehört zur gleichen Gapnummer: Nichts neu anfügen, sondern an dessen Ende weitersuchen
              intISty = intGap2
            Else
              ' Ende gehört zu anderer Gapnummer: davor Ende anfügen
              InsertIntoRTF(intGap2, mstrDISP_GAP_2, mstrSty.Chars(intGap2 - 2), chrGap2, menuMeta.GapEnd)
              ' An end with another gap code is not this gap's end, so this gap is closed in front
              ' of it.
              intISty = intGap2
              rblnModified = True
            End If
          End If
        End If
      Loop Until intISty >= Len(mstrMeta)
    End If

    Dim i As Integer
    Dim j As Integer
    Dim strText As New StringBuilder

    ' --- rebuild vocFormat ---

    chrSty = ControlChars.NullChar

    i = 1
    ' A text that is exactly one space, as FromVocFormat produces for empty input, can be written
    ' as empty.
    If mstrText = " " Then
      If vblnDeleteSpace Then i = 2
    End If

    Do While i <= mstrText.Length
      ' A tag is written only when the style changes, and the first character always gets one
      ' because chrSty starts as ChrW(0).
      If mstrSty.Chars(i - 1) <> chrSty Then
        chrSty = mstrSty.Chars(i - 1)
        strText.Append(clsSty.Tag(vStys.mSty(SecureAscW(chrSty, 0)).mstrShortcut))
      End If
      Select Case mstrMeta.Chars(i - 1)
        Case ChrW(3)
          strText.Append("[srt]")
        Case ChrW(1)
          ' The bracket character itself is never written; the tag number is the stored code minus
          ' one, for example code 3 gives "[gap2]".
          If vblnForTextMain Then strText.Append("[gap" & DataStr(AscW(mstrGap.Chars(i - 1)) - 1) & "]")
        Case ChrW(2)
          If vblnForTextMain Then strText.Append("[/gap]")
        Case ControlChars.NullChar
          ' Groups following characters without meta and in the same style into one piece, so
          ' ReplaceBr runs once per piece; i then jumps to the piece's last character.
          j = i + 1
          Do While j <= mstrText.Length AndAlso (mstrMeta.Chars(j - 1) = ControlChars.NullChar And mstrSty.Chars(j - 1) = chrSty)
            j += 1
          Loop
          Dim strReplaced As String = mstrText.Substring(i - 1, (j - i))
          i = j - 1
          strText.Append(ReplaceBr(strReplaced, False))
      End Select
      i += 1
    Loop

    ' Restores the stored order so the instance keeps showing reverse text as it did before the
    ' call.
    If vStys.HasReverse Then Turn(vStys)

    Return strText.ToString

  End Function

#Region "To/FromControl"

  ''' <summary>
  ''' Rebuilds the instance from rtf by copying its Rtf into the scratch box and reading it one
  ''' character at a time. Each character's colour gives its meta, gap and style index, and the
  ''' character itself goes through FromControlRebuild.
  ''' </summary>
  Friend Sub FromControl(ByVal rtf As System.Windows.Forms.RichTextBox, ByVal vStys As clsStys)

    clsMonoProblem.RTF_Rtf_set(mrtf, rtf.Rtf)
    Dim Farbe As System.Drawing.Color
    Dim i As Integer
    Dim RTFBuilder As New clsRTFBuilder
    Dim strNew As String
    Dim meta As menuMeta
    Dim intGn As Integer

    ' Selecting each character alone makes SelectionColor that character's own colour, which the
    ' decoding needs.
    For i = 1 To mrtf.Text.Length
      mrtf.SelectionStart = i - 1
      mrtf.SelectionLength = 1
      Farbe = mrtf.SelectionColor

      MetaOfCol(Farbe, intGn, meta)


      strNew = mrtf.SelectedText

      If Not String.IsNullOrEmpty(strNew) Then
        ' The style index comes from the colour's low bits, passed through ValidStyMainInd before
        ' it is stored.
        RTFBuilder.Append(FromControlRebuild(strNew), _
                          vStys.ValidStyMainInd(StyOfCol(Farbe)), intGn, meta)
      End If
    Next

    Clear()

    RTFBuilder.ToRTF(Me)

  End Sub

  ''' <summary>
  ''' Scans first for any character from the listed codes between &amp;H80 and &amp;H9F. Without one
  ''' it returns the input unchanged; otherwise it rebuilds the string with each such character
  ''' passed through ChrO.
  ''' </summary>
  Private Function FromControlRebuild(ByVal vstrText As String) As String
    ' Rebuilds string from RichTextBox:
    ' special chars \x80 - \x9f are converted to the special letters they represent, but unicode
    ' because plain Richtextbox.Text property does not represent the letters from font Schll Caroli

    If String.IsNullOrEmpty(vstrText) Then Return ""

    Dim blnIsSpecChar As Boolean = False
    Dim chr As Char
    Dim sbdText As StringBuilder
    Dim i As Integer

    For i = 0 To vstrText.Length - 1
      chr = vstrText.Chars(i)
      Select Case chr
        Case ChrW(&H80), ChrW(&H82) To ChrW(&H8C), ChrW(&H8E), ChrW(&H91) To ChrW(&H9C), ChrW(&H9E), ChrW(&H9F)
          ' the chars of \x80 to \x9f are special chars, since not often used in Europe
          blnIsSpecChar = True
          Exit For
      End Select
    Next
    If Not blnIsSpecChar Then
      ' no special char in this text
      Return vstrText
    Else
      sbdText = New StringBuilder(vstrText.Length)
      For Each chr In vstrText
        Select Case chr
          Case ChrW(&H80), ChrW(&H82) To ChrW(&H8C), ChrW(&H8E), ChrW(&H91) To ChrW(&H9C), ChrW(&H9E), ChrW(&H9F)
            sbdText.Append(ChrO(AscW(chr)))
          Case Else
            sbdText.Append(chr)
        End Select
      Next
      Return sbdText.ToString
    End If
  End Function

  ''' <summary>
  ''' Handles a key typed into an editor. Tab is swallowed, other control codes are left to the
  ''' control, and denied input only beeps. Otherwise it deletes the selection and finds the style
  ''' to use. For Hebrew or reverse styles it inserts the character itself and marks the key
  ''' handled; for other styles the control inserts the key.
  ''' </summary>
  Friend Sub RTFKeyPress(ByVal rtf As RichTextBox, ByVal e As KeyPressEventArgs, _
                         ByVal vblnDenyInput As Boolean, ByVal vintCurSty As Integer, _
                         ByVal vsngSizeFac As Single, ByVal vintScaleAdd As Integer, _
                         ByVal vblnFromDBEdit As Boolean, _
                         ByVal vStys As clsStys, ByVal vintDefSty As Integer, _
                         ByVal vbytMainCS As Byte, ByVal vColors As clsColors)
    Dim blnReverse As Boolean
    Dim blnInsertMode As Boolean
    Dim blnHebrew As Boolean
    Dim chrNewChar As Char
    Dim intPos As Integer
    Dim intNewSty As Integer
    Dim intLastLetterFromHebrewKey As Integer
    Dim strNextChar As String

    Select Case AscW(e.KeyChar)
      ' Tab is consumed so it neither inserts a character nor moves focus through this handler.
      Case 9
        e.Handled = True
        Exit Sub
      ' Below 32 the key is not handled here, so the control processes it as usual.
      Case Is < 32
        ' gibt nichts (Real/Virtual-Key (VK_SHIFT?) wird von Backspace und Delete-Key (x7F) geworfen; kommt in KeyPress-Event an)
        Exit Sub
    End Select
    chrNewChar = e.KeyChar

    ' Kein Input erlaubt? Dann nur Beep
    If vblnDenyInput Then
      clsAudio.PlayErrorSound()
      e.Handled = True
      ' Denied input only plays the error sound.
      Exit Sub

    Else
      ' The caret position is kept before the selection is deleted, so later placement of the
      ' caret is relative to it.
      intPos = rtf.SelectionStart
      intNewSty = vintCurSty
      clsMonoProblem.RTF_SelectedText_set(rtf, "")   ' Wenn markierter Text, löschen, sonst Zeichen an PosSty von Start verlängern

      ' A negative style means none was chosen; editors from the database then take the style of
      ' the character before the caret, or the first character when the caret is at 0, and any
      ' other caller uses vintDefSty.
      If intNewSty < 0 Then
        ' vintCurSty = -1 by no selection for font change
        If vblnFromDBEdit Then
          ' Lese Sty aus Control, wenn keiner gegeben
          FromControl(rtf, vStys)
          If String.IsNullOrEmpty(mstrSty) Then
            intNewSty = 0
          Else
            ' MinMaxInt keeps the index inside the style string, so a caret at the end uses the
            ' last character's style.
            intNewSty = SecureAscW(mstrSty.Chars(MinMaxInt(intPos, 1, mstrSty.Length) - 1), 0)
          End If
        End If
        If intNewSty < 0 Then
          intNewSty = vintDefSty   'shortcut to default style "d"
        End If
      End If         'vintCurSty = -1 by no selection for font change

      blnReverse = False
      blnInsertMode = False
      blnHebrew = False

      If vStys.IsValidStyMainInd(intNewSty) Then
        blnReverse = vStys.mSty(intNewSty).mblnReverse
        blnHebrew = vStys.mSty(intNewSty).IsBwHeb_

        If blnHebrew Then

          ' Hebrew input: translating into hebrew alphabet
          If chrNewChar = "{"c Then chrNewChar = "o"c   'wegen QWERTZ
          ' Finds the key in the first 11-character table, then in the second. Its position then
          ' picks the character at the same position in one of the two tables, chosen by the
          ' character after the caret.
          intLastLetterFromHebrewKey = InStr(";',ei]\/ou.", chrNewChar)
          If intLastLetterFromHebrewKey = 0 Then
            intLastLetterFromHebrewKey = InStr(":""<EI}|?OU>", chrNewChar)
          End If
          blnInsertMode = False
          If intLastLetterFromHebrewKey > 0 Then
            'e.KeyChar is hebrew char, new diag char will be hebrew for e.KeyChar
            strNextChar = Mid(rtf.Text, rtf.SelectionStart + 1, 1)
            If InStr("dDrR", strNextChar) > 0 Then
              ' entered cons. differs from prev cons.: insert prev into the middle
              blnInsertMode = True
              chrNewChar = IIfStr(InStr("iI.>", chrNewChar) > 0, _
                                  ":""<EI}|?OU>", ";',ei]\/ou.").Chars(intLastLetterFromHebrewKey - 1)
            ElseIf InStr("abBdDhHxXjJkK$^%&lLmM~sS[pP@cC#qQrRXfFvVtT1234567890 -", strNextChar) > 0 Then
              ' entered cons. is equal to prev: insert prev
              blnInsertMode = True
              If InStr("lL", strNextChar) > 0 And chrNewChar = "o"c Then
                chrNewChar = "{"c
              ElseIf InStr("[xH", strNextChar) > 0 And chrNewChar = ":" Then
                ' no insert of "[" if previous is "[", or "]" after "]"
              Else
                chrNewChar = ";',ei]\/ou.".Chars(intLastLetterFromHebrewKey - 1)
              End If
            ElseIf InStr("gGwWAzZyYnN!", strNextChar) > 0 Then
              blnInsertMode = True
              chrNewChar = ":""<EI}|?OU>".Chars(intLastLetterFromHebrewKey - 1)
            End If
          End If
        End If       'Ende Übersetzung hebrew input (chrNewChar)
      End If
      ' Hebrew and reverse input is inserted here with the style set first, so the inserted
      ' character cannot take the colour code of a neighbouring meta character.
      If blnHebrew Or blnReverse Then
        'insert in middle

        If blnInsertMode Then
          ' Insert mode puts the character after the following one instead of at the caret.
          rtf.SelectionStart = intPos + 1
          rtf.SelectionLength = 0
        End If
        ' sty nach Einfügen halten:
        SetRTFToStyle(rtf, vStys, intNewSty, vbytMainCS, _
                      vsngSizeFac, vintScaleAdd, vColors, False, 0, menuMeta.None)
        ' Reinsert
        clsMonoProblem.RTF_SelectedText_set(rtf, chrNewChar)
        e.Handled = True
        ' Moving the caret back in front of the inserted character makes the next key land before
        ' it, matching the turned storage of reverse text.
        If blnReverse Then
          rtf.SelectionStart = intPos
          rtf.SelectionLength = 0
          SetRTFToStyle(rtf, vStys, intNewSty, vbytMainCS, _
                        vsngSizeFac, vintScaleAdd, vColors, False, 0, menuMeta.None)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Applies a style to the selection without losing gap and meta colours. With no selection, or
  ''' the caret at or past the end, it styles the caret position directly. Otherwise it rewrites the
  ''' style string for the selection, repaints through ToControl and restores the selection.
  ''' Exceptions are ignored.
  ''' </summary>
  Friend Sub SetRTFToStylePreservingMeta(ByVal rtf As System.Windows.Forms.RichTextBox, _
                                         ByVal vStys As clsStys, _
                                         ByVal vintISty As Integer, _
                                         ByVal vbytMainCS As Byte, _
                                         ByVal vsngSizeFac As Single, _
                                         ByVal vintScaleAdd As Integer, _
                                         ByVal vColors As clsColors)
    Try
      FromControl(rtf, vStys)
      Dim intCPos As Integer     ' Cursor-Pos in rtf
      Dim intCLen As Integer     ' Markierte Breite des Cursors

      intCPos = rtf.SelectionStart
      intCLen = rtf.SelectionLength
      ' With nothing selected, the style only affects text typed next, so no repaint is needed.
      If intCLen = 0 Or intCPos >= Len(mstrMeta) Then
        SetRTFToStyle(rtf, vStys, vintISty, vbytMainCS, _
                      vsngSizeFac, vintScaleAdd, vColors)
      Else
        ' SelectionStart is 0-based, so Left keeps exactly the characters before the selection and
        ' Mid resumes after it.
        mstrSty = Left(mstrSty, intCPos) _
            & New String(ChrW(vintISty), intCLen) _
            & Mid(mstrSty, intCPos + intCLen + 1)
        ToControl(rtf, vsngSizeFac, vintScaleAdd, "", vStys, vbytMainCS, vColors, False)
        rtf.SelectionStart = intCPos
        rtf.SelectionLength = MaxInt(intCLen, 0)
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Reads the control, deletes the selected range, inserts the new text at the caret in one style
  ''' and meta with no gap, repaints, and puts the caret after the inserted text. Exceptions are
  ''' ignored.
  ''' </summary>
  Friend Sub ReplaceSelectedText(ByVal rtf As System.Windows.Forms.RichTextBox, _
                                 ByVal vstrNewText As String, _
                                 ByVal vStys As clsStys, ByVal vintISty As Integer, ByVal vbytMainCS As Byte, _
                                 ByVal veintMeta As menuMeta, _
                                 ByVal vsngSizeFac As Single, ByVal vintScaleAdd As Integer, _
                                 ByVal vColors As clsColors)
    Try
      FromControl(rtf, vStys)
      Dim intCPos As Integer     ' Cursor-Pos in rtf
      Dim intCLen As Integer     ' Markierte Breite des Cursors

      intCPos = rtf.SelectionStart
      intCLen = rtf.SelectionLength
      ' A selection starting at or past the end has nothing to delete.
      If intCPos < Len(mstrText) And intCLen > 0 Then
        ' Vorhandene Selektion löschen
        DeleteFromRTF(intCPos + 1, intCLen)
      End If

      InsertIntoRTF(intCPos + 1, vstrNewText, ChrW(vintISty), ChrW(0), veintMeta)

      ToControl(rtf, vsngSizeFac, vintScaleAdd, "", vStys, vbytMainCS, vColors, False)
      ' The caret goes right after the inserted text, for example start 4 and "abc" give 7.
      rtf.SelectionStart = intCPos + Len(vstrNewText)
      rtf.SelectionLength = 0

    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Sets the selection's colour and font for one style. The colour is the style colour, or the
  ''' wrong-text colour when vblnRed is set, with the style index and meta code packed into its low
  ''' bits. Meta characters get a plain Arial font; other characters get the style font and a super-
  ''' or subscript offset.
  ''' </summary>
  Friend Shared Sub SetRTFToStyle(ByVal rtf As System.Windows.Forms.RichTextBox, _
                                  ByVal vStys As clsStys, _
                                  ByVal vintISty As Integer, ByVal vbytMainCS As Byte, _
                                  ByVal vsngSizeFac As Single, ByVal vintScaleAdd As Integer, _
                                  ByVal vColors As clsColors, _
                                  Optional ByVal vblnRed As Boolean = False, _
                                  Optional ByVal vintIGap As Integer = 0, _
                                  Optional ByVal veintIMeta As menuMeta = menuMeta.None)

    ' The index is clamped to one byte because ColOfSty packs 8 bits, and an index the style list
    ' lacks falls back to style 0.
    vintISty = MinMaxInt(vintISty, 0, 254)
    ' wenn Style undefiniert, Standard-Style nehmen
    If vintISty >= vStys.mintNSty Then vintISty = 0
    Dim style As clsSty = vStys.mSty(vintISty)
    Dim Farbe As Color

    ' With vblnRed the wrong-text colour replaces the style colour, but the same packed bits are
    ' still added, so FromControl decodes the character the same way.
    If vblnRed Then
      Farbe = gColors(clsColors.menuType.TextWrong)
    Else
      Farbe = style(vColors)
    End If
    ' Style bits go in first and meta bits second; each clears only its own bits, so the two do
    ' not overwrite each other.
    Farbe = ColOfSty(Farbe, vintISty)
    Farbe = ColOfMeta(Farbe, vintIGap, veintIMeta)
    clsMonoProblem.RTF_SelectionColor_set(rtf, Farbe)

    ' Only characters without meta get the style font, so gap and sort marks look the same in
    ' every style.
    If veintIMeta = menuMeta.None Then

      ' set font
      If vsngSizeFac > 0 Then
        ChangeFont(rtf, vStys.StyToFontForControl(vintISty, vsngSizeFac, True, vbytMainCS))
      Else
        ChangeFont(rtf, vStys.StyToFontForControl(vintISty, vintScaleAdd, True, vbytMainCS))
      End If

      ' set char offset for superscript/subscript
      Dim dblFontOffsetFactor As Single
      ' The offset is a share of the font size in points, for example 12 pt gives 8 for
      ' superscript and CInt(-3.2) = -3 for subscript.
      If style.mblnSuperScript Then
        dblFontOffsetFactor = CSng(2 / 3)
      ElseIf style.mblnSubScript Then
        dblFontOffsetFactor = CSng(-4 / 15)
      Else
        dblFontOffsetFactor = 0
      End If

      If dblFontOffsetFactor = 0 Then
        clsMonoProblem.RTF_SelectionCharOffset_set(rtf, 0)
      ElseIf rtf.SelectionFont IsNot Nothing Then
        clsMonoProblem.RTF_SelectionCharOffset_set(rtf, _
                                    CInt(rtf.SelectionFont.Size * dblFontOffsetFactor))
      Else
        ' SelectionFont is Nothing when the selection mixes fonts, so each character is offset by
        ' its own size, and the selection is restored afterwards.
        Dim i As Integer
        Dim intSPos As Integer = 0
        Dim intSLen As Integer = 0
        intSPos = rtf.SelectionStart
        intSLen = rtf.SelectionLength
        For i = 0 To intSLen - 1
          rtf.SelectionStart = intSPos + i
          rtf.SelectionLength = 1
          clsMonoProblem.RTF_SelectionCharOffset_set(rtf, CInt(rtf.SelectionFont.Size * dblFontOffsetFactor))
        Next
        rtf.SelectionStart = intSPos
        rtf.SelectionLength = intSLen

      End If

    ElseIf vsngSizeFac > 0 Then
      ' Meta characters use 80 percent of the style's font size when a size factor is given, and
      ' otherwise the style size with vintScaleAdd.
      ChangeFont(rtf, NewSecureFont("Arial", CSng(vStys.StyToFontSize(vintISty, 0, False) * _
                                                   vsngSizeFac * 0.8), FontStyle.Regular, GraphicsUnit.Point, _
                                                   vbytMainCS))

    Else
      ChangeFont(rtf, NewSecureFont("Arial", CSng(vStys.StyToFontSize(vintISty, vintScaleAdd, False)), FontStyle.Regular, GraphicsUnit.Point, vbytMainCS))

    End If

  End Sub

  ''' <summary>
  ''' Sets the font only when FontsDiffer reports a difference, so an unchanged selection is not
  ''' rewritten.
  ''' </summary>
  Friend Shared Sub ChangeFont(ByVal rtf As System.Windows.Forms.RichTextBox, ByVal vfntNew As Font)
    If rtf Is Nothing Then Exit Sub '(Vergl.: RTF_SelectionFont_set)
    ' Schrift geändert?
    If FontsDiffer(clsMonoProblem.RTF_SelectionFont_get(rtf), vfntNew, False) Then
      rtf.SelectionFont = vfntNew
    End If
  End Sub

  Friend Sub Dispose()
  End Sub

#End Region

  ''' <summary>
  ''' Appends a 1-based piece of another instance with all four attributes. It does nothing when the
  ''' piece lies partly outside the source or its start or length is below 1. An added space takes
  ''' the style of the piece's first or last character, and it has no gap or meta.
  ''' </summary>
  Friend Sub Append(ByVal vRTFSource As clsRTF, _
                      ByVal vintBitStart As Integer, _
                      ByVal vintBitLength As Integer, _
                      ByVal vblnAddSpaceLeft As Boolean, _
                      ByVal vblnAddSpaceRight As Boolean)
    'kümmert sich nicht um GAP-Meta
    'Vgl. clsRTF.Standardize, clsRTF.ReplaceSpecialChars und ReplaceQuotMarks mit Spelling
    If vintBitStart < 1 Or vintBitLength < 1 Or _
       vRTFSource.mstrText.Length < vintBitStart + vintBitLength - 1 Then Exit Sub

    If vblnAddSpaceLeft Then
      ' vbNullChar is a string, so this call uses the four-string Append, adding one character to
      ' each string.
      Append(" ", vRTFSource.mstrSty.Chars(vintBitStart - 1), vbNullChar, vbNullChar)
    End If

    Append(Mid(vRTFSource.mstrText, vintBitStart, vintBitLength), _
           Mid(vRTFSource.mstrSty, vintBitStart, vintBitLength), _
            Mid(vRTFSource.mstrGap, vintBitStart, vintBitLength), _
           Mid(vRTFSource.mstrMeta, vintBitStart, vintBitLength))

    If vblnAddSpaceRight Then
      Append(" ", vRTFSource.mstrSty.Chars(vintBitStart + vintBitLength - 2), vbNullChar, vbNullChar)
    End If

  End Sub

  ''' <summary>
  ''' Appends the four strings as given, so callers must pass pieces of equal length to keep the
  ''' strings aligned.
  ''' </summary>
  Private Sub Append(ByVal vstrText As String, ByVal vstrSty As String, ByVal vstrGap As String, ByVal vstrMeta As String)
    mstrText &= vstrText
    mstrSty &= vstrSty
    mstrGap &= vstrGap
    mstrMeta &= vstrMeta
  End Sub

#Region "Standardize (Spelling)"

  ''' <summary>
  ''' Order matters here: double spaces are removed before trimming, special characters are replaced
  ''' after, and brackets are restyled last on the final text.
  ''' </summary>
  Friend Sub Standardize(ByVal vintStyGrammar As Integer)
    RemoveDoubleSpaces()
    Trim()
    ReplaceSpecialChars()
    AdjustBracketsToItalicContent(vintStyGrammar)
  End Sub

  ''' <summary>
  ''' Removes the first space of each pair when neither space has meta; spaces marked as meta stay.
  ''' </summary>
  Friend Sub RemoveDoubleSpaces()
    If String.IsNullOrEmpty(mstrText) Then Exit Sub

    Dim intChr As Integer

    intChr = 0
    Do
      intChr = InStr(intChr + 1, mstrText, "  ", vbBinaryCompare)
      If intChr = 0 Then Exit Do

      If mstrMeta.Chars(intChr - 1) = ControlChars.NullChar And mstrMeta.Chars(intChr) = ControlChars.NullChar Then
        DeleteFromRTF(intChr, 1)
        ' For "a   b" the pair at 2 is found, one space is deleted, and the next search from 2
        ' finds the remaining pair, giving "a b".
        intChr -= 1 ' (bei 3 Spaces würde sonst das zweite Paar übersprungen)
      End If

    Loop

  End Sub

  ''' <summary>
  ''' Cuts leading and trailing spaces that have no gap and no meta; a space inside a gap or
  ''' carrying meta stops the cut.
  ''' </summary>
  Friend Sub Trim()
    If String.IsNullOrEmpty(mstrText) Then Exit Sub

    Dim intSPos As Integer
    Dim intEPos As Integer

    ' Vorne
    intSPos = 0
    Do While intSPos < mstrText.Length AndAlso (mstrText.Chars(intSPos) = " "c And _
                                             mstrGap.Chars(intSPos) = ControlChars.NullChar And _
                                             mstrMeta.Chars(intSPos) = ControlChars.NullChar)
      intSPos += 1
    Loop

    ' A text made only of removable spaces becomes empty.
    If intSPos >= mstrText.Length Then
      Clear()
      Exit Sub
    End If

    ' Hinten
    intEPos = mstrText.Length - 1
    Do While intEPos >= 0 AndAlso (mstrText.Chars(intEPos) = " "c And _
                                  mstrGap.Chars(intEPos) = ControlChars.NullChar And _
                                  mstrMeta.Chars(intEPos) = ControlChars.NullChar)
      intEPos -= 1
    Loop

    intEPos += 1

    mstrText = mstrText.Substring(intSPos, intEPos - intSPos)
    mstrSty = mstrSty.Substring(intSPos, intEPos - intSPos)
    mstrGap = mstrGap.Substring(intSPos, intEPos - intSPos)
    mstrMeta = mstrMeta.Substring(intSPos, intEPos - intSPos)

  End Sub

  ''' <summary>
  ''' Splits on a delimiter, searched binary, into copies with their attributes. Neighbouring
  ''' delimiters give empty pieces, and an empty instance or delimiter gives one copy of the whole.
  ''' </summary>
  Friend Function Split(ByVal vstrDelimiter As String) As clsRTF()
    Dim arrRTF() As clsRTF
    If IsEmpty() Or String.IsNullOrEmpty(vstrDelimiter) Then
      ReDim arrRTF(0)
      arrRTF(0) = New clsRTF(Me)
      Return arrRTF
    End If

    Dim intNewPos As Integer
    Dim intStart As Integer
    Dim intArrayIndex As Integer

    ' The array starts with room to spare and is cut to the used size after the loop.
    ReDim arrRTF(InstrCount(mstrText, vstrDelimiter, 0, 0, False) + 1)

    intArrayIndex = 0
    intStart = 1
    Do
      intNewPos = InStr(intStart, mstrText, vstrDelimiter, vbBinaryCompare)
      If intNewPos = 0 Then intNewPos = Length() + 1
      If intArrayIndex >= arrRTF.Length Then
        ReDim Preserve arrRTF(intArrayIndex)
      End If
      arrRTF(intArrayIndex) = New clsRTF(Me, intStart, intNewPos - intStart)
      intArrayIndex += 1
      ' A delimiter at the very end still leaves one more round, so "a," split at "," gives "a"
      ' and an empty piece.
      intStart = intNewPos + vstrDelimiter.Length
    Loop Until intStart > Length() + 1

    ReDim Preserve arrRTF(intArrayIndex - 1)
    Return arrRTF
  End Function

  ''' <summary>
  ''' Replaces ellipsis, dashes, no-break spaces and typographic quotes with plain ASCII, through
  ''' Replace, so characters with meta are not touched.
  ''' </summary>
  Friend Sub ReplaceSpecialChars()
    If InStr(mstrText, "…") > 0 Then
      Replace("…", "...")
    End If

    If InStr(mstrText, "–") > 0 Or InStr(mstrText, "—") > 0 Then
      Replace("–", "-")
      Replace("—", "-")
    End If

    If InStr(mstrText, ChrW(&HA0)) > 0 Then
      Replace(ChrW(&HA0), " ")
    End If

    ' Einfache Anführungszeichen
    ReplaceQuotMarks("‘", "’", "'")
    ReplaceQuotMarks("‚", "‛", "'")

    ' Doppelte Anführungszeichen
    ReplaceQuotMarks(ChrW(&H201C), ChrW(&H201D), """")
    ReplaceQuotMarks("„", "‟", """")

    ' Umschließende Anführungszeichen
    ReplaceQuotMarks("« ", " »", """", True)
    ' The spaced pair above runs first, so "« x »" loses its inner spaces along with the marks
    ' before the bare marks are replaced.
    ReplaceQuotMarks("«", "»", """")
  End Sub

  ''' <summary>
  ''' Replaces both marks with the plain mark. With vblnOnlyIfLeftBeforeRight it compares only the
  ''' first left and first right mark, and does nothing unless both exist with the left one first.
  ''' </summary>
  Private Sub ReplaceQuotMarks(ByVal vstrQUOT_MARK_LEFT As String, ByVal vstrQUOT_MARK_RIGHT As String, _
                               ByVal vstrQUOT_MARK_CORRECT As String, _
                               Optional ByVal vblnOnlyIfLeftBeforeRight As Boolean = False)
    If vblnOnlyIfLeftBeforeRight Then
      Dim intChrLeft As Integer = InStr(mstrText, vstrQUOT_MARK_LEFT)
      Dim intChrRight As Integer = InStr(mstrText, vstrQUOT_MARK_RIGHT)
      If intChrLeft = 0 Or intChrRight = 0 Then Exit Sub
      If intChrLeft > intChrRight Then Exit Sub
    End If

    If InStr(mstrText, vstrQUOT_MARK_LEFT) > 0 Then
      Replace(vstrQUOT_MARK_LEFT, vstrQUOT_MARK_CORRECT)
    End If
    If InStr(mstrText, vstrQUOT_MARK_RIGHT) > 0 Then
      Replace(vstrQUOT_MARK_RIGHT, vstrQUOT_MARK_CORRECT)
    End If
  End Sub

  ''' <summary>
  ''' Gives "(" and ")" the grammar style when every character between them has it. Empty brackets
  ''' are skipped, and a negative style turns the whole step off.
  ''' </summary>
  Friend Sub AdjustBracketsToItalicContent(ByVal vintStyGrammar As Integer)
    If vintStyGrammar < 0 Then Exit Sub
    Dim chrItalic As Char = ChrW(vintStyGrammar)
    Dim intChr1 As Integer = 0
    Dim intBPos As Integer
    Dim intChr2 As Integer
    Dim intIdx As Integer

    Do

      ' Suche Klammer auf '(' 
      intChr1 = InStr(intChr1 + 1, mstrText, "(", vbBinaryCompare)
      If intChr1 = 0 Then Exit Do
      intBPos = intChr1 + "(".Length
      ' Suche Klammer zu ')' 
      intChr2 = InStr(intBPos, mstrText, ")", vbBinaryCompare)
      If intChr2 = 0 Then Exit Do

      ' Überspringe Leerklammern '()'
      If intChr2 = intBPos Then
        ' The search goes on after the empty pair's ")".
        intChr1 = intChr2
        Continue Do
      End If

      ' Vergleiche Inhalt der Klammern mit Grammatik-Style und mache dort Klammer kursiv wenns klappt
      ' (dabei muss alles grammatikstyle sein)
      For intIdx = intBPos To intChr2 - 1

        ' One character in another style abandons this pair, and the next search starts after its
        ' "(".
        If Mid(mstrSty, intIdx, 1) <> chrItalic Then
          ' Nicht hier
          Continue Do
        End If

      Next

      ' grammatik style für Klammern
      SetStyle(intChr1, "(".Length, vintStyGrammar)
      SetStyle(intChr2, ")".Length, vintStyGrammar)

    Loop

  End Sub

#End Region

  ''' <summary>
  ''' Reverses ColOfSty: R bits 1 to 2 give style bits 0 to 1, G bits 0 to 2 give bits 2 to 4, and B
  ''' bits 0 to 2 give bits 5 to 7. For R=2, G=1, B=1 the style is 1 + 4 + 32 = 37. An empty colour
  ''' gives -1.
  ''' </summary>
  Friend Shared Function StyOfCol(ByVal vcolColor As Color) As Integer
    If vcolColor.IsEmpty Then Return -1

    Return (vcolColor.R And 6) \ 2 + 4 * (vcolColor.G And 7) + 32 * (vcolColor.B And 7)

  End Function

  ''' <summary>
  ''' Packs the style index into the lowest three bits of B and G and bits 1 to 2 of R. R bit 0
  ''' stays clear because it is the meta flag, so style 37 sets B low bits 1, G low bits 1 and R low
  ''' bits 2.
  ''' </summary>
  Private Shared Function ColOfSty(ByVal vcolCaption As Color, ByVal vintISty As Integer) As Color
    vintISty = MinMaxInt(vintISty, 0, 254)
    ' SetBlue
    Dim b As Integer = ((vcolCaption.B And 248) Or ((vintISty And 224) \ 32))
    Dim g As Integer = ((vcolCaption.G And 248) Or ((vintISty And 28) \ 4))
    Dim r As Integer = ((vcolCaption.R And 248) Or ((vintISty And 3) * 2))

    Return System.Drawing.Color.FromArgb(r, g, b)
  End Function

  ''' <summary>
  ''' Unpacks what ColOfMeta packed. With R bit 0 clear there is no meta; otherwise bits 3 to 5 of
  ''' R, G and B give a 9-bit code.
  ''' </summary>
  Private Shared Sub MetaOfCol(ByVal vcolColor As Color, ByRef rintGap As Integer, ByRef reintMeta As menuMeta)
    Dim intMyGap As Integer
    If vcolColor.IsEmpty Then
      rintGap = 0
      reintMeta = menuMeta.None
      Exit Sub
    ElseIf (vcolColor.R And 1) = 0 Then
      rintGap = 0
      reintMeta = menuMeta.None
      Exit Sub
    End If

    ' For a gap end with code 5: R bits 3-5 hold 5, G holds 0, and B holds 32, which times 8 adds
    ' 256, so the total 261 decodes as gap end with code 5.
    intMyGap = ((vcolColor.R And 56) \ 8) + _
                (vcolColor.G And 56) + _
                ((vcolColor.B And 56) * 8)

    Select Case intMyGap
      Case mintCODE_SORT
        rintGap = 0
        reintMeta = menuMeta.Sort
      Case Is < mintGAP_END_OFFSET
        rintGap = intMyGap
        reintMeta = menuMeta.GapBegin
      Case Else
        rintGap = intMyGap - mintGAP_END_OFFSET
        reintMeta = menuMeta.GapEnd
    End Select

  End Sub

  ''' <summary>
  ''' Clears bits 3 to 5 of each channel (mask 199) and, for a meta, writes the 9-bit code there:
  ''' the low three bits go in R, the middle three in G and the high three in B. R bit 0 is set as
  ''' the flag. Sort gives code 255, so R gets 57, G 56 and B 24.
  ''' </summary>
  Private Shared Function ColOfMeta(ByVal vcolCaption As Color, ByVal vintIGap As Integer, ByVal veintIMeta As menuMeta) As Color
    ' Bestimmt Farbe aus vcolCaption und den Werten für eine Meta

    Dim b As Integer = vcolCaption.B And 199
    Dim g As Integer = vcolCaption.G And 199
    Dim r As Integer = vcolCaption.R And 199

    If veintIMeta <> menuMeta.None Then
      ' metas belegen die mittleren 3 Bits von R, G und B
      ' sowie Bit 0 von R als Meta-Kennung
      Dim intOrdGap As Integer
      Select Case veintIMeta
        Case menuMeta.Sort
          intOrdGap = mintCODE_SORT
        Case menuMeta.GapBegin
          ' Gap codes are clamped to 254, so a gap begin can never be read back as the sort code
          ' 255.
          intOrdGap = MinMaxInt(vintIGap, 0, 254)
        Case menuMeta.GapEnd
          intOrdGap = mintGAP_END_OFFSET + MinMaxInt(vintIGap, 0, 254)
      End Select
      ' The lower bound 1 turns a gap begin with code 0 into code 1.
      intOrdGap = MinMaxInt(intOrdGap, 1, 511)
      r = r Or ((intOrdGap And 7) * 8) Or 1
      g = g Or (intOrdGap And 56)
      b = b Or ((intOrdGap And 448) \ 8)

    End If

    Return System.Drawing.Color.FromArgb(r, g, b)

  End Function

#Region "GapNumOfSelection"

  ''' <summary>
  ''' Returns the gap code when the selection starts and ends inside the same gap, otherwise -1. The
  ''' code is the stored one, one above the tag number. An empty selection is widened by one
  ''' character on each side before the search.
  ''' </summary>
  Friend Function GapNumOfSelection(ByVal vintSelStart As Integer, ByVal vintSelLength As Integer) As Integer
    'Bestimme Lücken-Nummer in der Selektion
    'Rückmeldung innerhalb einer Lücke: Gapnum, sonst -1

    If String.IsNullOrEmpty(mstrGap) Then Return -1

    ' The 0-based selection start becomes a 1-based position; the end position is the selection's
    ' last character.
    Dim intGSPos As Integer = vintSelStart + 1
    Dim intGEPos As Integer
    Dim intBewGap As Integer            'eine Lücke liegt dann nur vor, wenn der Textbereich am Anfang und am Ende in derselben Lücke liegt
    Dim intBewGapThere As Integer
    intGEPos = vintSelStart + vintSelLength

    If vintSelLength = 0 Then
      ' Einfügemodus: Auswertung rechts neben der Cursorposition;
      ' also 1 nach links (am Anfang) & 1 nach rechts (am Ende) ausdehnen
      intGSPos -= 1
      intGEPos += 1
    End If
    If intGSPos < 1 Or intGSPos > mstrGap.Length Or intGEPos < 1 Or intGEPos > mstrGap.Length Then
      Return -1
    End If

    intBewGap = -1
    intBewGapThere = -1

    ' 1. Start (nach links suchen)
    Do
      ' Searches left from the start for the nearest character with a gap code; reaching position
      ' 0 without one leaves -1.
      If mstrGap.Chars(intGSPos - 1) <> ControlChars.NullChar Then
        intBewGapThere = AscW(mstrGap.Chars(intGSPos - 1))
        Exit Do
      Else
        intGSPos -= 1
      End If
      ' Wenn wir bei Pos 1 sind, ist nichts gefunden
    Loop Until intGSPos = 0

    ' 2. Ende (nach rechts suchen)
    If intBewGapThere >= 0 Then
      Do
        ' Searches right from the end for the nearest character with a gap code, and the result
        ' counts only when it equals the code found on the left.
        If mstrGap.Chars(intGEPos - 1) <> ControlChars.NullChar Then
          If AscW(mstrGap.Chars(intGEPos - 1)) <> intBewGapThere Then
            ' Endbedingung gefunden
          Else
            'OK, Start- und End-Gap identisch
            intBewGap = intBewGapThere
          End If
          Exit Do
        Else
          intGEPos += 1
        End If
        ' Wenn wir bis zum Schluss sind, bleibt es bei Start
      Loop Until intGEPos > mstrGap.Length
    End If

    Return intBewGap
    ' -1 wenn Start oder Ende nicht gefunden oder nicht gleich

  End Function

#End Region

#Region "TurnedPos"

  ''' <summary>
  ''' Mirrors a caret position inside a block of reverse-style characters and leaves other positions
  ''' unchanged. With positions 3 to 5 reverse in a text of 7, positions 3 and 5 swap and 4 stays 4,
  ''' while 2 and 6 keep their value. Empty styles give 0, and positions past the end are returned
  ''' as they are.
  ''' </summary>
  Friend Function TurnedPos(ByVal vintPos As Integer, ByVal vStys As clsStys) As Integer
    ' Wenn Start bei Reverse, dann 1. Klappe (vor dem Reverse), 2. Reverse,
    ' also "eigene Reverse-Blöcke" verschieben (um die Anzahl) zwischen Klammer
    ' und allen eigenen reverse-Blöcken

    If String.IsNullOrEmpty(mstrSty) Then Return 0
    If vintPos > mstrSty.Length Then Return vintPos

    Dim blnTrailing As Boolean
    Dim intChr As Integer
    Dim intIdx As Integer
    Dim blnFound As Boolean
    Dim intTurnedPos As Integer = 0

    Try

      blnTrailing = False
      ' Position 0 is tested with the first character, and blnTrailing decides whether 1 is taken
      ' off at the end.
      If vintPos = 0 Then
        intTurnedPos = 1
        blnTrailing = TurnedPosStyIsReverse(1, vStys)
      Else
        intTurnedPos = vintPos
        blnTrailing = Not TurnedPosStyIsReverse(vintPos, vStys)
      End If

      If TurnedPosStyIsReverse(intTurnedPos, vStys) Then

        intChr = intTurnedPos
        intIdx = intTurnedPos
        Do
          blnFound = False
          If intChr > 1 Then
            If TurnedPosStyIsReverse(intChr - 1, vStys) Then
              intChr -= 1
              blnFound = True
            End If
          End If
        Loop While blnFound
        Do
          blnFound = False
          If intIdx < Len(mstrSty) Then
            If TurnedPosStyIsReverse(intIdx, vStys) Then
              intIdx += 1
              blnFound = True
            End If
          End If
        Loop While blnFound
        ' The result mirrors the position between the block's first index and the index where the
        ' forward scan stopped. For the block 3 to 5 that index is 6, so 3 gives 6, less 1 gives
        ' 5.
        intTurnedPos = intChr + intIdx - intTurnedPos

      End If

      If blnTrailing = False Then
        intTurnedPos -= 1
      End If

    Catch ex As Exception
    End Try

    Return intTurnedPos

  End Function

  ''' <summary>
  ''' Clamps the position into the style string and passes the index through ValidStyInd before
  ''' reading mblnReverse, so any position and any stored code give an answer.
  ''' </summary>
  Private Function TurnedPosStyIsReverse(ByVal vintPos As Integer, ByVal vStys As clsStys) As Boolean
    If String.IsNullOrEmpty(mstrSty) Then Return False
    Dim intSty As Integer = SecureAscW(Mid(mstrSty, MinMaxInt(vintPos, 1, mstrSty.Length), 1), 0)
    intSty = vStys.ValidStyInd(intSty)
    Return vStys.mSty(intSty).mblnReverse
  End Function

#End Region

  ''' <summary>
  ''' Applies search and replace pairs in array order, so a later pair sees the results of earlier
  ''' ones. It returns True when any pair replaced something. Nothing arrays, or fewer replacements
  ''' than searches, go to UnexpectedCase and give False.
  ''' </summary>
  Friend Function Replace(ByVal vstrSearch() As String, ByVal vstrReplace() As String) As Boolean
    If vstrSearch Is Nothing OrElse vstrReplace Is Nothing Then
      UnexpectedCase("")
      Return False
    End If
    If vstrSearch.Length > vstrReplace.Length Then
      UnexpectedCase("")
      Return False
    End If
    If String.IsNullOrEmpty(mstrText) Then Return False

    Dim i As Integer
    Dim blnReplaced As Boolean = False

    For i = 0 To vstrSearch.Length - 1
      If Replace(vstrSearch(i), vstrReplace(i)) Then blnReplaced = True
    Next

    Return blnReplaced
  End Function

  ''' <summary>
  ''' Replaces each binary match that covers only characters without meta. The new text takes the
  ''' style and gap of the match's first character and no meta. An empty search goes to
  ''' UnexpectedCase and returns False.
  ''' </summary>
  Friend Function Replace(ByVal vstrISearch As String, ByVal vstrIReplace As String) As Boolean
    Dim chrSty As Char
    Dim chrGap As Char
    Dim intChr As Integer
    Dim intIdx As Integer
    Dim blnReplaced As Boolean = False

    If String.IsNullOrEmpty(vstrISearch) Then
      UnexpectedCase("")
      Exit Function
    End If

    intChr = 1
    Do
      intChr = InStr(intChr, mstrText, vstrISearch, vbBinaryCompare)
      If intChr = 0 Then Exit Do

      ' Prüfen, ob nur reiner Text ersetzt wird (kein Meta)
      For intIdx = intChr To intChr + vstrISearch.Length - 1
        ' A match touching a meta character is skipped by moving the search start one character
        ' on.
        If mstrMeta.Chars(intIdx - 1) <> ControlChars.NullChar Then
          intChr += 1
          Continue Do
        End If
      Next intIdx

      chrSty = mstrSty.Chars(intChr - 1)
      chrGap = mstrGap.Chars(intChr - 1)
      ReplaceInRTF(intChr, vstrISearch.Length, vstrIReplace, chrSty, chrGap, menuMeta.None)
      blnReplaced = True
      ' The search resumes after the inserted text, so a replacement containing the search string,
      ' such as "." to "...", is not matched again.
      intChr += vstrIReplace.Length
    Loop Until intChr > mstrText.Length

    Return blnReplaced
  End Function

#Region "clsRTF info"

  ''' <summary>
  ''' True when the text is empty or Nothing; the other three strings are not checked.
  ''' </summary>
  Friend ReadOnly Property IsEmpty() As Boolean
    Get
      Return String.IsNullOrEmpty(mstrText)
    End Get
  End Property
  ''' <summary>
  ''' Reports 0 for an empty or Nothing text, so callers can compare positions against it without a
  ''' null check.
  ''' </summary>
  Friend ReadOnly Property Length() As Integer
    Get
      If String.IsNullOrEmpty(mstrText) Then
        Return 0
      Else
        Return mstrText.Length
      End If
    End Get
  End Property

#End Region

End Class
