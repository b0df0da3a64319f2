''' <summary>
''' Binds the text of a control to a date held between a minimum and a maximum. The arrow and
''' page keys step the date, and unreadable input falls back to the error value.
''' </summary>
Friend Class clsTxtDate
    Friend mctr As Control
    Friend mdtmMinValue, mdtmMaxValue As Date
    Friend mintSmallStep, mintLargeStep As Integer
    Friend mdtmErrorValue As Date
    Friend mblnDateWithoutTime As Boolean
    Friend mstrPrefix As String
    Friend mstrSuffix As String

    ''' <summary>
    ''' Kept private so that an instance can only be made with all limits and steps set.
    ''' </summary>
    Private Sub New()
        'Darf nicht aufgerufen werden; erzwingt eingeschränkten Aufruf
    End Sub

    ''' <summary>
    ''' Datum einer Textbox zuweisen bzw. übernehmen
    ''' </summary>
    ''' <param name="vctr"></param>
    ''' <param name="vblnHandleEnter">Standard-Verarbeitung des Events Enter aktivieren? Empfehlung: True</param>
    ''' <param name="vblnHandleKeyDown">Standard-Verarbeitung des Events KeyDown aktivieren? Empfehlung: True</param>
    ''' <param name="vblnHandleValidating">Standard-Verarbeitung des Events Validating aktivieren? Empfehlung: True</param>
    ''' <param name="vdtmMinValue">Kleinstes zulässiges Datum</param>
    ''' <param name="vdtmMaxValue">Größtes zulässiges Datum</param>
    ''' <param name="vintSmallStep">Kleiner Schritt in Tagen bei Up/Down</param>
    ''' <param name="vintLargeStep">Großer Schritt in Monaten bei Tab Prior/Next</param>
    ''' <param name="vdtmErrorValue">Datum für den Fehlerfall, dass kein gültiges Datum eingegeben wurde</param>
    ''' <param name="vblnDateWithoutTime"></param>
    ''' <remarks></remarks>
    Friend Sub New(ByVal vctr As Control,
                   ByVal vblnHandleEnter As Boolean,
                   ByVal vblnHandleKeyDown As Boolean,
                   ByVal vblnHandleValidating As Boolean,
                   ByVal vdtmMinValue As Date,
                   ByVal vdtmMaxValue As Date,
                   ByVal vintSmallStep As Integer,
                   ByVal vintLargeStep As Integer,
                   ByVal vdtmErrorValue As Date,
                   ByVal vblnDateWithoutTime As Boolean,
                   Optional ByVal vstrPrefix As String = "",
                   Optional ByVal vstrSuffix As String = "")
        'Datum einer Textbox zuweisen bzw. übernehmen

        mctr = vctr
        mdtmMinValue = vdtmMinValue
        mdtmMaxValue = vdtmMaxValue
        mintSmallStep = vintSmallStep
        mintLargeStep = vintLargeStep
        mdtmErrorValue = vdtmErrorValue
        mblnDateWithoutTime = vblnDateWithoutTime
        mstrPrefix = vstrPrefix
        mstrSuffix = vstrSuffix

        If vblnHandleEnter Then AddHandler mctr.Enter, AddressOf Enter
        If vblnHandleKeyDown Then AddHandler mctr.KeyDown, AddressOf KeyDown
        If vblnHandleValidating Then AddHandler mctr.Validating, AddressOf Validating

        ' The starting text is the error value without clamping, so it can lie outside the
        ' range until the first key step or validation.
        Call FromDate(mdtmErrorValue, False)

    End Sub

    Friend Sub Enter(ByVal sender As Object, ByVal e As EventArgs)
        'Wert in TextBox selektieren, falls TextBox

        Try
            If TypeOf mctr Is TextBox Then
                ' Integer.MaxValue as the length selects to the end of the text, whatever its
                ' length.
                DirectCast(sender, TextBox).Select(0, Integer.MaxValue)
            End If
        Catch ex As Exception
            'Select erfolglos -> kein Problem
        End Try

    End Sub

    Friend Sub KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        'Datum erhöhen/erniedrigen

        Dim dtmOldValue, dtmNewValue As Date

        Try
            ' The time part is dropped before stepping. Text that cannot be read throws into
            ' the Catch below.
            dtmOldValue = CultDtm(mctr.Text).Date
            dtmNewValue = dtmOldValue

            ' The modifier flags sit above the key code (Shift &H10000, Control &H20000, Alt
            ' &H40000). Dividing gives 0 without modifiers and 2 for Ctrl alone; Ctrl+End is
            ' &H20023 \ &H10000 = 2. Combinations such as Ctrl+Shift (3) change nothing.
            Select Case CInt(e.KeyData) \ &H10000
                Case 0 'kein Alt, Shift oder Strg
                    Select Case e.KeyCode
                        ' AddMonths keeps the day where it can and otherwise takes the last
                        ' day of the month: 31 January plus one month gives the end of
                        ' February.
                        Case Keys.PageUp : dtmNewValue = dtmOldValue.AddMonths(mintLargeStep)
                        Case Keys.PageDown : dtmNewValue = dtmOldValue.AddMonths(-mintLargeStep)
                        ' These keys leave the value unchanged, so Handled stays False and the
                        ' caret moves as usual.
                        Case Keys.End
                        Case Keys.Home
                        Case Keys.Left
                        Case Keys.Right
                        Case Keys.Up : dtmNewValue = dtmOldValue.AddDays(mintSmallStep)
                        Case Keys.Down : dtmNewValue = dtmOldValue.AddDays(-mintSmallStep)
                    End Select
                Case 2 'Strg
                    Select Case e.KeyCode
                        Case Keys.End : dtmNewValue = mdtmMaxValue
                        Case Keys.Home : dtmNewValue = mdtmMinValue
                        Case Else
                    End Select
                Case Else 'Shift und/oder Alt
            End Select

            ' The stepped value is compared before clamping. FromDate then clamps it, so
            ' stepping past a limit shows the limit.
            If dtmNewValue <> dtmOldValue Then
                'Wert geändert
                Call FromDate(dtmNewValue)
                'Oder hier nochmal das EnterEvent aufrufen, wegen Cursor?
                Call Enter(mctr, New EventArgs)
                ' Stops the text box from also acting on the key.
                e.Handled = True
            End If
        Catch ex As Exception
            'Ungültiger Text -> Fehlerwert bei Navigationstasten
            Select Case e.KeyCode
                ' Only navigation keys reset unreadable text. Other keys pass on, so the entry
                ' can still be corrected by typing.
                Case Keys.PageUp, Keys.PageDown, Keys.End, Keys.Home, Keys.Up, Keys.Down
                    ' This reset is not clamped and never shows a time, unlike the Value
                    ' setter.
                    mctr.Text = Trim(CultStr(mdtmErrorValue, False))
                    Call Enter(mctr, New EventArgs)
                    e.Handled = True
            End Select
        End Try

    End Sub

    Friend Sub Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        'Wert des TextBoxes übernehmen

        Try
            ' Cancel is never set, so focus always leaves. Unreadable text is silently
            ' replaced by the error value.
            If IsDate(mctr.Text) Then
                'Eingabe gültig -> Daten übernehmen
                Call FromDate(If(mblnDateWithoutTime, CultDtm(mctr.Text).Date, CultDtm(mctr.Text)))
            Else
                'Fehlertolerant -> Fehlerwert
                Call FromDate(mdtmErrorValue.Date)
            End If
        Catch ex As Exception
            'Fehlertolerant -> Fehlerwert
            Call FromDate(mdtmErrorValue.Date)
        End Try

    End Sub

    Friend Sub FromDate(ByVal vdtmValue As Date, Optional ByVal vblnEnsureMinMax As Boolean = True)
        'Datum übernehmen
        'Parameter:
        '   vblnEnsureMinMax: True, wenn Plausibilisierung auf Mindest- und Höchstwert erfolgen soll

        If vblnEnsureMinMax Then vdtmValue = MinMaxDtm(vdtmValue, mdtmMinValue, mdtmMaxValue)

        Value = vdtmValue

    End Sub

    ''' <summary>
    ''' Clamping is done on the integer form of the limits, before converting back to a date.
    ''' </summary>
    Friend Sub FromInt(ByVal vintValue As Integer, Optional ByVal vblnEnsureMinMax As Boolean = True)
        'Datum als Integer übernehmen
        'Parameter:
        '   vblnEnsureMinMax: True, wenn Plausibilisierung auf Mindest- und Höchstwert erfolgen soll

        If vblnEnsureMinMax Then vintValue = MinMaxInt(vintValue, IntOfDtm(mdtmMinValue), IntOfDtm(mdtmMaxValue))

        Value = DtmOfInt(vintValue)

    End Sub

    ''' <summary>
    ''' Falls back to the error value if reading the text throws.
    ''' </summary>
    Friend Function ToInt() As Integer
        'Datum als Integer zuweisen

        Try
            Return IntOfDtm(Value)
        Catch ex As Exception
            Return IntOfDtm(mdtmErrorValue)
        End Try

    End Function

    Friend Function ToDbl() As Double
        'Datum als Double zuweisen

        Try
            ' The time part is removed only for date-only fields. Otherwise any time in the
            ' text is passed on.
            If mblnDateWithoutTime Then
                Return DblOfDtm(Value.Date)
            Else
                Return DblOfDtm(Value)
            End If
        Catch ex As Exception
            If mblnDateWithoutTime Then
                Return DblOfDtm(mdtmErrorValue.Date)
            Else
                Return DblOfDtm(mdtmErrorValue)
            End If
        End Try

    End Function

    Friend Function ToDate() As Date
        'Datum als Datum zuweisen

        Try
            Return Value()
        Catch ex As Exception
            Return mdtmErrorValue
        End Try

    End Function

    Private Property Value() As Date
        Get
            ' Reads always clamp, even when the text was written without clamping, so values
            ' from ToDate and ToInt are clamped unless reading throws.
            Return MinMaxDtm(CultDtm(mctr.Text, mdtmErrorValue), mdtmMinValue, mdtmMaxValue)
        End Get
        Set(ByVal vdtmValue As Date)
            ' Writing does not clamp; FromDate and FromInt decide that. The time is shown only
            ' when the field is not date-only.
            mctr.Text = Trim(CultStr(vdtmValue, Not mblnDateWithoutTime))
        End Set
    End Property

End Class
