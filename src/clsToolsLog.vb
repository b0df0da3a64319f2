''' <summary>
''' Builds a tab-separated, numbered text log of errors, warnings and infos, with a running line
''' count and a total for each kind. Each public append writes the line number and the uppercase
''' kind label through AppendLineNum and AppendType, then an optional location such as table, row
''' and column, then the message. AppendCount adds a closing summary of the totals, and ToText
''' returns everything written. AppendLog merges another log's text and counts into this one.
''' </summary>
Class clsToolsLog
    Private mstbLog As System.Text.StringBuilder
    Private mintLineCount As Integer
    ''' <summary>
    ''' Indexed by the numeric value of menuType, so slot 0 stays 0 and slots 1 to 3 hold the error,
    ''' warning and info totals.
    ''' </summary>
    Private mintTypeCount(0 To mintN_TYPE) As Integer
    Private Const mintN_TYPE = 3

    Friend Enum menuType As Integer
        Err = 1
        Warning = 2
        Info = 3
    End Enum

    Friend Sub New()
        Dim intType As Integer

        mstbLog = New System.Text.StringBuilder
        mintLineCount = 0
        For intType = 0 To mintN_TYPE
            mintTypeCount(intType) = 0
        Next intType

    End Sub

    Friend ReadOnly Property LineCount() As Integer
        Get

            Return (mintLineCount)

        End Get
    End Property

    Friend Sub AppendLog(ByVal vSource As clsToolsLog)
        Dim intI As Integer

        ' The merged text keeps the source's own line numbers, and the line count is summed, so
        ' lines appended later continue numbering from the combined total.
        mstbLog.Append(vSource.mstbLog)
        mintLineCount = mintLineCount + vSource.mintLineCount
        For intI = 0 To mintN_TYPE
            mintTypeCount(intI) = mintTypeCount(intI) + vSource.mintTypeCount(intI)
        Next intI

    End Sub

    Friend Sub AppendLine(ByVal veintType As menuType, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineCat(ByVal veintType As menuType, ByVal vstrTableName As String, ByVal vintRow As Integer, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        ' Rows are shown plus one, so row index 0 appears as row 1; the table name and row fill
        ' the template's ~1 and ~2 markers.
        mstbLog.Append(Tx(Ty("Zusatztabelle '~1', Zeile ~2:§04411§"), vstrTableName, CultStrDigits(vintRow + 1, 4, True)))
        ' A tab separates the location from the message so the columns line up.
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineCat(ByVal veintType As menuType, ByVal vstrTableName As String, ByVal vintRow As Integer, ByVal vdcol As DataColumn, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("Zusatztabelle '~1', Zeile ~2, Spalte '~3':§04412§"), vstrTableName, CultStrDigits(vintRow + 1, 4, True), vdcol.Caption))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineInfo(ByVal veintType As menuType, ByVal vintRow As Integer, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("Infotabelle, Zeile ~1:§04413§"), CultStrDigits(vintRow + 1, 4, True)))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineInfo(ByVal veintType As menuType, ByVal vintRow As Integer, ByVal vdcol As DataColumn, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("Infotabelle, Zeile ~1, Spalte '~2':§04414§"), CultStrDigits(vintRow + 1, 4, True), vdcol.Caption))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineVoc(ByVal veintType As menuType, ByVal vintRow As Integer, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("V+tabelle, Zeile ~1:§04415§"), CultStrDigits(vintRow + 1, 4, True)))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineVoc(ByVal veintType As menuType, ByVal vintRow As Integer, ByVal vdcol As DataColumn, ByVal vstrLogLine As String)

        AppendLineNum()
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("V+tabelle, Zeile ~1, Spalte '~2':§04416§"), CultStrDigits(vintRow + 1, 4, True), vdcol.Caption))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineUI(ByVal veintType As menuType, ByVal vintRow As Integer, ByVal vstrLogLine As String, Optional ByVal vblnHideLineNum As Boolean = False)

        ' With vblnHideLineNum the line shows 0 instead of its number, though it still counts.
        AppendLineNum(vblnHideLineNum)
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("Zeile ~1:§06014§"), CultStrDigits(vintRow + 1, 4, True)))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineUI(ByVal veintType As menuType, ByVal vintRow As Integer, ByVal vstrCol As String, ByVal vstrLogLine As String, Optional ByVal vblnHideLineNum As Boolean = False)

        AppendLineNum(vblnHideLineNum)
        AppendType(veintType)
        mstbLog.Append(Tx(Ty("Zeile ~1, Spalte '~2':§06015§"), CultStrDigits(vintRow + 1, 4, True), vstrCol))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Friend Sub AppendLineUIKeywords(ByVal veintType As menuType, ByVal vstrCol As String, ByVal vstrLogLine As String, Optional ByVal vblnHideLineNum As Boolean = False)

        AppendLineNum(vblnHideLineNum)
        AppendType(veintType)
        ' The sheet name is always Keywords; only the column varies.
        mstbLog.Append(Tx(Ty("Tabellenblatt '~1', Spalte '~2':§08346§"), "Keywords", vstrCol))
        mstbLog.Append(Chr(9))
        mstbLog.AppendLine(vstrLogLine)

    End Sub

    Private Sub AppendLineNum(Optional ByVal vblnHideLineNum As Boolean = False)

        ' The counter rises before it is written, so the first line is numbered 1.
        mintLineCount = mintLineCount + 1
        If vblnHideLineNum Then
            mstbLog.Append(CultStr(0, False))
        Else
            mstbLog.Append(CultStr(mintLineCount, False))
        End If
        mstbLog.Append(Chr(9))

    End Sub

    Private Sub AppendType(ByVal veintType As menuType)
        Dim strType As String

        strType = ""
        ' The total is bumped by the enum's numeric value before the label is chosen.
        mintTypeCount(veintType) = mintTypeCount(veintType) + 1
        Select Case veintType
            Case menuType.Err
                strType = Ty("Fehler{{error}}§04417§")
            Case menuType.Warning
                strType = Ty("Warnung§04418§")
            Case menuType.Info
                strType = Ty("Info§04419§")
            Case Else
                UnexpectedCase("")
        End Select
        ' The label is uppercased and followed by ': ' and a tab, so the kind forms its own
        ' column.
        mstbLog.Append(UCase(strType) & ": ")
        mstbLog.Append(Chr(9))

    End Sub

    ''' <summary>
    ''' Writes nothing when no line was logged. Otherwise it writes a blank line and then one total
    ''' per kind, in the enum's order error, warning, info, including kinds with a total of 0.
    ''' </summary>
    Friend Sub AppendCount()
        Dim strCount As String
        Dim intType As Integer
        Dim intNType As Integer

        If mintLineCount = 0 Then Exit Sub
        mstbLog.AppendLine("")
        For intType = 1 To mintN_TYPE
            intNType = mintTypeCount(intType)
            Select Case intType
                Case menuType.Err
                    strCount = SingOrPl( _
                        Ty("~1 Fehler{{error}}§04420§"), _
                        Ty("~1 Fehler{{errors}}§04421§"), _
                        intNType)
                Case menuType.Info
                    strCount = SingOrPl( _
                        Ty("~1 Info§04422§"), _
                        Ty("~1 Infos§04423§"), _
                        intNType)
                Case menuType.Warning
                    strCount = SingOrPl( _
                        Ty("~1 Warnung§04424§"), _
                        Ty("~1 Warnungen§04425§"), _
                        intNType)
                Case Else
                    strCount = ""
                    UnexpectedCase("")
            End Select
            mstbLog.AppendLine(Tx(strCount, CultStr(intNType, True)))
        Next intType

    End Sub

    ''' <summary>
    ''' Includes any summary already added by AppendCount.
    ''' </summary>
    Friend Function ToText() As String

        Return (mstbLog.ToString)

    End Function

End Class
