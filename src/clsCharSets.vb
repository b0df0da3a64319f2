''' <summary>
''' Lists thirteen font character-set codes in a fixed order and converts between a code, its
''' display name and its one-based position. The constructor fills the list once. CboFill adds the
''' names in that order, so combo item k corresponds to position k + 1, which is the numbering
''' GetCode(index) and GetIndex use. Lookups by name or code scan from position 1 and stop at the
''' first match.
''' </summary>
Friend Class clsCharSets
    ' ms-help://MS.VSCC.v90/MS.MSDNVS.v90.de/dv_mmcfunc/html/f638039f-4884-4df5-afaf-d8959eb0f2e5.htm
    '
    Friend Const mbytCHARSET_WESTERN As Byte = 0
    Friend Const mbytCHARSET_SYMBOL As Byte = 2
    Friend Const mbytCHARSET_ARABIC As Byte = 178
    Friend Const mbytCHARSET_BALTIC As Byte = 186
    Friend Const mbytCHARSET_CHINESE_TRAD As Byte = 136
    Friend Const mbytCHARSET_CHINESE_SIMP As Byte = 134
    Friend Const mbytCHARSET_GREEK As Byte = 161
    Friend Const mbytCHARSET_HEBREW As Byte = 177
    Friend Const mbytCHARSET_JAPANESE As Byte = 128
    Friend Const mbytCHARSET_KOREAN As Byte = 129
    Friend Const mbytCHARSET_CYRILLIC As Byte = 204
    Friend Const mbytCHARSET_MIDDLE_EUROP As Byte = 238
    Friend Const mbytCHARSET_TURKISH As Byte = 162
    '
    Private mCharSet() As clsCharSet
    Private mintNCharSet As Integer
    ''' <summary>
    ''' This is the highest allocated index; -1 means no array yet, so the first Add allocates
    ''' indices 0 and 1.
    ''' </summary>
    Private mintMCharSet As Integer = -1
    
    Private Sub ReDimCharSets(ByVal vintNewDim As Integer)
        ' The array only grows and keeps its entries; Add asks for one more slot each time, so
        ' every Add reallocates.
        If vintNewDim > mintMCharSet Then
            mintMCharSet = vintNewDim
            ReDim Preserve mCharSet(mintMCharSet)
        End If
    End Sub
    
    ''' <summary>
    ''' Starting at 0 puts the first Add at index 1, as the 1-based loops and callers expect; the
    ''' order of these calls fixes each set's index.
    ''' </summary>
    Private Sub SetPrefs()
        '
        mintNCharSet = 0
        With Me
            .Add(mbytCHARSET_ARABIC)
            .Add(mbytCHARSET_BALTIC)
            .Add(mbytCHARSET_CHINESE_TRAD)
            .Add(mbytCHARSET_CHINESE_SIMP)
            .Add(mbytCHARSET_GREEK)
            .Add(mbytCHARSET_HEBREW)
            .Add(mbytCHARSET_JAPANESE)
            .Add(mbytCHARSET_KOREAN)
            .Add(mbytCHARSET_CYRILLIC)
            .Add(mbytCHARSET_MIDDLE_EUROP)
            .Add(mbytCHARSET_SYMBOL)
            .Add(mbytCHARSET_TURKISH)
            .Add(mbytCHARSET_WESTERN)
        End With
    End Sub
    
    ''' <summary>
    ''' mintNCharSet is the highest used index; index 0 stays unused, so after the thirteen calls in
    ''' SetPrefs it is 13.
    ''' </summary>
    Private Sub Add(ByVal vbytCode As Byte)
        mintNCharSet = mintNCharSet + 1
        If mintNCharSet > mintMCharSet Then
            ReDimCharSets(mintNCharSet)
        End If
        mCharSet(mintNCharSet) = New clsCharSet(vbytCode)
    End Sub
    
    ''' <summary>
    ''' Clears the box first, so refilling does not duplicate items; each item's position is one
    ''' less than its set position.
    ''' </summary>
    Friend Sub CboFill(ByVal cbo As System.Windows.Forms.ComboBox)
        Dim vbIndex As Integer
        cbo.Items.Clear()
        For vbIndex = 1 To mintNCharSet
            cbo.Items.Add(mCharSet(vbIndex).Name)
        Next vbIndex
    End Sub
    
    ''' <summary>
    ''' For example, GetCode(9) returns 204, the Cyrillic code added ninth, and GetCode(0) is
    ''' clamped to 1 and returns the Arabic code 178.
    ''' </summary>
    Friend Function GetCode(ByVal vintIndex As Integer) As Byte
        ' An index outside 1 to mintNCharSet is clamped to the nearest end instead of raising an
        ' error.
        Return mCharSet(MinMaxInt(vintIndex, 1, mintNCharSet)).mbytCode
    End Function
    
    ''' <summary>
    ''' Returns 0 when no name matches, which is also the western code.
    ''' </summary>
    Friend Function GetCode(ByVal vstrName As String) As Byte
        Dim bytCode As Byte
        Dim intI As Integer
        '
        bytCode = 0
        For intI = 1 To mintNCharSet
            If mCharSet(intI).Name = vstrName Then
                bytCode = mCharSet(intI).mbytCode
                Exit For
            End If
        Next
        '
        Return bytCode
    End Function
    
    ''' <summary>
    ''' Returns an empty string for a code not in the list.
    ''' </summary>
    Friend Function GetName(ByVal vbytCSCode As Byte) As String
        Dim inti As Integer
        Dim strName As String
        '
        strName = ""
        For inti = 1 To mintNCharSet
            ' The thirteen codes added by SetPrefs are distinct, so the first match is the only
            ' one.
            If mCharSet(inti).mbytCode = vbytCSCode Then
                strName = mCharSet(inti).Name
                Exit For
            End If
        Next inti
        '
        Return strName
    End Function
    
    ''' <summary>
    ''' Returns 0 for an unknown code, which is outside the valid positions; for example,
    ''' GetIndex(204) gives 9.
    ''' </summary>
    Friend Function GetIndex(ByVal vbytCSCode As Byte) As Integer
        Dim inti As Integer
        Dim ret As Integer = 0
        '
        For inti = 1 To mintNCharSet
            If mCharSet(inti).mbytCode = vbytCSCode Then
                ret = inti
                Exit For
            End If
        Next inti
        '
        Return ret
    End Function
    
    ''' <summary>
    ''' Every instance builds its own list of thirteen entries.
    ''' </summary>
    Friend Sub New()
        Me.SetPrefs()
    End Sub
End Class

Friend Class clsCharSet
    
    ''' <summary>
    ''' Holds one of the clsCharSets constants, which Name maps to display text.
    ''' </summary>
    Friend mbytCode As Byte
    
    ''' <summary>
    ''' The code is stored without a check, and an unknown code only shows when Name is read.
    ''' </summary>
    Friend Sub New(ByVal vbytCode As Byte)
        mbytCode = vbytCode
    End Sub
    
    ''' <summary>
    ''' A code other than the thirteen constants is passed to UnexpectedCase and yields an empty
    ''' name.
    ''' </summary>
    Friend ReadOnly Property Name() As String
        Get
            Select Case mbytCode
            Case clsCharSets.mbytCHARSET_ARABIC
                Name = Ty("Arabisch§04301§")
            Case clsCharSets.mbytCHARSET_BALTIC
                Name = Ty("Baltisch§04302§")
            Case clsCharSets.mbytCHARSET_CHINESE_TRAD
                Name = Ty("Chinesisch (traditionell)§04303§")
            Case clsCharSets.mbytCHARSET_CHINESE_SIMP
                Name = Ty("Chinesisch (vereinfacht)§04304§")
            Case clsCharSets.mbytCHARSET_GREEK
                Name = Ty("Griechisch§04305§")
            Case clsCharSets.mbytCHARSET_HEBREW
                Name = Ty("Hebräisch§04306§")
            Case clsCharSets.mbytCHARSET_JAPANESE
                Name = Ty("Japanisch§04307§")
            Case clsCharSets.mbytCHARSET_KOREAN
                Name = Ty("Koreanisch§04308§")
            Case clsCharSets.mbytCHARSET_CYRILLIC
                Name = Ty("Kyrillisch§04309§")
            Case clsCharSets.mbytCHARSET_MIDDLE_EUROP
                Name = Ty("Mitteleuropäisch§04310§")
            Case clsCharSets.mbytCHARSET_SYMBOL
                Name = Ty("Symbol§04311§")
            Case clsCharSets.mbytCHARSET_TURKISH
                Name = Ty("Türkisch§04312§")
            Case clsCharSets.mbytCHARSET_WESTERN
                Name = Ty("Western§04313§")
            Case Else
                UnexpectedCase("")
                Name = ""
            End Select
        End Get
    End Property
End Class
