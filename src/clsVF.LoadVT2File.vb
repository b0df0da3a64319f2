' Opens a legacy vt2 or dat-format vocabulary file through the Jet OLE DB provider and rebuilds
' the class's in-memory DataSet, styles, field types and vocabulary entries from it. A separate
' routine reloads the common styles from stored properties. The public LoadVT2File decides whether
' the file lies in the user's vocabulary folder, then hands over to the private overload. That
' overload reads header properties, copies the Style, listed link and Voc tables into mdset,
' closes the connection, and then converts every row in memory. The conversion replaces the
' VT2-only columns with date and entry columns, rewrites both entry strings into the current
' markup and reports progress from 0 to 100.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Friend Class clsVF
    '===============================================================================================================
    '= Subroutines for Database
    '===============================================================================================================

    'Definitions of Structure mdtabVoc

    'Definitions of Voc data tables

    'Styles

    'Autotexts

    Friend Sub LoadSty(ByVal veintVersion As genuVersion, ByVal vblnShowFontMissingMsg As Boolean)

        Dim intStyCount As Integer
        Dim intStyAdd1 As Integer
        Dim strParaFact As String
        Dim strPicStyles As String

        Dim eComposeFormatWrd, eComposeFormatPhr As clsStys.menuComposeFormat
        Dim eComposeFormatWrdIpa, eComposeFormatPhrIpa As clsStys.menuComposeFormat

        ' Emptied before the reload at the end of this method, which depends on mdtabSty already
        ' holding the style table and on mintFileVersion being set.
        mStysCommon.Clear()

        ' Both counts go through DataInt with 0 as its second argument; they and the two property
        ' strings below are passed unchanged to LoadFromDataTable.
        intStyCount = DataInt(GetProp("StyCount"), 0)
        intStyAdd1 = DataInt(GetProp("StyAdd1"), 0)
        strParaFact = GetProp("ParaFact") 'Wert ist gleich für alle Felder
        strPicStyles = GetProp("PicStyles") 'Wert ist gleich für alle Felder

        'use default parameters if invalid
        eComposeFormatWrd = clsStys.menuComposeFormat.Bracks
        eComposeFormatPhr = clsStys.menuComposeFormat.Bracks
        eComposeFormatWrdIpa = clsStys.menuComposeFormat.Bracks
        ' Files older than 4.0.11 always keep these defaults: ParBracks for the phrase IPA format
        ' and Bracks for the other three.
        eComposeFormatPhrIpa = clsStys.menuComposeFormat.ParBracks
        If mintFileVersion >= 40011 Then 'Version 4.0.11
            ' The four reads happen one after another, so an exception part way through keeps the
            ' values already read and the defaults for the rest, and the Catch swallows it without
            ' a message.
            Try
                eComposeFormatWrd = CType(DataInt(GetProp("StyComposeFormatWrdInf"), 0), clsStys.menuComposeFormat)
                eComposeFormatPhr = CType(DataInt(GetProp("StyComposeFormatPhrInf"), 0), clsStys.menuComposeFormat)
                eComposeFormatWrdIpa = CType(DataInt(GetProp("StyComposeFormatWrdIpa"), 0), clsStys.menuComposeFormat)
                eComposeFormatPhrIpa = CType(DataInt(GetProp("StyComposeFormatPhrIpa"), 0), clsStys.menuComposeFormat)
            Catch ex As Exception
                'ignore invalid value
            End Try
        End If

        ' mdtabSty must already hold the style table when this is called; mintFileVersion is
        ' passed along with the caller's version and the message flag.
        mStysCommon.LoadFromDataTable(veintVersion, mdtabSty, intStyCount, intStyAdd1, strParaFact, strPicStyles, eComposeFormatWrd, eComposeFormatPhr, eComposeFormatWrdIpa, eComposeFormatPhrIpa, vblnShowFontMissingMsg, mintFileVersion)

    End Sub

    ''' <summary>
    ''' Public entry: shows the hourglass cursor while loading, clears the chapter directory list,
    ''' works out the file's location and returns the private overload's result unchanged.
    ''' </summary>
    Friend Function LoadVT2File(ByVal vstrVFPathFile As String,
     ByVal vblnShowErrorMsg As Boolean, ByVal vstrTempPath As String,
     ByVal vUser As clsUser, ByVal vLangInfos As clsLangInfos,
     Optional ByVal vProgress As clsProgress = Nothing,
     Optional ByVal vtriRemoveAudAndPho As TriState = TriState.UseDefault) _
     As genuVFOpenError
        'Obsolete with version 6.0.15
        'opens vt2 and old dcx/dfx files (dat format)

        Dim escaped As Cursor
        Dim VFLocation As clsFile.menuLocation

        ' The current cursor is kept so it can be put back once the inner load returns.
        escaped = MousePointerCurrent()
        MousePointerHourglass()

        If Not vProgress Is Nothing Then vProgress.Value = 0

        'clear existing file infos to refill them, the current directory will change while loading the variations, set CD-Marker to update then
        clsChapDirs.ClearAll(clsChapDirs.menuDirType.ChapDir)

        ' Both paths are upper-cased, so the prefix test ignores letter case: a file under the
        ' user's vocabulary path counts as Personal, anything else, or any load without a user, as
        ' Common.
        If Not vUser Is Nothing Then
            'PathVoc may not be the current path at this moment
            If StrBeginsWith(vstrVFPathFile.ToUpper, vUser.mstrPathVoc.ToUpper, True) Then
                VFLocation = clsFile.menuLocation.Personal
            Else
                VFLocation = clsFile.menuLocation.Common
            End If
        Else
            VFLocation = clsFile.menuLocation.Common
        End If

        ' The arguments are reordered for the private overload, which takes the computed location
        ' in place of the path test.
        LoadVT2File = LoadVT2File(vstrVFPathFile, vstrTempPath,
          VFLocation, vUser, vLangInfos, vblnShowErrorMsg, vProgress, vtriRemoveAudAndPho)
        MousePointerCurrent = escaped
    End Function

    ''' <summary>
    ''' Reads in two phases: all tables are copied into mdset while the OLE DB connection is open,
    ''' then every vocabulary row is converted in memory after it is closed. Returns Other when the
    ''' header properties cannot be read, NoRead when the property sequence cannot be parsed, and
    ''' None on success; exceptions from the database calls are not caught here.
    ''' </summary>
    Private Function LoadVT2File(ByVal vstrVFPathFile As String, ByVal vstrTempPath As String,
     ByVal veintVFLocation As clsFile.menuLocation,
     ByVal vUser As clsUser, ByVal vLangInfos As clsLangInfos,
     ByVal vblnShowErrorMsg As Boolean, Optional ByVal vProgress As clsProgress = Nothing,
     Optional ByVal vtriRemoveAudAndPho As TriState = TriState.UseDefault) _
     As genuVFOpenError
        'opens vt2 and old dcx/dfx files (dat format)

        Dim objDtaSty As DataTable
        Dim objdtaVoc As DataTable
        Dim objDtaColArr() As DataColumn
        Dim objCdbVT As OleDbConnection
        Dim obyDtaAdapter As OleDbDataAdapter
        Dim ocmdSelectCommand As OleDbCommand
        Dim objRec As DataRow
        Dim intStyColWidth, intField, intEntri, intKW, intBuildingBlock As Integer
        Dim intEntry, intLin, intGap As Integer
        Dim intPos As Integer
        Dim intGroup As Integer
        Dim strEntry As String
        Dim filstruct As clsFileInfoOpt
        Dim oneVoc As clsVEntry
        Dim vf As clsVFPropsVT2
        Dim ProgressSum, ProgressTot As Integer
        Dim strTempFile As String

        'read properties
        strTempFile = PathAndFile(vstrTempPath, "clsVF.LoadVT2File.tmp")
        ' Header properties are read by clsVFPropsVT2 through a fixed-name scratch file in the
        ' given temp folder; a negative result stops the load before this method has changed any
        ' state.
        vf = New clsVFPropsVT2
        If vf.LoadVT2(vstrVFPathFile, strTempFile) < 0 Then
            Return genuVFOpenError.Other
        End If

        ' A one-element array, reused to give each table loaded below a single-column primary key.
        ReDim objDtaColArr(0)

        filstruct = New clsFileInfoOpt
        ' A negative parse result is reported at high error level with the file path, and the load
        ' ends without opening the database.
        If filstruct.FromStringVT2(vf.mstrPropSeq) < 0 Then
            ErrorMsg(genuErrorLevel.High,
             New ApplicationException(Ty("Fehler{{error}} beim Importieren der V+datei§05792§")),
             vstrVFPathFile, "")
            Return genuVFOpenError.NoRead
        End If
        ' LoadVT2Prop receives the location computed by the public caller, so the Personal/Common
        ' decision is made before any table is read.
        LoadVT2Prop(filstruct, vstrVFPathFile, veintVFLocation, vUser, vLangInfos)
        If Not vProgress Is Nothing Then vProgress.Value = 5

        'Style Tab (particularly table structure), required to run following loading correctly
        mdset = New DataSet(mstrDATA_SET_NAME)
        ' mdset is replaced before the connection opens, so tables of an earlier file are already
        ' dropped even if opening fails.
        objCdbVT = New OleDbConnection("Provider=Microsoft.JET.OLEDB.4.0;data source = " & vstrVFPathFile)
        objCdbVT.Open()
        Try

        CreateTableProp()
        If Not vProgress Is Nothing Then vProgress.Value = 8

        ' The ID column becomes a unique primary key; a duplicate ID in the file makes setting
        ' Unique throw, and the Finally still closes the connection.
        objDtaSty = New DataTable(mstrTABLE_STY)
        ocmdSelectCommand = New OleDbCommand("SELECT * FROM Style", objCdbVT)
        obyDtaAdapter = New OleDbDataAdapter(ocmdSelectCommand)
        obyDtaAdapter.Fill(objDtaSty)
        objDtaColArr(0) = objDtaSty.Columns(IDColumn(mstrTABLE_STY))
        objDtaColArr(0).Unique = True
        objDtaSty.PrimaryKey = objDtaColArr

        mdset.Tables.Add(objDtaSty)
        mdtabSty = objDtaSty

        'read styles
        mStysCommon.Clear()
        ' Styles are rebuilt from the style table using mintPropNSty, mintPropStyAdd1 and
        ' mstrPropParaFact from the header, and user styles are reset to Nothing.
        mStysCommon.LoadVT2FromDataTable(mdtabSty,
          vf.mintPropNSty, vf.mintPropStyAdd1, vf.mstrPropParaFact)
        mStysUser = Nothing

        'Other link tables
        If Not vProgress Is Nothing Then vProgress.Value = 10
        ' Link table names are 1-based in mstrTable. Each is quoted in square brackets with any
        ' closing bracket doubled, so a name containing ']' still forms one identifier, and each
        ' gets the same single-column key as the style table.
        If vf.mintNTable > 0 Then
            For intGroup = 1 To vf.mintNTable
                Dim strTable As String
                strTable = vf.mstrTable(intGroup)
                objDtaSty = New DataTable(strTable)
                ocmdSelectCommand = New OleDbCommand("SELECT * FROM [" & strTable.Replace("]", "]]") & "]", objCdbVT)
                obyDtaAdapter = New OleDbDataAdapter(ocmdSelectCommand)
                obyDtaAdapter.Fill(objDtaSty)
                objDtaColArr(0) = objDtaSty.Columns(IDColumn(strTable))
                objDtaColArr(0).Unique = True
                objDtaSty.PrimaryKey = objDtaColArr
                mdset.Tables.Add(objDtaSty)
            Next
        End If

        'read vocs
        If Not vProgress Is Nothing Then vProgress.Value = 15

        ' The Voc table is added to mdset and kept in mdtabVoc; every step after the Finally works
        ' only on this in-memory copy.
        objdtaVoc = New DataTable(mstrTABLE_VOC)

        ocmdSelectCommand = New OleDbCommand("SELECT * FROM Voc", objCdbVT)
        obyDtaAdapter = New OleDbDataAdapter(ocmdSelectCommand)
        obyDtaAdapter.Fill(objdtaVoc)

        objDtaColArr(0) = objdtaVoc.Columns(IDColumn(mstrTABLE_VOC))
        objDtaColArr(0).Unique = True
        objdtaVoc.PrimaryKey = objDtaColArr

        mdset.Tables.Add(objdtaVoc)
        mdtabVoc = objdtaVoc
        If Not vProgress Is Nothing Then vProgress.Value = 25

        Finally
            ' The connection is closed here on every path, and nothing later reads it.
            objCdbVT.Close()
        End Try

        'read field types
        mFieldTypes = New clsVFFieldTypes
        ' Field names and types are 1-based parallel arrays of length mintNField; zero fields
        ' leaves mFieldTypes empty.
        If vf.mintNField > 0 Then
            For intField = 1 To vf.mintNField
                mFieldTypes.Add(vf.mstrFieldName(intField), vf.meintFieldType(intField))
            Next
        End If
        If Not vProgress Is Nothing Then vProgress.Value = 26

        'voc list

        intStyColWidth = 20000
        ' 20000 is passed as the column width when clsSty.UpdateColumns adjusts the style table.
        clsSty.UpdateColumns(mdtabSty, intStyColWidth)

        'kompatibility: read dat files
        mdtabVoc.Columns.Add(mstrCOL_INT_HASH, System.Type.GetType("System.Int32"))
        'Date voc created
        mdtabVoc.Columns.Add(mstrCOL_DTM_DATE_CREATED, System.Type.GetType("System.DateTime"))
        ' The created and changed date columns get identical visibility settings in the field
        ' lists, so both are listed as fields after loading.
        FieldListsAdd("Voc.[" & mstrCOL_DTM_DATE_CREATED & "]",
         clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Hide,
         clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow,
         clsVF.menuCatVis.Hide, clsVF.menuCatVis.Hide,
         True, Nothing)
        'Date voc changed
        mdtabVoc.Columns.Add(mstrCOL_DTM_DATE_CHANGED, System.Type.GetType("System.DateTime"))
        FieldListsAdd("Voc.[" & mstrCOL_DTM_DATE_CHANGED & "]",
         clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.Hide,
         clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow,
         clsVF.menuCatVis.Hide, clsVF.menuCatVis.Hide,
         True, Nothing)
        mdtabVoc.Columns.Add(mstrCOL_STR_ENT1, System.Type.GetType("System.String"))
        mdtabVoc.Columns.Add(mstrCOL_STR_ENT2, System.Type.GetType("System.String"))
        ' Field types are set only after all four new columns exist in the Voc table.
        SetFieldType(mstrCOL_DTM_DATE_CREATED, genuFT.DateCreated)
        SetFieldType(mstrCOL_DTM_DATE_CHANGED, genuFT.DateChanged)
        SetFieldType(mstrCOL_STR_ENT1, genuFT.VocEntry)
        SetFieldType(mstrCOL_STR_ENT2, genuFT.VocEntry)
        If Not vProgress Is Nothing Then vProgress.Value = 27

        ' The VT2 edited column must still exist here. Each row's changed date is taken from it
        ' through ObjDtm, with mdtmDateTimeCreated given as both further arguments, and every
        ' created date is set to mdtmDateTimeCreated.
        For Each objRec In mdtabVoc.Rows
            'Set VT2 only fields to default values
            objRec(mstrCOL_DTM_DATE_CREATED) = mdtmDateTimeCreated
            objRec(mstrCOL_DTM_DATE_CHANGED) = ObjDtm(objRec.Item(mstrCOL_DTM_EDITED_VT2), mdtmDateTimeCreated, mdtmDateTimeCreated)
        Next objRec
        ' Only after that copy are the three VT2-only columns removed, each together with its
        ' field list entry, so no list refers to a missing column.
        mdtabVoc.Columns.Remove(mstrCOL_DTM_EDITED_VT2)
        FieldListsDelete("Voc.[" & mstrCOL_DTM_EDITED_VT2 & "]")
        mdtabVoc.Columns.Remove(mstrCOL_BYT_FILTER_VT2)
        FieldListsDelete("Voc.[" & mstrCOL_BYT_FILTER_VT2 & "]")
        mdtabVoc.Columns.Remove(mstrCOL_INT_SORT_VT2)
        FieldListsDelete("Voc.[" & mstrCOL_INT_SORT_VT2 & "]")

        If Not vProgress Is Nothing Then vProgress.Value = 29

        ' Runs before the row loop, which uses mAutoTexts when a conversion applies.
        LoadVT2FileAutoText()

        'special fixes for broken vt2 files (repaired manually):
        Dim blnConversion As Boolean
        ' blnConversion stays True for every train file named in the cases below, even where a
        ' case has no statements. Only Case Else clears it, and it decides whether rigid and
        ' puzzle autotexts are stripped from each entry.
        blnConversion = True
        Select Case mstrTrainFile
            Case "Eng-Der-20020202-020202-LKG" 'NEW
            Case "Eng-Bus-20020202-020202-LKG",
             "Eng-Bus-20020202-020202-LKG-Demo",
             "Eng-Gru-20020202-020202-LKG",
             "Eng-Gru-20020202-020202-LKG-Demo"
                'use after read
            Case "Fra-Der-20020202-020202-LKG" 'NEW
            Case "Fra-Gru-20020202-020202-LKG",
             "Fra-Gru-20020202-020202-LKG-Demo",
             "Ita-Der-20020202-020202-LKG",
             "Ita-Gru-20020202-020202-LKG",
             "Ita-Gru-20020202-020202-LKG-Demo",
             "Spa-Der-20020202-020202-LKG",
             "Spa-Gru-20020202-020202-LKG",
             "Spa-Gru-20020202-020202-LKG-Demo" 'NEW
            Case "Gri-Reh-20050315-120000-VR",
             "Gri-Reh-20050315-120000-VR-Demo",
             "Heb-Stä-20050315-120000-VR",
             "Heb-Stä-20050315-120000-VR-Demo",
             "Lat-Com-20050315-120000-VR",
             "Lat-Com-20050315-120000-VR-Demo" 'NEW: Rigid-Worte, Puzzle
            Case "Ara-Leb-20041026-120000-1b968b4b", 'erledigt
             "Ara-All-20041026-120000-25b2d7b3",
             "Ara-Woi-20041026-120000-eaa737dd",
             "Ara-Bib-20050912-120000-00cbb396",
             "Bre-Anf-20041026-120000-22eeafee",
             "Chi-Eff-20041026-120000-257436ef",
             "Chi-Div-20041026-120000-bca7436f",
             "Chi-Gru-20041026-120000-d54c5a06" 'NEW Klausur?!
            Case "Chi-Han-20041026-120000-6c0ff641" 'NEW unique index?!

            Case "Dän-AML-20030701-233129-ea0b9739" 'Rigid-Worte, nicht jetzt
            Case "Eng-Fus-20050912-120000-5cca8ae4" 'Rigid-Worte, nicht jetzt
            Case "Eng-Fah-20021111-184822-bc464bb6" 'NEW Rigid-Worte, Puzzle
            Case "Eng-Sch-20021113-145614-24b883aa",
             "Eng-Sch-20021113-142855-6f280c03",
             "Eng-Mat-20021101-122401-c030128c",
             "Eng-Ges-20050912-120000-33240c04",
             "Eng-Ver-20020611-101416-87f0c62d",
             "Eng-Sch-20021113-123524-59dd60e2" 'NEW Puzzle, problem with quotation mark???
            Case "Eng-Sch-20021113-110511-f5f22d38" 'NEW Puzzle, problem with minus sign???
            Case "Eng-Int-20050912-120000-ff4dcdd7" 'Rigid-Worte, nicht jetzt
            Case "Eng-Fot-20021111-174548-d833798c", 'erledigt
             "Eng-Bes-20050912-120000-ac0e31ba"
            Case "Eng-Bau-20021113-092443-c6b4408f", 'erledigt
             "Eng-Bau-20021109-000743-105a01a6",
             "Eng-WF -20021104-160211-ac5669ec",
             "Eng-AML-20030701-230638-a7aee993",
             "Eng-umf-20050912-120000-0d139dbf" 'NEW Rigid-Worte, Puzzle, unique index?!

            Case "Esp-KEK-20021207-115903-538eeb56",
             "Esp-Gru-20021207-125341-41c4b60f" 'NEW Zeichen? Klausur?
            Case "Fra-Fah-20021111-200338-bd8a8399",
             "Fra-Jur-20041026-120000-f2d1d884",
             "Fra-AML-20030701-231841-8fc2f35e" 'NEW Puzzle?
            Case "Geo-Hau-20020611-155243-12186d48", 'NEW unique index?!
             "Heb-Lei-20021207-120852-95911d28", 'NEW Großes Zeichen?!
             "Heb-Kra-20050912-120000-b7026137" 'NEW unique index?!
            Case "Ita-AML-20030701-231230-2af4b775"
            Case "Jap-Kyo-20041026-120000-8b878693" 'NEW unique index?!
            Case "Kha-All-20050912-120000-b37f9ea2" 'NEW Zeichen
            Case "Kom-Mor-20020611-161006-2b2d0cf6", 'NEW Rigid-Worte checken?
             "Hol-Wel-20021112-091143-9cabb6eb" 'NEW unique index?!

            Case "Öst-W2-20021104-182322-758fcbe6" 'NEW
            Case "Pol-AML-20030701-232534-9d173622" 'Rigid-Worte nicht jetzt
            Case "Por-AML-20030701-232350-e9a2f1fe" 'Rigid-Worte nicht jetzt
            Case "Spa-AML-20030701-232217-1c93b943" 'Rigid-Worte nicht jetzt
            Case "Tsc-All-20040925-214226-0d844fca" 'NEW Zeichen
            Case "Tür-Eve-20041026-120000-4bc52834" 'NEW Rigid-Worte checken?
            Case Else
                blnConversion = False
        End Select

        ' Unit options are switched off for the common set and for all ten entries with both index
        ' values 0 and 1 before the train content is chosen.
        mUnitOptCommon.IsActive = False
        For intEntri = 1 To 10
            For intKW = 0 To 1
                mUnitOptSpecific(intEntri, intKW).IsActive = False
            Next
        Next intEntri
        ' Only the listed train files get a new mstrTrainCont; for any other file it keeps
        ' whatever value it already had.
        Select Case mstrTrainFile
            Case "Eng-Bus-20020202-020202-LKG",
             "Eng-Bus-20020202-020202-LKG-Demo"
                mstrTrainCont = "30313030"
            Case "Eng-Gru-20020202-020202-LKG",
             "Eng-Gru-20020202-020202-LKG-Demo",
             "Fra-Gru-20020202-020202-LKG",
             "Fra-Gru-20020202-020202-LKG-Demo",
             "Ita-Gru-20020202-020202-LKG",
             "Ita-Gru-20020202-020202-LKG-Demo",
             "Spa-Gru-20020202-020202-LKG",
             "Spa-Gru-20020202-020202-LKG-Demo"
                mstrTrainCont = "31313130"
            Case "Eng-Der-20020202-020202-LKG",
             "Fra-Der-20020202-020202-LKG",
             "Ita-Der-20020202-020202-LKG",
             "Spa-Der-20020202-020202-LKG"
                'Use unit of Kursbuch, but ensure that training begins at unit 4
                '1&S, 2&M, 3&B: 5-7 (-10)
                '4&G: 1-7
                mstrTrainCont = "30333000"
        End Select
        ' Two entries are counted per row, with a minimum of 1, so the progress division below
        ' never divides by zero on an empty table.
        ProgressTot = MaxInt(2 * mdtabVoc.Rows.Count, 1)
        ProgressSum = 0
        For Each objRec In mdtabVoc.Rows
            For intEntry = 1 To 2
                ' Entries 1 and 2 are read from the columns named by the captions of mLang(1) and
                ' mLang(2), through ObjStr with empty strings as its defaults.
                strEntry = ObjStr(objRec.Item(mLang(intEntry).Caption), "", "")

                intPos = 0
                ' Literal '[' becomes [H61] and ']' becomes [H63], whichever comes first, and the
                ' scan resumes at the last character of the inserted token. For "a[b]c": '[' at 2
                ' gives "a[H61]b]c" and resumes at 6. Then ']' at 8 gives "a[H61]b[H63]c" and
                ' resumes at 12. The next search finds neither, so intPos is 0 and the loop ends.
                Do
                    intBuildingBlock = InStr(intPos + 1, strEntry, "]")
                    intPos = InStr(intPos + 1, strEntry, "[")
                    If intPos > 0 And (intBuildingBlock = 0 Or intPos < intBuildingBlock) Then
                        strEntry = Left(strEntry, intPos - 1) & "[H61]" & Mid(strEntry, intPos + "[".Length)
                        intPos = intPos + "[H61]".Length - 1
                    ElseIf intBuildingBlock > 0 Then
                        strEntry = Left(strEntry, intBuildingBlock - 1) & "[H63]" & Mid(strEntry, intBuildingBlock + "]".Length)
                        intPos = intBuildingBlock + "[H63]".Length - 1
                    End If
                Loop While intPos <> 0
                ' Order matters: angle brackets become square brackets only after literal ones
                ' were escaped, and [lt]/[gt] become angle brackets only after that, so a source
                ' "<lt>" ends as "<".
                strEntry = SReplace(strEntry, "<", "[", False)
                strEntry = SReplace(strEntry, ">", "]", False)
                strEntry = SReplace(strEntry, "[lt]", "<", False)
                strEntry = SReplace(strEntry, "[gt]", ">", False)
                strEntry = SReplace(strEntry, gstrSfMed(4), gstrSfMed(4) & "HAPI:", False)

                ' The rewritten string is parsed into a clsVEntry so its lines, adds and gaps can
                ' be converted part by part before it is written back as a string.
                oneVoc = New clsVEntry(intEntry, strEntry, False, False, False, False, Nothing, -1, False, "")

                'changed with verion 2.0.68
                For intLin = 0 To oneVoc.mintNVLin - 1
                    ' Each line's text and adds go through UnicodeLin and UnicodeAdds, and the
                    ' adds of its gaps as well; a line with no gaps skips the inner loop.
                    UnicodeLin(oneVoc.mVLin(intLin).mstrText)
                    UnicodeAdds(oneVoc.mVLin(intLin).mVAdds)
                    If oneVoc.mVLin(intLin).mintNVGap > 0 Then
                        For intGap = 0 To oneVoc.mVLin(intLin).mintNVGap - 1
                            UnicodeAdds(oneVoc.mVLin(intLin).mVGap(intGap).mVAdds)
                        Next intGap
                    End If

                Next intLin

                ' Only for train files matched above are rigid and puzzle autotexts removed, using
                ' the autotexts of the same entry side and the common styles.
                If blnConversion Then
                    oneVoc.DelAutoText(mAutoTexts(intEntry), clsAutoText.menuAutoType.Rig, mStysCommon)
                    oneVoc.DelAutoText(mAutoTexts(intEntry), clsAutoText.menuAutoType.Puz, mStysCommon)
                End If

                strEntry = oneVoc.ToStringV(False) 'without mVuTit (ignored anyway)

                ' The converted string replaces the row's entry through VEntry, and the parsed
                ' entry is disposed before the other side is handled.
                VEntry(intEntry, objRec) = strEntry
                oneVoc.Dispose()
                ProgressSum = ProgressSum + 1
                If Not vProgress Is Nothing Then
                    ' Progress runs from 30 to 100 over the row loop: with 3 rows ProgressTot is
                    ' 6, so after the third entry the value is 30 + 70 * 3 / 6 = 65, and after the
                    ' sixth it is 100.
                    vProgress.Value = 30 + 70 * (ProgressSum / ProgressTot)
                End If
            Next intEntry
            ' Called once per row, after both of its entries are converted.
            DoEvents(genuDoEventsReason.LongLoopGetCancel)
        Next objRec

        ' LoadFileEnd runs only after every row has been converted.
        LoadFileEnd()

        If Not vProgress Is Nothing Then vProgress.Value = 100

        ' Reached only when every step above completed; the two header failures returned earlier,
        ' before the connection was opened.
        Return genuVFOpenError.None

    End Function

End Class
