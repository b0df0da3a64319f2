''' <summary>
''' Holds one entry of a dictionary scroll list: its key, text, position data and display caption.
''' Each of SetAllXML, SetAllSGML, SetAllEDict and SetAllVF fills every field for one kind of source
''' and resets the caption to empty. CalcCaption must therefore run after each of them before
''' ToString shows anything. CalcCaption builds the caption from the key with the shared KeyCaption
''' of clsDictSearchResult. Clear empties the fields for reuse, while Dispose only drops the three
''' strings.
''' </summary>
Class clsDictScroll
    Friend mstrKEY As String
    Friend mstrSGML As String

    Friend mintIndexEntry As Integer

    Friend mlngReadPos As Long
    Friend mintReadLength As Integer

    Friend mintVocID As Integer

    Friend mstrCaption As String


    Friend mintShowHomNum As Integer

    Friend Sub Clear()
        mstrKEY = ""
        mstrSGML = ""

        mintIndexEntry = 0

        ' -1 marks no file position; only SetAllXML and SetAllSGML store a real one.
        mlngReadPos = -1
        mintReadLength = 0

        mintVocID = 0

        mstrCaption = ""
        mintShowHomNum = 0
    End Sub

    Friend Sub Dispose()
        mstrKEY = Nothing
        mstrSGML = Nothing
        mstrCaption = Nothing
    End Sub

    Friend Sub SetAllXML(ByVal vstrKey As String, ByVal vstrText As String, ByVal vintIndexEntry As Integer, _
                     ByVal vDictEntry As clsIndexDictEntry, ByVal vintDictEntry As Integer)
        mstrKEY = vstrKey
        mstrSGML = vstrText

        mintIndexEntry = vintIndexEntry

        ' Position and length are read from the index entry, so vDictEntry must not be Nothing.
        mlngReadPos = vDictEntry.mintStartPos
        mintReadLength = vDictEntry.mintLength

        mintVocID = vintDictEntry

        mstrCaption = ""
        mintShowHomNum = 0
    End Sub

    Friend Sub SetAllSGML(ByVal vstrKey As String, ByVal vstrText As String, ByVal vlngReadPos As Long)
        mstrKEY = vstrKey
        mstrSGML = vstrText

        mintIndexEntry = 0

        mlngReadPos = vlngReadPos
        mintReadLength = 0

        mintVocID = 0

        mstrCaption = ""
        mintShowHomNum = 0
    End Sub

    Friend Sub SetAllEDict(ByVal vstrKey As String, ByVal vstrText As String)
        mstrKEY = vstrKey
        mstrSGML = vstrText

        mintIndexEntry = 0

        mlngReadPos = -1
        mintReadLength = 0

        mintVocID = 0

        mstrCaption = ""
        mintShowHomNum = 0
    End Sub

    Friend Sub SetAllVF(ByVal vstrKey As String, ByVal vstrText As String, ByVal vintIndexEntry As Integer, _
                          ByVal vintVocID As Integer)
        mstrKEY = vstrKey
        mstrSGML = vstrText

        mintIndexEntry = vintIndexEntry

        mlngReadPos = -1
        mintReadLength = 0

        mintVocID = vintVocID

        mstrCaption = ""
        mintShowHomNum = 0
    End Sub

    Public Overrides Function ToString() As String
        Return mstrCaption
    End Function

    Friend Sub ClearCaption()
        mstrCaption = ""
    End Sub

    Friend Sub CalcCaption(ByVal veintDataType As clsDicts.menuDataType)
        mstrCaption = mstrKEY
        Select Case veintDataType
            Case clsDicts.menuDataType.VF
            ' Apostrophe, middle dot and degree sign are stripped for every type except VF, whose
            ' keys keep them.
            Case Else
                mstrCaption = SReplace(mstrCaption, "'", "", False)
                mstrCaption = SReplace(mstrCaption, "·", "", False)
                mstrCaption = SReplace(mstrCaption, "°", "", False)
        End Select

        ' Passing True means no dash prefix is added and only the sup tags become brackets, so
        ' "a<sup>2</sup>" becomes "a [2]".
        mstrCaption = clsDictSearchResult.KeyCaption(mstrCaption, True)
        If String.IsNullOrEmpty(mstrCaption) Then Exit Sub

        ' An empty caption, or a zero or negative mintShowHomNum, adds no bracketed number.
        If mintShowHomNum <= 0 Then Exit Sub
        mstrCaption &= Tx(" [~1]", CultStr(mintShowHomNum, True))
    End Sub
End Class
