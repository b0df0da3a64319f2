''' <summary>
''' Collects the vocabulary files of one version from the installed, common and personal vocabulary
''' locations into a 1-based item array, either from every top-level subfolder of each location or
''' only from one named subfolder. Each file becomes a clsVFListItem, and its two languages are read
''' first only when peeking is requested. After the scan, the constructor builds a sorted folder
''' list and a sorted language list from the items. These lists fill combo boxes. The
''' RefreshLstVFile, FillCboVFile and FillLstVFile methods then fill list controls with the items
''' that match a chosen language or folder, and they can leave out installed files.
''' </summary>
Friend Class clsVFList

    Friend Enum menuCaptionStyle
        FolderPrefixFile
        PrefixFile
        File
    End Enum

    'Set by constructor
    Private meintVersion As genuVersion
    Friend meintCaptionStyle As menuCaptionStyle
    Friend mstrMarkCurrentPF As String

    'Items
    Private mItem() As clsVFListItem
    ''' <summary>
    ''' mintNItem counts the items; mintMItem is the current upper bound of mItem. Slot 0 is never
    ''' used.
    ''' </summary>
    Private mintNItem As Integer
    Private mintMItem As Integer

    'Folders and languages
    Private mssaFolder As clsSortedStringArray
    Private msoaLang As clsSortedArray(Of String, clsLanguage) 'Dispose

    'DISPOSE
    Friend Sub Dispose()
        ' msoaLang exists only once the constructor has finished.
        mItem = Nothing
        msoaLang.Dispose()
    End Sub

    Friend Sub New(ByVal vInstallInfo As clsInstallInfo, ByVal vLangInfos As clsLangInfos, _
                   ByVal vUser As clsUser, ByVal veintVersion As genuVersion, _
                   Optional ByVal vlblStatus As Label = Nothing, Optional ByVal vstrFolder As String = "", _
                   Optional ByVal vblnPeekPropLang As Boolean = True, _
                   Optional ByVal veintCaptionStyle As menuCaptionStyle = menuCaptionStyle.FolderPrefixFile, _
                   Optional ByVal vstrMarkCurrentPF As String = "")

        Dim intLocation As Integer
        Dim eintLoc As clsFile.menuLocation
        Dim strIPath As String
        Dim intI As Integer
        Dim strVFPathFile As String
        Dim astrVFPathFile() As String
        Dim intLang As Integer
        Dim objLang As clsLanguage
        Dim objLangInfo As clsLangInfo

        'Set by constructor
        meintVersion = veintVersion
        meintCaptionStyle = veintCaptionStyle
        mstrMarkCurrentPF = vstrMarkCurrentPF

        'To be built
        mintNItem = 0

        ' Locations are scanned in the order installed, common, personal, and items are appended
        ' in that order.
        For intLocation = 1 To 3

            Select Case intLocation
                Case 1
                    eintLoc = clsFile.menuLocation.Installed
                Case 2
                    eintLoc = clsFile.menuLocation.Common
                Case 3
                    eintLoc = clsFile.menuLocation.Personal
                Case Else
                    UnexpectedCase()
                    Continue For
            End Select

            strIPath = vInstallInfo.Path(eintLoc, clsFile.menuFolder.Voc, vUser)

            With gInstallInfo

                ' With no folder given, every top-level subfolder of the location is scanned.
                ' Otherwise only the named subfolder is scanned, and only if it exists.
                If String.IsNullOrEmpty(vstrFolder) Then

                    astrVFPathFile = Nothing
                    If PathExists(strIPath) Then astrVFPathFile = System.IO.Directory.GetDirectories(strIPath, "*.*", System.IO.SearchOption.TopDirectoryOnly)

                    If Not astrVFPathFile Is Nothing Then
                        If astrVFPathFile.Length <> 0 Then

                            For Each strVFPathFile In astrVFPathFile
                                AddPath(eintLoc, strVFPathFile, vlblStatus, vblnPeekPropLang)
                            Next strVFPathFile
                        End If
                    End If

                Else
                    strVFPathFile = PathAndPath(strIPath, vstrFolder)
                    If PathExists(strVFPathFile) Then
                        AddPath(eintLoc, strVFPathFile, vlblStatus, vblnPeekPropLang)
                    End If

                End If 'Is vstrFolder defined?

            End With 'gInstallInfo


        Next intLocation

        ' The folder and language lists are built only after every location has been scanned.
        mssaFolder = New clsSortedStringArray(CompareMethod.Text)
        msoaLang = New clsSortedArray(Of String, clsLanguage)(clsSortedArrayComparer.StrText)

        'Create language collection by extracting languages from list of V+ files (because then we have displayed language information)
        For intI = 1 To mintNItem

            For intLang = 1 To 2

                ' This runs inside the language loop and before the Nothing check, so a folder is
                ' added even when the item's languages were not peeked.
                mssaFolder.Add(mItem(intI).mstrFolder, False)

                objLang = mItem(intI).mLang(intLang)
                ' Languages are Nothing when peeking was turned off, so in that case the language
                ' list stays empty.
                If objLang Is Nothing Then
                    Continue For
                Else
                    ' A language object that carries the display name in the current display
                    ' language is preferred. The item's own language object is used only when
                    ' vLangInfos has no entry for it.
                    objLangInfo = vLangInfos.LangInfo(objLang.ISOLang, False)

                    If Not objLangInfo Is Nothing Then
                        msoaLang.Add(New clsLanguage(objLangInfo(clsLangInfo.menuDisplayLang.Current, True), objLang.ISOLang), False)
                    Else
                        msoaLang.Add(objLang, False)
                    End If
                End If
            Next intLang

        Next intI

    End Sub

    Private Sub AddPath(ByVal veintLocation As clsFile.menuLocation, ByVal vstrIPath As String, _
                        ByVal vlblStatus As Label, ByVal vblnPeekPropLang As Boolean)

        Dim strPathFile As String
        Dim astrVFPathFile() As String
        Dim objVF As clsVF
        Dim objVFListItem As clsVFListItem
        Dim ex As Exception

        ' Only top-level files with the suffix for meintVersion are taken. Peeking always reads
        ' them as V5, whatever meintVersion is.
        astrVFPathFile = SecureGetFiles(vstrIPath, "*" & gstrSUFFIX_VT(meintVersion), IO.SearchOption.TopDirectoryOnly)

        If astrVFPathFile Is Nothing Then Exit Sub
        If astrVFPathFile.Length = 0 Then Exit Sub

        For Each strPathFile In astrVFPathFile

            objVF = Nothing

            ' Any exception while reading a file skips that file silently. The count is raised
            ' only after the item was built, so a failing file leaves no gap in mItem.
            Try

                If vblnPeekPropLang Then

                    objVF = New clsVF
                    objVF.PeekProp(genuVersion.V5, strPathFile)
                    objVFListItem = New clsVFListItem(Me, strPathFile, veintLocation, objVF.Lang(1), objVF.Lang(2))

                Else
                    objVFListItem = New clsVFListItem(Me, strPathFile, veintLocation, Nothing, Nothing)

                End If

                mintNItem = mintNItem + 1
                ' Growth example: the first item sets the bound to CInt(1.5) = 2, the third to
                ' CInt(4.5) = 4, and the fifth to CInt(7.5) = 8.
                If mintNItem > mintMItem Then
                    mintMItem = CInt(mintNItem * 1.5)
                    ReDim Preserve mItem(mintMItem)
                End If
                mItem(mintNItem) = objVFListItem

                If Not vlblStatus Is Nothing Then
                    vlblStatus.Text() = Tx("V+dateien einlesen: ~1{{Statusanzeige}}", objVFListItem.ToString)
                    vlblStatus.Refresh()
                End If

            Catch ex

            Finally
                ' The peeked clsVF is needed only for its languages, so it is cleared and disposed
                ' on every path, including failures.
                If Not objVF Is Nothing Then
                    objVF.Clear()
                    objVF.Dispose()
                End If
            End Try
        Next strPathFile

    End Sub

    Friend Sub FillCboLang(ByVal vcboLang As ComboBox)
        msoaLang.ToCbo(vcboLang, True)
    End Sub

    Friend Sub FillCboFolder(ByVal vcboFolder As ComboBox)
        mssaFolder.ToCbo(vcboFolder, True)
    End Sub

    Friend Sub AppendLangsToArray(ByVal vsoaISOLangCboItem As clsSortedArray(Of String, clsISOLangCboItem))

        Dim intI As Integer

        For intI = 1 To msoaLang.ItemCount
            vsoaISOLangCboItem.Add(New clsISOLangCboItem(msoaLang.ItemAtPosSorted(intI), clsISOLangCboItem.menuPurpose.Other), False)
        Next intI

    End Sub

    Friend ReadOnly Property Summary() As String
        Get
            ' Picks the singular or plural text; zero items uses the plural form.
            If mintNItem = 1 Then
                Return Tx(Ty("Insgesamt ~1 Sprachen in 1 V+datei§06226§"), CultStr(msoaLang.ItemCount))
            Else
                Return Tx(Ty("Insgesamt ~1 Sprachen in ~2 V+dateien§06227§"), _
                          New String() {CultStr(msoaLang.ItemCount), CultStr(mintNItem)})
            End If
        End Get
    End Property

    Friend Sub RefreshLstVFile(ByVal vlstVFile As CheckedListBox, ByVal vcboLang As ComboBox)

        Dim intI As Integer

        vlstVFile.Items.Clear()
        ' The list is cleared first, so with no selected language or no items it is left empty.
        If vcboLang.SelectedItem Is Nothing Or mintNItem = 0 Then Exit Sub

        For intI = 1 To mintNItem
            ' The combo box's selected item must be a clsLanguage for this cast.
            If mItem(intI).HasLang(CType(vcboLang.SelectedItem, clsLanguage).ISOLang) Then
                vlstVFile.Items.Add(mItem(intI))
            End If
        Next intI

    End Sub

    ''' <summary>
    ''' Adds all vfiles with a specific language to the listbox
    ''' </summary>
    ''' <param name="vlstVFile">the listbox</param>
    Friend Sub RefreshLstVFile(ByVal vlstVFile As CheckedListBox, ByVal vISOLang As clsISOLang, _
                               Optional ByVal vblnAllowInstalled As Boolean = True, Optional ByVal vblnKeepCheckedEntries As Boolean = False)

        Dim intI As Integer
        Dim objVFListItem As clsVFListItem
        Dim strPreviousEntries As String = ""

        ' The checked entries are captured before clearing and restored after refilling, so they
        ' stay checked if they are listed again.
        If vblnKeepCheckedEntries Then strPreviousEntries = StrOfLst(vlstVFile, strPreviousEntries)
        vlstVFile.Items.Clear()
        If vISOLang Is Nothing Or mintNItem = 0 Then Exit Sub

        For intI = 1 To mintNItem

            objVFListItem = mItem(intI)
            If Not objVFListItem.HasLang(vISOLang) Then Continue For

            ' Installed files are left out when vblnAllowInstalled is False.
            If objVFListItem.meintLocation = clsFile.menuLocation.Installed And Not vblnAllowInstalled Then Continue For
            vlstVFile.Items.Add(objVFListItem)

        Next intI

        If vblnKeepCheckedEntries Then SetLst(vlstVFile, strPreviousEntries)

    End Sub

    Friend Sub FillCboVFile(ByVal vcboVFile As ComboBox, ByVal vstrFolder As String, _
                            Optional ByVal vblnAllowInstalled As Boolean = True)

        Dim objSoaFile As clsSortedArray(Of String, clsVFListItem)

        vcboVFile.Items.Clear()
        ' The combo box stays empty when no folder is given or no items exist.
        If String.IsNullOrEmpty(vstrFolder) Or mintNItem = 0 Then Exit Sub

        objSoaFile = VFileArray(vstrFolder, vblnAllowInstalled)
        objSoaFile.ToCbo(vcboVFile, False)
    End Sub

    Friend Sub FillLstVFile(ByVal vlstVFile As ListBox, ByVal vstrFolder As String, _
                            Optional ByVal vblnAllowInstalled As Boolean = True)

        Dim objSoaFile As clsSortedArray(Of String, clsVFListItem)

        vlstVFile.Items.Clear()
        If String.IsNullOrEmpty(vstrFolder) Or mintNItem = 0 Then Exit Sub

        objSoaFile = VFileArray(vstrFolder, vblnAllowInstalled)
        objSoaFile.ToLst(vlstVFile, False)
    End Sub

    Private Function VFileArray(ByVal vstrFolder As String, ByVal vblnAllowInstalled As Boolean) As clsSortedArray(Of String, clsVFListItem)

        Dim soaFile As New clsSortedArray(Of String, clsVFListItem)(clsSortedArrayComparer.StrText)
        Dim intI As Integer
        Dim objVFListItem As clsVFListItem
        Dim strCategory As String

        For intI = 1 To mintNItem

            objVFListItem = mItem(intI)
            strCategory = objVFListItem.mstrFolder
            ' Only items whose folder equals vstrFolder are kept.
            If Not strCategory = vstrFolder Then Continue For
            If objVFListItem.meintLocation = clsFile.menuLocation.Installed And Not vblnAllowInstalled Then Continue For

            ' The sorted array orders the matching items for the combo box or list box.
            soaFile.Add(objVFListItem, False)
        Next intI

        Return soaFile
    End Function

    Friend Shared Function GetSelectedItems(ByVal vlstVFile As CheckedListBox) As clsVFListItem()

        Dim objVFListItems() As clsVFListItem
        Dim intItem As Integer
        Dim ex As Exception

        Try

            ' Returns Nothing rather than an empty array when nothing is checked. The result is
            ' 0-based, unlike mItem.
            If vlstVFile.CheckedItems.Count = 0 Then Return Nothing
            ReDim objVFListItems(vlstVFile.CheckedItems.Count - 1)

            For intItem = 0 To vlstVFile.CheckedItems.Count - 1
                ' Every checked entry must be a clsVFListItem. Any exception is reported, and
                ' Nothing is returned.
                objVFListItems(intItem) = (CType(vlstVFile.CheckedItems.Item(intItem), clsVFListItem))
            Next intItem

            Return objVFListItems

        Catch ex
            ErrorMsg(genuErrorLevel.Medium, ex, "", "")
            Return Nothing
        End Try
    End Function
End Class
