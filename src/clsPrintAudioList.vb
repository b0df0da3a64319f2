' Prints one or more audio list files as multi-column pages, driven by the print document events
' in order: BeginPrint resets the counters, QueryPageSettings runs before each page and loads the
' next list once the current one is used up, PrintPage draws a header and fills the columns with
' item texts, and EndPrint disposes the loaded list. Between pages the class keeps the item index,
' the page counters and one carried-over line that did not fit. Whether more pages follow depends
' on that carry-over, on the items left and on the files left.
Option Strict Off
Option Explicit On

Friend Class clsPrintAudioList
  '########################################
  '#  Exports an AudioList to the printer #
  '###########################################################################################
  Friend mblnCancel As Boolean 'Immediate interrupt
  '-
  Friend mintIItem As Integer
  ''' <summary>
  ''' The list being printed now. QueryPageSettings disposes and replaces it when the previous list
  ''' is finished, and EndPrint disposes it at the end.
  ''' </summary>
  Friend mAudioList As clsAudioList
  Friend mintNAudioList As Integer 'Nr of audio lists to be printed
  ''' <summary>
  ''' A 1-based index into vOpt.mstrAudioListPathFile. A value of 0 means no list has been loaded
  ''' yet, which forces QueryPageSettings to load the first file.
  ''' </summary>
  Friend mintIAudioList As Integer 'Will count audio lists
  Friend mstrIAudioListPathFile As String
  Friend mstrIAudioListName As String
  '-
  Friend mintPageOfFile As Integer 'Page within the current audio list
  ''' <summary>
  ''' Reset only in BeginPrint, so the page number printed in the header runs on across all lists.
  ''' mintPageOfFile restarts at each list and feeds the "(Teil n)" label and the choice of the
  ''' thicker top rule.
  ''' </summary>
  Friend mintPageOfDoc As Integer 'Multipage document
  Friend mintPageTotal As Integer ' Will count all pages together
  ''' <summary>
  ''' Holds the whole item text that did not fit. It is printed before any further item in the next
  ''' column or on the next page.
  ''' </summary>
  Friend mstrPrintLastLin As String
  Friend mblnPrintLastLin As Boolean 'Last line was not fully printed
  '- Common
  'Printer doc
  '###########################################################################################
  Private mTextRendererML As clsTextRendererMultiLine
  ''' <summary>
  ''' Builds the name from the first path only, with its suffix removed. Returns an empty string
  ''' when there are no paths.
  ''' </summary>
  Friend Function DocumentName(ByVal vOpt As clsPrintAudioListOpt) As String
    '=====================================================================
    'Used to initialise doc settings, and at QueryPageSettings()
    If vOpt.mstrAudioListPathFile Is Nothing OrElse vOpt.mstrAudioListPathFile.Length = 0 Then Return ""
    Return NoSuffix(FileOf(vOpt.mstrAudioListPathFile(0)), gstrSUFFIX_DT(genuVersion.V5), False)
  End Function
  ''' <summary>
  ''' mintIItem and the carry-over are not reset here. They are reset when QueryPageSettings loads
  ''' the first list, because mintIAudioList is 0.
  ''' </summary>
  Friend Sub BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs, ByVal vOpt As clsPrintAudioListOpt)
    mblnCancel = False
    mintIAudioList = 0
    mintPageOfDoc = 0
    mTextRendererML = Nothing
  End Sub

  Friend Sub QueryPageSettings(ByVal sender As Object, ByVal e As System.Drawing.Printing.QueryPageSettingsEventArgs, ByVal vOpt As clsPrintAudioListOpt)
    '===================================================================================
    If mblnCancel Or Not vOpt.mblnInitialized Then
      ' Setting mblnCancel makes PrintPage cancel as well. Without initialised options the job is
      ' stopped.
      mblnCancel = True
      e.Cancel = True
      Exit Sub
    End If
    ' The first page, or the current list is finished with nothing carried over. OrElse keeps
    ' mAudioList from being read before any list has been loaded.
    If mintIAudioList = 0 OrElse _
      (mintIItem >= mAudioList.mintNItem And Not mblnPrintLastLin) Then
      If mintIAudioList > 0 Then mAudioList.Dispose()
      mintNAudioList = vOpt.mstrAudioListPathFile.Length
      mintIAudioList = mintIAudioList + 1
      mintPageOfFile = 0
      mintIItem = 0
      ' Past the last file, so cancelling here ends the print job.
      If mintIAudioList > mintNAudioList Then
        e.Cancel = True
        Exit Sub
      End If
      mstrIAudioListPathFile = vOpt.mstrAudioListPathFile(mintIAudioList - 1)
      ' A missing file shows a message and cancels the whole job, not just this list.
      If Not FileExists(mstrIAudioListPathFile) Then
        MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}}: Datei ~1 nicht gefunden!§06887§"), mstrIAudioListPathFile), MsgBoxStyle.OkOnly)
        e.Cancel = True
        Exit Sub
      End If
      mAudioList = New clsAudioList
      mAudioList.Load(genuVersion.V5, mstrIAudioListPathFile, False)
      mstrIAudioListName = NoSuffix(FileOf(mstrIAudioListPathFile), gstrSUFFIX_DT(genuVersion.V5), False)
      mstrPrintLastLin = ""
      mblnPrintLastLin = False
    End If
    ' Applied before every page, so the orientation stays fixed for all lists.
    e.PageSettings.Landscape = vOpt.mblnLandscape
  End Sub

  Friend Function PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal vOpt As clsPrintAudioListOpt, ByVal vPrinter As clsPrinter, ByVal vblnForPreview As Boolean, ByVal vProgress As clsProgress) As Integer
    '==========================================================================================
    Dim blnIgnorePrintableArea As Boolean = True
    Dim fntText As System.Drawing.Font
    Dim fntTextTit As System.Drawing.Font
    Dim fntTextSub As System.Drawing.Font
    Dim fntTextIta As System.Drawing.Font
    Dim intColumnSpacing_pix, xColumnWidth_pix As Integer
    Dim xLeft_px As Integer
    Dim xRight_px As Integer
    Dim xBody_pix As Integer
    Dim yTop_px As Integer
    Dim yBottom_px As Integer
    Dim yBody_pix As Integer
    Dim xSub_pix As Integer
    Dim ySub_pix As Integer
    Dim intXLeftColumn_pix, xRightColumn_pix As Integer
    Dim yCurrentLine_pix, yTextEnd_pix As Integer
    Dim ixColumn As Integer 'index, From 1
    Dim intIItemOfColumn As Integer
    Dim xText, yText, xMark, yMark As Integer
    Dim pen As System.Drawing.Pen
    Dim penTop As System.Drawing.Pen
    Dim strText, strThisLine, strTitle As String
    Dim xTextPosition, yTextPosition As Integer

    If mblnCancel Then
      e.Cancel = True
      Exit Function
    End If

    'Conversions are faster than scattered dpiX, .....
    Const pix_inch As Single = 100.0F
    ' The page unit is 1/100 inch, so dpiX is pixels per hundredth inch. At 600 dpi, dpiX is 6,
    ' and an 850-wide page gives xRight_px 5100. Drawing calls divide by dpiX/dpiY to get back to
    ' page units.
    Dim dpiX As Single = e.Graphics.DpiX / pix_inch ' Pixel per inch
    Dim dpiY As Single = e.Graphics.DpiY / pix_inch ' Pixel per inch
    Dim xDoc As Single = e.PageBounds.Width ' in inch/100!
    Dim yDoc As Single = e.PageBounds.Height
    Dim xPrintableArea As Single = vPrinter.PrintableArea(e.PageSettings).Width
    Dim yPrintableArea As Single = vPrinter.PrintableArea(e.PageSettings).Height
    ' The printable area comes in portrait terms, so width and height are swapped for landscape.
    If e.PageSettings.Landscape Then
      SwapSng(xPrintableArea, yPrintableArea)
    End If
    '_____________________
    xRight_px = xDoc * dpiX ' in pixels
    yBottom_px = yDoc * dpiY
    xSub_pix = vPrinter.XSub_px(blnIgnorePrintableArea, False, CInt(xDoc), xPrintableArea, dpiX)
    ySub_pix = vPrinter.YSub_px(blnIgnorePrintableArea, False, CInt(yDoc), yPrintableArea, dpiY)
    ' Margins are 2.25 cm left, 1.25 cm right and 1.5 cm top and bottom, converted by CinOfCm and
    ' scaled to pixels, then shifted by one pixel and by the printer offset xSub_pix/ySub_pix.
    xLeft_px = CInt(CinOfCm(2.25F) * dpiX) - Pix(1) - xSub_pix
    xBody_pix = xRight_px - CInt(CinOfCm(1.25F) * dpiX) - Pix(1) - xSub_pix
    yTop_px = CInt(CinOfCm(1.5F) * dpiY) - Pix(1) - ySub_pix
    yBody_pix = yBottom_px - CInt(CinOfCm(1.5F) * dpiY) - Pix(1) - ySub_pix
    intColumnSpacing_pix = CinOfCm(0.8F) * dpiX
    ' The body width minus the (N−1) gaps, shared evenly. Example: a body of 4500 px, 2 columns
    ' and a 200 px gap give (4500−200)/2 = 2150 px per column.
    xColumnWidth_pix = (xBody_pix - xLeft_px - (vOpt.mintNColumns - 1) * intColumnSpacing_pix) / vOpt.mintNColumns
    Dim xDotScale As Integer
    ' Width of the strip at each column's left edge where the marks are drawn. Item text starts
    ' this far to the right.
    xDotScale = CinOfCm(0.35F) * dpiX
    Dim yDotSkip As Integer
    yDotSkip = CinOfCm(0.2F) * dpiY
    '_____________________
    fntTextTit = NewSecureFont("Arial", vOpt.msngFontSizeTitle, FontStyle.Bold)
    fntTextSub = NewSecureFont("Arial", vOpt.msngFontSizeTitle, FontStyle.Regular)
    fntText = NewSecureFont("Times New Roman", vOpt.msngFontSizeText, FontStyle.Regular)
    fntTextIta = NewSecureFont("Arial", MinSng(10.0F, vOpt.msngFontSizeText), FontStyle.Italic)
    'e.PageSettings.Landscape: Wait! Initialised by application user
    pen = New System.Drawing.Pen(clsColors.PrintColorBlack(), 0.5F)
    penTop = New System.Drawing.Pen(clsColors.PrintColorBlack(), 1.5F)
    ' Created once per job, because BeginPrint clears it, and keeps the resolution of the first
    ' page.
    If mTextRendererML Is Nothing Then
      mTextRendererML = New clsTextRendererMultiLine(dpiX, dpiY)
    End If
    'Print page(s)
    '################
    'mintIAudioList: Set to 0 at 1st page of new document
    'mintIItem: 0 after. Continues from page to page within the same document
    If mblnPrintLastLin Or mintIItem < mAudioList.mintNItem Then
      mintPageOfFile = mintPageOfFile + 1
      mintPageOfDoc = mintPageOfDoc + 1
      mintPageTotal = mintPageTotal + 1
      xTextPosition = xLeft_px
      yTextPosition = yTop_px
      strTitle = Tx(Ty("Seite: ~1§06888§"), CultStr(mintPageOfDoc, True))
      With mTextRendererML
        .WidthMax = xRight_px
        .FirstLineOffset = 0
        .Font = fntTextTit
        .Text = strTitle
      End With
      ' The page number is right-aligned to the body edge by subtracting its measured single-line
      ' width.
      mTextRendererML.DrawText(e.Graphics, xBody_pix - mTextRendererML.RealWidthSingleLine(Integer.MinValue, Integer.MinValue), yTextPosition, clsColors.PrintColorBlack(), _
        clsTextRendererMultiLine.menuAlignX.Left, False)
      '_______________
      strTitle = mstrIAudioListName & "  "
      mTextRendererML.Text = strTitle
      mTextRendererML.DrawText(e.Graphics, xTextPosition, yTextPosition, clsColors.PrintColorBlack(), _
        clsTextRendererMultiLine.menuAlignX.Left, False)
      ' The "(Teil n)" label is placed directly after the list name.
      xTextPosition = xTextPosition + mTextRendererML.RealXNextText(Integer.MinValue, Integer.MinValue)
      mTextRendererML.Font = fntTextSub
      mTextRendererML.Text = Tx(Ty("(Teil ~1)§06889§"), CultStr(mintPageOfFile, True))
      mTextRendererML.DrawText(e.Graphics, _
        xTextPosition, yTextPosition, clsColors.PrintColorBlack(), clsTextRendererMultiLine.menuAlignX.Left, False)
      xTextPosition = xLeft_px
      yTextPosition = yTextPosition + mTextRendererML.RealYMaxExtent(Integer.MinValue, Integer.MinValue)
      xText = xLeft_px
      yText = yTextPosition + CInt(mTextRendererML.FontHeight() * 0.7F) \ 2
      ' The first page of a list gets the 1.5 pen and continuation pages get the thin pen.
      If mintPageOfFile = 1 Then
        e.Graphics.DrawLine(penTop, xText / dpiX, yText / dpiY, xBody_pix / dpiX, yText / dpiY)
      Else
        e.Graphics.DrawLine(pen, xText / dpiX, yText / dpiY, xBody_pix / dpiX, yText / dpiY)
      End If
      yCurrentLine_pix = yTextPosition + CInt(mTextRendererML.FontHeight() * 0.7F)
      yTextEnd_pix = yBody_pix
      xText = xTextPosition
      yText = yTextPosition
      ixColumn = 0
      ' When an item overflows, the inner loop exits but this loop moves to the next column, where
      ' the carried-over line is printed first. Only overflow in the last column carries over to
      ' the next page.
      While ixColumn < vOpt.mintNColumns
        ixColumn = ixColumn + 1
        intXLeftColumn_pix = xLeft_px + (ixColumn - 1) * (xColumnWidth_pix + intColumnSpacing_pix)
        xRightColumn_pix = intXLeftColumn_pix + xColumnWidth_pix
        xTextPosition = intXLeftColumn_pix
        yTextPosition = yCurrentLine_pix
        intIItemOfColumn = 0
        While mblnPrintLastLin Or mintIItem < mAudioList.mintNItem
          If mblnPrintLastLin Then
            strText = mstrPrintLastLin
            mblnPrintLastLin = False
            mstrPrintLastLin = ""
          Else
            mintIItem = mintIItem + 1
            ' Items are 1-based: the index is increased before access and runs up to mintNItem.
            strText = mAudioList.mItem(mintIItem).mstrText
          End If
          strThisLine = strText
          Select Case strThisLine
            ' Empty texts take no vertical space and are not counted for the marks.
            Case "" ' Empty line in Audiolist
            Case Else
              intIItemOfColumn = intIItemOfColumn + 1
              With mTextRendererML
                .WidthMax = xRightColumn_pix - xTextPosition - xDotScale
                .FirstLineOffset = -xDotScale
                .Font = fntText
                .Text = strThisLine
              End With
              'Enough space ?
              If yTextPosition + mTextRendererML.RealYMaxExtent(Integer.MinValue, Integer.MinValue) _
                > yBody_pix Then
                ' The whole item is kept, not just the part that would fit.
                mstrPrintLastLin = strText
                mblnPrintLastLin = True
                Exit While
              End If
              ' The start position of the item is remembered so that its mark lines up with the
              ' first line.
              xMark = xTextPosition
              yMark = yTextPosition
              mTextRendererML.DrawText(e.Graphics, xTextPosition + xDotScale, yTextPosition, _
                clsColors.PrintColorBlack(), clsTextRendererMultiLine.menuAlignX.Left, False)
              yTextPosition = yTextPosition + mTextRendererML.RealYMaxExtent(Integer.MinValue, Integer.MinValue)
              ' Extra paragraph spacing, as a fraction of the font height.
              yTextPosition = yTextPosition + CInt(mTextRendererML.FontHeight() * vOpt.msngParAddText)
              If vOpt.mblnDrawMarks Then
                ' Marks go on items 1, 6, 11, 16 … of each column. The large dot goes on 1, 21, 41
                ' …: for item 21, (21−1) Mod 20 = 0. Each mark is drawn to the left of xMark by
                ' its own width.
                If (intIItemOfColumn - 1) Mod 5 = 0 Then
                  mTextRendererML.WidthMax = xRight_px
                  mTextRendererML.FirstLineOffset = 0
                  If (intIItemOfColumn - 1) Mod 20 = 0 Then
                    mTextRendererML.Text = "●   "
                  Else
                    mTextRendererML.Text = "•   "
                  End If
                  mTextRendererML.DrawText(e.Graphics, xMark - mTextRendererML.RealWidthSingleLine(Integer.MinValue, Integer.MinValue), yMark, _
                    clsColors.PrintColorBlack(), clsTextRendererMultiLine.menuAlignX.Left, False)
                End If
              End If
              'Tail of this line
              xText = xTextPosition
              ' Tracks the end of the last item drawn. The closing rule and the note use this
              ' position.
              yText = yTextPosition
          End Select
        End While
      End While
      'Last line of the list: closing line and note
      If mintIItem >= mAudioList.mintNItem And Not mblnPrintLastLin Then
        ' Only when the whole list has been printed does a thick rule follow the last item, with a
        ' note naming the .wav file for the recording.
        e.Graphics.DrawLine(penTop, xText / dpiX, yText / dpiY, xBody_pix / dpiX, yText / dpiY)
        With mTextRendererML
          .FirstLineOffset = 0
          .WidthMax = xBody_pix - xText
          .Font = fntTextIta
          .Text = Tx(Ty("Aufnahme bitte unter '~1' speichern.§06890§"), WithSuffix(mstrIAudioListName, ".wav"))
        End With
        mTextRendererML.DrawText(e.Graphics, xText, yText + yDotSkip, _
          clsColors.PrintColorBlack(), clsTextRendererMultiLine.menuAlignX.Left, False)
      End If 'Last line not already printed
    End If 'not finished
    ' Fonts and pens are created and disposed on every page.
    fntTextTit.Dispose()
    fntTextSub.Dispose()
    fntText.Dispose()
    fntTextIta.Dispose()
    pen.Dispose()
    penTop.Dispose()
    'Continue ?
    e.HasMorePages = mblnPrintLastLin Or mintIItem < mAudioList.mintNItem Or mintIAudioList < mintNAudioList
    ' A preview shows only the current page.
    If vblnForPreview Then e.HasMorePages = False
  End Function

  ''' <summary>
  ''' Disposes the last loaded list, so a repeated job starts from nothing through BeginPrint.
  ''' </summary>
  Friend Sub EndPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs, ByVal vOpt As clsPrintAudioListOpt)
    If mAudioList IsNot Nothing Then
      mAudioList.Dispose()
      mAudioList = Nothing
    End If
    ' Without initialised options the job is marked as cancelled.
    If Not vOpt.mblnInitialized Then e.Cancel = True : mblnCancel = True : Exit Sub
  End Sub
End Class
