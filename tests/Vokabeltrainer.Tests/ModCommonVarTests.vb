Imports System.Drawing
Imports System.Globalization
Imports System.Threading
Imports Xunit
Imports Vokabeltrainer

''' <summary>
''' Checks modCommonVar's shared helpers by the results they must give: placeholder filling,
''' culture-independent stored text, fallbacks for unreadable text, bounds, field splitting and date
''' numbers.
''' </summary>
Public Class ModCommonVarTests

    <Fact>
    Public Sub TxFillsNumberedPlaceholdersAndLeavesMissingOnes()
        Assert.Equal("Seite 3 von 12", modCommonVar.Tx("Seite ~1 von ~2", "3", "12"))
        ' ~10 must not be taken for ~1 followed by "0".
        Assert.Equal("a-j", modCommonVar.Tx("~1-~10", New String() {"a", "b", "c", "d", "e", "f", "g", "h", "i", "j"}))
        ' With one value only ~1 is filled; ~2 has no argument and stays in the text as written.
        Assert.Equal("x ~2", modCommonVar.Tx("~1 ~2", "x"))
    End Sub

    <Theory>
    <InlineData("de-DE")>
    <InlineData("en-US")>
    Public Sub DataRoundTripsWhateverTheCulture(ByVal vstrCulture As String)
        ' The thread culture is restored in Finally, so the other tests keep their own culture
        ' even when an assertion here fails.
        Dim ciOld As CultureInfo = Thread.CurrentThread.CurrentCulture
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo(vstrCulture)
            Dim dtm As New Date(2011, 11, 10, 13, 45, 30, 250)
            ' Each value goes through DataStr and back through its reader; equality under both
            ' de-DE (decimal comma) and en-US (decimal point) shows the round trip does not depend
            ' on the culture.
            Assert.Equal(dtm, modCommonVar.DataDtm(modCommonVar.DataStr(dtm)))
            Assert.Equal(1234.5678!, modCommonVar.DataSng(modCommonVar.DataStr(1234.5678!), 0))
            Assert.Equal(-0.1R, modCommonVar.DataDbl(modCommonVar.DataStr(-0.1R), 0))
            Assert.Equal(-123456, modCommonVar.DataInt(modCommonVar.DataStr(-123456), 0))
            Assert.Equal(True, modCommonVar.DataBln(modCommonVar.DataStr(True)))
            ' A false Boolean is stored as a single character.
            Assert.Equal(1, modCommonVar.DataStr(False).Length)
            Assert.Equal(Color.Black, modCommonVar.DataCol(modCommonVar.DataStr(Color.Black)))
            ' An alpha of 128 must survive too, so the stored colour text keeps all four channels.
            Assert.Equal(Color.FromArgb(128, 1, 2, 3), modCommonVar.DataCol(modCommonVar.DataStr(Color.FromArgb(128, 1, 2, 3))))
            ' The stored text is the same in every culture.
            Assert.Equal("1234.5", modCommonVar.DataStr(1234.5R))
        Finally
            Thread.CurrentThread.CurrentCulture = ciOld
        End Try
    End Sub

    <Fact>
    Public Sub DataReadersFallBackOnUnreadableText()
        ' The second argument is returned for text that is not a number; with none given, empty
        ' text reads as 0.
        Assert.Equal(7, modCommonVar.DataInt("abc", 7))
        Assert.Equal(0, modCommonVar.DataInt(""))
        Assert.Equal(modCommonVar.DtmMinValue(), modCommonVar.DataDtm("kein Datum"))
        ' 7 padded to three digits gives "007".
        Assert.Equal("007", modCommonVar.DataStrDigits(7, 3, True))
    End Sub

    <Fact>
    Public Sub MinMaxKeepsValuesInsideTheirBounds()
        ' Values below the lower bound become that bound, those above the upper bound become the
        ' upper one, and values inside are returned unchanged.
        Assert.Equal(0, modCommonVar.MinMaxInt(-5, 0, 999))
        Assert.Equal(999, modCommonVar.MinMaxInt(1000, 0, 999))
        Assert.Equal(42, modCommonVar.MinMaxInt(42, 0, 999))
        Assert.Equal(100.0!, modCommonVar.MinMaxSng(120.0!, 0, 100))
        Assert.Equal(CShort(1), modCommonVar.MinMaxSho(0, 1, 1000))
    End Sub

    <Fact>
    Public Sub SReplaceIgnoresCaseOnlyWhenAsked()
        ' As in the short dictionary titles: the capitalised form alone, then the lowercase one.
        Dim str As String = modCommonVar.SReplace("Großes Wörterbuch, Taschenwörterbuch", "Wörterbuch", "WB", False)
        ' The first, case-sensitive call changed only "Wörterbuch"; this one turns the lowercase
        ' "wörterbuch" in "Taschenwörterbuch" into "-WB".
        Assert.Equal("Großes WB, Taschen-WB", modCommonVar.SReplace(str, "wörterbuch", "-WB", False))
        ' With True both "ABC" and "abc" match.
        Assert.Equal("x x", modCommonVar.SReplace("ABC abc", "abc", "x", True))
    End Sub

    <Fact>
    Public Sub NextStrConsumesOneFieldPerCall()
        ' NextStr changes str: it returns the text up to the separator and leaves the rest in str,
        ' so three calls empty "12/34/5".
        Dim str As String = "12/34/5"
        Assert.Equal("12", modCommonVar.NextStr(str, "/"))
        Assert.Equal("34", modCommonVar.NextStr(str, "/"))
        Assert.Equal("5", modCommonVar.NextStr(str, "/"))
        Assert.Equal("", str)
    End Sub

    <Fact>
    Public Sub DayNumbersAndOleDatesRoundTrip()
        Dim dtm As New Date(2026, 12, 14)
        ' The day number drops the time of day: 15:00 maps back to midnight of the same date.
        Assert.Equal(dtm, modCommonVar.DtmOfInt(modCommonVar.IntOfDtm(dtm.AddHours(15))))
        ' No date reads as 0, which the results take for "never learned".
        Assert.Equal(0.0!, modCommonVar.SngOfDtm(modCommonVar.DtmMinValue()))
        ' 0 as a date number reads back as DtmMinValue, the reverse of SngOfDtm above.
        Assert.Equal(modCommonVar.DtmMinValue(), Date.FromBinary(modCommonVar.LngOfDateSng(0)))
    End Sub

End Class
