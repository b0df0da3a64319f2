''' <summary>
''' Binds a text box or DomainUpDown to a font size. Keys move through the sizes in gFontSizes
''' by position in that list, rather than by adding to the size.
''' </summary>
Friend Class clsTxtFontSize
    Friend mctr As Control
    Friend msngMinValue As Single
    Friend msngMaxValue As Single
    Friend msngSmallStep As Single
    Friend msngLargeStep As Single
    Friend msngErrorValue As Single
    Friend mstrPrefix As String
    Friend mstrSuffix As String
    Friend mblnFormatNumber As Boolean
    Friend mintNumDigitsAfterDecimal As Integer
    Friend mblnGroupDigits As Boolean

    ''' <summary>
    ''' Kept private so that an instance can only be made with limits, steps and error value
    ''' set.
    ''' </summary>
    Private Sub New()
        'Darf nicht aufgerufen werden; erzwingt eingeschränkten Aufruf
    End Sub

    ''' <summary>
    ''' Single-Schriftgröße in einer Textbox zuweisen bzw. übernehmen
    ''' </summary>
    ''' <param name="vtxt">TextBox, für welche eine Zahlenlogik in timitierter Form implementiert werden soll</param>
    ''' <param name="vblnHandleEnter">Standard-Verarbeitung des Events Enter aktivieren? Empfehlung: True</param>
    ''' <param name="vblnHandleKeyDown">Standard-Verarbeitung des Events KeyDown aktivieren? Empfehlung: True</param>
    ''' <param name="vblnHandleValidating">Standard-Verarbeitung des Events Validating aktivieren? Empfehlung: True</param>
    ''' <param name="vsngMinValue">Kleinster zulässiger Wert, Empfehlung: 50</param>
    ''' <param name="vsngMaxValue">Größter zulässiger Wert, Empfehlung: Keine Empfehlung möglich</param>
    ''' <param name="vsngSmallStep">Kleiner Schritt bei Tab Up/Down, Empfehlung: 1</param>
    ''' <param name="vsngLargeStep">Großer Schritt bei Tab PgUp/PgDown, Empfehlung: 10</param>
    ''' <param name="vsngErrorValue">Schriftgröße für den Fehlerfall, dass kein Zahlenwert eingegeben wurde.</param>
    Friend Sub New(ByVal vtxt As TextBox,
                   ByVal vblnHandleEnter As Boolean,
                   ByVal vblnHandleKeyDown As Boolean,
                   ByVal vblnHandleValidating As Boolean,
                   ByVal vsngMinValue As Single,
                   ByVal vsngMaxValue As Single,
                   ByVal vsngSmallStep As Single,
                   ByVal vsngLargeStep As Single,
                   ByVal vsngErrorValue As Single,
                   Optional ByVal vstrPrefix As String = "",
                   Optional ByVal vstrSuffix As String = "",
                   Optional ByVal vblnFormatNumber As Boolean = False,
                   Optional ByVal vintNumDigitsAfterDecimal As Integer = -1,
                   Optional ByVal vblnGroupDigits As Boolean = False)
        'Zahl in einer Textbox zuweisen bzw. übernehmen

        Call Init(vtxt,
                  vblnHandleEnter, vblnHandleKeyDown, vblnHandleValidating,
                  vsngMinValue, vsngMaxValue, vsngSmallStep, vsngLargeStep, vsngErrorValue,
                  vstrPrefix, vstrSuffix, vblnFormatNumber, vintNumDigitsAfterDecimal, vblnGroupDigits)

    End Sub

    ''' <summary>
    ''' Single-Schriftgröße in einer DomainUpDown-Control zuweisen bzw. übernehmen
    ''' </summary>
    ''' <param name="vdud">TextBox, für welche eine Zahlenlogik in timitierter Form implementiert werden soll</param>
    ''' <param name="vblnHandleEnter">Standard-Verarbeitung des Events Enter aktivieren? Empfehlung: True</param>
    ''' <param name="vblnHandleKeyDown">Standard-Verarbeitung des Events KeyDown aktivieren? Empfehlung: True</param>
    ''' <param name="vblnHandleValidating">Standard-Verarbeitung des Events Validating aktivieren? Empfehlung: True</param>
    ''' <param name="vsngMinValue">Kleinster zulässiger Wert, Empfehlung: 50</param>
    ''' <param name="vsngMaxValue">Größter zulässiger Wert, Empfehlung: Keine Empfehlung möglich</param>
    ''' <param name="vsngSmallStep">Kleiner Schritt bei Tab Up/Down, Empfehlung: 1</param>
    ''' <param name="vsngLargeStep">Großer Schritt bei Tab PgUp/PgDown, Empfehlung: 10</param>
    ''' <param name="vsngErrorValue">Schriftgröße für den Fehlerfall, dass kein Zahlenwert eingegeben wurde.</param>
    Friend Sub New(ByVal vdud As DomainUpDown,
                   ByVal vblnHandleEnter As Boolean,
                   ByVal vblnHandleKeyDown As Boolean,
                   ByVal vblnHandleValidating As Boolean,
                   ByVal vsngMinValue As Single,
                   ByVal vsngMaxValue As Single,
                   ByVal vsngSmallStep As Single,
                   ByVal vsngLargeStep As Single,
                   ByVal vsngErrorValue As Single)
        'Zahl in einem DomainUpDown zuweisen bzw. übernehmen

        Call Init(vdud,
                  vblnHandleEnter, vblnHandleKeyDown, vblnHandleValidating,
                  vsngMinValue, vsngMaxValue, vsngSmallStep, vsngLargeStep, vsngErrorValue,
                  "", "", False, -1, False)

    End Sub

    ''' <summary>
    ''' Shared by both constructors. The DomainUpDown form passes no prefix, suffix or
    ''' formatting.
    ''' </summary>
    Private Sub Init(ByVal vctr As Control,
                     ByVal vblnHandleEnter As Boolean,
                     ByVal vblnHandleKeyDown As Boolean,
                     ByVal vblnHandleValidating As Boolean,
                     ByVal vsngMinValue As Single,
                     ByVal vsngMaxValue As Single,
                     ByVal vsngSmallStep As Single,
                     ByVal vsngLargeStep As Single,
                     ByVal vsngErrorValue As Single,
                     Optional ByVal vstrPrefix As String = "",
                     Optional ByVal vstrSuffix As String = "",
                     Optional ByVal vblnFormatNumber As Boolean = False,
                     Optional ByVal vintNumDigitsAfterDecimal As Integer = -1,
                     Optional ByVal vblnGroupDigits As Boolean = False)
        mctr = vctr
        msngMinValue = vsngMinValue
        msngMaxValue = vsngMaxValue
        msngSmallStep = vsngSmallStep
        msngLargeStep = vsngLargeStep
        msngErrorValue = vsngErrorValue
        mstrPrefix = vstrPrefix
        mstrSuffix = vstrSuffix
        mblnFormatNumber = vblnFormatNumber
        mintNumDigitsAfterDecimal = vintNumDigitsAfterDecimal
        mblnGroupDigits = vblnGroupDigits

        If vblnHandleEnter Then AddHandler mctr.Enter, AddressOf Enter
        If vblnHandleKeyDown Then AddHandler mctr.KeyDown, AddressOf KeyDown
        If vblnHandleValidating Then AddHandler mctr.Validating, AddressOf Validating

        ' Unlike the date helper, the starting error value is clamped to the range.
        Call FromSng(msngErrorValue, True)

    End Sub

    Friend Sub Enter(ByVal sender As Object, ByVal e As EventArgs)
        'Wert in TextBox selektieren, falls TextBox

        Try
            If TypeOf mctr Is TextBox Then
                ' Casts sender, which is the bound control both for its own Enter event and
                ' for the call from KeyDown below.
                DirectCast(sender, TextBox).Select(0, Integer.MaxValue)
            ElseIf TypeOf mctr Is NumericUpDown Then
                DirectCast(sender, NumericUpDown).Select(0, Integer.MaxValue)
            ElseIf TypeOf mctr Is DomainUpDown Then
                DirectCast(sender, DomainUpDown).Select(0, Integer.MaxValue)
            End If
        Catch ex As Exception
            'Select erfolglos -> kein Problem
        End Try

    End Sub

    Friend Sub KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        'Schriftgröße erhöhen/erniedrigen

        Dim i, iNeu As Integer
        Dim sngOldValue, sngNewValue As Single

        ' Steps count list entries. With small step 1 and the current size at index 5, Up goes
        ' to index 6. CInt rounds the Single step to even, so a step of 2.5 moves 2 entries.
        i = gFontSizes.IndexOfSize(ToSng)
        iNeu = i
        ' Same modifier test as in the date helper: 0 means no Shift, Ctrl or Alt, and 2 means
        ' Ctrl alone.
        Select Case CInt(e.KeyData) \ &H10000
            Case 0 'kein Alt, Shift oder Strg
                Select Case e.KeyCode
                    Case Keys.PageUp : iNeu = i + CInt(msngLargeStep)
                    Case Keys.PageDown : iNeu = i - CInt(msngLargeStep)
                    Case Keys.End
                    Case Keys.Home
                    Case Keys.Left
                    Case Keys.Right
                    Case Keys.Up : iNeu = i + CInt(msngSmallStep)
                    Case Keys.Down : iNeu = i - CInt(msngSmallStep)
                End Select
            Case 2 'Strg
                Select Case e.KeyCode
                    Case Keys.End : iNeu = gFontSizes.IndexOfSize(msngMinValue)
                    Case Keys.Home : iNeu = gFontSizes.IndexOfSize(msngMaxValue)
                    Case Else
                End Select
            Case Else 'Shift und/oder Alt
        End Select

        ' Sizes rather than indices are compared, so a step that lands on the same size leaves
        ' the key unhandled.
        sngOldValue = gFontSizes.Size(i)
        sngNewValue = gFontSizes.Size(iNeu)
        If sngNewValue <> sngOldValue Then
            'Wert geändert
            Call FromSng(sngNewValue)
            'Oder hier nochmal das EnterEvent aufrufen, wegen Cursor?
            Call Enter(mctr, New EventArgs)
            e.Handled = True
        End If

    End Sub

    Friend Sub Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'Wert des TextBoxes übernehmen

        Try
            ' Rewrites the text from its own parsed value, which restores prefix, suffix and
            ' number format after editing.
            Call FromSng(ToSng, True)
        Catch ex As Exception
            ' Only reached if writing throws, since ToSng already returns the error value for
            ' unreadable text.
            Call FromSng(msngErrorValue, True)
        End Try

    End Sub

    Friend Sub FromSng(ByVal vsngValue As Single, Optional ByVal vblnEnsureMinMax As Boolean = True)
        'Zahl übernehmen
        'Parameter:
        '   vblnEnsureMinMax: True, wenn Plausibilisierung auf Mindest- und Höchstwert erfolgen soll

        If vblnEnsureMinMax Then vsngValue = MinMaxSng(vsngValue, msngMinValue, msngMaxValue)

        Value = vsngValue

    End Sub

    Private Property Value() As Single
        Get
            ' CSng reads the number with the current culture. Text that is not a number throws
            ' here and is handled by ToSng.
            Return MinMaxSng(CSng(TextWithoutPrefixAndSuffix), msngMinValue, msngMaxValue)
        End Get
        Set(ByVal vsngValue As Single)
            ' A NumericUpDown takes the value as Decimal, without prefix or suffix.
            If TypeOf mctr Is NumericUpDown Then
                'NumericUpDown-Control
                DirectCast(mctr, NumericUpDown).Value = CDec(vsngValue)

            ElseIf mblnFormatNumber Then
                'TextBox, formatiert
                mctr.Text = mstrPrefix & CultStr(vsngValue, mintNumDigitsAfterDecimal, mblnGroupDigits) & mstrSuffix

            Else
                'TextBox, unformatiert
                mctr.Text = mstrPrefix & CultStr(vsngValue) & mstrSuffix

            End If
        End Set
    End Property

    Private Function TextWithoutPrefixAndSuffix() As String
        'Prefix und Suffix abschneiden und Zahl zurückgeben

        Dim strRest As String

        strRest = Trim(mctr.Text)
        ' Prefix and suffix are compared in trimmed form and are only removed when they are
        ' not blank.
        If Not String.IsNullOrEmpty(mstrPrefix) AndAlso Trim(mstrPrefix) <> "" AndAlso StrBeginsWith(strRest, Trim(mstrPrefix), True) Then
            ' Mid is 1-based, so starting at length plus 1 begins just after the prefix: "Size
            ' 12" with prefix "Size" gives "12".
            strRest = Trim(Mid(strRest, Trim(mstrPrefix).Length + 1))
        End If
        If Not String.IsNullOrEmpty(mstrSuffix) AndAlso Trim(mstrSuffix) <> "" AndAlso StrEndsWith(strRest, Trim(mstrSuffix), True) Then
            ' The rest is not trimmed again: "12 pt" with suffix "pt" gives "12 " with its
            ' trailing space.
            strRest = Left(strRest, Len(strRest) - Trim(mstrSuffix).Length)
        End If

        Return strRest

    End Function

    ''' <summary>
    ''' Never throws. On unreadable text it returns the error value as given, without clamping.
    ''' </summary>
    Friend Function ToSng() As Single
        'Zahl zuweisen

        Try
            Return Value
        Catch ex As Exception
            Return msngErrorValue
        End Try

    End Function

End Class
