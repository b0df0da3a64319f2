Option Strict Off
Option Explicit On

Module modCommonVarVT2
    '---------------------------------------------------------------------------------------
    ' modul    : modCommonVarVT2
    ' Descrip  : definiert und verwaltet die Gemeinsamen Variablen und Konstanten
    '---------------------------------------------------------------------------------------

    ' Rückgabe, ob Wert <> 0 oder nicht
    Friend Function BlnOfShoVT1(ByVal vshoValue As Short) As Boolean
        ' Any non-zero value, including negative ones, gives True.
        Return IIfBln(vshoValue = 0, False, True)
    End Function

    ' Rückgabe, ob Wert <> 0 oder nicht
    Friend Function BlnOfShoVT2(ByVal vshoValue As Short) As Boolean
        Return IIfBln(vshoValue = 0, False, True)
    End Function
    ' Rückgabe, ob Wert <> 0 oder nicht
    Friend Function BlnOfStrVT2(ByVal vstrIStr As String) As Boolean
        ' Only "0" after trimming gives False; "00", "" and "x" give True.
        Return (Trim$(vstrIStr) <> "0")
    End Function

    ' Konvertiert Farbe von Integer in System.Drawing.color
    Friend Function ColOfIntVT2(ByVal vintColor As Integer) As System.Drawing.Color
        ' Reads the value as an OLE colour with red in the low byte: 255 (&HFF) gives red,
        ' &HFF0000 gives blue.
        Return System.Drawing.ColorTranslator.FromOle(vintColor)
    End Function

    ' Holt String bis "/". Lässt bei rstrReadText den nächsten Wert stehen!
    ' Rückgabe als Short
    Friend Function NextValShoVT2(ByRef rstrReadText As String) As Short
        Dim intPosMrk As Integer

        ' Narrowing the Double from Val to Short is not caught here, so "40000/1" throws an
        ' OverflowException.
        intPosMrk = InStr(rstrReadText, "/")
        If (intPosMrk > 0) Then
            ' InStr is 1-based and returns 0 when there is no "/". For "12/34/5" this returns 12
            ' and leaves "34/5"; for "5" it returns 5 and leaves "".
            NextValShoVT2 = Val(Left(rstrReadText, intPosMrk - 1))
            rstrReadText = Mid(rstrReadText, intPosMrk + 1)
        Else
            ' Last field: the text is emptied, so further calls on "" return 0.
            NextValShoVT2 = Val(rstrReadText)
            rstrReadText = ""
        End If
    End Function

    ' Holt String bis "/". Lässt bei rstrReadText den nächsten Wert stehen!
    ' Rückgabe als Integer
    Friend Function NextValIntVT2(ByRef rstrReadText As String) As Integer
        Dim intPosMrk As Integer

        intPosMrk = InStr(rstrReadText, "/")
        If (intPosMrk > 0) Then
            NextValIntVT2 = Val(Left(rstrReadText, intPosMrk - 1))
            rstrReadText = Mid(rstrReadText, intPosMrk + 1)
        Else
            NextValIntVT2 = Val(rstrReadText)
            rstrReadText = ""
        End If
    End Function

    ' Holt String bis "/". Lässt bei rstrReadText den nächsten Wert stehen!
    ' Rückgabe als Single
    Friend Function NextValSngVT2(ByRef rstrReadText As String) As Single
        Dim intPosMrk As Integer

        intPosMrk = InStr(rstrReadText, "/")
        If (intPosMrk > 0) Then
            NextValSngVT2 = Val(Left(rstrReadText, intPosMrk - 1))
            rstrReadText = Mid(rstrReadText, intPosMrk + 1)
        Else
            NextValSngVT2 = Val(rstrReadText)
            rstrReadText = ""
        End If
    End Function


    ' Konvertiert String im Rahmen des Möglichen in Byte.
    ' Bei Fehler wird vbytErrorVal zurückgegeben
    Friend Function ValBytVT2(ByVal vstrText As String) As Byte
        Try
            ' Val never fails on text: it reads the leading number and ignores the rest ("12abc"
            ' gives 12, "abc" gives 0). Only the implicit narrowing can throw, for example "300"
            ' or "-1" into Byte.
            Return Val(vstrText)
        Catch ex As Exception
            ' Reports the failure and then falls through to return 0.
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Silent variant: it does not report, and returns vbytErrorVal instead of 0 on overflow.
    ''' </summary>
    Friend Function ValBytVT2(ByVal vstrText As String, ByVal vbytErrorVal As Byte) As Byte
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vbytErrorVal
    End Function


    ' Konvertiert String im Rahmen des Möglichen in Short.
    ' Bei Fehler wird vshoErrorVal zurückgegeben
    Friend Function ValShoVT2(ByVal vstrText As String) As Short
        Try
            ' Fractions are rounded half to even on conversion: "2.5" gives 2, "3.5" gives 4.
            Return Val(vstrText)
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    Friend Function ValShoVT2(ByVal vstrText As String, ByVal vshoErrorVal As Short) As Short
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vshoErrorVal
    End Function

    ' Konvertiert String im Rahmen des Möglichen in Integer.
    ' Bei Fehler wird vintErrorVal zurückgegeben
    Friend Function ValIntVT2(ByVal vstrText As String) As Integer
        Try
            Return Val(vstrText)
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    Friend Function ValIntVT2(ByVal vstrText As String, ByVal vintErrorVal As Integer) As Integer
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vintErrorVal
    End Function

    ' Konvertiert String im Rahmen des Möglichen in Long.
    ' Bei Fehler wird vLngErrorVal zurückgegeben
    Friend Function ValLngVT2(ByVal vstrText As String) As Long
        Try
            ' Val only accepts "." as decimal separator, whatever the culture: "1,5" gives 1.
            Return Val(vstrText)
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    Friend Function ValLngVT2(ByVal vstrText As String, ByVal vLngErrorVal As Long) As Long
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vLngErrorVal
    End Function

    ' Konvertiert String im Rahmen des Möglichen in Single.
    ' Bei Fehler wird vsngErrorVal zurückgegeben
    Friend Function ValSngVT2(ByVal vstrText As String) As Single
        Try
            Return Val(vstrText)
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    Friend Function ValSngVT2(ByVal vstrText As String, ByVal vsngErrorVal As Single) As Single
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vsngErrorVal
    End Function

    ' Konvertiert String im Rahmen des Möglichen in Double.
    ' Bei Fehler wird vdblErrorVal zurückgegeben
    Friend Function ValDblVT2(ByVal vstrText As String) As Double
        Try
            Return Val(vstrText)
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    Friend Function ValDblVT2(ByVal vstrText As String, ByVal vdblErrorVal As Double) As Double
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vdblErrorVal
    End Function

    ' Konvertiert String im Rahmen des Möglichen in Decimal.
    ' Bei Fehler wird vDecErrorVal zurückgegeben
    Friend Function ValDecVT2(ByVal vstrText As String) As Decimal
        Try
            Return Val(vstrText)
        Catch ex As Exception
            Call UnexpectedCase("")
        End Try
        Return 0
    End Function
    Friend Function ValDecVT2(ByVal vstrText As String, ByVal vDecErrorVal As Decimal) As Decimal
        Try
            Return Val(vstrText)
        Catch ex As Exception
        End Try
        Return vDecErrorVal
    End Function

End Module
