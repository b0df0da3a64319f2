''' <summary>
''' Converts bracket mark styles between combo boxes and strings. There are four built-in styles at
''' fixed combo indexes: 0 round, 1 square, 2 pointed and 3 curly. The combo box shows each style as
''' "(...)" and friends, while stored strings use the short form "()". When SelectedIndex is -1, the
''' combo text is a custom style that is passed through. Every member is Shared, so there is no
''' instance state.
''' </summary>
Friend Class clsTextFile

    Private Const mstrDOTS As String = "..."
    Private Const mstrT0_ROUND_BR1 As String = "("
    Private Const mstrT0_ROUND_BR2 As String = ")"
    Private Const mstrT0_ROUND_DOTS As String = "(...)"
    Private Const mstrT0_ROUND_SHORT As String = "()"
    Private Const mstrT1_SQUARE_BR1 As String = "["
    Private Const mstrT1_SQUARE_BR2 As String = "]"
    Private Const mstrT1_SQUARE_DOTS As String = "[...]"
    Private Const mstrT1_SQUARE_SHORT As String = "[]"
    Private Const mstrT2_POINTED_BR1 As String = "<"
    Private Const mstrT2_POINTED_BR2 As String = ">"
    Private Const mstrT2_POINTED_DOTS As String = "<...>"
    Private Const mstrT2_POINTED_SHORT As String = "<>"
    Private Const mstrT3_CURLY_BR1 As String = "{"
    Private Const mstrT3_CURLY_BR2 As String = "}"
    Private Const mstrT3_CURLY_DOTS As String = "{...}"
    Private Const mstrT3_CURLY_SHORT As String = "{}"

    ''' <summary>
    ''' The order of these four entries must match the index cases in every other method here.
    ''' </summary>
    Friend Shared Sub CboMarkStyleFill(ByVal cbo As ComboBox, ByVal vintListInd As Integer)
        With cbo.Items
            .Clear()
            .Add(Ty("Runde Klammern§03389§") & " " & mstrT0_ROUND_DOTS)
            .Add(Ty("Eckige Klammern§03390§") & " " & mstrT1_SQUARE_DOTS)
            .Add(Ty("Spitze Klammern§03391§") & " " & mstrT2_POINTED_DOTS)
            .Add(Ty("Geschweifte Klammern§03392§") & " " & mstrT3_CURLY_DOTS)
        End With
        ' A negative index leaves the list with no selection.
        If vintListInd > -1 Then SetCbo(cbo, vintListInd)
    End Sub
    ''' <summary>
    ''' The dotted form and the short form select the same entry. Any other text, such as "«...»",
    ''' clears the selection and becomes the combo text.
    ''' </summary>
    Friend Shared Sub SetCboMarkStyle(ByVal cbo As ComboBox, ByVal vstrText As String)
        Dim sel As String = vstrText

        Select Case sel
            Case mstrT0_ROUND_DOTS, mstrT0_ROUND_SHORT
                SetCbo(cbo, 0)
            Case mstrT1_SQUARE_DOTS, mstrT1_SQUARE_SHORT
                SetCbo(cbo, 1)
            Case mstrT2_POINTED_DOTS, mstrT2_POINTED_SHORT
                SetCbo(cbo, 2)
            Case mstrT3_CURLY_DOTS, mstrT3_CURLY_SHORT
                SetCbo(cbo, 3)
            Case Else
                ' The selection is cleared first, so GetCboMarkStyle later sees -1 and returns
                ' this text.
                SetCbo(cbo, -1)
                cbo.Text = vstrText
        End Select
    End Sub
    ''' <summary>
    ''' Returns the short form for built-in styles and the raw text for a custom one, so its result
    ''' can be given back to SetCboMarkStyle.
    ''' </summary>
    Friend Shared Function GetCboMarkStyle(ByVal cbo As ComboBox) As String
        Select Case cbo.SelectedIndex
            Case 0
                Return mstrT0_ROUND_SHORT ' "()"
            Case 1
                Return mstrT1_SQUARE_SHORT  ' "[]"
            Case 2
                Return mstrT2_POINTED_SHORT  ' "<>"
            Case 3
                Return mstrT3_CURLY_SHORT  ' "{}"
            Case -1
                Return cbo.Text
            Case Else
                UnexpectedCase("")
                Return cbo.Text
        End Select
    End Function
    ''' <summary>
    ''' Splits the chosen style into an opening mark and a closing mark.
    ''' </summary>
    Friend Shared Sub GetCboMarkStyleBeginAndEnd(ByVal cbo As ComboBox, ByRef rstrMarkBegin As String,
            ByRef rstrMarkEnd As String, Optional ByVal vblnAddLeadingSpace As Boolean = False)
        Dim sel As String
        Dim intPosInPrefText As Integer

        Select Case cbo.SelectedIndex
            Case 0
                rstrMarkBegin = mstrT0_ROUND_BR1
                rstrMarkEnd = mstrT0_ROUND_BR2
            Case 1
                rstrMarkBegin = mstrT1_SQUARE_BR1
                rstrMarkEnd = mstrT1_SQUARE_BR2
            Case 2
                rstrMarkBegin = mstrT2_POINTED_BR1
                rstrMarkEnd = mstrT2_POINTED_BR2
            Case 3
                rstrMarkBegin = mstrT3_CURLY_BR1
                rstrMarkEnd = mstrT3_CURLY_BR2
            Case Else
                sel = cbo.Text

                ' Custom text is split around "..." only if at least one character comes before it
                ' and at least one follows. For "<<...>>", InStr gives 3, and 3 + 3 = 6 is at most
                ' 7, so the marks are "<<" and ">>".
                intPosInPrefText = InStr(sel, mstrDOTS)
                If intPosInPrefText > 1 And intPosInPrefText + mstrDOTS.Length <= Len(sel) Then
                    rstrMarkBegin = Left(sel, intPosInPrefText - 1)
                    rstrMarkEnd = Mid(sel, intPosInPrefText + mstrDOTS.Length)
                ElseIf Len(sel) = 2 Then
                    rstrMarkBegin = Left(sel, 1) ' Take first character of separator as start
                    rstrMarkEnd = Right(sel, 1) ' Take last character of separator as end
                Else
                    ' Any other text, such as "abc" or just "...", gives empty marks.
                    rstrMarkBegin = ""
                    rstrMarkEnd = ""
                End If
        End Select
        ' A space is added only when the opening mark is one of the four single built-in brackets,
        ' so a custom opening such as "<<" stays as it is.
        If vblnAddLeadingSpace Then
            Select Case rstrMarkBegin
                Case mstrT0_ROUND_BR1, mstrT1_SQUARE_BR1, _
                        mstrT2_POINTED_BR1, mstrT3_CURLY_BR1
                    rstrMarkBegin = " " & rstrMarkBegin
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Maps old integer indexes 0 to 3 to their short strings.
    ''' </summary>
    Friend Shared Function UpgradeMarkStyle(ByVal vintStyle_OLD As Integer, ByVal vstrPrefs As String) As String
        Select Case vintStyle_OLD
            Case 0
                Return mstrT0_ROUND_SHORT
            Case 1
                Return mstrT1_SQUARE_SHORT
            Case 2
                Return mstrT2_POINTED_SHORT
            Case 3
                Return mstrT3_CURLY_SHORT
            ' Any other index, such as -1, keeps the string that is already there.
            Case Else
                Return vstrPrefs
        End Select
    End Function
End Class
