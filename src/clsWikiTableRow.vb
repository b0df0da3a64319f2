' Turns the wiki-text lines of one table row into cells and maps those cells onto typed index
' entries. The constructor adds the leading lines that have no cell marker to the parent table's
' description. It then opens a cell at each "|" or "!" line and folds the other lines into the
' open cell, and AddCells splits that text on inline separators. WTItem reads a cell through the
' column index that the parent table gives, and the ToIndex*Entry functions build index items from
' those cells.
Option Explicit On
Option Strict On

Imports System.Globalization.CultureInfo
Imports System.String

Friend Class clsWikiTableRow
    Friend mParentTable As clsWikiTable
    Friend mintFirstLine As Integer

    'Properties retrieved by parsing the rows:
    Friend Const mchrCELL_TYPE_HEADER As Char = "!"c
    Friend Const mchrCELL_TYPE_NORMAL As Char = "|"c
    Friend Const mstrINLINE_SEP_HEADER As String = mchrCELL_TYPE_HEADER & mchrCELL_TYPE_HEADER
    Friend Const mstrINLINE_SEP_NORMAL As String = mchrCELL_TYPE_NORMAL & mchrCELL_TYPE_NORMAL
    ''' <summary>
    ''' This holds one empty slot until the first cell is stored. mintNCell, not the array length,
    ''' counts the cells, and ReDim Preserve in AddCells grows the array by one for each kept cell.
    ''' </summary>
    Friend mCell(0) As clsWikiTableCell
    Friend mintNCell As Integer

    ''' <summary>
    ''' vintRowStartLine and vintRowEndLine are inclusive indices into vstrWTLine. rblnMayBeHeader
    ''' reports whether any cell line of the row uses the "!" marker.
    ''' </summary>
    Friend Sub New(vParentTable As clsWikiTable, vstrWTLine() As String, vintRowStartLine As Integer, vintRowEndLine As Integer, ByRef rblnMayBeHeader As Boolean, vLog As clsWikiLog)
        Dim iLine As Integer
        Dim chrCellType As Char
        Dim strThisCellWT As System.Text.StringBuilder
        Dim sbTableHeader As New System.Text.StringBuilder, intFirstLine_TableHeader As Integer

        mParentTable = vParentTable
        mintFirstLine = vintRowStartLine
        ' The flag is reset first, so a value left by the caller never survives. Only the
        ' cell-marker branch below can set it again.
        rblnMayBeHeader = False
        'Lines before the first cell belong to the table description:
        iLine = vintRowStartLine
        ' vintRowStartLine advances together with iLine, so it stops on the first marker line. If
        ' no line has a marker, every line becomes description.
        Do While iLine <= vintRowEndLine
            If StrBeginsWith(vstrWTLine(iLine), mchrCELL_TYPE_NORMAL, True) Or StrBeginsWith(vstrWTLine(iLine), mchrCELL_TYPE_HEADER, True) Then Exit Do   '  If StrBeginsWith(...) Then
            sbTableHeader.AppendLine(vstrWTLine(iLine))
            vintRowStartLine += 1
            iLine += 1
        Loop    '      Do While iLine <= vintRowEndLine
        If sbTableHeader.Length > 0 Then
            ' A line break separates this text from any description already stored on the table.
            If Not IsNullOrEmpty(mParentTable.mstrDescription) Then mParentTable.mstrDescription &= vbNewLine
            mParentTable.mstrDescription &= sbTableHeader.ToString
        End If   '  If sbTableHeader.Length > 0 Then
        ' With no marker line the row gets no cells, so IsValid stays False.
        If vintRowStartLine > vintRowEndLine Then Exit Sub

        'Contents of new cell?
        strThisCellWT = Nothing
        ' iLine equals vintRowStartLine here, which is a marker line. The first pass below
        ' therefore always opens a cell, and strThisCellWT is set before the final AddCells.
        intFirstLine_TableHeader = iLine
        iLine = vintRowStartLine
        Do
            If StrBeginsWith(vstrWTLine(iLine), mchrCELL_TYPE_NORMAL, True) Or StrBeginsWith(vstrWTLine(iLine), mchrCELL_TYPE_HEADER, True) Then
                If strThisCellWT IsNot Nothing Then
                    ' A new marker closes the previous cell, which is split and stored with the
                    ' line it began on.
                    AddCells(chrCellType, strThisCellWT.ToString, intFirstLine_TableHeader, vLog)
                End If
                chrCellType = vstrWTLine(iLine).Chars(0)
                rblnMayBeHeader = (rblnMayBeHeader Or (chrCellType = mchrCELL_TYPE_HEADER))
                'Remove leading "|" or "!":
                strThisCellWT = New System.Text.StringBuilder(Strings.Trim(Strings.Mid(vstrWTLine(iLine), 2)))
                intFirstLine_TableHeader = iLine
            Else    ' If  StrBeginsWith(...) Or StrBeginsWith(..
                If strThisCellWT IsNot Nothing Then
                    'Continuation line of the previous cell:
                    If strThisCellWT.Length > 0 Then strThisCellWT.AppendLine()
                    strThisCellWT.Append(Strings.Trim(vstrWTLine(iLine)))
                End If  '                      If strThisCellWT IsNot Nothing Then
            End If  '  If  StrBeginsWith(...) Or StrBeginsWith(..
            iLine += 1
        Loop Until iLine > vintRowEndLine
        ' This flushes the last open cell, which no later marker line closes.
        AddCells(chrCellType, strThisCellWT.ToString, intFirstLine_TableHeader, vLog)

    End Sub

    Friend Sub Dispose()
        Dim ii As Integer

        mParentTable = Nothing
        For ii = 0 To mintNCell - 1
            mCell(ii).Dispose() : mCell(ii) = Nothing
        Next    '    For ii = 0 To mintNCell - 1
    End Sub

    ''' <summary>
    ''' Header text is split on "!!" and each piece on "||"; normal text is split only on "||". Each
    ''' trimmed piece becomes a cell sharing vintFirstLine, so the header text "A !! B || C" gives
    ''' the cells "A", "B" and "C".
    ''' </summary>
    Private Sub AddCells(vchrCellType As Char, vstrText As String, vintFirstLine As Integer, vLog As clsWikiLog)
        Dim astrContent1() As String
        Dim astrContent() As String
        Dim strContent1, strContent As String
        Dim WTCell As clsWikiTableCell

        If vchrCellType = mchrCELL_TYPE_HEADER Then
            astrContent1 = Strings.Split(vstrText, mstrINLINE_SEP_HEADER)
            If astrContent1 Is Nothing Then Exit Sub
        Else
            ReDim astrContent1(0)
            astrContent1(0) = vstrText
        End If  '  If vchrCellType = mchrCELL_TYPE_HEADER Then
        For Each strContent1 In astrContent1
            astrContent = Strings.Split(strContent1, mstrINLINE_SEP_NORMAL)
            If astrContent Is Nothing Then Continue For
            For Each strContent In astrContent
                WTCell = New clsWikiTableCell(Me, vintFirstLine, Strings.Trim(strContent), vLog)
                If WTCell.IsValid Then
                    ReDim Preserve mCell(mintNCell)
                    mCell(mintNCell) = WTCell
                    mintNCell += 1
                End If  '  If WTCell.IsValid Then
            Next    '  For Each strContent In astrContent
        Next    '  For Each strContent1 In astrContent1
    End Sub

    ''' <summary>
    ''' The parent table resolves the column of this type, and the cell is then read by index. A
    ''' missing column gives Nothing.
    ''' </summary>
    Friend Function WTItem(veintType As clsWikiTableCol.menuType) As String
        Return WTItem(mParentTable.ColOfType(veintType))
    End Function

    Friend Function WTItem(vCol As clsWikiTableCol) As String
        If vCol Is Nothing Then Return Nothing
        ' With 3 cells, index 2 reads mCell(2) and index 3 returns Nothing, so a row shorter than
        ' the columns gives Nothing instead of an error.
        If vCol.mintIndex + 1 > mintNCell Then Return Nothing
        Return mCell(vCol.mintIndex).mstrWT
    End Function

    Friend Function ItemFirstLine(vCol As clsWikiTableCol) As Integer
        ' A missing column or cell falls back to the row's own first line.
        If vCol Is Nothing Then Return mintFirstLine
        If vCol.mintIndex + 1 > mintNCell Then Return mintFirstLine
        Return mCell(vCol.mintIndex).mintFirstLine
    End Function

    Friend ReadOnly Property IsValid() As Boolean
        Get
            Return (mintNCell > 0)
        End Get
    End Property

    ''' <summary>
    ''' Returns Nothing when the native column yields no link caption. Otherwise the caption becomes
    ''' the Index2 link, and the link text, after NoPrefix with the arrow separator, becomes the
    ''' native caption.
    ''' </summary>
    Friend Function ToIndex1Entry(vLog As clsWikiLog) As clsWikiIndex1Item
        Dim Index1Item As New clsWikiIndex1Item, strLink As String = "", strCaption As String


        Index1Item.msngCpM = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index1_CpM), 0, 0)
        Index1Item.mintNForeign = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index1_Foreign), 0, 0)
        strCaption = clsWiki.ReadLink(WTItem(clsWikiTableCol.menuType.Index1_Native), strLink)
        If IsNullOrEmpty(strCaption) Then Return Nothing
        Index1Item.mstrIndex2Link = strCaption
        'Remove link part:
        strLink = Strings.Trim(NoPrefix(strLink, clsWiki.mstrWIKI_RARR, False))
        Index1Item.mstrNativeCaption = clsWiki.ReadText(strLink, False, False)
        Index1Item.mintPageCount = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index1_PageCount), 0, 0)
        Index1Item.mintEntryCount = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index1_EntryCount), 0, 0)
        Index1Item.mdtmLastUpdated = clsWiki.ReadDtm(WTItem(clsWikiTableCol.menuType.Index1_LastUpdated))

        Return Index1Item
    End Function

    Friend Function ToIndex2Entry(vTargetGroup As clsLanguage, vLog As clsWikiLog) As clsWikiIndex2Item
        Dim Index2Item As New clsWikiIndex2Item
        Dim strLink As String = "", strCaption As String
        Dim intPosArr As Integer

        Index2Item.msngCpM = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index2_CpM), 0, 0)
        strCaption = clsWiki.ReadLink(WTItem(clsWikiTableCol.menuType.Index2_Pair), strLink)
        If IsNullOrEmpty(strCaption) Then Return Nothing
        Index2Item.mstrIndex3Link = strCaption
        ' The link text is split at the first arrow separator, so for "X", separator, "Y" the
        ' folder is "X" and the native caption is "Y". Without a separator, all of the text
        ' becomes the folder and the caption is empty.
        intPosArr = Strings.InStr(strLink, clsWiki.mstrWIKI_RARR)
        If intPosArr = 0 Then
            Index2Item.mstrFolder = clsWiki.ReadText(strLink, False, True)
            Index2Item.mstrNativeCaption = ""
        Else
            ' InStr is 1-based, so Left takes the intPosArr - 1 characters before the separator
            ' and Mid starts right after it.
            Index2Item.mstrFolder = Strings.Trim(clsWiki.ReadText(Strings.Trim(Strings.Left(strLink, intPosArr - 1)), False, True))
            Index2Item.mstrNativeCaption = Strings.Trim(clsWiki.ReadText(Strings.Trim(Strings.Mid(strLink, intPosArr + clsWiki.mstrWIKI_RARR.Length)), False, True))
        End If  '  If intPosArr = 0 Then
        Index2Item.mintPageCount = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index2_PageCount), 0, 0)
        Index2Item.mintEntryCount = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index2_EntryCount), 0, 0)
        Index2Item.mdtmLastUpdated = clsWiki.ReadDtm(WTItem(clsWikiTableCol.menuType.Index2_LastUpdated))

        Return Index2Item
    End Function

    Friend Function ToIndex3Entry(vTargetGroup As clsLanguage, vLog As clsWikiLog, vLangInfos As clsLangInfos) As clsWebDirFile
        Dim WebFile As New clsWebDirFile
        Dim strLink As String = "", strCaption As String
        Dim strContents As String

        WebFile.mTargetGroup = vTargetGroup
        WebFile.msngDpM = clsWiki.ReadInt(WTItem(clsWikiTableCol.menuType.Index3_CpM), 0, 0)
        strCaption = clsWiki.ReadLink(WTItem(clsWikiTableCol.menuType.Index3_Name), strLink)
        ' Both a caption and non-empty contents are required; otherwise the row yields Nothing.
        If IsNullOrEmpty(strCaption) Then Return Nothing
        WebFile.mstrURLDownload = strCaption
        WebFile.mstrFile = clsWiki.ReadText(strLink, False, False)
        strContents = WTItem(clsWikiTableCol.menuType.Index3_Contents)
        If IsNullOrEmpty(strContents) Then Return Nothing

        ' Each pass removes one space next to a comment marker until none is left. "<!--   Size"
        ' thus becomes "<!--Size", which GetCommentInfo can match as "<!--" followed by the key.
        Do While InStr(strContents, "<!-- ") > 0
            strContents = SReplace(strContents, "<!-- ", "<!--", False)
        Loop
        Do While InStr(strContents, " -->") > 0
            strContents = SReplace(strContents, " -->", "-->", False)
        Loop

        WebFile.mintNVoc = clsWiki.ReadInt(GetCommentInfo(strContents, "EntryCount"), 0, 0)
        WebFile.mLang(1) = New clsLanguage(GetCommentInfo(strContents, "Language1"), vLangInfos)
        WebFile.mLang(2) = New clsLanguage(GetCommentInfo(strContents, "Language2"), vLangInfos)
        ' Only the Contents value asks ReadText to restore line breaks.
        WebFile.mstrContents = GetCommentInfo(strContents, "Contents", True)
        WebFile.mstrReferences = GetCommentInfo(strContents, "References")
        WebFile.mdtmDateCreated = clsWiki.ReadDtm(GetCommentInfo(strContents, "DateCreated"))
        ' Size is scaled by 1024, so a value of 5 is stored as 5120.
        WebFile.mlngSizeCompr = 1024I * clsWiki.ReadInt(GetCommentInfo(strContents, "Size"), 0, 0)
        ' The change date comes from the table column, not from the comments.
        WebFile.mdtmDateChanged = clsWiki.ReadDtm(WTItem(clsWikiTableCol.menuType.Index3_Changed))

        Return WebFile
    End Function

    ''' <summary>
    ''' Finds "&lt;!--" plus the key, ignoring case, then the first "--&gt;" after it, and returns
    ''' the text up to the next "&lt;!--". For "&lt;!--EntryCount--&gt;120&lt;!--Language1--&gt;"
    ''' and the key EntryCount, reading starts at 18 and the next comment starts at 21, giving
    ''' "120".
    ''' </summary>
    Private Function GetCommentInfo(vstrContents As String, vstrKEY As String, Optional vblnRestoreLineBreak As Boolean = False) As String
        Dim intPosStartHTMLComment As Integer
        Dim intPosEndHTMLComment As Integer
        Dim intPosStartHTMLCommentNext As Integer
        Dim strReturn As String = ""

        intPosStartHTMLComment = InStr(UCase(vstrContents), UCase("<!--" & vstrKEY))
        If intPosStartHTMLComment = 0 Then Return ""
        intPosEndHTMLComment = InStr(intPosStartHTMLComment, UCase(vstrContents), UCase("-->"))
        If intPosEndHTMLComment = 0 Then Return ""
        intPosEndHTMLComment += "-->".Length
        intPosStartHTMLCommentNext = InStr(intPosEndHTMLComment, UCase(vstrContents), UCase("<!--"))
        ' A value with no comment after it yields an empty string, as does a missing key or a
        ' missing end marker.
        If intPosStartHTMLCommentNext = 0 Then Return ""
        Return clsWiki.ReadText(Mid(vstrContents, intPosEndHTMLComment, intPosStartHTMLCommentNext - intPosEndHTMLComment), vblnRestoreLineBreak, False)
    End Function

End Class   '  clsWikiTableRow
