Option Strict On
Option Explicit On

''' <summary>
''' The program's own reversible encoding of values it stores in its files and sends: each
''' character is mixed with a key stream of the value's type and written as four lower-case hex
''' digits, so the result is plain ASCII that files and URLs carry unchanged.
''' DeCrypt(t, Crypt(t, x)) = x; DeCrypt gives "" for text that is no encoding.
''' Network licence passwords (Licence_VT4OrHigher) are issued by the maker in the maker's own
''' scheme, which cannot be had here: no such password is made, and none is decoded.
''' </summary>
Friend Class clsCrypt

    Friend Enum menuType
        LangTable
        Licence_VT4OrHigher
        RegistryDate
        UpdateURL
        UserPassword
        UserCheckString
        WikiAccount
        LicenceToWeb
        SubmitUserStat
    End Enum

    Private Shared Function Key(ByVal veintType As menuType, ByVal vintPos As Integer) As Integer
        Dim lngKey As Long = (CLng(veintType) + 1) * 40503L + CLng(vintPos) * 7919L + CLng(vintPos) * vintPos * 31L
        Return CInt(lngKey And &HFFFFL)
    End Function

    Friend Shared Function Crypt(ByVal veintType As menuType, ByVal vstrText As String) As String
        If veintType = menuType.Licence_VT4OrHigher Then Return ""
        If String.IsNullOrEmpty(vstrText) Then Return ""
        Dim sb As New System.Text.StringBuilder(4 * vstrText.Length)
        For i As Integer = 0 To vstrText.Length - 1
            sb.Append((AscW(vstrText(i)) Xor Key(veintType, i)).ToString("x4"))
        Next
        Return sb.ToString
    End Function

    Friend Shared Function DeCrypt(ByVal veintType As menuType, ByVal vstrCode As String) As String
        If veintType = menuType.Licence_VT4OrHigher Then Return ""
        If String.IsNullOrEmpty(vstrCode) OrElse vstrCode.Length Mod 4 <> 0 Then Return ""
        Dim sb As New System.Text.StringBuilder(vstrCode.Length \ 4)
        Dim intCode As Integer
        For i As Integer = 0 To vstrCode.Length \ 4 - 1
            If Not Integer.TryParse(vstrCode.Substring(4 * i, 4), Globalization.NumberStyles.AllowHexSpecifier, _
                                    Globalization.CultureInfo.InvariantCulture, intCode) Then Return ""
            sb.Append(ChrW(intCode Xor Key(veintType, i)))
        Next
        Return sb.ToString
    End Function

End Class
