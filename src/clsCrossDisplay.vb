Option Strict On
Option Explicit On

''' <summary>
''' Computes the cell geometry for square, hexagonal or octagonal boards, pre-renders one bitmap per
''' cell element, and draws single fields or the whole board from these bitmaps. Calc must run
''' before any painting, because it sets all geometry fields and bitmaps.
''' </summary>
Friend Class clsCrossDisplay
    '--------------------------------------------------------------------------------

    '--------- Die Höhe und die Breite der Zellen -----------
    Private mintCellWidth As Int32                  'Breite eines Videorasterfeldes in Pixeln
    Private mintCellHeight As Int32                 'Höhe eines Videorasterfeldes in Pixeln

    ''' <summary>
    ''' A field at column c and row r has its top-left corner at offset + c*(HorX, HorY) + r*(VerX,
    ''' VerY), counted from mintBrdL/mintBrdT. Painting and GetFieldPosition both rely on this.
    ''' </summary>
    Private mintCellDistHorX As Int32               'X-Verschiebung in X-Richtung in Px beim Wechsel auf nächste Spalte (nach rechts)
    Private mintCellDistHorY As Int32               'Y-Verschiebung in X-Richtung in Px beim Wechsel auf nächste Spalte (nach rechts)
    ''' <summary>
    ''' This is negative for hexagons, because each row starts half a cell further left.
    ''' </summary>
    Private mintCellDistVerX As Int32               'X-Verschiebung in Y-Richtung in Px beim Wechsel auf nächste Zeile (nach unten)
    Private mintCellDistVerY As Int32               'Y-Verschiebung in Y-Richtung in Px beim Wechsel auf nächste Zeile (nach unten)

    '--- Text in den Zellen ---
    Private mintCellTextWidth As Int32              'Breite der zu beschreibenden Innenfläche in Pixeln
    Private mintCellTextX As Int32                  'x-Koordinate oben links in Px, ab der zu beschrieben wird
    Private mintCellTextY As Int32                  'y-Koordinate oben links in Px, ab der zu beschrieben wird
    Private mintCellTextHeight As Int32             'Höhe der zu beschreibenden Innenfläche in Pixeln
    Private mintCellMidX As Int32                   'Mitte-x-Koordinate der zu beschreibenden Innenfläche in Pixeln
    Private mintCellMidY As Int32                   'Mitte-y-Koordinate der zu beschreibenden Innenfläche in Pixeln

    '--------- Elemente eines Felds ---------------------
    '   Farben:
    Private mcolDesk As Color                       'Farbe der Tischplatte bzw. Hintergrund
    Private mcolField As Color                      'Farbe des Spielfelds
    Private mcolFieldCursor As Color                'Highlight: Farbe des Cursors auf dem Spielfeld
    Private mcolFieldHighlight As Color             'Highlight: Farbe eines projezierten Blockes auf dem Spielfeld
    Private mcolFieldText As Color                  'Farbe der Buchstaben auf dem Spielfeld
    Private mcolFieldTextMis As Color               'Farbe der falschen Buchstaben auf dem Spielfeld
    Private mcolBlock As Color                      'Farbe des Buchstabenquaders im aktiven Bereich
    Private mcolBlockCursor As Color                'Highlight: Farbe eines nichtprojezierten Buchstabenquaders im aktiven Bereich
    Private mcolBlockShadowL As Color               'Farbe des hellen Schattens
    Private mcolBlockShadowD As Color               'Farbe des dunklen Schattens
    Private mcolWall As Color                       'Farbe der Ränder
    Private mcolGapEmpty As Color                   'Farbe der leeren Kreuzungsfuge in Spielfeldern
    Private mcolGapFull As Color                    'Farbe der besetzten Kreuzungsfuge in Spielfeldern

    '--- Boolsche Schalter ---
    Private mblnCrosswordVisible As Boolean         'True, falls Kreuzworträtsel karte sichtbar
    Private mblnPicCrosswordClear As Boolean        'True, falls Spielfeldbereich gelöscht ist

    '--- Basic Font Size ---
    Private mintBasicSize As Int32                  'Index der Schriftgröße für alle Felder im
    'aktuellen Kreuzworträtsel relativ zu modMain.gFontSizes

    '--- Offset zwischen linker oberen Ecke des Spielfelds und Pixel-Null auf dem Bildschirm ---
    Private mintOffsetX_Px As Int32                 'Abstand zwischen Pixel Null und Anfang linke Mauer des 0/0 Spielfeldes
    Private mintOffsetY_Px As Int32                 'Abstand zwischen Pixel Null und Anfang obere Mauer des 0/0 Spielfeldes

    '--- Display Technologie ---
    Private mTextRenderer As New clsTextRenderer(1, 1)      'Text Renderer

    '--------------------------------------------------------------------------------
    '--- Arrays aus vorgezeichneten Bitmaps ---
    Private mbmpCell(22) As Bitmap     'Index: menuBMP
    ''' <summary>
    ''' Position of each bitmap's top-left corner relative to the cell origin. It is negative where
    ''' a figure reaches into the gap left of or above the cell.
    ''' </summary>
    Private mintBmpOffsetX(22) As Integer
    Private mintBmpOffsetY(22) As Integer

    'Konstanten für Bitmaps
    Private Enum menuBMP
        ''' <summary>
        ''' Entries 0–6 are single bitmaps. GAP_VISIBLE and GAP_INVISIBLE are each the base of eight
        ''' entries, one per direction 0–7, so the array holds 23 bitmaps.
        ''' </summary>
        WHOLE_WALL = 0                   'The whole wall (sometimes it's not visible)
        WHOLE_CANVAS = 1
        BLOCK_CURSOR = 2
        BLOCK_TEXT = 3
        SHAD = 4
        CANVAS_CURSOR = 5
        CANVAS_HIGHLIGHT = 6
        ''' <summary>
        ''' Direction i is drawn as GAP_VISIBLE + i and matches bit 2^i of the field's bridge mask.
        ''' </summary>
        GAP_VISIBLE = 7
        GAP_INVISIBLE = 15
    End Enum
    '--------------------------------------------------------------------------------

    '--------------------------------------------------------------------------------
    '   Berechnet die die Feldgröße und bestimmt die zu verwendeten Farben
    '   Die Basis-Font-Größe für alle Zellen wird hier ermittelt
    '--------------------------------------------------------------------------------
    Friend Sub Calc(ByVal vStys As clsStys, ByVal vField As clsCrossField, ByVal vintClientWidth As Int32, ByVal vintClientHeight As Int32)
        Dim intI As Int32               'Loop
        Dim intWH_X As Int32            'Durchschnittliche Zellengröße des Spielfelds + einen Rand X-Richtung
        Dim intWH_Y As Int32            'Durchschnittliche Zellengröße des Spielfelds + einen Rand Y-Richtung
        Dim sngTestX As Single
        Dim sngTestY As Single

        'Maximale Grösse eines Feldes in Pixeln X- und Y-Richtung unter Berücksichtigung des einen Randes und der gewünschten Feldanzahl.
        'Erreichbare Feldgrösse in Pixeln.  Wird an CalcCell() weitergegeben.
        '-------------------------------------------------------------------
        intWH_X = vintClientWidth \ (vField.mintBrdW + 1)               'Pixel ein zelle X inkl. einen Rand
        intWH_Y = vintClientHeight \ (vField.mintBrdH + 1)              'Pixel ein zelle Y inkl. einen Rand

        'Kalkuliert die gewünschten Pixelabstände und die Feldgröße für jede Zelle
        '----------------------------------------------------------------------------
        '   Die eigentliche Felddarstellung wird durch CalcCell() erledigt
        '   Gesetzt von der Prozedur:
        '            mintCellWidth, mintCellHeight
        '            mintCellDistHorX
        '            mintCellDistHorY
        '            mintCellDistVerX
        '            mintCellDistVerY
        '            mintCellTextX, mintCellTextY
        '            mintCellTextWidth, mintCellTextHeight
        '            mintCellMidX, mintCellMidY
        CalcCell(vField.mintPolygons, intWH_X, intWH_Y)   '<--- Seiten, Durchschnittliche Rasterbreite, Rasterbreite

        'Grösse der Basic Font ermitteln
        '-------------------------------
        Select Case vField.mintPolygons
            Case 4
                sngTestX = 1.0
                sngTestY = 1.0
            Case 6
                sngTestX = 1.4
                sngTestY = 1.4
            Case 8
                sngTestX = 1.5
                sngTestY = 1.5
        End Select
        ' Keeps the largest font size index whose "M" still fits the text area, scaled by the
        ' factor above. It stays 1 when even the first size is too big. Any other polygon count
        ' leaves both factors at 0, so the first size ends the loop.
        mintBasicSize = 1
        For intI = 1 To gFontSizes.Count
            mTextRenderer.Font = TextFont(vStys, -1, intI, vField.mblnStyleSens)
            If mTextRenderer.Width(CStr("M")) >= mintCellTextWidth * sngTestX Then Exit For
            If mTextRenderer.Height(CStr("M")) >= mintCellTextHeight * sngTestY Then Exit For
            mintBasicSize = intI
        Next

        'Ermittelt die Pixelabstände zwischen Pixel Null und dem Übergang zum Spielfeldbereich in X- und Y-Richtung.
        'Achtung: Für sechseckiges Spielfeld wird mit negativem X-Versatz je Zeile gearbeitet.
        '--------------------------------------------------------------------------------
        mintOffsetX_Px = 0
        mintOffsetY_Px = 0
        ' Compensates half the leftward drift of the hexagon rows so the slanted board is centred.
        ' For example, mintBrdH 10 and a 40 px pitch give (10/2*40)/2 = 100 px.
        If vField.mintPolygons = 6 Then         '6Eck
            'Die Zeilen verschieben sich nach links, deshalb wird der X_Offset kompensiert
            mintOffsetX_Px = CInt(((vField.mintBrdH / 2) * mintCellDistHorX) / 2)                    'Sechseckfeld: Offset in Px für Kompensation
        End If
        ' The board spans one cell width plus mintBrdW pitches from the first cell's left edge.
        ' The space left over is split evenly on both sides, and the same is done vertically.
        mintOffsetX_Px = mintOffsetX_Px + CInt((vintClientWidth _
                               - (mintCellWidth + vField.mintBrdW * mintCellDistHorX)) / 2)     'Horizontale Zentrierung des Spielfelds
        mintOffsetY_Px = mintOffsetY_Px + CInt((vintClientHeight _
                               - (mintCellHeight + vField.mintBrdH * mintCellDistVerY)) / 2)  'Vertikale Zentrierung des Spielfelds

        ' Makes the next PaintAll start from a cleared area and shows the board again after Hide.
        mblnPicCrosswordClear = True
        mblnCrosswordVisible = True
    End Sub

    ''' <summary>
    ''' Sets cell size, pitch, text area and colours for the given polygon count. It builds one
    ''' figure of lines per element and renders each figure into mbmpCell. Only 4, 6 and 8 set any
    ''' geometry.
    ''' </summary>
    Private Sub CalcCell(ByVal vintPolygons As Int32,
                            ByVal vintMaxDistX As Int32,
                            ByVal vintMaxDistY As Int32)


        '--------------------- Muster für jedes Erscheinungsbild ----------------------
        'Für jedes der 23 Erscheinungsbilder (menuBMP) wird eine Figur vom Typ
        'clsCrossDisplayFigure aus Linien vom Typ clsCrossDisplayLine erstellt.
        'Aus jeder Figur wird anschließend eine Bitmap vorgezeichnet.
        '===Bitmap count===
        '       0 -  6:  Feld, Block, Schatten, Cursor und Highlight
        '       7 - 14:  Fugen sichtbar
        '      15 - 22:  Fugen unsichtbar
        '-------------------------------------------------------------------------------

        Dim lcol As Color
        Dim lcolPalette() As Color
        Dim lintGap As Int32                            'Breite der Fuge (nur 8Eck)
        Dim lintCol As Int32
        Dim lintHalfW As Int32                          'Halbe Zellenbreite
        Dim lintHalfH As Int32                          'Halbe Zellenhöhe
        Dim lintIBmp As Int32
        Dim lintIFig As Int32
        Dim lintI As Int32
        Dim lintIGap As Int32
        Dim lintPX As Int32
        Dim lintPY As Int32
        Dim lintILine As Int32
        Dim lintRimD As Int32
        Dim lintRimH As Int32
        Dim lintRimW As Int32
        Dim lintRF As Int32                             'Dicke der Ränder der Fugen
        Dim lintRB As Int32                             'Dicke der Ränder der Blöcke
        Dim lintCD As Int32                             'Schrittweite der Schrägen
        Dim lintStepX As Int32
        Dim lintStepY As Int32
        Dim lintHalf As Int32                           'Länge der geraden Seite
        Dim lintRG As Int32
        Dim lintRGB As Int32
        Dim intLeft As Int32
        Dim intRight As Int32
        Dim intRight0 As Int32
        Dim intLeft0 As Int32
        Dim intTop As Int32
        Dim intBottom As Int32
        Dim intBottom0 As Int32
        Dim intTop0 As Int32
        Dim bmpTemp As clsBitmap

        Dim FigBmp As clsCrossDisplayFigure
        Dim FigCellBuff As New clsCrossDisplayFigure
        Dim FigBlock As New clsCrossDisplayFigure
        Dim FigCellFace As New clsCrossDisplayFigure
        Dim FigCursorFieldCursor As New clsCrossDisplayFigure
        Dim FigIn As clsCrossDisplayFigure
        Dim FigCellGapDark(7) As clsCrossDisplayFigure
        Dim FigCellGapLight(7) As clsCrossDisplayFigure
        Dim FigLine As clsCrossDisplayLine
        Dim lShoCSL As Short
        Dim lShoCSD As Short

        For lintIFig = 0 To 7
            FigCellGapDark(lintIFig) = New clsCrossDisplayFigure
        Next lintIFig

        Select Case vintPolygons
            Case 4
                mcolDesk = gColors(clsColors.menuType.CrossDesk_4)
            Case 6
                mcolDesk = gColors(clsColors.menuType.CrossDesk_6)
            Case 8
                mcolDesk = gColors(clsColors.menuType.CrossDesk_8)
            Case Else
                UnexpectedCase("")
        End Select

        'Farben des Spielfeld-Rahmens
        mcolField = gColors(clsColors.menuType.CrossField)                   'Farbe eines Feldrahmens
        mcolFieldCursor = gColors(clsColors.menuType.CrossFieldCursor)            'Highlight: Farbe des Zelle-Cursors
        mcolFieldHighlight = gColors(clsColors.menuType.CrossFieldHighlight)         'Highlight: Farbe des Zelle-Strahlemodus
        mcolFieldText = gColors(clsColors.menuType.CrossFieldText)               'Farbe der Buchstaben der aufgedeckten Begriffe
        mcolFieldTextMis = gColors(clsColors.menuType.CrossFieldTextMis)            'Farbe der falschen Buchstaben am Spielfeld

        'Farben des Blocks
        mcolBlock = gColors(clsColors.menuType.CrossBlock)                   'Farber der unprojezierten Blöcke im Spielfeld
        mcolBlockShadowL = gColors(clsColors.menuType.CrossBlockShadowL)           'Farbe für den Schatten
        mcolBlockShadowD = gColors(clsColors.menuType.CrossBlockShadowD)           'Farbe für den Schatten
        mcolBlockCursor = gColors(clsColors.menuType.CrossBlockCursor)            'Highlight: Farbe des Zelle-Cursors des Quaders
        mcolWall = gColors(clsColors.menuType.CrossWall)                   'Farbe des Kachellücke; Fuge zwischen Zelle
        mcolGapEmpty = gColors(clsColors.menuType.CrossGapEmpty)                'Farbe des leeren Fugen
        mcolGapFull = gColors(clsColors.menuType.CrossGapFull)                 'Farbe des besetzten Fugen

        '--------------------------------------------------------------------------------

        '4Eck: Zellengröße, Blockgröße und Rand
        If vintPolygons = 4 Then                        'CPOLYGONS_4
            ' The block rim grows with cell size: 1 + 45 \ 15 = 4 px for a 45 px cell.
            lintRB = 1 + IIfInt(vintMaxDistX < vintMaxDistY, vintMaxDistX, vintMaxDistY) \ 15
            lintRGB = 1

            'Brechnung der Größe eines Vierecks und des Abstands
            mintCellWidth = IIfInt(vintMaxDistX < vintMaxDistY, vintMaxDistX, vintMaxDistY)
            mintCellHeight = mintCellWidth

            mintCellDistHorX = mintCellWidth                       'OffsetX: Abstand in Pixel für ein X-Rasterfeld
            mintCellDistHorY = 0
            mintCellDistVerX = 0
            mintCellDistVerY = mintCellWidth                       'OffsetY: Abstand in Pixel für ein Y-Rasterfeld

            'Text des Blocks
            mintCellTextX = 1 + lintRGB                            'Abstand Feldrand zu Blocktext, vom linken Rand ausgemessen
            mintCellTextY = 1 + lintRGB                            'Abstand Feldrand zu Blocktext, vertikale Ausdehnung
            mintCellTextWidth = mintCellWidth - 2 * (1 + lintRGB)       'Textbreite (im Feld)
            mintCellTextHeight = mintCellHeight - 2 * (1 + lintRGB)     'Texthöhe (im Feld)

            'Ganzes Feld
            Call FigCellBuff.Add(New clsCrossDisplayLine(0, 0, mintCellWidth, mintCellWidth, 2))

            Call FigBlock.Add(New clsCrossDisplayLine(lintRB, lintRB, mintCellWidth - 2 * lintRB, mintCellHeight - 2 * lintRB, 2))
            ' Adds one frame ring per rim pixel. Top and left edges use palette index 1 (light),
            ' right and bottom edges index 2 (dark), which gives the raised look in the SHAD
            ' bitmap.
            For lintI = 0 To lintRB - 1
                Call FigCellFace.Add(New clsCrossDisplayLine(0 + lintI, 0 + lintI, mintCellWidth - 2 * lintI - 1, 0, 0, 1))
                Call FigCellFace.Add(New clsCrossDisplayLine(0 + lintI, 0 + lintI, 0, mintCellHeight - 2 * lintI - 1, 0, 1))
                Call FigCellFace.Add(New clsCrossDisplayLine(mintCellWidth - 1 - lintI, lintI, 0, mintCellHeight - 2 * lintI - 1, 0, 2))
                Call FigCellFace.Add(New clsCrossDisplayLine(lintI, mintCellHeight - 1 - lintI, mintCellWidth - 2 * lintI, 0, 0, 2))
            Next lintI
            Call FigCursorFieldCursor.Add(New clsCrossDisplayLine(lintRGB, lintRGB, mintCellWidth - 2 * lintRGB, mintCellHeight - 2 * lintRGB, 2))

            ' Adds one-pixel walls per direction: 0 right, 2 bottom, 4 left, 6 top. Odd directions
            ' stay empty, so their bitmaps are Nothing and are never drawn.
            FigCellGapDark(0).Add(New clsCrossDisplayLine(mintCellWidth - lintRGB, 0, lintRGB, mintCellHeight, 2))
            FigCellGapDark(2).Add(New clsCrossDisplayLine(0, mintCellHeight - lintRGB, mintCellWidth, lintRGB, 2))
            FigCellGapDark(4).Add(New clsCrossDisplayLine(0, 0, lintRGB, mintCellHeight, 2))
            FigCellGapDark(6).Add(New clsCrossDisplayLine(0, 0, mintCellWidth, lintRGB, 2))

            mintCellMidX = mintCellTextX + CInt(mintCellTextWidth / 2)
            mintCellMidY = mintCellTextY + CInt(mintCellTextHeight / 2)
        End If
        '6 Eck: Zellengröße
        If vintPolygons = 6 Then                        'CPOLYGONS_6 :
            lintCD = 0
            ' Grows the slant step until the cell no longer fits, then steps back one. Width is
            ' 4*lintCD and the straight side about 2.236*lintCD. The vertical test uses the row
            ' pitch lintCD + lintHalf, not the full height, because rows overlap by one slant. For
            ' lintCD 5: width 20, lintHalf 11, height 21, row pitch 16.
            Do
                lintCD = lintCD + 1
                mintCellWidth = lintCD * 4
                lintHalf = CInt(Int((2.236 * lintCD + 0.5)))
                mintCellHeight = 2 * lintCD + lintHalf
            Loop While (((mintCellWidth) <= vintMaxDistX) And ((lintCD + lintHalf) <= vintMaxDistY))

            ' The loop always runs at least once, so lintCD is 0 or more here. A value of 0 means
            ' even the smallest hexagon does not fit.
            lintCD = lintCD - 1
            mintCellWidth = lintCD * 4
            lintHalfW = lintCD * 2
            lintHalf = CInt(Int((2.236 * lintCD + 0.5)))
            mintCellHeight = 2 * lintCD + lintHalf
            lintHalfH = MaxInt(CInt(Int(mintCellHeight / 2 + 0.5)), 1)

            mintCellDistHorX = mintCellWidth
            mintCellDistHorY = 0
            mintCellDistVerX = -2 * lintCD                         'Geht nach links
            mintCellDistVerY = lintCD + lintHalf
            ' Keeps the pitches non-zero for GetFieldPosition, which divides by them.
            If (mintCellDistHorX = 0) Then                        'Triviale Konstruktion für zu kleine Zellen
                mintCellDistHorX = 2
                mintCellDistVerX = -1
                mintCellDistVerY = 1
            End If

            '###########################################################
            lintRB = 1 + CInt(Int(mintCellWidth / 10))
            ' The slanted rim is about cos 30° of the straight rim width, and at least 1 px.
            lintRF = MaxInt(CInt(Int((0.866 * lintRB) + 0.5)), 1)
            lintRGB = 1
            lintRG = MaxInt(CInt(Int((0.866 * lintRGB) + 0.5)), 1)

            mintCellTextX = 1 + lintRGB                           'Abstand Rand des Blocktextes zum Feldrand 
            mintCellTextY = lintCD + lintRG
            mintCellTextWidth = (mintCellWidth - 2 * (1 + lintRGB))
            mintCellTextHeight = lintHalf - 2 * (lintRG - 1)

            Call FigCellBuff.Add(New clsCrossDisplayLine(0, lintCD, mintCellWidth, lintHalf, 2))
            ' Rows above and below the straight middle band shrink by 2 px on each side per step,
            ' which gives the 1:2 slope of the slanted edges.
            For lintI = 1 To lintCD
                Call FigCellBuff.Add(New clsCrossDisplayLine(2 * lintI - 1, lintCD - lintI, mintCellWidth - 4 * lintI + 2, 0, 0))
                Call FigCellBuff.Add(New clsCrossDisplayLine(2 * lintI - 1, lintCD + lintHalf + lintI - 1, mintCellWidth - 4 * lintI + 2, 0, 0))
            Next lintI
            'Block und Schattenränder
            FigIn = FigBlock
            ' Every output slot aliases FigCellFace, so all rim lines of this pass land in the
            ' single shadow figure.
            For lintIGap = 0 To 7
                FigCellGapLight(lintIGap) = FigCellFace
            Next lintIGap
            lintRimW = lintRB
            lintRimH = lintRF
            lShoCSL = 1
            lShoCSD = 2
            Call CalcCellCalcInAndOut6(lintCD,
                                    lintHalf,
                                    lintHalfW,
                                    lintHalfH,
                                    FigIn,
                                    FigCellGapLight,
                                    lShoCSL,
                                    lShoCSD,
                                    lintRimW,
                                    lintRimH)
            'Cursor und Fugen
            FigIn = FigCursorFieldCursor
            ' In this pass each slot aliases its own gap figure, so the opening lines are split by
            ' direction. Hexagons fill only directions 0, 1, 2, 4, 5 and 6.
            For lintIGap = 0 To 7
                FigCellGapLight(lintIGap) = FigCellGapDark(lintIGap)
            Next lintIGap
            lintRimW = lintRGB
            lintRimH = lintRG
            lShoCSL = 0                               'Keine Schatten
            lShoCSD = 0                               'Keine Schatten
            Call CalcCellCalcInAndOut6(lintCD,
                                    lintHalf,
                                    lintHalfW,
                                    lintHalfH,
                                    FigIn,
                                    FigCellGapLight,
                                    lShoCSL,
                                    lShoCSD,
                                    lintRimW,
                                    lintRimH)

            mintCellMidX = mintCellTextX + CInt(mintCellTextWidth / 2)
            mintCellMidY = mintCellTextY + CInt(mintCellTextHeight / 2)
        End If
        '8 Eck: SchrittZelle : Rasterbreite
        '-----------------------------------
        If vintPolygons = 8 Then                        'CPOLYGONS_8
            lintGap = 2
            lintCD = 0
            ' Grows the diagonal step until cell plus the 2 px gap no longer fits, then steps back
            ' one. The straight side is about 1.414*lintCD. For lintCD 10: lintHalf 14, width 34,
            ' pitch 36.
            Do
                lintCD = lintCD + 1
                lintHalf = CInt(Int(1.414 * lintCD + 0.5))
                mintCellWidth = 2 * lintCD + lintHalf
                mintCellHeight = mintCellWidth
            Loop While (((mintCellWidth + lintGap) <= vintMaxDistX) And _
                        ((mintCellHeight + lintGap) <= vintMaxDistY))


            lintCD = lintCD - 1
            lintHalf = CInt(Int(1.414 * lintCD + 0.5))
            mintCellWidth = 2 * lintCD + lintHalf
            mintCellHeight = mintCellWidth

            mintCellDistHorX = mintCellWidth + lintGap  'Geht nach rechts
            mintCellDistHorY = 0
            mintCellDistVerX = 0
            mintCellDistVerY = mintCellWidth + lintGap

            '###########################################################
            lintRB = 1 + mintCellWidth \ 15                        'Randbreite der Blöcke
            lintRF = lintRB                                       'Randbreite der Fugen
            lintRGB = 0                                           'Randbreite der Blockzellen
            lintRG = 0

            lintHalfW = CInt(mintCellWidth / 2)             'Horizontale Mitte
            lintHalfH = CInt(mintCellHeight / 2)            'Vertikale Mitte

            ' The text area is inset by half the diagonal step on each side.
            mintCellTextX = (lintCD + 1) \ 2 + lintRGB          'Abstand des Textes zum Mauerrand
            mintCellTextY = (lintCD + 1) \ 2 + lintRGB          'Abstand des Textes zum Mauerrand
            mintCellTextWidth = mintCellWidth - 2 * mintCellTextX
            mintCellTextHeight = mintCellHeight - 2 * mintCellTextY

            Call FigCellBuff.Add(New clsCrossDisplayLine(0, lintCD, mintCellWidth, lintHalf, 2))
            For lintI = 1 To lintCD
                Call FigCellBuff.Add(New clsCrossDisplayLine(lintI, lintCD - lintI, mintCellWidth - 2 * lintI, 0, 0))
                Call FigCellBuff.Add(New clsCrossDisplayLine(lintI, lintCD + lintHalf + lintI - 1, mintCellWidth - 2 * lintI, 0, 0))
            Next lintI
            'Block und Schattenränder
            FigIn = FigBlock
            For lintIGap = 0 To 7
                FigCellGapLight(lintIGap) = FigCellFace
            Next lintIGap
            lintRimW = lintRB
            lintRimH = lintRF
            ' The diagonal rim is about √2 times the straight rim.
            lintRimD = CInt(Int(1.414 * lintRimH + 0.5))
            lShoCSL = 1               'Schatten
            lShoCSD = 2               'Schatten
            Call CalcCellCalcInAndOut8(lintCD, lintHalf, lintHalfH, FigIn, FigCellGapLight, lShoCSL, lShoCSD, lintRimW, lintRimH, lintRimD)
            'Cursor: ganzes Feld
            For lintI = 1 To FigCellBuff.mintNLine
                Call FigCursorFieldCursor.Add(New clsCrossDisplayLine(FigCellBuff.mLine(lintI)))
            Next lintI

            ' Even directions are rectangles filling the 2 px gap to the right (0), below (2),
            ' left (4) and above (6).
            Call FigCellGapDark(0).Add(New clsCrossDisplayLine(mintCellWidth, lintCD, lintGap, lintHalf, 2))
            ' Direction 1 starts as one diagonal from the lower right corner into the gap. Each
            ' pass reads the line the previous pass added last (index 1, 3, 5, ...) and adds two
            ' lines shifted by one pixel, which widens the band. The loop bound relies on exactly
            ' two lines being added per pass.
            Call FigCellGapDark(1).Add(New clsCrossDisplayLine(mintCellWidth - 1, lintCD + lintHalf, lintCD + lintGap + 1, lintCD + lintGap + 1, 0))    'Liniendicke 1
            For lintI = 1 To 1 + 2 * (lintCD - 1) Step 2
                FigLine = FigCellGapDark(1).mLine(lintI)
                Call FigCellGapDark(1).Add(New clsCrossDisplayLine(FigLine.mintX1, FigLine.mintY1 + 1, FigLine.mintX2 - 1, FigLine.mintY2 - 1, 0))
                Call FigCellGapDark(1).Add(New clsCrossDisplayLine(FigLine.mintX1 - 1, FigLine.mintY1 + 1, FigLine.mintX2, FigLine.mintY2, 0))
            Next lintI

            Call FigCellGapDark(2).Add(New clsCrossDisplayLine(lintCD, mintCellHeight, lintHalf, lintGap, 2))
            ' Direction 3 mirrors 1 horizontally, 5 mirrors 3 vertically, and 7 mirrors 5
            ' horizontally. Each figure must therefore be complete before the next one is derived
            ' from it.
            For lintI = 1 To FigCellGapDark(1).mintNLine
                FigLine = FigCellGapDark(1).mLine(lintI)
                Call FigCellGapDark(3).Add(New clsCrossDisplayLine(mintCellWidth - 1 - FigLine.mintX1, FigLine.mintY1, 0 - FigLine.mintX2, FigLine.mintY2, 0))
            Next lintI
            Call FigCellGapDark(4).Add(New clsCrossDisplayLine(0 - lintGap, lintCD, lintGap, lintHalf, 2))
            For lintI = 1 To FigCellGapDark(3).mintNLine
                FigLine = FigCellGapDark(3).mLine(lintI)
                Call FigCellGapDark(5).Add(New clsCrossDisplayLine(FigLine.mintX1, mintCellHeight - 1 - FigLine.mintY1, FigLine.mintX2, 0 - FigLine.mintY2, 0))
            Next lintI
            Call FigCellGapDark(6).Add(New clsCrossDisplayLine(lintCD, 0 - lintGap, lintHalf, lintGap, 2))
            For lintI = 1 To FigCellGapDark(5).mintNLine
                FigLine = FigCellGapDark(5).mLine(lintI)
                Call FigCellGapDark(7).Add(New clsCrossDisplayLine(mintCellWidth - 1 - FigLine.mintX1, FigLine.mintY1, 0 - FigLine.mintX2, FigLine.mintY2, 0))
            Next lintI

            mintCellMidX = mintCellTextX + CInt(mintCellTextWidth / 2)
            mintCellMidY = mintCellTextY + CInt(mintCellTextHeight / 2)
        End If
        '---------------------

        'Bitmaps aus den Figuren vorzeichnen
        '---------------------------------------
        ReDim lcolPalette(2)
        ' Renders each figure into a bitmap cropped to its bounding box and stores the box's
        ' top-left corner as the offset that DrawBitmap adds.
        For lintIBmp = 0 To 22
            Select Case lintIBmp
                Case 0
                    FigBmp = FigCellBuff
                    lcol = IIfCol(vintPolygons = 8, mcolWall, mcolGapEmpty)
                Case 1
                    FigBmp = FigCellBuff
                    lcol = mcolField
                Case 2
                    FigBmp = FigBlock
                    lcol = mcolBlockCursor
                Case 3
                    FigBmp = FigBlock
                    lcol = mcolBlock
                ' Only the shadow figure uses three colours: palette index 0 wall, 1 light, 2
                ' dark, chosen per line by mshoCol.
                Case 4
                    FigBmp = FigCellFace
                    lcolPalette(0) = mcolWall
                    lcolPalette(1) = mcolBlockShadowL
                    lcolPalette(2) = mcolBlockShadowD
                Case 5
                    FigBmp = FigCursorFieldCursor
                    lcol = mcolFieldCursor
                Case 6
                    FigBmp = FigCursorFieldCursor
                    lcol = mcolFieldHighlight
                Case Else
                    ' Octagons draw open gaps in the empty-gap colour and erase them with the desk
                    ' colour. The other shapes draw walls in the wall colour and erase them with
                    ' the field colour.
                    If lintIBmp >= menuBMP.GAP_INVISIBLE Then
                        FigBmp = FigCellGapDark(lintIBmp - menuBMP.GAP_INVISIBLE)
                        lcol = IIfCol(vintPolygons = 8, mcolDesk, mcolField)
                    Else
                        FigBmp = FigCellGapDark(lintIBmp - menuBMP.GAP_VISIBLE)
                        lcol = IIfCol(vintPolygons = 8, mcolGapEmpty, mcolWall)
                    End If
            End Select

            ' All other bitmaps fill every palette slot with one colour, so the index stored in a
            ' line has no effect. The shadow case must skip this step, or its palette would be
            ' overwritten.
            If (Not (lintIBmp = 4)) Then
                lcolPalette(0) = lcol
                lcolPalette(1) = lcol
                lcolPalette(2) = lcol
            End If

            ' An empty figure yields no bitmap. DrawBitmap skips Nothing entries, which is how
            ' absent directions stay undrawn.
            If (FigBmp.mintNLine = 0) Then
                mbmpCell(lintIBmp) = Nothing
                mintBmpOffsetX(lintIBmp) = 0
                mintBmpOffsetY(lintIBmp) = 0
            Else
                For lintILine = 1 To FigBmp.mintNLine
                    FigLine = FigBmp.mLine(lintILine)
                    intLeft = FigLine.mintX1
                    intTop = FigLine.mintY1
                    intRight = intLeft + FigLine.mintX2
                    intBottom = intTop + FigLine.mintY2
                    ' Lines may have negative extents, so their ends are ordered before the box is
                    ' widened.
                    If (intLeft > intRight) Then Call SwapInt(intLeft, intRight)
                    If (intTop > intBottom) Then Call SwapInt(intTop, intBottom)
                    If (lintILine = 1) Then
                        intLeft0 = intLeft
                        intRight0 = intRight
                        intTop0 = intTop
                        intBottom0 = intBottom
                    Else
                        intLeft0 = MinInt(intLeft0, intLeft)
                        intRight0 = MaxInt(intRight0, intRight)
                        intTop0 = MinInt(intTop0, intTop)
                        intBottom0 = MaxInt(intBottom0, intBottom)
                    End If
                Next lintILine
                ' The box is inclusive at both ends so frame lines fit. Pixels that are never set
                ' stay transparent.
                bmpTemp = New clsBitmap(intRight0 - intLeft0 + 1,
                                        intBottom0 - intTop0 + 1,
                                        clsBitmap.mcolDEFAULT_TRANSPARENT,
                                        True)

                For lintILine = 1 To FigBmp.mintNLine
                    FigLine = FigBmp.mLine(lintILine)
                    intLeft = FigLine.mintX1 - intLeft0
                    intTop = FigLine.mintY1 - intTop0
                    intRight = intLeft + FigLine.mintX2
                    intBottom = intTop + FigLine.mintY2
                    lintCol = FigLine.mshoCol
                    lintStepX = IIfInt(intLeft <= intRight, 1, -1)
                    lintStepY = IIfInt(intTop <= intBottom, 1, -1)
                    Select Case FigLine.mshoFill
                        Case 0
                            'Linie
                            If (Math.Abs(intRight - intLeft) > Math.Abs(intBottom - intTop)) Then
                                For lintPX = intLeft To intRight Step lintStepX
                                    If (lintPX <> intRight) Then
                                        lintPY = intTop + CInt(Int((lintPX - intLeft) / (intRight - intLeft) * (intBottom - intTop)))
                                        bmpTemp.SetPixel(lintPX, lintPY, lcolPalette(lintCol))
                                    End If
                                Next lintPX
                            Else
                                For lintPY = intTop To intBottom Step lintStepY
                                    If (lintPY <> intBottom) Then
                                        lintPX = intLeft + CInt(Int((lintPY - intTop) / (intBottom - intTop) * (intRight - intLeft)))
                                        bmpTemp.SetPixel(lintPX, lintPY, lcolPalette(lintCol))
                                    End If
                                Next lintPY
                            End If
                        Case 1
                            'Rahmen
                            For lintPX = intLeft To intRight Step lintStepX
                                bmpTemp.SetPixel(lintPX, intTop, lcolPalette(lintCol))
                                bmpTemp.SetPixel(lintPX, intBottom, lcolPalette(lintCol))
                            Next lintPX
                            For lintPY = intTop To intBottom Step lintStepY
                                bmpTemp.SetPixel(intLeft, lintPY, lcolPalette(lintCol))
                                bmpTemp.SetPixel(intRight, lintPY, lcolPalette(lintCol))
                            Next lintPY
                        Case 2
                            'Gefülltes Rechteck
                            For lintPY = intTop To intBottom - 1 Step lintStepY
                                For lintPX = intLeft To intRight - 1 Step lintStepX
                                    bmpTemp.SetPixel(lintPX, lintPY, lcolPalette(lintCol))
                                Next lintPX
                            Next lintPY
                    End Select
                Next lintILine

                mbmpCell(lintIBmp) = bmpTemp.ToBitmap
                mintBmpOffsetX(lintIBmp) = intLeft0
                mintBmpOffsetY(lintIBmp) = intTop0
            End If
        Next lintIBmp
    End Sub



    ''' <summary>
    ''' Adds the interior of a hexagon to vCFigIn and its rim or opening lines to vCFigOut by
    ''' direction. Several slots of vCFigOut may alias the same figure.
    ''' </summary>
    Private Sub CalcCellCalcInAndOut6(ByVal vintSteps As Int32,
                                    ByVal vintVert As Int32,
                                    ByVal vintHalfW As Int32,
                                    ByVal vintHalfH As Int32,
                                    ByVal vCFigIn As clsCrossDisplayFigure,
                                    ByVal vCFigOut() As clsCrossDisplayFigure,
                                    ByVal vshoCSL As Int16,
                                    ByVal vshoCSD As Int16,
                                    ByVal vintRimW As Int32,
                                    ByVal vintRimH As Int32)
        '------------
        '--------- In -----------
        '   vintSteps           :   Höhe der schrägen Seiten des Sechsecks
        '   vintVert            :   Länge der senkrechten Seiten des Sechsecks
        '   vintHalfW           :   Halbe Breite des Sechsecks
        '   vintHalfH           :   Halbe Höhe des Sechsecks
        '   vCFigIn             :   Figur der Innenfläche des Sechsecks
        '   vshoCSL/vshoCSD     :   Farbindex des hellen und des dunklen Randes
        '   vintRimW            :   Randbreite
        '   vintRimH            :   Randhöhe

        '--------- Out ----------
        '   vCFigOut            :   Figuren der Ränder bzw. Fugen (0 - 7)
        '----------------------------------------
        Dim lintI As Int32
        Dim lintLast As Int32

        '--- Innenfläche ---
        lintLast = 2
        ' Rows widen by 2 px on each side per row, starting below the rim, until the rim width is
        ' reached. One filled rectangle then covers the remaining middle band and the loop ends.
        ' Each row is mirrored at the bottom.
        For lintI = vintRimH + 1 To vintHalfH
            If (2 * (lintLast + vintRimW) < mintCellWidth) Then
                Call vCFigIn.Add(New clsCrossDisplayLine(vintHalfW - lintLast, lintI, 2 * lintLast, 0, 0))
                Call vCFigIn.Add(New clsCrossDisplayLine(vintHalfW - lintLast, mintCellHeight - 1 - lintI, 2 * lintLast, 0, 0))
            Else
                Call vCFigIn.Add(New clsCrossDisplayLine(vintRimW, lintI, mintCellWidth - 2 * vintRimW, mintCellHeight - 2 * lintI, 2))
                Exit For
            End If
            lintLast = lintLast + 2
        Next lintI

        '--- Openings ---
        '----------------
        For lintI = 1 To vintRimH + 1
            ' Adds one line per rim pixel along each slanted edge. Upper edges (6, 5) take the
            ' light index and lower edges (2, 1) the dark index.
            vCFigOut(6).Add(New clsCrossDisplayLine(vintHalfW, lintI - 1, vintHalfW - 1, vintSteps, 0, vshoCSL))
            vCFigOut(5).Add(New clsCrossDisplayLine(vintHalfW, lintI - 1, 0 - vintHalfW, vintSteps, 0, vshoCSL))
            vCFigOut(2).Add(New clsCrossDisplayLine(vintHalfW - 1, vintSteps + vintVert + vintSteps - lintI, 0 - vintHalfW, 0 - vintSteps, 0, vshoCSD))
            vCFigOut(1).Add(New clsCrossDisplayLine(mintCellWidth - 2, vintSteps + vintVert + 1 - lintI, 0 - vintHalfW, vintSteps, 0, vshoCSD))
        Next lintI
        vCFigOut(4).Add(New clsCrossDisplayLine(0, vintSteps + vintVert - vintRimH, vintRimW, vintRimH, 2, vshoCSD))
        ' The left vertical side takes the light index and the right side the dark index.
        For lintI = 1 To vintRimW
            vCFigOut(4).Add(New clsCrossDisplayLine(lintI - 1, vintSteps - lintI \ 2, 0, vintVert - 1, 0, vshoCSL))
            vCFigOut(0).Add(New clsCrossDisplayLine(mintCellWidth - lintI, vintSteps + lintI \ 2, 0, vintVert, 0, vshoCSD))
        Next lintI

    End Sub


    ''' <summary>
    ''' Does the same for octagons. The inset shrinks by one pixel per row, which gives the 45°
    ''' corners.
    ''' </summary>
    Private Sub CalcCellCalcInAndOut8(ByVal vintSteps As Int32,
                                    ByVal vintVert As Int32,
                                    ByVal vintHalfH As Int32,
                                    ByVal vCFigIn As clsCrossDisplayFigure,
                                    ByVal vCFigOut() As clsCrossDisplayFigure,
                                    ByVal vshoCSL As Int16,
                                    ByVal vshoCSD As Int16,
                                    ByVal vintRimW As Int32,
                                    ByVal vintRimH As Int32,
                                    ByVal vintRimD As Int32)
        '------------
        '--------- In -----------
        '   vintSteps           :   Breite der schrägen Seiten des Achtecks
        '   vintVert            :   Länge der geraden Seiten des Achtecks
        '   vintHalfH           :   Halbe Höhe des Achtecks
        '   vCFigIn             :   Figur der Innenfläche des Achtecks
        '   vshoCSL/vshoCSD     :   Farbindex des hellen und des dunklen Randes
        '   vintRimW/vintRimH   :   Rand der geraden Seiten des Achtecks
        '   vintRimD            :   Rand der schrägen Seiten des Achtecks

        '--------- Out ----------
        '   vCFigOut            :   Figuren der Ränder bzw. Fugen (0 - 7)
        '----------------------------------------
        Dim lintLast As Int32
        Dim lintWidth As Int32          'Abstand zum Rand in der aktuellen Zeile
        Dim lintI As Int32
        'Innenfläche
        lintLast = 2
        ' lintWidth is the inset of row lintI: one pixel less per row, plus the diagonal rim. Once
        ' it reaches the straight rim, a single rectangle fills the middle.
        For lintI = vintRimH To vintHalfH
            lintWidth = vintSteps - lintI + vintRimD
            If (lintWidth - 1 > vintRimW) Then
                If (mintCellWidth - 2 * lintWidth > 0) Then
                    Call vCFigIn.Add(New clsCrossDisplayLine(lintWidth, lintI, mintCellWidth - 2 * lintWidth, 0, 0))
                    Call vCFigIn.Add(New clsCrossDisplayLine(lintWidth, mintCellHeight - 1 - lintI, mintCellWidth - 2 * lintWidth, 0, 0))
                End If
            Else
                Call vCFigIn.Add(New clsCrossDisplayLine(vintRimW, lintI, mintCellWidth - 2 * vintRimW, mintCellHeight - 2 * lintI, 2))
                Exit For
            End If
            lintLast = lintLast + 2
        Next lintI

        If (vCFigOut(0) Is Nothing) Then Exit Sub
        ' Upper diagonals (7, 5) take the light index and lower diagonals (1, 3) the dark index.
        For lintI = 1 To vintRimD
            Call vCFigOut(7).Add(New clsCrossDisplayLine(mintCellWidth - vintSteps - (lintI + 1) \ 2, lintI \ 2,
                vintSteps + (lintI And 1), vintSteps + (lintI And 1), 0, vshoCSL))
            Call vCFigOut(5).Add(New clsCrossDisplayLine(vintSteps - 1 + (lintI + 1) \ 2, lintI \ 2,
                0 - (vintSteps + (lintI And 1)), vintSteps + (lintI And 1), 0, vshoCSL))
            Call vCFigOut(1).Add(New clsCrossDisplayLine(mintCellWidth - vintSteps - (lintI + 1) \ 2, mintCellHeight - 1 - lintI \ 2,
                vintSteps + (lintI And 1), 0 - vintSteps - (lintI And 1), 0, vshoCSD))
            Call vCFigOut(3).Add(New clsCrossDisplayLine(vintSteps - 1 + (lintI + 1) \ 2, mintCellHeight - 1 - lintI \ 2,
                0 - (vintSteps + (lintI And 1)), 0 - vintSteps - (lintI And 1), 0, vshoCSD))
        Next lintI
        ' Left and top straight sides are light, right and bottom sides are dark.
        For lintI = 1 To vintRimW
            Call vCFigOut(4).Add(New clsCrossDisplayLine(lintI - 1, vintSteps - 1 + lintI,
                                0, vintVert - 2 * (lintI - 1), 0, vshoCSL))
            Call vCFigOut(0).Add(New clsCrossDisplayLine(mintCellWidth - lintI, vintSteps - 1 + lintI,
                                0, vintVert - 2 * (lintI - 1), 0, vshoCSD))
        Next lintI
        For lintI = 1 To vintRimH
            Call vCFigOut(6).Add(New clsCrossDisplayLine(vintSteps - 1 + lintI, lintI - 1,
                                vintVert - 2 * (lintI - 1), 0, 0, vshoCSL))
            Call vCFigOut(2).Add(New clsCrossDisplayLine(vintSteps - 1 + lintI, mintCellHeight - lintI,
                                vintVert - 2 * (lintI - 1), 0, 0, vshoCSD))
        Next lintI
    End Sub

    '--------------------------------------------------------------------------------
    '   Zeichnet ein Feld mit den vorgezeichneten Bitmaps oder erklärt
    '   seinen Bereich für ungültig
    '--------------------------------------------------------------------------------
    Friend Sub PaintOrInvalidateField(ByVal vpic As PictureBox,
                             ByVal vStys As clsStys,
                             ByVal vField As clsCrossField,
                             ByVal vintPx As Int32,
                             ByVal vintPy As Int32,
                             ByVal vblnShowMistakes As Boolean,
                             ByVal vblnDeleteBridge As Boolean,
                             ByVal vUnitOpt As clsUnitOpt)
        ' When CreateGraphics is not usable, no Graphics is passed. The field's bitmap areas are
        ' then only invalidated and get redrawn by the PictureBox's next paint.
        If clsMonoProblem.CreateGraphicsProblem() Then
            PaintOrInvalidateField(Nothing,
                             vpic,
                             vStys,
                             vField,
                             vintPx,
                             vintPy,
                             vblnShowMistakes,
                             vblnDeleteBridge,
                             vUnitOpt)
        Else
            Using lg As Graphics = vpic.CreateGraphics
                PaintOrInvalidateField(lg,
                             Nothing,
                             vStys,
                             vField,
                             vintPx,
                             vintPy,
                             vblnShowMistakes,
                             vblnDeleteBridge,
                             vUnitOpt)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Draws one field at board position (vintPx, vintPy). With g Nothing it only invalidates
    ''' bitmap areas through vpic. Text and the speaker icon need g and are skipped in that case.
    ''' </summary>
    Friend Sub PaintOrInvalidateField(ByVal g As Graphics,
                                     ByVal vpic As PictureBox,
                                     ByVal vStys As clsStys,
                                     ByVal vField As clsCrossField,
                                     ByVal vintPx As Int32,
                                     ByVal vintPy As Int32,
                                     ByVal vblnShowMistakes As Boolean,
                                     ByVal vblnDeleteBridge As Boolean,
                                     ByVal vUnitOpt As clsUnitOpt)
        Dim lblnIsIncorrect As Boolean
        Dim lchr As Char
        Dim lintFieldT As Int32          'Feldstatus
        Dim lshoCol As Color
        Dim lintX As Int32
        Dim lintY As Int32
        Dim lintI As Int32                'Loop
        Dim lintJ As Int32
        Dim lintStyleI As Int32
        Dim lintFieldBridges As Int32       'Verbindungen des Feldes

        lchr = vField.FieldText(vintPx, vintPy)                       'Buchstabe am Spielfeld
        lintFieldT = CInt(vField.FieldStatus(vintPx, vintPy))               'Feldstatus: Hintergrundfarbe

        lintFieldBridges = vField.FieldBridges(vintPx, vintPy)          'Verbindungen vom Feld Px, Py
        lintStyleI = vField.FieldStyle(vintPx, vintPy)                  'Stil der Buchstaben

        'Bildschirmkorrdinaten linke obere Ecke Feldes
        lintX = mintOffsetX_Px + (vintPx - vField.mintBrdL) * mintCellDistHorX + (vintPy - vField.mintBrdT) * mintCellDistVerX
        lintY = mintOffsetY_Px + (vintPx - vField.mintBrdL) * mintCellDistHorY + (vintPy - vField.mintBrdT) * mintCellDistVerY

        'Zeichnet ein Feld auf das Spielbrett
        '-------------------------------------------------------------
        If (lchr = clsCrossField.FieldCharBlock) Then
            'Quader
            Select Case lintFieldT
                ' Status 0 shows the plain block face and 2 the cursor face. Any other status
                ' draws no face but still draws the shadow.
                Case 0
                    Call DrawBitmap(g, vpic, menuBMP.BLOCK_TEXT, lintX, lintY)
                Case 2
                    Call DrawBitmap(g, vpic, menuBMP.BLOCK_CURSOR, lintX, lintY)
            End Select

            Call DrawBitmap(g, vpic, menuBMP.SHAD, lintX, lintY)                'Schattten

            If g Is Nothing Then Exit Sub

            '--- Lautsprechersymbol ausgeben ---
            Dim lCrossFieldSpeaker As clsCrossFieldSpeaker
            Dim lImage As Image
            Dim lsngSize As Single
            Dim lsngW As Single
            Dim lsngH As Single

            lCrossFieldSpeaker = vField.Speaker(vintPx, vintPy)
            ' Scales the icon to the text height, keeps its aspect ratio, and centres it
            ' horizontally. Square cells taller than 4 px shrink it by 4 px and move it 2 px in. A
            ' zero-height image gets width 0.
            If lCrossFieldSpeaker IsNot Nothing AndAlso lCrossFieldSpeaker.mblnSpeakerVisible Then
                lImage = My.Resources.MedTypeAud
                '-- Breite zu Höhe
                If lImage.Height > 0 Then
                    lsngSize = CSng(lImage.Width / lImage.Height)
                Else : lsngSize = 0
                End If
                '-- Abstand zum Textbereich
                lintX = lintX + mintCellTextX
                lintY = lintY + mintCellTextY
                'Darstellungsgroesse fuer das Icon festlegen
                If vField.mintPolygons = 4 And
                                    mintCellTextHeight > 4 Then
                    lsngH = mintCellTextHeight - 4
                    lintX = lintX + 2
                    lintY = lintY + 2
                Else
                    lsngH = mintCellTextHeight
                End If
                lsngW = lsngH * lsngSize
                lintX = lintX + (mintCellTextWidth - CInt(lsngW)) \ 2
                g.DrawImage(lImage, lintX / 1.0F, lintY / 1.0F, lsngW / 1.0F, lsngH / 1.0F)
                Exit Sub
            End If
        Else
            Select Case lintFieldT
                Case 0
                    ' In Search training, status 0 cells with any bridge show the whole-wall
                    ' bitmap instead of the canvas.
                    If ((vUnitOpt.meintTrainType = genuTT.Search) And
                                Not (vField.FieldBridges(vintPx, vintPy) = 0)) Then
                        DrawBitmap(g, vpic, menuBMP.WHOLE_WALL, lintX, lintY)
                    Else
                        DrawBitmap(g, vpic, menuBMP.WHOLE_CANVAS, lintX, lintY)
                    End If
                Case 1 : DrawBitmap(g, vpic, menuBMP.CANVAS_HIGHLIGHT, lintX, lintY)
                Case 2 : DrawBitmap(g, vpic, menuBMP.CANVAS_CURSOR, lintX, lintY)
            End Select

            'Verbindungsmauer eintragen
            lintJ = 1
            For lintI = 0 To 7
                If (vField.mintPolygons = 8) Then
                    'Beim Achteck wird die Fuge eingetragen, wenn die Verbindung besteht
                    If ((lintFieldBridges And lintJ) <> 0) Then
                        DrawBitmap(g, vpic, menuBMP.GAP_VISIBLE + lintI, lintX, lintY)
                    ElseIf (vblnDeleteBridge = True) Then
                        DrawBitmap(g, vpic, menuBMP.GAP_INVISIBLE + lintI, lintX, lintY)
                    End If
                ElseIf ((lintFieldBridges And lintJ) = 0) Then
                    'Verbindungsmauer wird eingetragen
                    DrawBitmap(g, vpic, menuBMP.GAP_VISIBLE + lintI, lintX, lintY)
                ElseIf (vblnDeleteBridge = True) Then
                    'Verbindungsmauer wird gelöscht
                    DrawBitmap(g, vpic, menuBMP.GAP_INVISIBLE + lintI, lintX, lintY)
                End If
                lintJ = lintJ * 2
            Next lintI

            If g Is Nothing Then Exit Sub

            'Text am Feld hinzufügen
            lblnIsIncorrect = False
            ' Mistakes are marked only in Cross training, by comparing the shown letter with
            ' vField's default value at this position.
            If vblnShowMistakes And vUnitOpt.meintTrainType = genuTT.Cross Then
                lblnIsIncorrect = Not (lchr = vField(vintPx, vintPy))
            End If

            If (lchr <> " "c) Or lblnIsIncorrect Then
                Dim lblnHideTextAP As Boolean

                ' Hidden text shows "●" in place of every letter.
                lblnHideTextAP = (vUnitOpt.mblnHideTextAN And (vUnitOpt.meintTrainType = genuTT.Cross))    'Selbstkontrolle

                If (lblnIsIncorrect) Then
                    lshoCol = mcolFieldTextMis                    'Begriff Falsch geraten
                Else
                    lshoCol = TextColor(lintStyleI)
                End If
                mTextRenderer.Font = TextFont(vStys, lintStyleI, mintBasicSize, vField.mblnStyleSens)

                If ((lchr = " "c) And lblnIsIncorrect) Then
                    mTextRenderer.Text = CStr(IIfChr(lblnHideTextAP, "●"c, "_"c))
                Else
                    mTextRenderer.Text = CStr(IIfChr(lblnHideTextAP, "●"c, lchr))
                End If

                ' Centres the rendered text on the midpoint of the text area.
                lintX = lintX + (mintCellMidX - CInt(mTextRenderer.Width() / 2))
                lintY = lintY + (mintCellMidY - CInt(mTextRenderer.Height() / 2))

                Call mTextRenderer.DrawText(g, lintX, lintY, lshoCol)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Skips elements without a bitmap. Otherwise it paints at the cell origin plus the bitmap's
    ''' offset, or invalidates exactly that rectangle when g is Nothing.
    ''' </summary>
    Private Sub DrawBitmap(ByVal g As Graphics,
                                ByVal vpic As PictureBox,
                                ByVal vintIBmp As Int32,
                                ByVal vintX As Int32,
                                ByVal vintY As Int32)
        If Not (IsNothing(mbmpCell(vintIBmp))) Then
            If g Is Nothing Then
                vpic.Invalidate(New System.Drawing.Rectangle(vintX + mintBmpOffsetX(vintIBmp), vintY +
                    mintBmpOffsetY(vintIBmp), mbmpCell(vintIBmp).Width, mbmpCell(vintIBmp).Height))
            Else
                g.DrawImage(mbmpCell(vintIBmp),
                            vintX + mintBmpOffsetX(vintIBmp),
                            vintY + mintBmpOffsetY(vintIBmp))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the same colour for every style.
    ''' </summary>
    Private Shared Function TextColor(ByVal vintICWSty As Int32) As Color
        '-----
        ' In  : vintICWSty      :     Stil des Feldes
        'Resu : Textfarbe, die benutzt werden soll
        '-----

        TextColor = gColors(clsColors.menuType.CrossFieldText)            'Farbe der Buchstaben der aufgedeckten Begriffe
    End Function

    ''' <summary>
    ''' Style-sensitive boards use the style's font, mapped through ValidStyInd; all others use bold
    ''' Arial. The size always comes from gFontSizes at vintBasicSize.
    ''' </summary>
    Private Shared Function TextFont(ByVal vStys As clsStys,
                                ByVal vintISty As Int32,
                                ByVal vintBasicSize As Int32,
                                ByVal vblnStyleSens As Boolean) As Font
        Dim lintIStyInd As Int32
        '-----
        ' In  : vintISty          : Stil
        ' In  : vintBasicSize     : Index der Schriftgröße in gFontSizes
        'Resu : Zu verwendender Zeichensatz
        '-----
        '------------------------
        'Font-Einstellungen wählen
        '------------------------
        If (vblnStyleSens) Then
            lintIStyInd = vStys.ValidStyInd(vintISty)
            TextFont = vStys.StyToFontForPaint(lintIStyInd, gFontSizes.Size(vintBasicSize))
        Else : TextFont = NewSecureFont("Arial", gFontSizes.Size(vintBasicSize), FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        End If

    End Function


    '--------------------------------------------------------------------------------
    '   Löscht den ganzen Spielfeldbereich und zeichnet
    '   anschließend alle Felder mittels PaintOrInvalidateField()
    '--------------------------------------------------------------------------------
    Friend Sub PaintAll(ByVal g As Graphics,
    ByVal vStys As clsStys,
    ByVal vField As clsCrossField,
    ByVal vblnDeleteBridge As Boolean,
    ByVal vblnShowMistakes As Boolean,
    ByVal vUnitOpt As clsUnitOpt)

        ' A hidden board is only cleared to the desk colour; nothing else is drawn.
        Dim lintx As Int32
        Dim linty As Int32
        Try
            If Not mblnCrosswordVisible Then
                g.Clear(mcolDesk)           'Kreuzworrätselbereich löschen
                Exit Sub
            End If

            If (mblnPicCrosswordClear) Then
                g.Clear(mcolDesk)                       'PicCrossword loeschen
                mblnPicCrosswordClear = False
            Else
                g.Clear(mcolDesk)
            End If

            '--- Spielfeld darstellen (alle Felder durchgehen) ---
            '----------------------------------------------------------
            vField.PositionTopLeft(lintx, linty)
            Do
                Call PaintOrInvalidateField(g,
                                        Nothing,
                                        vStys,
                                        vField,
                                        lintx,
                                        linty,
                                        vblnShowMistakes,
                                        vblnDeleteBridge,
                                        vUnitOpt)
            Loop While Not (vField.PositionAdvance(lintx, linty))
        Catch ex As Exception

        End Try
    End Sub

    Friend Sub GetFieldPosition(ByVal vField As clsCrossField, ByVal vintX_Px As Int32, ByVal vintY_Px As Int32, ByRef rintFieldPosX As Int32, ByRef rintFieldPosY As Int32)
        ' Inverse of the coordinate formula in PaintOrInvalidateField. The row comes first because
        ' the column depends on it through mintCellDistVerX. This uses the rectangular pitch grid,
        ' not the polygon outline. \ truncates toward zero, so a pixel up to one pitch before the
        ' origin gives 0, the same as one just after it.
        rintFieldPosY = (vintY_Px - mintOffsetY_Px) \ mintCellDistVerY
        rintFieldPosX = ((vintX_Px - mintOffsetX_Px - (rintFieldPosY) * mintCellDistVerX) \ mintCellDistHorX) + vField.mintBrdL 'Pixel nach Feld
        rintFieldPosY = rintFieldPosY + vField.mintBrdT
    End Sub

    '--- Zeichnen --
    Friend Sub Hide()
        ' The next PaintAll then only clears the area.
        mblnCrosswordVisible = False
    End Sub
    ''' <summary>
    ''' Only marks the area for clearing; nothing is repainted until the next PaintAll.
    ''' </summary>
    Friend Sub Refresh()
        mblnPicCrosswordClear = True
    End Sub

End Class
