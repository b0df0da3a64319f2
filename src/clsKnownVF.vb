''' <summary>
''' Keeps a shared, fixed catalog of known vocabulary files and lets callers pick a filtered subset
''' of it by program version, plus optionally by file type, product or publisher and lemma language.
''' The shared constructor registers each entry through Add, and AddProduct attaches a further
''' product and version range to whichever entry was added just before it, so registration order
''' decides which entry owns a range. Each instance constructor scans the catalog once and copies
''' every entry accepted by a Matches overload into its own 1-based selection array. clsKnownVF
''' describes one file: its levels, its names, and which data rows belong to each level.
''' clsKnownVFProduct holds one product with its derived publisher and inclusive version range.
''' </summary>
Friend Class clsKnownVFs
    ''' <summary>
    ''' Shared catalog, used from index 1 to mintNKnownVF; index 0 stays unused and slots past the
    ''' count are spare capacity.
    ''' </summary>
    Private Shared mKnownVF() As clsKnownVF
    ''' <summary>
    ''' Number of catalog entries registered so far; AddProduct relies on it to find the latest
    ''' entry.
    ''' </summary>
    Private Shared mintNKnownVF As Integer
    ''' <summary>
    ''' Current upper bound of mKnownVF, raised by Add when the count passes it.
    ''' </summary>
    Private Shared mintMKnownVF As Integer

    ''' <summary>
    ''' Friend so callers read it directly; only slots up to Count hold entries, and the array stays
    ''' Nothing when no catalog entry matched.
    ''' </summary>
    Friend mSelKnownVF() As clsKnownVF '1 to mintNSelKnownVF
    Private mintNSelKnownVF As Integer
    ''' <summary>
    ''' Current upper bound of mSelKnownVF, grown by AddToSel the same way as the catalog.
    ''' </summary>
    Private mintMSelKnownVF As Integer

    ''' <summary>
    ''' Runs once before the class is first used, so every instance filters the same catalog. Each
    ''' AddProduct line belongs to the Add directly above it: moving or reordering lines would
    ''' attach a product range to a different file.
    ''' </summary>
    Shared Sub New()
        Add(New clsKnownVF("Deutsch", "Konjugationen", clsKnownVF.menuType.Verbs, clsISOLang.German, clsISOLang.German, 1, clsInstallInfo.menuProduct.ConjDe, genuVersion.V4, genuVersion.V4))

        Add(New clsKnownVF("Englisch", "Grundwortschatz", clsKnownVF.menuType.GruWo, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocEn, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Englisch", "Grundwortschatz 2009", clsKnownVF.menuType.GruWo2009, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocEn, genuVersion.V6, genuVersion.V5))
        Add(New clsKnownVF("Englisch", "Der Englisch-Kurs", clsKnownVF.menuType.NSL, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocEn, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Englisch", "Network", clsKnownVF.menuType.RLW, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocEn, genuVersion.V3, genuVersion.V5))
        Add(New clsKnownVF("Englisch", "Redensarten", clsKnownVF.menuType.Idioms, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocEn, genuVersion.V3, genuVersion.V5))
        Add(New clsKnownVF("Englisch", "Konjugationen", clsKnownVF.menuType.Verbs, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocEn, genuVersion.V4, genuVersion.V5))
        ' Attaches two more product ranges to the English Konjugationen entry, so a product or
        ' publisher filter for either of these products also selects that file.
        AddProduct(New clsKnownVFProduct(clsInstallInfo.menuProduct.VocBu, genuVersion.V4, genuVersion.V5))
        AddProduct(New clsKnownVFProduct(clsInstallInfo.menuProduct.ConjEn, genuVersion.V4, genuVersion.V4))

        Add(New clsKnownVF("Englisch", "Business English", clsKnownVF.menuType.Bu_GruWo, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocBu, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Englisch", "Der Business-English-Kurs", clsKnownVF.menuType.Bu_NSL, clsISOLang.English, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocBu, genuVersion.V3, genuVersion.V5))

        Add(New clsKnownVF("Französisch", "Grundwortschatz", clsKnownVF.menuType.GruWo, clsISOLang.French, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocFr, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Französisch", "Grundwortschatz 2009", clsKnownVF.menuType.GruWo2009, clsISOLang.French, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocFr, genuVersion.V6, genuVersion.V5))
        Add(New clsKnownVF("Französisch", "Der Französisch-Kurs", clsKnownVF.menuType.NSL, clsISOLang.French, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocFr, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Französisch", "Couleurs de France", clsKnownVF.menuType.RLW, clsISOLang.French, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocFr, genuVersion.V3, genuVersion.V5))
        Add(New clsKnownVF("Französisch", "Konjugationen", clsKnownVF.menuType.Verbs, clsISOLang.French, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocFr, genuVersion.V4, genuVersion.V5))
        AddProduct(New clsKnownVFProduct(clsInstallInfo.menuProduct.ConjFr, genuVersion.V4, genuVersion.V4))

        Add(New clsKnownVF("Italienisch", "Grundwortschatz", clsKnownVF.menuType.GruWo, clsISOLang.Italian, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocIt, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Italienisch", "Grundwortschatz 2009", clsKnownVF.menuType.GruWo2009, clsISOLang.Italian, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocIt, genuVersion.V6, genuVersion.V5))
        Add(New clsKnownVF("Italienisch", "Der Italienisch-Kurs", clsKnownVF.menuType.NSL, clsISOLang.Italian, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocIt, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Italienisch", "Allora, andiamo!", clsKnownVF.menuType.RLW, clsISOLang.Italian, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocIt, genuVersion.V3, genuVersion.V5))
        Add(New clsKnownVF("Italienisch", "Konjugationen", clsKnownVF.menuType.Verbs, clsISOLang.Italian, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocIt, genuVersion.V4, genuVersion.V5))
        AddProduct(New clsKnownVFProduct(clsInstallInfo.menuProduct.ConjIt, genuVersion.V4, genuVersion.V4))

        Add(New clsKnownVF("Spanisch", "Grundwortschatz", clsKnownVF.menuType.GruWo, clsISOLang.Spanish, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocSp, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Spanisch", "Grundwortschatz 2009", clsKnownVF.menuType.GruWo2009, clsISOLang.Spanish, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocSp, genuVersion.V6, genuVersion.V5))
        Add(New clsKnownVF("Spanisch", "Der Spanisch-Kurs", clsKnownVF.menuType.NSL, clsISOLang.Spanish, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocSp, genuVersion.V2, genuVersion.V5))
        Add(New clsKnownVF("Spanisch", "El Nuevo Curso", clsKnownVF.menuType.RLW, clsISOLang.Spanish, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocSp, genuVersion.V3, genuVersion.V5))
        Add(New clsKnownVF("Spanisch", "Konjugationen", clsKnownVF.menuType.Verbs, clsISOLang.Spanish, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocSp, genuVersion.V4, genuVersion.V5))
        AddProduct(New clsKnownVFProduct(clsInstallInfo.menuProduct.ConjSp, genuVersion.V4, genuVersion.V4))

        Add(New clsKnownVF("Latein", "Grundwortschatz", clsKnownVF.menuType.GruWo, clsISOLang.Latin, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocLa_WELRONOR, genuVersion.V6, genuVersion.V5))
        Add(New clsKnownVF("Latein", "Konjugationen", clsKnownVF.menuType.Verbs, clsISOLang.Latin, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocLa_WELRONOR, genuVersion.V6, genuVersion.V5))
        AddProduct(New clsKnownVFProduct(clsInstallInfo.menuProduct.ConjLa, genuVersion.V4, genuVersion.V4))

        ' VocTh is the only product PublisherOfProduct maps to BrVR, so this entry and the ones
        ' below it are what a BrVR publisher filter finds.
        Add(New clsKnownVF("Latein", "Compendium Vocabulorum", clsKnownVF.menuType.GruWo, clsISOLang.Latin, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocTh, genuVersion.V2, genuVersion.V5))

        ' The same data is registered under two folder names, each with its own version range, so
        ' the folder that gets selected depends on the version asked for.
        Add(New clsKnownVF("Griechisch", "Rehkopf", clsKnownVF.menuType.GruWo, clsISOLang.OldGreek, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocTh, genuVersion.V2, genuVersion.V3))
        Add(New clsKnownVF("Altgriechisch", "Rehkopf", clsKnownVF.menuType.GruWo, clsISOLang.OldGreek, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocTh, genuVersion.V4, genuVersion.V5))
        Add(New clsKnownVF("Hebräisch", "Stähli", clsKnownVF.menuType.GruWo, clsISOLang.OldHebrew, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocTh, genuVersion.V2, genuVersion.V3))
        Add(New clsKnownVF("Althebräisch", "Stähli", clsKnownVF.menuType.GruWo, clsISOLang.OldHebrew, clsISOLang.German, 1, clsInstallInfo.menuProduct.VocTh, genuVersion.V4, genuVersion.V5))
    End Sub
    ''' <summary>
    ''' Appends at index N+1 and raises the capacity by half when it is full. With CInt rounding
    ''' halves to even, the bound goes 0→2 at the first entry, 2→4 at the third (4.5 rounds to 4)
    ''' and 4→8 at the fifth (7.5 rounds to 8), avoiding a ReDim on every call.
    ''' </summary>
    Private Shared Sub Add(ByVal vNewKnownVF As clsKnownVF)
        mintNKnownVF += 1
        If mintNKnownVF > mintMKnownVF Then
            mintMKnownVF = CInt(mintNKnownVF * 1.5)
            ReDim Preserve mKnownVF(mintMKnownVF)
        End If
        mKnownVF(mintNKnownVF) = vNewKnownVF
    End Sub
    ''' <summary>
    ''' Needs an earlier Add in the shared constructor; it extends the most recently added entry
    ''' instead of creating a new one.
    ''' </summary>
    Private Shared Sub AddProduct(ByVal vNewProduct As clsKnownVFProduct)
        mKnownVF(mintNKnownVF).AddProduct(vNewProduct)
    End Sub

    '--- instance
    Friend Sub New(ByVal veintVersion As genuVersion)
        ' Keeps each catalog entry that has any product range containing the version, in catalog
        ' order.
        For i As Integer = 1 To mintNKnownVF
            If mKnownVF(i).Matches(veintVersion) Then
                AddToSel(mKnownVF(i))
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Chosen by the enum type of the second argument. menuType.None and a Nothing language act as
    ''' wildcards, leaving only the version to restrict the selection.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal veintType As clsKnownVF.menuType, Optional ByVal vISOLang As clsISOLang = Nothing)
        For i As Integer = 1 To mintNKnownVF
            If mKnownVF(i).Matches(veintVersion, veintType, vISOLang) Then
                AddToSel(mKnownVF(i))
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Product and version must be satisfied by the same product range of an entry, not by two
    ''' different ranges.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal veintProduct As clsInstallInfo.menuProduct, Optional ByVal vISOLang As clsISOLang = Nothing)
        For i As Integer = 1 To mintNKnownVF
            If mKnownVF(i).Matches(veintVersion, veintProduct, vISOLang) Then
                AddToSel(mKnownVF(i))
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Publisher is derived from each range's product, so this selects entries by publisher through
    ''' their product ranges.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion, ByVal veintPublisher As clsKnownVFProduct.menuPublisher, Optional ByVal vISOLang As clsISOLang = Nothing)
        For i As Integer = 1 To mintNKnownVF
            If mKnownVF(i).Matches(veintVersion, veintPublisher, vISOLang) Then
                AddToSel(mKnownVF(i))
            End If
        Next i
    End Sub
    ''' <summary>
    ''' Number of selected entries; iterate mSelKnownVF from 1 to this value.
    ''' </summary>
    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNSelKnownVF
        End Get
    End Property
    ''' <summary>
    ''' Same growth scheme as the shared Add, applied to this instance's selection.
    ''' </summary>
    Private Sub AddToSel(ByVal vKnownVF As clsKnownVF)
        mintNSelKnownVF += 1
        If mintNSelKnownVF > mintMSelKnownVF Then
            mintMSelKnownVF = CInt(mintNSelKnownVF * 1.5)
            ReDim Preserve mSelKnownVF(mintMSelKnownVF)
        End If
        mSelKnownVF(mintNSelKnownVF) = vKnownVF
    End Sub
End Class
''' <summary>
''' One known vocabulary file: where it lives, what kind of content it holds, its two languages and
''' the product ranges it is offered under. Its type decides its level count, its naming and the
''' test for which rows belong to a level.
''' </summary>
Friend Class clsKnownVF
    ''' <summary>
    ''' Member names appear verbatim in ShortName through ToString, so renaming a member changes the
    ''' short names produced.
    ''' </summary>
    Friend Enum menuType
        ''' <summary>
        ''' Used as a wildcard by Matches(menuType); no catalog entry has this type.
        ''' </summary>
        None = -1
        GruWo = 0

        Bu_GruWo = 1

        GruWo2009 = 2
        PremGruWo2009 = 3

        NSL = 4
        Bu_NSL = 5

        RLW = 6

        Verbs = 7
        Idioms = 8
    End Enum
    ''' <summary>
    ''' Also the first part of FullName and the key passed to PathInstalledVoc to find the installed
    ''' file.
    ''' </summary>
    Friend mstrFolder As String 'DB-Language
    ''' <summary>
    ''' Base file name; it also serves as the level label in FullName for types without named
    ''' levels.
    ''' </summary>
    Friend mstrFileBase As String
    Friend meintType As menuType
    Friend mISOLang(2) As clsISOLang ' 1, 2
    ''' <summary>
    ''' Selects mISOLang(1) or mISOLang(2) as the lemma language used by Matches(clsISOLang) and
    ''' ShortName; every catalog entry passes 1.
    ''' </summary>
    Friend mintLemmaLang As Integer
    ''' <summary>
    ''' Never empty after construction, because the constructor adds the first product range.
    ''' </summary>
    Friend mProduct() As clsKnownVFProduct '0 to mintNProduct - 1
    Friend mintNProduct As Integer

    Friend Sub New(ByVal vstrFolder As String, ByVal vstrFileBase As String, ByVal veintType As menuType, ByVal vISOLang1 As clsISOLang, ByVal vISOLang2 As clsISOLang, ByVal vintLemmaLang As Integer, ByVal veintProduct As clsInstallInfo.menuProduct, ByVal veintVersionMin As genuVersion, ByVal veintVersionMax As genuVersion)
        mstrFolder = vstrFolder
        mstrFileBase = vstrFileBase
        meintType = veintType
        mISOLang(1) = vISOLang1
        mISOLang(2) = vISOLang2
        mintLemmaLang = vintLemmaLang
        ' The product passed in becomes mProduct(0); later ranges come from AddProduct.
        AddProduct(New clsKnownVFProduct(veintProduct, veintVersionMin, veintVersionMax))
    End Sub
    ''' <summary>
    ''' Grows the array by exactly one slot per call. ReDim to the old count makes the new upper
    ''' bound equal that count: with count 1, the bounds become 0..1, the new item goes to 1 and the
    ''' count becomes 2.
    ''' </summary>
    Friend Sub AddProduct(ByVal vNewProduct As clsKnownVFProduct)
        ReDim Preserve mProduct(mintNProduct)
        mProduct(mintNProduct) = vNewProduct
        mintNProduct += 1
    End Sub
    ''' <summary>
    ''' True when any product range contains the version; product and publisher are ignored.
    ''' </summary>
    Friend Function Matches(ByVal veintVersion As genuVersion) As Boolean
        Matches = False
        For i As Integer = 0 To mintNProduct - 1
            If mProduct(i).Matches(veintVersion) Then
                Matches = True
                Exit For
            End If
        Next i
    End Function
    Friend Function Matches(ByVal vISOLang As clsISOLang) As Boolean
        ' Nothing means no language filter.
        If vISOLang Is Nothing Then Return True
        ' Only the lemma language is compared, never the other language.
        Return mISOLang(mintLemmaLang).IsEqual(vISOLang, True)
    End Function
    Friend Function Matches(ByVal veintType As clsKnownVF.menuType) As Boolean
        If veintType = menuType.None Then Return True
        Return meintType = veintType
    End Function
    Friend Function Matches(ByVal veintVersion As genuVersion, ByVal veintType As clsKnownVF.menuType, Optional ByVal vISOLang As clsISOLang = Nothing) As Boolean
        ' The language and type checks run first, and the product loop runs only when both pass;
        ' that loop works like Matches(version).
        If Not Matches(vISOLang) Then Return False
        If Not Matches(veintType) Then Return False
        Matches = False
        For i As Integer = 0 To mintNProduct - 1
            If mProduct(i).Matches(veintVersion) Then
                Matches = True
                Exit For
            End If
        Next i
    End Function
    Friend Function Matches(ByVal veintVersion As genuVersion, ByVal veintProduct As clsInstallInfo.menuProduct, Optional ByVal vISOLang As clsISOLang = Nothing) As Boolean
        If Not Matches(vISOLang) Then Return False
        Matches = False
        For i As Integer = 0 To mintNProduct - 1
            ' Product and version are tested together per range. An entry offered as product A in
            ' one version range and as product B in another therefore matches B only within B's
            ' range.
            If mProduct(i).Matches(veintVersion, veintProduct) Then
                Matches = True
                Exit For
            End If
        Next i
    End Function
    Friend Function Matches(ByVal veintVersion As genuVersion, ByVal veintPublisher As clsKnownVFProduct.menuPublisher, Optional ByVal vISOLang As clsISOLang = Nothing) As Boolean
        If Not Matches(vISOLang) Then Return False
        Matches = False
        For i As Integer = 0 To mintNProduct - 1
            ' An entry can match a publisher through an added range even when its first product
            ' belongs to the other publisher.
            If mProduct(i).Matches(veintVersion, veintPublisher) Then
                Matches = True
                Exit For
            End If
        Next i
    End Function
    Friend Function PathFile(ByVal vInstallInfo As clsInstallInfo) As String
        ' Joins the installed path for this entry's folder with the base name after
        ' WithSuffixVTCur has applied its suffix.
        Return PathAndFile(vInstallInfo.PathInstalledVoc(mstrFolder), WithSuffixVTCur(mstrFileBase))
    End Function
    Friend Function FullName(ByVal vintILevel As Integer) As String
        Dim strLevel As String
        ' Levels are 1-based. For the two-level types, any value other than 1 picks the second
        ' label.
        Select Case meintType
            Case menuType.GruWo, menuType.GruWo2009
                strLevel = IIfStr(vintILevel = 1, "Basiswortschatz", "Aufbauwortschatz")
            Case menuType.Bu_GruWo
                strLevel = IIfStr(vintILevel = 1, "Business thematisch", "Business situativ")
            Case menuType.RLW
                ' RLW has three levels, so its label puts the base name and the level number into
                ' the Band template instead of using a fixed pair of labels.
                strLevel = Tx("~1, Band ~2", mstrFileBase, DataStr(vintILevel))
            Case Else
                strLevel = mstrFileBase
        End Select

        ' Avoids repeating the folder name. Folder Englisch with base Der Englisch-Kurs returns
        ' Der Englisch-Kurs alone, while Deutsch with Konjugationen gives folder and label joined
        ' by the dash template.
        If InStr(strLevel, mstrFolder) > 0 Then Return strLevel
        Return Tx("~1 - ~2", mstrFolder, strLevel)
    End Function
    Friend Function ShortName(ByVal vintILevel As Integer) As String
        ' Passes the lemma language and this entry's type, so entries with the same language, type
        ' and level share a short name.
        Return ShortName(mISOLang(mintLemmaLang), meintType, vintILevel)
    End Function
    Friend Shared Function ShortName(ByVal vISOLang As clsISOLang, ByVal veintType As clsKnownVF.menuType, ByVal vintILevel As Integer) As String
        'assumes common of the different "Kurse"
        Dim strTypeAndLang As String = vISOLang.CodeUCase(False) & "_" & veintType.ToString
        ' The result is the uppercase language code, an underscore and the type name, followed by
        ' an underscore and the short level only when the type has levels. Bu_GruWo at level 2
        ' gives the code plus _Bu_GruWo_sit; Verbs gives only the code plus _Verbs.
        Dim strLevel As String = LevelNameShort(veintType, vintILevel)

        If String.IsNullOrEmpty(strLevel) Then Return strTypeAndLang

        Return strTypeAndLang & "_" & strLevel
    End Function
    ''' <summary>
    ''' Short counterpart of FullName's level label. It must return empty for exactly the types
    ''' without levels, so that ShortName drops the suffix.
    ''' </summary>
    Private Shared Function LevelNameShort(ByVal veintType As menuType, ByVal vintLevel As Integer) As String
        Select Case veintType
            Case menuType.GruWo, menuType.GruWo2009
                Return DataStr(vintLevel)
            Case menuType.Bu_GruWo
                Return IIfStr(vintLevel = 1, "them", "sit")
            Case menuType.RLW
                Return DataStr(vintLevel)
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Must agree with the level numbers that FullName, LevelNameShort and EntryBelongsToLevel
    ''' handle: two for the word-list types, three for RLW and one for everything else.
    ''' </summary>
    Friend ReadOnly Property LevelCount() As Integer
        Get
            Select Case meintType
                Case menuType.GruWo, menuType.Bu_GruWo, menuType.GruWo2009
                    Return 2
                Case menuType.RLW
                    Return 3
                Case Else
                    Return 1
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Decides whether one data row of vVF belongs to the given 1-based level, using a column value
    ''' or a category caption depending on the type. rCatCont is a cache held by the caller: it is
    ''' built on the first call for the category-based types and reused for later rows. Callers
    ''' should keep the same variable across the rows of one vVF and reset it to Nothing for
    ''' another.
    ''' </summary>
    Friend Function EntryBelongsToLevel(ByVal vdrow As DataRow, ByVal vintLevel As Integer, ByVal vVF As clsVF, ByRef rCatCont As clsCatCont) As Boolean
        'assumes zVoc.bAddedVF to vVF
        Dim lngRefCat As Integer
        Dim strCaption As String
        Dim strBeginningCaption As String
        Select Case meintType
            Case menuType.GruWo
                If mISOLang(1).IsLatin Then
                    ' Double quotes are removed from the column text before CInt, which raises an
                    ' exception if what remains is not numeric.
                    Return CInt(SReplace(ObjStr(vdrow("Wortschatz"), "", ""), """", "", False)) = vintLevel 'Latin is in new pref-format
                Else
                    ' Reads the level through the ID reference column; a missing value defaults to
                    ' 0, which matches no level.
                    Return ObjInt(vdrow.Item(clsVF.IDRefColumn("Wortschatz")), 0, 0) = vintLevel 'still old pref-format
                End If
            Case menuType.GruWo2009
                Return CInt(SReplace(ObjStr(vdrow("Wortschatz"), "", ""), """", "", False)) = vintLevel
            Case menuType.Bu_GruWo
                ' Builds the chapter category container once; later rows reuse it through
                ' rCatCont.
                If rCatCont Is Nothing Then
                    Dim lCats As New clsCats
                    lCats.Calc(vVF)
                    rCatCont = New clsCatCont(vVF, lCats.Cat("Kapitel"))
                End If
                lngRefCat = ObjInt(vdrow.Item(clsVF.IDRefColumn("Kapitel")), 0, 0)
                strCaption = rCatCont.CaptionOfItem(lngRefCat)
                ' Level 1 selects the thematic branch and any other level the situational one,
                ' matched by caption prefix including the trailing backslash.
                strBeginningCaption = IIfStr(vintLevel = 1, "Thematischer Wortschatz\", "Situativer Wortschatz\")
                Return StrBeginsWith(strCaption, strBeginningCaption, True)
            Case menuType.RLW
                ' French RLW levels come from the Lektion category caption, while RLW files in
                ' other languages read the chapter text column directly.
                If mISOLang(1).IsFrench Then
                    If rCatCont Is Nothing Then
                        Dim lCats As New clsCats
                        lCats.Calc(vVF)
                        rCatCont = New clsCatCont(vVF, lCats.Cat("Lektion"))
                    End If
                    lngRefCat = ObjInt(vdrow.Item(clsVF.IDRefColumn("Lektion")), 0, 0)
                    strCaption = rCatCont.CaptionOfItem(lngRefCat)
                    strBeginningCaption = Tx("Couleurs de France ~1\", DataStr(vintLevel))
                    Return StrBeginsWith(strCaption, strBeginningCaption, True)
                Else
                    Dim strKapitel As String = ObjStr(vdrow.Item("Kapitel"), "", "")
                    ' Searches the chapter text for the marker built from the template with the
                    ' level's number, a double quote followed by B, the number and a period, e.g.
                    ' "B2. for level 2.
                    Dim strChapterNumber As String = Tx("""B~1.", DataStr(vintLevel))
                    Return InStr(strKapitel, strChapterNumber) > 0
                End If
            Case Else
                ' Single-level types put every row into level 1 and no row into any other level.
                Return vintLevel = 1
        End Select
    End Function
End Class

''' <summary>
''' One product a file is offered under, with a publisher derived from that product and an inclusive
''' version range.
''' </summary>
Friend Class clsKnownVFProduct
    Friend Enum menuPublisher
        LKG
        BrVR
    End Enum

    Friend meintProduct As clsInstallInfo.menuProduct
    ''' <summary>
    ''' Set only through PublisherOfProduct and never passed in directly.
    ''' </summary>
    Friend meintPublisher As menuPublisher
    Friend meintVersionMin As genuVersion
    Friend meintVersionMax As genuVersion

    Friend Sub New(ByVal veintProduct As clsInstallInfo.menuProduct, ByVal veintVersionMin As genuVersion, ByVal veintVersionMax As genuVersion)
        meintProduct = veintProduct
        meintPublisher = PublisherOfProduct(veintProduct)
        meintVersionMin = veintVersionMin
        meintVersionMax = veintVersionMax
    End Sub
    ''' <summary>
    ''' VocTh is the only product mapped to BrVR; every other product value, including any added to
    ''' the enum later, falls to LKG.
    ''' </summary>
    Friend Shared Function PublisherOfProduct(ByVal veintProduct As clsInstallInfo.menuProduct) As menuPublisher
        Select Case veintProduct
            Case clsInstallInfo.menuProduct.VocTh
                Return menuPublisher.BrVR
            Case Else
                Return menuPublisher.LKG
        End Select
    End Function

    Friend Function Matches(ByVal veintVersion As genuVersion) As Boolean
        ' Both bounds are inclusive, so a range of V4 to V4 matches exactly V4.
        If veintVersion < meintVersionMin Then Return False
        If veintVersion > meintVersionMax Then Return False
        Return True
    End Function

    Friend Function Matches(ByVal veintVersion As genuVersion, ByVal veintProduct As clsInstallInfo.menuProduct) As Boolean
        If Not meintProduct = veintProduct Then Return False
        Return Matches(veintVersion)
    End Function
    Friend Function Matches(ByVal veintVersion As genuVersion, ByVal veintPublisher As clsKnownVFProduct.menuPublisher) As Boolean
        If Not meintPublisher = veintPublisher Then Return False
        Return Matches(veintVersion)
    End Function
End Class
