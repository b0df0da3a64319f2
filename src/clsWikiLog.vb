' Builds a tab-separated text log of errors, warnings and infos found in wiki tables. Each public
' Append method writes one line: a running number from AppendLineNum, then an upper-cased type
' label from AppendType, which also counts lines per type. Next comes a localized location text
' naming the source line and the kind of table, and finally the message. AppendCount adds a blank
' line and the per-type totals, and ToText returns everything written so far. Totals appear only
' where AppendCount is called, so entries appended after it are not summarized.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Text

Class clsWikiLog
    Private mstbLog As StringBuilder
    Private mintLineCount As Int32
    ''' <summary>
    ''' Indexed directly by menuType values 1 to mintN_TYPE; slot 0 is allocated but never counted.
    ''' </summary>
    Private mintTypeCount() As Int32
    Private Const mintN_TYPE As Int32 = 3
    Friend Enum menuType As Int32
        Err = 1
        Warning = 2
        Info = 3
    End Enum

    Friend Sub New()
        ReDim mintTypeCount(mintN_TYPE)

        mstbLog = New StringBuilder()
        mintLineCount = 0
        For N As Int32 = 0 To mintN_TYPE
            mintTypeCount(N) = 0
        Next N
    End Sub

    Friend ReadOnly Property LineCount() As Int32
        Get
            LineCount = mintLineCount
        End Get
    End Property

    Friend Sub AppendLine(veintType As menuType, vintLine As Int32, vstrLogLine As String)
        AppendLineNum(False)
        AppendType(veintType)

#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1:§07271§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp, CultStrDigits(vintLine, 4, True)))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub

    Friend Sub AppendLineCat(veintType As menuType, vstrTableName As String, vRow As clsWikiTableRow, vstrLogLine As String)
        Dim intLine As Int32

        If vRow Is Nothing Then
            intLine = 0
        Else
            intLine = vRow.mintFirstLine
        End If
        AppendLineNum(False)
        AppendType(veintType)
#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1 (Zusatztabelle '~2'):§07272§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp,
            CultStrDigits(intLine, 4, True), vstrTableName))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub

    ''' <summary>
    ''' With a column, the line comes from the row's ItemFirstLine for that column, so the entry
    ''' points at that cell rather than at the start of the row.
    ''' </summary>
    Friend Sub AppendLineCat(veintType As menuType, vstrTableName As String, vRow As clsWikiTableRow, vCol As clsWikiTableCol, vstrLogLine As String)
        Dim intLine As Int32

        If vRow Is Nothing Then
            intLine = 0
        Else
            intLine = vRow.ItemFirstLine(vCol)
        End If
        AppendLineNum(False)
        AppendType(veintType)

#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1 (Zusatztabelle '~2'):§07273§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp,
            CultStrDigits(intLine, 4, True), vstrTableName))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub

    Friend Sub AppendLineInfo(veintType As menuType, vRow As clsWikiTableRow, vstrLogLine As String)
        Dim intLine As Int32

        If vRow Is Nothing Then
            intLine = 0
        Else
            intLine = vRow.mintFirstLine
        End If
        AppendLineNum(False)
        AppendType(veintType)

#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1 (Infotabelle):§07274§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp, CultStrDigits(intLine, 4, True)))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub


    ''' <summary>
    ''' Column variant for the info table, taking its line from ItemFirstLine of the given column.
    ''' </summary>
    Friend Sub AppendLineInfo(veintType As menuType, vRow As clsWikiTableRow, vCol As clsWikiTableCol, vstrLogLine As String)
        Dim intLine As Int32

        If vRow Is Nothing Then
            intLine = 0
        Else
            intLine = vRow.ItemFirstLine(vCol)
        End If
        AppendLineNum(False)
        AppendType(veintType)

#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1 (Infotabelle):§07275§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp, CultStrDigits(intLine, 4, True)))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub

    ''' <summary>
    ''' Same layout for the vocabulary table, using the row's first line or 0 when there is no row.
    ''' </summary>
    Friend Sub AppendLineVoc(veintType As menuType, vRow As clsWikiTableRow, vstrLogLine As String)
        Dim intLine As Int32

        If vRow Is Nothing Then
            intLine = 0
        Else
            intLine = vRow.mintFirstLine
        End If
        AppendLineNum(False)
        AppendType(veintType)

#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1 (V+tabelle):§07276§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp, CultStrDigits(intLine, 4, True)))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub

    ''' <summary>
    ''' Column variant for the vocabulary table, taking its line from ItemFirstLine of the given
    ''' column.
    ''' </summary>
    Friend Sub AppendLineVoc(veintType As menuType, vRow As clsWikiTableRow, vCol As clsWikiTableCol, vstrLogLine As String)
        Dim intLine As Int32

        If vRow Is Nothing Then
            intLine = 0
        Else
            intLine = vRow.ItemFirstLine(vCol)
        End If
        AppendLineNum(False)
        AppendType(veintType)

#Disable Warning IDE0017 ' Objektinitialisierung vereinfachen
        Dim strTmp As String = Ty("Zeile ~1 (V+tabelle):§07277§")
#Enable Warning IDE0017 ' Objektinitialisierung vereinfachen
        mstbLog.Append(Tx(strTmp, CultStrDigits(intLine, 4, True)))
        mstbLog.Append(vbTab)
        mstbLog.AppendLine(vstrLogLine)
    End Sub

    ''' <summary>
    ''' The counter advances even when the number is hidden, so later lines keep their numbering
    ''' while the hidden one shows 0; every caller here passes False.
    ''' </summary>
    Private Sub AppendLineNum(Optional vblnHideLineNum As Boolean = False)
        mintLineCount += 1
        If vblnHideLineNum Then
            mstbLog.Append(CultStr(0, False))
        Else
            mstbLog.Append(CultStr(mintLineCount, False))
        End If
        mstbLog.Append(vbTab)
    End Sub

    Private Sub AppendType(veintType As menuType)
        Dim strType As String

        strType = ""
        ' Counting uses the enum value as the array index and happens before the label is chosen.
        mintTypeCount(CInt(veintType)) += 1

        Select Case veintType
            Case menuType.Err
                strType = Ty("Fehler{{error}}§07278§")
            Case menuType.Warning
                strType = Ty("Warnung§07279§")
            Case menuType.Info
                strType = Ty("Info§07280§")
            ' Any other value is reported through UnexpectedCase and leaves the label empty, so
            ' the line gets only ": ".
            Case Else
                UnexpectedCase("")
        End Select
        mstbLog.Append(UCase(strType) & ": ")
        mstbLog.Append(vbTab)
    End Sub

    ''' <summary>
    ''' Writes nothing when no line was logged. Otherwise it writes a blank line, then one total per
    ''' type, with SingOrPl choosing between the singular and plural template by count.
    ''' </summary>
    Friend Sub AppendCount()
        Dim N As Int32, intCount As Int32, strNOcc As String

        If mintLineCount = 0 Then Exit Sub
        mstbLog.AppendLine("")

        ' N runs from 1 to 3 and is matched against the enum values, so totals come out as errors,
        ' warnings, infos whatever the Case order; a type with a zero count still gets its line.
        For N = 1 To mintN_TYPE
            intCount = mintTypeCount(N)
            Select Case N
                Case menuType.Err
                    strNOcc = SingOrPl(Ty("~1 Fehler{{error}}§07281§"),
                        Ty("~1 Fehler{{errors}}§07282§"), intCount)
                Case menuType.Info
                    strNOcc = SingOrPl(Ty("~1 Info§07283§"),
                        Ty("~1 Infos§07284§"), intCount)
                Case menuType.Warning
                    strNOcc = SingOrPl(Ty("~1 Warnung§07285§"),
                        Ty("~1 Warnungen§07286§"), intCount)
                Case Else
                    strNOcc = ""
                    UnexpectedCase("")
            End Select
            mstbLog.AppendLine(Tx(strNOcc, CultStr(intCount, True)))
        Next
    End Sub

    ''' <summary>
    ''' Returns the text accumulated so far; later appends keep extending the same builder.
    ''' </summary>
    Friend Function ToText() As String
        ToText = mstbLog.ToString()
    End Function


End Class
