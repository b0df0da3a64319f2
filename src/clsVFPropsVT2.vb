' Reads the properties of a vocabulary file in one of two ways. LoadVT2 runs an external converter
' that writes a temporary text file and then parses it; LoadInfo opens the file directly through
' DAO and reads database properties and the columns of the Voc table. Both paths fill the
' table-name list and the parallel field-name and raw field-type arrays, all 1-based with index 0
' left empty. Both then finish with CalcFieldType, which builds meintFieldType from the raw types,
' so callers should read meintFieldType only after a successful load. The DAO engine and workspace
' are shared by all instances.
Option Strict On
Option Explicit On

Imports r = DAO

Friend Class clsVFPropsVT2

    Private Const mstrTABLE_VOC_VT2 As String = "Voc"
    Private Const mstrTABLE_STYLE_VT2 As String = "Style"
    ''' <summary>
    ''' Name of the per-column DAO property that holds the column's raw field type.
    ''' </summary>
    Private Const mstrPROP_FIELD_TYPE As String = "FieldType"

    Private mstrPathFile As String                          'PathFile
    ''' <summary>
    ''' Filled from index 1 to mintNTable; mintMTable is the allocated upper bound.
    ''' </summary>
    Friend mstrTable() As String                            'Tabelle der Referenzspalten
    Friend mintNTable As Integer                            'Anzahl der Tabellen

    Private mintMTable As Integer

    Friend mstrFieldName() As String
    ''' <summary>
    ''' Raw integer types parallel to mstrFieldName; meintFieldType is derived from these.
    ''' </summary>
    Private mintFieldType() As Integer
    Friend meintFieldType() As genuFT
    Friend mintNField As Integer

    Private mintMField As Integer

    Friend mintPropNSty As Integer
    Friend mintPropStyAdd1 As Integer
    Friend mstrPropParaFact As String
    Friend mstrPropSeq As String

    ''' <summary>
    ''' Created on the first LoadInfo call and reused by every later call from any instance.
    ''' </summary>
    Private Shared menDAO As r.DBEngine = Nothing
    Private Shared mwsDAO As r.Workspace = Nothing

    ''' <summary>
    ''' Resets the counts and shrinks the arrays to a single unused slot, so later adds reallocate
    ''' from scratch.
    ''' </summary>
    Friend Sub Dispose()
        mstrPathFile = ""
        mintNTable = 0
        mintMTable = 0
        ReDim mstrTable(0)
        mintNField = 0
        mintMField = 0
        ReDim mstrFieldName(0)
        ReDim mintFieldType(0)
        mstrPropParaFact = ""
        mstrPropSeq = ""
    End Sub

    ''' <summary>
    ''' Returns 0 on success and -1 if the converter cannot be started or leaves no output file. The
    ''' temporary file is deleted after parsing, whatever the parse result.
    ''' </summary>
    Friend Function LoadVT2(ByVal vstrVFPathFile As String, ByVal vstrTempPathFile As String) As Integer

        'Aktuelles Verzeichnis für die konvertierte V+datei rüsten
        CreateDirTree(vstrTempPathFile, True)
        ' Deleting leftover output makes the existence check after the process refer only to this
        ' run.
        If FileExists(vstrTempPathFile) Then SecureKill(vstrTempPathFile)

        Using prc As New Process

            Try
                '"V+datei" "vt2Temp"
                prc.StartInfo.FileName = gInstallInfo.VT2ConverterPathFile()
                ' Both paths are quoted so that paths containing spaces reach the converter as
                ' single arguments.
                prc.StartInfo.Arguments = """" & vstrVFPathFile & """ """ & vstrTempPathFile & """"
                prc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden

                prc.Start()
                ' Blocks until the converter ends. The exit code is not read; success is judged
                ' only by whether the output file exists.
                prc.WaitForExit()

            Catch ex1 As Exception
                Try
                    ' Errors from Kill, for example on a process that never started, are swallowed
                    ' so that -1 is still returned.
                    If prc IsNot Nothing Then prc.Kill()
                Catch ex2 As Exception
                End Try
                Return -1
            End Try

        End Using

        'Lesen
        If Not FileExists(vstrTempPathFile) Then
            Return -1
        Else
            ' The result is stored in the function name first, so the temporary file can still be
            ' deleted before returning.
            LoadVT2 = LoadVT2(vstrTempPathFile)
            SecureKill(vstrTempPathFile)
        End If

    End Function

    ''' <summary>
    ''' Parses the converted text file sequentially, so the Input calls must follow the writer's
    ''' order: major, minor, path, table count and names, field count with name/type pairs, NSty,
    ''' StyAdd1, ParaFact and Seq. Returns 0 or -1.
    ''' </summary>
    Private Function LoadVT2(ByVal vstrPathFile As String) As Integer
        'Implementiert V2+, da von VT2 aufgerufen.

        Dim intFreeFile As Integer
        Dim intC As Integer
        Dim i As Integer
        Dim intMajor As Integer
        Dim intMinor As Integer

        Dim strHelp As String

        Try

            strHelp = ""

            intFreeFile = FreeFile()
            ' LockWrite stops other processes from writing the file while it is read.
            FileOpen(intFreeFile, vstrPathFile, OpenMode.Input, OpenAccess.Read, OpenShare.LockWrite)

            Input(intFreeFile, intMajor)
            Input(intFreeFile, intMinor)
            ' Files whose minor version is above this limit are reported and rejected before any
            ' other data is read.
            If intMinor > 40050 Then
                FileClose(intFreeFile)
                VersionError(vstrPathFile, intMinor)
                Return -1
            End If

            Input(intFreeFile, strHelp)
            mstrPathFile = IOTextVT2Restore(strHelp)

            Input(intFreeFile, mintNTable)
            If mintNTable > 0 Then
                ' ReDim to the count gives indices 0 to N; entries are read into 1 to N.
                ReDim mstrTable(mintNTable)
                For intC = 1 To mintNTable
                    Input(intFreeFile, mstrTable(intC))
                Next intC
            End If

            Input(intFreeFile, mintNField)
            If mintNField > 0 Then
                ReDim mstrFieldName(mintNField)
                ReDim mintFieldType(mintNField)
                For i = 1 To mintNField
                    Input(intFreeFile, strHelp)
                    mstrFieldName(CInt(i)) = IOTextVT2Restore(strHelp)
                    Input(intFreeFile, mintFieldType(CInt(i)))
                Next i
            End If

            Input(intFreeFile, mintPropNSty)
            Input(intFreeFile, mintPropStyAdd1)

            Input(intFreeFile, strHelp)
            mstrPropParaFact = IOTextVT2Restore(strHelp)

            Input(intFreeFile, strHelp)
            mstrPropSeq = IOTextVT2Restore(strHelp)

            FileClose(intFreeFile)

            CalcFieldType()

            LoadVT2 = 0

        Catch ex As Exception
            Try
                ' FreeFile has returned a nonzero handle once the file may be open, so only then
                ' is closing attempted.
                If intFreeFile <> 0 Then FileClose(intFreeFile)
            Catch ex2 As Exception
            End Try
            Return -1
        End Try

    End Function

    ''' <summary>
    ''' lesen der Dateieigenschaften für V5-Dateien
    ''' </summary>
    ''' <param name="veintVersion">Welche Vokabeltrainer-Version wird dargestellt</param>
    ''' <param name="vstrVFPathFile">Vollständiger Dateiname der V-Datei</param>
    ''' <param name="vblnShowErrorMsg"></param>
    ''' <remarks>Die V5-Datei muss für diese Prozedur geschlossen sein</remarks>
    Friend Function LoadInfo(ByVal veintVersion As genuVersion, ByVal vstrVFPathFile As String, ByVal vblnShowErrorMsg As Boolean, ByVal vProgress As clsProgress) As genuVFOpenError

        Dim blnLoaded As Boolean
        Dim blnReadOnly As Boolean

        Dim dbs As r.Database

        Dim fldLoop As r.Field
        Dim prpLoop As r.Property

        Dim tdf As r.TableDef

        'Main

        Select Case veintVersion
            ' The older versions are not handled by this method.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")

            Case Else

                'Prüfen, ob Arbeitsbereich DAO geöffnet ist
                Try
                    ' Lazy creation; once both shared objects exist, later calls skip this block.
                    If menDAO Is Nothing Then menDAO = New DAO.DBEngineClass
                    If mwsDAO Is Nothing Then mwsDAO = menDAO.Workspaces.Item(0)
                Catch ex As Exception
                    '"Der Arbeitsbereich für die V+datei konnte nicht geöffnet"
                    If vblnShowErrorMsg Then MsgBoxWithProgramTitle(Ty("Der Arbeitsbereich für die V+datei konnte nicht geöffnet werden!§05805§"), MsgBoxStyle.OkOnly)
                    Return genuVFOpenError.NoEngine
                End Try

                If vProgress IsNot Nothing Then vProgress.Value = 1

                Try

                    blnReadOnly = False
                    ' In DAO's OpenDatabase the second argument is the exclusive option and the
                    ' third is read-only, so this opens the file shared and read-only.
                    dbs = mwsDAO.OpenDatabase(vstrVFPathFile, blnReadOnly, True)

                Catch ex As Exception

                    If vblnShowErrorMsg Then
                        '"Dateizugriff verweigert!"
                        '"Die V+datei '~1' konnte nicht geöffnet werden."
                        MsgBoxWithProgramTitle(Ty("Dateizugriff verweigert!§05806§") & vbCrLf & vbCrLf & Tx(Ty("Die V+datei '~1' konnte nicht geöffnet werden.§05807§"), vstrVFPathFile), MsgBoxStyle.OkOnly)
                    End If
                    Return genuVFOpenError.NoRead

                End Try

                If vProgress IsNot Nothing Then vProgress.Value = 2

                'NSty auslesen
                Try
                    ' A missing property makes the Properties indexer throw; that lands in the
                    ' catch below, which closes the database and returns NoRead.
                    mintPropNSty = ObjInt(dbs.Properties("nSty").Value, 0, 0)
                    mintPropStyAdd1 = ObjInt(dbs.Properties("StyAdd1").Value, 0, 0)

                    '"ParaFact"
                    mstrPropParaFact = ObjStr(dbs.Properties("ParaFact").Value, "", "")

                    'Bemerkung auslesen
                    Dim intCount As Integer
                    Dim strProp As String

                    intCount = 0
                    mstrPropSeq = ""
                    ' Concatenates Seq_1, Seq_2, … in order until the first missing number. For
                    ' example, with Seq_1 and Seq_2 present, the third pass finds no Seq_3 and the
                    ' text is value1 followed by value2. Each pass scans the collection, so a
                    ' missing name ends the loop instead of throwing.
                    Do
                        intCount = intCount + 1
                        strProp = "Seq_" & DataStr(intCount)
                        blnLoaded = False
                        For Each prpLoop In dbs.Properties
                            If prpLoop.Name = strProp Then
                                mstrPropSeq = mstrPropSeq & ObjStr(prpLoop.Value, "", "")
                                blnLoaded = True
                                Exit For
                            End If
                        Next prpLoop
                    Loop While blnLoaded

                Catch ex As Exception
                    If vblnShowErrorMsg Then ErrorMsg(genuErrorLevel.High, ex, vstrVFPathFile, "")
                    Try
                        dbs.Close()
                    Catch ex2 As Exception
                    End Try
                    Return genuVFOpenError.NoRead
                End Try

                If vProgress IsNot Nothing Then vProgress.Value = 3

                Try
                    ' Only the columns of the Voc table are inspected; if that table is missing,
                    ' Item throws and Other is returned.
                    tdf = dbs.TableDefs.Item(mstrTABLE_VOC_VT2)

                    ' The counts are reset, but the existing capacity is kept, so repeated loads
                    ' overwrite from index 1.
                    mintNField = 0
                    mintNTable = 0
                    For Each fldLoop In tdf.Fields
                        Try
                            Dim intFieldType As Integer
                            Dim strFieldName As String
                            Dim strTableName As String

                            ' A column without a FieldType property throws here and is skipped by
                            ' the inner catch, so it appears in neither list.
                            intFieldType = CInt(fldLoop.Properties(mstrPROP_FIELD_TYPE).Value)
                            strFieldName = fldLoop.Name

                            FieldTypeListAdd(strFieldName, intFieldType)

                            strTableName = ""
                            ' SelRef columns take their table name from the column name through
                            ' clsVF.TableOfIDRefColumn. SelNum, SelText and SelAttr columns use a
                            ' table named like the column. Other types add no table.
                            Select Case intFieldType
                                Case genuFT.SelRef
                                    strTableName = clsVF.TableOfIDRefColumn(strFieldName)

                                Case genuFT.SelNum, _
                                genuFT.SelText, _
                                genuFT.SelAttr
                                    strTableName = strFieldName

                                Case Else
                                    strTableName = ""
                            End Select
                            If Not String.IsNullOrEmpty(strTableName) Then
                                TableListAdd(strTableName)
                            End If

                        Catch ex As Exception

                        End Try
                    Next fldLoop

                Catch ex As Exception
                    dbs.Close()
                    Return genuVFOpenError.Other
                End Try

                If vProgress IsNot Nothing Then vProgress.Value = 4

                Try
                    dbs.Close()

                Catch ex As Exception
                    'kein Fehler
                End Try

                If vProgress IsNot Nothing Then vProgress.Value = 5

                ' Must run after the field list is complete, because it sizes meintFieldType to
                ' mintNField.
                CalcFieldType()

                Return genuVFOpenError.None

        End Select

    End Function

    Private Sub TableListAdd(ByVal vstrTableName As String)
        ' Grows the capacity to five more than the current count. For example, count 0 and
        ' capacity 0 give capacity 5, so entries 1 to 5 fit before the next ReDim.
        If mintNTable + 1 > mintMTable Then
            mintMTable = mintNTable + 5
            ReDim Preserve mstrTable(mintMTable)
        End If
        mintNTable += 1
        mstrTable(mintNTable) = vstrTableName
    End Sub

    Private Sub FieldTypeListAdd(ByVal vstrFieldName As String, ByVal vintFieldType As Integer)

        If mintNField + 1 > mintMField Then
            mintMField = mintNField + 5
            ReDim Preserve mstrFieldName(mintMField)
            ReDim Preserve mintFieldType(mintMField)
        End If

        mintNField += 1
        mstrFieldName(mintNField) = vstrFieldName
        mintFieldType(mintNField) = vintFieldType

    End Sub

    ''' <summary>
    ''' Builds meintFieldType from the raw integers, treating VocEntry as VocCapt so that both are
    ''' handled alike. Any exception during conversion leaves that entry as Unknown.
    ''' </summary>
    Private Sub CalcFieldType()
        Dim intLoop As Integer

        ReDim meintFieldType(mintNField)
        For intLoop = 1 To mintNField
            Try
                meintFieldType(intLoop) = CType(mintFieldType(intLoop), genuFT)
                If meintFieldType(intLoop) = genuFT.VocEntry Then
                    meintFieldType(intLoop) = genuFT.VocCapt
                End If
            Catch ex As Exception
                meintFieldType(intLoop) = genuFT.Unknown
            End Try
        Next intLoop
    End Sub

End Class
