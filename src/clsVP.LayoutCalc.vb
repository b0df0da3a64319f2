' Measures the pre-print entries in pixels (text runs, media symbols and embedded pictures), loads
' and sizes the pictures, and splits table width among columns. It also pads fill-in gaps, shifts
' table cells down for their vertical insets and reverses right-to-left runs. The shared state is
' the mPrePrin array, whose mintLayoutWidth_px is negative until an entry is measured, and the
' 1-based mImage cache keyed by media text. The mPrinCol, mPrin, mPrinPar and mPrinLin arrays are
' shared as well. LayoutLoadImages must fill mImage before LayoutCalcEmbeddedPicSize or
' LayoutImage can find a picture, and both size calculators measure text through LayoutSetPrinSty.
Option Strict Off
Option Explicit On

Imports Vokabeltrainer.modMain
Imports Vokabeltrainer.modCommonVar
Imports Vokabeltrainer.modCommonControl

Partial Friend Class clsVP

  ''' <summary>
  ''' Media and symbol icon height as a fraction of the text line height: a 20 px line gives a 16 px
  ''' icon, until the 320 px limit in LayoutSetPrinSty applies.
  ''' </summary>
  Private Const msngMED_ICON_HEIGHT_FAC As Single = 0.8!

  '
  '
  '
  '
  '
  '
#Region "PrePrin: Present Presentation Horizontally"
  '
  '
#End Region
#Region "Prin: Printable Entity"
  '
  '
  '
  '
  '
#End Region
#Region "Calculate New Layout: Individual Entries"
  '
  Private Sub LayoutCalcEmbeddedPicSize(ByVal vintWide As Integer, ByVal vintHigh As Integer, ByVal vblnOnPrinter As Boolean, ByVal vsngIParaFact As Single, ByVal vColors As clsColors, ByVal vsngDpiFacX As Single, ByVal vsngDpiFacY As Single, ByVal vTextRenderer As clsTextRenderer)
    '
    If Not mLayoutPicStyle.mblnPicEmbedded Then Exit Sub
    ' Estimates how much height the text of each paragraph will take, gives the pictures what is
    ' left of vintHigh, and then copies each picture's display size into its pre-print entry. It
    ' does nothing unless pictures are embedded and LayoutLoadImages has cached at least one
    ' image.
    If mintNImage <= 0 Then Exit Sub
    '
    Dim lintNPar As Integer
    Dim lblnParHasPic() As Boolean
    Dim lblnParHasText() As Boolean
    Dim lintParMaxHeight() As Integer
    Dim lintParMaxAscent() As Integer
    Dim lintParMaxDescent() As Integer
    Dim lintParSumWidth() As Integer
    '
    Dim lintRow As Integer
    Dim lintCol As Integer
    '
    Dim lintIPP As Integer
    Dim lMask As clsPrinStyMask
    Dim lPrinSty As clsPrinSty
    Dim lPrePrin As clsPrePrin
    '
    Dim lintNRow As Integer
    Dim lintHeight As Integer
    Dim lsngIPFact As Single
    '
    Dim lImage As clsVPImage
    '
    '
    For lintIPP = 1 To mintNPrePrin
      ' Paragraph numbers are used directly as array indexes, so the arrays below run from 0 to
      ' the highest paragraph number found.
      lintNPar = MaxInt(lintNPar, mPrePrin(lintIPP).mintPar)
    Next lintIPP
    '
    ReDim lblnParHasText(lintNPar)
    ReDim lblnParHasPic(lintNPar)
    ReDim lintParMaxHeight(lintNPar)
    ReDim lintParMaxAscent(lintNPar)
    ReDim lintParMaxDescent(lintNPar)
    ReDim lintParSumWidth(lintNPar)
    '
    lMask = New clsPrinStyMask
    lPrinSty = New clsPrinSty(mStys, lMask, vColors, mintScaleAdd)
    '
    For lintIPP = 1 To mintNPrePrin
      '
      lPrePrin = mPrePrin(lintIPP)
      '
      If lPrePrin.IsPic(mLayoutPicStyle) Then
        '
        lblnParHasPic(lPrePrin.mintPar) = True
        '
      Else
        '
        lblnParHasText(lPrePrin.mintPar) = True
        '
        lPrinSty.Calc(Nothing, lPrePrin, mStys, mintScaleAdd, lMask, vColors)
        '
        If lPrePrin.mintLayoutWidth_px < 0 Then
          ' A negative width means the entry has not been measured yet; LayoutSetPrinSty measures
          ' it and any following unmeasured entries whose style matches the mask.
          LayoutSetPrinSty(lPrinSty, vTextRenderer, lintIPP, vblnOnPrinter, lMask)
        End If
        '
        If Not String.IsNullOrEmpty(lPrePrin.mstrText) Then
          '
          lintParMaxHeight(lPrePrin.mintPar) = MaxInt(lintParMaxHeight(lPrePrin.mintPar), lPrePrin.mintLayoutHeight_px + 1)
          ' Only non-empty text counts here, so a paragraph holding only pictures keeps zero
          ' height and width. Height and descent carry one extra pixel of padding.
          lintParMaxAscent(lPrePrin.mintPar) = MaxInt(lintParMaxAscent(lPrePrin.mintPar), lPrePrin.mintLayoutAscent_px)
          lintParMaxDescent(lPrePrin.mintPar) = MaxInt(lintParMaxDescent(lPrePrin.mintPar), lPrePrin.mintLayoutDescent_px + 1)
          lintParSumWidth(lPrePrin.mintPar) += lPrePrin.mintLayoutWidth_px
          '
        End If
        '
      End If
      '
    Next lintIPP
    '
    For lintRow = 0 To lintNPar
      ' The tallest ascent and the deepest descent can come from different entries, so the line
      ' height is at least their sum.
      lintParMaxHeight(lintRow) = MaxInt(lintParMaxHeight(lintRow), lintParMaxAscent(lintRow) + lintParMaxDescent(lintRow))
    Next lintRow
    '
    For lintRow = 0 To lintNPar
      If vintWide <= 0 Then
        lintNRow = 1
      Else
        If lintParSumWidth(lintRow) < vintWide Then
          lintNRow = 1
        Else
          ' Estimated wrapped row count, using only 90% of the width to allow for line-break
          ' waste: a sum of 2500 at width 1000 gives 2500/900 + 0.999 = 3.777, so 3 rows.
          lintNRow = MaxInt(Int(lintParSumWidth(lintRow) / (vintWide * 0.9) + 0.999), 1)
        End If
      End If
      lintHeight = lintParMaxHeight(lintRow)
      If lintRow = lintNPar Then
        lsngIPFact = 1
      Else
        ' The paragraph spacing factor applies only when a real paragraph break follows; the last
        ' paragraph, or one followed by a plain line break, uses factor 1.
        If Not mblnPrinParIsPrecededByBrOnly Is Nothing Then
          If mblnPrinParIsPrecededByBrOnly(lintRow + 1) Then
            lsngIPFact = 1
          Else
            lsngIPFact = vsngIParaFact
          End If
        Else
          lsngIPFact = vsngIParaFact
        End If
      End If
      ' For example, a 20 px line, 3 rows and factor 1.5 give 60 + 10 = 70 px; the Single result
      ' is converted back to Integer on assignment.
      lintParMaxHeight(lintRow) = lintHeight * lintNRow + lintHeight * (lsngIPFact - 1)
      If lblnParHasPic(lintRow) And lblnParHasText(lintRow) Then
        ' In a paragraph mixing pictures and text, one line height is taken back out of the
        ' estimate.
        lintParMaxHeight(lintRow) = lintParMaxHeight(lintRow) - lintHeight
      End If
    Next lintRow
    '
    lintNRow = vintHigh - 1
    ' Height left for pictures: with PicAvoidVsb each text paragraph subtracts its estimated
    ' height, so the pictures fit without a scroll bar. Otherwise each paragraph costs only 1 px.
    For lintRow = 0 To lintNPar
      If mLayoutPicStyle.mblnPicAvoidVsb And lblnParHasText(lintRow) Then
        lintNRow = lintNRow - lintParMaxHeight(lintRow)
      Else
        lintNRow = lintNRow - 1
      End If
    Next lintRow
    If lintNRow <= 0 Then
      ' If the text alone already fills the height, the pictures fall back to the full height,
      ' less one pixel.
      lintNRow = vintHigh - 1
    End If
    '
    For lintCol = 1 To mintNImage
      ' Every cached image is sized against the same width and the remaining height, whatever
      ' paragraph it sits in.
      mImage(lintCol).CalcSize(mLayoutPicStyle, vintWide, lintNRow, vsngDpiFacX, vsngDpiFacY)
    Next lintCol
    '
    For lintIPP = 1 To mintNPrePrin
      lPrePrin = mPrePrin(lintIPP)
      If lPrePrin.IsPic(mLayoutPicStyle) Then
        lImage = LayoutImage(lPrePrin.mVMedElem)
        If Not lImage Is Nothing Then
          With lPrePrin
            .mintLayoutWidth_px = lImage.mintDisplayWidth_px
            .mintLayoutHeight_px = lImage.mintDisplayHeight_px
            ' The full picture height counts as ascent with no descent, so a picture stands on the
            ' text baseline.
            .mintLayoutAscent_px = lImage.mintDisplayHeight_px
            .mintLayoutDescent_px = 0
          End With
        End If
      End If
    Next lintIPP
    '
  End Sub

  ''' <summary>
  ''' Loads each picture referenced by a picture entry into the mImage cache, once per key. Files
  ''' come from the picture source of the entry's language, copied into the temp path. Entries with
  ''' no file or an invalid image stay uncached, and LayoutImage returns Nothing for them.
  ''' </summary>
  Private Sub LayoutLoadImages()
    '
    Dim lintIPP As Integer
    Dim lblnFound As Boolean
    Dim lintRow As Integer
    Dim lImage As clsVPImage
    '
    Dim lstrKey As String
    Dim lstrFile As String
    '
    With mVEntry
      For lintIPP = 1 To mintNPrePrin
        '
        With mPrePrin(lintIPP)
          '
          If Not .IsPic(mLayoutPicStyle) Then
            '
            ' LayoutSetPrinStyle did the work for us, before: Already loaded?
            ' => Nothing to do
            ' => Not loaded? => try to load, create new object
            '
          Else
            '
            lstrKey = .mVMedElem.mstrText
            '
            ' Already loaded?
            '
            lblnFound = False
            For lintRow = 1 To mintNImage
              ' Keys compare as exact strings, so an image appended earlier in this loop is found
              ' again and loaded only once.
              If mImage(lintRow).mstrKey = lstrKey Then
                lblnFound = True
                Exit For
              End If
            Next lintRow
            '
            If Not lblnFound Then
              '
              '
              ' The pic is not yet loaded => try to load
              '
              lstrFile = mMedPicSources(mVEntry.mintILang).GetFile(lstrKey, mstrTempPath, clsMediaTypeSources.menuAudioFormat.LeaveUnchanged, Nothing, clsMediaTypeSources.menuAllowSources.All)
              If String.IsNullOrEmpty(lstrFile) Then
                '
                ' Nothing to do, will result in orange (?) question marks
                '
              Else
                ' Only a valid image is cached; an invalid one is loaded again for each later
                ' entry with the same key.
                lImage = New clsVPImage(lstrKey, lstrFile)
                If lImage.IsValid Then
                  mintNImage += 1
                  ' mImage is 1-based, and slot 0 is never filled by this method.
                  ReDim Preserve mImage(mintNImage)
                  mImage(mintNImage) = lImage
                End If
              End If
            End If
            ' done with except
          End If
          ' done with IsPic
        End With
        ' done with mPrePrin(lintIPP)
      Next lintIPP
      ' done with VEntry
    End With
    '
  End Sub

  ''' <summary>
  ''' Linear search of the cache for the image whose key equals the media element's text. It returns
  ''' the first match, skipping empty slots, and Nothing when the cache is empty or holds no match.
  ''' </summary>
  Private Function LayoutImage(ByVal vVMedElem As clsVMedElem) As clsVPImage
    '
    Dim lintCol As Integer
    Dim lImage As clsVPImage
    '
    If mintNImage = 0 Then
      LayoutImage = Nothing
      Exit Function
    End If
    '
    For lintCol = 1 To mintNImage
      If Not mImage(lintCol) Is Nothing Then
        If mImage(lintCol).mstrKey = vVMedElem.mstrText Then
          lImage = mImage(lintCol)
          Exit For
        End If
      End If
    Next lintCol
    '
    Return lImage
    '
  End Function

  ''' <summary>
  ''' Ends a layout pass. On failure it zeroes the counts of prins, columns, tables, paragraphs,
  ''' lines and gaps, the heights and the scale offset, so nothing is drawn. Painting is switched on
  ''' in either case.
  ''' </summary>
  Private Sub LayoutResult(ByVal vblnSuccessful As Boolean)
    '
    If Not vblnSuccessful Then
      mintNPrin = 0
      mintNPrinCol = 0
      mintNPrinTab = 0
      mintNPrinPar = 0
      mintNPrinLin = 0
      mintNPrinGap = 0
      mblnUseVsb = False
      mintPicHeight = mintPicHeight
      mintTotalHeight = 0
      mintCurTop = 0
      mblnVsbMade = False
      mintScaleAdd = 0
    End If
    '
    mblnAllowPaint = True
    '
  End Sub

  ''' <summary>
  ''' Measures entry vintIPP with the style's font and then goes on measuring the unmeasured entries
  ''' that follow it while vCurMask matches them, so one font setup serves a whole run. The
  ''' renderer's font is set first even when the entry is already measured, which lets callers rely
  ''' on it afterwards. The result is always True.
  ''' </summary>
  Private Function LayoutSetPrinSty(ByVal vPrinStyAct As clsPrinSty, ByVal vTextRenderer As clsTextRenderer, _
    ByVal vintIPP As Integer, ByVal vblnOnPrinter As Boolean, ByVal vCurMask As clsPrinStyMask) As Boolean
    '
    Dim vintIPPStart As Integer
    Dim lFamily As FontFamily
    Dim lintEmHeight As Integer
    Dim lintPosOffset As Integer
    Dim lintHeight As Integer
    Dim lintAscent As Integer
    Dim lintDescent As Integer
    Dim lintLineSpacing As Integer
    Dim lintWordSpacing As Integer
    '
    Dim lblnSameAsPrevious As Boolean
    Dim lintPar As Integer
    Dim lintIPP As Integer
    Dim lintSearchIPPMax As Integer
    '
    '
    With vTextRenderer
      .Font = vPrinStyAct.ToFont(False)
    End With
    '
    With mPrePrin(vintIPP)
      '
      If .mintLayoutWidth_px >= 0 Then
        '
        LayoutSetPrinSty = True
        ' An entry that was already measured keeps its sizes; only the renderer font changes.
        Exit Function
        '
      End If
      '
      vintIPPStart = vintIPP
      '
      lFamily = vTextRenderer.Font.FontFamily
      lintEmHeight = CInt(lFamily.GetEmHeight(vTextRenderer.Font.Style))
      lintHeight = vTextRenderer.FontHeight
      '
      Dim lsngFontheight As Single = vTextRenderer.Font.Size
      ' The family metrics are in design units, so dividing by the em height and multiplying by
      ' the font size converts them to font units. For example, line spacing 2355 and em 2048 at
      ' 12 gives 14.
      lintLineSpacing = CInt(lFamily.GetLineSpacing(vTextRenderer.Font.Style) / lintEmHeight * lsngFontheight)
      Dim lsngFact As Single
      If vTextRenderer.Font.Unit = Drawing.GraphicsUnit.Pixel Then
        lsngFact = 1.0!
      Else
        ' For a point-sized font, the ratio of the renderer's pixel height to the line spacing
        ' converts font units to pixels: a 19 px height over a spacing of 14 gives about 1.357.
        lsngFact = lintHeight / lintLineSpacing
        If vTextRenderer.Font.Unit <> Drawing.GraphicsUnit.Point Then
          UnexpectedCase("")
        End If
      End If
      '
      lintAscent = CInt(lFamily.GetCellAscent(vTextRenderer.Font.Style) / lintEmHeight * lsngFontheight * lsngFact)
      ' The descent is whatever is left of the pixel height after the ascent, so the two always
      ' add up to the line height exactly.
      lintDescent = lintHeight - lintAscent

      With mPrePrin(vintIPP)
        .mintLayoutHeight_px = lintHeight
        .mintLayoutAscent_px = lintAscent
        .mintLayoutDescent_px = lintDescent
      End With
      '
      Do
        '
        With mPrePrin(vintIPP)
          If .IsSymbol Then
            '
            Dim lintMedTypeHeight_px As Integer
            ' Up to 320 px the icon is 80% of the line height. For taller lines it shrinks to 2/3
            ' (media) or 3/4 (inflection, phrase) of that, but not below 320: a 500 px line gives
            ' a media icon of max(320, 267) = 320.
            If lintHeight * msngMED_ICON_HEIGHT_FAC <= 320 Then
              lintMedTypeHeight_px = CInt(lintHeight * msngMED_ICON_HEIGHT_FAC)
            Else
              Select Case .meintCont
              Case menuCont.SymbolMed
                lintMedTypeHeight_px = MaxInt(320, CInt(lintHeight * msngMED_ICON_HEIGHT_FAC * 2 / 3))
              Case menuCont.SymbolInf
                lintMedTypeHeight_px = MaxInt(320, CInt(lintHeight * msngMED_ICON_HEIGHT_FAC * 3 / 4))
              Case menuCont.SymbolPhr
                lintMedTypeHeight_px = MaxInt(320, CInt(lintHeight * msngMED_ICON_HEIGHT_FAC * 3 / 4))
              End Select
            End If
            '
            Dim lintDescent_px As Integer
            Dim lbmpImage As Image = Nothing
            Select Case .meintCont
            Case menuCont.SymbolMed
              Select Case .meintMedTypeView
              Case genuMTView.Aud
                lbmpImage = My.Resources.MedTypeAud
              Case genuMTView.Pic
                lbmpImage = My.Resources.MedTypePic
              Case genuMTView.Vid
                lbmpImage = My.Resources.MedTypeVid
              Case genuMTView.Txt
                lbmpImage = My.Resources.MedTypeTxt
              Case genuMTView.PhoHAPI
                lbmpImage = My.Resources.MedTypePho
              Case genuMTView.PhoIPA
                lbmpImage = My.Resources.MedTypePho
              End Select
            Case menuCont.SymbolInf
              lbmpImage = MedTypeInf
            Case menuCont.SymbolPhr
              lbmpImage = My.Resources.MedTypePhr
            End Select
            '
            Dim lsngSymbolAspectRatio As Single
            lsngSymbolAspectRatio = 1
            If Not lbmpImage Is Nothing Then
              If lbmpImage.Height > 0 Then
                lsngSymbolAspectRatio = lbmpImage.Width / lbmpImage.Height
                ' Audio and phonetic media icons are widened by 1.4 only when a non-symbol entry
                ' follows them, not when they are last or sit beside another symbol.
                If vintIPP < mintNPrePrin Then
                  If Not mPrePrin(vintIPP + 1).IsSymbol Then
                    If .meintCont = menuCont.SymbolMed And .meintMedTypeView = modMain.genuMTView.Aud Then
                      lsngSymbolAspectRatio *= 1.4!
                      '# make audio MedType-Icon a little bit bigger
                    ElseIf .meintCont = menuCont.SymbolMed And (.meintMedTypeView = modMain.genuMTView.PhoIPA Or .meintMedTypeView = modMain.genuMTView.PhoHAPI) Then
                      lsngSymbolAspectRatio *= 1.4!
                      '# make phonetic MedType-Icon a little bit bigger
                    End If
                  End If
                End If
              End If
            End If
            '
            ' Set all values
            '
            If lintMedTypeHeight_px <= lintAscent Then
              lintDescent_px = 0
            Else
              ' An icon no taller than the ascent sits on the baseline. A taller one hangs below
              ' it by at most the font descent: with ascent 15 and descent 4, a 17 px icon gets
              ' descent 2 and ascent 15.
              lintDescent_px = MinInt(lintMedTypeHeight_px - lintAscent, lintDescent)
            End If
            '
            With mPrePrin(vintIPP)
              ' The width follows from the height and the bitmap's aspect ratio; with no bitmap or
              ' zero height the icon is square.
              .mintLayoutWidth_px = CInt(lintMedTypeHeight_px * lsngSymbolAspectRatio)
              .mintLayoutHeight_px = lintMedTypeHeight_px
              .mintLayoutAscent_px = lintMedTypeHeight_px - lintDescent_px
              .mintLayoutDescent_px = lintDescent_px
            End With
            '
          Else
            '
            ' Set all values
            '
            With mPrePrin(vintIPP)
              ' Text entries take the shared line metrics and their own rendered width.
              .mintLayoutWidth_px = vTextRenderer.Width(.mstrText)
              .mintLayoutHeight_px = lintHeight
              .mintLayoutAscent_px = lintAscent
              .mintLayoutDescent_px = lintDescent
            End With
            '
          End If
          '
          .mintLayoutSpaceWidth_px = vTextRenderer.Width(" ")
          '
        End With
        '
        lblnSameAsPrevious = False
        If vblnOnPrinter Then
          ' On a printer the look-ahead is limited to 20% of all entries (at least 2); on screen
          ' it may run to the end.
          lintSearchIPPMax = CInt(0.2 * mintNPrePrin)
        Else
          lintSearchIPPMax = mintNPrePrin
        End If
        If lintSearchIPPMax < 2 Then
          lintSearchIPPMax = 2
        End If
        '
        Do While vintIPP < mintNPrePrin And vintIPP - vintIPPStart <= lintSearchIPPMax And Not lblnSameAsPrevious
          '
          vintIPP = vintIPP + 1
          ' The next entry is measured in the next outer pass only if it is still unmeasured and
          ' matches the style mask; otherwise the run ends.
          lblnSameAsPrevious = True
          '
          With mPrePrin(vintIPP)
            If .mintLayoutWidth_px >= 0 Then
              lblnSameAsPrevious = False
            ElseIf Not vCurMask.Matches(mPrePrin(vintIPP)) Then
              lblnSameAsPrevious = False
            End If
          End With
          '
        Loop
        '
      Loop While lblnSameAsPrevious
      '
    End With
    '
    LayoutSetPrinSty = True
    '
  End Function
  '
  Private Sub LayoutCalcNewTableWidths(ByVal vintWide As Integer, ByVal vPrinTab As clsPrinTab, _
    ByVal vintPrePrinMin As Integer, ByVal vintPrePrinMax As Integer, ByVal vCell As clsVPLayoutCell, _
    ByVal vintCurColOffset As Integer)
    '
    ' fill-ins are fixed in width here !!!
    '
    Dim lblnIsFillIn As Boolean
    ' Derives each table column's width and left position from its content, using pre-print
    ' entries vintPrePrinMin to vintPrePrinMax and columns offset by vintCurColOffset. Columns
    ' whose widest cell fits their share get exactly that width. Narrow columns get an equal small
    ' width, and the remaining columns split what is left in proportion to their average cell
    ' width.
    Dim lblnLoopAgain As Boolean
    Dim lintCol As Integer
    Dim lPrinCol As clsPrinCol
    Dim lintPrinColAbs As Integer
    Dim lintTabWidSum As Integer
    Dim lintTabParLeft As Integer
    Dim lintTabParStart As Integer
    Dim lintAvgPrinWidth As Integer
    Dim lintCurCol As Integer
    Dim lintCurPar As Integer
    Dim lintNWidthFix As Integer
    '
    Dim lintIPP As Integer
    Dim lPrePrin As clsPrePrin
    Dim lPrinCur As clsPrinCol
    '
    Dim lintMinIPP As Integer
    Dim lintMaxIPP As Integer
    Dim lintCurRowMinIPP As Integer
    Dim lintCurRowMaxIPP As Integer
    '
    Dim lintPrinAvgExtraSum As Integer
    Dim lintPrinAvgExtraFac As Integer
    '
    lintMinIPP = vintPrePrinMin
    lintMaxIPP = vintPrePrinMax
    '
    ' Get sums of widths for all columns
    ' this ignores fixed tabs completely,
    ' but so we do not include the gap for this column
    ' => Result is much nicer and more predictable
    '
    For lintIPP = lintMinIPP To lintMaxIPP
      ' Each entry's width is counted with the cell's left and right insets plus one pixel.
      lintAvgPrinWidth = mPrePrin(lintIPP).mintLayoutWidth_px
      lintAvgPrinWidth = lintAvgPrinWidth _
        + (vCell.InsetLeftAndRight + 1)
      lintCurCol = mPrePrin(lintIPP).mintCol
      lintCurPar = mPrePrin(lintIPP).mintPar
      lintPrinColAbs = vintCurColOffset + lintCurCol
      ' Makes sure mPrinCol reaches the absolute column index before it is used.
      ReDimPrinCol(lintPrinColAbs)
      '
      If lintCurCol > vPrinTab.mintCols Then
        ' might be ok, has this been calculated already ?
        For lintCol = vPrinTab.mintCols + 1 To lintCurCol
          With mPrinCol(vintCurColOffset + lintCol)
            .Clear()
            ' New columns start with width -1, so the first paragraph number met there, even 0,
            ' starts a new cell.
            .mintWidth = -1
            .mintWidthAvg = 0
            .mintWidthMax = 0
            .mblnFixTab = True
          End With
        Next lintCol
        vPrinTab.mintCols = lintCurCol
      End If
      '
      lPrinCur = mPrinCol(lintPrinColAbs)
      With lPrinCur
        .mintWidthSum = .mintWidthSum + lintAvgPrinWidth
        ' During this loop mintWidth holds the last paragraph number seen, and mintWidthAvg the
        ' running width of the current cell. A new paragraph pushes that running width into
        ' mintWidthMax and counts one more cell.
        If lintCurPar > .mintWidth Then
          If .mintWidthAvg > .mintWidthMax Then
            .mintWidthMax = .mintWidthAvg
          End If
          .mintWidth = lintCurPar
          .mintPars = .mintPars + 1
          .mintWidthAvg = 0
        End If
        .mintWidthAvg = .mintWidthAvg + lintAvgPrinWidth
        '
        If mPrePrin(lintIPP).mintFillIn > 0 Then
          ' Any fill-in in a column clears its fixed-tab flag.
          .mblnFixTab = False
        End If
        '
      End With
      '
    Next lintIPP
    '
    For lintCol = 1 To vPrinTab.mintCols
      lPrinCol = mPrinCol(vintCurColOffset + lintCol)
      ' The last cell of each column was never compared with the maximum inside the loop, so it is
      ' compared here.
      If lPrinCol.mintWidthAvg > lPrinCol.mintWidthMax Then
        lPrinCol.mintWidthMax = lPrinCol.mintWidthAvg
      End If
    Next lintCol
    '
    If vPrinTab.mintCols <= 0 Then
      Exit Sub
    End If
    '
    lintTabWidSum = 0
    For lintCol = 1 To vPrinTab.mintCols
      '
      lPrinCol = mPrinCol(vintCurColOffset + lintCol)
      '
      ' average paragraph length in this colum (to avoid empty columns)
      ' does not work good for first columns, which might contain e.g. numbering
      ' only 1 to 4 chars of length and numbers are larger than ',', guess why ;-)
      '
      If lPrinCol.mintPars > 0 Then
        ' The average is the total width per cell (paragraph), not per entry.
        lPrinCol.mintWidthAvg = CInt(lPrinCol.mintWidthSum / lPrinCol.mintPars)
      Else
        lPrinCol.mintWidthAvg = 0
      End If
      '
      With lPrinCol
        lintTabWidSum = lintTabWidSum + .mintWidthAvg
      End With
      '
    Next lintCol
    '
    ' From here look upon true line length
    '
    lintTabParLeft = vintWide - vCell.mintGapX * (vPrinTab.mintCols - 1)
    '
    ' initially not yet substracted
    '
    For lintCol = 1 To vPrinTab.mintCols
      ' From here mintWidth = 0 means the column has no width assigned yet.
      mPrinCol(vintCurColOffset + lintCol).mintWidth = 0
    Next lintCol
    '
    ' Match Max Length
    '
    Do
      lintTabWidSum = 0
      For lintCol = 1 To vPrinTab.mintCols
        With mPrinCol(vintCurColOffset + lintCol)
          If .mintWidth = 0 Then
            lintTabWidSum = lintTabWidSum + .mintWidthAvg
          End If
        End With
      Next lintCol
      If lintTabWidSum = 0 Then Exit Do
      lblnLoopAgain = False
      lintTabParStart = lintTabParLeft
      For lintCol = 1 To vPrinTab.mintCols
        With mPrinCol(vintCurColOffset + lintCol)
          If .mintWidth = 0 Then
            ' Shares in one pass use the width left at the start of that pass. For example, 600 px
            ' with averages 100/200/300 gives shares 100/200/300. A column whose widest cell is 80
            ' is fixed at 80, leaving 520 for the next pass.
            If .mintWidthMax < .mintWidthAvg / lintTabWidSum * lintTabParStart Then
              .mintWidth = .mintWidthMax
              lintTabParLeft = lintTabParLeft - .mintWidth
              lblnLoopAgain = True
            End If
          End If
        End With
      Next lintCol
    Loop While lblnLoopAgain
    '
    ' Match Equal Length
    '
    lintAvgPrinWidth = -1
    Do
      lintTabWidSum = 0
      lintNWidthFix = 0
      For lintCol = 1 To vPrinTab.mintCols
        With mPrinCol(vintCurColOffset + lintCol)
          If .mintWidth = 0 Then
            lintTabWidSum = lintTabWidSum + .mintWidthAvg
            lintNWidthFix = lintNWidthFix + 1
          End If
        End With
      Next lintCol
      If lintNWidthFix = 0 Or lintTabWidSum = 0 Then
        Exit Do
      End If
      If lintAvgPrinWidth < 0 Then
        ' The equal width is computed once, as the remaining width over the open column count plus
        ' 8. For example, 520 px and 2 open columns give 52, and any column whose share is at most
        ' 52 gets 52.
        lintAvgPrinWidth = CInt(lintTabParLeft / (lintNWidthFix + 8))
      End If
      lblnLoopAgain = False
      lintTabParStart = lintTabParLeft
      For lintCol = 1 To vPrinTab.mintCols
        With mPrinCol(vintCurColOffset + lintCol)
          If .mintWidth = 0 Then
            If .mintWidthAvg / lintTabWidSum * lintTabParStart <= lintAvgPrinWidth Then
              .mintWidth = lintAvgPrinWidth
              lintTabParLeft = lintTabParLeft - .mintWidth
              lblnLoopAgain = True
            End If
          End If
        End With
      Next lintCol
    Loop While lblnLoopAgain
    '
    mPrinCol(vintCurColOffset + 1).mintLeft = 0
    '
    For lintCol = 1 To vPrinTab.mintCols
      '
      lPrinCol = mPrinCol(vintCurColOffset + lintCol)
      ' The last equal-width pass assigned nothing, so lintTabWidSum still sums exactly the open
      ' columns; they split the rest proportionally, e.g. 200/500 × 520 = 208.
      If lPrinCol.mintWidth = 0 And lintTabWidSum > 0 Then
        lPrinCol.mintWidth = CInt(lPrinCol.mintWidthAvg / lintTabWidSum * lintTabParLeft)
      End If
      If lintCol > 1 Then
        ' Each column starts one pixel plus the cell gap after the previous column's right edge;
        ' the first column starts at 0.
        lPrinCol.mintLeft = mPrinCol(vintCurColOffset + lintCol - 1).Right _
          + Pix(1) + vCell.mintGapX
      End If
      '
    Next lintCol
    '
  End Sub

  ''' <summary>
  ''' Widens each input or choice fill-in so its gap is at least as wide as its expected answer. A
  ''' fill-in spans consecutive entries with the same fill-in index, and only the last entry of that
  ''' run is widened. The loop reads mPrePrin(1) before checking the count, so at least one
  ''' pre-print entry must exist.
  ''' </summary>
  Private Sub LayoutCalcFillInWidth(ByVal veintCT As genuCT, ByVal vblnOnPrinter As Boolean, ByVal vColors As clsColors, ByVal vTextRenderer As clsTextRenderer)
    '
    ' this sub adapts the fill in width
    '
    Dim lintIPP As Integer
    Dim lMask As clsPrinStyMask
    Dim lPrinSty As clsPrinSty
    '
    Dim lintFIPrinDef As Integer
    Dim lFillIn As clsFillIn
    Dim lintIPPMax As Integer
    Dim lintIPPStart As Integer
    Dim lintIPPHGlo As Integer
    Dim lintIPPH As Integer
    Dim lPrePrin As clsPrePrin
    Dim lintPrinTextLen As Integer
    Dim lintGapLen As Integer
    '
    lMask = New clsPrinStyMask
    lPrinSty = New clsPrinSty(mStys, lMask, vColors, mintScaleAdd)
    '
    lintIPP = 1
    Do
      '
      lintFIPrinDef = mPrePrin(lintIPP).mintFillIn
      If lintFIPrinDef <= 0 Then
        lintIPP = lintIPP + 1
      Else
        '
        ' for each prin with a FillIn
        '
        lFillIn = mFillIns.mFillIn(lintFIPrinDef)
        Select Case lFillIn.meintType
        Case clsFillIn.menuType.Input, clsFillIn.menuType.MultipleChoice, clsFillIn.menuType.LargeChoice
          '
        Case Else
          lintIPP = lintIPP + 1
          Continue Do
        End Select
        '
        ' Get min and max index for this fill in
        '
        lintIPPMax = lintIPP
        Do While lintIPPMax < mintNPrePrin
          ' The run ends at the first entry whose fill-in index differs, or at the last entry.
          If mPrePrin(lintIPPMax + 1).mintFillIn <> lintFIPrinDef Then Exit Do
          lintIPPMax = lintIPPMax + 1
        Loop
        '
        ' simplify code with the fixed min width twice
        '
        lintPrinTextLen = 0
        For lintIPPStart = lintIPP To lintIPPMax
          With mPrePrin(lintIPPStart)
            lPrinSty.Calc(Nothing, mPrePrin(lintIPPStart), mStys, mintScaleAdd, lMask, vColors)
            '
            ' set print style sizes if not yet done
            '
            If (.mintLayoutWidth_px < 0) Or (lintIPPStart = lintIPP) Then
              ' The first entry of the run is always passed in, even if already measured, so the
              ' renderer's font is that entry's style when the gap is measured below.
              LayoutSetPrinSty(lPrinSty, vTextRenderer, lintIPPStart, vblnOnPrinter, lMask)
            End If
            '
            ' adapt to minimum length
            '
            lintPrinTextLen = lintPrinTextLen + .mintLayoutWidth_px
            If lintIPPStart = lintIPP Then
              ' The gap is the width of an even number of "n" characters: an average length of 5
              ' gives 2 × (2 + 1) = 6, and 0 gives 2.
              lintGapLen = vTextRenderer.Width(New String("n"c, 2 * (lFillIn.mintAvgLen \ 2 + 1)))
            End If
            '
          End With
        Next lintIPPStart
        '
        ' store gap len
        '
        With mPrePrin(lintIPPMax)
          ' The measured width is kept before any padding, so the real text width stays known.
          .mintLayoutTrueWidth_px = .mintLayoutWidth_px
        End With
        '
        ' add gaplen to last fill in prin
        '
        If lintPrinTextLen < lintGapLen Then
          With mPrePrin(lintIPPMax)
            .mintLayoutWidth_px = .mintLayoutWidth_px + lintGapLen - lintPrinTextLen
            If .mintLayoutTrueWidth_px = 0 Then
              ' An entry with no measured text gets a single space, so the padded gap still has
              ' text to carry it.
              .mstrText = " "
            End If
          End With
        End If
        ' The fill-in records the width of its last entry, padded or not.
        lFillIn.mintGapLen = mPrePrin(lintIPPMax).mintLayoutWidth_px
        '
        ' next prin which is not a fill in
        '
        lintIPP = lintIPPMax + 1
        '
      End If
      '
    Loop While lintIPP <= mintNPrePrin
    '
  End Sub
  '
#End Region
  ''' <summary>
  ''' Moves prins, lines, paragraphs and the overall Y ranges down to make room for the vertical
  ''' insets of table cells. Prins with a column number above 0 are treated as cell content. The
  ''' offset only grows as the loop goes on, and each prin is moved by the total gathered so far.
  ''' </summary>
  Private Sub LayoutAddCellInsetY(ByVal vCell As clsVPLayoutCell, ByVal vYRange As clsVPLayoutYRange, _
    ByVal vLinYRange As clsVPLayoutLinYRange, ByVal vParYRange As clsVPLayoutParYRange)
    '
    Dim lintAddY As Integer
    Dim lintPrin As Integer
    Dim lintPrinPar As Integer
    Dim lintPrinLin As Integer
    Dim lPrinLast As clsPrin
    Dim lPrin As clsPrin
    Dim lintCurTopAtLastNonEmtyPar As Integer
    '
    lintAddY = 0
    lintPrinPar = 0
    lintPrinLin = 0
    lPrinLast = Nothing
    '
    For lintPrin = 1 To mintNPrin
      '
      lPrin = mPrin(lintPrin)
      '
      If lPrinLast Is Nothing Then
        '
        If lPrin.mintCol > 0 Then
          '
          lPrinLast = lPrin
          ' The first cell prin after non-cell content, or at the start, adds the top inset.
          lintAddY = lintAddY + vCell.mintInsetTop
          '
        End If
        '
      ElseIf lPrin.mintPar <> lPrinLast.mintPar Then
        '
        lintAddY = lintAddY + vCell.mintInsetBottom + vCell.mintGapY
        '
        If lPrin.mintCol > 0 Then
          ' A paragraph change after a cell prin adds the bottom inset and the row gap, plus the
          ' next cell's top inset when the new prin is also in a cell.
          lintAddY = lintAddY + vCell.mintInsetTop
        End If
        '
      ElseIf lPrin.mintCol = lPrinLast.mintCol Then
        '
        If lPrin.mintLin <> lPrinLast.mintLin Then
          If lPrin.mintCol > 0 Then
          End If
          '
        End If
      End If
      '
      lPrin.MoveY(lintAddY)
      '
      If lPrin.mintCol > 0 Then
        ' lPrinLast tracks only cell prins, so after non-cell content the next cell prin is
        ' treated as a fresh start.
        lPrinLast = lPrin
      Else
        lPrinLast = Nothing
      End If
      '
      Do While lintPrinPar < lPrin.mintPar
        lintPrinPar = lintPrinPar + 1
        ' Each paragraph and line record is moved by the offset current at the first prin that
        ' reaches it; paragraphs in cells also grow by both insets.
        mPrinPar(lintPrinPar).MoveY(lintAddY)
        If lPrin.mintCol > 0 Then
          mPrinPar(lintPrinPar).EnlargeY(vCell.mintInsetTop, vCell.mintInsetBottom)
        End If
      Loop
      '
      Do While lintPrinLin < lPrin.mintLin
        lintPrinLin = lintPrinLin + 1
        mPrinLin(lintPrinLin).MoveY(lintAddY)
      Loop
      '
      If lintPrin = mintNPrin Then
        If lPrin.mintCol > 0 Then
          '
          vYRange.MoveY(lintAddY)
          ' After the last prin the outer ranges follow the total offset, with the paragraph range
          ' also covering the bottom inset. If the last prin is not in a cell and no offset was
          ' added, they stay put.
          vParYRange.MoveY(lintAddY + vCell.mintInsetBottom)
          vLinYRange.MoveY(lintAddY)
          '
        ElseIf lintAddY > 0 Then
          '
          vYRange.MoveY(lintAddY)
          vLinYRange.MoveY(lintAddY)
          vParYRange.MoveY(lintAddY + vCell.mintInsetBottom)
          '
        End If
        '
      End If
      '
    Next lintPrin
    '
  End Sub

  ''' <summary>
  ''' Reverses the visual order of right-to-left runs within each line and lays them out again from
  ''' the run's original left edge. At the end every prin may turn its own text.
  ''' </summary>
  Private Sub LayoutTurnHebrew()
    '
    Dim lintPrin As Integer
    Dim lintPrin2 As Integer
    Dim lPrinLost As clsPrin
    '
    Dim lPrin As clsPrin
    Dim lPrin2 As clsPrin
    Dim lblnReverseOrder As Boolean
    Dim lPrinMay As clsPrin
    Dim lintXNext As Integer
    Dim lintLeft As Integer
    Dim lintRight As Integer
    Dim lintPrinWidth As Integer
    Dim lstrText As String
    '
    lintPrin = 1
    Do
      '
      lPrin = mPrin(lintPrin)
      ' Left-to-right prins, inflection symbols and phrase symbols never start a run.
      If Not lPrin.mPrinSty.mblnRightToLeft Or lPrin.meintCont = clsVP.menuCont.SymbolInf Or lPrin.meintCont = clsVP.menuCont.SymbolPhr Then
        lintPrin = lintPrin + 1
      Else
        '
        lintPrin2 = lintPrin
        Do While lintPrin2 < mintNPrin
          lPrin2 = mPrin(lintPrin2 + 1)
          ' A run ends before a change of line, a left-to-right prin, a plain space separator of
          ' the main or additional field, or an inflection or phrase symbol.
          If lPrin2.mintLin <> mPrin(lintPrin).mintLin Then Exit Do
          If Not lPrin2.mPrinSty.mblnRightToLeft Then
            lblnReverseOrder = True ' will be invalidated in most cases !
            lstrText = Trim(lPrin2.mstrText)
            If lstrText = "," OrElse lstrText = ";" OrElse lstrText = ":" _
              OrElse lstrText = "/" OrElse lstrText = "-" OrElse lstrText = "=" _
              OrElse lstrText = "،" Then ' Arabic comma
              ' A lone punctuation mark stays inside the run when the prin after it is
              ' right-to-left again.
              If lintPrin2 + 1 < mintNPrin Then
                lPrinMay = mPrin(lintPrin2 + 2)
                If lPrinMay.mPrinSty.mblnRightToLeft Then
                  lblnReverseOrder = False
                End If
              End If
            End If
            If lblnReverseOrder Then Exit Do
          End If
          Select Case lPrin2.meintCont
          Case menuCont.TextSep
            If lPrin2.mstrText = " " And lPrin2.meintField = menuField.Main And lPrin2.mVLin Is Nothing Then
              '# find complete line (neglecting symbols - assuming they have an invisible separator behind and in front)
              Exit Do
            ElseIf lPrin2.mstrText = " " And lPrin2.meintField = menuField.Add And lPrin2.mVLin Is Nothing Then
              '# find complete line (neglecting symbols - assuming they have an invisible separator behind and in front)
              Exit Do
            End If
          Case menuCont.SymbolInf, menuCont.SymbolPhr
            '# find complete line (neglecting symbols - assuming they have an invisible separator behind and in front)
            Exit Do
          End Select
          lintPrin2 = lintPrin2 + 1
        Loop
        '
        ' turn things around
        '
        If lintPrin2 > lintPrin Then
          lintXNext = mPrin(lintPrin).mintXPos
          lintLeft = lintPrin
          lintRight = lintPrin2
          Do
            ' The swaps meet in the middle: for indexes 3 to 5, only 3 and 5 are swapped and 4
            ' stays.
            lPrinLost = mPrin(lintLeft)
            mPrin(lintLeft) = mPrin(lintRight)
            mPrin(lintRight) = lPrinLost
            lintLeft = lintLeft + 1
            lintRight = lintRight - 1
          Loop While lintLeft * 2 < lintPrin + lintPrin2
          For lintPrinWidth = lintPrin To lintPrin2
            Dim lintW As Integer = mPrin(lintPrinWidth).Width
            With mPrin(lintPrinWidth)
              ' Positions are laid out again from the first prin's old X. For example, widths 10,
              ' 20 and 5 reversed to 5, 20, 10 get X = 0, 5 and 25.
              .mintXPos = lintXNext
              .mintXEnd = lintXNext + lintW
            End With
            lintXNext = lintXNext + lintW
          Next lintPrinWidth
        End If
        '
        lintPrin = lintPrin2
        ' Scanning resumes after the run, so no prin is reversed twice.
        lintPrin = lintPrin + 1
        '
      End If
      '
    Loop While lintPrin <= mintNPrin
    '
    ' for all prins
    '
    For lintPrin = 1 To mintNPrin
      ' Every prin, reversed or not, is given the chance to turn its own text.
      mPrin(lintPrin).TurnTextIfReverse()
    Next lintPrin
    '
  End Sub

End Class
