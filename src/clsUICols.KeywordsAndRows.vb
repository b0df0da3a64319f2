''' <summary>
''' Turns two tab-separated text tables into checked row objects: a keyword table with LANGUAGE,
''' KEYWORD and product-group columns, and a UI text table keyed by ID with one text column per
''' language. The title row is split on tabs first, and the column map built from it
''' (clsUIKeywordCols, or clsUICols for UI texts) records the cell position of each recognised
''' column. Each data line is then split the same way and read through that map: structural problems
''' go to one log, empty cells go to a separate missing-entries log. A row whose constructor leaves
''' IsValid false is dropped by clsUIKeywordTable.Add. clsUIRow also checks its ~n variables and '#'
''' counts against the German formal column, and can capitalise the start of each '#'-separated
''' segment.
''' </summary>
Friend Class clsUIKeywordTable

    Friend Const mstrTABLE_NAME As String = "Keywords"

    Friend mCols As clsUIKeywordCols ' Cols

    Friend mRow(0) As clsUIKeywordRow ' Row(0) is not used.
    ''' <summary>
    ''' Count of stored rows. Rows occupy mRow(1) through mRow(mintNRow), and mRow.Length is usually
    ''' larger because the array grows in steps.
    ''' </summary>
    Friend mintNRow As Integer

    Private mblnValid As Boolean

    ''' <summary>
    ''' The column map is built before any row. If it lacks LANGUAGE, KEYWORD or the Vokabeltrainer
    ''' column, the constructor returns early and leaves mRow at its single unused slot.
    ''' </summary>
    Friend Sub New(ByVal vstrTitleRow As String, ByVal vLog As clsToolsLog)
        MyBase.New()

        mCols = New clsUIKeywordCols(vstrTitleRow, vLog)
        mblnValid = mCols.Valid
        If Not mblnValid Then Return

        ReDim mRow(0)
        mintNRow = 0
    End Sub

    ''' <summary>
    ''' Parses one data line against mCols. A line the row rejects (too few cells, empty or unknown
    ''' language) yields Nothing and is not stored, so RowCount counts accepted rows only.
    ''' </summary>
    Friend Function Add(ByVal vstrRow As String, ByVal vintRow As Integer, ByVal vLog As clsToolsLog, ByVal vLogMissing As clsToolsLog) As clsUIKeywordRow
        Add = New clsUIKeywordRow(vstrRow, vintRow, mCols, vLog, vLogMissing)
        If Not Add.IsValid Then Return Nothing

        Dim lintNewRow As Integer
        lintNewRow = mintNRow + 1
        ' Grows the array by about half when the next 1-based index would fall off the end. From
        ' Length 1, index 1 gives ReDim mRow(CInt(1.5)) = mRow(2). Index 3 later gives CInt(4.5) =
        ' 4, since CInt rounds halves to even.
        If lintNewRow >= mRow.Length Then
            ReDim Preserve mRow(CInt(lintNewRow * 1.5))
        End If
        mRow(lintNewRow) = Add
        mintNRow = MaxInt(mintNRow, lintNewRow)
    End Function

    Friend ReadOnly Property RowCount() As Integer
        Get
            Return mintNRow
        End Get
    End Property
End Class

''' <summary>
''' Column map of a keyword table. It holds the fixed LANGUAGE and KEYWORD positions plus one
''' clsUIKeywordCol per recognised product-group column, in title-row order.
''' </summary>
Friend Class clsUIKeywordCols

    Friend Const mstrCOL_LANGUAGE As String = "LANGUAGE"
    Friend Const mstrCOL_KEYWORD As String = "KEYWORD"
    ''' <summary>
    ''' Prefix of product-group column titles; a full title is this prefix plus
    ''' clsUserInterface.ProductGroupTitle of the group, as ColTitle builds it.
    ''' </summary>
    Friend Const mstrCOL_PRODUCT_GROUP_ As String = "PRODUCT_"
    Friend Const mstrCOL_COMMENT As String = "COMMENT"

    ''' <summary>
    ''' Number of cells in the title row. clsUIKeywordRow rejects data lines with fewer cells.
    ''' </summary>
    Friend mintCount As Integer

    Friend mintIndexLanguage As Integer = -1 ' -1 = unknown.
    Friend mintIndexKeyword As Integer = -1

    ' Array index: menuProductGroup.
    Private mintIndexProductGroup(3) As Integer

    ''' <summary>
    ''' Product-group columns in the order found, with mintNUICol as their count. Entry i has
    ''' mintArrayIndex i, which is also its slot in each row's value array.
    ''' </summary>
    Friend mUICol() As clsUIKeywordCol
    Friend mintNUICol As Integer

    Friend Sub New(ByVal vstrTitleRow As String, ByVal vLog As clsToolsLog)
        Dim lVB() As String
        Dim lintCol As Integer, lstrTitle As String
        Dim leintProductGroup As clsUserInterface.menuProductGroup
        Dim lstrSelect As String

        For lintCol = 0 To 3
            mintIndexProductGroup(lintCol) = -1
        Next
        ' An empty array (upper bound -1) lets Add extend it with ReDim Preserve starting from
        ' zero entries.
        ReDim mUICol(-1)
        mintNUICol = 0

        lVB = Split(vstrTitleRow, vbTab)
        If Not lVB Is Nothing AndAlso lVB.Length > 0 Then
            mintCount = lVB.Length

            For lintCol = 0 To lVB.Length - 1
                ' Titles are matched upper-cased, so "language" and "Language" both match, while
                ' log messages quote the original cell.
                lstrTitle = UCase(lVB(lintCol))
                lstrSelect = lstrTitle
                Select Case lstrSelect
                    Case mstrCOL_LANGUAGE
                        mintIndexLanguage = lintCol
                    Case mstrCOL_KEYWORD
                        mintIndexKeyword = lintCol
                    Case Else
                        ' COMMENT-prefixed columns are skipped silently. Any other unknown title
                        ' only produces a warning and still counts in mintCount.
                        If StrBeginsWith(lstrTitle, mstrCOL_COMMENT, True) Then
                            ' Ignore.
                        ElseIf StrBeginsWith(lstrTitle, mstrCOL_PRODUCT_GROUP_, True) Then
                            ' A PRODUCT_ title must equal one of the titles of groups 0 to 3
                            ' exactly; one matching none of them is passed over without a warning.
                            ' For a duplicate, mintIndexProductGroup takes the later column but
                            ' mUICol keeps the first.
                            For leintProductGroup = 0 To 3 ' We make sure that a value always comes from the same column.
                                If lstrTitle = ColTitle(leintProductGroup) Then
                                    mintIndexProductGroup(leintProductGroup) = lintCol
                                    If Not ContainsProductGroup(leintProductGroup) Then
                                        Add(lintCol, leintProductGroup, lstrTitle)
                                    Else
                                        vLog.AppendLineUI(clsToolsLog.menuType.Warning, 0, lVB(lintCol), Tx(Ty("Produktgruppe ~1 mehrfach! Jede Produktgruppe darf nur in einer Spalte verzeichnet sein.§08348§"), lstrTitle), False)
                                    End If
                                    Exit For
                                End If
                            Next
                        Else
                            vLog.AppendLineUI(clsToolsLog.menuType.Warning, 0, lVB(lintCol), Ty("Spaltentitel unbekannt!§08347§"), False)
                        End If
                End Select
            Next
        End If
        ' A missing LANGUAGE or KEYWORD column is an error that makes Valid false. Having no
        ' product-group columns at all is only reported as information.
        If mintIndexLanguage < 0 Then vLog.AppendLineUI(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Ohne diese Spalte kann die Tabelle nicht eingelesen werden.§08349§"), mstrCOL_LANGUAGE), False)
        If mintIndexKeyword < 0 Then vLog.AppendLineUI(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Ohne diese Spalte kann die Tabelle nicht eingelesen werden.§08350§"), mstrCOL_KEYWORD), False)
        If ProductGroupCount = 0 Then
            vLog.AppendLineUI(clsToolsLog.menuType.Info, 0, Ty("Es wurden keine Produktgruppen-Spalten identifiziert.§08351§"), False)
        End If
    End Sub

    ''' <summary>
    ''' Each call extends mUICol by one slot. The new column's array index is the count before
    ''' adding, which keeps mUICol(i).mintArrayIndex = i.
    ''' </summary>
    Private Sub Add(ByVal vintTableIndex As Integer, ByVal veintProductGroup As clsUserInterface.menuProductGroup, ByVal vstrTitle As String)
        ReDim Preserve mUICol(mintNUICol)
        mUICol(mintNUICol) = New clsUIKeywordCol(Me, vintTableIndex, mintNUICol, veintProductGroup, vstrTitle)
        mintNUICol = mintNUICol + 1
    End Sub

    Friend Function ContainsProductGroup(ByVal veintProductGroup As clsUserInterface.menuProductGroup) As Boolean
        Dim j As Integer
        Dim blnFound As Boolean

        ContainsProductGroup = False
        blnFound = False
        For j = 0 To mintNUICol - 1
            If mUICol(j).meintProductGroup = veintProductGroup Then blnFound = True : Exit For
        Next
        If blnFound Then ContainsProductGroup = True
    End Function

    ''' <summary>
    ''' Returns the first column of the group, or Nothing. Only one can exist, because the
    ''' constructor checks ContainsProductGroup before each Add.
    ''' </summary>
    Friend Function UICol(ByVal veintProductGroup As clsUserInterface.menuProductGroup) As clsUIKeywordCol
        Dim j As Integer

        UICol = Nothing
        For j = 0 To mintNUICol - 1
            If mUICol(j).meintProductGroup = veintProductGroup Then UICol = mUICol(j) : Exit For
        Next
    End Function

    Friend Shared ReadOnly Property ColTitle(ByVal veintProductGroup As clsUserInterface.menuProductGroup) As String
        Get
            Return mstrCOL_PRODUCT_GROUP_ & clsUserInterface.ProductGroupTitle(veintProductGroup)
        End Get
    End Property

    Friend ReadOnly Property ProductGroupCount() As Integer
        Get
            Dim j, lintCount As Integer

            lintCount = 0
            For j = 0 To mintNUICol - 1
                If mUICol(j).meintProductGroup <> clsUserInterface.menuProductGroup.Unknown Then
                    lintCount = lintCount + 1
                End If
            Next
            Return lintCount
        End Get
    End Property

    ''' <summary>
    ''' Both fixed columns and a Vokabeltrainer column are required; other product groups are
    ''' optional. Plain And evaluates every part even when an index is already missing.
    ''' </summary>
    Friend ReadOnly Property Valid() As Boolean
        Get
            Return mintIndexLanguage >= 0 And mintIndexKeyword >= 0 And _
                ContainsProductGroup(clsUserInterface.menuProductGroup.Vokabeltrainer)
        End Get
    End Property

End Class

''' <summary>
''' One product-group column. mintTableIndex is its cell position in each tab-split line;
''' mintArrayIndex is its position in the parent's mUICol and in each row's value array.
''' </summary>
Friend Class clsUIKeywordCol
    Friend mParentCols As clsUIKeywordCols
    Friend mintTableIndex As Integer
    Friend mintArrayIndex As Integer
    Friend meintProductGroup As clsUserInterface.menuProductGroup

    Friend mstrTitle As String

    Friend Sub New(ByVal vParentCols As clsUIKeywordCols, ByVal vintTableIndex As Integer, _
                   ByVal vintParentIndex As Integer, ByVal veintProductGroup As clsUserInterface.menuProductGroup, ByVal vstrTitle As String)
        MyBase.New()
        mParentCols = vParentCols
        mintTableIndex = vintTableIndex
        mintArrayIndex = vintParentIndex
        meintProductGroup = veintProductGroup
        mstrTitle = vstrTitle
    End Sub

    Friend ReadOnly Property Title() As String
        Get
            Return mstrTitle
        End Get
    End Property
End Class

''' <summary>
''' One data line of the keyword table: its language, its trimmed keyword and one cleaned value per
''' product-group column, in mCols.mUICol order.
''' </summary>
Friend Class clsUIKeywordRow

    Private mstrLanguage As String
    Friend mISOLang As clsISOLang
    Private mstrKeyword As String

    Private mstrValueOfUICol() As String

    Private mCols As clsUIKeywordCols

    Private mblnIsValid As Boolean = False

    Friend Sub New( _
        ByVal vstrRow As String, ByVal vintRow As Integer, _
        ByVal vCols As clsUIKeywordCols, _
        ByVal vLog As clsToolsLog, ByVal vLogMissing As clsToolsLog)
        Dim lVB() As String

        Dim lintCol As Integer
        Dim lCol As clsUIKeywordCol
        Dim lstrValue As String

        mCols = vCols

        lVB = Split(vstrRow, vbTab)
        ' Rejects a line with fewer cells than the title row, or fewer than two cells. For
        ' example, a 4-cell title and a 3-cell line give 3 >= 3, so the line is rejected. An empty
        ' line is rejected without a log entry, which lets blank lines pass quietly.
        If lVB Is Nothing OrElse mCols.mintCount - 1 >= lVB.Length OrElse lVB.Length < 2 Then
            If Not vstrRow = "" Then
                vLog.AppendLineUI(clsToolsLog.menuType.Err, vintRow, Ty("Die Spaltenanzahl stimmt nicht mit der Spaltenzahl der Titelzeile überein!§08352§"), False)
            End If

        Else
            ' An empty or unrecognised language ends parsing with IsValid still false and the
            ' values unset.
            If mCols.mintIndexLanguage >= 0 Then
                mstrLanguage = lVB(mCols.mintIndexLanguage)
                If mstrLanguage = "" Then
                    mISOLang = Nothing
                Else
                    mISOLang = gLangInfos.ISOLang(mstrLanguage)
                End If
                If mISOLang Is Nothing Then
                    vLog.AppendLineUI(clsToolsLog.menuType.Err, vintRow, "LANGUAGE", Tx(Ty("Sprache '~1' unbekannt!§08353§"), mstrLanguage), False)
                    Exit Sub
                End If
            End If
            ' When there is no keyword cell, mstrKeyword stays Nothing, which Keyword treats as ""
            ' because VB compares Nothing equal to "".
            If mCols.mintIndexKeyword >= 0 And mCols.mintIndexKeyword < lVB.Length Then
                mstrKeyword = Trim(lVB(mCols.mintIndexKeyword))
            End If

            ReDim mstrValueOfUICol(vCols.mintNUICol - 1)
            For lintCol = 0 To vCols.mintNUICol - 1
                lCol = mCols.mUICol(lintCol)
                If lCol.mintTableIndex < lVB.Length Then lstrValue = lVB(lCol.mintTableIndex) Else lstrValue = ""
                ' A cell that is empty or a single space goes to the missing log and is stored as
                ' "".
                If lstrValue = "" OrElse lstrValue = " " Then
                    vLogMissing.AppendLineUI(clsToolsLog.menuType.Err, _
                        vintRow, lCol.Title, Ty("Eintrag fehlt!§08354§"), True)
                    mstrValueOfUICol(lintCol) = ""
                Else
                    ' One leading underscore is stripped, then surrounding spaces are reported and
                    ' trimmed. "_ abc" becomes " abc", is warned about, and is stored as "abc".
                    ' "_" alone ends up as "" and is logged as missing.
                    If StrBeginsWith(lstrValue, "_", True) Then
                        lstrValue = Mid(lstrValue, 2)
                    End If
                    If StrBeginsWith(lstrValue, " ", True) Then
                        vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, Ty("Leerzeichen am Anfang des Eintrags sind nicht erlaubt und werden ignoriert!§08355§"), False)
                    End If
                    If StrEndsWith(lstrValue, " ", True) Then
                        vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, Ty("Leerzeichen am Ende des Eintrags sind nicht erlaubt und werden ignoriert!§08356§"), False)
                    End If
                    lstrValue = Trim(lstrValue)

                    If lstrValue = "" Then
                        vLogMissing.AppendLineUI(clsToolsLog.menuType.Err, _
                                       vintRow, lCol.Title, Ty("Eintrag fehlt!§08357§"), True)
                    End If

                    mstrValueOfUICol(lintCol) = lstrValue
                End If

            Next
            ' Reached after every product-group cell has been read. Whitespace and missing-entry
            ' problems are logged but do not make the row invalid.
            mblnIsValid = True
        End If
    End Sub

    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return mblnIsValid
        End Get
    End Property


    ''' <summary>
    ''' Capitalising changes only the first character; the rest stays as stored.
    ''' </summary>
    Friend Function Keyword(ByVal vblnCapitalized As Boolean) As String
        If mstrKeyword = "" Then
            Return ""
        ElseIf vblnCapitalized Then
            Return UCase(Left(mstrKeyword, 1)) & Mid(mstrKeyword, 2)
        End If
        Return mstrKeyword
    End Function

    ''' <summary>
    ''' A product group without a column in this table yields "" rather than an error.
    ''' </summary>
    Friend Function Value(ByVal veintProductGroup As clsUserInterface.menuProductGroup, ByVal vblnCapitalized As Boolean) As String
        Dim lCol As clsUIKeywordCol
        lCol = mCols.UICol(veintProductGroup)
        If lCol Is Nothing Then
            Return ""
        ElseIf vblnCapitalized Then
            Return CapitalizedValue(lCol)
        End If
        Return mstrValueOfUICol(lCol.mintArrayIndex)
    End Function

    Private Function CapitalizedValue(ByVal vCol As clsUIKeywordCol) As String
        Dim lstrValue As String

        lstrValue = mstrValueOfUICol(vCol.mintArrayIndex)
        If lstrValue = "" Then
            Return lstrValue
        Else
            Return UCase(Left(lstrValue, 1)) & Mid(lstrValue, 2)
        End If
    End Function
End Class

''' <summary>
''' One line of the UI text table: a positive ID, a capitalisation mode, and one text per column of
''' a clsUICols map, in mCols.mUICol order.
''' </summary>
Friend Class clsUIRow

    ' Non language-dependent UI-Text-Rows.

    Friend Const mstrCOL_ID_PREFIX As String = "ID_"

    ''' <summary>
    ''' Text treats Capitalize and CapitalsAnyway the same way.
    ''' </summary>
    Friend Enum menuCapitals
        DontChange = 0
        Capitalize = 1
        CapitalsAnyway = 2
    End Enum
    ''' <summary>
    ''' Cell values accepted in the CAPITALS column, mapped onto menuCapitals.
    ''' </summary>
    Friend Const mstrCAPITALS_DONT_CHANGE As String = "0"
    Friend Const mstrCAPITALS_CAPITALIZE As String = "1"
    Friend Const mstrCAPITALS_ANYWAY As String = "2"

    Friend mintID As Integer
    Friend meintCapitals As menuCapitals

    Private mstrTextOfUICol() As String

    Private mCols As clsUICols

    Private mblnIsValid As Boolean = False

    Friend Sub New( _
        ByVal vstrRow As String, ByVal vintRow As Integer, _
        ByVal vCols As clsUICols, _
        ByVal vLog As clsToolsLog, ByVal vLogMissing As clsToolsLog)
        Dim lVB() As String

        Dim lintCol As Integer
        Dim lstrSelect As String
        Dim lstrValue As String
        Dim lintCount As Integer
        Dim blnFound As Boolean
        Dim lstrIDVariable As String

        Dim lCol As clsUICol, lCols1 As clsUICol

        Dim lstrDE As String
        Dim lintNPoint As Integer, lintNPointDE As Integer
        Dim lstrText2 As String
        Dim blnUsed As Boolean, blnUsedDE As Boolean

        mCols = vCols

        lVB = Split(vstrRow, vbTab)
        ' Unlike clsUIKeywordRow, only the ID column has to fall inside the line; missing trailing
        ' text cells are later read as empty.
        If lVB Is Nothing OrElse mCols.mintIndexID >= lVB.Length OrElse lVB.Length < 2 Then
            If Not vstrRow = "" Then
                vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                    vintRow, Ty("Die Spaltenanzahl stimmt nicht mit der Spaltenzahl der Titelzeile überein!§06021§"), False)
            End If

        Else
            If mCols.mintIndexID >= 0 Then
                ' NumericID gives 0 for a cell without the ID_ prefix, so such IDs are rejected
                ' here along with zero and negative ones.
                mintID = NumericID(lVB(mCols.mintIndexID))
                If mintID <= 0 Then
                    vLog.AppendLineUI(clsToolsLog.menuType.Err, vintRow, "ID", Tx(Ty("Alle ID-Einträge müssen größer als Null sein!§06022§"), StringID(mintID)), False)
                    Exit Sub
                End If
            End If

            ' An absent CAPITALS cell means DontChange. An unknown value is logged and also falls
            ' back to DontChange, without invalidating the row.
            If mCols.mintIndexCapitals >= 0 Then
                If mCols.mintIndexCapitals >= lVB.Length Then
                    meintCapitals = menuCapitals.DontChange
                Else
                    lstrSelect = Trim(lVB(mCols.mintIndexCapitals))
                    Select Case lstrSelect
                        Case mstrCAPITALS_DONT_CHANGE
                            meintCapitals = menuCapitals.DontChange
                        Case mstrCAPITALS_CAPITALIZE
                            meintCapitals = menuCapitals.Capitalize
                        Case mstrCAPITALS_ANYWAY
                            meintCapitals = menuCapitals.CapitalsAnyway
                        Case Else
                            vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                                    vintRow, "CAPITALS", Tx(Ty("In dieser Spalte sind nur die Einträge '~1' '~2' oder '~3' erlaubt!§06023§"), _
                                    mstrCAPITALS_DONT_CHANGE, mstrCAPITALS_CAPITALIZE, mstrCAPITALS_ANYWAY), False)
                            meintCapitals = menuCapitals.DontChange
                    End Select
                End If
            End If

            ReDim mstrTextOfUICol(vCols.mintNUICol - 1)
            For lintCol = 0 To vCols.mintNUICol - 1
                lCol = mCols.mUICol(lintCol)
                If lCol.mintTableIndex >= lVB.Length Then lstrValue = "" Else lstrValue = lVB(lCol.mintTableIndex)
                If lstrValue = "" OrElse lstrValue = " " Then
                    vLogMissing.AppendLineUI(clsToolsLog.menuType.Err, _
                        vintRow, lCol.Title, Ty("Eintrag fehlt!§06024§"), True)
                    mstrTextOfUICol(lintCol) = ""
                Else
                    ' Texts must start with an underscore. A text without one is logged but kept
                    ' unchanged rather than stripped.
                    If StrBeginsWith(lstrValue, "_", True) Then
                        lstrValue = Mid(lstrValue, 2)
                    Else
                        vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, Ty("Jeder Eintrag in dieser Spalte muss mit einem Unterstrich '_' beginnen!§06025§"), False)
                    End If
                    If StrBeginsWith(lstrValue, " ", True) Then
                        vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, Ty("Leerzeichen am Anfang des Eintrags sind nicht erlaubt und werden ignoriert!§06026§"), False)
                    End If
                    If StrEndsWith(lstrValue, " ", True) Then
                        vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, Ty("Leerzeichen am Ende des Eintrags sind nicht erlaubt und werden ignoriert!§06027§"), False)
                    End If
                    lstrValue = Trim(lstrValue)

                    ' The forbidden text is passed as "#0", and '#' becomes '~' only after Tx has
                    ' run, so the message shows "~0" literally.
                    If InStr(lstrValue, "~0") > 0 Then
                        vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, SReplace(Tx(Ty("Der Text '~1' ist nicht erlaubt!§06028§"), "#0"), "#", "~", False), False)
                    End If

                    ' Variables must run from ~1 upward without gaps. blnFound turns false at the
                    ' first missing ~n, and every later ~m still present is reported. For "~1 ~3",
                    ' ~2 is missing, so ~3 is reported as needing ~2.
                    blnFound = True
                    For lintCount = 1 To 9
                        lstrIDVariable = "~" & DataStr(lintCount)
                        If InStr(lstrValue, lstrIDVariable) = 0 Then
                            blnFound = False
                        ElseIf Not blnFound Then
                            vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                                                vintRow, lCol.Title, _
                                                SReplace(Tx(Ty("Die Variable '~1' darf nur verwendet werden, wenn derselbe Eintrag auch die Variable '~2' enthält!§06029§"), _
                                                "#" & DataStr(lintCount), "#" & DataStr(lintCount - 1)), "#", "~", False), False)
                        End If
                    Next

                    If lstrValue = "" Then
                        vLogMissing.AppendLineUI(clsToolsLog.menuType.Err, _
                            vintRow, lCol.Title, Ty("Eintrag fehlt!§06030§"), True)
                    End If

                    mstrTextOfUICol(lintCol) = lstrValue
                End If
            Next

            ' Each non-empty text of every other language must use the same ~1 to ~9 variables as
            ' the German formal text and contain the same number of '#' characters. Rows without a
            ' German formal column skip this check.
            lCol = mCols.UICol(clsISOLang.German_Formal())
            If Not lCol Is Nothing Then
                lstrDE = mstrTextOfUICol(lCol.mintArrayIndex)
                For lintCol = 0 To mCols.mintNUICol - 1
                    lCols1 = mCols.mUICol(lintCol)
                    If Not lCols1.mISOLang.IsEqual(clsISOLang.German_Formal(), True) Then
                        lstrText2 = mstrTextOfUICol(lintCol)
                        If Not lstrText2 = "" Then
                            For lintCount = 1 To 9
                                lstrIDVariable = "~" & DataStr(lintCount)
                                blnUsedDE = (InStr(lstrDE, lstrIDVariable) > 0)
                                blnUsed = (InStr(lstrText2, lstrIDVariable) > 0)
                                If blnUsedDE And Not blnUsed Then
                                    vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                                        vintRow, lCols1.Title, Tx(Ty("Die Variable '~1' fehlt!§06031§"), lstrIDVariable), False)
                                ElseIf Not blnUsedDE And blnUsed Then
                                    vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                                        vintRow, lCols1.Title, Tx(Ty("Die Variable '~1' ist falsch!§06032§"), lstrIDVariable), False)
                                End If
                            Next
                            lintNPointDE = InstrCount(lstrDE, "#", 0, 0, False)
                            lintNPoint = InstrCount(lstrText2, "#", 0, 0, False)
                            If lintNPointDE <> lintNPoint Then
                                vLog.AppendLineUI(clsToolsLog.menuType.Err, _
                                    vintRow, _
                                    lCols1.Title, _
                                    Tx(Ty("Falsche Anzahl von ~1-Zeichen! Das Zeichen ~1 muss ~2-mal statt ~3-mal vorkommen!§06033§"), _
                                        "#", CultStr(lintNPointDE, True), CultStr(lintNPoint, True)), False)
                            End If
                        End If
                    End If

                Next
            End If
            ' Only a bad ID prevents validity; all text problems above are only logged.
            mblnIsValid = True
        End If
    End Sub


    ''' <summary>
    ''' Returns the number after the ID_ prefix as parsed by DataInt, or 0 when the prefix is
    ''' absent.
    ''' </summary>
    Friend Shared Function NumericID(ByVal vstrID As String) As Integer
        If StrBeginsWith(vstrID, mstrCOL_ID_PREFIX, True) Then
            Return DataInt(Mid(vstrID, mstrCOL_ID_PREFIX.Length + 1), 0)
        Else
            Return 0
        End If
    End Function

    Friend Shared Function StringID(ByVal vintID As Integer) As String
        Return mstrCOL_ID_PREFIX & DataStrDigits(vintID, 5, True)
    End Function

    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return mblnIsValid
        End Get
    End Property

    ''' <summary>
    ''' vblnMayCapitalize only has an effect when the row's mode is not DontChange. A language
    ''' without a column yields "".
    ''' </summary>
    Friend Function Text(ByVal vISOLang As clsISOLang, ByVal vblnMayCapitalize As Boolean) As String
        Dim lCol As clsUICol
        lCol = mCols.UICol(vISOLang)
        If lCol Is Nothing Then
            Return ""
        ElseIf vblnMayCapitalize Then
            Select Case meintCapitals
                Case menuCapitals.DontChange
                    Return mstrTextOfUICol(lCol.mintArrayIndex)
                Case menuCapitals.Capitalize, menuCapitals.CapitalsAnyway
                    Return CapitalizedText(lCol)
                Case Else
                    UnexpectedCase("")
                    Return mstrTextOfUICol(lCol.mintArrayIndex)
            End Select
        End If
        Return mstrTextOfUICol(lCol.mintArrayIndex)
    End Function

    ''' <summary>
    ''' Capitalises the first letter of the text and of each segment after a '#'. In each segment it
    ''' skips a leading "n. " enumeration, any {{...}} blocks and the listed punctuation or spaces.
    ''' It stops without change at '#', '~' or a digit. Trace for "abc#def": 'a' becomes 'A', the
    ''' '#' at 4 moves the scan to 5, 'd' becomes 'D', no further '#' ends the loop, giving
    ''' "Abc#Def".
    ''' </summary>
    Private Function CapitalizedText(ByVal vCol As clsUICol) As String
        Dim lstrText As String, lintChar As Integer
        Dim lintChar2 As Integer

        lstrText = mstrTextOfUICol(vCol.mintArrayIndex)

        lintChar = 1
        Do
            Select Case Mid(lstrText, lintChar, 3)
                Case "1. ", "2. ", "3. ", "4. ", "5. ", "6. ", "7. ", "8. ", "9. "
                    lintChar = lintChar + 3
            End Select

            Do While lintChar <= Len(lstrText)
                ' An unterminated "{{" is not skipped. The scan stays on '{', which falls to Case
                ' Else, is upper-cased unchanged and ends the segment.
                If StrContainsAt(lstrText, lintChar, "{{", True, 0) Then
                    lintChar2 = InStr(lintChar + "{{".Length, lstrText, "}}")
                    If lintChar2 > 0 Then
                        lintChar = lintChar2 + "}}".Length
                    End If
                End If

                Select Case Mid(lstrText, lintChar, 1)
                    Case "&", "<", "-", "(", "[", "·", " ", "*", "'", """"
                        ' If alphabetical, then in upper case. Therefore, do not leave loop already if alphabetical.
                        lintChar = lintChar + 1

                    Case "#", "~", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                        Exit Do

                    Case Else ' Letters only!
                        lstrText = Left(lstrText, lintChar - 1) & UCase(Mid(lstrText, lintChar, 1)) & Mid(lstrText, lintChar + 1)
                        Exit Do
                End Select
            Loop

            ' The search starts at the current position, so a '#' that stopped the inner loop is
            ' found right there and the next segment begins just after it.
            lintChar = InStr(lintChar, lstrText, "#")
            If lintChar > 0 Then
                lintChar = lintChar + "#".Length
            End If
        Loop While lintChar <> 0

        Return lstrText
    End Function
End Class
