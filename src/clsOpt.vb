' Stores a set of option values in thirteen typed, one-based arrays and converts them to text or
' files and back. A derived class passes the array sizes to the protected constructor. It copies
' its members into the arrays in WriteToArrays and copies them back out in ReadFromArrays. Both
' writers call ClearArrays and then WriteToArrays before emitting anything. Every loader first
' either clears the arrays or fills them from the members, then parses into them, and ends with
' ReadFromArrays when it succeeds. The written layout is two version numbers, the type count, and
' then for each type its element count followed by its values in enum order; ToStringV separates
' fields with one separator character and escapes strings, while Save writes one value per line.
Option Strict On
Option Explicit On

''' <summary>
''' Only usable through a derived class, which must call the protected constructor with its sizes
''' and implement both array transfer methods.
''' </summary>
Friend MustInherit Class clsOpt

    ''' <summary>
    ''' Value arrays per type, shared with derived classes. Values live at indices 1 to the
    ''' configured maximum, and index 0 is never written or read by this class's serializers.
    ''' </summary>
    Protected mbln() As Boolean
    Protected mbyt() As Byte
    Protected msho() As Short
    Protected mint() As Integer
    ''' <summary>
    ''' Colors and dates have their own cleared values, clsColors.ClearColor and DtmMinValue,
    ''' instead of Nothing; see ClearArrayRange.
    ''' </summary>
    Protected mcol() As System.Drawing.Color
    Protected mlng() As Long
    Protected msng() As Single
    Protected mdbl() As Double
    Protected mdtm() As Date
    Protected mdec() As Decimal
    Protected mchr() As Char
    Protected mstr() As String
    ''' <summary>
    ''' Fonts are the only entries that Dispose releases one by one.
    ''' </summary>
    Protected mfnt() As System.Drawing.Font

    ''' <summary>
    ''' Configured highest index for each array, fixed by the constructor. MaxIndex reads these
    ''' values, and every loop over an array stops there, so they also set the element counts
    ''' written to strings and files.
    ''' </summary>
    Private mintMBln As Integer
    Private mintMByt As Integer
    Private mintMSho As Integer
    Private mintMInt As Integer
    Private mintMCol As Integer
    Private mintMLng As Integer
    Private mintMSng As Integer
    Private mintMDbl As Integer
    Private mintMDtm As Integer
    Private mintMDec As Integer
    Private mintMChr As Integer
    Private mintMStr As Integer
    Private mintMFnt As Integer

    ''' <summary>
    ''' The type numbers fix both the order of types in the serialized layout and the numeric Case
    ''' labels used throughout. Renumbering or inserting a member would misread existing data, so a
    ''' new type can only go at the end, with the type count constant raised to match.
    ''' </summary>
    Private Enum menuVarType As Integer
        Bln = 1
        Sho = 2
        Int = 3
        Sng = 4     'Single
        Str = 5     'String
        Byt = 6
        Col = 7
        Lng = 8
        Dbl = 9
        Dtm = 10    'Date
        Dec = 11    'Decimal
        Chr = 12    'Char
        Fnt = 13    'Font
    End Enum

    'Anzahl Variablentypen
    Private Const mintN_OP_VAR_TYPE As Integer = 13

    ''' <summary>
    ''' Chosen once in the constructor from the nesting level. ToStringV writes it and both string
    ''' parsers split on it, so a string must be read by an instance built with the same level.
    ''' </summary>
    Private mchrGroupSep As Char
    ''' <summary>
    ''' The three possible separators. FromStringNextBit and StrIOText use these constants directly,
    ''' so escaping covers every level, not only the instance's own separator.
    ''' </summary>
    Private Const mchrGroupSep1 As Char = ChrW(1)
    Private Const mchrGroupSep2 As Char = ChrW(2)
    Private Const mchrGroupSep3 As Char = ChrW(3)

    ''' <summary>
    ''' Implemented by the derived class to copy array values into its members. It is called with
    ''' the format version after every successful parse or load, and by Clear to apply the cleared
    ''' values.
    ''' </summary>
    Protected MustOverride Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
    ''' <summary>
    ''' Implemented by the derived class to copy its members into the arrays. It is called before
    ''' writing, and before loading when existing member values must survive for entries the source
    ''' does not supply.
    ''' </summary>
    Protected MustOverride Sub WriteToArrays() '... als Vorbereitung für das Sichern

    ''' <summary>
    ''' Hidden so that no instance can exist without sizes and a separator.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Each size is the highest one-based index for that type, so a size of 3 allocates indices 0
    ''' to 3. A size of 0 still allocates one element, but every loop then skips that type. The font
    ''' size is optional and defaults to 0. A level other than 1, 2 or 3 leaves the separator at the
    ''' Char default.
    ''' </summary>
    Protected Sub New(ByVal vintSepLevel As Integer, ByVal vintMBln As Integer, ByVal vintMByt As Integer, ByVal vintMSho As Integer, ByVal vintMInt As Integer, _
        ByVal vintMCol As Integer, ByVal vintMLng As Integer, ByVal vintMSng As Integer, ByVal vintMDbl As Integer, ByVal vintMDtm As Integer, _
        ByVal vintMDec As Integer, ByVal vintMChr As Integer, ByVal vintMStr As Integer, Optional ByVal vintMFnt As Integer = 0)

        'Trennzeichen je nach Ebene
        Select Case vintSepLevel
            Case 1
                mchrGroupSep = mchrGroupSep1
            Case 2
                mchrGroupSep = mchrGroupSep2
            Case 3
                mchrGroupSep = mchrGroupSep3
        End Select

        'Array-Grössen der einzelnen Datentypen
        mintMBln = vintMBln
        ' An array is reallocated only when it is absent or too small, so an array that is already
        ' large enough keeps its contents.
        If IsNothing(mbln) OrElse mintMBln > UBound(mbln) Then ReDim mbln(vintMBln)
        mintMByt = vintMByt
        If IsNothing(mbyt) OrElse mintMByt > UBound(mbyt) Then ReDim mbyt(vintMByt)
        mintMSho = vintMSho
        If IsNothing(msho) OrElse mintMSho > UBound(msho) Then ReDim msho(vintMSho)
        mintMInt = vintMInt
        If IsNothing(mint) OrElse mintMInt > UBound(mint) Then ReDim mint(vintMInt)
        mintMCol = vintMCol
        If IsNothing(mcol) OrElse mintMCol > UBound(mcol) Then ReDim mcol(vintMCol)
        mintMLng = vintMLng
        If IsNothing(mlng) OrElse mintMLng > UBound(mlng) Then ReDim mlng(vintMLng)
        mintMSng = vintMSng
        If IsNothing(msng) OrElse mintMSng > UBound(msng) Then ReDim msng(vintMSng)
        mintMDbl = vintMDbl
        If IsNothing(mdbl) OrElse mintMDbl > UBound(mdbl) Then ReDim mdbl(vintMDbl)
        mintMDtm = vintMDtm
        If IsNothing(mdtm) OrElse mintMDtm > UBound(mdtm) Then ReDim mdtm(vintMDtm)
        mintMDec = vintMDec
        If IsNothing(mdec) OrElse mintMDec > UBound(mdec) Then ReDim mdec(vintMDec)
        mintMChr = vintMChr
        If IsNothing(mchr) OrElse mintMChr > UBound(mchr) Then ReDim mchr(vintMChr)
        mintMStr = vintMStr
        If IsNothing(mstr) OrElse mintMStr > UBound(mstr) Then ReDim mstr(vintMStr)
        mintMFnt = vintMFnt
        If IsNothing(mfnt) OrElse mintMFnt > UBound(mfnt) Then ReDim mfnt(vintMFnt)

    End Sub

    ''' <summary>
    ''' Drops all arrays and disposes every font still held. After this, any method that indexes an
    ''' array throws, so the instance must not be used again.
    ''' </summary>
    Friend Overridable Sub Dispose()
        Dim i As Integer

        mbln = Nothing
        mbyt = Nothing
        msho = Nothing
        mint = Nothing
        mcol = Nothing
        mlng = Nothing
        msng = Nothing
        mdbl = Nothing
        mdtm = Nothing
        mdec = Nothing
        mchr = Nothing
        mstr = Nothing

        If mfnt IsNot Nothing Then
            ' Fonts are disposed individually because dropping the array alone does not release
            ' them. Index 0 is included here, although the serializers never use it.
            For i = 0 To mfnt.Length - 1
                If mfnt(i) IsNot Nothing Then
                    mfnt(i).Dispose()
                    mfnt(i) = Nothing
                End If
            Next i
        End If
        mfnt = Nothing

    End Sub

    ''' <summary>
    ''' Maps a type number to its configured maximum. A number outside the enum matches no Case and
    ''' returns 0, which every caller treats as an empty type.
    ''' </summary>
    Private Function MaxIndex(ByVal veintOpVarType As menuVarType) As Integer
        Select Case veintOpVarType
            Case menuVarType.Bln : MaxIndex = mintMBln
            Case menuVarType.Byt : MaxIndex = mintMByt
            Case menuVarType.Sho : MaxIndex = mintMSho
            Case menuVarType.Int : MaxIndex = mintMInt
            Case menuVarType.Col : MaxIndex = mintMCol
            Case menuVarType.Lng : MaxIndex = mintMLng
            Case menuVarType.Sng : MaxIndex = mintMSng
            Case menuVarType.Dbl : MaxIndex = mintMDbl
            Case menuVarType.Dtm : MaxIndex = mintMDtm
            Case menuVarType.Dec : MaxIndex = mintMDec
            Case menuVarType.Chr : MaxIndex = mintMChr
            Case menuVarType.Str : MaxIndex = mintMStr
            Case menuVarType.Fnt : MaxIndex = mintMFnt
        End Select
    End Function

    ''' <summary>
    ''' Resets indices 1 to the maximum of each type to its cleared value through ClearArrayRange,
    ''' leaving index 0 alone. Any exception, such as indexing after Dispose, is swallowed and
    ''' leaves the remaining types uncleared.
    ''' </summary>
    Protected Overridable Sub ClearArrays()
        Dim i As Integer
        Dim intMaxInd As Integer    'Anzahl

        Try
            For i = 1 To mintN_OP_VAR_TYPE
                intMaxInd = MaxIndex(CType(i, menuVarType))
                If intMaxInd > 0 Then
                    ClearArrayRange(i, 1, intMaxInd)
                End If
            Next i
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Resets the derived members to cleared values. The arrays are reset first, then
    ''' ReadFromArrays copies them out as if a V5 source had been read.
    ''' </summary>
    Protected Overridable Sub Clear()

        ClearArrays()

        ReadFromArrays(modMain.genuVersion.V5)

    End Sub

    ''' <summary>
    ''' Builds the separator-delimited text: 30000, then 40050, then the type count, then for each
    ''' type its count and values. Boolean values take one character each, with no separator between
    ''' them and one separator after the block. Every other value is followed by its own separator.
    ''' Strings and fonts pass through StrIOText so their content is never taken for a separator.
    ''' Any exception yields an empty string.
    ''' </summary>
    Protected Overridable Function ToStringV() As String
        Dim intMaxInd As Integer
        Dim intN As Integer
        Dim i As Integer
        ToStringV = ""
        Try
            '--- Löschen aller Arrays ---
            ClearArrays()
            '--- Übertrag in Arrays ---
            WriteToArrays()
            '--- Stringbuilder aufbauen ---
            Dim sb As New System.Text.StringBuilder
            ' The parsers read these two numbers back, and they reject data whose first number
            ' exceeds 40050.
            sb.Append(DataStr(30000) & CStr(mchrGroupSep))
            sb.Append(DataStr(40050) & CStr(mchrGroupSep))
            ' Readers take the smaller of this count and their own, so they visit only the types
            ' both sides know.
            sb.Append(DataStr(mintN_OP_VAR_TYPE) & CStr(mchrGroupSep))
            For i = 1 To mintN_OP_VAR_TYPE
                intMaxInd = MaxIndex(CType(i, menuVarType))
                ' Each type's count is written even when it is 0, so a reader can always align on
                ' the next type.
                sb.Append(DataStr(intMaxInd) & CStr(mchrGroupSep))
                If intMaxInd > 0 Then
                    For intN = 1 To intMaxInd
                        Select Case i
                            ' Boolean text is appended without a separator. The parsers take
                            ' exactly one character per Boolean, so DataStr must produce a single
                            ' character for each Boolean.
                            Case 1 : sb.Append(DataStr(mbln(intN)))
                            Case 6 : sb.Append(DataStr(mbyt(intN)))
                            Case 2 : sb.Append(DataStr(msho(intN)))
                            Case 3 : sb.Append(DataStr(mint(intN)))
                            Case 7 : sb.Append(DataStr(mcol(intN)))
                            Case 8 : sb.Append(DataStr(mlng(intN)))
                            Case 4 : sb.Append(DataStr(msng(intN)))
                            Case 9 : sb.Append(DataStr(mdbl(intN)))
                            Case 10 : sb.Append(DataStr(mdtm(intN)))
                            Case 11 : sb.Append(DataStr(mdec(intN)))
                            Case 12 : sb.Append(DataStr(mchr(intN)))
                            ' Only strings and fonts are escaped. The other DataStr results are
                            ' written raw, so they must not contain a separator or ChrW(4).
                            Case 5 : sb.Append(StrIOText(mstr(intN)))
                            Case 13 : sb.Append(StrIOText(DataStr(mfnt(intN))))
                            Case Else : UnexpectedCase("")
                        End Select
                        '... alle bis auf die Boolean-Werte einzeln abhängig von mchrGroupSep trennen:
                        If i <> 1 Then sb.Append(mchrGroupSep)
                    Next intN
                    '... die Boolean-Werte nach der letzten Stelle trennen:
                    If i = 1 Then sb.Append(mchrGroupSep)
                End If
            Next i
            ToStringV = sb.ToString
        Catch ex As Exception
            ' The empty string is the only sign of failure, and the parsers treat it as empty
            ' input.
            ToStringV = ""
        End Try
    End Function

    ''' <summary>
    ''' Parses text that starts with one version number followed by the type count and the per-type
    ''' blocks, converting values with the VT2 functions. Returns the version read, or -1 for empty
    ''' input, a version above 40050, or any exception.
    ''' </summary>
    Protected Overridable Function FromStringVT2(ByVal vstrGS As String, _
        ByVal vblnClearNewMembers As Boolean) As Integer
        Dim i As Integer, j As Integer, intVersion As Integer
        Dim intVersionRead As Integer
        Dim intIPos As Integer, intJPos As Integer
        Dim intN As Integer, intM As Integer, intMMax As Integer
        Dim strV As String
        Dim intN_Var_Type As Integer

        FromStringVT2 = -1

        'Check auf Leerstring:
        If String.IsNullOrEmpty(vstrGS) Then
            ' Empty input returns -1. With vblnClearNewMembers the members are first reset through
            ' Clear; otherwise they stay as they are.
            If vblnClearNewMembers Then Clear()
            Exit Function
        End If
        '--- Löschen der Datenfelder, bzw. Übertrag der Members
        If vblnClearNewMembers Then
            ' Clearing means any entry the string does not supply ends up cleared. WriteToArrays
            ' instead seeds the arrays with the current member values, so those entries survive
            ' the final ReadFromArrays.
            ClearArrays()
        Else
            WriteToArrays()
        End If

        Try

            ' intIPos is the position of the last separator consumed and intJPos is the boundary
            ' before the next field. Both start at 0, so the first field begins at character 1.
            intIPos = 0 : intJPos = 0
            intVersionRead = ValIntVT2(FromStringNextBit(genuVersion.V2, vstrGS, mchrGroupSep, intIPos, intJPos))
            intVersion = intVersionRead

            Select Case intVersionRead
                Case Is > 40050
                    VersionError(Me.GetType.ToString, intVersionRead)
                    Return -1
            End Select
            intN_Var_Type = ValIntVT2(FromStringNextBit(genuVersion.V2, vstrGS, mchrGroupSep, intIPos, intJPos))

            ' Types beyond this class's 13 are ignored. Types the string lacks are never visited,
            ' so they keep whatever the clear or WriteToArrays step left.
            intN_Var_Type = MinInt(intN_Var_Type, mintN_OP_VAR_TYPE)
            If intN_Var_Type > 0 Then
                For i = 1 To intN_Var_Type
                    intMMax = MaxIndex(CType(i, menuVarType))
                    intM = ValIntVT2(FromStringNextBit(genuVersion.V2, vstrGS, mchrGroupSep, intIPos, intJPos))
                    ' intM is how many values the string holds for this type and intN is how many
                    ' fit. All intM values are consumed to keep the position aligned, but only the
                    ' first intN are stored. Example: 5 Integers in the string with a maximum of 3
                    ' reads five fields and stores the first three.
                    intN = MinInt(intM, intMMax)
                    If intM > 0 Then
                        For j = 1 To intM
                            ' Booleans are read one character at a time right after the previous
                            ' separator: intIPos advances by one and that character is the value.
                            ' Past the end of the text the value is empty and the position stops
                            ' moving.
                            If i = 1 Then
                                '--- Immer lesen, aber nur füllen, wenn j <= intN ---
                                If intIPos <= Len(vstrGS) Then
                                    intIPos = intIPos + 1
                                    If intIPos <= Len(vstrGS) Then
                                        strV = Mid(vstrGS, intIPos, 1)
                                    Else
                                        strV = ""
                                    End If
                                    intJPos = intIPos
                                Else
                                    strV = ""
                                End If
                            Else
                                ' Every other type takes the next field, with escapes already
                                ' decoded by FromStringNextBit.
                                strV = FromStringNextBit(genuVersion.V2, vstrGS, mchrGroupSep, intIPos, intJPos)
                            End If
                            If j <= intN Then
                                Select Case i
                                    Case 1 : mbln(j) = (ValIntVT2(strV) <> 0)
                                    Case 6 : mbyt(j) = ValBytVT2(strV)
                                    Case 2 : msho(j) = ValShoVT2(strV)
                                    Case 3 : mint(j) = ValIntVT2(strV)
                                    Case 7 : mcol(j) = ColOfIntVT2(ValIntVT2(strV))
                                    Case 8 : mlng(j) = ValLngVT2(strV)
                                    Case 4 : msng(j) = ValSngVT2(strV)
                                    Case 9 : mdbl(j) = ValDblVT2(strV)
                                    ' In this layout dates travel as numbers converted by
                                    ' DtmOfDbl, and colors as integers converted by ColOfIntVT2.
                                    Case 10 : mdtm(j) = DtmOfDbl(ValDblVT2(strV))
                                    Case 11 : mdec(j) = ValDecVT2(strV)
                                    Case 12 : mchr(j) = ChrW(ValIntVT2(strV))
                                    Case 5 : mstr(j) = strV
                                    Case 13 : mfnt(j) = DataFnt(strV, intVersion, Nothing)
                                    Case Else : UnexpectedCase("")
                                End Select
                            End If
                        Next j
                        ' Steps over the separator that closes the Boolean block, so the next
                        ' search starts after it. Example: a count separator at 10 and three
                        ' Booleans at 11 to 13 leave intIPos at 13, and 14 then marks the closing
                        ' separator.
                        If i = 1 Then
                            intIPos = intIPos + 1
                            intJPos = intIPos
                        End If
                    End If
                    ' With clearing requested, the entries above those the string supplied are
                    ' reset. Example: 2 values in the string and a maximum of 3 clears index 3
                    ' only. Without clearing, those entries keep the member values from
                    ' WriteToArrays.
                    If vblnClearNewMembers And intM < intMMax Then
                        '--- Alle Datenfelder löschen, die nicht aus dem Datenstring gefüllt wurden ---
                        ClearArrayRange(i, intM + 1, intMMax)
                    Else
                        '--- Alle Datenfelder belassen, die nicht aus dem Datenstring gefüllt werden konnten ---
                    End If
                Next i
            End If

            '--- Übertrag der Arrays in die Members
            ReadFromArrays(genuVersion.V2)

        Catch ex As Exception
            ' A failure skips ReadFromArrays, so the members stay untouched even though the arrays
            ' may be partly filled.
            Return -1
        End Try

        Return intVersion

    End Function

    ''' <summary>
    ''' Parses text in the layout ToStringV writes: it reads the first version number and rejects
    ''' anything above 40050, reads the second, then converts values with the Data functions.
    ''' Returns the second version number, or -1 for empty input, a rejected version or any
    ''' exception. V1 and V2 are routed to UnexpectedCase instead of being parsed.
    ''' </summary>
    Protected Overridable Function FromStringV(ByVal veintVersion As modMain.genuVersion, _
        ByVal vstrGS As String, ByVal vblnClearNewMembers As Boolean) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else

                FromStringV = -1

                'Check auf Leerstring:
                If String.IsNullOrEmpty(vstrGS) Then
                    If vblnClearNewMembers Then Clear()
                    Exit Function
                End If
                '--- Löschen der Datenfelder, bzw. Übertrag der Members
                If vblnClearNewMembers Then
                    ClearArrays()
                Else
                    WriteToArrays()
                End If

                Dim i As Integer, j As Integer, intVersion As Integer
                Dim intVersionMin As Integer
                Dim intIPos As Integer, intJPos As Integer
                Dim intN As Integer, intM As Integer, intMMax As Integer
                Dim strV As String
                Dim intN_Var_Type As Integer

                Try

                    intIPos = 0 : intJPos = 0
                    ' The first number decides whether the text is accepted. The second is
                    ' returned and also passed to DataFnt, so fonts are decoded according to the
                    ' writer's version.
                    intVersionMin = DataInt(FromStringNextBit(veintVersion, vstrGS, mchrGroupSep, intIPos, intJPos), 0)

                    intVersion = DataInt(FromStringNextBit(veintVersion, vstrGS, mchrGroupSep, intIPos, intJPos), 0)

                    Select Case intVersionMin
                        Case Is > 40050
                            VersionError(Me.GetType.ToString, intVersionMin)
                            Return -1
                    End Select

                    intN_Var_Type = DataInt(FromStringNextBit(veintVersion, vstrGS, mchrGroupSep, intIPos, intJPos), 0)

                    ' As in FromStringVT2, only the first 13 types are read, and types the text
                    ' lacks stay as prepared above.
                    intN_Var_Type = MinInt(intN_Var_Type, mintN_OP_VAR_TYPE)
                    If intN_Var_Type > 0 Then
                        For i = 1 To intN_Var_Type
                            intMMax = MaxIndex(CType(i, menuVarType))
                            intM = DataInt(FromStringNextBit(veintVersion, vstrGS, mchrGroupSep, intIPos, intJPos), 0)
                            intN = MinInt(intM, intMMax)
                            If intM > 0 Then
                                For j = 1 To intM
                                    ' Booleans again take one raw character each, so they never go
                                    ' through the escape decoding in FromStringNextBit.
                                    If i = 1 Then
                                        '--- Immer lesen, aber nur füllen, wenn j <= intN ---
                                        If intIPos <= Len(vstrGS) Then
                                            intIPos = intIPos + 1
                                            If intIPos <= Len(vstrGS) Then
                                                strV = Mid(vstrGS, intIPos, 1)
                                            Else
                                                strV = ""
                                            End If
                                            intJPos = intIPos
                                        Else
                                            strV = ""
                                        End If
                                    Else
                                        strV = FromStringNextBit(veintVersion, vstrGS, mchrGroupSep, intIPos, intJPos)
                                    End If
                                    If j <= intN Then
                                        Select Case i
                                            Case 1 : mbln(j) = DataBln(strV)
                                            Case 6 : mbyt(j) = DataByt(strV, 0)
                                            Case 2 : msho(j) = DataSho(strV, 0)
                                            Case 3 : mint(j) = DataInt(strV, 0)
                                            Case 7 : mcol(j) = DataCol(strV)
                                            Case 8 : mlng(j) = DataLng(strV, 0)
                                            Case 4 : msng(j) = DataSng(strV, 0)
                                            Case 9 : mdbl(j) = DataDbl(strV, 0)
                                            Case 10 : mdtm(j) = DataDtm(strV)
                                            Case 11 : mdec(j) = DataDec(strV, 0)
                                            Case 12 : mchr(j) = DataChr(strV)
                                            Case 5 : mstr(j) = strV
                                            ' Fonts are decoded with the version read from the
                                            ' text, not with veintVersion.
                                            Case 13 : mfnt(j) = DataFnt(strV, intVersion, Nothing)
                                            Case Else : UnexpectedCase("")
                                        End Select
                                    End If
                                Next j
                                If i = 1 Then
                                    intIPos = intIPos + 1
                                    intJPos = intIPos
                                End If
                            End If
                            If vblnClearNewMembers And intM < intMMax Then
                                '--- Alle Datenfelder löschen, die nicht aus dem Datenstring gefüllt wurden ---
                                ClearArrayRange(i, intM + 1, intMMax)
                            Else
                                '--- Alle Datenfelder belassen, die nicht aus dem Datenstring gefüllt werden konnten ---
                            End If
                        Next i
                    End If

                    '--- Übertrag der Arrays in die Members
                    ReadFromArrays(veintVersion)

                Catch ex As Exception
                    Return -1
                End Try

                ' On success the caller receives the second version number from the text.
                Return intVersion

        End Select
    End Function

    ''' <summary>
    ''' Returns the next field: the text between the boundary rintJPos and the next separator after
    ''' rintIPos, with ChrW(4) escapes decoded, and moves both positions to that separator. Example:
    ''' for 30000, a separator, 40050 and a separator, with both positions at 0, the first call
    ''' finds the separator at 6 and returns characters 1 to 5. The second call searches from 7,
    ''' finds 12 and returns 40050. A missing final separator is treated as one just past the end,
    ''' and once the position is beyond the end, an empty string is returned.
    ''' </summary>
    Private Shared Function FromStringNextBit(ByVal veintVersion As genuVersion, ByVal vstrGS As String, _
        ByVal vstrGroupSep As String, ByRef rintIPos As Integer, ByRef rintJPos As Integer) As String

        'Extrahiert rintJPos und rintIPos, unterhalb derer Teiltexte kodiert sein können, die wieder umkodiert werden müssen.
        'Diese Methode gilt nur, wenn der StringBuilder verwendet wurde, bzw. immer kürzer wird als der kodierte String!

        Dim chrChar As Char
        Dim strSub As String
        Dim intPos As Integer

        Select Case veintVersion

            ' V1 is not split here; every other version uses the same splitting.
            Case genuVersion.V1
                UnexpectedCase("")
                Return ""

            Case Else

                '... bis zum Stringende:
                If rintIPos <= Len(vstrGS) Then

                    '... unmittelbar anschliessend an das erste vstrGroupSep ist bis zum nächsten vstrGroupSep abzutrennen:
                    rintIPos = InStr(rintIPos + 1, vstrGS, vstrGroupSep, CompareMethod.Binary)
                    If rintIPos = 0 Then '... ergibt sich, wenn kein weiteres Auftreten von vstrGroupSep gefunden wurde:
                        rintIPos = Len(vstrGS) + 1
                    End If
                    ' Two adjacent separators yield an empty field.
                    If rintIPos > rintJPos + 1 Then
                        strSub = Mid(vstrGS, rintJPos + 1, rintIPos - rintJPos - 1)
                        '--- Alle Auftreten des Kodierzeichens ChrW(4) umkodieren ---
                        '... alle vorhandenen Kodierzeichen durchlaufen und umkodieren:
                        intPos = 0
                        Do
                            intPos = InStr(intPos + 1, strSub, ChrW(4), CompareMethod.Binary)
                            If intPos > 0 Then
                                ' InStr positions are one-based while Chars is zero-based, so
                                ' Chars(intPos) is the character after ChrW(4), that is, the
                                ' escape code.
                                Select Case strSub.Chars(intPos)
                                    Case "4"c : chrChar = ChrW(4)
                                    Case "1"c : chrChar = mchrGroupSep1
                                    Case "2"c : chrChar = mchrGroupSep2
                                    Case "3"c : chrChar = mchrGroupSep3
                                    Case "a"c : chrChar = ChrW(0)
                                    Case "b"c : chrChar = ChrW(26)
                                    Case "c"c : chrChar = ChrW(34)
                                    Case Else
                                        UnexpectedCase("")
                                        chrChar = ChrW(0)
                                End Select
                                ' Replaces the two-character escape with one character. The next
                                ' search starts just after the decoded character, so a decoded
                                ' ChrW(4) is not read as a new escape. Example: ChrW(4), 4, 1
                                ' becomes ChrW(4), 1, not a separator.
                                strSub = Left(strSub, intPos - 1) & _
                                        chrChar & Mid(strSub, intPos + 2)
                                '--- nächste Auswertung überspringen ---
                                intPos = intPos + (Len(chrChar.ToString) - 1)
                            End If
                        Loop While intPos <> 0
                    Else
                        strSub = ""
                    End If

                    ' The separator just found becomes the boundary before the next field.
                    rintJPos = rintIPos
                    '---
                    Return strSub
                    '---

                Else
                    '---
                    Return ""
                    '---
                End If

        End Select

    End Function

    ''' <summary>
    ''' Reads a file with the Visual Basic Input statement, one value per call, in the same order as
    ''' the text layout: two version numbers, the type count, then per type a count and its values.
    ''' Booleans come as Shorts, where non-zero means True. Colors and Chars come as Integers and
    ''' dates as Doubles. Strings and fonts come as escaped text restored by IOTextVT2Restore. No
    ''' version check is made. Returns the second version number, or -1 after reporting an error.
    ''' </summary>
    Protected Overridable Function LoadVT2(ByVal vstrPathFile As String, _
        ByVal vblnClearNewMembers As Boolean) As Integer

        Dim intFFile As Integer

        Dim intVersionMin As Integer
        Dim intVersion As Integer
        Dim i As Integer, j As Integer
        Dim Byt As Byte, Sho As Short, Int As Integer, Lng As Integer, Sng As Single, Dbl As Double
        Dim Dec As Decimal
        Dim Str As String = ""
        Dim intN_Var_Type As Integer, intM As Integer
        Dim intMMax As Integer
        Dim intNMax As Integer

        Try

            '--- Übertrag der Members in die Arrays ---
            If vblnClearNewMembers Then
                ClearArrays()
            Else
                WriteToArrays()
            End If

            'Datei öffnen:
            intFFile = FreeFile()
            ' The file is opened for reading with writes by others blocked, and the Finally block
            ' closes it on every path.
            FileOpen(intFFile, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)

            Input(intFFile, intVersionMin)
            Input(intFFile, intVersion)

            '--- Datentypen ---
            Input(intFFile, intN_Var_Type)
            '--- Anzahl der Variablentypen muss uebereinstimmend sein: ---
            intN_Var_Type = MinInt(intN_Var_Type, mintN_OP_VAR_TYPE)
            If intN_Var_Type > 0 Then
                For i = 1 To intN_Var_Type
                    '--- Maximale Anzahl lesen ---
                    intMMax = MaxIndex(CType(i, menuVarType))
                    '--- Aktuelle Anzahl lesen ---
                    Input(intFFile, intM)
                    ' Values beyond the configured maximum are still read, to stay aligned with
                    ' the next type, and are then discarded.
                    intNMax = intMMax
                    If intM > 0 Then
                        For j = 1 To intM
                            Select Case i
                                Case 1 : Input(intFFile, Sho)
                                Case 6 : Input(intFFile, Byt)
                                Case 2 : Input(intFFile, Sho)
                                Case 3 : Input(intFFile, Int)
                                Case 7 : Input(intFFile, Int)
                                Case 8 : Input(intFFile, Lng)
                                Case 4 : Input(intFFile, Sng)
                                Case 9 : Input(intFFile, Dbl)
                                Case 10 : Input(intFFile, Dbl)
                                Case 11 : Input(intFFile, Dec)
                                Case 12 : Input(intFFile, Int)
                                Case 5 : Input(intFFile, Str)
                                Case 13 : Input(intFFile, Str)
                            End Select
                            '--- Füllen des Datenfeldes ---
                            If j <= intNMax Then
                                Select Case i
                                    Case 1 : mbln(j) = (Sho <> 0)
                                    Case 6 : mbyt(j) = Byt
                                    Case 2 : msho(j) = Sho
                                    Case 3 : mint(j) = Int
                                    Case 7 : mcol(j) = ColOfIntVT2(Int)
                                    Case 8 : mlng(j) = Lng
                                    Case 4 : msng(j) = Sng
                                    Case 9 : mdbl(j) = Dbl
                                    Case 10 : mdtm(j) = DtmOfDbl(Dbl)
                                    Case 11 : mdec(j) = Dec
                                    Case 12 : mchr(j) = ChrW(Int)
                                    Case 5 : mstr(j) = IOTextVT2Restore(Str)
                                    Case 13 : mfnt(j) = DataFnt(IOTextVT2Restore(Str), intVersion, Nothing)
                                    Case Else : UnexpectedCase("")
                                End Select
                            End If
                        Next j
                    End If
                    If vblnClearNewMembers And intM < intNMax Then
                        '--- Alle Datenfelder löschen, die nicht aus der Datei gefüllt wurden ---
                        ClearArrayRange(i, intM + 1, intNMax)
                    Else
                        '--- Alle Datenfelder belassen, die nicht aus der Datei gefüllt werden konnten ---
                    End If
                Next i
            End If

            '---
            ReadFromArrays(genuVersion.V2)
            '---

        Catch ex As Exception

            '---
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
            ' A failure skips ReadFromArrays, so the members stay unchanged.
            Return -1
            '---

        Finally

            FileClose(intFFile)

        End Try

        Return intVersion

    End Function

    ''' <summary>
    ''' Writes the same layout as ToStringV, but one value per line, including each Boolean, with
    ''' strings and fonts escaped by IOText. Output goes to the path clsSecureSave provides, not
    ''' directly to vstrPathFile. Exceptions are handed to clsSecureSave, the streams are closed in
    ''' Finally, and FinishAndDispose runs last. Returns 0 on success and -1 otherwise.
    ''' </summary>
    Protected Overridable Function Save(ByVal vstrPathFile As String) As Integer

        'Initialisieren
        Save = -1

        Dim flsDest As System.IO.FileStream = Nothing
        Dim swrDest As System.IO.StreamWriter = Nothing

        '---
        Dim clsSS As New clsSecureSave(vstrPathFile)
        '---

        Dim n_Var_Type As Integer
        Dim intN As Integer
        Dim intMMax As Integer

        Try

            '--- Löschen aller Arrays ---
            ClearArrays()
            '--- Übertrag in Arrays ---
            WriteToArrays()

            'Datei öffnen:
            flsDest = New System.IO.FileStream(clsSS.SavePathFile, _
                System.IO.FileMode.Create, System.IO.FileAccess.Write, System.IO.FileShare.None)
            ' Load reads with the same gencIO encoding, so the two must stay in step.
            swrDest = New System.IO.StreamWriter(flsDest, gencIO)

            swrDest.WriteLine(DataStr(30000))
            swrDest.WriteLine(DataStr(40050))

            swrDest.WriteLine(DataStr(mintN_OP_VAR_TYPE))
            For n_Var_Type = 1 To mintN_OP_VAR_TYPE
                intMMax = MaxIndex(CType(n_Var_Type, menuVarType))
                ' The full configured count is written for every type, so a file from this class
                ' always lists all 13 types.
                swrDest.WriteLine(DataStr(intMMax))
                If intMMax > 0 Then
                    For intN = 1 To intMMax
                        Select Case n_Var_Type
                            Case 1 : swrDest.WriteLine(DataStr(mbln(intN)))
                            Case 6 : swrDest.WriteLine(DataStr(mbyt(intN)))
                            Case 2 : swrDest.WriteLine(DataStr(msho(intN)))
                            Case 3 : swrDest.WriteLine(DataStr(mint(intN)))
                            Case 7 : swrDest.WriteLine(DataStr(mcol(intN)))
                            Case 8 : swrDest.WriteLine(DataStr(mlng(intN)))
                            Case 4 : swrDest.WriteLine(DataStr(msng(intN)))
                            Case 9 : swrDest.WriteLine(DataStr(mdbl(intN)))
                            Case 10 : swrDest.WriteLine(DataStr(mdtm(intN)))
                            Case 11 : swrDest.WriteLine(DataStr(mdec(intN)))
                            Case 12 : swrDest.WriteLine(DataStr(mchr(intN)))
                            Case 5 : swrDest.WriteLine(IOText(mstr(intN)))
                            Case 13 : swrDest.WriteLine(IOText(DataStr(mfnt(intN))))
                            Case Else : UnexpectedCase("")
                        End Select
                    Next intN
                End If
            Next n_Var_Type

            '--- Erfolgreich beendet: ---
            Save = 0

        Catch ex As Exception
            '---
            clsSS.Exception(ex)
            '---

        Finally

            '---
            SecureClose(swrDest, flsDest)
            '---

        End Try

        '---
        clsSS.FinishAndDispose(False)
        '---

    End Function

    ''' <summary>
    ''' Reads a file written by Save. It reads the two version numbers, the type count, and per type
    ''' a count followed by that many lines, converted with the Data functions and stored where they
    ''' fit. A first version above 40050 is rejected. Returns the second version number, or -1 for a
    ''' missing path or file, a rejected version or a read error. V1 and V2 are routed to
    ''' UnexpectedCase instead of being loaded.
    ''' </summary>
    Protected Overridable Function Load(ByVal veintVersion As modMain.genuVersion, _
        ByVal vstrPathFile As String, ByVal vblnClearNewMembers As Boolean) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else

                Dim flsSource As System.IO.FileStream = Nothing
                Dim intVersionMin As Integer
                Dim intVersion As Integer
                Dim intN_Var_Type As Integer
                Dim n_Var_Type As Integer
                Dim intN As Integer, intM As Integer
                Dim intMMax As Integer
                Dim intNMax As Integer
                Dim srdSource As System.IO.StreamReader = Nothing

                Dim Bln As Boolean
                Dim Byt As Byte
                Dim Chr As Char
                Dim Col As System.Drawing.Color
                Dim Dbl As Double
                Dim Str As String = ""
                Dim Fnt As System.Drawing.Font = Nothing
                Dim Dec As Decimal
                Dim Dtm As Date
                Dim Int As Integer
                Dim Lng As Long
                Dim Sho As Short
                Dim Sng As Single

                Try

                    '--- Übertrag der Members in die Arrays ---
                    If vblnClearNewMembers Then
                        ClearArrays()
                    Else
                        WriteToArrays()
                    End If

                    ' This check runs after the arrays were cleared or filled, but because
                    ' ReadFromArrays is never reached, the members stay unchanged.
                    If String.IsNullOrEmpty(vstrPathFile) OrElse Not FileExists(vstrPathFile) Then
                        Return -1
                    End If

                    flsSource = New System.IO.FileStream(vstrPathFile, _
                        System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
                    srdSource = New System.IO.StreamReader(flsSource, gencIO)

                    ' Each field is one line, in the order Save wrote them.
                    intVersionMin = DataInt(srdSource.ReadLine, 0)
                    intVersion = DataInt(srdSource.ReadLine, 0)

                    Select Case intVersionMin
                        Case Is > 40050
                            VersionError(vstrPathFile, intVersionMin)
                            Return -1
                    End Select

                    intN_Var_Type = DataInt(srdSource.ReadLine, 0)

                    '--- Anzahl der Variablentypen muss uebereinstimmend sein: ---
                    intN_Var_Type = MinInt(intN_Var_Type, mintN_OP_VAR_TYPE)
                    If intN_Var_Type > 0 Then
                        For n_Var_Type = 1 To intN_Var_Type
                            '--- Maximale Anzahl lesen ---
                            intMMax = MaxIndex(CType(n_Var_Type, menuVarType))
                            '--- Aktuelle Anzahl lesen ---
                            intM = DataInt(srdSource.ReadLine, 0)
                            intNMax = intMMax
                            If intM > 0 Then
                                ' Every line of the type is read into a local variable before the
                                ' capacity check. A file with more values than this class holds
                                ' therefore still leaves the reader on the next type's count line.
                                For intN = 1 To intM
                                    '--- Lesen der Datensaetze ---
                                    Select Case n_Var_Type
                                        Case 1 : Bln = DataBln(srdSource.ReadLine)
                                        Case 6 : Byt = DataByt(srdSource.ReadLine, 0)
                                        Case 2 : Sho = DataSho(srdSource.ReadLine, 0)
                                        Case 3 : Int = DataInt(srdSource.ReadLine, 0)
                                        Case 7 : Col = DataCol(srdSource.ReadLine)
                                        Case 8 : Lng = DataLng(srdSource.ReadLine, 0)
                                        Case 4 : Sng = DataSng(srdSource.ReadLine, 0)
                                        Case 9 : Dbl = DataDbl(srdSource.ReadLine, 0)
                                        Case 10 : Dtm = DataDtm(srdSource.ReadLine)
                                        Case 11 : Dec = DataDec(srdSource.ReadLine, 0)
                                        Case 12 : Chr = DataChr(srdSource.ReadLine)
                                        Case 5 : Str = IOTextRestore(srdSource.ReadLine)
                                        ' Font text is unescaped with IOTextRestore before DataFnt
                                        ' parses it with the file's version.
                                        Case 13 : Fnt = DataFnt(IOTextRestore(srdSource.ReadLine), intVersion, Nothing)
                                    End Select
                                    '--- Füllen des Datenfeldes ---
                                    If intN <= intNMax Then
                                        Select Case n_Var_Type
                                            Case 1 : mbln(intN) = Bln
                                            Case 6 : mbyt(intN) = Byt
                                            Case 2 : msho(intN) = Sho
                                            Case 3 : mint(intN) = Int
                                            Case 7 : mcol(intN) = Col
                                            Case 8 : mlng(intN) = Lng
                                            Case 4 : msng(intN) = Sng
                                            Case 9 : mdbl(intN) = Dbl
                                            Case 10 : mdtm(intN) = Dtm
                                            Case 11 : mdec(intN) = Dec
                                            Case 12 : mchr(intN) = Chr
                                            Case 5 : mstr(intN) = Str
                                            Case 13 : mfnt(intN) = Fnt
                                        End Select
                                    End If
                                Next intN
                            End If
                            ' As in the string parsers, clearing resets the entries above those
                            ' the file supplied. Types the file does not list at all were already
                            ' reset by ClearArrays.
                            If vblnClearNewMembers And intM < intNMax Then
                                '--- Alle Datenfelder löschen, die nicht aus der Datei gefüllt wurden ---
                                ClearArrayRange(n_Var_Type, intM + 1, intNMax)
                            Else
                                '--- Alle Datenfelder belassen, die nicht aus der Datei gefüllt werden konnten ---
                            End If
                        Next n_Var_Type
                    End If

                    '---
                    ReadFromArrays(veintVersion)
                    '---

                Catch ex As Exception

                    ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
                    Return -1

                Finally

                    ' Closes the reader and the stream on every exit, including the early returns
                    ' above.
                    SecureClose(srdSource, flsSource)

                End Try

                Return intVersion
        End Select
    End Function

    ''' <summary>
    ''' Resets indices vintClearFrom to vintClearTo of one type, given by its type number, to the
    ''' cleared value. That is zero, False or Nothing for most types, an empty string for strings,
    ''' clsColors.ClearColor for colors and DtmMinValue for dates. A range whose start is above its
    ''' end does nothing, and an upper bound past the array throws.
    ''' </summary>
    Private Sub ClearArrayRange(ByVal vintIOpVarType As Integer, _
        ByVal vintClearFrom As Integer, ByVal vintClearTo As Integer)

        Dim i As Integer

        Select Case vintIOpVarType
            Case 1 : For i = vintClearFrom To vintClearTo : mbln(i) = Nothing : Next i
            Case 6 : For i = vintClearFrom To vintClearTo : mbyt(i) = Nothing : Next i
            Case 2 : For i = vintClearFrom To vintClearTo : msho(i) = Nothing : Next i
            Case 3 : For i = vintClearFrom To vintClearTo : mint(i) = Nothing : Next i
            Case 7 : For i = vintClearFrom To vintClearTo : mcol(i) = clsColors.ClearColor() : Next i
            Case 8 : For i = vintClearFrom To vintClearTo : mlng(i) = Nothing : Next i
            Case 4 : For i = vintClearFrom To vintClearTo : msng(i) = Nothing : Next i
            Case 9 : For i = vintClearFrom To vintClearTo : mdbl(i) = Nothing : Next i
            Case 10 : For i = vintClearFrom To vintClearTo : mdtm(i) = DtmMinValue() : Next i
            Case 11 : For i = vintClearFrom To vintClearTo : mdec(i) = Nothing : Next i
            Case 12 : For i = vintClearFrom To vintClearTo : mchr(i) = Nothing : Next i
            Case 5 : For i = vintClearFrom To vintClearTo : mstr(i) = "" : Next i
            Case 13 : For i = vintClearFrom To vintClearTo : mfnt(i) = Nothing : Next i
        End Select
    End Sub

    ''' <summary>
    ''' Escapes a string so it contains no separator of any level and none of ChrW(0), ChrW(26) or
    ''' the double quote. Each is replaced by ChrW(4) followed by a code character, and
    ''' FromStringNextBit reverses the same table.
    ''' </summary>
    Private Function StrIOText(ByVal vstr As String) As String

        '--- Explizites Umkodieren des Kodierzeichens ChrW(4) ---
        StrIOText = vstr
        ' ChrW(4) must be escaped first, or the escapes added below would be doubled. Example: A,
        ' ChrW(4), 1 becomes A, ChrW(4), 4, 1, which decodes back to A, ChrW(4), 1 and not to A
        ' followed by a level-1 separator.
        StrIOText = SReplace(StrIOText, ChrW(4), ChrW(4) & "4", False)
        '... alle Trenncode einzeln umkodieren:
        StrIOText = SReplace(StrIOText, mchrGroupSep1, ChrW(4) & "1", False)
        StrIOText = SReplace(StrIOText, mchrGroupSep2, ChrW(4) & "2", False)
        StrIOText = SReplace(StrIOText, mchrGroupSep3, ChrW(4) & "3", False)
        '... alle chr(0), chr(26) und chr(34) kodierend umwandeln, sodass kein Trennen in FromString oder anderen Textdateien vorgenommen wird:
        '... NewLine nicht ersetzen, da hier der StringBuilder verwendet wird
        StrIOText = SReplace(StrIOText, ChrW(0), ChrW(4) & "a", False)
        StrIOText = SReplace(StrIOText, ChrW(26), ChrW(4) & "b", False)
        StrIOText = SReplace(StrIOText, ChrW(34), ChrW(4) & "c", False)

    End Function

End Class
