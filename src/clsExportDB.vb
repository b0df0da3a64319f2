''' <summary>
''' Exports the selected entries of a vocabulary file into a new file and into existing files of
''' the file list, as the options of uctExportDB say: the categories complete, only those the
''' entries use or not at all, without doubling category entries or entries, the styles of the
''' source, of the destination or of both, and on request the filter/sort marks and the tutorial
''' results of the entries.
''' </summary>
Friend Class clsExportDB

    ''' <summary>
    ''' Set by the info form to stop; the entry loop looks at it before every entry.
    ''' </summary>
    Friend mblnCancel As Boolean

    Private mlblStatus As Label
    Private mSelection As clsSelection
    Private mOpt As clsExportDBOpt
    Private mProgress As clsProgress

    ''' <summary>
    ''' mshoCat: 0 the category tables complete, 1 only the category entries the exported entries
    ''' use, 2 no categories. mshoStyle: 0 styles of the source, 1 of the destination, 2 both.
    ''' </summary>
    Private Const mshoCAT_ALL As Short = 0
    Private Const mshoCAT_NONE As Short = 2
    Private Const mshoSTYLE_SOURCE As Short = 0
    Private Const mshoSTYLE_BOTH As Short = 2

    Friend Sub New(ByVal vlblStatus As Label, ByVal vSelection As clsSelection, ByVal vOpt As clsExportDBOpt, ByVal vProgress As clsProgress)
        mlblStatus = vlblStatus
        mSelection = vSelection
        mOpt = vOpt
        mProgress = vProgress
    End Sub

    Friend Sub Dispose()
        mlblStatus = Nothing
        mSelection = Nothing
        mOpt = Nothing
        mProgress = Nothing
    End Sub

    ''' <summary>
    ''' Exports into the new file named in vtxtNewFile (created in the source's folder, personal or
    ''' common) and into every checked file of vlstVFile. Returns the report for the status line.
    ''' </summary>
    Friend Function Start(ByVal vAct As clsAct, ByVal vtxtNewFile As TextBox, ByVal vlstVFile As CheckedListBox, ByVal vUser As clsUser) As String
        Dim strReport As String = ""
        Dim strPathFile As String
        Dim eLocation As clsFile.menuLocation

        mblnCancel = False

        If mOpt.mblnNewFile And Trim(vtxtNewFile.Text) <> "" Then
            eLocation = If(mOpt.mblnPrivate, clsFile.menuLocation.Personal, clsFile.menuLocation.Common)
            strPathFile = PathAndFile(PathAndPath(gInstallInfo.Path(eLocation, clsFile.menuFolder.Voc, vUser), vAct.mstrFolder), _
                                      WithSuffixVTCur(FileNameOfStr(Trim(vtxtNewFile.Text), False, -1, True)))
            If Not FileExists(strPathFile) Then
                With vAct.mVF
                    Dim actNew As New clsAct(vUser, eLocation, strPathFile, .Folder, .TargetGroup, NoSuffixVTCur(FileOf(strPathFile)), .Lang(1), .Lang(2), .AllowDictation)
                    actNew.Dispose()
                End With
            End If
            strReport = ExportToFile(vAct, eLocation, strPathFile, vUser)
        End If

        If mOpt.mblnVFile Then
            For Each objItem As Object In vlstVFile.CheckedItems
                If mblnCancel Then Exit For
                Dim entry As clsFileDirEntry = FileDirEntryOfCaption(CStr(objItem))
                If entry IsNot Nothing Then
                    strReport = strReport & IIfStr(strReport = "", "", vbCrLf) & ExportToFile(vAct, entry.meintLocation, entry.PathFile, vUser)
                End If
            Next
        End If

        gfrmFrame.RefreshFileDir(True)
        Return strReport
    End Function

    ''' <summary>
    ''' The file list shows a file as its location prefix and its name without suffix.
    ''' </summary>
    Private Shared Function FileDirEntryOfCaption(ByVal vstrCaption As String) As clsFileDirEntry
        Dim entry As clsFileDirEntry
        For i As Integer = 1 To gfrmFrame.mFileDir.intNChapDir
            entry = gfrmFrame.mFileDir.ChapDir(i).mFileDirEntry
            If entry IsNot Nothing AndAlso entry.meintType = clsFileDirEntry.menuFileType.Voc Then
                If clsFile.Prefix(entry.meintLocation) & entry.FileWithoutSuffix = vstrCaption Then Return entry
            End If
        Next
        Return Nothing
    End Function

    Private Function ExportToFile(ByVal vAct As clsAct, ByVal veintLocation As clsFile.menuLocation, ByVal vstrPathFile As String, ByVal vUser As clsUser) As String
        Dim actDest As clsAct
        Dim intN As Integer

        If mlblStatus IsNot Nothing Then mlblStatus.Text = FileOf(vstrPathFile) : mlblStatus.Refresh()
        actDest = New clsAct(vUser, veintLocation, PathOf(vstrPathFile), FolderOfPath(PathOf(vstrPathFile)), FileOf(vstrPathFile), True, gWinOpt)
        If actDest.mVF Is Nothing OrElse Not actDest.mVF.HasWriteAccess Then
            actDest.Dispose()
            Return Tx(Ty("Die V+datei '~1' konnte nicht geöffnet werden.§05807§"), vstrPathFile)
        End If

        Try
            intN = Export(vAct, actDest)
            actDest.SaveVF()
            actDest.SaveVFOpt(False)
        Finally
            actDest.mVF.SetReadAccess()
            actDest.Dispose()
        End Try

        If intN = 1 Then
            Return Tx(Ty("1 V+eintrag wurde erfolgreich in die Datei ~1 exportiert!§03469§"), FileOf(vstrPathFile))
        End If
        Return Tx(Ty("~1 V+einträge wurden erfolgreich in die Datei ~2 exportiert!§03470§"), CultStr(intN, True), FileOf(vstrPathFile))
    End Function

    ''' <summary>
    ''' Copies the styles, the categories and the selected entries into vActDest; returns the
    ''' number of entries added.
    ''' </summary>
    Friend Function Export(ByVal vAct As clsAct, ByVal vActDest As clsAct) As Integer
        Dim vfSource As clsVF = vAct.mVF
        Dim vfDest As clsVF = vActDest.mVF
        Dim cats As New List(Of clsExportDBCat)
        Dim catEntries As New Dictionary(Of String, Dictionary(Of Integer, clsExportDBCatEntry))
        Dim rowSource As DataRow
        Dim rowDest As DataRow
        Dim intN As Integer = 0

        ExportStyles(vfSource, vfDest)

        If mOpt.mshoCat <> mshoCAT_NONE Then
            For Each dcol As DataColumn In vfSource.mdtabVoc.Columns
                Dim eFT As genuFT = vfSource.GetFieldType(dcol)
                Dim cat As clsExportDBCat
                Select Case eFT
                    Case genuFT.SelRef
                        cat = New clsExportDBCat(clsVF.TableOfIDRefColumn(dcol.ColumnName), eFT)
                    Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                        cat = New clsExportDBCat(dcol.ColumnName, eFT)
                    Case Else
                        Continue For
                End Select
                If Not vfDest.TableExists(cat.mstrName) Then
                    vfDest.NewTable(cat.mstrName, eFT, clsVF.menuCatVis.MayShow, clsVF.menuCatVis.MayShow, False)
                End If
                ' A destination category of another type keeps its values; this one is left out.
                cat.mblnMatch = vfDest.TableExists(cat.mstrName) AndAlso vfDest.GetFieldType(ValueColumn(cat)) = eFT
                If cat.mblnMatch Then
                    cats.Add(cat)
                    catEntries.Add(cat.mstrName, CatEntriesOfTable(vfSource, cat))
                End If
            Next
            ExportCatEntries(vfSource, vfDest, cats, catEntries)
        End If

        Dim hshDest As New HashSet(Of String)
        If mOpt.mblnNoDoubleVoc Then
            For Each rowDest In vfDest.mdtabVoc.Rows
                hshDest.Add(vfDest.VEntry(1, rowDest) & ChrW(0) & vfDest.VEntry(2, rowDest))
            Next
        End If

        If mOpt.mblnExportTutResults And vActDest.mTutResults Is Nothing Then
            Try
                If vAct.mTutResults Is Nothing Then vAct.LoadTutResults()
                vActDest.LoadTutResults()
            Catch ex As Exception
            End Try
        End If

        vfDest.CalcVocIDMax()
        For i As Integer = 1 To mSelection.Count
            If mblnCancel Then Exit For
            If mProgress IsNot Nothing Then mProgress.Value = CInt(100 * i / mSelection.Count)
            Dim intVocID As Integer = mSelection.mItem(i).mintVocID
            rowSource = vfSource.mdtabVoc.Rows.Find(intVocID)
            If rowSource Is Nothing Then Continue For

            Dim strEntry1 As String = vfSource.VEntry(1, rowSource)
            Dim strEntry2 As String = vfSource.VEntry(2, rowSource)
            If mOpt.mblnNoDoubleVoc AndAlso Not hshDest.Add(strEntry1 & ChrW(0) & strEntry2) Then Continue For
            If Not gAccess.AllowsNewEntry(vfDest.mdtabVoc, True) Then Exit For

            Dim intNewID As Integer = vfDest.mintVocIDMax + 1
            rowDest = vfDest.mdtabVoc.NewRow
            rowDest(clsVF.mstrCOL_INT_ID) = intNewID
            vfDest.mdtabVoc.Rows.Add(rowDest)
            vfDest.VEntrySetBoth(rowDest, strEntry1, strEntry2)
            For Each strCol As String In New String() {clsVF.mstrCOL_DTM_DATE_CREATED, clsVF.mstrCOL_DTM_DATE_CHANGED}
                If vfSource.mdtabVoc.Columns.Contains(strCol) And vfDest.mdtabVoc.Columns.Contains(strCol) Then rowDest(strCol) = rowSource(strCol)
            Next

            For Each cat As clsExportDBCat In cats
                Dim strCol As String = ValueColumn(cat)
                If cat.meintType = genuFT.SelRef Then
                    Dim catEntry As clsExportDBCatEntry = Nothing
                    If catEntries(cat.mstrName).TryGetValue(ObjInt(rowSource(strCol), 0, 0), catEntry) AndAlso catEntry.mintDestID > 0 Then
                        rowDest(strCol) = catEntry.mintDestID
                    End If
                Else
                    rowDest(strCol) = rowSource(strCol)
                End If
            Next

            vfDest.mintVocIDMax = intNewID
            vfDest.mintNVoc += 1
            intN += 1

            If mOpt.mblnExportFilterSorts AndAlso vAct.mFilterSorts IsNot Nothing AndAlso vActDest.mFilterSorts IsNot Nothing _
               AndAlso vAct.mFilterSorts.HasItemOfVocID(intVocID) Then
                vActDest.mFilterSorts.ItemOfVocID(intNewID, True).CopyFrom(vAct.mFilterSorts.ItemOfVocID(intVocID, False), False)
            End If
            If mOpt.mblnExportTutResults AndAlso vAct.mTutResults IsNot Nothing AndAlso vActDest.mTutResults IsNot Nothing _
               AndAlso vAct.mTutResults.HasItemOfVocID(intVocID) Then
                Dim tutSource As clsTutResult = vAct.mTutResults.ItemOfVocID(intVocID, False)
                With vActDest.mTutResults.ItemOfVocID(intNewID, True)
                    .TutBox = tutSource.TutBox
                    .TutPos = tutSource.TutPos
                    .TutNextDate = tutSource.TutNextDate
                End With
            End If
        Next

        Return intN
    End Function

    ''' <summary>
    ''' The entries keep their style shortcuts: with the source's styles the destination takes
    ''' them over, with both it gains those source styles whose shortcut it lacks.
    ''' </summary>
    Private Sub ExportStyles(ByVal vfSource As clsVF, ByVal vfDest As clsVF)
        Select Case mOpt.mshoStyle
            Case mshoSTYLE_SOURCE
                vfDest.StysCommon.CopyFrom(vfSource.StysCommon)
            Case mshoSTYLE_BOTH
                With vfSource.StysCommon
                    For i As Integer = 0 To .mintNSty - 1
                        If Not vfDest.StysCommon.HasShortcut(.mSty(i).mstrShortcut) Then
                            vfDest.StysCommon.NewSty(.mSty(i), .mSty(i).mstrStyleName, .mSty(i).mstrShortcut, False)
                        End If
                    Next
                End With
            Case Else
                Exit Sub
        End Select
        vfDest.SaveSty()
    End Sub

    ''' <summary>
    ''' A reference category keeps the entry's category ID in Voc; the others keep the value.
    ''' </summary>
    Private Shared Function ValueColumn(ByVal vCat As clsExportDBCat) As String
        If vCat.meintType = genuFT.SelRef Then Return clsVF.IDRefColumn(vCat.mstrName)
        Return vCat.mstrName
    End Function

    ''' <summary>
    ''' The category entries by ID, marked for transfer: all of them, or only those that a
    ''' selected entry uses.
    ''' </summary>
    Private Function CatEntriesOfTable(ByVal vfSource As clsVF, ByVal vCat As clsExportDBCat) As Dictionary(Of Integer, clsExportDBCatEntry)
        Dim entries As New Dictionary(Of Integer, clsExportDBCatEntry)
        Dim used As New HashSet(Of String)
        Dim strCol As String = ValueColumn(vCat)

        If mOpt.mshoCat <> mshoCAT_ALL Then
            For i As Integer = 1 To mSelection.Count
                Dim row As DataRow = vfSource.mdtabVoc.Rows.Find(mSelection.mItem(i).mintVocID)
                If row IsNot Nothing Then used.Add(ObjStr(row(strCol), "", ""))
            Next
        End If

        For Each row As DataRow In vfSource.mdset.Tables(vCat.mstrName).Rows
            Dim entry As New clsExportDBCatEntry
            Dim intID As Integer = ObjInt(row(clsVF.IDColumn(vCat.mstrName)), 0, 0)
            entry.Cont = ObjStr(row(vCat.mstrName), "", "")
            If mOpt.mshoCat = mshoCAT_ALL Then
                entry.mblnTransfer = True
            ElseIf vCat.meintType = genuFT.SelRef Then
                entry.mblnTransfer = used.Contains(DataStr(intID))
            Else
                entry.mblnTransfer = used.Contains(entry.Cont)
            End If
            If entry.mblnTransfer Then vCat.mintNEntry += 1
            entries(intID) = entry
        Next
        Return entries
    End Function

    ''' <summary>
    ''' Adds the marked category entries to the destination, with their alias or range. Without
    ''' doubles, an entry the destination already holds is used instead of a new one.
    ''' </summary>
    Private Sub ExportCatEntries(ByVal vfSource As clsVF, ByVal vfDest As clsVF, ByVal vCats As List(Of clsExportDBCat), _
                                 ByVal vCatEntries As Dictionary(Of String, Dictionary(Of Integer, clsExportDBCatEntry)))
        For Each cat As clsExportDBCat In vCats
            Dim tabDest As DataTable = vfDest.mdset.Tables(cat.mstrName)
            For Each kv As KeyValuePair(Of Integer, clsExportDBCatEntry) In vCatEntries(cat.mstrName)
                Dim entry As clsExportDBCatEntry = kv.Value
                If Not entry.mblnTransfer Then Continue For
                If mOpt.mblnNoDoubleCat Then
                    For Each rowDest As DataRow In tabDest.Rows
                        Dim strDest As String = ObjStr(rowDest(cat.mstrName), "", "")
                        If entry.ContMatches(strDest, strDest.GetHashCode) Then
                            entry.mintDestID = ObjInt(rowDest(clsVF.IDColumn(cat.mstrName)), 0, 0)
                            Exit For
                        End If
                    Next
                    If entry.mintDestID > 0 Then Continue For
                End If
                Dim rowSource As DataRow = vfSource.mdset.Tables(cat.mstrName).Rows.Find(kv.Key)
                Dim strSuffix As String = ""
                Select Case cat.meintType
                    Case genuFT.SelAttr
                        strSuffix = ObjStr(rowSource(clsVF.mstrCOL_STR_ADD_ALIAS), "", "")
                    Case genuFT.SelNum, genuFT.SelText
                        If Not IsDBNull(rowSource("Min")) And Not IsDBNull(rowSource("Max")) Then
                            strSuffix = ObjStr(rowSource("Min"), "", "") & "-" & ObjStr(rowSource("Max"), "", "")
                        End If
                End Select
                Dim item As clsCatItem = vfDest.NewTableEntry(cat.mstrName, cat.meintType, entry.Cont & IIfStr(strSuffix = "", "", "=" & strSuffix))
                If item IsNot Nothing Then entry.mintDestID = item.mintID
            Next
        Next
    End Sub

End Class
