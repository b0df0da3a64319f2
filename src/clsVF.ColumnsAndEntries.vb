' Builds the vocabulary and style tables of the class's dataset, reads and writes the two language
' entries of a vocabulary row, validates names for new categories, and maintains the
' brace-delimited field-list strings that decide which categories the sort, filter, chapter and
' edit menus offer. Every entry write goes through VEntry or VEntrySetBoth, which also recompute
' that language's caption column and the row hash from both entries, so caption and hash stay
' derived from the entries. ChangeLanguage renames a caption column and must keep the column,
' mLang, mFieldTypes and mstrCOL_STR_CAPT in step, because later lookups use the caption name as
' the column key. The ID helpers all build on the shared mstrID_SUFFIX.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports Microsoft.DirectX.AudioVideoPlayback
Imports Microsoft.DirectX.DirectSound

Partial Friend Class clsVF

	
#Region "create dataset, first language, second language"

	''' <summary>
	''' Creates the vocabulary table, adds it to mdset, exposes it through mdtabVoc and registers a
	''' field type for each column except the hash column.
	''' </summary>
	Private Sub CreateTableVoc()
		Dim objColumn As DataColumn
		Dim objColumnKey(0) As DataColumn
		Dim objTable As New DataTable(mstrTABLE_VOC)

		'VOC_ID
		objColumn = New DataColumn(mstrCOL_INT_ID, Type.GetType("System.Int32"))
		' The ID starts at 1 and rises by 1 per new row. Being unique and the single primary key,
		' it lets rows be found by ID.
		With objColumn
			.AutoIncrement = True
			.AutoIncrementSeed = 1
			.AutoIncrementStep = 1
			.Unique = True
		End With
		objTable.Columns.Add(objColumn)
		objColumnKey(0) = objColumn
		objTable.PrimaryKey = objColumnKey

        'hash
        objTable.Columns.Add(mstrCOL_INT_HASH, Type.GetType("System.Int32"))

		'VOC-CAPTION 1 / 2
		objTable.Columns.Add(mstrCOL_STR_CAPT(1), Type.GetType("System.String"))
		' The caption column names come from mstrCOL_STR_CAPT, which ChangeLanguage later renames
		' to the language caption, so these columns must be looked up through that array rather
		' than a fixed name.
		objTable.Columns.Add(mstrCOL_STR_CAPT(2), Type.GetType("System.String"))

		'DATE CREATED / CHANGED
		objTable.Columns.Add(mstrCOL_DTM_DATE_CREATED, Type.GetType("System.DateTime"))
		objTable.Columns.Add(mstrCOL_DTM_DATE_CHANGED, Type.GetType("System.DateTime"))

		'VOC-FIELD 1 / 2
		objTable.Columns.Add(mstrCOL_STR_ENT1, Type.GetType("System.String"))
		objTable.Columns.Add(mstrCOL_STR_ENT2, Type.GetType("System.String"))

		'add table to dataset
		mdset.Tables.Add(objTable)

		'property DataTable
		mdtabVoc = objTable

		'field types
		SetFieldType(mstrCOL_INT_ID, genuFT.VocID)
		' Both caption columns share one field type, and so do both entry columns; only the column
		' name tells language 1 from language 2.
		SetFieldType(mstrCOL_STR_CAPT(1), genuFT.VocCapt)
		SetFieldType(mstrCOL_STR_CAPT(2), genuFT.VocCapt)
		SetFieldType(mstrCOL_DTM_DATE_CREATED, genuFT.DateCreated)
		SetFieldType(mstrCOL_DTM_DATE_CHANGED, genuFT.DateChanged)
		SetFieldType(mstrCOL_STR_ENT1, genuFT.VocEntry)
		SetFieldType(mstrCOL_STR_ENT2, genuFT.VocEntry)
	End Sub

	''' <summary>
	''' Creates the style table the same way as the vocabulary table: an auto-increment primary-key
	''' ID, then the remaining columns from clsSty.CreateColumns, then registration in mdset and
	''' mdtabSty.
	''' </summary>
	Private Sub CreateTableSty()
		Dim objColumn As DataColumn
		Dim objColumnKey(0) As DataColumn
		Dim objTable As New DataTable(mstrTABLE_STY)

		objColumn = New DataColumn(IDColumn(mstrTABLE_STY), Type.GetType("System.Int32"))
		With objColumn
			.AutoIncrement = True
			.AutoIncrementSeed = 1
			.AutoIncrementStep = 1
			.Unique = True
		End With
		objTable.Columns.Add(objColumn)
		objColumnKey(0) = objColumn
		objTable.PrimaryKey = objColumnKey

		' The table must already hold its key column before clsSty adds the rest, and it is added
		' to mdset only once all columns exist.
		Call clsSty.CreateColumns(objTable)

		'add table to dataset
		mdset.Tables.Add(objTable)

		'property DataTable
		mdtabSty = objTable
	End Sub

	''' <summary>
	''' get name of ID column in table vCherry
	''' </summary>
	''' <param name="vstrTableName"></param>
	''' <remarks></remarks>
	Friend Shared Function IDColumn(ByVal vstrTableName As String) As String
		' The name is mstrID_SUFFIX with its first character dropped. A suffix of n characters
		' gives its last n-1 characters, and the passed table name has no effect on the result.
		Return VB.Right(mstrID_SUFFIX, Len(mstrID_SUFFIX) - 1)
	End Function

	''' <summary>
	''' get name of ID ref column in table vParent
	''' </summary>
	''' <param name="vstrTableName"></param>
	''' <remarks></remarks>
	Friend Shared Function IDRefColumn(ByVal vstrTableName As String) As String
        ' The reference column name is the table name followed by the suffix. TableOfIDRefColumn
        ' reverses this by cutting the suffix's length off the end.
        Return vstrTableName & mstrID_SUFFIX
	End Function

	''' <summary>
	''' if a ID-ref column name is given, return the table that the column refers to
	''' </summary>
	''' <param name="vstrIDRefColumnName"></param>
	''' <remarks></remarks>
	Friend Shared Function TableOfIDRefColumn(ByVal vstrIDRefColumnName As String) As String
		' The name must be at least as long as mstrID_SUFFIX; a shorter one makes VB.Left receive
		' a negative length and throw. Only the length is removed, so a name not ending in the
		' suffix still loses its last characters.
		Return VB.Left(vstrIDRefColumnName, Len(vstrIDRefColumnName) - Len(mstrID_SUFFIX))
	End Function

	''' <summary>
	''' Is column ID ref column, e.g. VocID, StyID
	''' </summary>
	''' <param name="vstrColumnName"></param>
	''' <remarks></remarks>
	Friend Shared Function IsIDRefColumn(ByVal vstrColumnName As String) As Boolean
		Return StrEndsWith(vstrColumnName, mstrID_SUFFIX, False)
	End Function

	''' <summary>
	''' Is column ID-column, e.g. VocID, StyID in table vVoc, vSty
	''' </summary>
	''' <param name="vstrColumnName"></param>
	''' <remarks></remarks>
	Friend Shared Function IsIDColumn(ByVal vstrColumnName As String) As Boolean
		' The comparison ignores case.
		IsIDColumn = (VB.LCase(vstrColumnName) = VB.LCase(mstrCOL_INT_ID))
	End Function

	Friend Shared ReadOnly Property IDSuffix() As String
		Get
			IDSuffix = mstrID_SUFFIX
		End Get
	End Property

	''' <summary>
	''' vocabulary table and style table
	''' </summary>
	''' <param name="vstrTableName">"vVoc", "vSty" (mstrTABLE_VOC etc.)</param>
	''' <remarks></remarks>
	Friend Function TableExists(ByVal vstrTableName As String) As Boolean
		TableExists = mdset.Tables.Contains(vstrTableName)
	End Function

	Friend Function TableType(ByVal vstrTableName As String) As genuFT
		' The name is first looked up as given. If that yields Unknown, it is looked up again in
		' its ID-reference form, so a table name resolves through its reference column's type.
		TableType = mFieldTypes.Item(vstrTableName)
		If TableType = genuFT.Unknown Then
			TableType = mFieldTypes.Item(IDRefColumn(vstrTableName))
		End If
	End Function

	Friend Function LangInd(ByVal vstrLangName As String, Optional ByVal vintNotFoundVal As Integer = -1) As Integer
		Dim strLangName As String

		' The comparison ignores case and tries language 1 first, so a name matching both captions
		' returns 1. No match returns vintNotFoundVal, which defaults to -1.
		strLangName = vstrLangName.ToLower
		If strLangName = mLang(1).Caption.ToLower Then
			LangInd = 1
		ElseIf strLangName = mLang(2).Caption.ToLower Then
			LangInd = 2
		Else
			LangInd = vintNotFoundVal
		End If
	End Function

	Friend Function LangInd(ByVal vISOLang As clsISOLang, Optional ByVal vintNotFoundVal As Integer = -1) As Integer

		' Same order as the caption overload: language 1 wins when both ISO languages match, and
		' no match gives vintNotFoundVal.
		If mLang(1).ISOLang.IsEqual(vISOLang, True) Then
			LangInd = 1
		ElseIf mLang(2).ISOLang.IsEqual(vISOLang, True) Then
			LangInd = 2
		Else
			LangInd = vintNotFoundVal
		End If
	End Function
#End Region

#Region "vocabulary: properties ID, Entries, Captions; ChangeLanguage"

	''' <param name="vdrow">DataRow of the VF private data</param>
	Friend Shared Function VocID(ByVal vdrow As DataRow) As Integer
        VocID = ObjInt(vdrow(mstrCOL_INT_ID), 0, 0)
	End Function

    Friend Shared ReadOnly Property Hash(ByVal vdrow As DataRow) As Integer
        Get
            ' A missing row gives 0 instead of throwing, so callers can ask for the hash of an
            ' absent row.
            If vdrow Is Nothing Then
                Hash = 0
            Else
                Hash = ObjInt(vdrow(mstrCOL_INT_HASH), 0, 0)
            End If
        End Get
    End Property

	''' <summary>
	''' property Entry(1,dr) / Entry(2, dr)
	''' </summary>
	''' <param name="vdrow">DataRow of the VF private data</param>
	''' <remarks></remarks>
    Friend Property VEntry(ByVal vintILang As Integer, ByVal vdrow As DataRow) As String
        Get
            ' Only 1 and 2 are valid language indexes. Any other value is reported through
            ' UnexpectedCase and yields an empty string.
            Select Case vintILang
                Case 1
                    VEntry = ObjStr(vdrow(mstrCOL_STR_ENT1), "", "")
                Case 2
                    VEntry = ObjStr(vdrow(mstrCOL_STR_ENT2), "", "")
                Case Else
                    UnexpectedCase("")
                    VEntry = ""
            End Select
        End Get
        Set(ByVal value As String)
            ' Both clsVEntry objects are built, the untouched side from the row's current value,
            ' because RefreshHash hashes the pair. Writing an entry column directly would leave
            ' the caption and hash stale.
            Dim VocVEntry1 As clsVEntry
            Dim VocVEntry2 As clsVEntry

            Select Case vintILang
                Case 1

                    VocVEntry1 = New clsVEntry(1, value, False, False, False, False, Nothing, -1, False, "")
                    VocVEntry2 = New clsVEntry(2, VEntry(2, vdrow), False, False, False, False, Nothing, -1, False, "")

                    vdrow(mstrCOL_STR_ENT1) = value
                    ' Only the caption of the changed language is recomputed, from the new entry,
                    ' that language's ISO language and its mVocCapt setting.
                    vdrow(mstrCOL_STR_CAPT(1)) = mStysCommon.VocCapt(VocVEntry1, mLang(1).ISOLang, mVocCapt(1), TriState.UseDefault, True)

                Case 2

                    VocVEntry1 = New clsVEntry(1, VEntry(1, vdrow), False, False, False, False, Nothing, -1, False, "")
                    VocVEntry2 = New clsVEntry(2, value, False, False, False, False, Nothing, -1, False, "")

                    vdrow(mstrCOL_STR_ENT2) = value
                    vdrow(mstrCOL_STR_CAPT(2)) = mStysCommon.VocCapt(VocVEntry2, mLang(2).ISOLang, mVocCapt(2), TriState.UseDefault, True)

                Case Else
                    UnexpectedCase("")
                    ' An invalid index leaves the row untouched: it exits before any write and
                    ' before RefreshHash.
                    Exit Property

            End Select

            'refresh hash
            RefreshHash(vdrow, VocVEntry1, VocVEntry2)

            ' The temporary entries are released once the caption and hash have been computed from
            ' them.
            VocVEntry1.Dispose()
            VocVEntry2.Dispose()

        End Set
    End Property

	''' <summary>
	''' property Entry1 / Entry2
	''' </summary>
	''' <param name="vdrow">DataRow of the VF private data</param>
    Default Friend Property VEntry1(ByVal vdrow As DataRow) As String
        Get
            ' Default property, so indexing the object with a row reads or writes the language-1
            ' entry through the full VEntry path, including the caption and hash refresh.
            VEntry1 = VEntry(1, vdrow)
        End Get
        Set(ByVal value As String)
            VEntry(1, vdrow) = value
        End Set
    End Property
    Friend Property VEntry2(ByVal vdrow As DataRow) As String
        Get
            VEntry2 = VEntry(2, vdrow)
        End Get
        Set(ByVal value As String)
            VEntry(2, vdrow) = value
        End Set
    End Property

    ''' <summary>
    ''' set Entry1 and Entry2
    ''' </summary>
    Friend Sub VEntrySetBoth(ByVal vdrow As DataRow, ByVal vstrEntry1 As String, ByVal vstrEntry2 As String)

        Dim VocVEntry1 As clsVEntry
        Dim VocVEntry2 As clsVEntry

        ' Sets both entries in one pass and builds each clsVEntry from the new text, instead of
        ' reading the other side back from the row as VEntry's setter does. The hash is refreshed
        ' once at the end.
        vdrow.Item(mstrCOL_STR_ENT1) = vstrEntry1
        VocVEntry1 = New clsVEntry(1, vstrEntry1, False, False, False, False, Nothing, -1, False, "")
        vdrow.Item(mstrCOL_STR_CAPT(1)) = mStysCommon.VocCapt(VocVEntry1, mLang(1).ISOLang, mVocCapt(1), TriState.UseDefault, True)

        vdrow.Item(mstrCOL_STR_ENT2) = vstrEntry2
        VocVEntry2 = New clsVEntry(2, vstrEntry2, False, False, False, False, Nothing, -1, False, "")
        vdrow.Item(mstrCOL_STR_CAPT(2)) = mStysCommon.VocCapt(VocVEntry2, mLang(2).ISOLang, mVocCapt(2), TriState.UseDefault, True)

		'refresh hash
		RefreshHash(vdrow, VocVEntry1, VocVEntry2)

		VocVEntry1.Dispose()
		VocVEntry2.Dispose()
	End Sub

    ''' <summary>
    ''' refresh hash
    ''' </summary>
    ''' <param name="vdrow">DataRow of the VF private data</param>
    Private Sub RefreshHash(ByVal vdrow As DataRow, ByVal vVEntry1 As clsVEntry, ByVal vVEntry2 As clsVEntry)
        ' The hash stored in the row is the combined hash of both entries, so it must be refreshed
        ' after any change to either entry.
        vdrow(mstrCOL_INT_HASH) = clsVEntry.Hash(vVEntry1, vVEntry2)
    End Sub

	''' <summary>
	''' property Caption(1,dr) / Caption(2, dr)
	''' </summary>
	''' <param name="vdrow">DataRow of the VF private data</param>
	''' <remarks></remarks>
    Friend ReadOnly Property VCaption(ByVal vintILang As Integer, ByVal vdrow As DataRow) As String
        Get
            Select Case vintILang
                Case 1, 2
                    ' mstrCOL_STR_CAPT is indexed by language, so index 1 or 2 picks that
                    ' language's caption column, under its current name after any rename.
                    VCaption = ObjStr(vdrow(mstrCOL_STR_CAPT(vintILang)), "", "")
                Case Else
                    UnexpectedCase("")
                    VCaption = ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Renames the caption column of language vintLangInd to vstrVocLangNew and updates every place
    ''' that holds the old name.
    ''' </summary>
    Friend Sub ChangeLanguage(ByVal vintLangInd As Integer, ByVal vstrVocLangNew As String)

		Dim strMsg As String
		Dim strLangOld As String

		Try

			'Vocabulary table name new language can not be equal to the name of the other language
			'and also not to the name of another field
            If mLang(3 - vintLangInd).Caption.ToUpper = vstrVocLangNew.ToUpper Or _
                InStr(mstrColsKnown, "[" & vstrVocLangNew & "]", CompareMethod.Binary) > 0 Or _
                InStr(mstrColsKnown, "[" & IDRefColumn(vstrVocLangNew) & "]", CompareMethod.Binary) > 0 Then

                strMsg = Ty("Es ist nicht möglich, die Sprache ~1 in ~2 umzubenennen, da bereits ein Feld mit diesem Namen besteht!§05796§")
                ' ~1 and ~2 in the message are filled with the current caption and the proposed
                ' name.
                strMsg = Tx(strMsg, mLang(vintLangInd).Caption, vstrVocLangNew)
				MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
                Exit Sub
            End If

            'Save old language (for field list update)
            strLangOld = mLang(vintLangInd).Caption

            'Change column name
            mdtabVoc.Columns.Item(mstrCOL_STR_CAPT(vintLangInd)).ColumnName = vstrVocLangNew

            'Change language (property Lang)
            mLang(vintLangInd) = New clsLanguage(vstrVocLangNew, mLang(vintLangInd).ISOLang)

            'Change field list
            mFieldTypes.RenameField(strLangOld, vstrVocLangNew)
            mstrCOL_STR_CAPT(vintLangInd) = vstrVocLangNew
            ' Run after every name has been updated, so the vocabulary field data is recalculated
            ' from the new caption.
            Call CalcVocFields()

        Catch ex As Exception
            'System ensures, that both entries of the language are always unique
            MsgBoxWithProgramTitle(ex.Message, MsgBoxStyle.OkOnly)
        End Try

    End Sub

#End Region

#Region "Style: names; menu default style for words, phrases and additional information"

    ''' <summary>
    ''' Returns False and sets rstrErrorMsg for a rejected category name; for an accepted name
    ''' rstrErrorMsg is left unchanged.
    ''' </summary>
    Friend Shared Function CatNameAllowed(ByVal vstrCatName As String, _
                                          ByVal veintFT As genuFT, _
                                          ByRef rstrErrorMsg As String) As Boolean

        Dim blnOK As Boolean

        blnOK = True

        ' Reserved print-list, random-order and user-statistics names are compared without case.
        Select Case LCase(vstrCatName)
            Case LCase(gstrPrintListUnderscoreCapt), LCase(gstrPrintListNumberCapt), _
                    LCase("Rnd-Var"), LCase("Rnd-Fix"), LCase(mstrCOL_BYT_USER_VALUE), _
                    LCase(mstrCOL_INT_USER_AGE), LCase(mstrCOL_DTM_USER_FIRST_LEARNED), LCase(mstrCOL_DTM_USER_LAST_LEARNED), _
                    LCase(mstrCOL_BLN_USER_BOOK), LCase(mstrCOL_INT_USER_UNITS), LCase(mstrCOL_STR_USER_TUT_BOX), _
                    LCase("User_TutPos"), LCase("User_TutNextDate")

                blnOK = False
            Case LCase(gstrViewDateCreatedCapt), LCase(gstrViewDateChangedCapt)
                blnOK = False
            Case Else
                ' Names ending in a space plus the localized selection word are rejected.
                If StrEndsWith(vstrCatName, " " & Ty("Auswahl§05797§"), True) Then
                    blnOK = False
                End If
                ' The author table name is let through only for selection attributes. Every other
                ' name must also pass TableNameAllowed, which rejects table and built-in column
                ' names.
                If vstrCatName.ToUpper = mstrTABLE_AUTHOR.ToUpper And veintFT = genuFT.SelAttr Then
                    'Exception, allowed anyway (menu Mer)
                Else
                    'table names are not allowed for attributes and selection attributes
                    If Not TableNameAllowed(vstrCatName) Then blnOK = False
                End If
        End Select

        ' Checks run in order and only the first failure sets the message. The empty-name check
        ' must come before the letter check, because InStr with an empty search string returns 1
        ' and would pass.
        If Not blnOK Then
            rstrErrorMsg = Ty("Dieser Name ist nicht erlaubt! Bitte verwenden Sie einen anderen Namen.§05798§")
        ElseIf vstrCatName = "" Then
            blnOK = False
            rstrErrorMsg = Ty("Bitte geben Sie einen Namen für die Kategorie ein!§05799§")
        ElseIf IsIDRefColumn(vstrCatName) Or IsIDColumn(vstrCatName) Then
            blnOK = False
            rstrErrorMsg = Tx(Ty("Die Endung ~1 ist nicht erlaubt!§05800§"), IDSuffix)
        ElseIf InStr(Ty("abcdefghijklmnopqrstuvwxyzäöüß§05801§"), LCase(VB.Left(vstrCatName, 1))) = 0 Then
            blnOK = False
            rstrErrorMsg = Ty("Der Name der Kategorie muss mit einem Buchstaben beginnen!§05802§")
        End If

        CatNameAllowed = blnOK

    End Function

	Friend Shared Function TableNameAllowed(ByVal vstrTableName As String) As Boolean
		Dim blnOK As Boolean

		blnOK = True

        ' The comparison ignores case. Table names, core vocabulary columns, and the additional,
        ' user and VT2 columns are all reserved.
        Select Case vstrTableName.ToUpper
            Case mstrTABLE_VOC.ToUpper, mstrTABLE_STY.ToUpper, _
                    mstrTABLE_PROP.ToUpper, mstrTABLE_AUTHOR.ToUpper
                'field names of tables are not allowed
				blnOK = False

            Case mstrCOL_INT_ID.ToUpper, mstrCOL_STR_ENT1.ToUpper, _
                    mstrCOL_STR_ENT2.ToUpper, mstrCOL_DTM_DATE_CREATED.ToUpper, mstrCOL_DTM_DATE_CHANGED.ToUpper
				blnOK = False

            Case mstrCOL_STR_ADD_MIN.ToUpper, mstrCOL_STR_ADD_MAX.ToUpper, _
                    mstrCOL_SNG_ADD_MIN.ToUpper, mstrCOL_SNG_ADD_MAX.ToUpper, _
                    mstrCOL_STR_ADD_ALIAS.ToUpper, _
                    mstrCOL_BLN_USER_FILTER.ToUpper, mstrCOL_INT_USER_SORT.ToUpper, mstrCOL_BYT_USER_VALUE.ToUpper, _
                    mstrCOL_INT_USER_AGE.ToUpper, mstrCOL_INT_USER_UNITS.ToUpper, mstrCOL_STR_USER_TUT_BOX.ToUpper, _
                    mstrCOL_BLN_USER_BOOK.ToUpper, _
                    mstrCOL_DTM_USER_FIRST_LEARNED.ToUpper, mstrCOL_DTM_USER_LAST_LEARNED.ToUpper, _
                    mstrCOL_BYT_FILTER_VT2.ToUpper, mstrCOL_INT_SORT_VT2.ToUpper, mstrCOL_DTM_EDITED_VT2.ToUpper
				blnOK = False

		End Select

        TableNameAllowed = blnOK

	End Function

    Friend Function DefSty(ByVal vintILang As Integer, _
                           ByVal veintPreStyContext As menuDefStyContext, _
                           ByVal vblnForMain As Boolean) As String

        Dim intPreSty As Integer

        ' The index is already checked through ValidStyInd, so a value of 0 or less means there is
        ' no usable default style and gives an empty string.
        intPreSty = DefStyInd(vintILang, veintPreStyContext)

        If intPreSty > 0 Then
            DefSty = clsSty.Tag(mStysCommon.mSty(intPreSty).mstrShortcut)
        Else
            DefSty = ""
        End If
    End Function

    Friend Function DefStyInd(ByVal vintILang As Integer, _
                           ByVal veintPreStyContext As menuDefStyContext) As Integer

        Dim intPreSty As Integer

        ' Each context reads its own per-language array. Unknown, and any unexpected value, fall
        ' back to the word default.
        Select Case veintPreStyContext
            Case menuDefStyContext.Wrd : intPreSty = mintDefStyWrd(vintILang)
            Case menuDefStyContext.Phr : intPreSty = mintDefStyPhr(vintILang)
            Case menuDefStyContext.AddInf : intPreSty = mintDefStyAddInf(vintILang)
            Case menuDefStyContext.Unknown : intPreSty = mintDefStyWrd(vintILang)
            Case Else
                UnexpectedCase("")
                intPreSty = mintDefStyWrd(vintILang)
        End Select

        DefStyInd = mStysCommon.ValidStyInd(intPreSty)

    End Function

#End Region

#Region "IME support, Styles"

	Friend Function IMESupport(ByVal vintILang As Integer) As Boolean

        ' Only languages 1 and 2 have an IME flag; any other index reports no support.
        Select Case vintILang
            Case 1, 2
                IMESupport = mblnImeSupport(vintILang)
            Case Else
                IMESupport = False
        End Select

    End Function

#End Region

#Region "field lists"

	''' <summary>
	''' Removes the name from the known-columns list and from every Allow and Set list, so a deleted
	''' category disappears from all menus.
	''' </summary>
	Friend Sub FieldListsDelete(ByVal vstrDelName As String)

		Call FieldListDelete(mstrColsKnown, vstrDelName)

		Call FieldListDelete(mstrAllowSort, vstrDelName)
		Call FieldListDelete(mstrAllowSortTut, vstrDelName)
		Call FieldListDelete(mstrAllowChapDir, vstrDelName)
		Call FieldListDelete(mstrAllowFilter, vstrDelName)
		Call FieldListDelete(mstrAllowChange, vstrDelName)
		Call FieldListDelete(mstrAllowEditVoc, vstrDelName)
		Call FieldListDelete(mstrAllowEditAdd, vstrDelName)
		Call FieldListDelete(mstrAllowEditCat, vstrDelName)

		Call FieldListDelete(mstrSetSort, vstrDelName)
		Call FieldListDelete(mstrSetSortTut, vstrDelName)
		Call FieldListDelete(mstrSetChapDir, vstrDelName)
		Call FieldListDelete(mstrSetFilter, vstrDelName)
		Call FieldListDelete(mstrSetChange, vstrDelName)
		Call FieldListDelete(mstrSetEditVoc, vstrDelName)
		Call FieldListDelete(mstrSetEditAdd, vstrDelName)
		Call FieldListDelete(mstrSetEditCat, vstrDelName)

    End Sub

    Friend Shared Sub FieldListAdd(ByRef rstrFieldList As String, ByVal vstrTableName As String, ByVal vstrFieldName As String)

        ' Builds entries of the form "{Table.[Field]}".
        rstrFieldList = rstrFieldList & "{" & vstrTableName & ".[" & vstrFieldName & "]}"

	End Sub

	Private Shared Sub FieldListDelete(ByRef rstrList As String, ByVal vstrElement As String)

		Dim intPos As Integer
		Dim intPosEnd As Integer

		' Only the first occurrence is removed, and the match is case-sensitive. The closing brace
		' is searched for after the name, and StrWithoutMid then cuts the span from the opening
		' brace to that closing brace.
		intPos = InStr(rstrList, "{" & vstrElement, CompareMethod.Binary)
		If intPos > 0 Then
			intPosEnd = InStr(intPos + Len("{") + Len(vstrElement), rstrList, "}", CompareMethod.Binary)
			If intPosEnd > 0 Then
				rstrList = StrWithoutMid(rstrList, intPos, intPosEnd)
			End If
		End If

	End Sub

    Friend Sub FieldListsAdd(ByVal vstrName As String, _
                             ByVal veintCatInSort As menuCatVis, ByVal veintCatInSortTut As menuCatVis, _
                             ByVal veintCatInChapDir As menuCatVis, _
                             ByVal veintCatInFilter As menuCatVis, _
                             ByVal veintCatInChange As menuCatVis, _
                             ByVal veintCatInEditVoc As menuCatVis, _
                             ByVal veintCatInEditAdd As menuCatVis, _
                             ByVal veintCatInEditCat As menuCatVis, _
                             ByVal vblnForFileUserOpt As Boolean, _
                             Optional ByVal vFileUserOpt As clsVFUserOpt = Nothing)

        Dim strElement As String

        ' Here an element is just "{name}", without a table prefix.
        strElement = "{" & vstrName & "}"

        ' Allow lists get the element unless the category is hidden, so it can be chosen in that
        ' menu.
        If veintCatInSort <> menuCatVis.Hide Then mstrAllowSort = mstrAllowSort & strElement
        If veintCatInSortTut <> menuCatVis.Hide Then mstrAllowSortTut = mstrAllowSortTut & strElement
        If veintCatInChapDir <> menuCatVis.Hide Then mstrAllowChapDir = mstrAllowChapDir & strElement
        If veintCatInFilter <> menuCatVis.Hide Then mstrAllowFilter = mstrAllowFilter & strElement
        If veintCatInChange <> menuCatVis.Hide Then mstrAllowChange = mstrAllowChange & strElement
        If veintCatInEditVoc <> menuCatVis.Hide Then mstrAllowEditVoc = mstrAllowEditVoc & strElement
        If veintCatInEditAdd <> menuCatVis.Hide Then mstrAllowEditAdd = mstrAllowEditAdd & strElement
		If veintCatInEditCat <> menuCatVis.Hide Then mstrAllowEditCat = mstrAllowEditCat & strElement

		' Set lists get it only when shown. The sort, tutor-sort and chapter lists then move their
		' group markers back to the end.
		If veintCatInSort = menuCatVis.Show Then mstrSetSort = mstrSetSort & strElement : FieldListMoveGroupLast(mstrSetSort)
		If veintCatInSortTut = menuCatVis.Show Then mstrSetSortTut = mstrSetSortTut & strElement : FieldListMoveGroupLast(mstrSetSortTut)
		If veintCatInChapDir = menuCatVis.Show Then mstrSetChapDir = mstrSetChapDir & strElement : FieldListMoveGroupLast(mstrSetChapDir)
		If veintCatInFilter = menuCatVis.Show Then mstrSetFilter = mstrSetFilter & strElement
		If veintCatInChange = menuCatVis.Show Then mstrSetChange = mstrSetChange & strElement
		If veintCatInEditVoc = menuCatVis.Show Then mstrSetEditVoc = mstrSetEditVoc & strElement
		If veintCatInEditAdd = menuCatVis.Show Then mstrSetEditAdd = mstrSetEditAdd & strElement
        If veintCatInEditCat = menuCatVis.Show Then mstrSetEditCat = mstrSetEditCat & strElement


        ' The same Set-list updates are copied into the per-user options, but only when requested
        ' and an options object is given.
        If vblnForFileUserOpt And (Not vFileUserOpt Is Nothing) Then
            If veintCatInSort = menuCatVis.Show Then vFileUserOpt.mstrSetSort = vFileUserOpt.mstrSetSort & strElement : FieldListMoveGroupLast(vFileUserOpt.mstrSetSort)
            If veintCatInSortTut = menuCatVis.Show Then vFileUserOpt.mstrSetSortTut = vFileUserOpt.mstrSetSortTut & strElement : FieldListMoveGroupLast(vFileUserOpt.mstrSetSortTut)
            If veintCatInChapDir = menuCatVis.Show Then vFileUserOpt.mstrSetChapDir = vFileUserOpt.mstrSetChapDir & strElement : FieldListMoveGroupLast(vFileUserOpt.mstrSetChapDir)
            If veintCatInFilter = menuCatVis.Show Then vFileUserOpt.mstrSetFilter = vFileUserOpt.mstrSetFilter & strElement
            If veintCatInChange = menuCatVis.Show Then vFileUserOpt.mstrSetChange = vFileUserOpt.mstrSetChange & strElement
            If veintCatInEditVoc = menuCatVis.Show Then vFileUserOpt.mstrSetEditVoc = vFileUserOpt.mstrSetEditVoc & strElement
            If veintCatInEditAdd = menuCatVis.Show Then vFileUserOpt.mstrSetEditAdd = vFileUserOpt.mstrSetEditAdd & strElement
            If veintCatInEditCat = menuCatVis.Show Then vFileUserOpt.mstrSetEditCat = vFileUserOpt.mstrSetEditCat & strElement
        End If

    End Sub

	''' <summary>
	''' moves the first group (categories within square brackets in gray color) to the end of the category list in order to make sure that
	''' in the category menus the gray categories appear in the bottom of the menu
	''' </summary>
	''' <remarks></remarks>
	Private Shared Sub FieldListMoveGroupLast(ByRef rstrFieldList As String)

		' Moves every "[*Group-...]" segment to the end of the list, in its original order. For
		' example, "ab[*Group-x]cd" becomes "abcd[*Group-x]".
		Const strCatStart = "[*Group-"
		Const strCatEnd = "]"

		Dim strbField As System.Text.StringBuilder
		Dim strbGroup As System.Text.StringBuilder

		Dim lngPos As Integer
		Dim lngPosStart As Integer
		Dim lngPosEnd As Integer

		' Both a null and an empty list are left as they are.
		If String.IsNullOrEmpty(rstrFieldList) Then
			'do nothing
			Exit Sub
		End If

		strbField = New System.Text.StringBuilder
		strbGroup = New System.Text.StringBuilder

		lngPos = 1

		Do
			lngPosStart = InStr(lngPos, rstrFieldList, strCatStart)
			If lngPosStart = 0 Then
				' No further group segments remain, so the rest of the text is kept in order.
				strbField.Append(Mid(rstrFieldList, lngPos))
				Exit Do
			Else
				lngPosEnd = InStr(lngPosStart, rstrFieldList, strCatEnd)
				' A group start with no closing bracket is reported, and the rest of the list is
				' kept unchanged from that point.
				If lngPosEnd = 0 Then
					Call UnexpectedCase("")
					strbField.Append(Mid(rstrFieldList, lngPos))
					Exit Do
				Else
					' The position is moved past the closing bracket, so the bracket goes with the
					' group segment and the scan resumes right after it.
					lngPosEnd = lngPosEnd + Len(strCatEnd)
					strbField.Append(Mid(rstrFieldList, lngPos, lngPosStart - lngPos))
					strbGroup.Append(Mid(rstrFieldList, lngPosStart, lngPosEnd - lngPosStart))
					lngPos = lngPosEnd
				End If
			End If
		Loop

		' Non-group text comes first and the collected group segments follow.
		rstrFieldList = strbField.ToString & strbGroup.ToString

	End Sub

#End Region

End Class
