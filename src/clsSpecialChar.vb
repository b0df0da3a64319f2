' Draws a row of special characters from up to two character sets in a PictureBox and turns
' Ctrl+function keys or mouse clicks into the chosen character and its character set. Each
' character gets one equal-width cell. Initialize builds the shown text, measures each glyph and
' trims the text to the available width. That fixes the cell width that Paint, CharOfMousePos and
' the mouse handlers all share. Fonts change only at the first character and at the first
' character of the second set, so measuring and drawing must walk the text in ascending order,
' while RequiredWidth measures without changing the stored text or widths.
Option Explicit On

Friend Class clsSpecialChar
    Private mpic As PictureBox
    ''' <summary>
    ''' Set only at the end of an Initialize that did not throw, and cleared by Clear; Paint hides
    ''' the picture box while it is False.
    ''' </summary>
    Private mblnVisible As Boolean
    ''' <summary>
    ''' Pixel width of one character cell; 0 means no cell can be hit, so clicks return the null
    ''' char.
    ''' </summary>
    Private mintMWidth_Px As Integer
    ''' <summary>
    ''' Characters actually shown, possibly shortened by Initialize; an empty string makes Empty
    ''' return True.
    ''' </summary>
    Private mstrSpecialText As String
    ''' <summary>
    ''' Slots 1 and 2 hold the first and second set, matched by the same slots of mintDefSty and
    ''' mintMainCS; slot 0 is unused.
    ''' </summary>
    Private mstrSpecialChar(2) As String
    Private mintDefSty(2) As Integer
    Private mintMainCS(2) As Integer
    Private msngFontSize As Single
    Private mTextRenderer As New clsTextRenderer(1.0F, 1.0F)
    ''' <summary>
    ''' 1-based index of the cell under the mouse, or -1 when no cell is highlighted.
    ''' </summary>
    Private mintMouseOverChar As Integer
    Friend Shared mrtfTemp As New RichTextBox

    ''' <summary>
    ''' The handlers added here keep the hover highlight in step with the mouse; Paint draws it.
    ''' </summary>
    Friend Sub New(ByVal vpic As PictureBox)
        mpic = vpic
        AddHandler mpic.MouseMove, AddressOf MouseMove
        AddHandler mpic.MouseLeave, AddressOf MouseLeave
    End Sub

    Friend Function Empty() As Boolean

        Return (mstrSpecialText = "")

    End Function

    Friend Overloads Sub Initialize(ByVal vVF As clsVF)

        Call Initialize(vVF.Stys,
                        vVF.mstrSpecialChar(1), vVF.mstrSpecialChar(2),
                        vVF.mintDefStyWrd(1), vVF.mintDefStyWrd(2),
                        vVF.mshoMainCS(1), vVF.mshoMainCS(2))

    End Sub

    ''' <summary>
    ''' Resets to the state with nothing to show; the font size falls back to 12 and Paint hides the
    ''' box because mblnVisible is False.
    ''' </summary>
    Friend Sub Clear()

        mblnVisible = False
        mintMWidth_Px = 0
        mstrSpecialText = ""
        mstrSpecialChar(1) = ""
        mstrSpecialChar(2) = ""
        mintDefSty(1) = 0
        mintDefSty(2) = 0
        mintMainCS(1) = 0
        mintMainCS(2) = 0
        msngFontSize = 12
        mintMouseOverChar = -1

    End Sub

    Friend Sub Dispose()

        mTextRenderer.Dispose()

    End Sub

    Friend Overloads Sub Initialize(ByVal vStys As clsStys,
                                    ByVal vstrSpecialChar1 As String, ByVal vstrSpecialChar2 As String,
                                    ByVal vintDefSty1 As Integer, ByVal vintDefSty2 As Integer,
                                    ByVal vintMainCS1 As Integer, ByVal vintMainCS2 As Integer)
        Dim i As Integer, intLenSpecialText As Integer
        Dim intIChar As Integer
        Dim intMWidth As Integer, intMAvWidth As Integer
        Dim intAvailWidth As Integer
        Dim intReqWidth As Integer
        Dim e As Exception

        mstrSpecialChar(1) = vstrSpecialChar1
        mstrSpecialChar(2) = vstrSpecialChar2
        mstrSpecialText =
            SpecialTextSum(vstrSpecialChar1, vstrSpecialChar2, vintDefSty1, vintDefSty2, vintMainCS1, vintMainCS2)
        mintDefSty(1) = vintDefSty1
        mintDefSty(2) = vintDefSty2
        mintMainCS(1) = vintMainCS1
        mintMainCS(2) = vintMainCS2

        ' The picture box font size is captured once here and used for every later font choice, so
        ' a font change needs a new Initialize.
        msngFontSize = mpic.Font.Size

        mintMouseOverChar = -1

        Try

            intLenSpecialText = mstrSpecialText.Length

            intAvailWidth = mpic.ClientRectangle.Width - Pix(2)
            intMAvWidth = 0
            intMWidth = 0
            If intLenSpecialText > 0 Then
                For intIChar = 1 To intLenSpecialText
                    Call SetTextRendererFont(vStys, intIChar)
                    i = mTextRenderer.Width(Mid(mstrSpecialText, intIChar, 1))
                    intMWidth = MaxInt(intMWidth, i)
                    intMAvWidth += i
                Next
                ' Assigning to an Integer rounds the mean to whole pixels.
                intMAvWidth = intMAvWidth / intLenSpecialText
            End If
            ' The estimate takes the mean of the average and the widest glyph per character: 20
            ' characters averaging 8 px with a widest of 10 px need 20*(8+10)/2 = 180 px; with 120
            ' px available, 20/180*120 ≈ 13.3 keeps about 13 characters, never fewer than one.
            intReqWidth = intLenSpecialText * (intMAvWidth + intMWidth) / 2
            If intAvailWidth < intReqWidth Then
                intLenSpecialText = MaxInt(intLenSpecialText / intReqWidth * intAvailWidth, 1)
                mstrSpecialText = Left(mstrSpecialText, intLenSpecialText)
            End If

            If Len(mstrSpecialText) > 0 Then
                ' The available width is split evenly, e.g. 120 px over 13 characters gives about
                ' 9 px per cell, so cells can be wider than the measured glyphs.
                mintMWidth_Px = intAvailWidth / Len(mstrSpecialText)
            Else
                mintMWidth_Px = 0
            End If

            ' Reached only if nothing above threw; an exception leaves mblnVisible as it was.
            mblnVisible = True

        Catch e
        End Try

    End Sub

    Friend Overloads Function RequiredWidth(vVF As clsVF) As Integer

        Return RequiredWidth(vVF.Stys,
                             vVF.mstrSpecialChar(1), vVF.mstrSpecialChar(2),
                             vVF.mintDefStyWrd(1), vVF.mintDefStyWrd(2),
                             vVF.mshoMainCS(1), vVF.mshoMainCS(2))

    End Function

    ''' <summary>
    ''' Returns the number of characters times the widest glyph plus 10 percent, e.g. 10 characters
    ''' with a widest glyph of 12 px need 132 px. It uses the box's current font size and changes
    ''' only the renderer's font, not the stored text or widths. It returns 0 if anything throws.
    ''' </summary>
    Friend Overloads Function RequiredWidth(vStys As clsStys,
                                            vstrSpecialChar1 As String, vstrSpecialChar2 As String,
                                            vintDefSty1 As Integer, vintDefSty2 As Integer,
                                            vintMainCS1 As Integer, vintMainCS2 As Integer) As Integer
        Dim strSpecialText As String
        Dim intLenSpecialText As Integer
        Dim intIChar As Integer, intMWidth As Integer
        Dim intLenSpecialChar1 As Integer
        Dim intReqWidth As Integer
        Dim e As Exception

        Try

            strSpecialText =
                SpecialTextSum(vstrSpecialChar1, vstrSpecialChar2, vintDefSty1, vintDefSty2, vintMainCS1, vintMainCS2)
            intLenSpecialText = strSpecialText.Length
            intLenSpecialChar1 = vstrSpecialChar1.Length

            intMWidth = Pix(0)

            For intIChar = 1 To intLenSpecialText
                Call SetTextRendererFont(vStys, intIChar,
                                         vstrSpecialChar1, vstrSpecialChar2, vintDefSty1, vintDefSty2,
                                         vintMainCS1, vintMainCS2, mpic.Font.Size)
                intMWidth = MaxInt(intMWidth, mTextRenderer.Width(Mid(strSpecialText, intIChar, 1)))
            Next
            intReqWidth = intLenSpecialText * intMWidth * 1.1

        Catch e
            intReqWidth = 0
        End Try

        Return intReqWidth

    End Function

    ''' <summary>
    ''' Ctrl+F2 picks the first shown character, Ctrl+F3 the second and so on up to Ctrl+F12. A
    ''' hidden box, Alt or a key past the shown text gives the null char. F4 and F6 are enabled by
    ''' vblnKeyUpChars and all other keys by vblnKeyDownChars. Shift asks for the upper-case form.
    ''' </summary>
    Friend Function CharOfFuncKey(ByVal e As KeyEventArgs,
                                  ByVal vblnKeyDownChars As Boolean, ByVal vblnKeyUpChars As Boolean,
                                  ByRef rintCharSet As Integer) As Char
        Dim blnChars As Boolean

        Select Case e.KeyCode
            Case Keys.F4, Keys.F6
                blnChars = vblnKeyUpChars
            Case Else
                blnChars = vblnKeyDownChars
        End Select

        If Not mpic.Visible Then Return vbNullChar
        If e.KeyCode < Keys.F2 Or e.KeyCode > Keys.F12 Then Return vbNullChar
        If e.Alt Then Return vbNullChar
        If Not e.Control Then Return vbNullChar
        If Not blnChars Then Return vbNullChar
        ' With 3 shown characters only F2 to F4 pass; Ctrl+F5 would be index 4 and is rejected
        ' here.
        If e.KeyCode >= Keys.F2 + mstrSpecialText.Length Then Return vbNullChar

        Return GetChar(e.KeyCode - Keys.F2 + 1, e.Shift, rintCharSet)

    End Function

    Friend Function CharOfMouseDown(ByVal e As MouseEventArgs, ByRef rintCharSet As Integer) As Char

        ' The Shift state is read from ShiftPressed at click time rather than from the event
        ' arguments.
        If mintMWidth_Px <= 0 Or Not mpic.Visible Then Return vbNullChar

        Return GetChar(CharOfMousePos(e), ShiftPressed(), rintCharSet)

    End Function

    ''' <summary>
    ''' Maps a pixel X to a 1-based cell: 20 px cells and X = 45 give Int(2.25)+1 = 3. Positions
    ''' left of the box or past the last cell return -1.
    ''' </summary>
    Private Function CharOfMousePos(ByVal e As MouseEventArgs) As Integer
        Dim i As Integer

        If mintMWidth_Px <= 0 Then Return -1

        i = Int(e.X / mintMWidth_Px) + 1
        If i < 1 Or i > mstrSpecialText.Length Then Return -1

        Return i

    End Function

    Friend Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim i As Integer

        i = CharOfMousePos(e)
        ' Repaints only when the hovered cell changes, so moving within one cell causes no redraw.
        If i <> mintMouseOverChar Then
            mintMouseOverChar = i
            mpic.Invalidate()
        End If

    End Sub

    Friend Sub MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs)

        mintMouseOverChar = -1
        mpic.Invalidate()

    End Sub

    ''' <summary>
    ''' Indices beyond the length of the first set belong to the second set, and that set's
    ''' character set goes out through rintCharSet. With sets 2, 177 and 178, Shift leaves the
    ''' character unchanged; otherwise UCase is applied. An out-of-range index returns the null char
    ''' before rintCharSet is written.
    ''' </summary>
    Private Function GetChar(ByVal vintIChar As Integer, ByVal vblnShift As Boolean,
                             ByRef rintCharSet As Integer) As Char
        Dim chrChar As Char
        Dim intItem As Integer
        Dim e As Exception

        chrChar = vbNullChar

        If vintIChar < 1 Or vintIChar > mstrSpecialText.Length Then Return vbNullChar

        Try

            intItem = IIfInt(vintIChar > Len(mstrSpecialChar(1)), 2, 1)
            rintCharSet = mintMainCS(intItem)

            chrChar = mstrSpecialText.Chars(vintIChar - 1)
            If vblnShift Then
                Select Case rintCharSet
                    Case 2, 177, 178
                    Case Else : chrChar = UCase(chrChar)
                End Select
            End If

        Catch e
        End Try

        Return chrChar

    End Function

    Friend Sub Paint(ByVal g As Graphics, ByVal vStys As clsStys)
        Dim intISpecial As Integer
        Dim brush As SolidBrush
        Dim e As Exception

        Try

            ' Visibility is decided on every paint: the box must be wider than Pix(8), have text
            ' and have been initialized.
            mpic.Visible = ((mpic.ClientRectangle.Width > Pix(8)) And
                            (Not String.IsNullOrEmpty(mstrSpecialText)) And
                            mblnVisible)
            If Not mpic.Visible Then Return

            g.Clear(mpic.BackColor)

            If mintMouseOverChar > 0 And mintMouseOverChar <= mstrSpecialText.Length Then
                brush = New SolidBrush(gColors(clsColors.menuType.ChapDirEntrySel))
                ' The highlight is inset by Pix(1) on each side of the hovered cell.
                g.FillRectangle(brush, (mintMouseOverChar - 1) * mintMWidth_Px + Pix(1), Pix(1),
                                mintMWidth_Px - 2 * Pix(1), mpic.ClientRectangle.Height - 2 * Pix(1))
                brush.Dispose()
            End If

            For intISpecial = 1 To mstrSpecialText.Length
                ' The font changes only at index 1 and at the first second-set index, so the
                ' characters in between keep the previous font.
                Call SetTextRendererFont(vStys, intISpecial)
                mTextRenderer.Text = Mid(mstrSpecialText, intISpecial, 1)
                ' Centres each glyph in its cell: cell i spans i-1 to i cell widths, so with 20 px
                ' cells the third glyph is centred at 50 px.
                mTextRenderer.DrawText(g, (intISpecial - 0.5) * mintMWidth_Px - mTextRenderer.Width() / 2, Pix(1),
                                       mpic.ForeColor)
                ' The separator sits at the left edge of the first second-set cell. It is not
                ' drawn when the first set is empty, or when that index lies past the shown text
                ' because the sets were merged or the text was trimmed.
                If Not String.IsNullOrEmpty(mstrSpecialChar(1)) AndAlso intISpecial = mstrSpecialChar(1).Length + 1 Then
                    Using penSep As New Pen(mpic.ForeColor)
                        g.DrawLine(penSep, (intISpecial - 1) * mintMWidth_Px, 0, (intISpecial - 1) * mintMWidth_Px, mpic.Height)
                    End Using
                End If
            Next intISpecial

        Catch e

        End Try

    End Sub

    ''' <summary>
    ''' Index 1 takes the first set's style name and character set; the index right after the first
    ''' set takes the second's. A negative style index falls back to Arial. The boundary test comes
    ''' first, so with an empty first set index 1 takes the second set's font.
    ''' </summary>
    Private Sub SetTextRendererFont(ByVal vStys As clsStys,
                                    ByVal vintISpecial As Integer,
                                    ByVal vstrSpecialChar1 As String, ByVal vstrSpecialChar2 As String,
                                    ByVal vintDefSty1 As Integer, ByVal vintDefSty2 As Integer,
                                    ByVal vintMainCS1 As Integer, ByVal vintMainCS2 As Integer,
                                    ByVal vsngFontSize As Single)
        Dim strFontName As String

        If vintISpecial = vstrSpecialChar1.Length + 1 Then
            strFontName = If(vintDefSty2 >= 0, vStys.mSty(vintDefSty2).mstrName, "Arial")
            mTextRenderer.Font = NewSecureFont(strFontName, vsngFontSize, FontStyle.Regular,
                                               GraphicsUnit.Point, vintMainCS2)
        ElseIf vintISpecial = 1 Then
            strFontName = If(vintDefSty1 >= 0, vStys.mSty(vintDefSty1).mstrName, "Arial")
            mTextRenderer.Font = NewSecureFont(strFontName, vsngFontSize, FontStyle.Regular,
                                               GraphicsUnit.Point, vintMainCS1)
        End If

    End Sub

    Private Sub SetTextRendererFont(ByVal vStys As clsStys,
                                    ByVal vintISpecial As Integer)

        Call SetTextRendererFont(vStys, vintISpecial,
                                 mstrSpecialChar(1), mstrSpecialChar(2), mintDefSty(1), mintDefSty(2),
                                 mintMainCS(1), mintMainCS(2), msngFontSize)

    End Sub

    ''' <summary>
    ''' Shows the characters once when both sets agree in text, default style and character set.
    ''' Otherwise the second set is appended, which makes index len(first)+1 the boundary used
    ''' elsewhere.
    ''' </summary>
    Private Function SpecialTextSum(ByVal vstrSpecialChar1 As String, ByVal vstrSpecialChar2 As String,
                                    ByVal vintDefSty1 As Integer, ByVal vintDefSty2 As Integer,
                                    ByVal vintMainCS1 As Integer, ByVal vintMainCS2 As Integer) As String

        If (vstrSpecialChar1 = vstrSpecialChar2) And (vintDefSty1 = vintDefSty2) And (vintMainCS1 = vintMainCS2) Then
            Return vstrSpecialChar1
        Else
            Return vstrSpecialChar1 & vstrSpecialChar2
        End If

    End Function

End Class
