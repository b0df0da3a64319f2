' Paints the laid-out elements of a text view and runs the layout that produces their positions.
' The painting covers table cell backgrounds, media, info and phrase symbols, embedded pictures,
' and text whose wrong characters are marked in a second colour. PaintGetGapStyle picks the
' colours for fill-in gaps. Every drawing call goes through small helpers that add the paint
' offsets, divide by the DPI factors and blend colours with the background by the fade factor.
' Vertical positions are made relative to vArgs.mintCurTop and checked with PaintRangeVisible
' before anything is drawn. The Layout overloads all end in one method that calls Layout2
' repeatedly and narrows a scale range until the text fits the available height.
Option Strict Off
Option Explicit On

Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Partial Friend Class clsVP


    'Layout

    Private mPaintTextRenderer As clsTextRenderer

    'Render

    Private Sub PaintTables(ByVal vArgs As clsVPPaintArgs, ByVal vLayoutArgs As clsVPLayoutArgs)
        ' For each printed paragraph that belongs to a table, fills every column cell over the
        ' paragraph's height with the fixed or normal cell colour. When all gaps whose first print
        ' element lies in that cell share one background colour, the inner area is then tinted
        ' with that colour.
        Dim lngPar As Integer
        Dim lngCol As Integer
        Dim lngTab As Integer
        Dim yTo As Integer
        Dim y As Integer
        Dim vPrinPar As clsPrinPar
        Dim vPrinTab As clsPrinTab
        Dim vPrinCol As clsPrinCol
        Dim lngPrinGap As Integer
        Dim lngPrin As Integer
        Dim vPrinGapStyle As clsPrinGapStyle
        Dim vPrinGap As clsPrinGap
        Dim vPrin As clsPrin
        Dim vbln As Boolean
        Dim vblnPlainText As Boolean
        Dim colTrans As Color
        Dim colFull As Color

        ' The arrays mPrinPar, mPrinTab, mPrinCol, mPrinGap and mPrin are walked from index 1 up
        ' to their counts.
        For lngPar = 1 To mintNPrinPar
            vPrinPar = mPrinPar(lngPar)
            lngTab = vPrinPar.mintTable
            If lngTab > 0 Then
                vPrinTab = mPrinTab(lngTab)
                For lngCol = 1 To vPrinTab.mintCols
                    ' Column records of all tables share one array, and mintColOffset marks where
                    ' this table's columns start. For example, column 2 of a table with offset 5
                    ' is mPrinCol(7).
                    vPrinCol = mPrinCol(vPrinTab.mintColOffset + lngCol)
                    If vPrinPar.mblnFixTab Or vPrinCol.mblnFixTab Then
                        colFull = gColors(clsColors.menuType.TableCellFix)
                    Else
                        colFull = gColors(clsColors.menuType.TableCell)
                    End If
                    ' mintYEnd is one past the last row, hence the -1 below. Subtracting
                    ' mintCurTop turns document rows into client rows.
                    y = vPrinPar.mintYPos - vArgs.mintCurTop
                    ' PaintRangeVisible may clip both y and yTo because cells can be drawn partly.
                    yTo = vPrinPar.mintYEnd - 1 - vArgs.mintCurTop
                    ' The right edge subtracts mintPrinterSubX from the column's right side, and
                    ' the fill helper treats right and bottom as inclusive.
                    If PaintRangeVisible(y, yTo, vArgs, vLayoutArgs, mintPrintError, True) Then
                        PaintFillRect(colFull, vPrinCol.mintLeft, y, vPrinCol.Right - vArgs.mintPrinterSubX, yTo, vArgs)
                        ' vbln turns True at the first gap found in the cell and back to False as
                        ' soon as a later gap has a different back colour. It stays False when the
                        ' cell holds no gap. Gaps coloured A, A give a tint of A; gaps coloured A,
                        ' B give no tint.
                        vbln = False
                        For lngPrinGap = 1 To mintNPrinGap
                            vPrinGap = mPrinGap(lngPrinGap)
                            ' A gap is counted for a cell by its first print element only.
                            vPrin = mPrin(vPrinGap.mintFirstPrin)
                            If vPrin.BelongsToTableParCol(lngTab, lngPar, lngCol) Then
                                vPrinGapStyle = PaintGetGapStyle(vPrinGap, vArgs)
                                If Not vbln Then
                                    vbln = True
                                    colTrans = vPrinGapStyle.mcolBack
                                Else
                                    If vPrinGapStyle.mcolBack <> colTrans Then
                                        vbln = False
                                        Exit For
                                    End If
                                End If
                            End If
                        Next lngPrinGap
                        ' The inner area is tinted with the gap colour only when the cell has no
                        ' plain text, that is text that is neither a fill-in nor a symbol.
                        If vbln Then
                            vblnPlainText = False
                            ' The scan stops at the first element of this cell that is neither a
                            ' fill-in (mintFillIn <= 0) nor a symbol.
                            For lngPrin = 1 To mintNPrin
                                vPrin = mPrin(lngPrin)

                                If vPrin.BelongsToTableParCol(lngTab, lngPar, lngCol) Then
                                    If vPrin.mintFillIn <= 0 Then
                                        If Not vPrin.IsSymbol Then
                                            vblnPlainText = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next lngPrin
                            If Not vblnPlainText Then
                                ' Inset by one pixel on every side, so the cell fill drawn above
                                ' stays visible as a frame around the tint.
                                PaintFillRect(colTrans, _
                                    vPrinCol.mintLeft + 1, _
                                    y + 1, _
                                    vPrinCol.Right - vArgs.mintPrinterSubX - 1, _
                                    yTo - 1, vArgs)
                            End If
                        End If
                    End If
                Next lngCol
            End If
        Next lngPar

    End Sub

    ''' <summary>
    ''' Draws the icon for a media, info or phrase symbol element. Picture elements are drawn as the
    ''' image itself and return True. It returns False when the media or IPA style is not a symbol
    ''' style, and also after an icon is drawn. It returns True when nothing is drawn because of the
    ''' fade factor, an unknown media view or an element outside the visible range.
    ''' </summary>
    Private Function PaintSymbol(ByVal vIPrin As clsPrin, ByVal vArgs As clsVPPaintArgs, ByVal vLayoutArgs As clsVPLayoutArgs) As Boolean
        Dim vblnSymbol As Boolean
        Dim lngVOffset As Integer
        Dim lngHOffset As Integer
        Dim img As System.Drawing.Bitmap
        Dim lngYFrom As Integer, lngYTo As Integer ' Range with respect to clientarea (top=0)
        Dim sngRel As Single
        Dim sngImageHeight As Single
        Dim sngImageWidth As Single

        img = Nothing
        vblnSymbol = True
        Select Case vIPrin.meintCont
            Case menuCont.SymbolMed
                ' Pictures are painted through PaintImage only once the fade factor reaches 0.5.
                ' The function returns True in either case.
                If vIPrin.IsPic(mLayoutPicStyle) Then
                    If vblnSymbol And vArgs.msngFadeFac >= 0.5 Then
                        PaintImage(vIPrin, vArgs, vLayoutArgs)
                    End If
                    Return True
                ElseIf vIPrin.meintMedTypeView = genuMTView.PhoIPA Then
                    ' Only the small and large symbol styles go on to icon selection; their empty
                    ' Case branches fall through to it.
                    Select Case meintIPAStyle
                        Case menuIPAStyle.SmallSymbol
                        Case menuIPAStyle.LargeSymbol
                        Case Else
                            Return False
                    End Select
                Else
                    Select Case meintMedStyle
                        Case menuMedStyle.SmallSymbol
                        Case menuMedStyle.LargeSymbol
                        Case Else
                            Return False
                    End Select
                End If
                ' Both phonetic views share the same icon.
                Select Case vIPrin.meintMedTypeView
                    Case genuMTView.Aud
                        img = My.Resources.MedTypeAud
                    Case genuMTView.Pic
                        img = My.Resources.MedTypePic
                    Case genuMTView.Vid
                        img = My.Resources.MedTypeVid
                    Case genuMTView.Txt
                        img = My.Resources.MedTypeTxt
                    Case genuMTView.PhoHAPI
                        img = My.Resources.MedTypePho
                    Case genuMTView.PhoIPA
                        img = My.Resources.MedTypePho
                    Case Else
                        ' An unrecognised media view clears vblnSymbol, so the check below returns
                        ' True before anything is drawn.
                        vblnSymbol = False  ' Datenfehler nach Datenimport
                End Select
            Case menuCont.SymbolInf
                img = MedTypeInf
            Case menuCont.SymbolPhr
                img = My.Resources.MedTypePhr
        End Select
        ' Below a fade factor of 0.5 no symbol is drawn, so symbols appear only in the second half
        ' of a fade.
        If Not vblnSymbol Or vArgs.msngFadeFac < 0.5 Then
            Return True
        End If

        lngHOffset = 0
        lngVOffset = 0
        ' Elements at least 10 pixels wide or high get a 1-pixel inset on that axis; smaller ones
        ' use their full box. For example, a width of 12 gives lngHOffset = 1, and a width of 8
        ' gives 0.
        If vIPrin.mintXEnd - vIPrin.mintXPos >= 10 Then
            lngHOffset = 1
        End If
        If vIPrin.mintYEnd - vIPrin.mintYPos >= 10 Then
            lngVOffset = 1
        End If

        lngYFrom = vIPrin.mintYPos + lngVOffset - vArgs.mintCurTop
        lngYTo = vIPrin.mintYEnd - lngVOffset - vArgs.mintCurTop
        ' The reduce flag is not passed here, so PaintRangeVisible leaves lngYFrom and lngYTo
        ' unchanged.
        If Not PaintRangeVisible(lngYFrom, lngYTo, vArgs, vLayoutArgs, mintPrintError) Then
            Return True
        End If
        ' Aspect ratio of the bitmap. A zero-height bitmap gives a ratio of 0 and so a width of 0.
        If img.Height > 0 Then
            sngRel = img.Width / img.Height
        Else
            sngRel = 0
        End If
        ' The icon fills the box height and keeps its aspect ratio. A 32x16 bitmap in a box 20
        ' high is drawn 40 wide.
        sngImageHeight = lngYTo - lngYFrom
        sngImageWidth = sngImageHeight * sngRel
        ' Right-to-left styles anchor the icon at the element's right end and pass a negative
        ' width, so the icon extends leftward.
        If mStys.mSty(vIPrin.mintISty).mblnRightToLeft Then
            PaintDrawImage(img, vIPrin.mintXEnd - lngHOffset, lngYFrom, -sngImageWidth, sngImageHeight, vArgs)
        Else
            PaintDrawImage(img, vIPrin.mintXPos + lngHOffset, lngYFrom, sngImageWidth, sngImageHeight, vArgs)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Draws one element's text at the given client position. Without a red mask the whole text is
    ''' drawn in one colour. With a mask, the text is split into alternating runs of normal and
    ''' TextWrong colour, and each run is drawn right after the previous one.
    ''' </summary>
    Private Sub PaintText(ByVal vIPrin As clsPrin, ByVal vintXPos As Integer, ByVal vintYPos As Integer, ByVal vArgs As clsVPPaintArgs)
        ' The renderer is bound to the DPI factors it was built with. When either factor differs,
        ' the old one is disposed and a new one is built.
        If mPaintTextRenderer Is Nothing Then
            mPaintTextRenderer = New clsTextRenderer(vArgs.msngDpiFacX, vArgs.msngDpiFacY)
        Else
            If mPaintTextRenderer.DpiFacX <> vArgs.msngDpiFacX Or mPaintTextRenderer.DpiFacY <> vArgs.msngDpiFacY Then
                mPaintTextRenderer.Dispose()
                mPaintTextRenderer = New clsTextRenderer(vArgs.msngDpiFacX, vArgs.msngDpiFacY)
            End If
        End If
        mPaintTextRenderer.Font = vIPrin.mPrinSty.ToFont(False)

        ' Get Text color (for Printer, maybe in Black)
        Dim x_Color As Color
        Dim x_blnCursiveText As Boolean

        ' On a printer that does not print in colour, plain text is drawn in black. Otherwise its
        ' colour is blended from the background by the fade factor.
        If String.IsNullOrEmpty(vIPrin.mstrTextRed) Then
            If gPrinter.mblnPrintInColor Or Not vArgs.mblnOnPrinter Then
                x_Color = clsColors.ColTransition(vArgs.mcolBackGrdCol, vIPrin.mPrinSty.mcolColor, vArgs.msngFadeFac)
            Else
                x_Color = clsColors.PrintColorBlack
            End If
            mPaintTextRenderer.DrawText(vArgs.g, vIPrin.mstrText, vintXPos, vintYPos, x_Color)
        Else
            ' Print text with red fault corrections
            Dim vintLast As Integer
            Dim vintNext As Integer
            ' mstrTextRed is a per-character mask in which "x" marks a character drawn in the
            ' TextWrong colour. It is cut or padded with spaces to the text length, so mask "x" on
            ' text "abc" becomes "x  ".
            Dim vstrTextRed As String = vIPrin.mstrTextRed
            Dim vintLenText As Integer

            vintLenText = Len(vIPrin.mstrText)
            If vintLenText < Len(vstrTextRed) Then
                vstrTextRed = Left(vstrTextRed, Len(vIPrin.mstrText))
            ElseIf vintLenText > Len(vstrTextRed) Then
                vstrTextRed &= New String(" "c, Len(vIPrin.mstrText) - Len(vstrTextRed))
            End If
            ' The first mask character sets the starting state. Each pass ends its run at the next
            ' space when marking, or at the next "x" when not marking. Text "abcde" with mask "
            ' xx " gives "ab" normal, "cd" red, then "e" normal, after which vintLast reaches 5
            ' and the loop ends.
            x_blnCursiveText = Left(vstrTextRed, 1) = "x"
            vintLast = 0
            Do
                If x_blnCursiveText Then
                    vintNext = InStr(vintLast + 1, vstrTextRed, " ")
                    x_Color = clsColors.ColTransition(vArgs.mcolBackGrdCol, gColors(clsColors.menuType.TextWrong), vArgs.msngFadeFac)
                Else
                    vintNext = InStr(vintLast + 1, vstrTextRed, "x")
                    x_Color = clsColors.ColTransition(vArgs.mcolBackGrdCol, vIPrin.mPrinSty.mcolColor, vArgs.msngFadeFac)
                End If
                If vintNext = 0 Then
                    vintNext = Len(vstrTextRed) + 1 ' Until End
                End If
                mPaintTextRenderer.Text = Mid(vIPrin.mstrText, vintLast + 1, vintNext - vintLast - 1)
                mPaintTextRenderer.DrawText(vArgs.g, vintXPos, vintYPos, x_Color)
                ' Advancing by the measured width of the run just drawn makes the next run start
                ' where this one ended.
                vintXPos += mPaintTextRenderer.Width
                vintLast = vintNext - 1
                x_blnCursiveText = Not x_blnCursiveText
            Loop Until vintLast >= Len(vstrTextRed)
        End If
    End Sub


    ''' <summary>
    ''' Draws the embedded picture that LayoutImage returns for the element's media item. It draws
    ''' an optional border and an optional canvas colour underneath. Nothing is drawn when there is
    ''' no image or the element is not visible. The display size comes from the image record, not
    ''' from the element's box.
    ''' </summary>
    Private Sub PaintImage(ByVal vPrin As clsPrin, ByVal vArgs As clsVPPaintArgs, ByVal vLayoutArgs As clsVPLayoutArgs)
        Dim lngHOffset As Integer
        Dim lngVOffset As Integer
        Dim vImage As clsVPImage
        Dim vBrush As SolidBrush
        Dim x As Integer ' x On Screen
        Dim y As Integer ' y On Screen

        Dim lngYFrom As Integer, lngYTo As Integer ' Range with respect to clientarea (top=0)

        vImage = LayoutImage(vPrin.mVMedElem)
        If vImage Is Nothing Then Exit Sub
        If vImage.mimgImage Is Nothing Then Exit Sub

        Dim lngWidth As Single
        Dim lngHeight As Single

        lngWidth = vImage.mintDisplayWidth_px
        lngHeight = vImage.mintDisplayHeight_px
        lngHOffset = 0
        lngVOffset = 0
        ' Both offsets are zero, so the picture starts at the element's top-left corner.
        x = vPrin.mintXPos + lngHOffset
        y = vPrin.mintYPos + lngVOffset - vArgs.mintCurTop

        lngYFrom = y
        lngYTo = vPrin.mintYEnd - 1 - lngVOffset - vArgs.mintCurTop ' Range with respect to clientarea (top=0)
        If Not PaintRangeVisible(lngYFrom, lngYTo, vArgs, vLayoutArgs, mintPrintError) Then
            Exit Sub
        End If

        ' The border is drawn directly on vArgs.g, adding the paint offsets to x and y and
        ' dividing by the DPI factors the way the helpers do.
        If mLayoutPicStyle.mblnPicBorder And mLayoutPicStyle.mintPicBorder_px > 0 Then
            Dim rx As Integer
            Dim ry As Integer
            Dim lngBorderWidth As Single
            Dim lngBorderHeight As Single

            rx = vArgs.mintOffsetX + x
            ry = vArgs.mintOffsetY + y
            lngBorderWidth = mLayoutPicStyle.mintPicBorder_px
            lngBorderHeight = mLayoutPicStyle.mintPicBorder_px
            ' The border colour comes either from the global colour table or from the picture
            ' style's own colour.
            If mLayoutPicStyle.meintPicBorderColorSource = clsColors.menuSource.ClsColors Then
                vBrush = New SolidBrush(gColors(clsColors.menuType.PicBorder))
            Else
                vBrush = New SolidBrush(mLayoutPicStyle.mcolPicBorderColor)
            End If
            ' Left and right strips, each as thick as the border and as tall as the display
            ' height.
            If lngBorderWidth > 0 Then
                vArgs.g.FillRectangle(vBrush, rx / vArgs.msngDpiFacX, ry / vArgs.msngDpiFacY, lngBorderWidth / vArgs.msngDpiFacX, lngHeight / vArgs.msngDpiFacY)
                vArgs.g.FillRectangle(vBrush, (rx + vImage.mintDisplayWidth_px - mLayoutPicStyle.mintPicBorder_px) / vArgs.msngDpiFacX, ry / vArgs.msngDpiFacY, lngBorderWidth / vArgs.msngDpiFacX, lngHeight / vArgs.msngDpiFacY)
            End If
            ' Top and bottom strips, each as wide as the display width.
            If lngBorderHeight > 0 Then
                vArgs.g.FillRectangle(vBrush, rx / vArgs.msngDpiFacX, ry / vArgs.msngDpiFacY, lngWidth / vArgs.msngDpiFacX, lngBorderHeight / vArgs.msngDpiFacY)
                vArgs.g.FillRectangle(vBrush, rx / vArgs.msngDpiFacX, (ry + vImage.mintDisplayHeight_px - mLayoutPicStyle.mintPicBorder_px) / vArgs.msngDpiFacY, lngWidth / vArgs.msngDpiFacX, lngBorderHeight / vArgs.msngDpiFacY)
            End If
            vBrush.Dispose()
            ' After the border, the picture and its canvas shrink by the border on both sides and
            ' move inward. With a border of 2, DPI factors of 1 and a 100x80 display size, the
            ' picture is 96x76 and starts at x+2, y+2.
            lngWidth -= 2 * lngBorderWidth * vArgs.msngDpiFacX
            lngHeight -= 2 * lngBorderHeight * vArgs.msngDpiFacY
            x += CInt(lngBorderWidth * vArgs.msngDpiFacX)
            y += CInt(lngBorderHeight * vArgs.msngDpiFacY)
        End If

        ' The canvas is filled before the image, so transparent parts of the image show it.
        If mLayoutPicStyle.mblnPicBackColor Then
            If mLayoutPicStyle.meintPicBackColorSource = clsColors.menuSource.ClsColors Then
                vBrush = New SolidBrush(gColors(clsColors.menuType.PicCanvas))
            Else
                vBrush = New SolidBrush(mLayoutPicStyle.mcolPicBackColor)
            End If
            PaintFillRect(vBrush, x, y, lngWidth, lngHeight, vArgs)
            vBrush.Dispose()
        End If

        PaintDrawImage(vImage.mimgImage, x, y, lngWidth, lngHeight, vArgs)

    End Sub

    ''' <summary>
    ''' Tells whether the client range from rintYFrom to rintYTo should be painted under
    ''' vArgs.meintOutOfCanvasAction. The range is first shifted by the vertical inset.
    ''' rintPrintError is set to 2 whenever any part lies outside the client height, whatever is
    ''' returned.
    ''' </summary>
    Private Function PaintRangeVisible(ByRef rintYFrom As Integer, ByRef rintYTo As Integer, _
                                       ByVal vArgs As clsVPPaintArgs, ByVal vLayoutArgs As clsVPLayoutArgs, _
                                       ByRef rintPrintError As Integer, Optional ByVal vblnElemCanBeReduced As Boolean = False) As Boolean
        Dim lngOldYFrom As Integer
        Dim lngOldYTo As Integer
        Dim vbln As Boolean

        lngOldYFrom = rintYFrom + vLayoutArgs.mintInsetY_Px
        lngOldYTo = rintYTo + vLayoutArgs.mintInsetY_Px
        vbln = False

        If lngOldYFrom < 0 Or lngOldYTo > vArgs.mintClientHeight Then
            rintPrintError = 2 ' OutOfBorders
        End If

        ' Without reduction, PrintIfClipable needs full visibility. With reduction it accepts
        ' partial visibility, because the range is clipped afterwards.
        If Not vblnElemCanBeReduced Then
            ' Full Visibility needed
            Select Case vArgs.meintOutOfCanvasAction
                Case clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, clsVPPaintArgs.menuOutOfCanvasAction.StopAtSBottom
                    vbln = (lngOldYFrom < vArgs.mintClientHeight And lngOldYTo >= 0) ' no LetterSpace ; Clipping happens for baked Images
                Case clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfFullyVisible
                    vbln = (lngOldYFrom >= 0 And lngOldYTo < vArgs.mintClientHeight)
                Case Else
                    UnexpectedCase("??")
            End Select
        Else
            '  Images can be reduced so that they become visible : e.g. y should not be printed col accross para boundaries  //
            Select Case vArgs.meintOutOfCanvasAction
                Case clsVPPaintArgs.menuOutOfCanvasAction.PrintIfPartlyVisible, clsVPPaintArgs.menuOutOfCanvasAction.PrintIfClipable, _
                     clsVPPaintArgs.menuOutOfCanvasAction.StopAtSBottom
                    vbln = (lngOldYFrom < vArgs.mintClientHeight And lngOldYTo >= 0) ' no LetterSpace ; Clipping happens for baked Images
                Case clsVPPaintArgs.menuOutOfCanvasAction.PrintIfFullyVisible
                    vbln = (lngOldYFrom >= 0 And lngOldYTo < vArgs.mintClientHeight)
                Case Else
                    UnexpectedCase("??")
            End Select

            ' Clips to the client area and converts back by removing the inset. With inset 5 and
            ' height 100, the range -10..30 becomes -5..30, and 50..120 becomes 50..94.
            rintYFrom = MaxInt(lngOldYFrom, 0) - vLayoutArgs.mintInsetY_Px
            rintYTo = MinInt(lngOldYTo, vArgs.mintClientHeight - 1) - vLayoutArgs.mintInsetY_Px
        End If

        Return vbln
    End Function

    ''' <summary>
    ''' Chooses the border colour, back colour and active flag for a gap. Multiple-choice paint
    ''' returns from its own branch. Otherwise the training type decides: the listed viewing types
    ''' return GapActive colours, optionally highlighted. Train and Dictation fall through to the
    ''' fill-in based rules below, which grade the border by result and colour solved questions.
    ''' </summary>
    Friend Function PaintGetGapStyle(ByVal vPrinGap As clsPrinGap, ByVal vArgs As clsVPPaintArgs) As clsPrinGapStyle
        Dim lngIFillIn As Integer
        Dim vFillIn As clsFillIn
        Dim colBack As Color
        Dim colBorder As Color
        Dim lngIMc As Integer
        Dim vFillInMc As clsFillIn
        Dim vblnActiveFillIn As Boolean
        Dim intPrin As Integer
        Dim vLin As clsVLin
        Dim vPrin As clsPrin
        Dim vPerc As Int16


        lngIFillIn = vPrinGap.mintFillIn

        Select Case vArgs.meintCT
            Case genuCT.MC ' MultipleChoice
                ' With no active fill-in, both colours keep their default Color value.
                If vArgs.mActiveFillIn Is Nothing Then
                    Return New clsPrinGapStyle(colBorder, colBack, False)
                Else
                    If vArgs.mActiveFillIn.meintType = clsFillIn.menuType.MultipleChoice Then
                        colBack = gColors(clsColors.menuType.GapInactive)
                        Return New clsPrinGapStyle(colBorder, colBack, False)
                    End If
                    vblnActiveFillIn = False
                    colBack = gColors(clsColors.menuType.GapInactive)
                    ' Looks among fill-ins in the same choice group as the active one (equal
                    ' mintChoiceMin) for one whose current choice is this gap. A match other than
                    ' the active fill-in turns the back GapActive; the active fill-in itself
                    ' leaves GapInactive.
                    For lngIMc = 1 To mFillIns.mintNFillIn
                        vFillInMc = mFillIns.mFillIn(lngIMc)
                        If vFillInMc.mintChoiceMin = vArgs.mActiveFillIn.mintChoiceMin Then
                            If vFillInMc.mintCurChoice = vPrinGap.mintFillIn Then
                                If vFillInMc Is vArgs.mActiveFillIn Then
                                    Exit For ' unchanged
                                End If
                                colBack = gColors(clsColors.menuType.GapActive)
                                Exit For
                            End If
                        End If
                    Next lngIMc
                    ' The gap of the current multiple choice overrides both results with GapCur.
                    If lngIFillIn = vArgs.mintActiveMChoice Then
                        colBack = gColors(clsColors.menuType.GapCur)
                    End If
                    Return New clsPrinGapStyle(colBorder, colBack, vblnActiveFillIn)
                End If
            Case Else
                Select Case mPaintOpts.meintUnTrainType
                    Case genuTT.Train, genuTT.Dictation
                    Case genuTT.None, genuTT.View, genuTT.Super, genuTT.Connect, genuTT.MChoice, genuTT.Memo, genuTT.Search, genuTT.Cross, genuTT.Speak, genuTT.Type
                        ' same Gap Style
                        colBack = gColors(clsColors.menuType.GapActive)
                        colBorder = gColors(clsColors.menuType.GapActive)
                        colBorder = gColors(clsColors.menuType.GapActive)
                        ' Walks consecutive print elements from the gap's first one while they
                        ' belong to the same fill-in. Elements without a line, outside the main
                        ' field, not text, or carrying a media item are skipped. For the others,
                        ' the character at IndexInEntry+1 of mstrTransQMx (QU) or mstrTransAMx
                        ' (AN) is read, and "3" selects GapCur. Index 0 reads the first character
                        ' because Mid is 1-based.
                        If vArgs.mblnHighlightMx3 Then
                            ' Den Gap finden, der zur Markierung gehört und die nicht koundektiert ist = Statischer Rahmen, nicht Kontext    //
                            ' Dafür müsste man zur entsprechenden Quellkurssprache suchen    //
                            intPrin = vPrinGap.mintFirstPrin
                            While intPrin > 0 And intPrin <= mintNPrin
                                vPrin = mPrin(intPrin)
                                If vPrin.mintFillIn <> vPrinGap.mintFillIn Then
                                    Exit While
                                End If
                                vLin = vPrin.mVLin
                                If vLin Is Nothing Then
                                    intPrin += 1
                                ElseIf vPrin.meintField <> menuField.Main Or vPrin.meintCont <> menuCont.Text Or vPrin.mVMedElem IsNot Nothing Then
                                    intPrin += 1
                                Else
                                    If vArgs.meintCT = genuCT.QU And Mid(vArgs.mstrTransQMx, vLin.IndexInEntry + 1, 1) = "3" Then
                                        colBack = gColors(clsColors.menuType.GapCur)
                                        Exit While
                                    ElseIf vArgs.meintCT = genuCT.AN And Mid(vArgs.mstrTransAMx, vLin.IndexInEntry + 1, 1) = "3" Then
                                        colBack = gColors(clsColors.menuType.GapCur)
                                        Exit While
                                    Else
                                        intPrin += 1
                                    End If
                                End If
                            End While
                        End If
                        Return New clsPrinGapStyle(colBorder, colBack, False)
                    Case Else
                        UnexpectedCase("??")
                End Select
        End Select

        ' Reached for Train and Dictation, and after UnexpectedCase reports an unlisted training
        ' type.
        vblnActiveFillIn = False
        ' An index outside 1..mintNFillIn gives the paint background colour, so the gap blends
        ' into the page.
        If lngIFillIn <= 0 Or lngIFillIn > mFillIns.mintNFillIn Then
            ' if the GapType is unknown
            ' e.g. set All Gaps to Inactive if the GapType is "View"
            colBack = vArgs.mcolBackGrdCol
            Return New clsPrinGapStyle(colBorder, colBack, vblnActiveFillIn)
        Else
            If mFillIns.mFillIn(lngIFillIn).IsTypeView Then
                colBack = gColors(clsColors.menuType.GapInactive)
                Return New clsPrinGapStyle(colBorder, colBack, vblnActiveFillIn)
            End If
        End If

        vFillIn = mFillIns.mFillIn(lngIFillIn)
        colBack = gColors(clsColors.menuType.GapActive)
        colBorder = gColors(clsColors.menuType.GapActive)
        colBorder = gColors(clsColors.menuType.GapActive)
        ' mshoFate sets the border: 0 grades by percentage unless training, 1 or 2 marks right, -1
        ' marks wrong, and other values keep GapActive. Grading gives 100 perfect; at or above the
        ' limit (the user limit if enabled, else 80) good; at or above 50 medium; otherwise bad.
        ' Without a limit, 65 is medium; with limit 60 enabled, 65 is good.
        Select Case vFillIn.mshoFate
            Case 0
                If mPaintOpts.meintUnTrainType <> genuTT.Train Then
                    vPerc = vFillIn.mshoPerc
                    If vPerc = 100 Then
                        colBorder = gColors(clsColors.menuType.ResultPerfect)
                    ElseIf (mPaintOpts.mblnOpRateLimitUse And vPerc >= mPaintOpts.mshoOpRateLimit) _
                    Or (Not mPaintOpts.mblnOpRateLimitUse And vPerc >= 80) Then
                        colBorder = gColors(clsColors.menuType.ResultGood)
                    Else
                        colBorder = IIfCol(vPerc >= 50, gColors(clsColors.menuType.ResultMedium), gColors(clsColors.menuType.ResultBad))
                    End If
                End If
            Case 1, 2
                colBorder = gColors(clsColors.menuType.ResultBorderRight)
            Case -1
                colBorder = gColors(clsColors.menuType.ResultBorderWrong)
        End Select
        ' Solved, non-view questions take the result colour as their back and report active. The
        ' only exception is the active fill-in with fate 0 under Train or Super that is an Input
        ' fill-in while vArgs.mblnRtfInputVisible is set.
        If vArgs.meintCT = genuCT.QU AndAlso vFillIn.mblnSolved AndAlso Not vFillIn.IsTypeView Then
            If lngIFillIn <> vArgs.mintActiveFillInIndex Then
                ' Geschlossene Questions bekommen Farbe    //
                colBack = colBorder
                vblnActiveFillIn = True
            ElseIf vFillIn.mshoFate <> 0 Then
                ' Questions fuer einen neuen richtigen oder falschen Versuch bekommen wieder altes 3D ohne Farbe    
                colBack = colBorder
                vblnActiveFillIn = True
            ElseIf Not mPaintOpts.meintUnTrainType = genuTT.Train And Not mPaintOpts.meintUnTrainType = genuTT.Super Then
                ' Nach Erfolg bei noch nicht erfolgtem zweiten Versuch bleibt Fokus neutral    
                colBack = colBorder
                vblnActiveFillIn = True
            ElseIf vFillIn.meintType <> clsFillIn.menuType.Input Or Not vArgs.mblnRtfInputVisible Then
                ' Auch nach zweitem richtigen Versuch bekommt Fokus neutrale Farbe wenn ganzer Kurstext neutral sein soll    
                colBack = colBorder
                vblnActiveFillIn = True
            End If
        End If
        ' The active fill-in always ends with a GapCur back colour, replacing any result colour,
        ' but keeps the active flag set above.
        If lngIFillIn = vArgs.mintActiveFillInIndex Then
            colBack = gColors(clsColors.menuType.GapCur)
        End If

        Return New clsPrinGapStyle(colBorder, colBack, vblnActiveFillIn)
    End Function

    ''' <summary>
    ''' Blends the colour toward the background by the fade factor and fills with a temporary brush,
    ''' which is disposed after the call.
    ''' </summary>
    Private Sub PaintFillRect(ByVal colFull As Color, _
                              ByVal vintLeft As Integer, ByVal vintTop As Integer, _
                              ByVal vintRight As Integer, ByVal vintBottom As Integer, _
                              ByVal vArgs As clsVPPaintArgs)
        Dim vBrush As SolidBrush

        vBrush = New SolidBrush(clsColors.ColTransition(vArgs.mcolBackGrdCol, colFull, vArgs.msngFadeFac))
        PaintFillRect(vBrush, vintLeft, vintTop, vintRight, vintBottom, vArgs)
        vBrush.Dispose()
    End Sub

    ''' <summary>
    ''' Right and bottom are inclusive, so left 10 and right 19 give a width of 10. The paint
    ''' offsets are added before dividing by the DPI factors.
    ''' </summary>
    Private Sub PaintFillRect(ByVal bruRect As SolidBrush, _
                              ByVal vintLeft As Integer, ByVal vintTop As Integer, _
                              ByVal vintRight As Integer, ByVal vintBottom As Integer, _
                              ByVal vArgs As clsVPPaintArgs)

        vArgs.g.FillRectangle( _
          bruRect, _
          (vintLeft + vArgs.mintOffsetX) / vArgs.msngDpiFacX, _
          (vintTop + vArgs.mintOffsetY) / vArgs.msngDpiFacY, _
          (vintRight - vintLeft + 1) / vArgs.msngDpiFacX, _
          (vintBottom - vintTop + 1) / vArgs.msngDpiFacY)

    End Sub

    ''' <summary>
    ''' Width and height are used as given, with no +1, unlike the edge-based overload.
    ''' </summary>
    Private Sub PaintFillRect(ByVal bruRect As SolidBrush, _
                              ByVal vintLeft As Integer, ByVal vintTop As Integer, _
                              ByVal vsngWidth As Single, ByVal vsngHeight As Single, _
                              ByVal vArgs As clsVPPaintArgs)

        vArgs.g.FillRectangle( _
          bruRect, _
          (vintLeft + vArgs.mintOffsetX) / vArgs.msngDpiFacX, _
          (vintTop + vArgs.mintOffsetY) / vArgs.msngDpiFacY, _
          vsngWidth / vArgs.msngDpiFacX, _
          vsngHeight / vArgs.msngDpiFacY)

    End Sub

    ''' <summary>
    ''' Outlines a rectangle in the colour blended by the fade factor, using a temporary pen.
    ''' </summary>
    Private Sub PaintDrawRect(ByVal colFull As Color, _
                          ByVal vintLeft As Integer, ByVal vintTop As Integer, _
                          ByVal vintRight As Integer, ByVal vintBottom As Integer, _
                          ByVal vArgs As clsVPPaintArgs)
        Dim vPen As Pen

        vPen = New Pen(clsColors.ColTransition(vArgs.mcolBackGrdCol, colFull, vArgs.msngFadeFac))
        PaintDrawRect(vPen, vintLeft, vintTop, vintRight, vintBottom, vArgs)
        vPen.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the same inclusive right and bottom convention as PaintFillRect.
    ''' </summary>
    Private Sub PaintDrawRect(ByVal penRect As Pen, _
                      ByVal vintLeft As Integer, ByVal vintTop As Integer, _
                      ByVal vintRight As Integer, ByVal vintBottom As Integer, _
                      ByVal vArgs As clsVPPaintArgs)

        vArgs.g.DrawRectangle( _
          penRect, _
          (vintLeft + vArgs.mintOffsetX) / vArgs.msngDpiFacX, _
          (vintTop + vArgs.mintOffsetY) / vArgs.msngDpiFacY, _
          (vintRight - vintLeft + 1) / vArgs.msngDpiFacX, _
          (vintBottom - vintTop + 1) / vArgs.msngDpiFacY)

    End Sub

    ''' <summary>
    ''' Width and height may be negative; PaintSymbol passes a negative width for right-to-left
    ''' placement.
    ''' </summary>
    Private Sub PaintDrawImage(ByVal vimg As Image, ByVal vintLeft As Integer, ByVal vintTop As Integer, ByVal vsngImageWidth As Single, ByVal vsngImageHeight As Single, ByVal vArgs As clsVPPaintArgs)

        vArgs.g.DrawImage( _
          vimg, _
          (vArgs.mintOffsetX + vintLeft) / vArgs.msngDpiFacX, _
          (vArgs.mintOffsetY + vintTop) / vArgs.msngDpiFacY, _
          vsngImageWidth / vArgs.msngDpiFacX, _
          vsngImageHeight / vArgs.msngDpiFacY)

    End Sub



    ''' <summary>
    ''' The layout area is the picture box's client size minus the insets on both sides. The layout
    ''' is not for a printer, does not expand, and uses DPI factors of 1.
    ''' </summary>
    Friend Sub Layout(ByVal veintCT As genuCT, _
                    ByVal vpic As PictureBox, _
                    ByVal vVPLayoutArgs As clsVPLayoutArgs, _
                    ByVal vVPLayoutScale As clsVPLayoutScale, _
                    ByVal vblnEditFillIn As Boolean, _
                    ByVal vColors As clsColors)

        Layout(veintCT, vpic.ClientRectangle.Width - 2 * vVPLayoutArgs.mintInsetX_Px, vpic.ClientRectangle.Height - 2 * vVPLayoutArgs.mintInsetY_Px, vVPLayoutArgs.mshoAlX, vVPLayoutArgs.mshoAlY, vVPLayoutScale.mintExpNorm, vVPLayoutScale.mintExpMin, vVPLayoutScale.mintExpMax, False, vVPLayoutArgs.msngParaFact, vblnEditFillIn, False, vColors)
    End Sub


    ''' <summary>
    ''' Same as the picture-box overload, but starts from a given client width and height.
    ''' </summary>
    Friend Sub Layout(ByVal veintCT As genuCT, _
                    ByVal vintClientWidth As Integer, _
                    ByVal vintClientHeight As Integer, _
                    ByVal vVPLayoutArgs As clsVPLayoutArgs, _
                    ByVal vVPLayoutScale As clsVPLayoutScale, _
                    ByVal vblnEditFillIn As Boolean, _
                    ByVal vColors As clsColors)

        Layout(veintCT, vintClientWidth - 2 * vVPLayoutArgs.mintInsetX_Px, vintClientHeight - 2 * vVPLayoutArgs.mintInsetY_Px, vVPLayoutArgs.mshoAlX, vVPLayoutArgs.mshoAlY, vVPLayoutScale.mintExpNorm, vVPLayoutScale.mintExpMin, vVPLayoutScale.mintExpMax, False, vVPLayoutArgs.msngParaFact, vblnEditFillIn, False, vColors)
    End Sub

    ''' <summary>
    ''' Uses the card's size minus the insets on both sides as the layout area.
    ''' </summary>
    Friend Sub Layout(ByVal veintCT As genuCT, _
                      ByVal vCard As clsMemoCard, _
                      ByVal vVPLayoutArgs As clsVPLayoutArgs, _
                      ByVal vVPLayoutScale As clsVPLayoutScale, _
                      ByVal vblnEditFillIn As Boolean, _
                      ByVal vColors As clsColors)

        Layout(veintCT, vCard.mintFWidth - 2 * vVPLayoutArgs.mintInsetX_Px, vCard.mintFHeight - 2 * vVPLayoutArgs.mintInsetY_Px, vVPLayoutArgs.mshoAlX, vVPLayoutArgs.mshoAlY, vVPLayoutScale.mintExpNorm, vVPLayoutScale.mintExpMin, vVPLayoutScale.mintExpMax, False, vVPLayoutArgs.msngParaFact, vblnEditFillIn, False, vColors)
    End Sub


    ''' <summary>
    ''' Searches for a scale value mintScaleAdd between vintScaleMin and vintScaleMax so that the
    ''' laid-out text fits vintHigh. Each Layout2 pass narrows the range: a pass that fits raises
    ''' the lower bound, and an overflow lowers the upper bound. LayoutResult reports the outcome,
    ''' True when a scale was accepted.
    ''' </summary>
    Friend Sub Layout(ByVal veintCT As genuCT, _
                    ByVal vintWide As Integer, ByVal vintHigh As Integer, _
                    ByVal vshoXAlign As Short, ByVal vshoYAlign As Short, _
                    ByVal vintScaleAddStart As Integer, _
                    ByVal vintScaleMin As Integer, _
                    ByVal vintScaleMax As Integer, _
                    ByVal vblnOnPrinter As Boolean, _
                    ByVal vsngIParaFact As Single, _
                    ByVal vblnEditFillIn As Boolean, _
                    ByVal vblnExpand As Boolean, _
                    ByVal vColors As clsColors, _
                    Optional ByVal vsngDpiFacX As Single = 1, Optional ByVal vsngDpiFacY As Single = 1)

        Dim intScaleAdd0 As Integer
        Dim blnScaleAdd0Found As Boolean
        Dim intPrePrin As Integer
        Dim intRedWidth As Integer

        Dim vblnSuccess As Boolean
        Dim intWidthReached As Integer
        Dim intPrinYEndTopInRed As Integer

        ' Nothing happens while layout is disabled, and the previous layout state stays as it was.
        If Not mblnAllowLayout Then Exit Sub

        ' The paragraph factor is kept within 0 to 10 before it is stored and passed on.
        vsngIParaFact = MinMaxSng(vsngIParaFact, 0.0, 10.0)

        mblnTooSmall = False
        mintScaleAdd = vintScaleAddStart
        mshoYAlign = vshoYAlign
        msngParaFact = vsngIParaFact
        mintPicHeight = vintHigh
        mintCurTop = 0

        Try
            ' Images are loaded only when pictures are embedded and a source exists for the
            ' entry's language.
            If (mLayoutPicStyle.mblnPicEmbedded) And (Not mMedPicSources(mVEntry.mintILang) Is Nothing) Then
                LayoutLoadImages()
            End If

            blnScaleAdd0Found = False

            ' With no pre-print elements there is nothing to lay out, so the result is reported as
            ' failed.
            If mintNPrePrin = 0 Then
                LayoutResult(False)
                Exit Sub
            End If

            ' mintLayoutTextLen holds the running character total, so text lengths 3, 5 and 2 give
            ' 3, 8 and 10. Dividing one total by the last gives the share of text up to that
            ' element.
            intRedWidth = 0
            For intPrePrin = 1 To mintNPrePrin
                intRedWidth = intRedWidth + Len(mPrePrin(intPrePrin).mstrText)
                mPrePrin(intPrePrin).mintLayoutTextLen = intRedWidth
            Next intPrePrin
            ' The last total is raised to 1 so the ratio below never divides by zero.
            If mPrePrin(mintNPrePrin).mintLayoutTextLen = 0 Then
                ' increase Textlen to avoid Div 0
                mPrePrin(mintNPrePrin).mintLayoutTextLen = 1
            End If

            Dim sngExx As Single
            Do
                ' The flag tells Layout2 whether the current scale is already at or below the
                ' minimum. It returns the bottom of the laid-out text and sets vblnSuccess and
                ' intWidthReached.
                intPrinYEndTopInRed = Layout2(veintCT, vintWide, vintHigh, vshoXAlign, vshoYAlign, (mintScaleAdd <= vintScaleMin), vblnOnPrinter, vsngIParaFact, vblnEditFillIn, vblnExpand, vColors, vsngDpiFacX, vsngDpiFacY, vblnSuccess, intWidthReached)

                ' A negative element count after Layout2 is treated as failure.
                If mintNPrin < 0 Then
                    LayoutResult(False)
                    Exit Sub
                ElseIf intPrinYEndTopInRed < vintHigh And Not vblnSuccess Then
                    If mintScaleAdd >= vintScaleMax Then
                        LayoutResult(True)
                        Exit Sub
                    Else
                        sngExx = MinMaxSng(1 - intPrinYEndTopInRed / vintHigh, 0.0!, 1.0!)
                        vintScaleMin = mintScaleAdd
                        blnScaleAdd0Found = True
                        intScaleAdd0 = mintScaleAdd
                    End If
                ElseIf mintScaleAdd <= vintScaleMin Then
                    If intPrinYEndTopInRed >= vintHigh Then
                        mblnTooSmall = True
                    End If
                    LayoutResult(True)
                    Exit Sub
                Else
                    ' On overflow, sngExx is the share of text reached before the width limit, and
                    ' the upper bound drops to one below the current scale, but not below the
                    ' minimum.
                    intWidthReached = MinInt(intWidthReached, mintNPrePrin)

                    sngExx = MinMaxSng(mPrePrin(intWidthReached).mintLayoutTextLen / mPrePrin(mintNPrePrin).mintLayoutTextLen, 0.0!, 1.0!)
                    vintScaleMax = MaxInt(mintScaleAdd - 1, vintScaleMin)
                End If
                ' Once the bounds meet, the remembered fitting scale is used. Otherwise the next
                ' scale is interpolated: minimum 2, maximum 10 and sngExx 0.4 give 2 + Int(3.2 +
                ' 0.5) = 5. A result equal to a fitting minimum is raised by one so the same scale
                ' is not tried again.
                If (vintScaleMax = vintScaleMin) And blnScaleAdd0Found Then
                    mintScaleAdd = intScaleAdd0
                Else
                    mintScaleAdd = vintScaleMin + Int(sngExx * (vintScaleMax - vintScaleMin) + 0.5)
                    If mintScaleAdd = vintScaleMin And blnScaleAdd0Found Then
                        mintScaleAdd = vintScaleMin + 1
                    End If
                End If
            Loop
        Catch ex As Exception
            ' Any exception during layout is reported as a failed result.
            LayoutResult(False)
        End Try
    End Sub


End Class
