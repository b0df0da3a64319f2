''' <summary>
''' Remembers where the last match was found, so the next search can continue behind it.
''' </summary>
Friend Class clsSearchResultPos

    ' Speichert die Position eines gefundenen Suchtextes.

    Private mArgs As clsSearchArgs
    Private mintVocID As Integer
    Private mintLang As Integer
    Private mintSearchPosID As Integer  ' Fortlaufende Nummer des gefundenen Suchtexts 
    '   in der Richtung der Suche. Anhand dieser Nummer lässt sich
    '   erkennen, daß das nächst-nähere Ergebnis angefordert wird.

    Friend Sub New(ByVal vArgs As clsSearchArgs, ByVal vintVocID As Integer, _
         ByVal vintLang As Integer, ByVal vintSearchPosID As Integer)

        ' Keeps its own copy, so later changes to vArgs do not change the stored options.
        mArgs = New clsSearchArgs(vArgs)
        mintVocID = vintVocID
        mintLang = vintLang
        mintSearchPosID = vintSearchPosID

    End Sub

    Friend Sub Clear()
        mArgs = Nothing
        mintVocID = 0
        mintLang = 0
        mintSearchPosID = 0
    End Sub

    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            ' A zero in any field counts as no stored position.
            Return ((mArgs Is Nothing) Or (mintVocID = 0) Or _
                (mintLang = 0) Or (mintSearchPosID = 0))
        End Get
    End Property

    Friend Function IsOutdated(ByVal vArgs As clsSearchArgs, ByVal vintCurVocID As Integer) As Boolean

        ' Liefert, ob das vorliegende 'match' nicht mit den aktuellen
        ' Suchargumenten und der aktuellen Vokabel gefunden wurde.

        If mintVocID = vintCurVocID AndAlso mArgs.IsSimilarTo(vArgs) Then
            Return False
        Else
            Return True
        End If
    End Function

    Friend ReadOnly Property Lang() As Integer
        Get
            Return mintLang
        End Get
    End Property

    Friend ReadOnly Property SearchPosID() As Integer
        Get
            Return mintSearchPosID
        End Get
    End Property

End Class
