Imports Xunit
Imports Vokabeltrainer

Public Class CryptTests
    ' Stored passwords, licence tables, usage dates and wiki accounts are read back through
    ' DeCrypt; a password check treats "" as "no password stored".
    <Fact>
    Public Sub StoredValuesComeBackAndGarbageReadsAsEmpty()
        For Each t As clsCrypt.menuType In New clsCrypt.menuType() {clsCrypt.menuType.UserPassword, clsCrypt.menuType.LangTable, clsCrypt.menuType.RegistryDate}
            Dim strCode As String = clsCrypt.Crypt(t, "Passwort " & ChrW(0) & "ä€")
            Assert.NotEqual("Passwort " & ChrW(0) & "ä€", strCode)
            Assert.Equal("Passwort " & ChrW(0) & "ä€", clsCrypt.DeCrypt(t, strCode))
            Assert.Equal(strCode.ToLowerInvariant(), strCode)
        Next
        Assert.NotEqual(clsCrypt.Crypt(clsCrypt.menuType.UserPassword, "abc"), clsCrypt.Crypt(clsCrypt.menuType.WikiAccount, "abc"))
        Assert.Equal("", clsCrypt.DeCrypt(clsCrypt.menuType.UserPassword, "abc"))
        Assert.Equal("", clsCrypt.DeCrypt(clsCrypt.menuType.UserPassword, "zzzz"))
    End Sub

    ' The network licence check stays in force: no licence password is made or decoded.
    <Fact>
    Public Sub NoLicencePasswordIsMadeOrDecoded()
        Assert.Equal("", clsCrypt.Crypt(clsCrypt.menuType.Licence_VT4OrHigher, "12345" & ChrW(0) & ChrW(1) & ChrW(0) & ChrW(5)))
        Dim strOther As String = clsCrypt.Crypt(clsCrypt.menuType.LangTable, "12345" & ChrW(0) & ChrW(1) & ChrW(0) & ChrW(5))
        Assert.Equal("", clsCrypt.DeCrypt(clsCrypt.menuType.Licence_VT4OrHigher, strOther))
    End Sub
End Class
