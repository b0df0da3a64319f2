''' <summary>
''' Groups an optional path text box, a folder-picker button and a file list box, and lists the
''' files that match a pattern in the chosen folder. A path change goes from the button to the
''' shared folder dialog, then into the text box text. The text box's TextChanged event calls
''' Refresh, which fills the list through FillLstWithFiles. Without a text box, the path is kept in
''' a field and the Path setter refreshes directly. Callers read and step through the selection with
''' the file properties and the move functions. Enabled and Visible apply to each control that was
''' supplied.
''' </summary>
Friend Class clsFileListBox
    Private mstrPath As String
    Private WithEvents mtxtPath As TextBox
    Private WithEvents mcmdChangePath As Button
    Private WithEvents mlstFile As ListBox
    Private mstrPattern As String
    Private mblnShowNewFolderButton As Boolean
    Private mblnTxtEnabled As Boolean

    ''' <summary>
    ''' Any of the three controls may be Nothing, and handlers are attached only to the ones
    ''' supplied.
    ''' </summary>
    Friend Sub New(ByVal vtxtPath As TextBox, ByVal vcmdChangePath As Button, ByVal vlstFile As ListBox, _
            Optional ByVal vstrPattern As String = "*.*", Optional ByVal vblnShowNewFolderButton As Boolean = True)
        mtxtPath = vtxtPath
        mcmdChangePath = vcmdChangePath
        mlstFile = vlstFile
        mstrPattern = vstrPattern
        mblnShowNewFolderButton = vblnShowNewFolderButton

        If Not mcmdChangePath Is Nothing Then AddHandler mcmdChangePath.Click, New System.EventHandler(AddressOf mcmdChangePath_Click)
        If Not mtxtPath Is Nothing Then
            AddHandler mtxtPath.TextChanged, New System.EventHandler(AddressOf mtxtPath_TextChanged)
            ' The text box's enabled state at construction is kept, so the Enabled property can
            ' never switch on a box that started disabled.
            mblnTxtEnabled = mtxtPath.Enabled
        End If
    End Sub

    ''' <summary>
    ''' Opens the shared folder dialog on the current path. A confirmed choice is written into the
    ''' text box, and its TextChanged event then refreshes the list.
    ''' </summary>
    Private Sub mcmdChangePath_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        With gfrmFrame.dlgFolder
            .SelectedPath = mtxtPath.Text
            .ShowNewFolderButton = mblnShowNewFolderButton
        End With
        If gfrmFrame.dlgFolder.ShowDialog = DialogResult.OK Then
            mtxtPath.Text = gfrmFrame.dlgFolder.SelectedPath
        End If
    End Sub

    Private Sub mtxtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Refresh()
    End Sub

    Friend Sub Refresh()
        If Not mlstFile Is Nothing Then FillLstWithFiles(mlstFile, Path, mstrPattern)
    End Sub

    ''' <summary>
    ''' Without a text box the path is held in mstrPath, and the setter refreshes the list itself
    ''' because no TextChanged event will do it.
    ''' </summary>
    Friend Property Path() As String
        Get
            If mtxtPath Is Nothing Then
                Path = mstrPath
            Else
                Path = mtxtPath.Text
            End If
        End Get
        Set(ByVal Value As String)
            If mtxtPath Is Nothing Then
                mstrPath = Value
                Refresh()
            Else
                mtxtPath.Text = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty string when there is no list or nothing is selected.
    ''' </summary>
    Friend ReadOnly Property FileName() As String
        Get
            If mlstFile Is Nothing Then
                FileName = ""
            ElseIf mlstFile.SelectedItem Is Nothing Then
                FileName = ""
            Else
                FileName = mlstFile.SelectedItem.ToString
            End If
        End Get
    End Property

    Friend ReadOnly Property PathFile() As String
        Get
            PathFile = modCommonFile.PathAndFile(Path, FileName)
        End Get
    End Property

    Friend ReadOnly Property FileSelected() As Boolean
        Get
            FileSelected = Not mlstFile Is Nothing AndAlso Not mlstFile.SelectedItem Is Nothing
        End Get
    End Property

    ''' <summary>
    ''' Advances the selection by one item. With nothing selected, SelectedIndex is -1, so the first
    ''' call selects item 0. With 3 items at index 2, 2 + 1 &gt;= 3, so the selection stays put and
    ''' False is returned.
    ''' </summary>
    Friend Function MoveNext() As Boolean
        If mlstFile Is Nothing OrElse mlstFile.SelectedIndex + 1 >= mlstFile.Items.Count Then
            MoveNext = False
        Else
            mlstFile.SelectedIndex += 1
            MoveNext = True
        End If
    End Function

    ''' <summary>
    ''' Returns False by default when there is no list or the list is empty.
    ''' </summary>
    Friend Function MoveFirst() As Boolean
        If mlstFile Is Nothing Then
        ElseIf mlstFile.Items.Count <= 0 Then
        Else
            mlstFile.SelectedIndex = 0
            MoveFirst = True
        End If
    End Function

    Friend WriteOnly Property Enabled() As Boolean
        Set(ByVal Value As Boolean)
            If Not mtxtPath Is Nothing Then mtxtPath.Enabled = Value And mblnTxtEnabled
            If Not mcmdChangePath Is Nothing Then mcmdChangePath.Enabled = Value
            If Not mlstFile Is Nothing Then mlstFile.Enabled = Value
        End Set
    End Property

    Friend WriteOnly Property Visible() As Boolean
        Set(ByVal Value As Boolean)
            If Not mtxtPath Is Nothing Then mtxtPath.Visible = Value
            If Not mcmdChangePath Is Nothing Then mcmdChangePath.Visible = Value
            If Not mlstFile Is Nothing Then mlstFile.Visible = Value
        End Set
    End Property

    Friend Property Pattern() As String
        Get
            Pattern = mstrPattern
        End Get
        Set(ByVal Value As String)
            ' Re-lists the files only when the pattern actually changes.
            If mstrPattern <> Value Then
                mstrPattern = Value
                Refresh()
            End If
        End Set
    End Property
End Class
