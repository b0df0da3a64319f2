' Collects error, warning and note entries as tab-separated lines while counting each type, then
' renders them after a per-type count summary. Callers set CurLine before AppendWithLinNum so the
' entry carries that line number; the other Append methods take the position text directly. ToText
' leaves the log unchanged, so it can be called repeatedly.
Option Explicit On
Option Infer Off
Option Strict On

Friend Class clsXMLErrorLog
    Private mintCurLine As Int32     'Current line of the file where errors are detected
    Private mstbError As New System.Text.StringBuilder
    ''' <summary>
    ''' Holds one counter per menuType: the array runs from index 0 to mintN_TYPE - 1 (0 to 2), and
    ''' each enum value is used directly as its index.
    ''' </summary>
    Private mintNEntry(mintN_TYPE - 1) As Int32

    Friend Enum menuType
        Err
        Warning
        Note
    End Enum
    Private Const mintN_TYPE As Int32 = 3

    Friend Property CurLine() As Int32
        Get
            Return mintCurLine
        End Get
        Set(ByVal value As Int32)
            mintCurLine = value
        End Set
    End Property

    Friend Sub AppendWithLinNum(ByVal veintType As menuType, _
                                ByVal vstrText As String)
        ' The position column is built from the current value of CurLine, so it must be updated
        ' before each call.
        Append(veintType, _
               Tx(Ty("Zeile ~1§09529§"), DataStr(mintCurLine)), _
               vstrText)
    End Sub

    Friend Sub AppendError(ByVal vstrPosition As String, _
                           ByVal vstrText As String)
        Append(menuType.Err, vstrPosition, vstrText)
    End Sub

    Friend Sub AppendWarning(ByVal vstrPosition As String, _
                             ByVal vstrText As String)
        Append(menuType.Warning, vstrPosition, vstrText)
    End Sub

    Friend Sub AppendNote(ByVal vstrPosition As String, _
                          ByVal vstrText As String)
        Append(menuType.Note, vstrPosition, vstrText)
    End Sub

    Friend Sub Append(ByVal veintType As menuType, _
                      ByVal vstrPosition As String, _
                      ByVal vstrText As String)
        ' The enum value indexes the counter array, so a new menuType member also needs mintN_TYPE
        ' raised to keep the index in range.
        mintNEntry(veintType) += 1
        ' Every entry becomes one line: type text, tab, position, tab, message.
        mstbError.AppendLine(TypeText(veintType) & ControlChars.Tab & _
                             vstrPosition & ControlChars.Tab & _
                             vstrText)
    End Sub

    Private Function TypeText(ByVal veintType As menuType) As String
        Select Case veintType
            Case menuType.Err
                Return Ty("Fehler{{error}} {{Singular}}§09530§")
            Case menuType.Note
                Return Ty("Hinweis§09531§")
            Case menuType.Warning
                Return Ty("Warnung§09532§")
            Case Else
                UnexpectedCase("")
                Return ""
        End Select
    End Function

    Private Function TypeTextPlural(ByVal veintType As menuType) As String
        Select Case veintType
            Case menuType.Err
                Return Ty("Fehler{{errors}} {{Plural}}§09533§")
            Case menuType.Note
                Return Ty("Hinweise§09534§")
            Case menuType.Warning
                Return Ty("Warnungen§09535§")
            Case Else
                UnexpectedCase("")
                Return ""
        End Select
    End Function

    Friend Function ToText() As String
        Dim stb As New System.Text.StringBuilder
        Dim intType As Int32

        ' Loops in enum order, so the summary lists errors, then warnings, then notes. For
        ' example, 2 errors and 1 note give "2" with the plural error text, then "1" with the
        ' singular note text.
        For intType = 0 To mintN_TYPE - 1
            Dim [type] As menuType = CType(intType, menuType)
            ' A count of zero adds no line, so a type with no entries stays out of the summary.
            Select Case mintNEntry(intType)
                Case 0
                    'Do nothing
                Case 1
                    stb.AppendLine(Tx("~1 ~2", _
                                      CultStr(1, True), _
                                      TypeText([type])))
                Case Else
                    stb.AppendLine(Tx("~1 ~2", _
                                      CultStr(mintNEntry(intType), True), _
                                      TypeTextPlural([type])))

            End Select
        Next
        ' Separates the summary from the entries with a blank line only when at least one summary
        ' line exists.
        If stb.Length > 0 Then
            stb.AppendLine()
        End If
        Return stb.ToString & mstbError.ToString
    End Function
End Class
