' Parses one imported sentence in which each '#' marks the start of a gap word, turning every
' "#word" into "[word]" and writing format problems to a shared error builder with a running
' count. The constructor builds a gap form and a gap-free form, and swaps style tags for control
' characters before the brackets are stripped. Shared helpers turn a VocID plus a sentence number
' into culture or data ID strings. When present, the ID is the sort value, through ToString.
Option Strict Off
Option Explicit On

Imports System.IO

Friend Class clsZGapImportSent
   Implements ISortedArrayItem(Of String)

#Region "Konstante"
   Friend Const mstrGAP_CHAR As String = "#"
   Friend Const mstrGAP_BR1 As String = "["
   Friend Const mstrGAP_BR2 As String = "]"
   Friend Const mstrTEMP_GAP_BR1 As String = ChrW(1)
   Friend Const mstrTEMP_GAP_BR2 As String = ChrW(2)

   Private Const mstrTEMP_STY_0 As String = ChrW(3)
   Private Const mstrTEMP_STY_F As String = ChrW(4)
   Private Const mstrTEMP_STY_K As String = ChrW(5)
#End Region

#Region "Variablen"
   Friend mstrDataID As String
   Friend mstrSentWithGap As String
   Friend mstrSentWithoutGap As String
#End Region

   Public Sub New()
   End Sub

   Friend Sub New(ByVal vstrCultID As String, ByVal vstrSentWithGap As String,
                  ByVal vintErrorLine As Integer, ByVal vstbErrors As System.Text.StringBuilder,
                  ByRef rintErrorCount As Integer)
      Dim intSepPos1 As Integer
      Dim intSepPos2 As Integer
      Dim strSepCharOrig As String

      ' A null or empty ID gives Nothing, so ToString falls back to the gap-free sentence.
      mstrDataID = DataIDOfCultID(vstrCultID) ' in DataStr umwandeln

      ' Leere Liste vermeiden
      vstrSentWithGap = Trim(vstrSentWithGap)
      ' An empty sentence leaves both sentence fields Nothing and reports no error.
      If String.IsNullOrEmpty(vstrSentWithGap) Then Exit Sub

      ' Each pass rewrites one gap character into brackets, so the loop ends when none are left or
      ' when one stands at the very end.
      Do
         intSepPos1 = InStr(vstrSentWithGap, mstrGAP_CHAR)
         If intSepPos1 = 0 Then Exit Do ' -------------------------------->

         If intSepPos1 = vstrSentWithGap.Length Then
            AddError(Tx(Ty("Abschließendes ~1§§§§"), New String() {mstrGAP_CHAR}), vstrSentWithGap, vintErrorLine,
                     vstbErrors, rintErrorCount)
            Exit Do ' -------------------------------->
         End If

         ' intSepPos1 is 1-based (InStr) while Chars is 0-based, so intSepPos2 starts as the
         ' 0-based index of the character after the mark; for "I #like it", pos1 = 3 and pos2 = 3,
         ' the 'l'.
         intSepPos2 = intSepPos1 + mstrGAP_CHAR.Length - 1

         ' Scans letters and digits: in the example it stops at index 7 (the space), or at Length
         ' when the word ends the sentence.
         Do While intSepPos2 < vstrSentWithGap.Length
            If Not Char.IsLetterOrDigit(vstrSentWithGap.Chars(intSepPos2)) Then Exit Do ' ---------->
            intSepPos2 += 1
         Loop

         ' Turns the index into the 1-based position of the first character after the word: 8 in
         ' the example, or Length + 1 at the end, where Mid gives an empty string.
         intSepPos2 += 1

         strSepCharOrig = Mid(vstrSentWithGap, intSepPos2, 1)
         ' A hyphen, or an apostrophe followed by a letter or digit, means the word runs on past
         ' the scan, so the boundary is reported as unclear; the gap is still built from the
         ' scanned part only.
         If strSepCharOrig = "-" Then
            AddError(Tx(Ty("Unklare Abgrenzung von ~1§§§§"), New String() {mstrGAP_CHAR}), vstrSentWithGap,
                     vintErrorLine, vstbErrors, rintErrorCount)
         ElseIf strSepCharOrig = "'" Then
            ' Here intSepPos2 serves as a 0-based index again and points at the character after
            ' the apostrophe.
            If intSepPos2 < vstrSentWithGap.Length Then
               If Char.IsLetterOrDigit(vstrSentWithGap.Chars(intSepPos2)) Then
                  AddError(Tx(Ty("Unklare Abgrenzung von ~1§§§§"), New String() {mstrGAP_CHAR}), vstrSentWithGap,
                           vintErrorLine, vstbErrors, rintErrorCount)
               End If
            End If
         End If

         ' With no letter or digit after the mark (e.g. "# x"), pos2 = pos1 + 1; the error is
         ' counted and an empty "[]" is still produced.
         If intSepPos1 + mstrGAP_CHAR.Length >= intSepPos2 Then
            AddError(Tx(Ty("Leere Lücke bei ~1§§§§"), New String() {mstrGAP_CHAR}), vstrSentWithGap, vintErrorLine,
                     vstbErrors, rintErrorCount)
         End If

         ' Left keeps the text before the mark, and the two Mid calls take the word and the rest,
         ' so "I #like it" becomes "I [like] it".
         vstrSentWithGap = Left(vstrSentWithGap, intSepPos1 - 1) &
                  mstrGAP_BR1 &
                  Mid(vstrSentWithGap, intSepPos1 + mstrGAP_CHAR.Length, intSepPos2 - (intSepPos1 + mstrGAP_CHAR.Length)) &
                  mstrGAP_BR2 &
                  Mid(vstrSentWithGap, intSepPos2)
      Loop

      ' A space at either bracket edge is reported and moved outside the brackets, and the result
      ' is trimmed again.
      If InStr(vstrSentWithGap, "[ ") > 0 Then
         AddError(Ty("Die Lücke darf nicht mit einem Leerzeichen beginnen!§§§§"), vstrSentWithGap, vintErrorLine, vstbErrors,
                  rintErrorCount)
         vstrSentWithGap = Trim(SReplace(vstrSentWithGap, "[ ", " [", False))
      End If

      If InStr(vstrSentWithGap, " ]") > 0 Then
         AddError(Ty("Die Lücke darf nicht mit einem Leerzeichen enden!§§§§"), vstrSentWithGap, vintErrorLine, vstbErrors,
                  rintErrorCount)
         vstrSentWithGap = Trim(SReplace(vstrSentWithGap, " ]", "] ", False))
      End If

      ' Although worded as a warning, this still raises the error count like the other messages.
      If InStr(vstrSentWithGap, mstrGAP_BR1) = 0 Then
         AddError(Ty("Warnung: Lückenmarkierung fehlt!§§§§"), vstrSentWithGap, vintErrorLine, vstbErrors, rintErrorCount)
      End If

      mstrSentWithGap = vstrSentWithGap
      ' The replacement in ReplaceStyTags1 only runs on text containing "[sty ", so style tags are
      ' swapped for control characters before the gap brackets are removed; mstrSentWithoutGap
      ' keeps those control characters, and ReplaceStyTags2 maps them back.
      mstrSentWithoutGap = ReplaceStyTags1(mstrSentWithGap)
      mstrSentWithoutGap = SReplace(mstrSentWithoutGap, mstrGAP_BR1, "", False)
      mstrSentWithoutGap = SReplace(mstrSentWithoutGap, mstrGAP_BR2, "", False)
   End Sub

   Public Overrides Function ToString() As String
      If String.IsNullOrEmpty(mstrDataID) Then
         ToString = mstrSentWithoutGap
      Else
         ToString = mstrDataID
      End If
   End Function

   Friend Shared Sub AddError(ByVal vstrMsg As String, ByVal vstrSentWithGap As String,
                              ByVal vintErrorLine As Integer, ByVal vstbErrors As System.Text.StringBuilder,
                              ByRef rintErrorCount As Integer)
      ' Each message is one line holding the line label, the message and the sentence as it stands
      ' at that moment, so later messages for the same line show the partly rewritten text.
      Dim strPos As String = Tx(Ty("Zeile ~1§09296§"), New String() {CultStr(vintErrorLine, True)})

      vstbErrors.AppendLine(Tx("~1: ~2: ~3", New String() {strPos, vstrMsg, vstrSentWithGap}))
      ' The count is ByRef, so a caller can add up errors across many sentences.
      rintErrorCount += 1
   End Sub

   Friend Shared Function CultIDOfSent(ByVal vintVocID As Integer, ByVal vintNum As Integer) As String
      ' '/' is floating division, so VocID 12 and number 3 give 12.03; DataIDOfCultID later parses
      ' this culture string back.
      Return CultStr(vintVocID + vintNum / 100, 2, False)
   End Function

   Private Shared Function DataIDOfCultID(ByVal vstrCultIDOfSent As String) As String
      If String.IsNullOrEmpty(vstrCultIDOfSent) Then Return Nothing

      Return DataStr(CultDbl(vstrCultIDOfSent, 0))
   End Function

   Friend Shared Function DataIDOfSent(ByVal vintVocID As Integer, ByVal vVLin As clsVLin) As String
      ' Uses the same VocID + Num / 100 value as CultIDOfSent, but formats it with DataStr, the
      ' form stored in mstrDataID.
      Return DataStr(vintVocID + vVLin.Num / 100)
   End Function

   Friend Shared Function ReplaceStyTags1(ByVal vstrText As String) As String
      ' Text without a style tag start skips all three replacements.
      If InStr(vstrText, "[sty ") > 0 Then
         vstrText = SReplace(vstrText, clsSty.Tag("0"), mstrTEMP_STY_0)
         vstrText = SReplace(vstrText, clsSty.Tag("f"), mstrTEMP_STY_F)
         vstrText = SReplace(vstrText, clsSty.Tag("k"), mstrTEMP_STY_K)
      End If

      ReplaceStyTags1 = vstrText
   End Function

   Friend Shared Function ReplaceStyTags2(ByVal vstrText As String) As String
      vstrText = SReplace(vstrText, mstrTEMP_STY_0, clsSty.Tag("0"))
      vstrText = SReplace(vstrText, mstrTEMP_STY_F, clsSty.Tag("f"))
      vstrText = SReplace(vstrText, mstrTEMP_STY_K, clsSty.Tag("k"))

      ReplaceStyTags2 = vstrText
   End Function

#Region "Save/Load"
   Public Sub Save(ByVal bwr As BinaryWriter) Implements ISortedArrayItem(Of String).Save
   End Sub

   Public Sub Load(ByVal brd As BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
   End Sub

   Public Sub Save(ByVal swr As StreamWriter) Implements ISortedArrayItem(Of String).Save
   End Sub

   Public Sub Load(ByVal srd As StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
   End Sub
#End Region

#Region "ISortedArrayItem"
   Public Property SortValue As String Implements ISortedArrayItem(Of String).SortValue
       Get
           ' Sorting uses the data ID, or the gap-free sentence when no ID is set.
           Return ToString()
       End Get
       Set(value As String)
           ' The sort value is derived only; an assignment is routed to UnexpectedCase.
           UnexpectedCase()
       End Set
   End Property
#End Region
End Class
