' Models the list entries for media sources and drives the list box and buttons that edit them. A
' clsMediaTypeSource is one entry of a clsMediaTypeSources list: a folder, a media-collection
' file, or a NewSource placeholder. It keeps a back-reference to that list for its position, its
' media type, the base path and the "destination for new files" mark. clsMediaSourceControls takes
' the form's list box, buttons and tooltip in its constructor. It needs SetSources before FillLst
' or any handler that refills the list. Each click handler changes the owning list first, then
' refills or patches the list box, reselects an item and calls Lst_SelectedIndexChanged so that
' button states follow the new selection.
Option Explicit On

Friend Class clsMediaTypeSource
    ''' <summary>
    ''' Back-reference to the owning list, used for the position, the media type, the base path and
    ''' the destination-for-new mark.
    ''' </summary>
    Private mParentSources As clsMediaTypeSources
    Friend meintSourceType As menuType
    Friend mstrSource As String
    Friend mblnIsDynamic As Boolean

    Private Sub New()

    End Sub

    Friend Sub New(ByVal vParentSources As clsMediaTypeSources, _
                    ByVal veintSourceType As menuType, _
                    ByVal vstrFullPathOrFullPathFile As String, _
                    ByVal vblnIsDynamic As Boolean)

        mParentSources = vParentSources
        meintSourceType = veintSourceType
        mstrSource = vstrFullPathOrFullPathFile
        mblnIsDynamic = vblnIsDynamic
    End Sub

    ''' <summary>
    ''' A folder source is located by its own path, and a collection by the folder of its file. A
    ''' NewSource is always NotFound; any other type value leaves the default of the enum.
    ''' </summary>
    Friend Function Location(ByVal vInstallInfo As clsInstallInfo) As clsFile.menuLocation
        Select Case meintSourceType
            Case clsMediaTypeSource.menuType.Folder
                Location = vInstallInfo.LocationOfPath(mstrSource, clsFile.menuFolder.Media, Nothing, False)
            Case clsMediaTypeSource.menuType.MediaColl
                Location = vInstallInfo.LocationOfPath(PathOf(mstrSource), clsFile.menuFolder.Media, Nothing, False)
            Case clsMediaTypeSource.menuType.NewSource
                Location = clsFile.menuLocation.NotFound
        End Select
    End Function

    ''' <summary>
    ''' Copies the type, the path and the dynamic flag, but keeps this entry's own parent list.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsMediaTypeSource)
        meintSourceType = vSource.meintSourceType
        mstrSource = vSource.mstrSource
        mblnIsDynamic = vSource.mblnIsDynamic
    End Sub

    ''' <summary>
    ''' With vblnCompareIfDynamic False, two entries that differ only in mblnIsDynamic count as
    ''' equal.
    ''' </summary>
    Friend Function IsEqualTo(ByVal vSource As clsMediaTypeSource, _
                    ByVal vblnCompareIfDynamic As Boolean) As Boolean

        If vblnCompareIfDynamic Then
            IsEqualTo = meintSourceType = vSource.meintSourceType And _
                        mstrSource = vSource.mstrSource And _
                        mblnIsDynamic = vSource.mblnIsDynamic
        Else
            IsEqualTo = meintSourceType = vSource.meintSourceType And _
                        mstrSource = vSource.mstrSource
        End If
    End Function

    ''' <summary>
    ''' A NewSource placeholder reports 0 without searching the parent; CanMoveUp and CanMoveDown
    ''' treat real positions as running from 1 to Count.
    ''' </summary>
    Friend ReadOnly Property IndexInParentSources() As Integer
        Get
            If meintSourceType = clsMediaTypeSource.menuType.NewSource Then
                IndexInParentSources = 0
            Else
                IndexInParentSources = mParentSources.IndexOf(Me)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Compares by reference, so only the very object stored as the parent's DestForNewFiles
    ''' reports True. Setting the property stores Me there, replacing the previous destination.
    ''' </summary>
    Friend Property IsDestForNew() As Boolean
        Get
            IsDestForNew = (mParentSources.DestForNewFiles Is Me)
        End Get
        Set(ByVal value As Boolean)
            mParentSources.DestForNewFiles = Me
        End Set
    End Property

    Friend ReadOnly Property ParentSources() As clsMediaTypeSources
        Get
            ParentSources = mParentSources
        End Get
    End Property

    ''' <summary>
    ''' Position 1 is the top; a NewSource entry never moves.
    ''' </summary>
    Friend ReadOnly Property CanMoveUp() As Boolean
        Get
            If meintSourceType = clsMediaTypeSource.menuType.NewSource Then
                CanMoveUp = False
            Else
                CanMoveUp = (IndexInParentSources > 1)
            End If
        End Get
    End Property

    Friend ReadOnly Property CanMoveDown() As Boolean
        Get
            If meintSourceType = clsMediaTypeSource.menuType.NewSource Then
                CanMoveDown = False
            Else
                CanMoveDown = (IndexInParentSources < mParentSources.Count)
            End If
        End Get
    End Property

    Friend Sub Remove()
        mParentSources.RemoveSource(IndexInParentSources)
    End Sub

    Public Overrides Function ToString() As String
        Return Caption(True, True, True, True)
    End Function

    ''' <summary>
    ''' Builds the caption in a fixed order: the media-type name, the "Standard-" mark, then the
    ''' source type and the source text. ToString switches every part on, so the list box shows the
    ''' full form.
    ''' </summary>
    Friend Function Caption(ByVal vblnIncludeMedType As Boolean, _
                            ByVal vblnIncludeSourceType As Boolean, _
                            ByVal vblnMarkDestForNew As Boolean, _
                            ByVal vblnDisplayBasePathAsAsterisk As Boolean) As String

        Dim strCaption As String = ""
        Dim strSource As String
        Dim strPathBase As String

        If vblnIncludeMedType Then
            strCaption = gMedType(mParentSources.MedType).Name & ": "
        End If

        If vblnMarkDestForNew AndAlso IsDestForNew Then
            strCaption = strCaption & Ty("Standard-§04958§")
        End If

        strSource = mstrSource

        ' Basispfad als '*' darstellen. Z.B.:
        '   C:\Programme\Anwendung\Media\Zitat.mp3
        'kann als:
        '   *Zitat.mp3  
        ' angezeigt werden, falls die Datei im Media-Ordner des Frameworks liegt

        If vblnDisplayBasePathAsAsterisk Then
            ' The base path comes from the list of lists above the parent; when there is none or
            ' it is empty, folder paths are shown in full.
            strPathBase = ""

            With mParentSources
                If Not .ParentSources Is Nothing Then strPathBase = .ParentSources.BasePath
            End With

            Select Case meintSourceType
                Case clsMediaTypeSource.menuType.Folder
                    If Not String.IsNullOrEmpty(strSource) And _
                       Not String.IsNullOrEmpty(strPathBase) Then

                        ' Both strings are upper-cased, so the prefix test ignores case. The
                        ' remainder starts just after the base path: base "C:\App\Media\" and
                        ' source "C:\App\Media\Sounds\" pass "Sounds\" to PathAndFile with "*".
                        If StrBeginsWith(strSource.ToUpper, strPathBase.ToUpper, True) Then
                            strSource = PathAndFile("*", Mid(strSource, strPathBase.Length + 1))
                        End If
                    End If

                Case clsMediaTypeSource.menuType.MediaColl
                    With gInstallInfo
                        ' Collections are not shortened by base path. Their folder's install
                        ' location is turned into a prefix by clsFile.Prefix and followed by the
                        ' bare file name.
                        Dim lFileLocation As clsFile.menuLocation = .LocationOfPath(PathOf(mstrSource), clsFile.menuFolder.Media, Nothing, False)

                        strSource = clsFile.Prefix(lFileLocation) & FileOf(strSource)
                    End With
            End Select
        End If

        If vblnIncludeSourceType Then

            Select Case meintSourceType
                Case clsMediaTypeSource.menuType.Folder
                    strCaption = strCaption & Ty("Ordner§04959§") & "   " & strSource
                Case clsMediaTypeSource.menuType.MediaColl
                    strCaption = strCaption & Ty("Sammlung§04960§") & "   " & strSource
                Case clsMediaTypeSource.menuType.NewSource
                    strCaption = strCaption & Ty("(keine Sammlung / kein Ordner eingestellt)§04961§")
            End Select
        End If

        Return strCaption
    End Function

    ''' <summary>
    ''' Folders always count as user-generated. For a collection, the file's folder and its name
    ''' without the V5 suffix are loaded into a clsMediaCollInfo, and the result depends on whether
    ''' its source is User. For NewSource the case is reported, and the property returns the Boolean
    ''' default False.
    ''' </summary>
    Friend ReadOnly Property IsUserGenerated() As Boolean
        Get
            Select Case meintSourceType
                Case clsMediaTypeSource.menuType.Folder
                    ' extern generierte Ordner sind stets user-generated,
                    ' denn der Einstellungs-Dialog läßt nur Ordner im System zu,
                    ' unterhalb der Framework-Anwendung, unterhalb von MyDocuments, etc.
                    Return True
                Case clsMediaTypeSource.menuType.MediaColl
                    Dim vFileLocation As clsFile.menuLocation = gInstallInfo.LocationOfPath(PathOf(mstrSource), clsFile.menuFolder.Media, Nothing, False)

                    With New clsMediaCollInfo(genuVersion.V5, PathOf(mstrSource), NoSuffix(FileOf(mstrSource), gstrSUFFIX_MI(genuVersion.V5), False), vFileLocation)
                        Return (.meintSource = clsMediaCollInfo.menuSource.User)
                    End With

                Case Else
                    UnexpectedCase("")
            End Select
        End Get
    End Property

    Friend Enum menuType
        Folder
        MediaColl
        NewSource
    End Enum
End Class

Friend Class clsMediaSourceControls
    Private mlst As ListBox
    Private mcmdMoveUp As Button
    Private mcmdMoveDown As Button
    Private mcmdAddFolder As Button
    Private mcmdAddColl As Button
    Private mcmdEdit As Button
    Private mcmdDelete As Button
    Private mcmdDestForNew As Button
    ''' <summary>
    ''' Stays Nothing until SetSources; FillLst and the add handlers dereference it.
    ''' </summary>
    Private mSources As clsMediaSources
    Private mToolTip As ToolTip

    Private Sub New()

    End Sub

    Friend Sub New(ByVal lst As ListBox, _
                    ByVal cmdMoveUp As Button, _
                    ByVal cmdMoveDown As Button, _
                    ByVal cmdAddFolder As Button, _
                    ByVal cmdAddColl As Button, _
                    ByVal cmdEdit As Button, _
                    ByVal cmdDelete As Button, _
                    ByVal cmdDestForNew As Button, _
                    ByVal vToolTip As ToolTip)

        mlst = lst
        mcmdMoveUp = cmdMoveUp
        mcmdMoveDown = cmdMoveDown
        mcmdAddFolder = cmdAddFolder
        mcmdAddColl = cmdAddColl
        mcmdEdit = cmdEdit
        mcmdDelete = cmdDelete
        mcmdDestForNew = cmdDestForNew
        mSources = Nothing
        mToolTip = vToolTip
    End Sub

    Friend Sub SetSources(ByVal vMediaSources As clsMediaSources)
        mSources = vMediaSources
    End Sub

    ''' <summary>
    ''' List items are assumed to be clsMediaTypeSource objects; a different item type would make
    ''' the cast throw.
    ''' </summary>
    Friend Function SelectedSource() As clsMediaTypeSource
        If Not mlst.SelectedItem Is Nothing Then
            SelectedSource = CType(mlst.SelectedItem, clsMediaTypeSource)
        Else
            SelectedSource = Nothing
        End If
    End Function

    Friend Sub FillLst()
        mSources.FillLst(mlst)
    End Sub

    Friend Sub Lst_SelectedIndexChanged()
        Dim lSource As clsMediaTypeSource

        lSource = SelectedSource()
        ' The move buttons are updated only when something is selected; with no selection they
        ' keep their previous state, while the other buttons are disabled below.
        If Not lSource Is Nothing Then
            mcmdMoveUp.Enabled = lSource.CanMoveUp
            mcmdMoveDown.Enabled = lSource.CanMoveDown
        End If

        ' Adding folders is blocked for the Pho media type, the same rule CmdAddFolder_Click
        ' enforces. Edit, delete and set-as-standard are refused for the NewSource placeholder.
        mcmdAddFolder.Enabled = Not lSource Is Nothing AndAlso lSource.ParentSources.MedType <> genuMT.Pho
        mcmdAddColl.Enabled = Not lSource Is Nothing
        mcmdEdit.Enabled = Not lSource Is Nothing AndAlso lSource.meintSourceType <> clsMediaTypeSource.menuType.NewSource
        mcmdDelete.Enabled = Not lSource Is Nothing AndAlso lSource.meintSourceType <> clsMediaTypeSource.menuType.NewSource
        mcmdDestForNew.Enabled = Not lSource Is Nothing AndAlso lSource.meintSourceType <> clsMediaTypeSource.menuType.NewSource

        If Not mToolTip Is Nothing Then
            If Not mlst.SelectedItem Is Nothing Then
                ' The tooltip repeats the selected entry's full text, since long paths may not fit
                ' the list width.
                Dim strText As String = ObjStr(mlst.SelectedItem, "", "")

                If CType(mlst.SelectedItem, clsMediaTypeSource).IsDestForNew Then
                    strText = strText & " " & Ty("(Standard für neue Dateien)§04962§")
                End If
                mToolTip.SetToolTip(mlst, strText)
            Else
                mToolTip.SetToolTip(mlst, "")
            End If
        End If
    End Sub

    Friend Sub CmdMoveUp_Click()
        Dim lSel As Integer
        Dim lSource As clsMediaTypeSource

        lSource = SelectedSource()
        If Not lSource Is Nothing Then
            lSel = mlst.SelectedIndex
            ' lSel > 0 guards the list-box index and CanMoveUp guards the position in the parent
            ' list. For example, the entry at list index 3 with parent position 2 swaps with
            ' parent position 1, and list items 3 and 2 are exchanged.
            If lSel > 0 And lSource.CanMoveUp Then
                ' Both arguments are evaluated before SwapSource runs, so each uses the position
                ' from before the swap.
                lSource.ParentSources.SwapSource(lSource.IndexInParentSources, lSource.IndexInParentSources - 1)
                mlst.Items(lSel) = mlst.Items(lSel - 1)
                mlst.Items(lSel - 1) = lSource
                ' Moves the selection with the item, which also fires the list box's selection
                ' change.
                mlst.SelectedIndex -= 1
            End If
        End If
    End Sub

    Friend Sub CmdMoveDown_Click()
        Dim lSel As Integer
        Dim lSource As clsMediaTypeSource

        lSource = SelectedSource()
        If Not lSource Is Nothing Then
            lSel = mlst.SelectedIndex
            ' Mirrors CmdMoveUp_Click: the list-box bound and the parent's Count bound must both
            ' allow the step down.
            If lSel + 1 < mlst.Items.Count And lSource.CanMoveDown Then
                lSource.ParentSources.SwapSource(lSource.IndexInParentSources, lSource.IndexInParentSources + 1)
                mlst.Items(lSel) = mlst.Items(lSel + 1)
                mlst.Items(lSel + 1) = lSource
                mlst.SelectedIndex += 1
            End If
        End If
    End Sub

    Friend Sub CmdDelete_Click()
        Dim lSource As clsMediaTypeSource
        Dim lSel As Integer

        lSource = SelectedSource()
        If Not lSource Is Nothing Then
            lSel = mlst.SelectedIndex
            If lSel >= 0 Then

                Select Case lSource.meintSourceType
                    ' The placeholder cannot be removed; only folders and collections reach
                    ' Remove.
                    Case clsMediaTypeSource.menuType.NewSource
                        MsgBoxWithProgramTitle(Ty("Dieser Eintrag kann nicht entfernt werden!§04963§"), MsgBoxStyle.OkOnly)
                    Case clsMediaTypeSource.menuType.Folder, _
                         clsMediaTypeSource.menuType.MediaColl

                        lSource.Remove()
                        ' After removal the list is rebuilt and the same index is selected again,
                        ' so the entry that moved up into that slot becomes current.
                        FillLst()
                        SetLst(mlst, lSel)
                        Lst_SelectedIndexChanged()
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "" when the dialog is not confirmed with OK; every caller treats an empty result as
    ''' a cancel.
    ''' </summary>
    Private Function GetFolder(ByVal vstrSelectedPath As String, ByVal vstrTitle As String) As String
        With gfrmFrame.dlgFolder
            .Description = vstrTitle
            .SelectedPath = vstrSelectedPath
            .ShowNewFolderButton = True
        End With

        If gfrmFrame.dlgFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            GetFolder = gfrmFrame.dlgFolder.SelectedPath
        Else
            GetFolder = ""
        End If
    End Function

    Friend Sub CmdAddFolder_Click(ByVal vUser As clsUser)
        Dim blnSetDestForNew As Boolean
        Dim lSource As clsMediaTypeSource
        Dim lNewSource As clsMediaTypeSource
        Dim strID As String
        Dim strPathSet As String

        lSource = SelectedSource()
        If Not lSource Is Nothing Then

            ' Mit Photo-Samples werden nicht gearbeitet
            If lSource.ParentSources.MedType = genuMT.Pho Then Exit Sub

            ' The dialog starts in the user's media folder for an entry without a path, in the
            ' collection file's folder for a collection, and in the folder itself otherwise.
            If String.IsNullOrEmpty(lSource.mstrSource) Then
                strPathSet = vUser.mstrPathMedia
            ElseIf lSource.meintSourceType = clsMediaTypeSource.menuType.MediaColl Then
                strPathSet = PathOf(lSource.mstrSource)
            Else
                strPathSet = lSource.mstrSource
            End If

            strID = GetFolder(strPathSet, Ty("Ordner hinzufügen§04964§"))
            If String.IsNullOrEmpty(strID) Then Exit Sub

            blnSetDestForNew = False
            If lSource.ParentSources.DestForNewFiles Is Nothing Then
                ' The question is asked only while the media type has no destination for new
                ' files. OkCancel (1) Or AbortRetryIgnore (2) gives 3, the Yes/No/Cancel style,
                ' and DefaultButton2 makes No the default. Cancel abandons the add, while No adds
                ' the folder without making it the destination.
                Select Case MsgBoxNormal(Tx(Ty("Bislang wurde für den Media-Typ '~1' nicht festgelegt, wohin neue Media-Dateien gespeichert werden sollen.§09507§"), _
                                        gMedType(lSource.ParentSources.MedType).Name) & vbCrLf & vbCrLf & _
                                        Ty("Möchten Sie diesen Ordner als Standard-Zielordner für neue Dateien festlegen?§09508§"), _
                                    MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2, _
                                    Ty("Ordner als Standard für neue Dateien verwenden?§09509§"))
                    Case MsgBoxResult.Yes
                        blnSetDestForNew = True
                    Case MsgBoxResult.No
                        ' - nichts
                    Case MsgBoxResult.Cancel
                        Exit Sub
                End Select
            End If

            ' The chosen path goes through AddDirSep before it is stored, as CmdEdit_Click does
            ' for edited folders, so both store folders in the same form.
            AddDirSep(strID)
            lNewSource = lSource.ParentSources.AddSource(clsMediaTypeSource.menuType.Folder, False, strID, blnSetDestForNew)
            mSources.FillLst(mlst)
            ' The list is rebuilt, so the new entry is found again by reference and selected.
            SetLst(mlst, mlst.Items.IndexOf(lNewSource))
            Lst_SelectedIndexChanged()
        End If
    End Sub

    ''' <summary>
    ''' Tells the selection dialog whether this media type already has a destination for new files.
    ''' The dialog's answer about making the chosen collection the destination comes back through
    ''' rblnSetDestForNew.
    ''' </summary>
    Private Function GetColl(ByVal veintMT As genuMT, ByVal vISOLang As clsISOLang, ByVal vblnAllowInstalled As Boolean, ByVal vblnOnlyUserGenerated As Boolean, ByRef rblnSetDestForNew As Boolean) As clsMediaCollInfo
        Dim blnCheckDestForNew As Boolean

        blnCheckDestForNew = False
        If Not mSources Is Nothing Then
            blnCheckDestForNew = Not mSources(veintMT).DestForNewFiles Is Nothing
        End If

        GetColl = frmMediaSelect.CallShow(veintMT, vISOLang, vblnAllowInstalled, vblnOnlyUserGenerated, blnCheckDestForNew, rblnSetDestForNew)
    End Function

    Friend Sub CmdAddColl_Click(ByVal vISOLang As clsISOLang, ByVal vblnAllowInstalled As Boolean, ByVal vblnOnlyUserGenerated As Boolean)
        Dim blnSetDestForNew As Boolean
        Dim strPathSet As String
        Dim lMedCollInfo As clsMediaCollInfo
        Dim lTypeSource As clsMediaTypeSource
        Dim lNewSource As clsMediaTypeSource

        lTypeSource = SelectedSource()
        If lTypeSource Is Nothing Then Exit Sub

        Select Case lTypeSource.meintSourceType
            Case clsMediaTypeSource.menuType.Folder
                strPathSet = lTypeSource.mstrSource
            Case clsMediaTypeSource.menuType.MediaColl
                strPathSet = PathOf(lTypeSource.mstrSource)
            Case Else
                strPathSet = ""
        End Select

        lMedCollInfo = GetColl(lTypeSource.ParentSources.MedType, vISOLang, vblnAllowInstalled, vblnOnlyUserGenerated, blnSetDestForNew)
        ' Nothing from the dialog means it was cancelled, and nothing is added.
        If Not lMedCollInfo Is Nothing Then
            lNewSource = lTypeSource.ParentSources.AddSource(clsMediaTypeSource.menuType.MediaColl, False, lMedCollInfo.mstrPathFile, blnSetDestForNew)
            mSources.FillLst(mlst)
            SetLst(mlst, mlst.Items.IndexOf(lNewSource))
            Lst_SelectedIndexChanged()
        End If
    End Sub

    Friend Sub CmdEdit_Click(ByVal vISOLang As clsISOLang, ByVal vblnAllowInstalled As Boolean, ByVal vblnOnlyUserGenerated As Boolean)
        Dim lSource As clsMediaTypeSource
        Dim lSel As Integer
        Dim strPathSet As String
        Dim blnResult As Boolean

        lSource = SelectedSource()
        strPathSet = ""

        ' Only the path of the existing entry changes; its type, its position and its destination
        ' mark stay as they were.
        If lSource Is Nothing Then Exit Sub

        lSel = mlst.SelectedIndex
        If lSel >= 0 Then
            Select Case lSource.meintSourceType
                Case clsMediaTypeSource.menuType.Folder
                    strPathSet = GetFolder(lSource.mstrSource, Ty("Ordner ändern§04968§"))
                    If Not String.IsNullOrEmpty(strPathSet) Then AddDirSep(strPathSet)

                Case clsMediaTypeSource.menuType.MediaColl
                    Dim lMedCollInfo As clsMediaCollInfo = GetColl(lSource.ParentSources.MedType, vISOLang, vblnAllowInstalled, vblnOnlyUserGenerated, blnResult)
                    If lMedCollInfo Is Nothing Then
                        strPathSet = ""
                    Else
                        strPathSet = lMedCollInfo.mstrPathFile
                    End If

                Case Else
                    strPathSet = ""
            End Select

            ' An empty result, meaning a cancelled dialog or a NewSource entry, leaves the entry
            ' untouched.
            If Not String.IsNullOrEmpty(strPathSet) Then
                lSource.mstrSource = strPathSet
                ' Assigning the same object back to its slot makes the list box redraw it with the
                ' new caption.
                mlst.Items(lSel) = lSource
            End If
        End If
    End Sub

    Friend Sub CmdDestForNew_Click()
        Dim lSource As clsMediaTypeSource
        Dim lSel As Integer

        lSource = SelectedSource()
        If Not lSource Is Nothing Then
            lSel = mlst.SelectedIndex
            If lSel >= 0 Then
                ' Any earlier destination loses the mark. The list is refilled so that the
                ' "Standard-" prefix moves to this entry, and then the same index is reselected.
                lSource.IsDestForNew = True
                FillLst()
                SetLst(mlst, lSel)
            End If
        End If
    End Sub

End Class
