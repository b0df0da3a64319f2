Option Strict Off
Option Explicit On
Friend Class clsEvalDirCapt
    'Enthält den Text einer Spalte in einem bestimmten Eval-Satz (Sammlung von Zeilen)
    Private mstrText As String
    Private mintCaptWidth As Integer 'Breite in Pixeln des Textes in diesem DC
    Private mintCutLen As Integer 'Wenn nicht kleiner als die Stringlänge => Text ist ganz; sonst werden nur die ersten mintCutLen Zeichen angezeigt

    Friend Sub CalcCutLen(ByVal vTextRenderer As clsTextRenderer, ByVal vintCaptWidth_px As Integer, ByVal vstrAndSoOn As String)
        'Berechnet die Anzahl der Zeichen Text, die angezeigt werden können (der Rest wird durch vstrAndSoOn ersetzt)
        Dim lenO, mid_, lenU, Width As Integer
        Dim Text, midtext As String
        Dim WidthO, Widthmid, WidthU As Integer

        ' A value of -1 means stale; only SetText and WidthChanged set it. Any value of 0 or more
        ' is kept. Before SetText has run the field is 0, so this returns at once.
        If mintCutLen >= 0 Then
            Exit Sub
        End If

        Text = mstrText
        If mintCaptWidth <= vintCaptWidth_px Then 'ist schon kürzer
            mintCutLen = Len(Text)
        Else
            ' Pixels to drop from the end. For example, a 200 px text, a 12 px vstrAndSoOn and a
            ' 150 px column give 62.
            Width = mintCaptWidth + vTextRenderer.Width(vstrAndSoOn) - vintCaptWidth_px
            lenO = 0
            WidthO = 0
            lenU = Len(Text)
            WidthU = mintCaptWidth
            ' This happens when vstrAndSoOn alone is wider than the column; then only vstrAndSoOn
            ' is shown.
            If WidthU < Width Then
                'Muss gekürzt werden obwohl Text leer
                mintCutLen = 0
                Exit Sub
            End If

            Do
                'Schätzung mit Interpolation ( / 2 => * (Width - WidthO) / (WidthU - WidthO) )
                mid_ = lenO + CInt((lenU - lenO) * (Width - WidthO) / (WidthU - WidthO))
                mid_ = modCommonVar.MinMaxInt(mid_, lenO + 1, lenU - 1)
                ' The tail is measured because it is the part that gets replaced by vstrAndSoOn.
                midtext = Right(Text, mid_)
                Widthmid = vTextRenderer.Width(midtext)

                Select Case Widthmid
                    Case Is < Width
                        lenO = mid_ : WidthO = Widthmid
                    Case Is > Width
                        lenU = mid_ : WidthU = Widthmid
                    Case Width
                        lenU = mid_ : WidthU = Widthmid
                        Exit Do
                End Select
            Loop Until System.Math.Abs(lenU - lenO) <= 1

            ' lenU is the shortest tail found that is at least Width wide. For example, 40 chars
            ' with lenU 13 shows 27 chars plus vstrAndSoOn.
            mintCutLen = Len(Text) - lenU
        End If
    End Sub

    Friend Function FullText() As String
        'Gibt den ganzen Text dieses DC zurück
        FullText = mstrText
    End Function

    Friend Function Text(ByVal vstrAndSoOn As String) As String
        'Gibt den Text dieses DC zurück (ggf. ab- und vstrAndSoOn angehängt
        If mintCutLen < Len(mstrText) Then
            Text = Left(mstrText, mintCutLen) & vstrAndSoOn
        Else
            Text = mstrText
        End If
    End Function

    Friend Function ToolTipText() As String
        'Gibt den ToolTipTtext zurück, welcher der gesamte Text (wenn länger als der anzuzeigende), sonst aber ein Leerstring ist.
        If mintCutLen < Len(mstrText) Then
            ToolTipText = mstrText
        Else
            ToolTipText = ""
        End If
    End Function

    Friend Sub SetText(ByVal vstrText As String, ByVal vTextRenderer As clsTextRenderer)
        'Setzt einen neuen Text hier ein und veranlasst die Neuberechnung
        If Not String.IsNullOrEmpty(vstrText) Then
            mstrText = vstrText
        Else
            ' An empty caption becomes a visible placeholder, so CalcCutLen never measures an
            ' empty text.
            mstrText = "-----" 'Damit er nicht vergessen wird
        End If
        mintCaptWidth = vTextRenderer.Width(mstrText)
        mintCutLen = -1
    End Sub

    Friend Sub WidthChanged()
        'Wird die Breite dieser Spalte verändert, so ruft die aufrufende Prozedur diese auf, damit neu berechnet wird
        mintCutLen = -1
    End Sub
End Class
