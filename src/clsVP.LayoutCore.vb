' Lays out the mPrePrin pieces into positioned mPrin pieces, grouped into lines, paragraphs,
' tables and columns, wrapping text to a width and watching a height limit. Layout2 walks the
' prePrin in order with a cursor (rintIPrePrin plus the text position vintIPPMid) and may emit
' several prins per prePrin. It keeps three y-range trackers for element, line and paragraph,
' mostly widened in that order through Maximize. When text does not fit, it cuts at spaces, cuts
' mid-word by binary search, or truncates mPrin back to an earlier prin with a space and re-wraps
' from there. Integer.MaxValue reports overflow or failure (with mintNPrin = -1 for failure);
' otherwise post-processing runs and the used height is returned.
Partial Friend Class clsVP
    ''' <summary>
    ''' Kept across calls; Layout2 creates it on first use and disposes and rebuilds it when either
    ''' DPI factor differs from the one it was built with.
    ''' </summary>
    Private mTextRenderer As clsTextRenderer

    'prePrin wird in prin übertragen, wobei prinLin festgelegt wird
    Private Function Layout2(ByVal veintCT As genuCT, ByVal vintWide As Integer, ByVal vintHigh As Integer, ByVal vshoXAlign As Short, ByVal vshoYAlign As Short, ByVal vblnIsSmallestScale As Boolean, ByVal vblnOnPrinter As Boolean, ByVal vsngIParaFact As Single, ByVal vblnEditFillIn As Boolean, ByVal vblnExpand As Boolean, ByVal vColors As clsColors, ByVal vsngDpiFacX As Single, ByVal vsngDpiFacY As Single, ByRef rblnRadicalCut As Boolean, ByRef rintIPrePrin As Integer) As Integer
        ' Holds the last result of LayoutSetPrinSty for the current prePrin; while False, each
        ' step that measures with mTextRenderer calls LayoutSetPrinSty first. Reset to False
        ' whenever lPrinSty is recalculated or lPrePrin changes.
        Dim vblnPrinPnterMofied As Boolean 'Beim PrinSty wurde der Pointer verändert
        Dim vintCol As Integer                                                      'Spaltennummer (wird für jede Zeile auf 0 gesetzt)
        Dim vintPrinCol As Integer                                                  'Anzahl der bisher angelegten PrinCol
        Dim vintLeft, vintRight As Integer                                          'linke und rechte Grenze der aktuellen Spalte
        Dim vintLin As Integer                                                      'Zeilennummer
        Dim vintPar As Integer                                                      'Paragraphennummer
        Dim vintTab As Integer                                                      'Tabellennummer
        Dim vintWid As Integer                                                      'Die Breite der Spalte
        ' Non-zero in two cases: after the look-back in the splitting branch it is the mPrin index
        ' from which the line is re-wrapped, and during that re-wrap it marks that the next placed
        ' piece ends the line and the following space is skipped.
        Dim vintLastSpa As Integer                                                  'Prin, ab dem neu umbrochen wird
        Dim vintSpa As Integer                                                      'Position des aktuellen Leerzeichens
        Dim vintIPrePrin As Integer
        Dim vintPosition As Integer                                                 'Position des vorherigen Leerzeichens
        Dim vintPrePrinPar As Integer                                               'Paragraph des zuletzt behandelten PrePrin
        ' 1-based position in vstrText of the first character not yet transferred; each candidate
        ' vstrCode starts here.
        Dim vintIPPMid As Integer                                                   'Index von vstrText für Behandlung
        Dim vintXPos As Integer                                                     'aktuelle X-Position in der Zeile
        ' Cell insets, used for column widths and for the final y insets.
        Dim vLayoutCell As New clsVPLayoutCell(vblnOnPrinter, vsngDpiFacX, vsngDpiFacY)
        Dim lPrinStyMask As clsPrinStyMask 'Sty des aktuellen PrePrin
        Dim lPrinSty As clsPrinSty                                               'zu diesem Prin gehörender PrinSty
        Dim lPrePrin As clsPrePrin                                               'zeigt auf aktuellen aus prePrin
        ' Y range of the element being placed; it feeds the line range, which feeds the paragraph
        ' range.
        Dim vLayoutLTr As New clsVPLayoutYRange
        Dim vClsVPLayoutLinYRange As New clsVPLayoutLinYRange
        Dim vclsVPLayoutParYRange As New clsVPLayoutParYRange
        ' Scratch prin filled for each candidate piece and copied into mPrin with CopyFrom, so
        ' this one object is reused for every piece.
        Dim lPrin As New clsPrin                                               'zeigt auf aktuellen aus prin
        Dim vstrCode As String                                                      'einzusetzender Text
        Dim vstrCodeRed As String 'einzusetzender Text ohne Aussprachehilfen
        Dim vstrText As String                                                      'Text des aktuellen PrePrin
        Dim vstrTextRed As String 'Text des aktuellen PrePrin ohne Aussprachehilfen
        Dim vintIPPMidNext As Integer
        Dim vintIPrin As Integer
        Dim vintSpace As Integer
        Dim vintHight As Integer                                                    'Höhenabweichung bei Sub- und Superscript
        Dim vstrPrinText As String
        Dim vstrPrinTextRed As String
        Dim vintDOffset As Integer
        Dim vsngHeadFact As Single                                                  'Überkopf-Faktor
        Dim vintIPP As Integer
        Dim vintICol As Integer
        Dim vintCrLf As Integer
        Dim ftemp As System.Drawing.Font
        Dim vsngSubSize As Single
        Dim vsngHeadBase As Single
        Dim vblnHadBeenPluralised As Boolean
        Dim vintI As Integer
        Dim vintFirstText As Integer
        Dim vintLengthCode As Integer
        Dim pp As clsPrePrin
        Dim vintFillInWidth As Integer                                              'fillIn-Texte werden als ein Wort übertragen
        Dim vintCount As Integer
        Dim vintAvWidth As Integer                                                  'in der Zeile noch verfügbare Breite
        Dim vintStart As Integer
        Dim vintWidthText As Integer                                                'Breite des Textes
        ' Bounds of the binary search for a mid-word cut, all counted as prefix lengths.
        Dim vintUpp As Integer
        Dim vintMid As Integer
        Dim vintLow As Integer
        Dim vblnComp As Boolean
        Dim vintWidthMid As Integer

        ' Rebuilding on a DPI change keeps text widths consistent with vsngDpiFacX and
        ' vsngDpiFacY.
        If mTextRenderer Is Nothing Then
            mTextRenderer = New clsTextRenderer(vsngDpiFacX, vsngDpiFacY)
        ElseIf mTextRenderer.DpiFacX <> vsngDpiFacX Or mTextRenderer.DpiFacY <> vsngDpiFacY Then
            mTextRenderer.Dispose()
            mTextRenderer = New clsTextRenderer(vsngDpiFacX, vsngDpiFacY)
        End If

        ' Later steps treat a negative mintLayoutWidth_px as not yet measured and call
        ' LayoutSetPrinSty for that index to fill it.
        For vintIPrePrin = 1 To mintNPrePrin                     'Layout erstmal löschen
            mPrePrin(vintIPrePrin).ClearLayout(False)
        Next                                                        'vintIPrePrin
        ' Picture sizes and, when editing fill-ins, fill-in widths are computed before wrapping,
        ' which reads the prePrin widths and heights.
        LayoutCalcEmbeddedPicSize(vintWide, vintHigh, vblnOnPrinter, vsngIParaFact, vColors, vsngDpiFacX, vsngDpiFacY, mTextRenderer)
        If vblnEditFillIn Then LayoutCalcFillInWidth(veintCT, vblnOnPrinter, vColors, mTextRenderer)
        rblnRadicalCut = False
        vintLastSpa = 0
        vintXPos = 0
        vLayoutLTr.Initialize(0)
        vClsVPLayoutLinYRange.Initialize(0)
        vclsVPLayoutParYRange.Initialize(0)
        mintNPrin = 0
        vintLin = 1
        vintTab = 0
        vintPrinCol = 0
        vintCol = 0
        ' mPrinPar(1) must already exist; mblnFixTab stays True until a fill-in prePrin appears in
        ' the paragraph.
        vintPar = 1 'Ein Par wird benötigt
        mPrinPar(vintPar).mblnFixTab = True
        vintLeft = 0
        vintRight = vintWide
        vintWid = vintRight - vintLeft
        ' Seeded from the first prePrin so the paragraph test does not fire for it; a table number
        ' above 0 still enters that block.
        vintPrePrinPar = mPrePrin(1).mintPar                 'erster Paragraph
        lPrinStyMask = New clsPrinStyMask()                              'Blank-sty
        lPrinSty = New clsPrinSty(mStys, lPrinStyMask, vColors, mintScaleAdd) 'Defaultwerte
        rintIPrePrin = 1
        lPrePrin = mPrePrin(rintIPrePrin)
        ' Style of the first prePrin; measuring other prePrin later overwrites lPrinSty, after
        ' which it is recalculated for lPrePrin.
        lPrinSty.Calc(lPrin, lPrePrin, mStys, mintScaleAdd, lPrinStyMask, vColors)
        vblnPrinPnterMofied = False
        vstrText = lPrePrin.mstrText : vstrTextRed = lPrePrin.mstrRed
        vintIPPMid = 1
        ' Each pass handles the rest of lPrePrin from vintIPPMid. NextPrePrin moves to the next
        ' prePrin; NextRound re-enters with the same one, so text left over after a line break is
        ' handled on the next pass.
        Do
            ' A higher paragraph or table number closes the current paragraph and line; on the
            ' first prePrin nothing is closed and only the width reset and height reservation run.
            If lPrePrin.mintPar > vintPrePrinPar Or lPrePrin.mintTable > vintTab Then   'Wechsel des Paragraphen
                If rintIPrePrin > 1 Then
                    mPrinPar(vintPar).SetY(vclsVPLayoutParYRange)
                    mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)
                    vintLin = vintLin + 1
                    ReDimPrinLin(vintLin)
                    ' The paragraph counts as part of the table only if it ended inside a column.
                    mPrinPar(vintPar).mintTable = IIfInt(vintCol > 0, vintTab, 0)
                    vintPar = vintPar + 1
                    ReDimPrinPar(vintPar)
                    mPrinPar(vintPar).mblnFixTab = True
                    ' Paragraph steps between the two prePrin; a table change within one paragraph
                    ' counts as one step, so the formula below gets no negative term.
                    vintDOffset = lPrePrin.mintPar - vintPrePrinPar
                    If vintDOffset = 0 And lPrePrin.mintTable > vintTab Then vintDOffset = 1
                    ' The array is indexed by the new paragraph number and may be Nothing or too
                    ' short, in which case the normal factor applies.
                    If mblnPrinParIsPrecededByBrOnly IsNot Nothing AndAlso mblnPrinParIsPrecededByBrOnly.Length > vintPar AndAlso mblnPrinParIsPrecededByBrOnly(vintPar) Then
                        vsngHeadFact = 1 'Nach einem reinen Umbruch <br> kein zusätzlicher Abstand
                    Else
                        vsngHeadFact = vsngIParaFact
                    End If
                    vintXPos = 0
                    ' New top = previous paragraph bottom + extra head space + one spaced line per
                    ' skipped paragraph number. Example: MaxYEnd 100, LastLineMaxTextHeight 20,
                    ' factor 1.5: offset 1 gives 100 + 10 + 0 = 110; offset 3 gives 100 + 10 + 60
                    ' = 170.
                    vLayoutLTr.Initialize(vclsVPLayoutParYRange.MaxYEnd + CInt(vclsVPLayoutParYRange.LastLineMaxTextHeight * (vsngHeadFact - 1)) + CInt((vintDOffset - 1) * vclsVPLayoutParYRange.LastLineMaxTextHeight * vsngHeadFact))
                    vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                    vclsVPLayoutParYRange.Initialize(vLayoutLTr.YPos)
                    vintPrePrinPar = lPrePrin.mintPar
                End If
                If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                ' Reserves the prePrin's height on the new line before anything is placed, then
                ' passes it up to line and paragraph.
                vLayoutLTr.Maximize(lPrePrin, mLayoutPicStyle, 1)
                vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                ' The content is already taller than vintHigh, reported as Integer.MaxValue; at
                ' the smallest scale layout continues past vintHigh.
                If vClsVPLayoutLinYRange.MaxYEnd > vintHigh And Not vblnIsSmallestScale Then Return Integer.MaxValue
                vintCol = 0
                vintLeft = 0
                vintRight = vintWide
                vintWid = vintRight - vintLeft
            End If

            ' All consecutive prePrin of the new table are measured first, since
            ' LayoutCalcNewTableWidths reads their widths; vintIPP ends on the table's last
            ' prePrin.
            If lPrePrin.mintTable > vintTab Then                               'table-Wechsel
                vintTab = lPrePrin.mintTable
                mintNPrinTab = vintTab
                ReDimPrinTab(vintTab)
                mPrinTab(vintTab).mintCols = 0
                ' This table's columns follow all columns of earlier tables; a cell's index into
                ' mPrinCol is mintColOffset + mintCol.
                mPrinTab(vintTab).mintColOffset = vintPrinCol
                vintIPP = rintIPrePrin
                Do
                    If mPrePrin(vintIPP).mintLayoutWidth_px < 0 Then
                        lPrinSty.Calc(lPrin, mPrePrin(vintIPP), mStys, mintScaleAdd, lPrinStyMask, vColors)
                        LayoutSetPrinSty(lPrinSty, mTextRenderer, vintIPP, vblnOnPrinter, lPrinStyMask)
                    End If
                    vintIPP = vintIPP + 1
                Loop While vintIPP <= mintNPrePrin AndAlso mPrePrin(vintIPP).mintTable = vintTab
                vintIPP = vintIPP - 1
                LayoutCalcNewTableWidths(vintWide, mPrinTab(vintTab), rintIPrePrin, vintIPP, vLayoutCell, vintPrinCol)
                vintPrinCol = vintPrinCol + mPrinTab(vintTab).mintCols
                ' Measuring the table overwrote lPrinSty, so the current prePrin's style is
                ' recalculated and must be applied again.
                lPrinSty.Calc(lPrin, lPrePrin, mStys, mintScaleAdd, lPrinStyMask, vColors)
                vblnPrinPnterMofied = False
            End If

            ' A higher column number ends the line and starts one inside that column; y restarts
            ' at the paragraph range's YPos, so the columns of a paragraph start at the same y.
            If lPrePrin.mintCol > vintCol Then                                'col-Wechsel -> neue Zeile mit neuer XRange:
                mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)                            'die alte abschließen
                vintCol = lPrePrin.mintCol
                vintICol = mPrinTab(vintTab).mintColOffset + vintCol
                ' Usable width is the column width minus both insets; text starts after the left
                ' inset.
                vintWid = mPrinCol(vintICol).mintWidth - vLayoutCell.InsetLeftAndRight
                ' Used when the insets leave no room, so wrapping still gets a positive width.
                If vintWid <= 0 Then vintWid = 150 'Bei 0-Weite einen Wert annehmen
                vintLeft = mPrinCol(vintICol).mintLeft + vLayoutCell.InsetLeftForText
                vintRight = vintLeft + vintWid
                vintLin = vintLin + 1
                ReDimPrinLin(vintLin)
                If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                vintXPos = vintLeft
                vLayoutLTr.Initialize(vclsVPLayoutParYRange.YPos)
                vClsVPLayoutLinYRange.Initialize(vclsVPLayoutParYRange.YPos)
                vLayoutLTr.Maximize(lPrePrin, mLayoutPicStyle, 1)
                vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                If vClsVPLayoutLinYRange.MaxYEnd > vintHigh And Not vblnIsSmallestScale Then Return Integer.MaxValue
            End If

            If lPrePrin.mintFillIn > 0 Then mPrinPar(vintPar).mblnFixTab = False

            ' Symbols carry no text; hidden symbols and hidden text produce no prin.
            If lPrePrin.IsSymbol() Then
                If lPrinSty.mblnHidden Then GoTo NextPrePrin
                vstrCode = "" : vstrCodeRed = ""
            Else 'Text: zuerst einzusetzende Textmenge ermitteln
                ' Candidate is the whole rest from vintIPPMid; vstrCodeRed is cut at the same
                ' positions as vstrCode.
                vintIPPMidNext = Len(vstrText) + 1
                vstrCode = Mid$(vstrText, vintIPPMid, vintIPPMidNext - vintIPPMid) 'vstrCode als Kandidat für den Text
                vstrCodeRed = Mid$(vstrTextRed, vintIPPMid, vintIPPMidNext - vintIPPMid)
                If lPrinSty.mblnHidden Then GoTo NextPrePrin
                ' vintIPPMid at the end means all text of this prePrin is placed.
                If vintIPPMidNext = vintIPPMid Then GoTo NextPrePrin                            'Text bereits vollständig übertragen
                ' A CrLf inside the candidate shortens it to the text before it; a CrLf at its
                ' start closes the line, opens one spaced by vsngIParaFact and is skipped.
                ' Example: rest "ab"+CrLf+"cd": "ab" is placed, the next pass breaks the line,
                ' skips 2 characters and continues with "cd".
                Do                                                  'Zeilenumbruch suchen:
                    vintCrLf = InStr(vstrCode, vbCrLf)
                    If vintCrLf = 0 Then                                     'Kein Zeilenumbruch gefunden
                        Exit Do
                    End If
                    If vintCrLf > 1 Then                                 'Zeilenumbruch nicht an Position 1 -> vstrCode verkürzen
                        vstrCode = Left$(vstrCode, vintCrLf - 1)
                        vstrCodeRed = Left$(vstrCodeRed, vintCrLf - 1)
                        Exit Do
                    End If
                    mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)
                    vintLin = vintLin + 1
                    ReDimPrinLin(vintLin)
                    If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                    vintXPos = vintLeft
                    ' New top = line bottom + (factor - 1) × tallest text; MaxYEnd 40,
                    ' MaxTextHeight 20, factor 1.5 gives 50.
                    vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd + CInt(vClsVPLayoutLinYRange.MaxTextHeight * (vsngIParaFact - 1)))
                    vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                    vLayoutLTr.Maximize(lPrePrin, mLayoutPicStyle, 1)
                    vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                    vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                    If vClsVPLayoutLinYRange.MaxYEnd > vintHigh And Not vblnIsSmallestScale Then Return Integer.MaxValue
                    vstrCode = Mid$(vstrCode, 1 + vbCrLf.Length)
                    vstrCodeRed = Mid$(vstrCodeRed, 1 + vbCrLf.Length)
                    vintIPPMid = vintIPPMid + vbCrLf.Length
                Loop While InStr(vstrCode, vbCrLf) <> 0
                ' If the rest held only CrLfs the candidate is empty; restarting the pass finds
                ' vintIPPMid at the end and moves on.
                If String.IsNullOrEmpty(vstrCode) Then Continue Do                               'Leerer Code -> erneut auswerten
            End If

            ' Tries to place vstrCode. Left by GoTo NextRound or, for symbols, Exit Do; it repeats
            ' after the re-wrap at its end with a shortened vstrCode.
            Do
                With lPrin
                    .mstrText = vstrCode : .mstrTextRed = vstrCodeRed : .mintIPP = rintIPrePrin : .mintIPPMid = vintIPPMid : .mintXPos = vintXPos
                End With
                ' Sub- or superscript is shifted by the height of the font at the style's size
                ' minus the prePrin's measured height.
                If lPrinSty.mblnSubScript Then                   'Bei Sub- oder Superscript die Abweichung der Höhe von einem normalen Zeichen
                    If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                    vsngHeadBase = mTextRenderer.Font.SizeInPoints
                    vsngSubSize = mStys.StyToFontSize(lPrinStyMask.mintValidSty, mintScaleAdd, False)
                    ftemp = NewSecureFont(mTextRenderer.Font.Name, vsngSubSize, mTextRenderer.Font.Style, mTextRenderer.Font.Unit, mTextRenderer.Font.GdiCharSet)
                    vintHight = ftemp.Height
                    vintHight = vintHight - lPrePrin.mintLayoutHeight_px
                    ftemp.Dispose()
                Else
                    vintHight = 0
                End If
                lPrin.mintYPos = vLayoutLTr.YPos + vintHight
                ' When the candidate is the whole text, the precomputed width is used, avoiding
                ' renderer rounding differences.
                If Len(vstrCode) = Len(vstrText) Or lPrePrin.IsSymbol() Then  'ganzer Text: vorberechnete Breite verwenden
                    If lPrePrin.mintLayoutWidth_px < 0 Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                    With lPrin
                        .mintXEnd = vintXPos + lPrePrin.mintLayoutWidth_px
                        .mintYEnd = vLayoutLTr.YPos + vintHight + lPrePrin.mintLayoutHeight_px + 1 'Um 1 erhöhen gleicht Runden aus
                        .mintAscent = lPrePrin.mintLayoutAscent_px
                        .mintDescent = lPrePrin.mintLayoutDescent_px
                    End With
                    ' If the padded width overflows but the true width fits and the text is not
                    ' blank, XEnd is clamped to vintRight so trailing spaces do not force a break.
                    ' Example: right 500, x 420, width 90, true width 75: 510 > 500 but 495 < 500,
                    ' so XEnd becomes 500.
                    If lPrin.mintXEnd > vintRight And lPrePrin.mintLayoutTrueWidth_px >= 0 Then
                        If vintXPos + lPrePrin.mintLayoutTrueWidth_px < vintRight _
                        And Trim(lPrePrin.mstrText) <> "" Then             'Damit keine leeren Zeilen durch Leerzeichen am Ende entstehen.
                            lPrin.mintXEnd = vintRight
                        End If
                    End If
                Else
                    If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                    With lPrin
                        .mintXEnd = vintXPos + mTextRenderer.Width(vstrCode)
                        .mintYEnd = vLayoutLTr.YPos + vintHight + lPrePrin.mintLayoutHeight_px + 1 'Um 1 erhöhen gleicht Runden aus
                        .mintAscent = lPrePrin.mintLayoutAscent_px
                        .mintDescent = lPrePrin.mintLayoutDescent_px
                    End With
                    ' A partial piece ending before the last quarter of the line gets the padding
                    ' (width - true width) added, capped at that mark. Example: right and width
                    ' 400 give mark 300; 200 + 20 = 220, but 290 + 20 is capped to 300.
                    If lPrin.mintXEnd < vintRight - vintWid / 4 And lPrePrin.mintLayoutTrueWidth_px >= 0 Then
                        lPrin.mintXEnd = lPrin.mintXEnd + (lPrePrin.mintLayoutWidth_px - lPrePrin.mintLayoutTrueWidth_px)
                        If lPrin.mintXEnd > vintRight - vintWid / 4 Then lPrin.mintXEnd = CInt(vintRight - vintWid / 4)
                    End If
                End If

                ' Break avoidance for prePrin sharing one mVLin runs only with the option set, not
                ' on the first prePrin, not at line start, not in a column, and only for IsWrd
                ' mVLin in the main field.
                If Not mLayoutOpts.mblnAvoidLineBreaksInVLin Then GoTo NoLangenCalc
                If rintIPrePrin <= 1 Or vintXPos <= vintLeft Or vintCol > 0 Then GoTo NoLangenCalc 'Nicht beim ersten PrePrin, am Zeilenanfang oder in Spalten
                If lPrePrin.meintField <> menuField.Main Or Not (lPrePrin.mVLin IsNot Nothing AndAlso lPrePrin.mVLin.IsWrd) Then GoTo NoLangenCalc 'Nur bei Wörtern im Hauptfeld
                ' Runs only at the start of a group: the prePrin is no TextSep, and the previous
                ' prePrin has another mVLin or is a TextSep whose predecessor is in the same
                ' paragraph.
                If lPrePrin.meintCont <> menuCont.TextSep Then
                    If mPrePrin(rintIPrePrin - 1).mVLin IsNot lPrePrin.mVLin _
                    OrElse (mPrePrin(rintIPrePrin - 1).meintCont = menuCont.TextSep _
                    AndAlso rintIPrePrin > 2 _
                    AndAlso mPrePrin(rintIPrePrin - 2).mintPar = mPrePrin(rintIPrePrin - 1).mintPar) Then
                        'Breite aller folgenden PrePrin derselben Vokabel ermitteln
                        vintI = rintIPrePrin
                        vintLengthCode = 0
                        vblnHadBeenPluralised = False
                        vintFirstText = 0
                        ' Sums widths of the following prePrin with the same mVLin, plus TextSep
                        ' prePrin directly after one of them in the same column and paragraph.
                        ' Measuring unmeasured ones overwrites lPrinSty, hence the recalculation
                        ' below.
                        Do While vintI <= mintNPrePrin
                            pp = mPrePrin(vintI)
                            If pp.mVLin Is lPrePrin.mVLin Then
                            ElseIf mPrePrin(vintI - 1).mVLin IsNot lPrePrin.mVLin OrElse pp.meintCont <> menuCont.TextSep OrElse pp.mintCol <> lPrePrin.mintCol OrElse pp.mintPar <> lPrePrin.mintPar Then
                                Exit Do
                            End If
                            If pp.mintLayoutWidth_px < 0 Then
                                lPrinSty.Calc(lPrin, pp, mStys, mintScaleAdd, lPrinStyMask, vColors)
                                LayoutSetPrinSty(lPrinSty, mTextRenderer, vintI, vblnOnPrinter, lPrinStyMask)
                                vblnHadBeenPluralised = True
                            End If
                            vintLengthCode = vintLengthCode + pp.mintLayoutWidth_px
                            If vintFirstText = 0 AndAlso pp.meintCont = menuCont.Text Then vintFirstText = vintI
                            vintI = vintI + 1
                        Loop
                        If vblnHadBeenPluralised Then
                            lPrinSty.Calc(lPrin, lPrePrin, mStys, mintScaleAdd, lPrinStyMask, vColors)
                        End If
                        ' If the group misses the rest of the line but fits an empty one, the line
                        ' is closed and the prePrin retried at line start, where this check no
                        ' longer runs. Example: x 350, group 200, right and width 500: 550 > 500
                        ' and 200 < 500.
                        If vintXPos + vintLengthCode > vintRight And vintLengthCode < vintWid Then 'Wenn die Vokabel in der jetzigen Zeile nicht passt:
                            mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)    'die alte abschließen
                            vintLin = vintLin + 1
                            ReDimPrinLin(vintLin)   'und eine neue Zeile vorbereiten
                            vintXPos = vintLeft
                            ' Unlike after a CrLf, no extra line spacing is added.
                            vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                            vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                            vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                            GoTo NextRound
                        End If
                    End If
                End If
NoLangenCalc:
                ' Sums this and the following prePrin with the same fill-in number, so the rest of
                ' a fill-in moves to a new line as one block when it fits there; a wider fill-in
                ' falls through to splitting.
                If lPrePrin.mintFillIn > 0 Then 'Wenn der fillIn-Text nicht in die Zeile passt, wird er in eine neue Zeile platziert
                    vintFillInWidth = 0
                    vintIPP = rintIPrePrin
                    Do While vintIPP <= mintNPrePrin AndAlso mPrePrin(vintIPP).mintFillIn = lPrePrin.mintFillIn
                        vintFillInWidth = vintFillInWidth + mPrePrin(vintIPP).mintLayoutWidth_px
                        vintIPP = vintIPP + 1
                    Loop
                    If vintXPos + vintFillInWidth > vintRight And vintFillInWidth < vintWid Then
                        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)                            'die alte abschließen
                        vintLin = vintLin + 1
                        ReDimPrinLin(vintLin)
                        vintXPos = vintLeft
                        vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                        vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                        vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        GoTo NextRound
                    End If
                End If

                ' Fits, or a single character at x 0 with negative true width is placed anyway so
                ' it is not retried endlessly.
                If lPrin.mintXEnd <= vintRight Or (vintXPos = 0 And Len(vstrCode) = 1 And lPrePrin.mintLayoutTrueWidth_px < 0) Then
                    ' With vblnExpand a lone "_" becomes as many underscores as fit. Example:
                    ' right 500, x 120, "_" 8 px: (500 - 120) \ 8 = 47.
                    If vstrCode = "_" And vblnExpand Then                       'Bei einzelnem "_" bis ans Ende der Zeile füllen
                        If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                        vintCount = (vintRight - vintXPos) \ mTextRenderer.Width(vstrCode)
                        lPrin.mstrText = New String("_"c, vintCount)
                        lPrin.mintXEnd = vintXPos + mTextRenderer.Width(lPrin.mstrText)
                    End If
                    lPrin.mintLin = vintLin
                    lPrin.CopyFromPrePrin(lPrePrin, vintCol, vintPar, vintTab)
                    vintXPos = lPrin.mintXEnd                       'aktuellen prePrin in prin übertragen
                    ' mPrin grows by 10 once the count reaches the capacity mintMPrin.
                    mintNPrin = mintNPrin + 1 : If mintNPrin >= mintMPrin Then ReDimPrin(mintNPrin + 10)
                    mPrin(mintNPrin).CopyFrom(lPrin)
                    vLayoutLTr.Maximize(lPrin, mLayoutPicStyle)
                    vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                    vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                    If vClsVPLayoutLinYRange.MaxYEnd > vintHigh And Not vblnIsSmallestScale Then Return Integer.MaxValue
                    If lPrePrin.IsSymbol() Then Exit Do
                    vintIPPMid = vintIPPMid + Len(vstrCode)
                    ' During a re-wrap the placed piece is the text before the last space; the
                    ' space is skipped and the line ends, so the rest moves to the next line.
                    If vintLastSpa > 0 Then                                     'nach einer Neutrennung die Zeile hier beenden
                        vintLastSpa = 0
                        vintIPPMid = vintIPPMid + 1
                        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)
                        vintLin = vintLin + 1
                        ReDimPrinLin(vintLin)
                        vintXPos = vintLeft
                        vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                        vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YEnd)
                        vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                    End If
                    GoTo NextRound
                Else                             'Prin-Text wird getrennt:
                    vintLastSpa = 0
                    ' Available width counts from the piece's start; with none left a new line
                    ' opens and the same text is evaluated there.
                    vintAvWidth = vintRight - lPrin.mintXPos                 'verfügbare Breite
                    If vintAvWidth <= 0 Then                                 'kein Platz mehr:
                        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)                        'die alte abschließen
                        vintLin = vintLin + 1
                        ReDimPrinLin(vintLin)
                        vintXPos = vintLeft
                        vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                        vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                        vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        GoTo NoLineCalcNeeded                                 'in der neuen Zeile neu auswerten
                    End If
                    ' A lone fill-in space that does not fit is stretched to the line end;
                    ' rblnRadicalCut is set when the fill-in's solution, tags in [ ] removed, has
                    ' no space.
                    If vstrCode = " " And lPrePrin.mintFillIn > 0 Then 'Leerzeichen bei FillIn-Text
                        vintLastSpa = 0
                        If lPrePrin.mintLayoutTrueWidth_px > 0 And lPrePrin.mintFillIn > 0 AndAlso InStr(RemoveTags(mFillIns.mFillIn(lPrePrin.mintFillIn).mstrSolve, "[", "]"), " ") = 0 Then rblnRadicalCut = True
                        lPrin.mstrText = vstrCode : lPrin.mstrTextRed = vstrCodeRed
                        If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                        lPrin.mintXEnd = vintRight
                        lPrin.mintLin = vintLin
                        lPrin.CopyFromPrePrin(lPrePrin, vintCol, vintPar, vintTab)
                        mintNPrin = mintNPrin + 1 : If mintNPrin >= mintMPrin Then ReDimPrin(mintNPrin + 10)
                        mPrin(mintNPrin).CopyFrom(lPrin)
                        vLayoutLTr.Maximize(lPrin, mLayoutPicStyle)
                        vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                        vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)
                        If vintRight - vintXPos >= CInt((vintRight - vintLeft) * 0.75F) Then
                            lPrePrin.mintLayoutWidth_px = 0
                            vintXPos = lPrin.mintXEnd
                        Else
                            vintLin = vintLin + 1
                            ReDimPrinLin(vintLin)
                            lPrePrin.mintLayoutWidth_px = lPrePrin.mintLayoutWidth_px - (vintRight - vintXPos)
                            vintXPos = vintLeft                                  'x1 der neuen Zeile
                            vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                            vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                            vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        End If
                    Else
                        vintSpa = 0
                        vintStart = 1
                        ' vintPosition ends as the last space whose prefix fits, or 0 if none
                        ' does, in which case vstrCode is cut to its first word. Example: "aa bb
                        ' cc" where "aa bb" fits: spaces 3 and 6 fit, so "aa bb" is placed.
                        Do 'Wortweise erweitern, bis die verfügbare Breite überschritten wird
                            vintPosition = vintSpa
                            vintSpa = InStr(vintStart, vstrCode, " ")
                            If vintSpa = 0 Then Exit Do
                            If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                            If mTextRenderer.Width(Left$(vstrCode, vintSpa - 1)) > vintAvWidth Then
                                If vintPosition <> 0 Then Exit Do
                                vstrCode = Left$(vstrCode, vintSpa - 1)
                                vstrCodeRed = Left$(vstrCodeRed, vintSpa - 1)
                                Exit Do
                            End If
                            vintStart = vintSpa + 1
                        Loop
                        If vintPosition > 0 Then
                            vstrCode = Left$(vstrCode, vintPosition - 1)
                            vstrCodeRed = Left$(vstrCodeRed, vintPosition - 1)
                        End If
                        ' No usable space: the candidate is a single word, handled at Line_3.
                        If vintPosition <= 0 Then GoTo Line_3
Line_1:
                        ' Places the cut text without the separating space; an empty cut adds no
                        ' prin.
                        If Not String.IsNullOrEmpty(vstrCode) Then                               'Keine leere Zeile erzeugen
                            lPrin.mstrText = vstrCode : lPrin.mstrTextRed = vstrCodeRed
                            If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                            ' A fill-in inside a table is extended to the column's right edge.
                            If lPrePrin.mintFillIn > 0 And lPrePrin.mintTable > 0 Then 'In Tabellen wird bis zur Spaltenbreite unterstrichen
                                lPrin.mintXEnd = vintRight
                            Else
                                lPrin.mintXEnd = vintXPos + mTextRenderer.Width(vstrCode)
                            End If
                            lPrin.mintLin = vintLin
                            lPrin.CopyFromPrePrin(lPrePrin, vintCol, vintPar, vintTab)
                            mintNPrin = mintNPrin + 1 : If mintNPrin >= mintMPrin Then ReDimPrin(mintNPrin + 10)
                            mPrin(mintNPrin).CopyFrom(lPrin)
                            vLayoutLTr.Maximize(lPrin, mLayoutPicStyle)
                            vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                            vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        End If
Line_2:
                        ' Skips the placed characters plus the separating space (after a mid-word
                        ' cut, only the cut characters), then closes the line.
                        vintIPPMid = vintIPPMid + vintPosition
                        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)                            'die alte abschließen
                        vintLin = vintLin + 1
                        ReDimPrinLin(vintLin)
                        vintXPos = vintLeft
                        vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                        vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                        vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        GoTo NoLineCalcNeeded
Line_3:
                        ' A single word: its width decides between a mid-word cut, a re-wrap from
                        ' an earlier space, or a plain new line.
                        If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                        If Len(vstrCode) = Len(lPrePrin.mstrText) Or lPrePrin.IsSymbol() Then 'vorberechnete Breite erspart Rundungsfehler
                            vintWidthText = lPrePrin.mintLayoutWidth_px
                        Else
                            vintWidthText = mTextRenderer.Width(vstrCode)
                        End If
                        ' A word wider than a whole line is cut mid-word; such a symbol only gets
                        ' a new line.
                        If vintWidthText > vintWid Then                   'Text ist zu lang für eine ganze Zeile
                            If lPrePrin.IsSymbol() Then
                                GoTo Line_2
                            End If
                            rblnRadicalCut = True                       'Das Wort muss getrennt werden
                            ' Binary search for the longest prefix no wider than vintAvWidth:
                            ' vintLow always fits, vintUpp lies beyond. Example: 10 characters of
                            ' 10 px, width 45: mids 5, 2, 3, 4 leave vintLow 4.
                            vintLow = 0 : vintUpp = Len(vstrCode) + 1 : vintPosition = 0
                            Do While vintLow + 1 < vintUpp                        'Trennstelle binär suchen
                                vintMid = (vintLow + vintUpp) \ 2
                                If Not vblnPrinPnterMofied Then vblnPrinPnterMofied = LayoutSetPrinSty(lPrinSty, mTextRenderer, rintIPrePrin, vblnOnPrinter, lPrinStyMask)
                                vintWidthMid = mTextRenderer.Width(Left$(vstrCode, vintMid))
                                If vintWidthMid < vintAvWidth Then
                                    vintLow = vintMid
                                ElseIf vintWidthMid > vintAvWidth Then
                                    vintUpp = vintMid
                                Else
                                    vintLow = vintMid
                                    Exit Do
                                End If
                            Loop
                            ' At least one character is taken even if none fits, so each pass
                            ' advances.
                            vintPosition = MaxInt(vintLow, 1)      'mindestens ein Buchstabe
                            vstrCode = Left$(vstrCode, vintPosition)
                            vstrCodeRed = Left$(vstrCodeRed, vintPosition)
                            GoTo Line_1
                        End If
                        'Prüfen, ob in der aktuellen Zeile bereits ein Leerzeichen vorkommt:
                        If mintNPrin > 0 Then
                            vblnComp = False
                            For vintLastSpa = mintNPrin To 1 Step -1
                                If mPrin(vintLastSpa).mintLin < vintLin Then Exit For
                                If InStr(mPrin(vintLastSpa).mstrText, " ") > 0 And Not (mPrin(vintLastSpa).mstrText = " " And mPrin(vintLastSpa).mintFillIn > 0) Then
                                    vblnComp = True
                                    Exit For
                                End If
                            Next
                            If vblnComp Then GoTo NoLineCalcNeeded          'ab diesem Prin neu umbrechen
                        End If
                        ' No space in the line, so the word moves to a new line.
                        vintLastSpa = 0
                        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)
                        vintLin = vintLin + 1
                        ReDimPrinLin(vintLin)
                        vintXPos = vintLeft
                        vLayoutLTr.Initialize(vClsVPLayoutLinYRange.MaxYEnd)
                        vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                        vclsVPLayoutParYRange.Maximize(vClsVPLayoutLinYRange)
                        rblnRadicalCut = True
                    End If
                End If
NoLineCalcNeeded:
                If vClsVPLayoutLinYRange.MaxYEnd > vintHigh And Not vblnIsSmallestScale Then Return Integer.MaxValue

                ' Loop guard: with no re-wrap pending, layout continues while the line is at most
                ' 32 past the last prin's line, or at most 32 when none exists; beyond that
                ' mintNPrin = -1 marks a layout loop.
                If vintLastSpa <= 0 Then
                    If mintNPrin > 0 Then
                        If vintLin <= mPrin(mintNPrin).mintLin + 32 Then GoTo NextRound
                        mintNPrin = -1                                   'Fehler: Layout-Schleife
                        Return Integer.MaxValue
                    End If
                    If vintLin > 32 Then
                        mintNPrin = -1                                   'Fehler: Layout-Schleife
                        Return Integer.MaxValue
                    End If
                    GoTo NextRound
                End If
                'Ab dem Prin vintLastSpa neu umbrechen: am letzten Leerzeichen trennen
                vstrPrinText = mPrin(vintLastSpa).mstrText
                vstrPrinTextRed = mPrin(vintLastSpa).mstrTextRed
                ' vintSpace ends at 0 when there is no space, giving an empty candidate.
                For vintSpace = Len(vstrPrinText) To 1 Step -1
                    If StrContainsAt(vstrPrinText, vintSpace, " ", True) Then Exit For
                Next
                If vintSpace > 0 Then
                    vstrCode = Left$(vstrPrinText, vintSpace - 1)
                    vstrCodeRed = Left$(vstrPrinTextRed, vintSpace - 1)
                Else
                    vstrCode = "" : vstrCodeRed = ""
                End If
                rintIPrePrin = mPrin(vintLastSpa).mintIPP
                lPrePrin = mPrePrin(rintIPrePrin)
                vblnPrinPnterMofied = False
                lPrinSty.Calc(lPrin, lPrePrin, mStys, mintScaleAdd, lPrinStyMask, vColors)
                vintIPPMid = mPrin(vintLastSpa).mintIPPMid
                vstrText = lPrePrin.mstrText : vstrTextRed = lPrePrin.mstrRed
                vintXPos = mPrin(vintLastSpa).mintXPos
                vLayoutLTr.Initialize(mPrin(vintLastSpa).mintYPos)
                vClsVPLayoutLinYRange.Initialize(vLayoutLTr.YPos)
                vintIPrin = vintLastSpa
                ' The element range is rebuilt from that line's prins up to vintLastSpa; mintNPrin
                ' is then cut so that prin and all later ones are placed again.
                Do
                    vLayoutLTr.Maximize(mPrin(vintIPrin), mLayoutPicStyle)
                    vintIPrin = vintIPrin - 1
                Loop While vintIPrin <> 0 AndAlso mPrin(vintIPrin).mintLin = mPrin(vintLastSpa).mintLin
                vClsVPLayoutLinYRange.Maximize(vLayoutLTr)
                vclsVPLayoutParYRange.CopyFrom(vLayoutLTr, False)
                lPrinSty.CopyFrom(mPrin(vintLastSpa).mPrinSty)
                mintNPrin = vintLastSpa - 1
            Loop
NextPrePrin:
            ' Next prePrin with fresh style and text position 1.
            rintIPrePrin = rintIPrePrin + 1
            If rintIPrePrin <= mintNPrePrin Then
                lPrePrin = mPrePrin(rintIPrePrin)
                vblnPrinPnterMofied = False
                lPrinSty.Calc(lPrin, lPrePrin, mStys, mintScaleAdd, lPrinStyMask, vColors)
                vstrText = lPrePrin.mstrText : vstrTextRed = lPrePrin.mstrRed
                vintIPPMid = 1
            End If
NextRound:
        Loop While rintIPrePrin <= mintNPrePrin
        ' No prin at all is failure; both statements belong to the If.
        If mintNPrin = 0 Then mintNPrin = -1 : Return Integer.MaxValue
        ' Closes the last paragraph and line and stores the final counts of lines, paragraphs,
        ' tables and columns.
        mPrinPar(vintPar).SetY(vclsVPLayoutParYRange)
        mPrinLin(vintLin).SetAll(vClsVPLayoutLinYRange)
        mintNPrinLin = vintLin : mPrinPar(vintPar).mintTable = IIfInt(vintCol > 0, vintTab, 0) : mintNPrinPar = vintPar : mintNPrinTab = vintTab : mintNPrinCol = vintPrinCol
        ' Post-processing runs only after a complete layout; any early return skips it. Alignment
        ' comes last, after gaps and baseline.
        LayoutAddCellInsetY(vLayoutCell, vLayoutLTr, vClsVPLayoutLinYRange, vclsVPLayoutParYRange)
        LayoutTurnHebrew()
        LayoutCalcGaps(veintCT, vblnEditFillIn, vLayoutCell)
        LayoutCreateMCGaps(veintCT)
        LayoutSetBaseLine()
        LayoutXAlign(vshoXAlign, vintWide)
        LayoutYAlign(vshoYAlign, vintHigh, vclsVPLayoutParYRange)
        ' Used height is the largest bottom of the element, line and paragraph ranges.
        Return MaxInt(vLayoutLTr.YEnd, vClsVPLayoutLinYRange.MaxYEnd, vclsVPLayoutParYRange.MaxYEnd)
    End Function
End Class
