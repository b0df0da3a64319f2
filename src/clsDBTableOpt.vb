''' <summary>
''' Holds the settings of a generated table (row and column counts, header switches,
''' semicolon-separated header names and a description) and moves them between named fields, the
''' base class's indexed arrays, the frmDBTable controls, files and strings. ReadFromArrays and
''' WriteToArrays map fields to array slots. Load and FromStringV start from SetPrefs defaults and
''' fall back to them on failure. VText renders the table as markup for a preview, while ToVEntry
''' inserts the same layout as real lines into a clsVEntry. Both share one layout: headers either
''' get their own comment lines or are packed into the separator text of each row's first cell.
''' </summary>
Friend Class clsDBTableOpt

    Inherits clsOpt

#Region " Daten "

    ''' <summary>
    ''' When set, VText and ToVEntry add a row-header column at index 0, with names taken from
    ''' mstrRowHeaders.
    ''' </summary>
    Friend mblnRowHeaders As Boolean
    ''' <summary>
    ''' When set, a column-header row is added at index 0, with names taken from mstrColHeaders.
    ''' </summary>
    Friend mblnColHeaders As Boolean
    ''' <summary>
    ''' Chooses the Form line type ([lin.f]) for body cells instead of Normal; header lines are
    ''' always Comment ([lin.c]).
    ''' </summary>
    Friend mblnVLinTypeForm As Boolean
    ''' <summary>
    ''' When set, each header gets a line of its own; otherwise headers are written into the
    ''' separator text of the first cell of a row.
    ''' </summary>
    Friend mblnVLinForHeaders As Boolean
    Friend mintRows As Integer
    Friend mintCols As Integer
    ''' <summary>
    ''' Semicolon-separated names, one per row; each is trimmed when used, and missing entries fall
    ''' back to generated labels.
    ''' </summary>
    Friend mstrRowHeaders As String
    Friend mstrColHeaders As String
    Friend mstrFileDescription As String

#End Region

    Friend Sub New()

        MyBase.New(2, 4, 0, 0, 2, 0, 0, 0, 0, 0, 0, 0, 3, 0)

    End Sub

    ''' <summary>
    ''' Copies slot 1 onward of the base arrays into the named fields; the slot order must match
    ''' WriteToArrays exactly, or loaded values land in the wrong fields.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)

        mblnRowHeaders = mbln(1)
        mblnColHeaders = mbln(2)
        mblnVLinTypeForm = mbln(3)
        mblnVLinForHeaders = mbln(4)
        mintRows = mint(1)
        mintCols = mint(2)
        mstrRowHeaders = mstr(1)
        mstrColHeaders = mstr(2)
        mstrFileDescription = mstr(3)

    End Sub

    Protected Overrides Sub WriteToArrays()

        mbln(1) = mblnRowHeaders
        mbln(2) = mblnColHeaders
        mbln(3) = mblnVLinTypeForm
        mbln(4) = mblnVLinForHeaders
        mint(1) = mintRows
        mint(2) = mintCols
        mstr(1) = mstrRowHeaders
        mstr(2) = mstrColHeaders
        mstr(3) = mstrFileDescription

    End Sub

#Region " Set... "

    ''' <summary>
    ''' Defaults applied before every load and after a failed one: a 3 x 1 table without headers,
    ''' with body cells as form lines.
    ''' </summary>
    Friend Sub SetPrefs()

        mblnRowHeaders = False
        mblnColHeaders = False
        mblnVLinTypeForm = True
        mblnVLinForHeaders = False
        mintRows = 3
        mintCols = 1
        mstrRowHeaders = ""
        mstrColHeaders = ""
        mstrFileDescription = ""

    End Sub

#End Region

#Region " Input/Output "

    ''' <summary>
    ''' Reads the form's controls into the fields; SetToFrm is its mirror, and both must cover the
    ''' same controls.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmDBTable)

        mblnRowHeaders = BlnOfChk(frm.chkRowHeaders)
        mblnColHeaders = BlnOfChk(frm.chkColHeaders)
        mblnVLinTypeForm = BlnOfChk(frm.chkVLinTypeForm)
        mblnVLinForHeaders = BlnOfChk(frm.chkVLinForHeaders)
        mintRows = frm.mNudRows.ToInt()
        mintCols = frm.mNudCols.ToInt()
        mstrRowHeaders = frm.txtRowHeaders.Text
        mstrColHeaders = frm.txtColHeaders.Text
        mstrFileDescription = frm.txtSettingsDescription.Text

    End Sub

    Friend Sub SetToFrm(ByVal frm As frmDBTable)

        SetChk(frm.chkRowHeaders, mblnRowHeaders)
        SetChk(frm.chkColHeaders, mblnColHeaders)
        SetChk(frm.chkVLinTypeForm, mblnVLinTypeForm)
        SetChk(frm.chkVLinForHeaders, mblnVLinForHeaders)
        frm.mNudRows.FromInt(mintRows, True)
        frm.mNudCols.FromInt(mintCols, True)
        frm.txtRowHeaders.Text = mstrRowHeaders
        frm.txtColHeaders.Text = mstrColHeaders
        frm.txtSettingsDescription.Text = mstrFileDescription

    End Sub

    ''' <summary>
    ''' Returns 0 when the base save returns 0, otherwise -1.
    ''' </summary>
    Friend Overloads Function Save(ByVal vstrPathFile As String) As Integer

        If MyBase.Save(vstrPathFile) = 0 Then Return 0

        Return -1

    End Function

    ''' <summary>
    ''' Clear and SetPrefs run before the base load so that fields the file does not supply start
    ''' from defaults. A negative base result counts as failure, and SetPrefs then resets the fields
    ''' whatever the base load has left in them. Versions V1 to V3 go to UnexpectedCase instead.
    ''' </summary>
    Friend Overloads Function Load(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String) As Integer

        Dim Error_ As Integer

        Select Case veintVersion

            Case modMain.genuVersion.V1, modMain.genuVersion.V2, modMain.genuVersion.V3

                UnexpectedCase("")

            Case Else

                Clear()

                SetPrefs()

                Error_ = MyBase.Load(veintVersion, vstrPathFile, False)
                If Error_ >= 0 Then Return 0

                SetPrefs()
                Return -1

        End Select

    End Function

    ''' <summary>
    ''' Follows the same reset, parse and reset pattern as Load, but parses text in the string form
    ''' that ToStringV returns.
    ''' </summary>
    Friend Overloads Function FromStringV(ByVal veintVersion As modMain.genuVersion, ByVal vstrGS As String) As Integer

        Select Case veintVersion

            Case modMain.genuVersion.V1, modMain.genuVersion.V2, modMain.genuVersion.V3

                UnexpectedCase("")

            Case Else

                Clear()

                SetPrefs()

                If MyBase.FromStringV(veintVersion, vstrGS, False) >= 0 Then Return 0

                SetPrefs()
                Return -1

        End Select

    End Function

    Friend Overloads Function ToStringV() As String

        Return MyBase.ToStringV()

    End Function

#End Region

#Region " Functions "

    ''' <summary>
    ''' Builds the preview markup: a leading title line, then one [lin]…[/lin] block per cell (and
    ''' per header when headers get their own lines), each with a [sep] part holding [par]/[tab]
    ''' layout codes.
    ''' </summary>
    Friend Function VText() As String

        Dim strText As System.Text.StringBuilder = New System.Text.StringBuilder
        Dim strLinType As String
        Dim i As Integer
        Dim j As Integer
        Dim strRowHeader() As String = Nothing
        Dim strColHeader() As String = Nothing
        Dim iRow_Min As Integer
        Dim iCol_Min As Integer
        Dim k As Integer

        ' The names are crossed: iCol_Min starts the row loop and iRow_Min the column loop. With
        ' column headers on, row 0 becomes the column-header line; with row headers on, column 0
        ' becomes the row-header column.
        iCol_Min = IIfInt(mblnColHeaders, 0, 1)
        iRow_Min = IIfInt(mblnRowHeaders, 0, 1)

        ' Names are split only when the switch is on and text exists; otherwise the arrays stay
        ' Nothing and the header helpers fall back to generated labels.
        If mblnRowHeaders Then

            If Not String.IsNullOrEmpty(mstrRowHeaders) Then

                strRowHeader = Split(mstrRowHeaders, ";")

            End If

        End If

        If mblnColHeaders Then

            If Not String.IsNullOrEmpty(mstrColHeaders) Then

                strColHeader = Split(mstrColHeaders, ";")

            End If

        End If


        strText.Append(ControlChars.CrLf & "  [lin]")
        strText.Append(Ty("V+{{keyword}}§08325§"))
        strText.Append("[/lin]")

        ' One line per header as well as per cell. Example: 3 rows, 1 column and both header
        ' switches on give rows 0..3 by columns 0..1, which is eight lines: the corner, one column
        ' header, three row headers and three cells.
        If mblnVLinForHeaders Then

            For i = iCol_Min To mintRows
                For j = iRow_Min To mintCols

                    If i = 0 Or j = 0 Then
                        strLinType = "[lin.c]"
                    ElseIf mblnVLinTypeForm Then
                        strLinType = "[lin.f]"
                    Else
                        strLinType = "[lin]"
                    End If

                    strText.Append(ControlChars.CrLf & "  " & strLinType)

                    strText.Append("[sep]")
                    ' [par] marks the first line of each table row.
                    If j = iRow_Min Then strText.Append("[par]")
                    strText.Append("[tab]")
                    strText.Append("[/sep]")

                    If i = 0 And j = 0 Then
                        strText.Append(VTextTableHeader(True))
                    ElseIf i = 0 Then
                        strText.Append(VTextColHeader(j, strColHeader, True))
                    ElseIf j = 0 Then
                        strText.Append(VTextRowHeader(i, strRowHeader, True))
                    Else
                        strText.Append(VTextCell(i, j, True))
                    End If

                    strText.Append("[/lin]")

                Next j
            Next i

        Else

            ' Only body cells become lines here; headers go into the separator of the first cell
            ' of a row.
            For i = 1 To mintRows
                For j = 1 To mintCols

                    If mblnVLinTypeForm Then
                        strLinType = "[lin.f]"
                    Else
                        strLinType = "[lin]"
                    End If
                    strText.Append(ControlChars.CrLf & "  " & strLinType)

                    strText.Append("[sep]")
                    If j = 1 Then strText.Append("[par]")

                    ' The whole column-header row is written once, into the separator of cell
                    ' (1,1), before that cell's row header, and is closed with [par].
                    If mblnColHeaders And i = 1 And j = 1 Then

                        If mblnRowHeaders Then
                            strText.Append("[tab]")
                            strText.Append(VTextTableHeader(True))
                        End If

                        For k = 1 To mintCols
                            strText.Append("[tab]")
                            strText.Append(VTextColHeader(k, strColHeader, True))
                        Next k
                        strText.Append("[par]")

                    End If

                    If mblnRowHeaders And j = 1 Then
                        strText.Append("[tab]")
                        strText.Append(VTextRowHeader(i, strRowHeader, True))
                    End If
                    strText.Append("[tab]")
                    strText.Append("[/sep]")

                    strText.Append(VTextCell(i, j, True))
                    strText.Append("[/lin]")

                Next j
            Next i

        End If


        Return strText.ToString

    End Function

    ''' <summary>
    ''' Inserts the VText layout as real lines of vVEntry, starting at vintInsertAt. The index is
    ''' advanced after each insertion, so cells keep row-major order.
    ''' </summary>
    Friend Sub ToVEntry(ByVal vVEntry As clsVEntry, ByVal vintInsertAt As Integer)

        Dim veintTypeLin As clsVLin.menuType
        Dim Row, Col As Integer
        Dim iRow_Min As Integer
        Dim iCol_Min As Integer
        Dim VLin As clsVLin
        Dim strCell As String
        Dim sbSepText As System.Text.StringBuilder
        Dim strColHeader() As String = Nothing
        Dim strRowHeader() As String = Nothing
        Dim k As Integer

        ' An index past mintNWrd is rejected before anything is inserted.
        If vintInsertAt > vVEntry.mintNWrd Then
            UnexpectedCase("")
            Exit Sub
        End If

        iCol_Min = IIfInt(mblnColHeaders, 0, 1)
        iRow_Min = IIfInt(mblnRowHeaders, 0, 1)
        If mblnRowHeaders Then
            If Not String.IsNullOrEmpty(mstrRowHeaders) Then
                strRowHeader = Split(mstrRowHeaders, ";")
            End If
        End If
        If mblnColHeaders Then
            If Not String.IsNullOrEmpty(mstrColHeaders) Then
                strColHeader = Split(mstrColHeaders, ";")
            End If
        End If

        If mblnVLinForHeaders Then

            For Row = iCol_Min To mintRows
                For Col = iRow_Min To mintCols

                    If Row = 0 Or Col = 0 Then
                        veintTypeLin = clsVLin.menuType.Comment
                    ElseIf mblnVLinTypeForm Then
                        veintTypeLin = clsVLin.menuType.Form
                    Else
                        veintTypeLin = clsVLin.menuType.Normal
                    End If

                    VLin = vVEntry.InsertEmptyLin(False, vintInsertAt, veintTypeLin)
                    vintInsertAt = vintInsertAt + 1

                    ' The leading [par] is left out when the new line has no predecessor, so a
                    ' table inserted at the very start does not begin with a paragraph break.
                    If Col = iRow_Min And Not VLin.PreviousVLin Is Nothing Then
                        VLin.mstrSepText = "[par][tab]"
                    Else
                        VLin.mstrSepText = "[tab]"
                    End If

                    If Row = 0 And Col = 0 Then
                        strCell = VTextTableHeader(False)
                    ElseIf Row = 0 Then
                        strCell = VTextColHeader(Col, strColHeader, False)
                    ElseIf Col = 0 Then
                        strCell = VTextRowHeader(Row, strRowHeader, False)
                    Else
                        strCell = VTextCell(Row, Col, False)
                    End If

                    ' An empty cell text leaves the line's text untouched.
                    If Not String.IsNullOrEmpty(strCell) Then

                        VLin.mstrText &= strCell

                    End If

                Next Col
            Next Row

        Else

            For Row = 1 To mintRows
                For Col = 1 To mintCols

                    If mblnVLinTypeForm Then
                        veintTypeLin = clsVLin.menuType.Form
                    Else
                        veintTypeLin = clsVLin.menuType.Normal
                    End If

                    VLin = vVEntry.InsertEmptyLin(False, vintInsertAt, veintTypeLin)
                    vintInsertAt = vintInsertAt + 1

                    sbSepText = New System.Text.StringBuilder

                    If Col = 1 And Not VLin.PreviousVLin Is Nothing Then
                        sbSepText.Append("[par]")
                    End If

                    ' In this branch mblnVLinForHeaders is False, so VTextTableHeader returns an
                    ' empty string, and columns without names contribute only their [tab].
                    If mblnColHeaders And Row = 1 And Col = 1 Then

                        If mblnRowHeaders Then
                            sbSepText.Append("[tab]")
                            sbSepText.Append(VTextTableHeader(False))
                        End If

                        For k = 1 To mintCols
                            sbSepText.Append("[tab]")
                            sbSepText.Append(VTextColHeader(k, strColHeader, False))
                        Next k
                        sbSepText.Append("[par]")

                    End If

                    If mblnRowHeaders And Col = 1 Then
                        sbSepText.Append("[tab]")
                        sbSepText.Append(VTextRowHeader(Row, strRowHeader, False))
                    End If
                    sbSepText.Append("[tab]")

                    VLin.mstrSepText = sbSepText.ToString()

                    strCell = VTextCell(Row, Col, False)
                    If Not String.IsNullOrEmpty(strCell) Then

                        VLin.mstrText &= strCell

                    End If

                Next Col
            Next Row

        End If

        ' After the loops, vintInsertAt indexes the line just after the table; when blank lines
        ' are on and that line is at mintNWrd - 1, its separator becomes [par].
        If vVEntry.mblnBlankLines And vintInsertAt = vVEntry.mintNWrd - 1 Then
            vVEntry.mVLin(vintInsertAt).mstrSepText = "[par]"
        End If

        ' Renumbering runs once, after all insertions.
        vVEntry.RefreshLinNum()

    End Sub

    ''' <summary>
    ''' Gives the corner cell's text: empty in the preview and when headers are packed into
    ''' separators, otherwise a line of its own.
    ''' </summary>
    Private Function VTextTableHeader(ByVal vblnForPreview As Boolean) As String

        If vblnForPreview Then

            Return ""

        ElseIf mblnVLinForHeaders Then

            Return Ty("T{{itel}}§08326§")

        Else

            Return ""

        End If

    End Function

    ''' <summary>
    ''' A name wins when the split list has an entry for this 1-based column (index vintICol - 1,
    ''' trimmed). Otherwise ChrW(64 + n) supplies a letter, so 1 gives A and 3 gives C; the preview
    ''' wraps it in translated text, and separate header lines use it bare.
    ''' </summary>
    Private Function VTextColHeader(ByVal vintICol As Integer, ByVal vstrColHeader() As String, _
                            ByVal vblnForPreview As Boolean) As String

        If Not vstrColHeader Is Nothing AndAlso vstrColHeader.Length >= vintICol Then

            Return Trim(vstrColHeader(vintICol - 1))

        ElseIf vblnForPreview Then

            Return Tx(Ty("Spalte ~1§08327§"), ChrW(64 + vintICol))

        ElseIf mblnVLinForHeaders Then

            Return ChrW(64 + vintICol)

        Else

            Return ""

        End If

    End Function

    ''' <summary>
    ''' Uses the same fallback order as VTextColHeader, but with the row number as CultStr text
    ''' instead of a letter.
    ''' </summary>
    Private Function VTextRowHeader(ByVal vintIRow As Integer, ByVal vstrRowHeader() As String, _
                            ByVal vblnForPreview As Boolean) As String

        If Not vstrRowHeader Is Nothing AndAlso vstrRowHeader.Length >= vintIRow Then

            Return Trim(vstrRowHeader(vintIRow - 1))

        ElseIf vblnForPreview Then

            Return Tx(Ty("Zeile ~1§08328§"), CultStr(vintIRow))

        ElseIf mblnVLinForHeaders Then

            Return CultStr(vintIRow)

        Else

            Return ""

        End If

    End Function

    ''' <summary>
    ''' A cell label is the row number followed by the column letter; for example, row 2, column 3
    ''' gives CultStr(2) followed by C.
    ''' </summary>
    Private Function VTextCell(ByVal vintIRow As Integer, ByVal vintICol As Integer, _
                            ByVal vblnForPreview As Boolean) As String

        If vblnForPreview Then

            Return Tx(Ty("Zelle ~1~2§08329§"), CultStr(vintIRow), ChrW(64 + vintICol))

        Else

            Return CultStr(vintIRow) & ChrW(64 + vintICol)

        End If

    End Function

#End Region

End Class
