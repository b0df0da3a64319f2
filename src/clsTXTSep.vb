''' <summary>
''' Converts separator text between its on-screen form and the vocabulary storage format. In a
''' TextBox, Tab, Enter and Space appear as the visible characters », ¶ and ·. In the vocabulary
''' format they are the markers [tab] and [par] and a plain space, and square brackets become
''' parentheses. The String constructor reads the storage form into mstrText, ToVocFormat writes it
''' back, and TxtSepKeyPress maps typed keys onto the display characters.
''' </summary>
Friend Class clsTXTSep
    Friend Const mchrTAB_KEY As Char = ">"c
    Friend Const mchrTAB_CAPT As Char = "»"c
    Friend Const mchrENTER_KEY As Char = CChar(Microsoft.VisualBasic.vbCr)
    Friend Const mchrENTER_CAPT As Char = "¶"c
    Friend Const mchrSPACE_KEY As Char = " "c
    Friend Const mchrSPACE_CAPT As Char = "·"c
    Friend Const mchrBR_1_REPLACEMENT As Char = "("c
    Friend Const mchrBR_2_REPLACEMENT As Char = ")"c
    Friend mstrText As String

    Friend Sub New(ByVal txt As TextBox)
        'Übernahme aus TextBox
        mstrText = txt.Text
    End Sub

    Friend Sub New(ByVal vstrVocFormatSepText As String)
        'Text aus Vokabelformat übernehmen
        'Formatierungs-Wildcards wieder zu Sonderzeichen wandeln
        mstrText = SReplace(vstrVocFormatSepText, "[tab]", mchrTAB_CAPT, False)
        mstrText = SReplace(mstrText, "[par]", mchrENTER_CAPT, False)
        mstrText = SReplace(mstrText, mchrSPACE_KEY, mchrSPACE_CAPT, False)
    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsTXTSep)
        mstrText = vSource.mstrText
    End Sub

    Friend Sub Clear()
        mstrText = ""
    End Sub

    Friend Sub Dispose()
        mstrText = Nothing
    End Sub

    Friend Sub ToControl(ByVal txt As TextBox, Optional ByVal vblnCallRefreshIfChanged As Boolean = False)
        'In ein TextBox übernehmen
        If txt.Text <> mstrText Then
            txt.Text = mstrText
            If vblnCallRefreshIfChanged Then txt.Refresh()
        End If
    End Sub

    Friend Function ToVocFormat(ByVal vblnForTextMain As Boolean) As String
        'In Vokabelformat übernehmen
        Dim strText As String

        If mstrText = "" Then Return ""

        strText = mstrText
        ' Brackets are replaced before the markers are inserted; in the opposite order the new
        ' [tab] and [par] would themselves turn into (tab) and (par).
        strText = SReplace(strText, "[", mchrBR_1_REPLACEMENT, False)
        strText = SReplace(strText, "]", mchrBR_2_REPLACEMENT, False)
        If vblnForTextMain Then strText = SReplace(strText, mchrTAB_CAPT, "[tab]", False)
        strText = SReplace(strText, mchrENTER_CAPT, "[par]", False)
        strText = SReplace(strText, mchrSPACE_CAPT, mchrSPACE_KEY, False)

        Return strText

    End Function

    Friend Shared Sub TxtSepKeyPress(ByVal txt As TextBox, ByVal e As KeyPressEventArgs, ByVal vblnDenyInput As Boolean, ByVal vblnForMain As Boolean)
        'Sonderzeichen konvertieren
        If vblnDenyInput Then e.Handled = True

        Select Case e.KeyChar
            Case mchrENTER_KEY : e.KeyChar = mchrENTER_CAPT
            Case mchrSPACE_KEY : e.KeyChar = mchrSPACE_CAPT
            Case mchrTAB_KEY : If vblnForMain Then e.KeyChar = mchrTAB_CAPT
            Case "[" : e.KeyChar = mchrBR_1_REPLACEMENT
            Case "]" : e.KeyChar = mchrBR_2_REPLACEMENT
        End Select

    End Sub

End Class
