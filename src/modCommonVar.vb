Option Explicit On

Imports System.Globalization
Imports System.Text

''' <summary>
''' Gathers stateless helpers that the rest of the program calls to convert, compare, search and
''' format values. Text meant for files is written and read with the invariant culture, and each
''' DataStr overload has a matching Data reader that turns the same text back into the value. The
''' Cult functions format and parse with the user's current culture. The Data, Cult and Obj readers
''' return the caller's error value or a fixed fallback such as DtmMinValue instead of raising on
''' bad input. Position arguments of the string helpers are 1-based, like the Visual Basic InStr and
''' Mid they call. The only module state is the invariant culture, one shared Random and the
''' codepage 1252 encoding.
''' </summary>
Friend Module modCommonVar
    '---------------------------------------------------------------------------------------
    ' modul    : modCommonVar
    ' Descrip  : allgemeine Hilfsfunktionen für Texte, Zahlen, Datumswerte und Farben.
    '            Data*: kulturunabhängiger Text, wie er in den Dateien des Programms steht.
    '            Cult*: Anzeigetext in der Kultur des Anwenders.
    '---------------------------------------------------------------------------------------

    Private ReadOnly mciData As CultureInfo = CultureInfo.InvariantCulture
    ''' <summary>
    ''' One Random shared by all Rnd functions and created once with the module, so every call
    ''' continues the same sequence.
    ''' </summary>
    Private ReadOnly mRandom As New Random()

    ''' <summary>
    ''' Geschütztes Leerzeichen.
    ''' </summary>
    Friend Const NBsp As String = ChrW(&HA0)

    ''' <summary>
    ''' Fixed file format for dates. The F specifiers print up to seven fraction digits but leave
    ''' out trailing zeros, so whole seconds stay short. There is no zone specifier, so the Kind of
    ''' the date is not written, and DataDtm reads the value back with an unspecified Kind.
    ''' </summary>
    Private Const mstrDATA_DTM_FORMAT As String = "yyyy-MM-dd HH:mm:ss.FFFFFFF"

#Region "Text mit Platzhaltern"

    ''' <summary>
    ''' Setzt die Argumente für die Platzhalter ~1, ~2, ... ein. Höhere Nummern zuerst, damit ~1
    ''' nicht den Anfang von ~10 ersetzt. Platzhalter ohne Argument bleiben stehen.
    ''' </summary>
    Friend Function Tx(ByVal vstrText As String, ByVal ParamArray vstrArg() As String) As String
        Dim i As Integer

        ' Nothing as the text yields "", not Nothing.
        If vstrText Is Nothing Then Return ""
        ' An argument array passed explicitly as Nothing leaves the text unchanged.
        If vstrArg Is Nothing Then Return vstrText
        ' Counting down matters: with ten arguments ~10 is replaced before ~1, so "~10" never
        ' becomes argument 1 followed by "0". Example: Tx("~1 of ~2", "3", "5") first turns ~2
        ' into 5, then ~1 into 3, giving "3 of 5".
        For i = vstrArg.Length To 1 Step -1
            ' The placeholder number is written with DataStr, so its digits never depend on the
            ' culture. An argument that is Nothing removes its placeholder.
            vstrText = vstrText.Replace("~" & DataStr(i), If(vstrArg(i - 1), ""))
        Next i
        Return vstrText
    End Function

    ''' <summary>
    ''' Singular bei genau 1, sonst Plural.
    ''' </summary>
    Friend Function SingOrPl(ByVal vstrSingular As String, ByVal vstrPlural As String, ByVal vsngNumber As Single) As String
        ' Exact comparison on a Single: only 1 is singular, while 0, 1.5 or 0.999 all take the
        ' plural.
        Return If(vsngNumber = 1, vstrSingular, vstrPlural)
    End Function

#End Region

#Region "Data: kulturunabhängig"

    ''' <summary>
    ''' With the invariant culture the minus sign and digits come out the same on every system, so
    ''' files read back identically wherever they are loaded.
    ''' </summary>
    Friend Function DataStr(ByVal vintValue As Integer) As String
        Return vintValue.ToString(mciData)
    End Function

    Friend Function DataStr(ByVal vlngValue As Long) As String
        Return vlngValue.ToString(mciData)
    End Function

    Friend Function DataStr(ByVal vshoValue As Short) As String
        Return vshoValue.ToString(mciData)
    End Function

    Friend Function DataStr(ByVal vbytValue As Byte) As String
        Return vbytValue.ToString(mciData)
    End Function

    ''' <summary>
    ''' "R" is the round-trip format, so DataSng gives back the same Single. The decimal point is
    ''' always ".", e.g. 0.1F becomes "0.1".
    ''' </summary>
    Friend Function DataStr(ByVal vsngValue As Single) As String
        Return vsngValue.ToString("R", mciData)
    End Function

    ''' <summary>
    ''' Same round-trip rule for Double; DataDbl reads it back.
    ''' </summary>
    Friend Function DataStr(ByVal vdblValue As Double) As String
        Return vdblValue.ToString("R", mciData)
    End Function

    Friend Function DataStr(ByVal vdecValue As Decimal) As String
        Return vdecValue.ToString(mciData)
    End Function

    ''' <summary>
    ''' Genau ein Zeichen: "1" oder "0".
    ''' </summary>
    Friend Function DataStr(ByVal vblnValue As Boolean) As String
        Return If(vblnValue, "1", "0")
    End Function

    Friend Function DataStr(ByVal vchrValue As Char) As String
        ' A character is stored as its UTF-16 code number, e.g. "A" as "65". DataChr turns the
        ' number back into the character.
        Return DataStr(AscW(vchrValue))
    End Function

    Friend Function DataStr(ByVal vdtmValue As Date) As String
        Return vdtmValue.ToString(mstrDATA_DTM_FORMAT, mciData)
    End Function

    ''' <summary>
    ''' Bekannte Farben mit Namen (so bleibt z.B. Color.Black gleich Color.Black), alle anderen
    ''' als ARGB-Zahl.
    ''' </summary>
    Friend Function DataStr(ByVal vcolValue As Color) As String
        ' Any other color is saved as the signed ARGB integer. For example, a color built as
        ' FromArgb(255, 255, 0, 0) is not a known color and becomes -65536. DataCol tries the
        ' number before the name.
        If vcolValue.IsKnownColor Then Return vcolValue.Name
        Return DataStr(vcolValue.ToArgb())
    End Function

    Friend Function DataStr(ByVal vfntValue As Font) As String
        ' Nothing becomes "", which DataFnt reads back as its default font.
        If vfntValue Is Nothing Then Return ""
        ' The font converter with the invariant culture writes name, size with unit and style on
        ' one line, which ConvertFromInvariantString in DataFnt parses again.
        Return System.ComponentModel.TypeDescriptor.GetConverter(GetType(Font)).ConvertToInvariantString(vfntValue)
    End Function

    ''' <summary>
    ''' Mit führenden Nullen (vblnZeros) bzw. Leerzeichen auf vintDigits Stellen aufgefüllt.
    ''' </summary>
    Friend Function DataStrDigits(ByVal vlngValue As Long, ByVal vintDigits As Integer, Optional ByVal vblnZeros As Boolean = True) As String
        ' PadLeft only widens and never cuts: 7 with 3 digits gives "007", while 12345 with 3
        ' digits stays "12345".
        Return DataStr(vlngValue).PadLeft(vintDigits, If(vblnZeros, "0"c, " "c))
    End Function

    Friend Function DataInt(ByVal vstrText As String) As Integer
        Return DataInt(vstrText, 0)
    End Function

    Friend Function DataInt(ByVal vstrText As String, ByVal vintErrorVal As Integer) As Integer
        Dim intValue As Integer
        ' Blanks at both ends are removed before parsing, and Trim turns Nothing into "", which
        ' then fails. A decimal point, grouping separators or a value outside Integer, e.g.
        ' "3000000000", also fails the parse and returns vintErrorVal.
        If Integer.TryParse(Trim(vstrText), NumberStyles.Integer, mciData, intValue) Then Return intValue
        Return vintErrorVal
    End Function

    ''' <summary>
    ''' Eine Farbe als ARGB-Zahl, wie DataCol(Integer) sie liest.
    ''' </summary>
    Friend Function DataInt(ByVal vcolValue As Color) As Integer
        ' This is the same number that DataStr(Color) writes for colors that are not known colors.
        ' Known colors also become a number here, so their name is lost when DataCol(Integer)
        ' reads it back.
        Return vcolValue.ToArgb()
    End Function

    Friend Function DataLng(ByVal vstrText As String, ByVal vlngErrorVal As Long) As Long
        Dim lngValue As Long
        ' Same parsing rules as DataInt, with the range of Long.
        If Long.TryParse(Trim(vstrText), NumberStyles.Integer, mciData, lngValue) Then Return lngValue
        Return vlngErrorVal
    End Function

    Friend Function DataSho(ByVal vstrText As String) As Short
        Return DataSho(vstrText, 0)
    End Function

    Friend Function DataSho(ByVal vstrText As String, ByVal vshoErrorVal As Short) As Short
        Dim shoValue As Short
        ' Same parsing rules as DataInt; values outside -32768 to 32767 give vshoErrorVal.
        If Short.TryParse(Trim(vstrText), NumberStyles.Integer, mciData, shoValue) Then Return shoValue
        Return vshoErrorVal
    End Function

    Friend Function DataByt(ByVal vstrText As String, ByVal vbytErrorVal As Byte) As Byte
        Dim bytValue As Byte
        ' Same parsing rules as DataInt; "256" or "-1" lie outside Byte and give vbytErrorVal.
        If Byte.TryParse(Trim(vstrText), NumberStyles.Integer, mciData, bytValue) Then Return bytValue
        Return vbytErrorVal
    End Function

    Friend Function DataSng(ByVal vstrText As String) As Single
        Return DataSng(vstrText, 0)
    End Function

    Friend Function DataSng(ByVal vstrText As String, ByVal vsngErrorVal As Single) As Single
        Dim sngValue As Single
        ' NumberStyles.Float accepts an exponent and a sign but no grouping. So "1e3" gives 1000,
        ' while "1,5" fails under the invariant culture and returns the error value.
        If Single.TryParse(Trim(vstrText), NumberStyles.Float, mciData, sngValue) Then Return sngValue
        Return vsngErrorVal
    End Function

    Friend Function DataDbl(ByVal vstrText As String) As Double
        Return DataDbl(vstrText, 0)
    End Function

    Friend Function DataDbl(ByVal vstrText As String, ByVal vdblErrorVal As Double) As Double
        Dim dblValue As Double
        ' Same rules as DataSng, with the range and precision of Double.
        If Double.TryParse(Trim(vstrText), NumberStyles.Float, mciData, dblValue) Then Return dblValue
        Return vdblErrorVal
    End Function

    Friend Function DataDec(ByVal vstrText As String, ByVal vdecErrorVal As Decimal) As Decimal
        Dim decValue As Decimal
        ' NumberStyles.Number accepts grouping commas but no exponent: "1,234.5" reads as 1234.5,
        ' while "1e3" fails.
        If Decimal.TryParse(Trim(vstrText), NumberStyles.Number, mciData, decValue) Then Return decValue
        Return vdecErrorVal
    End Function

    ''' <summary>
    ''' "1", "-1" und "True" ergeben True; alles andere, auch "", ergibt False.
    ''' </summary>
    Friend Function DataBln(ByVal vstrText As String) As Boolean
        ' Only the trimmed text counts: " 1 " is True, while "2", "yes" and Nothing are False.
        ' "TRUE" also matches, because the comparison below ignores case.
        Select Case Trim(vstrText)
            Case "1", "-1" : Return True
            Case Else : Return String.Equals(Trim(vstrText), "True", StringComparison.OrdinalIgnoreCase)
        End Select
    End Function

    Friend Function DataChr(ByVal vstrText As String) As Char
        ' This is the inverse of DataStr(Char): "65" gives "A", and unreadable text gives the
        ' character with code 0.
        Return ChrW(DataInt(vstrText, 0))
    End Function

    ''' <summary>
    ''' Leerer oder unlesbarer Text ergibt DtmMinValue().
    ''' </summary>
    Friend Function DataDtm(ByVal vstrText As String) As Date
        Dim dtmValue As Date
        ' The exact file format is tried first. The general invariant parse after it still accepts
        ' other invariant forms, such as a date without a time.
        If Date.TryParseExact(Trim(vstrText), mstrDATA_DTM_FORMAT, mciData, DateTimeStyles.None, dtmValue) Then Return dtmValue
        If Date.TryParse(Trim(vstrText), mciData, DateTimeStyles.None, dtmValue) Then Return dtmValue
        Return DtmMinValue()
    End Function

    Friend Function DataCol(ByVal vstrText As String) As Color
        Dim intArgb As Integer
        ' A number is read as ARGB before any name is tried, so "-65536" is read as a color value
        ' and an all-digit text never reaches FromName.
        If Integer.TryParse(Trim(vstrText), NumberStyles.Integer, mciData, intArgb) Then Return Color.FromArgb(intArgb)
        ' Empty or blank text gives Color.Empty, which the Color structure keeps apart from black
        ' and from transparent.
        If String.IsNullOrEmpty(Trim(vstrText)) Then Return Color.Empty
        Return Color.FromName(Trim(vstrText))
    End Function

    Friend Function DataCol(ByVal vintArgb As Integer) As Color
        Return Color.FromArgb(vintArgb)
    End Function

    ''' <summary>
    ''' Liest, was DataStr(Font) schreibt; leerer oder unlesbarer Text ergibt vfntDefault.
    ''' </summary>
    Friend Function DataFnt(ByVal vstrText As String, ByVal vintVersion As Integer, ByVal vfntDefault As Font) As Font
        ' Only Nothing or "" return the default at once. Any other text that the converter rejects
        ' is caught below and also gives the default.
        If String.IsNullOrEmpty(vstrText) Then Return vfntDefault
        Try
            Return CType(System.ComponentModel.TypeDescriptor.GetConverter(GetType(Font)).ConvertFromInvariantString(vstrText), Font)
        Catch ex As Exception
            Return vfntDefault
        End Try
    End Function

#End Region

#Region "Cult: Anzeige in der Kultur des Anwenders"

    Friend Function CultStr(ByVal vlngValue As Long, Optional ByVal vblnGroupDigits As Boolean = False) As String
        ' "#,##0" groups with the culture's separator, e.g. 1234567 shows as "1,234,567" in en-US
        ' and "1.234.567" in de-DE. "0" shows the plain digits with the culture's minus sign.
        Return vlngValue.ToString(If(vblnGroupDigits, "#,##0", "0"), CultureInfo.CurrentCulture)
    End Function

    Friend Function CultStr(ByVal vintValue As Integer, Optional ByVal vblnGroupDigits As Boolean = False) As String
        ' Widened to Long and formatted by the Long overload; the Short and Byte overloads below
        ' do the same.
        Return CultStr(CLng(vintValue), vblnGroupDigits)
    End Function

    Friend Function CultStr(ByVal vshoValue As Short, Optional ByVal vblnGroupDigits As Boolean = False) As String
        Return CultStr(CLng(vshoValue), vblnGroupDigits)
    End Function

    Friend Function CultStr(ByVal vbytValue As Byte, Optional ByVal vblnGroupDigits As Boolean = False) As String
        Return CultStr(CLng(vbytValue), vblnGroupDigits)
    End Function

    ''' <summary>
    ''' Mit genau vintDigitsAfterDecimal Nachkommastellen, ohne diese mit so vielen wie nötig.
    ''' </summary>
    Friend Function CultStr(ByVal vdblValue As Double, Optional ByVal vintDigitsAfterDecimal As Integer = -1, Optional ByVal vblnGroupDigits As Boolean = False) As String
        If vintDigitsAfterDecimal < 0 Then
            ' Without a digit count, up to fifteen decimals are shown and trailing zeros are
            ' dropped: 2.5 shows as "2.5" in en-US and 3 as "3".
            Return vdblValue.ToString(If(vblnGroupDigits, "#,##0.###############", "0.###############"), CultureInfo.CurrentCulture)
        End If
        ' "F" or "N" followed by the count round to that many decimals and keep trailing zeros;
        ' "N" also groups. Example: 1234.5 with 2 digits and grouping uses "N2" and shows
        ' "1,234.50" in en-US.
        Return vdblValue.ToString(If(vblnGroupDigits, "N", "F") & DataStr(vintDigitsAfterDecimal), CultureInfo.CurrentCulture)
    End Function

    Friend Function CultStr(ByVal vsngValue As Single, Optional ByVal vintDigitsAfterDecimal As Integer = -1, Optional ByVal vblnGroupDigits As Boolean = False) As String
        ' Über Decimal, damit 0.1F nicht als 0,100000001490116 erscheint.
        Return CultStr(CDbl(CDec(vsngValue)), vintDigitsAfterDecimal, vblnGroupDigits)
    End Function

    ''' <summary>
    ''' Datum, mit vblnWithTime auch die Uhrzeit.
    ''' </summary>
    Friend Function CultStr(ByVal vdtmValue As Date, Optional ByVal vblnWithTime As Boolean = False) As String
        ' "g" is the culture's short date with short time, and "d" is the short date only.
        If vblnWithTime Then Return vdtmValue.ToString("g", CultureInfo.CurrentCulture)
        Return vdtmValue.ToString("d", CultureInfo.CurrentCulture)
    End Function

    Friend Function CultStrDigits(ByVal vlngValue As Long, ByVal vintDigits As Integer, Optional ByVal vblnZeros As Boolean = True) As String
        ' Like DataStrDigits, but the digits and minus sign follow the current culture; no
        ' grouping is added.
        Return vlngValue.ToString(CultureInfo.CurrentCulture).PadLeft(vintDigits, If(vblnZeros, "0"c, " "c))
    End Function

    Friend Function CultInt(ByVal vstrText As String, Optional ByVal vintErrorVal As Integer = 0) As Integer
        Dim intValue As Integer
        ' AllowThousands lets typed input with grouping pass: "1.234" gives 1234 under de-DE, and
        ' "1,234" does under en-US.
        If Integer.TryParse(Trim(vstrText), NumberStyles.Integer Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, intValue) Then Return intValue
        Return vintErrorVal
    End Function

    Friend Function CultSho(ByVal vstrText As String, ByVal vshoErrorVal As Short) As Short
        ' The parsed Integer is clamped into Short before CShort, so "40000" gives 32767 rather
        ' than an overflow. Unreadable text returns vshoErrorVal, which already fits.
        Return CShort(MinMaxInt(CultInt(vstrText, vshoErrorVal), Short.MinValue, Short.MaxValue))
    End Function

    Friend Function CultByt(ByVal vstrText As String, ByVal vbytErrorVal As Byte) As Byte
        ' -1 serves as the marker for unreadable text. It lies outside 0 to 255, so unreadable
        ' text, negative input and values such as "300" all end in vbytErrorVal.
        Dim intValue As Integer = CultInt(vstrText, -1)
        If intValue < 0 Or intValue > 255 Then Return vbytErrorVal
        Return CByte(intValue)
    End Function

    Friend Function CultSng(ByVal vstrText As String, ByVal vsngErrorVal As Single) As Single
        Dim sngValue As Single
        ' Float with AllowThousands accepts grouped input in the user's format, e.g. "1.234,5"
        ' reads as 1234.5 under de-DE.
        If Single.TryParse(Trim(vstrText), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, sngValue) Then Return sngValue
        Return vsngErrorVal
    End Function

    Friend Function CultDbl(ByVal vstrText As String, ByVal vdblErrorVal As Double) As Double
        Dim dblValue As Double
        ' Same rules as CultSng, with the range and precision of Double.
        If Double.TryParse(Trim(vstrText), NumberStyles.Float Or NumberStyles.AllowThousands, CultureInfo.CurrentCulture, dblValue) Then Return dblValue
        Return vdblErrorVal
    End Function

    ''' <summary>
    ''' Unlesbarer Text ergibt vdtmErrorVal, ohne diesen DtmMinValue().
    ''' </summary>
    Friend Function CultDtm(ByVal vstrText As String) As Date
        Return CultDtm(vstrText, DtmMinValue())
    End Function

    Friend Function CultDtm(ByVal vstrText As String, ByVal vdtmErrorVal As Date) As Date
        Dim dtmValue As Date
        ' Day and month order follow the current culture, so the same text can yield different
        ' dates for users with different cultures.
        If Date.TryParse(Trim(vstrText), CultureInfo.CurrentCulture, DateTimeStyles.None, dtmValue) Then Return dtmValue
        Return vdtmErrorVal
    End Function

    ''' <summary>
    ''' Uhrzeit (Stunden und Minuten) eines Zeitpunkts.
    ''' </summary>
    Friend Function CultStrOfTime(ByVal vdtmValue As Date) As String
        ' "t" is the culture's short time pattern, so whether AM/PM appears depends on the
        ' culture.
        Return vdtmValue.ToString("t", CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' Eine Dauer in Tagen als Stunden und Minuten, z.B. 1,5 Tage als "36:00".
    ''' </summary>
    Friend Function CultStrOfTime(ByVal vdblDays As Double) As String
        ' Days are turned into whole minutes with Math.Round, which rounds halves to even. For
        ' example, 0.01 days are 14.4 minutes, which become 14 and show as "0:14".
        Dim lngMinutes As Long = CLng(Math.Round(vdblDays * 24 * 60))
        ' Hours are not wrapped at 24, minutes always have two digits, and the separator is the
        ' culture's time separator.
        Return CultStr(lngMinutes \ 60) & CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator & CultStrDigits(lngMinutes Mod 60, 2)
    End Function

    ''' <summary>
    ''' Eine Dauer in Sekunden: "m:ss min" unter einer Stunde, sonst "h:mm:ss h".
    ''' </summary>
    Friend Function CultDuration(ByVal vsngSeconds As Single) As String
        ' Negative seconds are raised to 0 before rounding. Halves round to even, so 2.5 s becomes
        ' 2.
        Dim lngSec As Long = CLng(Math.Round(MaxSng(vsngSeconds, 0)))
        Dim strSep As String = CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator

        ' Below one hour, 75.4 s rounds to 75 and shows as "1:15 min". From one hour up, 3725 s
        ' shows as "1:02:05 h", which is 1 h, 2 min and 5 s.
        If lngSec < 3600 Then
            Return CultStr(lngSec \ 60) & strSep & CultStrDigits(lngSec Mod 60, 2) & " min"
        Else
            Return CultStr(lngSec \ 3600) & strSep & CultStrDigits((lngSec \ 60) Mod 60, 2) & strSep & CultStrDigits(lngSec Mod 60, 2) & " h"
        End If
    End Function

    ''' <summary>
    ''' Dateigröße in KB (ganzzahlig), ab 1 MB in MB und ab 1 GB in GB mit einer Nachkommastelle.
    ''' </summary>
    Friend Function CultFileLength(ByVal vlngBytes As Long) As String
        ' Thresholds are 1024-based. For example, 1,572,864 bytes are 1.5 × 1024 × 1024 and show
        ' as "1.5 MB", with one decimal and grouping.
        If vlngBytes >= 1024L * 1024 * 1024 Then
            Return CultStr(vlngBytes / (1024.0# * 1024 * 1024), 1, True) & " GB"
        ElseIf vlngBytes >= 1024L * 1024 Then
            Return CultStr(vlngBytes / (1024.0# * 1024), 1, True) & " MB"
        Else
            ' Below 1 MB the bytes are divided by 1024 with integer division, so 1536 bytes show
            ' as "1 KB" and anything under 1024 bytes shows as "0 KB".
            Return CultStr(vlngBytes \ 1024, True) & " KB"
        End If
    End Function

#End Region

#Region "Datum"

    ''' <summary>
    ''' Steht für "kein Datum"; Date.FromBinary(0) liest es zurück.
    ''' </summary>
    Friend Function DtmMinValue() As Date
        Return Date.MinValue
    End Function

    ''' <summary>
    ''' Datum als OLE-Datum (Tage seit 30.12.1899). DtmMinValue ergibt 0.
    ''' </summary>
    Friend Function DblOfDtm(ByVal vdtmValue As Date) As Double
        ' The fractional part is the time of day, e.g. noon adds 0.5.
        Return vdtmValue.ToOADate()
    End Function

    Friend Function DtmOfDbl(ByVal vdblValue As Double) As Date
        ' Treating 0 this way inverts DblOfDtm(DtmMinValue()), so "no date" survives the round
        ' trip instead of becoming the OLE base date.
        If vdblValue = 0 Then Return DtmMinValue()
        Return Date.FromOADate(vdblValue)
    End Function

    Friend Function SngOfDtm(ByVal vdtmValue As Date) As Single
        ' Single keeps only about seven significant digits. For day numbers in the tens of
        ' thousands, neighbouring Single values are 1/256 day apart, about 5.6 minutes, so the
        ' time of day is approximate.
        Return CSng(DblOfDtm(vdtmValue))
    End Function

    ''' <summary>
    ''' Tagesnummer eines Datums (ganze Tage seit 30.12.1899).
    ''' </summary>
    Friend Function IntOfDtm(ByVal vdtmValue As Date) As Integer
        ' Floor drops the time of day: 2.75 gives 2.
        Return CInt(Math.Floor(DblOfDtm(vdtmValue)))
    End Function

    Friend Function DtmOfInt(ByVal vintDay As Integer) As Date
        ' The Integer widens to Double, so day 0 gives DtmMinValue through DtmOfDbl.
        Return DtmOfDbl(vintDay)
    End Function

    ''' <summary>
    ''' Ein OLE-Datum als Single in die Binärform von Date.ToBinary; 0 bleibt 0 (kein Datum).
    ''' </summary>
    Friend Function LngOfDateSng(ByVal vsngValue As Single) As Long
        If vsngValue = 0 Then Return 0
        ' FromOADate gives a date with an unspecified Kind. ToBinary packs its ticks and Kind into
        ' the Long that Date.FromBinary reads back. Because the value passed through a Single, the
        ' time of day is only approximate.
        Return Date.FromOADate(vsngValue).ToBinary()
    End Function

    ''' <summary>
    ''' Sortierbares Datum "yyyyMMdd", mit vblnWithTime "-HHmmss", mit vblnWithSeparators
    ''' "yyyy-MM-dd" und "HH-mm-ss", mit vblnWithMilliseconds noch "-fff".
    ''' </summary>
    Friend Function ReverseDate(ByVal vdtmValue As Date, ByVal vblnWithTime As Boolean, Optional ByVal vblnWithSeparators As Boolean = False, Optional ByVal vblnWithMilliseconds As Boolean = False) As String
        Dim strSep As String = If(vblnWithSeparators, "-", "")
        ' The invariant culture keeps the digits and calendar fixed, so strings built with equal
        ' options sort in date order. With all options the form is "yyyy-MM-dd-HH-mm-ss-fff".
        Dim strResult As String = vdtmValue.ToString("yyyy" & strSep & "MM" & strSep & "dd", mciData)

        ' The time part always begins with "-", even without vblnWithSeparators, which gives
        ' "yyyyMMdd-HHmmss".
        If vblnWithTime Then strResult &= vdtmValue.ToString("-HH" & strSep & "mm" & strSep & "ss", mciData)
        If vblnWithMilliseconds Then strResult &= vdtmValue.ToString("-fff", mciData)
        Return strResult
    End Function

#End Region

#Region "Min, Max"

    Friend Function MinInt(ByVal vintA As Integer, ByVal vintB As Integer) As Integer
        Return If(vintA < vintB, vintA, vintB)
    End Function

    Friend Function MaxInt(ByVal vintA As Integer, ByVal vintB As Integer) As Integer
        Return If(vintA > vintB, vintA, vintB)
    End Function

    Friend Function MaxInt(ByVal vintA As Integer, ByVal vintB As Integer, ByVal vintC As Integer) As Integer
        Return MaxInt(MaxInt(vintA, vintB), vintC)
    End Function

    Friend Function MinMaxInt(ByVal vintValue As Integer, ByVal vintMin As Integer, ByVal vintMax As Integer) As Integer
        ' If vintMin is above vintMax, the maximum wins. MinMaxInt(5, 10, 3) first raises 5 to 10,
        ' then cuts it to 3.
        Return MinInt(MaxInt(vintValue, vintMin), vintMax)
    End Function

    ''' <summary>
    ''' Der kleinste Wert über 0; ohne einen solchen 0.
    ''' </summary>
    Friend Function MinIntPositive(ByVal ParamArray vintValue() As Integer) As Integer
        ' 0 here means nothing has been found yet. That works only because values of 0 or below
        ' are skipped. Example: (0, 7, 3, -2) gives 3.
        Dim intResult As Integer = 0
        For Each intValue As Integer In vintValue
            If intValue > 0 AndAlso (intResult = 0 OrElse intValue < intResult) Then intResult = intValue
        Next
        Return intResult
    End Function

    Friend Function MinSho(ByVal vshoA As Short, ByVal vshoB As Short) As Short
        Return If(vshoA < vshoB, vshoA, vshoB)
    End Function

    Friend Function MinMaxSho(ByVal vshoValue As Short, ByVal vshoMin As Short, ByVal vshoMax As Short) As Short
        ' Same order as MinMaxInt: the value is first raised to the minimum, then cut to the
        ' maximum.
        If vshoValue < vshoMin Then vshoValue = vshoMin
        Return MinSho(vshoValue, vshoMax)
    End Function

    Friend Function MinLng(ByVal vlngA As Long, ByVal vlngB As Long) As Long
        Return If(vlngA < vlngB, vlngA, vlngB)
    End Function

    Friend Function MaxLng(ByVal vlngA As Long, ByVal vlngB As Long) As Long
        Return If(vlngA > vlngB, vlngA, vlngB)
    End Function

    Friend Function MinSng(ByVal vsngA As Single, ByVal vsngB As Single) As Single
        ' Every comparison with NaN is False, so the second argument is returned: MinSng(NaN, 5)
        ' gives 5, while MinSng(5, NaN) gives NaN. The other Min and Max functions behave the same
        ' way.
        Return If(vsngA < vsngB, vsngA, vsngB)
    End Function

    Friend Function MaxSng(ByVal vsngA As Single, ByVal vsngB As Single) As Single
        Return If(vsngA > vsngB, vsngA, vsngB)
    End Function

    Friend Function MinMaxSng(ByVal vsngValue As Single, ByVal vsngMin As Single, ByVal vsngMax As Single) As Single
        ' Under that rule MinMaxSng(NaN, 0, 1) gives 0, because MaxSng(NaN, 0) already returns 0.
        Return MinSng(MaxSng(vsngValue, vsngMin), vsngMax)
    End Function

    Friend Function MinDbl(ByVal vdblA As Double, ByVal vdblB As Double) As Double
        Return If(vdblA < vdblB, vdblA, vdblB)
    End Function

    Friend Function MaxDbl(ByVal vdblA As Double, ByVal vdblB As Double) As Double
        Return If(vdblA > vdblB, vdblA, vdblB)
    End Function

    Friend Function MinMaxDbl(ByVal vdblValue As Double, ByVal vdblMin As Double, ByVal vdblMax As Double) As Double
        Return MinDbl(MaxDbl(vdblValue, vdblMin), vdblMax)
    End Function

    Friend Function MinDtm(ByVal vdtmA As Date, ByVal vdtmB As Date) As Date
        ' Dates compare by ticks only; their Kind plays no part.
        Return If(vdtmA < vdtmB, vdtmA, vdtmB)
    End Function

    Friend Function MaxDtm(ByVal vdtmA As Date, ByVal vdtmB As Date) As Date
        Return If(vdtmA > vdtmB, vdtmA, vdtmB)
    End Function

    Friend Function MinMaxDtm(ByVal vdtmValue As Date, ByVal vdtmMin As Date, ByVal vdtmMax As Date) As Date
        Return MinDtm(MaxDtm(vdtmValue, vdtmMin), vdtmMax)
    End Function

    ''' <summary>
    ''' Ob vdblMin &lt;= vdblValue &lt;= vdblMax (mit vblnInclusive) bzw. vdblMin &lt; vdblValue &lt; vdblMax.
    ''' </summary>
    Friend Function IntervalContains(ByVal vdblValue As Double, ByVal vdblMin As Double, ByVal vdblMax As Double, ByVal vblnInclusive As Boolean) As Boolean
        If vblnInclusive Then Return vdblValue >= vdblMin AndAlso vdblValue <= vdblMax
        Return vdblValue > vdblMin AndAlso vdblValue < vdblMax
    End Function

    ''' <summary>
    ''' -1, 0 oder 1 wie beim Sortieren.
    ''' </summary>
    Friend Function NumComp(Of T As IComparable)(ByVal x As T, ByVal y As T) As Integer
        ' CompareTo may return a negative or positive number of any size; Math.Sign narrows it to
        ' -1, 0 or 1.
        Return Math.Sign(x.CompareTo(y))
    End Function

    ''' <summary>
    ''' Zählt um 1 hoch, bleibt aber bei Integer.MaxValue stehen.
    ''' </summary>
    Friend Sub IncrWithoutOverflow(ByRef rintValue As Integer)
        If rintValue < Integer.MaxValue Then rintValue += 1
    End Sub

#End Region

#Region "IIf, Swap"

    Friend Function IIfInt(ByVal vblnCondition As Boolean, ByVal vintTrue As Integer, ByVal vintFalse As Integer) As Integer
        ' Unlike the If operator, both values are evaluated before the call, as all arguments are.
        ' The typed result avoids the Object that IIf returns.
        Return If(vblnCondition, vintTrue, vintFalse)
    End Function

    Friend Function IIfLng(ByVal vblnCondition As Boolean, ByVal vlngTrue As Long, ByVal vlngFalse As Long) As Long
        Return If(vblnCondition, vlngTrue, vlngFalse)
    End Function

    Friend Function IIfSho(ByVal vblnCondition As Boolean, ByVal vshoTrue As Short, ByVal vshoFalse As Short) As Short
        Return If(vblnCondition, vshoTrue, vshoFalse)
    End Function

    Friend Function IIfSng(ByVal vblnCondition As Boolean, ByVal vsngTrue As Single, ByVal vsngFalse As Single) As Single
        Return If(vblnCondition, vsngTrue, vsngFalse)
    End Function

    Friend Function IIfDbl(ByVal vblnCondition As Boolean, ByVal vdblTrue As Double, ByVal vdblFalse As Double) As Double
        Return If(vblnCondition, vdblTrue, vdblFalse)
    End Function

    Friend Function IIfStr(ByVal vblnCondition As Boolean, ByVal vstrTrue As String, ByVal vstrFalse As String) As String
        Return If(vblnCondition, vstrTrue, vstrFalse)
    End Function

    Friend Function IIfChr(ByVal vblnCondition As Boolean, ByVal vchrTrue As Char, ByVal vchrFalse As Char) As Char
        Return If(vblnCondition, vchrTrue, vchrFalse)
    End Function

    Friend Function IIfBln(ByVal vblnCondition As Boolean, ByVal vblnTrue As Boolean, ByVal vblnFalse As Boolean) As Boolean
        Return If(vblnCondition, vblnTrue, vblnFalse)
    End Function

    Friend Function IIfCol(ByVal vblnCondition As Boolean, ByVal vcolTrue As Color, ByVal vcolFalse As Color) As Color
        Return If(vblnCondition, vcolTrue, vcolFalse)
    End Function

    Friend Function IIfDtm(ByVal vblnCondition As Boolean, ByVal vdtmTrue As Date, ByVal vdtmFalse As Date) As Date
        Return If(vblnCondition, vdtmTrue, vdtmFalse)
    End Function

    Friend Function IIfTri(ByVal vblnCondition As Boolean, ByVal vtriTrue As TriState, ByVal vtriFalse As TriState) As TriState
        Return If(vblnCondition, vtriTrue, vtriFalse)
    End Function

    ''' <summary>
    ''' TriState.UseDefault ergibt vblnDefault.
    ''' </summary>
    Friend Function BlnOfTri(ByVal vtriValue As TriState, ByVal vblnDefault As Boolean) As Boolean
        Select Case vtriValue
            Case TriState.True : Return True
            Case TriState.False : Return False
            Case Else : Return vblnDefault
        End Select
    End Function

    Friend Function TriOfBln(ByVal vblnValue As Boolean) As TriState
        ' TriState.UseDefault is never returned.
        Return If(vblnValue, TriState.True, TriState.False)
    End Function

    Friend Sub SwapInt(ByRef rintA As Integer, ByRef rintB As Integer)
        ' RndInt uses this to put its bounds in order.
        Dim intTemp As Integer = rintA
        rintA = rintB
        rintB = intTemp
    End Sub

    Friend Sub SwapSng(ByRef rsngA As Single, ByRef rsngB As Single)
        Dim sngTemp As Single = rsngA
        rsngA = rsngB
        rsngB = sngTemp
    End Sub

    Friend Sub SwapDbl(ByRef rdblA As Double, ByRef rdblB As Double)
        Dim dblTemp As Double = rdblA
        rdblA = rdblB
        rdblB = dblTemp
    End Sub

    Friend Sub SwapStr(ByRef rstrA As String, ByRef rstrB As String)
        Dim strTemp As String = rstrA
        rstrA = rstrB
        rstrB = strTemp
    End Sub

    Friend Sub SwapBln(ByRef rblnA As Boolean, ByRef rblnB As Boolean)
        Dim blnTemp As Boolean = rblnA
        rblnA = rblnB
        rblnB = blnTemp
    End Sub

#End Region

#Region "Obj: Werte aus DataRows und Listen"

    ''' <summary>
    ''' Nothing und DBNull ergeben vstrNullVal, ein nicht umwandelbarer Wert vstrErrorVal.
    ''' </summary>
    Friend Function ObjStr(ByVal vobjValue As Object, Optional ByVal vstrNullVal As String = "", Optional ByVal vstrErrorVal As String = "") As String
        ' Nothing and DBNull are handled before any conversion, so database nulls yield
        ' vstrNullVal rather than reaching CStr.
        If vobjValue Is Nothing OrElse TypeOf vobjValue Is DBNull Then Return vstrNullVal
        Try
            Return CStr(vobjValue)
        Catch ex As Exception
            Return vstrErrorVal
        End Try
    End Function

    Friend Function ObjInt(ByVal vobjValue As Object, Optional ByVal vintNullVal As Integer = 0, Optional ByVal vintErrorVal As Integer = 0) As Integer
        If vobjValue Is Nothing OrElse TypeOf vobjValue Is DBNull Then Return vintNullVal
        Try
            ' CInt rounds halves to even, so 2.5 gives 2 and 3.5 gives 4. Text that is not a
            ' number, or a value outside Integer, ends in vintErrorVal.
            Return CInt(vobjValue)
        Catch ex As Exception
            Return vintErrorVal
        End Try
    End Function

    Friend Function ObjSng(ByVal vobjValue As Object, Optional ByVal vsngNullVal As Single = 0, Optional ByVal vsngErrorVal As Single = 0) As Single
        If vobjValue Is Nothing OrElse TypeOf vobjValue Is DBNull Then Return vsngNullVal
        Try
            ' Non-numeric text or a value outside Single gives vsngErrorVal.
            Return CSng(vobjValue)
        Catch ex As Exception
            Return vsngErrorVal
        End Try
    End Function

    Friend Function ObjBln(ByVal vobjValue As Object, Optional ByVal vblnNullVal As Boolean = False, Optional ByVal vblnErrorVal As Boolean = False) As Boolean
        If vobjValue Is Nothing OrElse TypeOf vobjValue Is DBNull Then Return vblnNullVal
        Try
            ' CBool makes any non-zero number True; a value it cannot convert gives vblnErrorVal.
            Return CBool(vobjValue)
        Catch ex As Exception
            Return vblnErrorVal
        End Try
    End Function

    Friend Function ObjDtm(ByVal vobjValue As Object) As Date
        Return ObjDtm(vobjValue, DtmMinValue(), DtmMinValue())
    End Function

    Friend Function ObjDtm(ByVal vobjValue As Object, ByVal vdtmNullVal As Date, ByVal vdtmErrorVal As Date) As Date
        If vobjValue Is Nothing OrElse TypeOf vobjValue Is DBNull Then Return vdtmNullVal
        Try
            ' CDate accepts Date values and text it can read as a date; anything else gives
            ' vdtmErrorVal.
            Return CDate(vobjValue)
        Catch ex As Exception
            Return vdtmErrorVal
        End Try
    End Function

#End Region

#Region "Zeichenfolgen"

    ''' <summary>
    ''' Ersetzt jedes Vorkommen; mit vblnIgnoreCase ohne Unterscheidung von Groß- und Kleinschreibung.
    ''' </summary>
    Friend Function SReplace(ByVal vstrText As String, ByVal vstrFind As String, ByVal vstrReplace As String, Optional ByVal vblnIgnoreCase As Boolean = False) As String
        ' Empty or Nothing text gives "", never Nothing. An empty search text returns the text
        ' unchanged.
        If String.IsNullOrEmpty(vstrText) Then Return ""
        If String.IsNullOrEmpty(vstrFind) Then Return vstrText
        ' Start 1 and count -1 replace every occurrence. CompareMethod.Text ignores case, so
        ' ("AbcABC", "abc", "x", True) gives "xx". A Nothing replacement deletes the matches.
        Return Replace(vstrText, vstrFind, If(vstrReplace, ""), 1, -1, If(vblnIgnoreCase, CompareMethod.Text, CompareMethod.Binary))
    End Function

    ''' <summary>
    ''' Ersetzt den Präfix vstrPrefix (Groß-/Kleinschreibung egal) durch vstrNewPrefix; ohne Präfix bleibt der Text.
    ''' </summary>
    Friend Function SReplacePrefix(ByVal vstrText As String, ByVal vstrPrefix As String, ByVal vstrNewPrefix As String) As String
        ' The prefix test ignores case under the current culture. An empty prefix counts as
        ' present, so vstrNewPrefix is then put in front of the whole text.
        If Not StrBeginsWith(vstrText, vstrPrefix, False) Then Return vstrText
        ' Mid is 1-based: with prefix "ab" and text "ABcd", "cd" is kept and the result is
        ' vstrNewPrefix & "cd".
        Return vstrNewPrefix & Mid(vstrText, vstrPrefix.Length + 1)
    End Function

    Friend Function StrBeginsWith(ByVal vstrText As String, ByVal vstrBegin As String, Optional ByVal vblnCompareBinary As Boolean = True) As Boolean
        ' An empty beginning matches any text, even Nothing; otherwise a Nothing text never
        ' matches.
        If String.IsNullOrEmpty(vstrBegin) Then Return True
        If vstrText Is Nothing Then Return False
        ' The binary compare is ordinal and case-sensitive; the other mode ignores case under the
        ' current culture.
        Return vstrText.StartsWith(vstrBegin, If(vblnCompareBinary, StringComparison.Ordinal, StringComparison.CurrentCultureIgnoreCase))
    End Function

    Friend Function StrEndsWith(ByVal vstrText As String, ByVal vstrEnd As String, Optional ByVal vblnCompareBinary As Boolean = True) As Boolean
        ' Same rules as StrBeginsWith, applied to the end of the text.
        If String.IsNullOrEmpty(vstrEnd) Then Return True
        If vstrText Is Nothing Then Return False
        Return vstrText.EndsWith(vstrEnd, If(vblnCompareBinary, StringComparison.Ordinal, StringComparison.CurrentCultureIgnoreCase))
    End Function

    Friend Function StbEndsWith(ByVal vstbText As StringBuilder, ByVal vstrEnd As String, Optional ByVal vblnCompareBinary As Boolean = True) As Boolean
        ' The whole builder is copied into a string for the test.
        Return StrEndsWith(vstbText.ToString(), vstrEnd, vblnCompareBinary)
    End Function

    ''' <summary>
    ''' Ob vstrFind an der (1-basierten) Stelle vintPos in vstrText steht; rintMatchLen erhält die
    ''' Länge des Treffers, sonst 0.
    ''' </summary>
    Friend Function StrContainsAt(ByVal vstrText As String, ByVal vintPos As Integer, ByVal vstrFind As String, Optional ByVal vblnCompareBinary As Boolean = True, Optional ByRef rintMatchLen As Integer = 0) As Boolean
        rintMatchLen = 0
        If vstrText Is Nothing OrElse String.IsNullOrEmpty(vstrFind) Then Return False
        ' The bounds test keeps String.Compare inside the text. "Hello" at position 2 with "ell"
        ' passes (1 + 3 <= 5) and matches, setting rintMatchLen to 3. Position 4 with "ell" fails
        ' before any comparison.
        If vintPos < 1 OrElse vintPos - 1 + vstrFind.Length > vstrText.Length Then Return False
        If String.Compare(vstrText, vintPos - 1, vstrFind, 0, vstrFind.Length, If(vblnCompareBinary, StringComparison.Ordinal, StringComparison.CurrentCultureIgnoreCase)) <> 0 Then Return False
        rintMatchLen = vstrFind.Length
        Return True
    End Function

    ''' <summary>
    ''' Ob einer der Texte vastrFind an der Stelle vintPos steht; rstrFound erhält ihn (der längste
    ''' bei mehreren), sonst "".
    ''' </summary>
    Friend Function StrContainsAt(ByVal vstrText As String, ByVal vintPos As Integer, ByVal vastrFind() As String, ByVal vblnCompareBinary As Boolean, ByRef rstrFound As String) As Boolean
        rstrFound = ""
        If vastrFind Is Nothing Then Return False
        For Each strFind As String In vastrFind
            ' Empty or Nothing entries never match. Only a strictly longer match replaces the kept
            ' one, so among equally long matches the first in the array wins.
            If StrContainsAt(vstrText, vintPos, strFind, vblnCompareBinary) AndAlso strFind.Length > rstrFound.Length Then rstrFound = strFind
        Next
        Return rstrFound.Length > 0
    End Function

    ''' <summary>
    ''' Zählt vstrFind (ohne Überlappung) von der Stelle vintStart bis vor vintEnd; 0 heißt Textanfang bzw. Textende.
    ''' </summary>
    Friend Function InstrCount(ByVal vstrText As String, ByVal vstrFind As String, Optional ByVal vintStart As Integer = 0, Optional ByVal vintEnd As Integer = 0, Optional ByVal vblnCompareBinary As Boolean = True) As Integer
        Dim intCount As Integer = 0
        Dim intPos As Integer
        Dim intEnd As Integer

        If String.IsNullOrEmpty(vstrText) OrElse String.IsNullOrEmpty(vstrFind) Then Return 0
        ' intEnd is exclusive: a match is counted only if it ends before vintEnd. A value of 0 or
        ' less means past the last character.
        intEnd = If(vintEnd <= 0, vstrText.Length + 1, MinInt(vintEnd, vstrText.Length + 1))
        ' A start of 0 or below means the first character.
        intPos = MaxInt(vintStart, 1)
        Do
            intPos = InStr(intPos, vstrText, vstrFind, If(vblnCompareBinary, CompareMethod.Binary, CompareMethod.Text))
            ' Example: "abcabc", "bc", end 5. The match at 2 ends at 3 and counts. The next match,
            ' at 5, would reach 6, so the loop stops with 1.
            If intPos = 0 OrElse intPos + vstrFind.Length > intEnd Then Exit Do
            intCount += 1
            ' Skipping the whole match prevents overlap: "aaaa" with "aa" counts 2, not 3.
            intPos += vstrFind.Length
        Loop While intPos <= vstrText.Length
        Return intCount
    End Function

    ''' <summary>
    ''' Der Text ohne die Zeichen von vintFrom bis vintTo (1-basiert, beide eingeschlossen).
    ''' </summary>
    Friend Function StrWithoutMid(ByVal vstrText As String, ByVal vintFrom As Integer, ByVal vintTo As Integer) As String
        If String.IsNullOrEmpty(vstrText) Then Return ""
        ' Positions below 1 become 1. A range that is empty or starts after the text leaves the
        ' text unchanged.
        vintFrom = MaxInt(vintFrom, 1)
        If vintTo < vintFrom OrElse vintFrom > vstrText.Length Then Return vstrText
        ' "abcdef", 2, 4 gives "a" & "ef" = "aef". A vintTo past the end removes the rest, because
        ' Mid then returns "".
        Return Left(vstrText, vintFrom - 1) & Mid(vstrText, vintTo + 1)
    End Function

    ''' <summary>
    ''' Fügt vstrInsert vor der (1-basierten) Stelle vintPos ein.
    ''' </summary>
    Friend Function StrInsert(ByVal vstrText As String, ByVal vstrInsert As String, ByVal vintPos As Integer) As String
        If vstrText Is Nothing Then vstrText = ""
        ' The 1-based position is clamped to a 0-based index from 0 to Length. Inserting "X" at
        ' position 2 in "abc" gives "aXbc"; position 0 or below inserts in front, and a position
        ' beyond the end appends.
        Return vstrText.Insert(MinMaxInt(vintPos - 1, 0, vstrText.Length), If(vstrInsert, ""))
    End Function

    ''' <summary>
    ''' Entfernt vstrEnd am Textende, so oft es dort steht.
    ''' </summary>
    Friend Function RemoveStrEnd(ByVal vstrText As String, ByVal vstrEnd As String, Optional ByVal vblnCompareBinary As Boolean = True) As String
        If String.IsNullOrEmpty(vstrText) Then Return ""
        If String.IsNullOrEmpty(vstrEnd) Then Return vstrText
        ' Repeats for endings that occur several times: "a;;;" with ";" becomes "a".
        Do While StrEndsWith(vstrText, vstrEnd, vblnCompareBinary)
            vstrText = vstrText.Substring(0, vstrText.Length - vstrEnd.Length)
        Loop
        Return vstrText
    End Function

    ''' <summary>
    ''' Gibt den Text bis zum ersten vstrSep zurück und lässt in rstrText den Rest danach stehen.
    ''' Ohne vstrSep wird der ganze Text zurückgegeben und rstrText geleert.
    ''' </summary>
    Friend Function NextStr(ByRef rstrText As String, ByVal vstrSep As String) As String
        Dim intPos As Integer
        Dim strResult As String

        ' Nothing or empty text gives "" and also turns rstrText into "" rather than Nothing.
        If String.IsNullOrEmpty(rstrText) Then rstrText = "" : Return ""
        ' An empty separator counts as not found, so the whole text is returned.
        intPos = If(String.IsNullOrEmpty(vstrSep), 0, InStr(rstrText, vstrSep, CompareMethod.Binary))
        If intPos = 0 Then
            strResult = rstrText
            rstrText = ""
        Else
            strResult = Left(rstrText, intPos - 1)
            ' Repeated calls split a list field by field: "a,b,c" gives "a" and leaves "b,c". A
            ' leading separator gives an empty field first. After a trailing separator rstrText is
            ' empty, which looks the same as the end of the list.
            rstrText = Mid(rstrText, intPos + vstrSep.Length)
        End If
        Return strResult
    End Function

    ''' <summary>
    ''' Sucht ab vintStart den am frühesten stehenden der Trenner vastrSep; rintPos erhält seine
    ''' Stelle (0: keiner gefunden, dann ist das Ergebnis "").
    ''' </summary>
    Friend Function FirstInstr(ByVal vintStart As Integer, ByVal vstrText As String, ByVal vastrSep() As String, ByRef rintPos As Integer) As String
        Dim strResult As String = ""
        Dim intPos As Integer

        rintPos = 0
        If String.IsNullOrEmpty(vstrText) OrElse vastrSep Is Nothing Then Return ""
        ' A start below 1 becomes 1; a start past the end finds nothing.
        vintStart = MaxInt(vintStart, 1)
        If vintStart > vstrText.Length Then Return ""
        For Each strSep As String In vastrSep
            If String.IsNullOrEmpty(strSep) Then Continue For
            ' Each separator is searched from vintStart, and the earliest position is kept. For
            ' example, "a;b,c" with {",", ";"} gives ";" at 2, and in "x--y" with {"-", "--"} both
            ' start at 2, so "--" wins.
            intPos = InStr(vintStart, vstrText, strSep, CompareMethod.Binary)
            ' Bei gleicher Stelle gewinnt der längere Trenner.
            If intPos > 0 AndAlso (rintPos = 0 OrElse intPos < rintPos OrElse (intPos = rintPos AndAlso strSep.Length > strResult.Length)) Then
                rintPos = intPos
                strResult = strSep
            End If
        Next
        Return strResult
    End Function

    Friend Function FirstInstr(ByVal vstrText As String, ByVal vastrSep() As String, ByRef rintPos As Integer) As String
        Return FirstInstr(1, vstrText, vastrSep, rintPos)
    End Function

    ''' <summary>
    ''' Wie FirstInstr, aber rückwärts ab vintStart: der am spätesten stehende Trenner.
    ''' </summary>
    Friend Function FirstInstrRev(ByVal vstrText As String, ByVal vastrSep() As String, ByVal vintStart As Integer, ByRef rintPos As Integer) As String
        Dim strResult As String = ""
        Dim intPos As Integer

        rintPos = 0
        If String.IsNullOrEmpty(vstrText) OrElse vastrSep Is Nothing Then Return ""
        ' The start is clamped into the text, so a value past the end searches from the last
        ' character.
        vintStart = MinMaxInt(vintStart, 1, vstrText.Length)
        For Each strSep As String In vastrSep
            If String.IsNullOrEmpty(strSep) Then Continue For
            intPos = InStrRev(vstrText, strSep, vintStart, CompareMethod.Binary)
            ' Only a strictly later position replaces the kept one. For separators at the same
            ' position the first in the array wins, whereas FirstInstr prefers the longer one.
            If intPos > rintPos Then
                rintPos = intPos
                strResult = strSep
            End If
        Next
        Return strResult
    End Function

    ''' <summary>
    ''' Ob an der Stelle vintPos ein vstrTag geöffnet und noch nicht mit vstrTagE geschlossen ist
    ''' und das nächste vstrTagE vor dem nächsten vstrTag folgt.
    ''' </summary>
    Friend Function TagsEmbracePos(ByVal vstrText As String, ByVal vintPos As Integer, ByVal vstrTag As String, ByVal vstrTagE As String) As Boolean
        Dim intStartTag As Integer
        Dim intEndTagBefore As Integer
        Dim intStartTagE As Integer
        Dim intNextTag As Integer

        If String.IsNullOrEmpty(vstrText) OrElse vintPos < 1 OrElse vintPos > vstrText.Length Then Return False
        ' The nearest opening tag at or before vintPos; if there is none, the position is not
        ' inside any tag pair.
        intStartTag = InStrRev(vstrText, vstrTag, vintPos)
        If intStartTag = 0 Then Return False
        intEndTagBefore = InStrRev(vstrText, vstrTagE, vintPos)
        ' A closing tag after that opening tag but still before vintPos means the pair has already
        ' ended.
        If intEndTagBefore > intStartTag Then Return False
        intStartTagE = InStr(vintPos, vstrText, vstrTagE)
        If intStartTagE = 0 Then Return False
        ' The search starts after vintPos, so an opening tag that begins exactly at vintPos does
        ' not count as the next one.
        intNextTag = InStr(vintPos + 1, vstrText, vstrTag)
        ' Example: "a<b>xy</b>" with "<b>" and "</b>" at position 6 ("y"). The opening tag is at 2
        ' with no closing tag before 6, the closing tag is at 7, and no opening tag follows, so
        ' the result is True.
        Return intNextTag = 0 OrElse intNextTag > intStartTagE
    End Function

    Friend Function StrConsistsOfChars(ByVal vstrText As String, ByVal vstrChars As String) As Boolean
        ' Empty text gives False, so "" does not count as a string of digits.
        If String.IsNullOrEmpty(vstrText) Then Return False
        For Each chr As Char In vstrText
            ' Each character is looked up in vstrChars, and one character outside it is enough for
            ' False.
            If vstrChars.IndexOf(chr) < 0 Then Return False
        Next
        Return True
    End Function

    Friend Function StrConsistsOfDigits(ByVal vstrText As String) As Boolean
        Return StrConsistsOfChars(vstrText, "0123456789")
    End Function

    Friend Function StrContainsDigits(ByVal vstrText As String) As Boolean
        Return Not String.IsNullOrEmpty(vstrText) AndAlso vstrText.IndexOfAny("0123456789".ToCharArray()) >= 0
    End Function

    Friend Function StrIsInt(ByVal vstrText As String) As Boolean
        Dim intValue As Integer
        ' Unlike DataInt, nothing is trimmed and only a sign is allowed: "-5" and "+5" pass, while
        ' " 5" and "5.0" fail.
        Return Integer.TryParse(vstrText, NumberStyles.AllowLeadingSign, mciData, intValue)
    End Function

    Friend Function StrArrayContains(ByVal vastrArray() As String, ByVal vstrText As String, ByVal vcmpMethod As CompareMethod) As Boolean
        If vastrArray Is Nothing Then Return False
        For Each strItem As String In vastrArray
            ' CompareMethod.Text ignores case, while Binary compares code units exactly; the first
            ' equal item ends the search.
            If StrComp(strItem, vstrText, vcmpMethod) = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Anzahl gleicher Zeichen vchr am Textanfang bzw. am Textende.
    ''' </summary>
    Friend Function CharCountLeft(ByVal vstrText As String, ByVal vchr As Char) As Integer
        If String.IsNullOrEmpty(vstrText) Then Return 0
        ' TrimStart removes the whole run of vchr, and the length difference is the count: "---x"
        ' with "-" gives 3, and "---" gives 3 as well.
        Return vstrText.Length - vstrText.TrimStart(vchr).Length
    End Function

    Friend Function CharCountRight(ByVal vstrText As String, ByVal vchr As Char) As Integer
        If String.IsNullOrEmpty(vstrText) Then Return 0
        ' Same as CharCountLeft, counted from the end with TrimEnd.
        Return vstrText.Length - vstrText.TrimEnd(vchr).Length
    End Function

    ''' <summary>
    ''' Bringt rstrText auf die feste Länge vintLength (die feste Länge alter Datensätze): rechts
    ''' mit Leerzeichen aufgefüllt oder abgeschnitten, wie eine Zeichenkette fester Länge.
    ''' </summary>
    Friend Sub FixedLenStrInit(ByRef rstrText As String, ByVal vintLength As Integer)
        ' Appending vintLength spaces before cutting covers any shorter text: "ab" with 4 gives
        ' "ab  ", and "abcdef" gives "abcd". Nothing becomes all spaces.
        rstrText = Left(rstrText & Space(vintLength), vintLength)
    End Sub

    Friend Function Base64OfByteArray(ByVal vbytData() As Byte) As String
        ' Nothing gives "", and an empty array also gives "".
        If vbytData Is Nothing Then Return ""
        Return Convert.ToBase64String(vbytData)
    End Function

    ''' <summary>
    ''' Ungültiger Text ergibt mit vblnNothingOnError Nothing, sonst eine FormatException.
    ''' </summary>
    Friend Function ByteArrayOfBase64(ByVal vstrBase64 As String, ByVal vblnNothingOnError As Boolean) As Byte()
        Try
            ' When vblnNothingOnError is False, the filter lets the FormatException pass to the
            ' caller unchanged.
            Return Convert.FromBase64String(vstrBase64)
        Catch ex As FormatException When vblnNothingOnError
            Return Nothing
        End Try
    End Function

#End Region

#Region "Zeichen"

    ''' <summary>
    ''' Zeichen und Codes der alten ANSI-Codepage 1252, in der die Dateien früherer Versionen stehen.
    ''' </summary>
    Private ReadOnly mencOld As Encoding = Encoding.GetEncoding(1252)

    Friend Function ChrO(ByVal vintCode As Integer) As String
        ' Only the low byte of the code is used, so 321 gives the same character as 65 ("A"). That
        ' byte is decoded with codepage 1252.
        Return mencOld.GetString(New Byte() {CByte(vintCode And &HFF)})
    End Function

    Friend Function AscO(ByVal vstrChar As String) As Integer
        If String.IsNullOrEmpty(vstrChar) Then Return 0
        ' Only the first character counts: it is encoded with codepage 1252 and the first byte is
        ' returned. Codes 0 to 127 match ASCII. Empty text gives 0, the same as character 0.
        Return mencOld.GetBytes(vstrChar.Substring(0, 1))(0)
    End Function

    Friend Function AscO(ByVal vchr As Char) As Integer
        Return AscO(CStr(vchr))
    End Function

    Friend Function SecureAscO(ByVal vstrChar As String, Optional ByVal vintErrorVal As Integer = 0) As Integer
        ' Lets callers tell empty text from character 0, which AscO reports alike as 0.
        If String.IsNullOrEmpty(vstrChar) Then Return vintErrorVal
        Return AscO(vstrChar)
    End Function

    Friend Function SecureAscW(ByVal vstrChar As String, ByVal vintErrorVal As Integer) As Integer
        ' AscW reads the first UTF-16 unit of the text.
        If String.IsNullOrEmpty(vstrChar) Then Return vintErrorVal
        Return AscW(vstrChar)
    End Function

    ''' <summary>
    ''' Liest einen Text, dessen Zeichen Codes der Codepage 1252 sind (0 bis 255), als Unicode.
    ''' </summary>
    Friend Function ChrWOfAscO(ByVal vstrText As String) As String
        Dim stb As New StringBuilder()
        If String.IsNullOrEmpty(vstrText) Then Return ""
        For Each chr As Char In vstrText
            ' Each character up to 255 is taken as a codepage 1252 byte and decoded. Characters 0
            ' to 127 come out unchanged, and characters above 255 are kept as they are.
            If AscW(chr) <= 255 Then stb.Append(ChrO(AscW(chr))) Else stb.Append(chr)
        Next
        Return stb.ToString()
    End Function

    ''' <summary>
    ''' Ein Zeichen, das (wie ein Akzent) mit dem vorigen verbunden wird.
    ''' </summary>
    Friend Function CharIsDiacritical(ByVal vchr As Char) As Boolean
        ' Combining marks such as U+0301, the combining acute accent, are nonspacing marks and
        ' count. A precomposed letter such as "é" does not.
        Select Case Char.GetUnicodeCategory(vchr)
            Case UnicodeCategory.NonSpacingMark, UnicodeCategory.SpacingCombiningMark, UnicodeCategory.EnclosingMark
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Hebräische und arabische Schrift (U+0590 bis U+08FF, Präsentationsformen).
    ''' </summary>
    Friend Function CharIsRightToLeft(ByVal vchr As Char) As Boolean
        Dim intCode As Integer = AscW(vchr)
        ' A Char is one UTF-16 unit, so characters beyond the basic plane, stored as surrogate
        ' pairs, give False.
        Return (intCode >= &H590 AndAlso intCode <= &H8FF) OrElse (intCode >= &HFB1D AndAlso intCode <= &HFDFF) OrElse (intCode >= &HFE70 AndAlso intCode <= &HFEFF)
    End Function

    ''' <summary>
    ''' Chinesische, japanische und koreanische Schriftzeichen.
    ''' </summary>
    Friend Function CharIsEastAsian(ByVal vchr As Char) As Boolean
        Dim intCode As Integer = AscW(vchr)
        ' The ranges are Hangul Jamo, the CJK radicals through the Yi blocks, Hangul syllables,
        ' CJK compatibility ideographs and halfwidth/fullwidth forms. Surrogate halves lie outside
        ' all of them, so ideographs beyond the basic plane give False.
        Return (intCode >= &H1100 AndAlso intCode <= &H11FF) OrElse (intCode >= &H2E80 AndAlso intCode <= &HA4CF) OrElse (intCode >= &HAC00 AndAlso intCode <= &HD7AF) OrElse (intCode >= &HF900 AndAlso intCode <= &HFAFF) OrElse (intCode >= &HFF00 AndAlso intCode <= &HFFEF)
    End Function

#End Region

#Region "Geräte"

    ''' <summary>
    ''' Ob ein Bild für das Schneidegerät gezeichnet wird: nur dann übergeht das Maximieren der
    ''' Amplitude die Einschwingzeit der Aufnahme.
    ''' </summary>
    Friend Function DeviceAllowsMaximization(ByVal vblnCalledForDevice As Boolean) As Boolean
        Return vblnCalledForDevice
    End Function

#End Region

#Region "Bilder"

    ''' <summary>
    ''' Anteil der verschiedenen Farben an den Bildpunkten (0 bis 1); gezählt wird nur bis
    ''' vlngMaxColors Farben, dann ist das Ergebnis 1.
    ''' </summary>
    Friend Function BitmapColorQuota(ByVal vbmp As Bitmap, ByVal vlngMaxColors As Long) As Double
        Dim hsColors As New HashSet(Of Integer)
        ' Widening to Long before multiplying keeps large image sizes from overflowing Integer.
        Dim lngPixels As Long = CLng(vbmp.Width) * vbmp.Height
        Dim x As Integer, y As Integer

        ' An image without pixels gives 0.
        If lngPixels = 0 Then Return 0
        For y = 0 To vbmp.Height - 1
            For x = 0 To vbmp.Width - 1
                ' ARGB values are counted, so pixels that differ only in alpha are different
                ' colors.
                hsColors.Add(vbmp.GetPixel(x, y).ToArgb())
                ' Counting stops as soon as vlngMaxColors colors have been seen, which also bounds
                ' the size of the set.
                If hsColors.Count >= vlngMaxColors Then Return 1
            Next x
        Next y
        ' Divides by the smaller of pixel count and limit. A 10×10 image with 4 colors gives 4 /
        ' 100 = 0.04 with limit 1000, and 4 / 50 = 0.08 with limit 50.
        Return hsColors.Count / MinDbl(lngPixels, vlngMaxColors)
    End Function

#End Region

#Region "Zufall"

    ''' <summary>
    ''' Zufallszahl von vintMin bis vintMax, beide eingeschlossen.
    ''' </summary>
    Friend Function RndInt(ByVal vintMin As Integer, ByVal vintMax As Integer) As Integer
        ' Swapped bounds are put in order, so RndInt(6, 1) works like RndInt(1, 6).
        If vintMax < vintMin Then SwapInt(vintMin, vintMax)
        ' NextDouble is below 1, so Floor can reach vintMax but not go past it. For 1 to 6, 0.999
        ' gives 5.994 + 1 = 6.994, which floors to 6. The width is computed as Double, so vintMax
        ' - vintMin + 1 cannot overflow Integer.
        Return CInt(Math.Floor(mRandom.NextDouble() * (CDbl(vintMax) - vintMin + 1) + vintMin))
    End Function

    ''' <summary>
    ''' Eine zufällige positive Zahl, z.B. als Kennung.
    ''' </summary>
    Friend Function RndInt() As Integer
        ' The upper bound of Random.Next is exclusive, so results run from 1 to Integer.MaxValue -
        ' 1 and are never 0.
        Return mRandom.Next(1, Integer.MaxValue)
    End Function

    Friend Function RndSng(ByVal vsngMin As Single, ByVal vsngMax As Single) As Single
        ' Same range rule as RndDbl, narrowed to Single afterwards.
        Return CSng(RndDbl(vsngMin, vsngMax))
    End Function

    Friend Function RndDbl(ByVal vdblMin As Double, ByVal vdblMax As Double) As Double
        ' vdblMax itself is never returned, because NextDouble is below 1. With vdblMin above
        ' vdblMax the result lies between the two, again excluding vdblMax.
        Return vdblMin + mRandom.NextDouble() * (vdblMax - vdblMin)
    End Function

    ''' <summary>
    ''' True mit der Wahrscheinlichkeit vsngProbTrue (0 bis 1).
    ''' </summary>
    Friend Function RndBool(ByVal vsngProbTrue As Single) As Boolean
        ' NextDouble lies in [0, 1), so a probability of 0 or below never gives True and 1 or
        ' above always does.
        Return mRandom.NextDouble() < vsngProbTrue
    End Function

#End Region

#Region "Schriften"

    ''' <summary>
    ''' Eine neue Schrift, die nicht scheitert: hat die Schrift den Stil nicht, wird er schrittweise
    ''' vereinfacht; eine Größe unter 1 wird 1.
    ''' </summary>
    Friend Function NewSecureFont(ByVal vstrFamily As String, ByVal vsngSize As Single, Optional ByVal veStyle As FontStyle = FontStyle.Regular, Optional ByVal veUnit As GraphicsUnit = GraphicsUnit.Point, Optional ByVal vbytCharSet As Byte = 1) As Font
        ' Sizes below 1, including 0 and negative ones, become 1 because Font rejects a size of 0
        ' or less.
        vsngSize = MaxSng(vsngSize, 1)
        Try
            ' Only ArgumentException is caught, which Font raises when the family lacks the
            ' requested style. Other errors still reach the caller.
            Return New Font(vstrFamily, vsngSize, veStyle, veUnit, vbytCharSet)
        Catch ex As ArgumentException
        End Try
        ' Fallback styles are tried in this order, and underline and strikeout from veStyle are
        ' dropped here. A family that offers only bold fails Regular and comes back as Bold.
        For Each eStyle As FontStyle In New FontStyle() {FontStyle.Regular, FontStyle.Bold, FontStyle.Italic, FontStyle.Bold Or FontStyle.Italic}
            Try
                Return New Font(vstrFamily, vsngSize, eStyle, veUnit, vbytCharSet)
            Catch ex As ArgumentException
            End Try
        Next
        ' If no style works, the generic sans-serif family is used with the requested style.
        Return New Font(FontFamily.GenericSansSerif, vsngSize, veStyle, veUnit, vbytCharSet)
    End Function

    Friend Function NewSecureFont(ByVal vfnt As Font, ByVal veStyle As FontStyle) As Font
        ' Keeps the family, size, unit and character set of vfnt and changes only the style.
        Return NewSecureFont(vfnt.FontFamily.Name, vfnt.Size, veStyle, vfnt.Unit, vfnt.GdiCharSet)
    End Function

    Friend Function NewSecureFont(ByVal vfnt As Font, ByVal vsngSize As Single) As Font
        ' Keeps the family, style, unit and character set of vfnt and changes only the size.
        Return NewSecureFont(vfnt.FontFamily.Name, vsngSize, vfnt.Style, vfnt.Unit, vfnt.GdiCharSet)
    End Function

    ''' <summary>
    ''' Ob sich zwei Schriften in Name, Größe oder Stil unterscheiden; mit vblnIgnoreSize zählt die
    ''' Größe nicht. Nothing unterscheidet sich von jeder Schrift außer Nothing.
    ''' </summary>
    Friend Function FontsDiffer(ByVal vfnt1 As Font, ByVal vfnt2 As Font, ByVal vblnIgnoreSize As Boolean) As Boolean
        ' Exactly one Nothing means a difference, while two mean none.
        If vfnt1 Is Nothing OrElse vfnt2 Is Nothing Then Return Not (vfnt1 Is Nothing AndAlso vfnt2 Is Nothing)
        If vfnt1.Name <> vfnt2.Name OrElse vfnt1.Style <> vfnt2.Style Then Return True
        ' Sizes are compared in points, so equal sizes given in different units count as the same.
        ' The comparison is exact, with no tolerance.
        Return Not vblnIgnoreSize AndAlso (vfnt1.SizeInPoints <> vfnt2.SizeInPoints)
    End Function

    Friend Function FontStyleOfBln(ByVal vblnBold As Boolean, ByVal vblnItalic As Boolean, ByVal vblnUnderline As Boolean, ByVal vblnStrikeout As Boolean) As FontStyle
        ' All flags False gives Regular, and each True flag is added with Or.
        Dim eStyle As FontStyle = FontStyle.Regular
        If vblnBold Then eStyle = eStyle Or FontStyle.Bold
        If vblnItalic Then eStyle = eStyle Or FontStyle.Italic
        If vblnUnderline Then eStyle = eStyle Or FontStyle.Underline
        If vblnStrikeout Then eStyle = eStyle Or FontStyle.Strikeout
        Return eStyle
    End Function

#End Region

End Module
