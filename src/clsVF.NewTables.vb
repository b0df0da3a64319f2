' Builds and fills the DataSet behind a vocabulary file: lookup tables with an ID key, an entry
' column and type-specific columns, each mirrored by a column in the Voc table. That Voc column is
' registered in mFieldTypes and the field lists, and CalcVocFields runs afterwards.
' NewTableEntries splits a "|"-separated string and hands each piece to NewTableEntry, which
' writes a row and returns the matching catalog item. NewDatabase resets every file property,
' creates the Prop, Sty and Voc tables in that order and saves when a path is given. The shared
' state is mdset, mdtabVoc, mFieldTypes and mblnModified, and callers expect the lookup table to
' exist before its Voc column and field-list entries are added.
Partial Friend Class clsVF

#Region "Form public"
#Region "Form public sub"

    '****************************** UnicodeText ****************************************
    ' 06.03.09 - Kannada
    '***********************************************************************************
    Friend Shared Function UnicodeText(ByVal vintCharset As Integer,
                                       ByVal vstrText As String) As String

        ' Static inside a Shared function, so one RichTextBox is created on first use and reused
        ' by every later call; its Text holds the result of the latest call.
        Static z As New RichTextBox

        If String.IsNullOrEmpty(vstrText) Then
            Return ""
        End If

        Dim i As Integer
        Dim cp As Integer
        ' The capacity is the fixed RTF header and trailer plus 6 characters for the charset value
        ' and 4 per input character, because each character becomes an escape of the form \'hh.
        Dim RtfBuilder As New System.Text.StringBuilder("{\rtf1\ansi\ansicpg1252\deff0\deflang1031{\fonttbl{\f0\fnil\fcharset",
                                                        "{\rtf1\ansi\ansicpg1252\deff0\deflang1031{\fonttbl{\f0\fnil\fcharset".Length + 6 +
                                                        (" Tahoma;}}" & vbNewLine & "\viewkind4\uc1\pard\f0\fs28").Length +
                                                        (vbNewLine & "\par }").Length + 4 * vstrText.Length)

        ' The charset number goes right after \fcharset so that the RichTextBox reads every
        ' escaped byte below in that character set, which turns byte codes into Unicode text.
        RtfBuilder.Append(modCommonVar.DataStr(vintCharset))
        RtfBuilder.Append(" ")
        RtfBuilder.Append(" Tahoma;}}" & vbNewLine & "\viewkind4\uc1\pard\f0\fs28")

        For i = 0 To vstrText.Length - 1

            ' Each character is written as its code from AscO in hex, not as itself, so the
            ' control decodes it through the font charset instead of taking it literally.
            cp = modCommonVar.AscO(vstrText.Substring(i, 1))

            ' Hex gives a single digit below 16, so a 0 is inserted to keep the two-digit form RTF
            ' expects: code 9 becomes \'09, code 200 becomes \'C8.
            If cp < 16 Then
                RtfBuilder.Append("\'0")
                RtfBuilder.Append(Hex(cp))
            Else
                RtfBuilder.Append("\'")
                RtfBuilder.Append(Hex(cp))
            End If
        Next i

        RtfBuilder.Append(vbNewLine & "\par }")
        ' Loading the RTF makes the control do the charset conversion, and its plain Text is then
        ' the decoded string.
        clsMonoProblem.RTF_Rtf_set(z, RtfBuilder.ToString)


        Return z.Text
    End Function


    '************************************************
    ' Clear
    '************************************************
    Friend Sub Clear()
        'v0.1.04_beta>v0.1.06_beta
        If meintAccessType = menuAccessType.Write Then
            ' Write access is first dropped through SetReadAccess before the state is marked
            ' Empty.
            Me.SetReadAccess()
        End If
        ' Each table is cleared only if it has been created, so Clear can be called on an object
        ' that was never loaded.
        meintAccessType = menuAccessType.Empty
        If Not (mdset Is Nothing) Then
            mdset.Clear()
        End If
        If Not (mdtabVoc Is Nothing) Then
            mdtabVoc.Clear()
        End If
        If Not (mdtabSty Is Nothing) Then
            mdtabSty.Clear()
        End If
        If Not (mdtabProp Is Nothing) Then
            mdtabProp.Clear()
        End If
        ' The vocabulary count is reset along with the tables, so it stays in step with the
        ' emptied Voc table.
        mintNVoc = 0
    End Sub


    '************************************************
    ' VocColumnExists
    '************************************************
    Friend Function VocColumnExists( _
     ByVal vstrColumnName As String _
     ) As Boolean

        ' Relies on mdtabVoc already existing; NewTable adds a Voc column named after each lookup
        ' table, which is why a table name can be tested here.
        Return mdtabVoc.Columns.Contains(vstrColumnName)
    End Function

#End Region 'Form public sub

#Region "Form Table type Author"

    '************************************************
    'Beschreibung:      DB um Tabelle "Author" und Spalte "Weitere Sprachversionen erstellen".
    '************************************************
    Friend Sub CreateTableAuthor(ByVal vstrUserName As String,
                                 ByVal vstrUserShortcut As String,
                                 ByVal vFileUserOpt As clsVFUserOpt)
        Dim drow As DataRow
        Dim blnFound As Boolean
        Dim strAlias As String

        Try
            ' The author list is created as an attribute table and shown in both the chapter
            ' directory and edit views, unless Voc already has its column.
            If Not Me.VocColumnExists(mstrTABLE_AUTHOR) Then
                NewTable(mstrTABLE_AUTHOR, modMain.genuFT.SelAttr, menuCatVis.Show, menuCatVis.Show, True, vFileUserOpt)
                mblnModified = True
            End If

            'prüfen, ob aktueller User in Liste der Urheber
            strAlias = """" & vstrUserShortcut & """"
            ' The alias is the user shortcut wrapped in double quotes, e.g. shortcut AB gives
            ' "AB", the same quoted form that AuthorAdd writes into vocabulary rows.
            blnFound = False
            For Each drow In mdset.Tables(mstrTABLE_AUTHOR).Rows
                ' Matching is on the alias column only, so a user whose shortcut is already listed
                ' is not added again even if the display name differs.
                If modCommonVar.ObjStr(drow(mstrCOL_STR_ADD_ALIAS), "", "") = strAlias Then
                    blnFound = True
                    Exit For
                End If
            Next

            'ggf. Entry in Autorenliste
            If Not blnFound Then
                ' The entry column, named like the table, takes the user name, and the alias
                ' column takes the quoted shortcut.
                drow = mdset.Tables(mstrTABLE_AUTHOR).NewRow
                drow(mstrTABLE_AUTHOR) = vstrUserName
                drow(mstrCOL_STR_ADD_ALIAS) = strAlias
                ' The ID is set through IDEnsure before Rows.Add, matching the order used in
                ' NewTableEntry.
                Call Me.IDEnsure(drow, mstrTABLE_AUTHOR)
                mdset.Tables(mstrTABLE_AUTHOR).Rows.Add(drow)
                mblnModified = True
            End If

        Catch ex As Exception
            'v0.1.02_beta>v0.1.03_beta
        End Try
    End Sub


    '************************************************
    'Beschreibung:      DB um Kuerzel des weiteren Sprachautors erweitern.
    '************************************************
    Friend Sub AuthorAdd(ByVal vdrow As DataRow,
                         ByVal vstrUserShortcut As String)

        Dim strShortcut As String

        Try
            ' vdrow is a vocabulary row whose author column holds a comma-separated list of quoted
            ' shortcuts.
            strShortcut = modCommonVar.ObjStr(vdrow(mstrTABLE_AUTHOR), "", "")
            ' Searching with the quotes included stops a shortcut A from matching inside "AB", so
            ' only an exact listed shortcut counts as present.
            If InStr(strShortcut, """" & vstrUserShortcut & """") = 0 Then
                ' An empty list becomes "AB"; a list "AB" with shortcut CD becomes "AB", "CD".
                ' Nothing changes, and mblnModified stays as it was, if the shortcut is already
                ' there.
                vdrow(mstrTABLE_AUTHOR) = modCommonVar.IIfStr(strShortcut = "", _
                                                              """" & vstrUserShortcut & """", _
                                                              strShortcut & ", """ & vstrUserShortcut & """")
                mblnModified = True
            End If
        Catch ex As Exception
            'v0.1.02_beta>v0.1.03_beta
        End Try
    End Sub

#End Region 'Form Table type Author

#Region "Form Tables"

    '************************************************
    'Beschreibung:      Erzeugt neue Tabelle
    'Parameter:         -
    '************************************************
    Friend Sub NewTable( _
     ByVal vstrName As String, _
     ByVal veintTableType As modMain.genuFT, _
     ByVal veintCatInChapDir As menuCatVis, _
     ByVal veintCatInEdit As menuCatVis, _
     ByVal vblnForFileUserOpt As Boolean, _
    Optional ByVal vFileUserOpt As clsVFUserOpt = Nothing _
     )

        Dim dcol As DataColumn
        Dim idx As Integer

        Try
            ' Only the four selection types are handled; any other table type leaves the DataSet,
            ' Voc and field lists untouched.
            Select Case veintTableType
                Case modMain.genuFT.SelRef, _
                    modMain.genuFT.SelNum, _
                    modMain.genuFT.SelText, _
                     modMain.genuFT.SelAttr

                    ' The lookup table must exist before a Voc column points at it; CreateTable
                    ' returns -1 on failure, which is turned into an exception here so the error
                    ' is reported.
                    idx = Me.CreateTable(vstrName, veintTableType)
                    If idx < 0 Then Throw New ApplicationException

                    Select Case veintTableType
                        Case modMain.genuFT.SelRef
                            ' A reference table gets an Int32 column in Voc holding the row ID of
                            ' the chosen entry, named by IDRefColumn rather than by the table
                            ' name.
                            dcol = New DataColumn( _
                             Me.IDRefColumn(vstrName), _
                             System.Type.GetType("System.Int32") _
                             )
                            mFieldTypes.Add(dcol.ColumnName, veintTableType)
                            mdtabVoc.Columns.Add(dcol)

                            ' Two field-list entries are registered for a reference table: the ID
                            ' column in Voc and the entry text column of the lookup table itself.
                            Me.FieldListsAdd( _
                             "Voc.[" & Me.IDRefColumn(vstrName) & "]", _
                             menuCatVis.MayShow, menuCatVis.MayShow, veintCatInChapDir, menuCatVis.MayShow, menuCatVis.MayShow, veintCatInEdit, veintCatInEdit, veintCatInEdit, _
                             vblnForFileUserOpt, vFileUserOpt _
                             )
                            Me.FieldListsAdd( _
                             vstrName & ".[" & vstrName & "]", _
                             menuCatVis.MayShow, menuCatVis.MayShow, veintCatInChapDir, menuCatVis.MayShow, menuCatVis.MayShow, veintCatInEdit, veintCatInEdit, veintCatInEdit, _
                             vblnForFileUserOpt, vFileUserOpt _
                             )

                        Case modMain.genuFT.SelNum
                            ' A numeric table stores its value in Voc as a Single column named
                            ' like the table.
                            dcol = New DataColumn( _
                             vstrName, _
                             System.Type.GetType("System.Single") _
                             )
                            mFieldTypes.Add(dcol.ColumnName, veintTableType)
                            mdtabVoc.Columns.Add(dcol)
                            Me.FieldListsAdd( _
                             "Voc.[" & vstrName & "]", _
                             menuCatVis.MayShow, menuCatVis.MayShow, veintCatInChapDir, menuCatVis.MayShow, menuCatVis.MayShow, veintCatInEdit, veintCatInEdit, veintCatInEdit, _
                             vblnForFileUserOpt, vFileUserOpt _
                             )

                        Case modMain.genuFT.SelText, _
                             modMain.genuFT.SelAttr
                            ' Text and attribute tables both store a nullable String column in Voc
                            ' named like the table.
                            dcol = New DataColumn( _
                             vstrName, _
                             System.Type.GetType("System.String") _
                             )
                            dcol.AllowDBNull = True 'v0.1.02_beta
                            mFieldTypes.Add(dcol.ColumnName, veintTableType)
                            mdtabVoc.Columns.Add(dcol)
                            Me.FieldListsAdd( _
                             "Voc.[" & vstrName & "]", _
                             menuCatVis.MayShow, menuCatVis.MayShow, veintCatInChapDir, menuCatVis.MayShow, menuCatVis.MayShow, veintCatInEdit, veintCatInEdit, veintCatInEdit, _
                             vblnForFileUserOpt, vFileUserOpt _
                             )
                    End Select

                    ' The derived field data is recalculated after every column added to Voc.
                    Call Me.CalcVocFields()
                    ' And and AndAlso share one precedence level and are evaluated left to right,
                    ' so the Nothing check is done before mblnActive is read.
                    If vblnForFileUserOpt And (Not vFileUserOpt Is Nothing) AndAlso (vFileUserOpt.mblnActive) Then
                        vFileUserOpt.RefreshColsSet(Me)
                    End If

            End Select

        Catch ex As Exception
            ' A failure after CreateTable succeeded leaves the new lookup table in mdset; the
            ' error is reported with the DataSet name.
            Call modMain.ErrorMsg(modMain.genuErrorLevel.High,
                                  ex,
                                  mdset.DataSetName,
                                  "")
        End Try
    End Sub


    '************************************************
    'Beschreibung:      Erzeugt neue Tabelle
    'Parameter:         vstrName        (Name der neuen Tabelle)
    '                   veintTableType  (Type der neuen Tabelle)
    '************************************************
    Friend Function CreateTable( _
     ByVal vstrName As String, _
     ByVal veintTableType As modMain.genuFT _
     ) As Short

        Dim dcol As DataColumn
        Dim rgDCol() As DataColumn
        Dim dtab As DataTable
        Dim ex As Exception

        Try
            ' A one-element array holds the ID column, because DataTable.PrimaryKey takes an array
            ' of columns.
            rgDCol = New DataColumn(0) {}

            'ID-Column erzeugen und definieren
            dtab = New DataTable(vstrName)
            ' The ID column is unique and auto-incremented from 1 in steps of 1, so rows added
            ' without an explicit ID get 1, 2, 3 and so on.
            dcol = New DataColumn( _
             Me.IDColumn(vstrName), _
             System.Type.GetType("System.Int32") _
             )
            With dcol
                .Unique = True
                .AutoIncrement = True
                .AutoIncrementSeed = 1
                .AutoIncrementStep = 1
            End With
            dtab.Columns.Add(dcol)
            rgDCol(0) = dcol
            dtab.PrimaryKey = rgDCol

            'Einträgs-Column erzeugen
            dcol = New DataColumn(vstrName, _
                                  System.Type.GetType("System.String"))
            ' The entry column, named like the table, does not allow DBNull, so every row must
            ' carry its entry text.
            dcol.AllowDBNull = False 'To be on the safe side ...
            dtab.Columns.Add(dcol)

            'Weitere Spalten erzeugen
            Select Case veintTableType
                Case modMain.genuFT.SelRef
                    'no more columns required
                Case modMain.genuFT.SelNum
                    ' Numeric tables get Single min and max columns, text tables get String min
                    ' and max, attribute tables get an alias column, and reference tables get
                    ' nothing more.
                    dtab.Columns.Add(mstrCOL_SNG_ADD_MIN, System.Type.GetType("System.Single"))
                    dtab.Columns.Add(mstrCOL_SNG_ADD_MAX, System.Type.GetType("System.Single"))
                Case modMain.genuFT.SelText
                    dtab.Columns.Add(mstrCOL_STR_ADD_MIN, System.Type.GetType("System.String"))
                    dtab.Columns.Add(mstrCOL_STR_ADD_MAX, System.Type.GetType("System.String"))
                Case modMain.genuFT.SelAttr
                    dtab.Columns.Add(mstrCOL_STR_ADD_ALIAS, _
                                     System.Type.GetType("System.String"))
            End Select
            ' DataSet.Tables.Add throws if a table of the same name is already present, which ends
            ' in the -1 return.
            mdset.Tables.Add(dtab)
            Return 0
        Catch ex
            ' Any exception while building the table gives -1, which NewTable turns into a
            ' reported error.
            Return -1
        End Try
    End Function


    '************************************************
    'Beschreibung:      Füllt Einträge in Tabelle ein.
    '************************************************
    Friend Sub NewTableEntries(ByVal vstrTableName As String,
                               ByVal vstrEntrySum As String)

        Dim intPos As Integer
        Dim strEntry As String
        Dim eintFT As modMain.genuFT

        ' An exception ends the loop and is reported. Entries added before a failure stay in the table.
        Try
            'Typ abfragen
            If InStr(vstrEntrySum, "=") > 0 Then
                ' If any entry carries an "=" suffix, the type registered in mFieldTypes under the
                ' table name decides how suffixes are read; otherwise every entry is treated as a
                ' plain reference entry.
                eintFT = Me.GetFieldType(vstrTableName)
            Else
                eintFT = genuFT.SelRef
            End If

            ' Each pass removes one entry and its separator from the front, so the loop ends when
            ' the string is used up; "red|green|blue" gives three calls.
            Do Until vstrEntrySum = ""
                'Eintrag holen; Ende feststellen
                intPos = InStr(vstrEntrySum, "|")
                ' With no separator left, the position is set one past the end so the whole
                ' remainder is the last entry and the remainder becomes empty.
                If intPos = 0 Then intPos = (Len(vstrEntrySum) + 1)

                strEntry = Left(vstrEntrySum, intPos - 1)
                ' A trailing "|" or "||" yields empty entries, which NewTableEntry skips and for
                ' which it returns Nothing.
                vstrEntrySum = Mid(vstrEntrySum, intPos + 1)

                'Eintrag hinzufügen
                Call Me.NewTableEntry(vstrTableName,
                                      eintFT,
                                      strEntry)
            Loop

        Catch ex As Exception
            Call modMain.ErrorMsg(modMain.genuErrorLevel.High,
                                  ex,
                                  vstrTableName,
                                  "")
        End Try
    End Sub


    '************************************************
    'Beschreibung:      Fügt einen neuen Tabelleneintrag hinzu
    '************************************************
    Friend Function NewTableEntry(ByVal vstrTableName As String,
                                  ByVal veintFT As modMain.genuFT,
                                  ByVal vstrEntry As String) As clsCatItem

        Dim drow As DataRow
        Dim intPos As Integer
        Dim objCI As clsCatItem = Nothing
        Dim strSuff As String
        Dim strAlias As String = ""
        Dim strMax As String
        Dim strMin As String = ""
        Dim sngMin As [Single]     'v0.1.28
        Dim sngMax As [Single]     'v0.1.28
        Dim intID As Integer

        strMax = ""

        'Suffix, Min, Max holen
        intPos = InStr(vstrEntry, "=")
        ' Only the first "=" splits entry from suffix; for a reference entry the suffix is
        ' dropped.
        If intPos > 0 Then
            strSuff = Mid(vstrEntry, intPos + 1)
            vstrEntry = Left(vstrEntry, intPos - 1)

            Select Case veintFT
                Case genuFT.SelAttr
                    strAlias = strSuff
                Case genuFT.SelNum, _
                     genuFT.SelText
                    ' The dash search starts at the second character so a leading minus belongs to
                    ' the minimum: "-5-10" gives min "-5" and max "10". Without such a dash, min
                    ' and max stay empty.
                    intPos = InStr(2, strSuff, "-")
                    If intPos > 0 Then
                        strMin = Left(strSuff, intPos - 1)
                        strMax = Mid(strSuff, intPos + 1)
                    End If
            End Select
        End If

        'neuen Eintrag anlegen
        If Not String.IsNullOrEmpty(vstrEntry) Then
            ' Empty entry text adds no row, so an entry like "=x" is ignored and the function
            ' returns Nothing.
            drow = mdset.Tables(vstrTableName).NewRow
            drow(vstrTableName) = vstrEntry

            Select Case veintFT
                Case genuFT.SelRef
                    objCI = New clsCatItemRef(0, vstrEntry)
                Case genuFT.SelAttr
                    ' Only non-empty suffix parts are written; the others stay DBNull in the
                    ' table.
                    If Not String.IsNullOrEmpty(strAlias) Then
                        drow(mstrCOL_STR_ADD_ALIAS) = strAlias
                    End If
                    objCI = New clsCatItemAttr(0, vstrEntry, strAlias)
                Case genuFT.SelNum
                    ' Missing or unparsable bounds reach the catalog item as 0 through DataSng's
                    ' default or the Single default, while the row column stays DBNull.
                    If Not String.IsNullOrEmpty(strMin) Then
                        sngMin = modCommonVar.DataSng(strMin, 0)
                        drow(mstrCOL_SNG_ADD_MIN) = sngMin
                    End If
                    If Not String.IsNullOrEmpty(strMax) Then
                        sngMax = modCommonVar.DataSng(strMax, 0)
                        drow(mstrCOL_SNG_ADD_MAX) = sngMax
                    End If
                    ' Catalog items are built with ID 0, which is overwritten once the row has its
                    ' real ID.
                    objCI = New clsCatItemNum(0, vstrEntry, sngMin, sngMax)
                Case genuFT.SelText
                    If Not String.IsNullOrEmpty(strMin) Then
                        drow(mstrCOL_STR_ADD_MIN) = strMin
                    End If
                    If Not String.IsNullOrEmpty(strMax) Then
                        drow(mstrCOL_STR_ADD_MAX) = strMax
                    End If
                    objCI = New clsCatItemText(0, vstrEntry, strMin, strMax)
            End Select
            ' The ID is fixed before the row joins the table, and the same value is copied to the
            ' catalog item so both refer to one row.
            intID = Me.IDEnsure(drow, vstrTableName)                 'ID setzen
            mdset.Tables(vstrTableName).Rows.Add(drow)        'Eintrag hinzufügen
            objCI.mintID = intID
            mblnModified = True

        End If

        ' Returns the new catalog item, or Nothing when the entry text was empty.
        Return objCI
    End Function


    '************************************************
    'Beschreibung:      Field Type liefern
    '************************************************
    Friend Function GetFieldType(ByVal vdcol As DataColumn) As modMain.genuFT
        ' Looks up the type recorded by NewTable under the column's name.
        Return mFieldTypes.Item(vdcol.ColumnName)
    End Function

    '************************************************
    'Beschreibung:      Field Type liefern
    '************************************************
    Friend Function GetFieldType(ByVal vstrColumnName As String) As modMain.genuFT
        ' Same lookup by name; NewTableEntries calls it with a table name, which matches the Voc
        ' column name for numeric, text and attribute tables.
        Return mFieldTypes.Item(vstrColumnName)
    End Function

#End Region 'Form Tables

#Region "Form Special"


    '************************************************
    ' NewDatabase
    '************************************************
    Friend Function NewDatabase(ByVal veintNewLocation As clsFile.menuLocation, _
                                ByVal vstrNewPathFile As String, _
                                ByVal vNewFolder As clsLanguage, _
                                ByVal vNewTargetGroup As clsLanguage, _
                                ByVal vstrNewCaption As String, _
                                ByVal vLang1 As clsLanguage, _
                                ByVal vLang2 As clsLanguage, _
                                ByVal vblnAllowDictation As Boolean, _
                         Optional ByVal vstrTrainFile As String = "" _
                                ) As modMain.genuVFOpenError
        'Neue schreib- und lesbare leere Datei wird zum Editier-Access bereitgestellt.
        'v0.1.04_beta>v0.1.06_beta : Es werden 2 Verzeichnis-ebenen angelegt falls nötig

        Dim dtmNow As DateTime
        Dim eState As modMain.genuVFOpenError
        Dim iLang As Integer
        Dim shoUnit As Short
        Dim strDefName As String
        Dim strOverview As String
        Dim strSentence As String
        Dim strDate As String
        Dim strTime As String
        Dim intLang As Integer
        Dim intMediaType As Integer
        Dim strLang() As String
        Dim strLangVersion As String
        Dim strTrainTypes As String
        Dim intUnitLang As Integer

        Try
            'Zielverzeichnis anlegen, sofern nicht vorhanden
            If Not String.IsNullOrEmpty(vstrNewPathFile) Then
                ' An existing file at the target path is deleted first; a negative SecureKill
                ' result aborts creation as an error.
                If modCommonFile.FileExists(vstrNewPathFile) Then
                    If modCommonFile.SecureKill(vstrNewPathFile) < 0 Then Throw New ApplicationException
                End If
                ' Missing folders above the file are created before anything is saved there.
                modCommonFile.CreateDirTree(vstrNewPathFile, True)
            End If

            'Sprachen lokal zusammenfassen
            ReDim strLang(2)

            'Neuer Name 1. Sprache
            strLangVersion = vLang1.Caption
            ' Both captions are cleaned up to usable column names before the languages are built
            ' from them.
            strLangVersion = NewDatabaseCorrectLangName(strLangVersion, 1)
            strLang(1) = strLangVersion
            'Neuer Name 2. Sprache
            strLangVersion = vLang2.Caption
            strLangVersion = NewDatabaseCorrectLangName(strLangVersion, 2)
            strLang(2) = strLangVersion
            'Falls gleicher Sprachname,  den darauf folgenden Sprachnamen aendern
            If strLang(1) = strLang(2) Then
                ' Equal names would give two Voc columns with the same name, so both get a suffix:
                ' English and English become English_1 and English_2.
                strLang(1) = strLang(1) & "_1"
                strLang(2) = strLang(2) & "_2"
            End If
            mLang(1) = New clsLanguage(strLang(1), vLang1.ISOLang)
            mLang(2) = New clsLanguage(strLang(2), vLang2.ISOLang)

            mstrCOL_STR_CAPT(1) = mLang(1).Caption
            mstrCOL_STR_CAPT(2) = mLang(2).Caption

            'Datenbank erzeugen
            dtmNow = Now
            ' The tables are created in this order: properties, styles (saved right away), then
            ' vocabulary.
            mdset = New DataSet(mstrDATA_SET_NAME)
            mblnModified = True
            CreateTableProp()
            CreateTableSty()
            eState = Me.SaveSty()      'v0.1.02_beta>v0.1.03_beta
            CreateTableVoc()

            ' Created, changed and index-changed times all start at the same moment.
            mintReqVersion = mintREQ_VERSION
            mintFileVersion = 40050
            mdtmDateTimeCreated = dtmNow
            mdtmDateTimeChanged = mdtmDateTimeCreated
            mdtmDateTimeChangedIndex = mdtmDateTimeChanged
            'v1.0.09
            For intLang = 1 To 2
                ' Media collections are cleared for both languages and media types 0 to 4, and the
                ' HAPI language is set to None.
                For intMediaType = 0 To 4
                    mUseMediaColls(intMediaType, intLang) = Nothing
                Next intMediaType
                meintHAPILang(intLang) = clsHAPI.menuLang.None   'v1.0.17
            Next intLang


            'Lernobjektordner, Zielgruppe, Anzahl Zeilen, Autoren, Kopierrechte, Inhalt, Bemerkungen auf Vorgabewerte setzen
            mFolder = vNewFolder
            ' Without a given target group, one is inferred instead.
            If vNewTargetGroup Is Nothing Then
                Call Me.InferTargetGroup()
            Else
                mTargetGroup = vNewTargetGroup
            End If

            mintNVoc = 0
            mstrAuthor = ""
            mstrCopyright = ""
            mblnEnterAuthor = False     'v1.0.01
            mstrContents = ""
            mstrComment = ""
            mstrAbbrev = ""             'v1.0.02
            mblnShowEditMessage = False
            mstrEditMessage = ""
            mblnForDemo = modMain.gAccess.CreateDemoVFOnly

            For iLang = 1 To 2
                mMediaSources(iLang) = New clsMediaSources  'v1.1.01
            Next iLang

            'Properties
            meintDirection = frmUnit.menuDirecSel.Lang1ToLang2
            meintAuthorType = modMain.gAccess.NewVFAuthorType       'v0.1.08_beta>v0.1.09_beta
            mstrSpecialChar(1) = ""        'v0.1.03 - new V+ files are encoded in Unicode only
            mstrSpecialChar(2) = ""        'v0.1.03 - new V+ files are encoded in Unicode only

            ' Train types start as ten 1s followed by ten 0s; without dictation the fifth flag is
            ' cleared, giving 11110111110000000000.
            strTrainTypes = New String("1"c, 10) & New String("0"c, 10)
            If Not (vblnAllowDictation) Then
                Mid(strTrainTypes, 5, 1) = "0"
            End If
            mstrTrainTypes = strTrainTypes  'v1.1.02
            mstrTrainCont = "30300000"
            'v0.1.14_beta>v0.1.15_beta
            For iLang = 0 To 2
                mintDefStyWrd(iLang) = 0
                mintDefStyPhr(iLang) = 0
                mintDefStyAddInf(iLang) = 0
                mshoMainCS(iLang) = 0
                mblnImeSupport(iLang) = False
                mblnAlignMirror(iLang) = False
                'v0.1.14_beta>v0.1.15_beta
                meintAddInfSymbol(iLang) = clsVP.menuAddInfSymbol.Normal
            Next iLang

            mVocCapt(1).SetPrefs()
            mVocCapt(2).SetPrefs()

            'v1.1.02
            mUnitOptCommon.IsActive = False
            ' All ten unit-specific option sets for both index values, and the common set, start
            ' inactive.
            For shoUnit = 1 To 10
                For intUnitLang = 0 To 1
                    mUnitOptSpecific(shoUnit, intUnitLang).IsActive = False
                Next intUnitLang
            Next shoUnit

            meintFilterSort = menuFilterSort.ByVocID        'v0.1.09_beta>v0.1.10_beta
            mblnTableOrientationVertical = False

            If String.IsNullOrEmpty(vstrTrainFile) Then
                ' A train file name is generated from folder, caption and the creation time unless
                ' the caller supplied one.
                strDefName = NewTrainFileName(vNewFolder, vstrNewCaption, dtmNow)
            Else
                strDefName = vstrTrainFile
            End If

            mstrTrainFile = strDefName        'v0.1.21
            meintCurTrainType = modMain.genuTT.None

            'direkt relevante Vorgabewerte setzen
            strOverview = "{Voc.[Nr]}"
            strSentence = "{Voc.[1]}{Voc.[2]}"
            strDate = "{Voc.[DateCreated]}"
            strTime = "{Voc.[DateChanged]}"

            ' The allow lists name the fields a view may offer; the set lists below name the
            ' fields it starts with, e.g. sorting offers number, both languages and dates but
            ' starts with the number only.
            mstrAllowSort = strOverview & strSentence & strDate & strTime
            mstrAllowSortTut = strOverview & strSentence & strDate & strTime  'v0.1.01_beta>v0.1.02_beta
            mstrAllowChapDir = ""
            mstrAllowFilter = strOverview & strSentence & strDate & strTime
            mstrAllowChange = strOverview & strSentence & strDate & strTime
            mstrAllowEditVoc = strOverview & strSentence & strDate & strTime
            mstrAllowEditAdd = ""
            mstrAllowEditCat = ""

            mstrSetSort = strOverview
            mstrSetSortTut = strOverview       'v0.1.01_beta>v0.1.02_beta
            mstrSetChapDir = ""
            mstrSetFilter = ""
            mstrSetChange = ""
            mstrSetEditVoc = strOverview & strSentence
            mstrSetEditAdd = ""
            mstrSetEditCat = ""

            'v0.1.04_beta>v0.1.06_beta
            Call CalcVocFields()

            ' The new file is left in read access, like a freshly opened one.
            meintAccessType = menuAccessType.Read
            mstrWikiBaseURL = ""
            mstrWikiPageName = ""
            mstrWikiPageURL = ""
            mstrWikiRevisionID = ""
            mstrWikiTimeStamp = ""
            mdtmWikiLastRefresh = modCommonVar.DtmMinValue()

            'v0.1.02_beta>v0.1.03_beta : eState
            If Not String.IsNullOrEmpty(vstrNewPathFile) Then
                ' Saving happens only with a path; without one the database exists in memory only.
                Call SaveFile(veintNewLocation, vstrNewPathFile, Nothing, False, False)
            End If
            Return modMain.genuVFOpenError.None

        Catch ex As Exception
            Call modMain.ErrorMsg(modMain.genuErrorLevel.High, ex, vstrNewPathFile, _
                                  modMain.Ty("Fehler{{error}} beim Erstellen der V+datei§05793§"))
            ' Any failure is reported against the target path and returned as Other.
            Return modMain.genuVFOpenError.Other
        End Try
    End Function


    '************************************************
    ' NewTrainFileName
    '************************************************
    Friend Shared Function NewTrainFileName(ByVal vFolder As clsLanguage, _
                                            ByVal vstrFile As String, _
                                            ByVal vdtmNow As DateTime) As String



        Dim strTrainFile As String
        Dim intKind As Integer
        'v1.1.01
        strTrainFile = vFolder.TrainFilePrefix() & "-" & Left(modMain.NoSuffixVTCur(vstrFile), 3) & "-"      'V+: learning3-xxx-yyyymmdd-hhmmss-123456789abcdef
        ' The date and time parts are each passed through DataStrDigits with widths 4, 2, 2 and 2,
        ' 2, 2, separated by dashes.
        strTrainFile = strTrainFile & modCommonVar.DataStrDigits((vdtmNow.Year), 4, True) & _
                                      modCommonVar.DataStrDigits((vdtmNow.Month), 2, True) & _
                                      modCommonVar.DataStrDigits((vdtmNow.Day), 2, True) & "-"
        strTrainFile = strTrainFile & modCommonVar.DataStrDigits((vdtmNow.TimeOfDay.Hours), 2, True) & _
                                      modCommonVar.DataStrDigits((vdtmNow.TimeOfDay.Minutes), 2, True) & _
                                      modCommonVar.DataStrDigits((vdtmNow.TimeOfDay.Seconds), 2, True) & "-"
        ' Eight characters drawn by RndInt positions in the hex digit string make names created in
        ' the same second unlikely to collide.
        For intKind = 1 To 8
            strTrainFile = strTrainFile & Mid("0123456789abcdef", modCommonVar.RndInt(1, 16), 1)
        Next intKind
        Return strTrainFile

    End Function


    '************************************************
    ' NewDatabaseCorrectLangName
    '************************************************
    Friend Shared Function NewDatabaseCorrectLangName(ByVal vstrLang As String, _
                                                      ByVal vshoILang As Short) As String
        Dim iChar As Integer
        Dim strAllowedChars As String
        Dim strLangFieldCapt As [String]

        strAllowedChars = Ty("abcdefghijklmnopqrstuvwxyzäëïöüßáéíóúàèìòùâêîôûñœãåæçðõøýþÿ§05794§")
        ' The walk runs from the end so that removing a character does not shift the positions
        ' still to be checked.
        For iChar = Len(vstrLang) To 1 Step -1
            ' Listed punctuation and space become "_"; any other character not in the allowed
            ' letters or digits (case-insensitive) is removed. "2 Deutsch!" becomes "2_Deutsch_".
            If InStr(",.-;:_+*~'#´`/\<>|= !§$%&/()", Mid(vstrLang, iChar, 1)) > 0 Then
                'v0.1.01_beta>v0.1.02_beta : characters allowed in file/dir name replaced by '_'
                Mid(vstrLang, iChar, 1) = "_"
            ElseIf InStr(strAllowedChars & "0123456789", LCase(Mid(vstrLang, iChar, 1))) = 0 Then
                vstrLang = StrWithoutMid(vstrLang, iChar, iChar)
            End If
        Next iChar
        'Keine mit Zahl oder nicht-alphanumerischem Startzeichen
        Do While (Len(vstrLang) > 0) And (InStr(strAllowedChars, LCase(Left(vstrLang, 1))) = 0)
            ' Leading characters are dropped until one is an allowed letter, so digits and "_"
            ' cannot start the name; "2_Deutsch_" becomes "Deutsch_".
            vstrLang = Mid(vstrLang, 2)
        Loop
        'Nicht mit Suffix _1 / _2 endend
        Do While LCase(Right(vstrLang, Len(mstrID_SUFFIX))) = LCase(mstrID_SUFFIX)
            ' A name ending in mstrID_SUFFIX has that ending replaced by the suffix without its
            ' first character, repeated until the name no longer ends with it.
            vstrLang = Left(vstrLang, Len(vstrLang) - Len(mstrID_SUFFIX)) & Mid(mstrID_SUFFIX, 2)
        Loop
        'ggf. Laenge begrenzen auf 64 Zeichen
        If Len(vstrLang) > 64 Then vstrLang = Left(vstrLang, 64)

        'v1.0.27
        If Not TableNameAllowed(vstrLang) Then
            ' A name rejected by TableNameAllowed is cleared so the fallback name below is used.
            vstrLang = ""
        End If

        ' Names equal to print-list, user-data, random-order or date captions would collide with
        ' existing fields, so they are cleared as well.
        Select Case LCase(vstrLang)
            Case LCase(gstrPrintListUnderscoreCapt), _
                 LCase(gstrPrintListNumberCapt)
                vstrLang = ""
            Case LCase("Rnd-Var"), _
                 LCase("Rnd-Fix"), _
                 LCase(mstrCOL_BYT_USER_VALUE), _
                 LCase(mstrCOL_INT_USER_AGE), _
                 LCase(mstrCOL_DTM_USER_FIRST_LEARNED), _
                 LCase(mstrCOL_DTM_USER_LAST_LEARNED), _
                 LCase(mstrCOL_BLN_USER_BOOK), _
                 LCase(mstrCOL_INT_USER_UNITS), _
                 LCase(mstrCOL_STR_USER_TUT_BOX), _
                 LCase("User_TutPos"), _
                 LCase("User_TutNextDate")
                vstrLang = ""
            Case LCase(gstrViewDateCreatedCapt), _
                 LCase(gstrViewDateChangedCapt)
                vstrLang = ""
        End Select

        'v1.0.23
        If vstrLang = "" Then
            ' An empty result is replaced by a name built from the "~1_~2" template, a translated
            ' word and the language number 1 or 2.
            strLangFieldCapt = "~1_~2"
            vstrLang = modCommonVar.Tx(strLangFieldCapt, Ty("Sprache§05795§"), modCommonVar.DataStr(vshoILang))
        End If

        Return vstrLang
    End Function


    '************************************************
    ' SetFieldType
    '************************************************
    Private Sub SetFieldType(ByVal vstrColumnName As String,
                             ByVal veintFieldType As modMain.genuFT
                             )

        ' Sets the type held in mFieldTypes under the column name, the same map NewTable fills and
        ' GetFieldType reads.
        mFieldTypes.Item(vstrColumnName) = veintFieldType
    End Sub

#End Region 'Form Special
#End Region 'Form public

End Class     'clsVF
