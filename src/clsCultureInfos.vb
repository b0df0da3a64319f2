Option Strict On
Option Explicit On

''' <summary>
''' Maps the languages of the program (ISO 639 codes) and culture IDs to CultureInfos. A code that
''' names no culture of the system gives the invariant culture.
''' </summary>
Friend Class clsCultureInfos

    Private Shared ReadOnly mCultOfISO As New Dictionary(Of String, Globalization.CultureInfo)(StringComparer.OrdinalIgnoreCase)

    Friend Shared ReadOnly Property InvariantCultureInfo() As Globalization.CultureInfo
        Get
            Return Globalization.CultureInfo.InvariantCulture
        End Get
    End Property

    ''' <summary>
    ''' Two-letter codes are looked up directly, three-letter codes through the three-letter names
    ''' of the neutral cultures.
    ''' </summary>
    Friend Shared Function CultInfoOfISO(ByVal vstrISO639 As String) As Globalization.CultureInfo
        Dim cult As Globalization.CultureInfo = Nothing

        If String.IsNullOrEmpty(vstrISO639) Then Return InvariantCultureInfo
        SyncLock mCultOfISO
            If mCultOfISO.TryGetValue(vstrISO639, cult) Then Return cult
            cult = InvariantCultureInfo
            Try
                cult = Globalization.CultureInfo.GetCultureInfo(vstrISO639)
            Catch ex As Exception
                For Each c As Globalization.CultureInfo In Globalization.CultureInfo.GetCultures(Globalization.CultureTypes.NeutralCultures)
                    If String.Equals(c.ThreeLetterISOLanguageName, vstrISO639, StringComparison.OrdinalIgnoreCase) Then
                        cult = c
                        Exit For
                    End If
                Next
            End Try
            mCultOfISO(vstrISO639) = cult
        End SyncLock
        Return cult
    End Function

    ''' <summary>
    ''' Throws for an ID that names no culture; clsCompareInfo falls back to the invariant culture.
    ''' </summary>
    Friend Shared Function CultInfoOfID(ByVal vintCultureID As Integer) As Globalization.CultureInfo
        Return Globalization.CultureInfo.GetCultureInfo(vintCultureID)
    End Function

End Class
