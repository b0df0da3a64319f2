''' <summary>
''' Describes one search hit: its key, whether it matched precisely, a language number and where its
''' text can be found. Each constructor fits one source: a file position with text, a bare key, an
''' index entry that gives position and length, or an index entry with mintVocID. Fields that a
''' constructor does not take stay at -1 or empty. KeyCaption turns the key into display text.
''' </summary>
Friend Class clsDictSearchResult
    Friend mblnPreciseMatch As Boolean
    Friend mstrKey As String

    Friend mintLang As Integer

    Friend mintVocID As Integer
    Friend mintIndexEntry As Integer

    Friend mlngReadPos As Long
    Friend mintReadLength As Integer

    Friend mstrSGML As String

    Friend Sub New(ByVal vstrKey As String, ByVal vblnPreciseMatch As Boolean, ByVal vintLang As Integer, _
                   ByVal vlngReadPos As Long, ByVal vintReadLength As Integer, ByVal vstrSGML As String)
        mstrKey = vstrKey
        mblnPreciseMatch = vblnPreciseMatch

        mintLang = vintLang

        mintVocID = -1
        mintIndexEntry = -1

        mlngReadPos = vlngReadPos
        mintReadLength = vintReadLength

        mstrSGML = vstrSGML
    End Sub

    Friend Sub New(ByVal vstrKey As String, ByVal vblnPreciseMatch As Boolean)
        mstrKey = vstrKey
        mblnPreciseMatch = vblnPreciseMatch

        ' This key-only form fixes the language at 1 and sets every position field to -1.
        mintLang = 1

        mintVocID = -1
        mintIndexEntry = -1

        mlngReadPos = -1
        mintReadLength = -1

        mstrSGML = ""
    End Sub

    Friend Sub New(ByVal vstrKey As String, ByVal vblnPreciseMatch As Boolean, ByVal vintLang As Integer, _
                   ByVal vintIndexEntry As Integer, ByVal vIndexDictEntry As clsIndexDictEntry)
        mstrKey = vstrKey
        mblnPreciseMatch = vblnPreciseMatch

        mintLang = vintLang

        mintVocID = -1
        mintIndexEntry = vintIndexEntry

        ' A missing index entry is reported through UnexpectedCase and then treated like no
        ' position, so both read fields stay at -1.
        If vIndexDictEntry Is Nothing Then
            UnexpectedCase("")
            mlngReadPos = -1
            mintReadLength = -1
        Else
            mlngReadPos = vIndexDictEntry.mintStartPos
            mintReadLength = vIndexDictEntry.mintLength
        End If

        mstrSGML = ""
    End Sub

    Friend Sub New(ByVal vstrKey As String, ByVal vblnPreciseMatch As Boolean, ByVal vintLang As Integer, _
                   ByVal vintIndexEntry As Integer, ByVal vintVocID As Integer)
        mstrKey = vstrKey
        mblnPreciseMatch = vblnPreciseMatch

        mintLang = vintLang

        mintVocID = vintVocID
        mintIndexEntry = vintIndexEntry

        mlngReadPos = -1
        mintReadLength = -1

        mstrSGML = ""
    End Sub

    Friend Shared Function KeyCaption(ByVal vstrKey As String, ByVal vblnPreciseMatch As Boolean) As String
        ' Superscript tags become bracket text, and imprecise matches also get a "-----  " prefix,
        ' so "b<sup>1</sup>" turns into "-----  b [1]".
        vstrKey = SReplace(vstrKey, "<sup>", " [", False)
        vstrKey = SReplace(vstrKey, "</sup>", "]", False)
        If vblnPreciseMatch Then Return vstrKey
        Return "-----  " & vstrKey
    End Function

    Friend Function KeyCaption() As String
        Return KeyCaption(mstrKey, mblnPreciseMatch)
    End Function
End Class
