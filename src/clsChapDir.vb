' Represents one chapter directory node of a directory list: its name, tree level, the vocable
' items it groups, which of them are selected, summed learning statistics, and cached text
' measurements used for layout. CopyFrom loads the items and allocates the selection bits and the
' per-item width and cut-length caches; all item arrays are 1-based with index 0 unused. AddStat
' accumulates statistics entry by entry or from other directories. The two Text overloads turn
' those sums, or one entry's values, into display strings plus a background color from
' clsDirStyles. CalcCutLen measures text with clsTextRenderer and caches where a name or item must
' be cut to fit the directory width.
Imports System.Globalization.CultureInfo

Friend Class clsChapDir
   Friend Enum menuGroupType
      None
      Group10
      Group
   End Enum

   ''' <summary>
   ''' Index of the chapter opening choice of the tutor unit options (cboChapDirOpen): 3 opens all
   ''' chapter levels but no entries.
   ''' </summary>
   Friend Enum menuOpen
      GroupMax = 3
   End Enum

   Friend Enum menuSelectionType
      NoEntry = -1
      None
      All
      Part
   End Enum

   ''' <summary>
   ''' Shown by Text whenever a statistic has no entries, learned entries or value to report.
   ''' </summary>
   Private Const mstrSTAT_EMPTY = "--"

   Friend mstrName As String   ' DISPLAY_NAME field of ChapDirName table
   Friend mintLevel As Integer
   ''' <summary>
   ''' Indices 1 to 4 are the ones ClearFieldID and CopyFrom use.
   ''' </summary>
   Friend mintFieldID(4) As Integer    ' field selection REFCOLS(mintLevel).URef 
   ''' <summary>
   ''' Sized to mintLevel + 1 by the constructor, one field type per level.
   ''' </summary>
   Friend meintFieldTypeOfLevel() As genuFT
   Friend mblnEndOfTree As Boolean   ' end of directory tree reached
   Friend mFileDirEntry As clsFileDirEntry
   'the following arrays are new() *after* the values of mintNItem are defined,
   'note that for groups mintVocIDOfItem() contains the ID of the first member vocable
   Friend mintVocIDOfItem() As Integer    ' VocID of directory entry i of the vocable tables
   Friend mintHashOfItem() As Integer     ' FileDirEntry hash; used as iEntry on FileDir
   Friend mintNItem As Integer         ' not counting the dummy-field 0
   ' counted with CountSelection() with DataFiltered.ApplyFilter()
   Friend mbitItemSelected As BitArray = Nothing
   Friend mintSelectionCount As Integer
   Friend meintSelectionType As menuSelectionType   ' on which directory entries is the fast filter based;
   ' filtered chapDir statistics, cut len and width,
   ' .text are not stored.
   ' they are reevaluated when required

   Friend mintSumEntry As Integer
   Friend mintSumLearned As Integer
   Friend mintSumSmiley As Integer
   Friend mintSumAge As Integer
   Friend mintSumUnit As Integer

   ' chapDirs
   Friend mblnVisib As Boolean
   Friend mblnOpen As Boolean    ' only if mblnVisib

   Friend mintTop As Integer      ' ChapDirList vertical scroll value
   Friend mintCurX, mintCurY As Integer ' matrix subscripts for the upper-left visible entry of this ChapDir

   Friend mintNameWidth_px As Integer   ' name width [pix]
   ''' <summary>
   ''' CalcCutLen reuses the cached cuts whenever the first is 0 or more, so -1 also marks the name
   ''' for remeasuring.
   ''' </summary>
   Friend mintNameCutLen1 As Integer     ' end of first part [len chars], -1: no cut
   Friend mintNameCutLen2 As Integer     ' end of second part, -1: no cut
   ' item width of ChapDirList matrix, in pixel
   Friend mshoItemWidth_px(,) As Short              ' [in px]
   ' item cut lengths of ChapDirList matrix
   Friend mshoItemCutLen(,) As Short              ' [in chars]

   ' mdiW 2 ---------------------------------------
   Friend mblnMdiVisib As Boolean
   Friend mintMdiTop As Integer
   Friend mintMdiCurX As Integer
   Friend mintMdiCurY As Integer

   ''' <summary>
   ''' Copies field types for levels 0 to mintLevel; when none are passed they keep the enum's zero
   ''' value. Item arrays, selection bits and caches are allocated later by CopyFrom.
   ''' </summary>
   Friend Sub New(ByVal vstrName As String, ByVal vintLevel As Integer,
                  ByVal veintFieldTypeOfLevel() As genuFT, Optional ByVal vFileDirEntry As clsFileDirEntry = Nothing)
      mstrName = vstrName
      mintLevel = vintLevel
      mFileDirEntry = vFileDirEntry
      ReDim meintFieldTypeOfLevel(mintLevel)
      If veintFieldTypeOfLevel IsNot Nothing Then
         For i As Integer = 0 To mintLevel
            meintFieldTypeOfLevel(i) = veintFieldTypeOfLevel(i)
         Next
      End If

      ClearStat()
      ClearVocID()
      ClearFieldID()
   End Sub
   Friend Sub SelectAll(ByVal vblnSelect As Boolean)
      ' ----------------------------------------------
      ' select all items;
      ' CountSelection() must have been called before;
      ' ----------------------------------------------
      If mintNItem <= 0 Then Exit Sub
      ' The early exit above keeps an empty directory, whose bit array may still be Nothing, from
      ' being touched. SetAll also sets the unused bit 0, which CountSelection ignores.
      mbitItemSelected.SetAll(vblnSelect)
      If vblnSelect Then
         mintSelectionCount = mintNItem
      Else
         mintSelectionCount = 0
      End If
   End Sub
   Friend Sub CountSelection()
      ' ---------------------------------------------
      ' count number of selected items;
      ' must be called before SelectAll()
      ' ---------------------------------------------
      Dim i As Integer
      mintSelectionCount = 0
      If mintNItem <= 0 Then Exit Sub
      ' Counts bits 1 to mintNItem only, so bit 0 never adds to the count.
      For i = 1 To mintNItem
         If mbitItemSelected(i) Then
            mintSelectionCount = mintSelectionCount + 1
         End If
      Next i
   End Sub
   Private Sub New()
      ' ---------------------------------------------
      ' new() called by ResetLevel()
      ' ---------------------------------------------
   End Sub
   Friend Sub ClearWidth()
      ' -----------------------------------------------
      ' set all to -1
      ' -----------------------------------------------
      Dim i As Integer
      ' Item widths are reset only when mintNItem is above 0, the same condition under which
      ' CopyFrom has allocated the arrays. The -1 values make CalcCutLen measure again in both
      ' language rows.
      mintNameWidth_px = -1
      If mintNItem <= 0 Then Exit Sub
      For i = 1 To mintNItem
         mshoItemWidth_px(0, i) = -1
         mshoItemWidth_px(1, i) = -1
      Next i
   End Sub
   Friend Sub ClearCutLen()
      ' -----------------------------------------------
      ' set all to -1
      ' -----------------------------------------------
      Dim i As Integer
      ' CalcCutLen recomputes these on its next call, since it only reuses cut lengths of 0 or
      ' more.
      mintNameCutLen1 = -1
      mintNameCutLen2 = -1
      If mintNItem <= 0 Then Exit Sub
      For i = 1 To mintNItem
         mshoItemCutLen(0, i) = -1
         mshoItemCutLen(1, i) = -1
      Next i
   End Sub
   Friend Sub ClearStat()
      mintSumEntry = 0
      mintSumLearned = 0
      mintSumSmiley = 0
      mintSumAge = 0
      mintSumUnit = 0
   End Sub
   Friend Sub AddStat(ByVal vChapDir As clsChapDir)
      mintSumEntry = mintSumEntry + vChapDir.mintSumEntry
      mintSumLearned = mintSumLearned + vChapDir.mintSumLearned
      mintSumSmiley = mintSumSmiley + vChapDir.mintSumSmiley
      mintSumAge = mintSumAge + vChapDir.mintSumAge
      mintSumUnit = mintSumUnit + vChapDir.mintSumUnit
   End Sub
   Friend Sub AddStat(ByVal vintEntryValue As Integer, ByVal vintEntryAge As Integer, ByVal vintEntryUnitCount As Integer)
      ' ---------------------------------------------------------
      ' add one entry to chapDir summaries
      ' ---------------------------------------------------------
      mintSumEntry = mintSumEntry + 1
      ' An entry counts as learned when its value is above 0, and the value itself is summed into
      ' mintSumSmiley. Values 0, 50 and 80 give 3 entries, 2 learned and a smiley sum of 130.
      mintSumLearned = mintSumLearned + IIfInt(vintEntryValue > 0, 1, 0)
      mintSumSmiley = mintSumSmiley + vintEntryValue
      mintSumAge = mintSumAge + vintEntryAge
      mintSumUnit = mintSumUnit + vintEntryUnitCount
   End Sub

   Friend Sub ClearVocID()
      ' Only the item count and the two ID arrays are dropped; selection bits and caches stay
      ' until CopyFrom replaces them.
      mintNItem = 0
      mintVocIDOfItem = Nothing
      mintHashOfItem = Nothing
   End Sub
   Friend Sub ClearFieldID()
      For i As Integer = 1 To 4
         mintFieldID(i) = 0
      Next i
   End Sub
   Friend Sub CopyFrom(ByVal vExtract As clsChapDirExtract)
      Dim i As Integer
      mintSumEntry = vExtract.mintSumEntry
      mintSumLearned = vExtract.mintSumLearned
      mintSumSmiley = vExtract.mintSumSmiley
      mintSumAge = vExtract.mintSumAge
      mintSumUnit = vExtract.mintSumUnit

      mintNItem = vExtract.mintNItem
      ' The extract's arrays are assigned, not copied, so both objects share them afterwards.
      mintVocIDOfItem = vExtract.mintVocIDOfItem
      mintHashOfItem = vExtract.mintHashOfItem
      ' New bits start False and the new width and cut-length arrays start at 0. Because
      ' CalcCutLen reuses any cut of 0 or more, ClearWidth and ClearCutLen are what mark entries
      ' for measuring.
      mbitItemSelected = New BitArray(mintNItem + 1)

      ReDim mshoItemWidth_px(1, mintNItem)
      ReDim mshoItemCutLen(1, mintNItem)
      For i = 1 To 4
         mintFieldID(i) = vExtract.mintFieldID(i)
      Next i
   End Sub

   Friend Function VocsAreSelectedInTut(ByVal vAct As clsAct) As TriState
      ' ----------------------------------------------------------------------
      ' returns whether all, none or some vocs of this chapDir are selected
      ' in the tut table;
      ' for checked mnuClearSelection;
      ' ----------------------------------------------------------------------
      Dim intIVoc As Integer
      Dim eintTriState As TriState
      Dim TutResult As clsTutResult

      ' An item counts as selected when a tut result exists for its VocID and is neither new nor
      ' out. The first item fixes the answer, and the first differing item turns it into
      ' UseDefault, meaning mixed. With no items the loop never runs and the function returns its
      ' zero default, TriState.False.
      For intIVoc = 1 To mintNItem
         TutResult = Nothing
         If vAct.mTutResults IsNot Nothing Then
            TutResult = vAct.mTutResults.ItemOfVocID(mintVocIDOfItem(intIVoc), False)
         End If
         If TutResult Is Nothing Then
            eintTriState = TriState.False
         ElseIf TutResult.IsNew Or TutResult.IsOut Then
            eintTriState = TriState.False
         Else
            eintTriState = TriState.True
         End If

         If intIVoc = 1 Then
            VocsAreSelectedInTut = eintTriState
         ElseIf VocsAreSelectedInTut <> eintTriState Then
            VocsAreSelectedInTut = TriState.UseDefault
            Exit For
         End If
      Next intIVoc
   End Function

   Friend Sub Dispose()
   End Sub

   Friend Function Text(ByVal veintCol As clsChapDirs.menuStatsCol, ByVal vWinOpt As clsWinOpt, ByVal vDirStyles As clsDirStyles,
                        ByRef rcolBFCol As System.Drawing.Color) As String
      ' ------------------------------------------------------------------------------------------------
      ' get text and background forecolor for category total chapDirList,
      ' also background forecolor
      ' ------------------------------------------------------------------------------------------------
      Dim intVal As Integer

      ' The color stays at the default Color value for columns without coloring and for empty
      ' statistics.
      rcolBFCol = Nothing

      Select Case veintCol
         Case clsChapDirs.menuStatsCol.VocCount
            Return CultStr(mintSumEntry)

         Case clsChapDirs.menuStatsCol.LearnedCount
            If mintSumEntry <> 0 Then
               ' Int truncates the percentage, so 2 learned of 3 entries gives 66, which picks the
               ' color; LearnedCount shows the count but colors by this percentage.
               intVal = Int(mintSumLearned / mintSumEntry * 100)
               rcolBFCol = vDirStyles.ColorOfVal(intVal, vWinOpt.mshoFiltColorScale)
               Return CultStr(Math.Abs(mintSumLearned))
            Else
               Return mstrSTAT_EMPTY
            End If

         Case clsChapDirs.menuStatsCol.LearnedPerc
            If mintSumEntry <> 0 Then
               intVal = Int(mintSumLearned / mintSumEntry * 100)
               rcolBFCol = vDirStyles.ColorOfVal(intVal, vWinOpt.mshoFiltColorScale)
               Return CultStr(intVal) & "%"
            Else
               Return mstrSTAT_EMPTY
            End If

         Case clsChapDirs.menuStatsCol.UnitCount
            If mintSumLearned > 0 Then
               Dim dblVal As Single
               ' With mblnFiltValFromLearned set and gShow.Filter_StatCol reporting a learned
               ' column, the average is per learned entry, otherwise per entry. For example, 7
               ' units over 2 learned entries is 3.5, colored as 3.5 and shown as 4 after rounding
               ' half up.
               If vWinOpt.mblnFiltValFromLearned And (gShow.Filter_StatCol(clsChapDirs.menuStatsCol.LearnedCount) Or gShow.Filter_StatCol(clsChapDirs.menuStatsCol.LearnedPerc)) Then
                  dblVal = mintSumUnit / mintSumLearned
               Else
                  dblVal = mintSumUnit / mintSumEntry
               End If
               rcolBFCol = vDirStyles.ColorOfUnitCount(dblVal, vWinOpt.mshoFiltColorScale)
               dblVal = Int(dblVal + 0.5)
               Return Trim(CultStr(dblVal, 0))
            Else
               Return mstrSTAT_EMPTY
            End If

         Case clsChapDirs.menuStatsCol.Value
            If mintSumLearned > 0 Then
               If vWinOpt.mblnFiltValFromLearned And (gShow.Filter_StatCol(clsChapDirs.menuStatsCol.LearnedCount) Or gShow.Filter_StatCol(clsChapDirs.menuStatsCol.LearnedPerc)) Then
                  ' Integer division: a smiley sum of 130 over 2 learned entries shows 65%.
                  intVal = mintSumSmiley \ mintSumLearned
               Else
                  intVal = mintSumSmiley \ mintSumEntry
               End If
               rcolBFCol = vDirStyles.ColorOfVal(intVal, vWinOpt.mshoFiltColorScale)
               Return CultStr(intVal) & "%"
            Else
               Return mstrSTAT_EMPTY
            End If

         Case clsChapDirs.menuStatsCol.Age
            If mintSumLearned <> 0 Then
               ' Average age per learned entry, clamped to 0..9999 before coloring and display.
               intVal = MinMaxInt(mintSumAge \ mintSumLearned, 0, 9999)
               rcolBFCol = vDirStyles.ColorOfDate(intVal, vWinOpt.mshoFiltColorScale)
               Return CultStr(intVal)
            Else
               Return mstrSTAT_EMPTY
            End If

         Case Else
            Return ""
      End Select
   End Function
   Friend Function Text(ByVal veintCol As clsChapDirs.menuStatsCol, ByVal vintIEntry As Integer, ByVal vintEntryValue As Integer,
                         ByVal vintEntryAge As Integer, ByVal vintEntryUnitCount As Integer, ByVal vWinOpt As clsWinOpt,
                         ByVal vDirStyles As clsDirStyles, ByRef rcolBFCol As System.Drawing.Color) As String
      ' ------------------------------------------------------------------------------------------------
      ' get text and background forecolor for one fileDir entry of this chapDir,
      ' also background forecolor
      ' ------------------------------------------------------------------------------------------------
      Dim intVal As Integer
      rcolBFCol = Nothing

      ' Uses the entry's own values: the learned columns show only + or -, and unit count, value
      ' and age show -- unless the entry has units or is learned.
      Select Case veintCol
         Case clsChapDirs.menuStatsCol.VocCount
            Return ""   ' no vocable count on an entry

         Case clsChapDirs.menuStatsCol.LearnedCount
            Return IIfStr(vintEntryValue > 0, "+", "-")

         Case clsChapDirs.menuStatsCol.LearnedPerc
            Return IIfStr(vintEntryValue > 0, "+", "-")

         Case clsChapDirs.menuStatsCol.UnitCount
            If vintEntryUnitCount > 0 Then
               Dim dblVal As Single = vintEntryUnitCount
               rcolBFCol = vDirStyles.ColorOfUnitCount(dblVal, vWinOpt.mshoFiltColorScale)
               Return Trim(CultStr(dblVal, 0))
            Else
               Return mstrSTAT_EMPTY
            End If

         Case clsChapDirs.menuStatsCol.Value
            If vintEntryValue > 0 Then
               intVal = vintEntryValue
               rcolBFCol = vDirStyles.ColorOfVal(intVal, vWinOpt.mshoFiltColorScale)
               Return CultStr(intVal) & "%"
            Else
               Return mstrSTAT_EMPTY
            End If

         Case clsChapDirs.menuStatsCol.Age
            If vintEntryValue > 0 Then
               intVal = MinMaxInt(vintEntryAge, 0, 9999)
               rcolBFCol = vDirStyles.ColorOfDate(intVal, vWinOpt.mshoFiltColorScale)
               Return CultStr(intVal)
            Else
               Return mstrSTAT_EMPTY
            End If

         Case Else
            Return ""
      End Select
   End Function

   ''' <summary>
   ''' Returns cut positions in intCutLen(1) and (2), counted in characters of the whole text. Entry
   ''' 0 is the directory name; any other entry is an item in language vintCurLang. A cached first
   ''' cut of 0 or more is returned at once; otherwise the text is measured, cut line by line, and
   ''' the result stored.
   ''' </summary>
   Friend Function CalcCutLen(ByVal vstrCurText As String, ByVal vintIEntry As Integer, ByVal vintCurLang As Integer, ByVal vintCurInset As Integer,
                              ByVal vintTextOffset_px As Integer, ByVal vintFlagWidth As Integer, ByVal vintAddWidth As Integer, ByVal vstrAndSoOn As String,
                              ByVal vTextRenderer As clsTextRenderer, ByVal vVF As clsVF, ByVal vParentChapDirs As clsChapDirs) As Integer()
      Const intLINES_PER_ENTRY = 1
      Dim i As Integer
      Dim intCurWidth As Integer, intNCurLine As Integer
      Dim intCutLen() As Integer = New Integer(2) {}
      Dim strCurLine As String, intCurLinePixLen As Integer
      Dim strNewLine As String = Nothing
      Dim intNewLinePixLen As Integer
      Dim intPos As Integer

      If vintIEntry = 0 Then
         intCutLen(1) = mintNameCutLen1
         intCutLen(2) = mintNameCutLen2
      Else
         intCutLen(1) = mshoItemCutLen(vintCurLang - 1, vintIEntry)
         intCutLen(2) = -1
      End If
      If intCutLen(1) >= 0 Then Return intCutLen

      ' .. 1: name width
      ' (for chapDir) name width
      If vintIEntry = 0 Then
         ' Names under a FileDir type parent may take two lines; everything else takes one.
         intNCurLine = IIfInt(vParentChapDirs.Type = clsChapDirs.menuDirType.FileDir, 2, 1)
         ' chapDirs names do not depend on vintCurLang, always use vintCurLang = 1
         If mintNameWidth_px = -1 Then
            mintNameWidth_px = vTextRenderer.Width(vstrCurText)
         End If
         intCurWidth = mintNameWidth_px
         ' .. or: (for items) item width
      Else
         intNCurLine = intLINES_PER_ENTRY
         If mshoItemWidth_px(vintCurLang - 1, vintIEntry) = -1 Then
            mshoItemWidth_px(vintCurLang - 1, vintIEntry) = MinMaxInt(vTextRenderer.Width(vstrCurText), 0, 32767)
         End If
         intCurWidth = mshoItemWidth_px(vintCurLang - 1, vintIEntry)
      End If
      ' .. 2..len(): cut len of next line
      ' (one loop for chapDir only, up to 3 loops if item has more than intLINES_PER_ENTRY lines)
      strCurLine = vstrCurText
      For i = 1 To intNCurLine
         ' This is how many pixels the line overshoots the directory width, counting insets, extra
         ' width, text width and flag width. A value of 0 or less means the whole text fits, and
         ' its full length becomes the cut.
         intCurLinePixLen = vintCurInset + clsChapDirs.intEXTRA_FILE_DIR_LINE_INSET(i) + vintAddWidth + intCurWidth +
            vintFlagWidth - vParentChapDirs.DirWidth_px
         If intCurLinePixLen <= 0 Then
            intCutLen(i) = Len(vstrCurText)
            Exit For
         End If
         ' The last line also needs room for the and-so-on suffix. When the overshoot exceeds the
         ' whole line's width, the cut is 0.
         If i = intNCurLine Then intCurLinePixLen = intCurLinePixLen + vTextRenderer.Width(vstrAndSoOn)
         If intCurWidth < intCurLinePixLen Then
            intCutLen(i) = 0
            Exit For
         End If
         ' For example, a 250 px text with a 10 px inset, no extra inset or width, a 16 px flag
         ' and a 200 px directory overshoots by 76 px. A 12 px suffix on the last line raises this
         ' to 88 px of trailing text to remove.
         intCutLen(i) = CalcCutLen(vstrCurText, intCurWidth, strCurLine, intCurLinePixLen, vTextRenderer)
         ' .. cut at last newline
         ' call for chapDir only
         If i = intNCurLine Then Exit For

         If intCutLen(i) > 0 Then
            Dim iStart As Integer = intCutLen(i)
            If iStart > 1 And iStart >= Len(vstrCurText) - 1 Then iStart -= 1
            ' When another line follows, the cut moves back to the nearest multiline separator
            ' FirstInstrRev finds. This happens only if that separator lies beyond the previous
            ' line's cut, and intCutLen(0) is 0 for the first line.
            strNewLine = FirstInstrRev(vstrCurText, clsChapDirs.strFILE_DIR_MULTILINE_SEP_CHARS, iStart, intPos)
            If intPos > intCutLen(i - 1) Then
               intCutLen(i) = intPos
            End If
         End If
         ' The next line is the remainder after the cut. Since it is a suffix of the whole text,
         ' the next cut computed from it is still a position in the whole text.
         strCurLine = Mid(vstrCurText, intCutLen(i) + 1)
         intCurWidth = vTextRenderer.Width(strCurLine)
      Next i

      ' store result
      If vintIEntry = 0 Then
         mintNameCutLen1 = intCutLen(1)
         mintNameCutLen2 = intCutLen(2)
      Else
         ' Only the first cut is stored for items, clamped to 0..32767 to fit the Short cache.
         mshoItemCutLen(vintCurLang - 1, vintIEntry) = MinMaxInt(intCutLen(1), 0, 32767)
      End If
      Return intCutLen
   End Function
   ''' <summary>
   ''' Finds how many trailing characters of the current line must go to remove at least
   ''' vintPixAim_px pixels. It interpolates between a bound known to be narrower (intPos1
   ''' characters, starting at 0) and one at least as wide (intPos2, starting at the whole line). It
   ''' stops on an exact width match or when the bounds are adjacent.
   ''' </summary>
   Private Function CalcCutLen(ByVal vstrCurText As String, ByVal vintCurTextWidth As Integer, ByVal vstrCurLine As String,
                               ByVal vintPixAim_px As Integer, ByVal vTextRenderer As clsTextRenderer) As Integer
      Dim intPos As Integer
      Dim intPos1 As Integer = 0, intPos2 As Integer, intPix1_px As Integer = 0, intPix2_px As Integer
      Dim intPix_px As Integer

      ' .. initialize
      intPos2 = Len(vstrCurLine)
      intPix2_px = vintCurTextWidth
      Do
         ' For example, a 40-character, 250 px line with an 88 px aim first tries 14 characters.
         ' If they measure 90 px, 14 becomes the upper bound and the next guess is clamped to 13.
         ' If 13 measure 84 px the bounds are adjacent, giving 40 - 14 = 26 when the line is the
         ' whole text.
         intPos = intPos1 + CInt((intPos2 - intPos1) * (vintPixAim_px - intPix1_px) / (intPix2_px - intPix1_px))
         ' range check
         intPos = MinMaxInt(intPos, intPos1 + 1, intPos2 - 1)
         intPix_px = vTextRenderer.Width(Microsoft.VisualBasic.Right(vstrCurLine, intPos))
         Select Case intPix_px
            Case Is < vintPixAim_px
               intPos1 = intPos
               intPix1_px = intPix_px
            Case Is > vintPixAim_px
               intPos2 = intPos
               intPix2_px = intPix_px
            Case vintPixAim_px
               intPos2 = intPos
               intPix2_px = intPix_px
               Exit Do
         End Select
      Loop While Math.Abs(intPos2 - intPos1) > 1
      ' Everything before the removed trailing characters is kept, counted from the start of the
      ' whole text.
      CalcCutLen = Len(vstrCurText) - intPos2
   End Function

End Class
