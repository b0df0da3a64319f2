''' <summary>
''' Holds one accepted answer while clsSpelling.Check rates typed text against it. It keeps the
''' style-free text, group and external-entry flag copied from a clsFillRight. Check fills the
''' per-bit-length ranges into its match tables, the unmatched counts and the score, and moves the
''' usage state on from MayBeUsed.
''' </summary>
Friend Class clsSpellCheckVariant

    Friend mstrText As String
    Friend mintGroup As Integer
    Friend mblnFromExternalEntry As Boolean

    Friend meintUsage As menuUsage
    Friend mintMatchMin(clsSpelling.mintBIT_LEN_MAX) As Integer
    Friend mintMatchMax(clsSpelling.mintBIT_LEN_MAX) As Integer
    Friend mintUnMatched(clsSpelling.mintBIT_LEN_MAX) As Integer
    Friend mshoScore As Short

    Friend Enum menuUsage
        NotUsed = -1
        MayBeUsed = 0
        IsUsed = 1
        WasUsed = 2
    End Enum

    Friend Sub New(ByVal vFillRight As clsFillRight, ByVal vStys As clsStys)

        mstrText = vStys.TextWithoutStyle(vFillRight.mstrText, False, "", TriState.UseDefault)

        mintGroup = vFillRight.mintGroup
        mblnFromExternalEntry = vFillRight.mblnFromExternalEntry

        meintUsage = clsSpellCheckVariant.menuUsage.MayBeUsed
        mshoScore = 0

    End Sub

End Class
