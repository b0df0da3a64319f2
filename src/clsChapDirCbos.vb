''' <summary>
''' Keeps four combo boxes as the levels of a chapter directory: Refresh gives each box the same
''' item list, SetContent selects items from a bracketed string, and GetContent turns the selections
''' back into such a string. The other two methods find items by their position in that list, so
''' Refresh must run first. The list holds a placeholder at index 0, then the sorted names, then a
''' separator when there are names, then the group entries. GetContent takes the groups to be the
''' last clsChapDirGroup.intNGroup items.
''' </summary>
Friend Class clsChapDirCbos
    
    Friend cbo(3) As System.Windows.Forms.ComboBox
    Friend Const mintN_CBO As Integer = 4
    
    Friend Sub New(ByVal cbo0 As System.Windows.Forms.ComboBox, ByVal cbo1 As System.Windows.Forms.ComboBox, ByVal cbo2 As System.Windows.Forms.ComboBox, ByVal cbo3 As System.Windows.Forms.ComboBox)
        '
        cbo(0) = cbo0
        cbo(1) = cbo1
        cbo(2) = cbo2
        cbo(3) = cbo3
    End Sub
    
    Friend Sub Refresh(ByVal vVF As clsVF)
        'Community Version: keine Gruppen!!!
        Dim blnCommunityVersion As Boolean
        Dim i As Integer
        Dim vbCol As DataColumn
        Dim j As Integer
        Dim vbFT As genuFT
        Dim strZwischen As String
        Dim intI As Integer
        Dim intN As Integer
        Dim shoLevel As Short
        Dim MAXN_COL As Integer
        Dim strArCol() As String = Nothing

        blnCommunityVersion = Not vVF.TableExists(clsChapDirGroup.strGroupPre1Table)
        Const strTrenn As String = "-----------"
        '
        For shoLevel = 0 To mintN_CBO - 1
            cbo(shoLevel).Items.Clear()
            ' Index 0 is the empty choice, labelled with the one-based level; a selected index
            ' below 1 means no level.
            cbo(shoLevel).Items.Add(Tx(Ty("(~1.Verzeichnisebene)§04299§"), New String() {CultStr(shoLevel + 1)}))
        Next
        '
        intN = 0
        For Each vbCol In vVF.mdtabVoc.Columns
            '
            vbFT = vVF.GetFieldType(vbCol)
            strZwischen = ""
            Select Case vbFT
            Case genuFT.SelRef
                ' A reference column lists the table it points to, while selection columns are
                ' listed only when a table of their own name exists.
                strZwischen = clsVF.TableOfIDRefColumn(vbCol.ColumnName)
            Case genuFT.SelNum, genuFT.SelText, genuFT.SelAttr
                If vVF.TableExists(vbCol.ColumnName) Then
                    strZwischen = vbCol.ColumnName
                End If
            Case Else
                'ign.
            End Select
            'strZwischen als String-Zwischenspeicher für die verschiedenen Aufgaben
            '
            If strZwischen <> vbNullString Then
                intN = intN + 1
                ' The array is filled from index 1 and grown ten slots ahead: the first name makes
                ' MAXN_COL 11, and the twelfth makes it 22.
                If intN > MAXN_COL Then
                    MAXN_COL = intN + 10
                    ReDim Preserve strArCol(MAXN_COL)
                End If
                strArCol(intN) = strZwischen
            End If
        Next vbCol
        '
        If intN > 0 Then
            clsSort(Of String).Sort(strArCol, 1, intN, New clsSortCompareString(CompareMethod.Binary), Nothing, 0.0, 100.0)
            For shoLevel = 0 To mintN_CBO - 1
                For j = 1 To intN
                    cbo(shoLevel).Items.Add(strArCol(j))
                Next j
            Next shoLevel
        End If
        '
        For shoLevel = 0 To mintN_CBO - 1
            ' The separator follows the names only when there are any, and GetContent reads its
            ' position as group offset 0.
            If cbo(shoLevel).Items.Count > 1 Then _
                cbo(shoLevel).Items.Add(strTrenn)
            clsChapDirGroup.GroupListToCbo(cbo(shoLevel), blnCommunityVersion)
        Next shoLevel
    End Sub
    
    ''' <summary>
    ''' For example "{Voc.[Word]}{Voc.[Unit]}" yields "Word", leaves "}{Voc.[Unit]}", then yields
    ''' "Unit"; when both are listed, boxes 0 and 1 take them and boxes 2 and 3 are reset to index
    ''' 0.
    ''' </summary>
    Friend Sub SetContent(ByVal vstrSetChapDir As String, ByVal vVF As clsVF, ByVal vWinOpt As clsWinOpt)
        Dim blnCommunityVersion As Boolean
        Dim i As Integer
        Dim j As Integer
        Dim intDir As Integer
        Dim intI1 As Integer
        Dim intI2 As Integer
        Dim strDir As String
        '
        blnCommunityVersion = Not vVF.TableExists(clsChapDirGroup.strGroupPre1Table)
        intDir = 0
        Do
            intI1 = InStr(vstrSetChapDir, "[")
            intI2 = InStr(vstrSetChapDir, "]")
            If intI2 = 0 Then Exit Do
            strDir = Mid(vstrSetChapDir, intI1 + 1, intI2 - intI1 - 1)
            vstrSetChapDir = Mid(vstrSetChapDir, intI2 + 1)
            '
            If String.IsNullOrEmpty(strDir) Then
                '
                '
            Else
                ' A piece such as "*Group-5", as written by GetContent, becomes the group's
                ' display name so that it can be found in the list.
                If StrBeginsWith(strDir, "*Group-", True) Then
                    strDir = clsChapDirGroup.GroupName(blnCommunityVersion, Mid(strDir, "*Group-".Length + 1))
                ElseIf clsVF.IsIDRefColumn(strDir) Then
                    'id/ref-col
                    GoTo CONTINUE_DO
                End If
                '
                j = CboIndexOf(cbo(0), strDir, True)
                ' All boxes hold the same list, so an index found in box 0 fits box intDir; a
                ' piece with no match uses up no level.
                If j >= 0 Then
                    SetCbo(cbo(intDir), j)
                    cbo(intDir).Visible = True
                    intDir = intDir + 1
                    If intDir >= mintN_CBO Then Exit Do
                End If
            End If
CONTINUE_DO:
        Loop
        '
        For i = intDir To mintN_CBO - 1
            ' Unfilled levels fall back to the placeholder but keep their current visibility.
            SetCbo(cbo(i), 0)
        Next
    End Sub
    
    ''' <summary>
    ''' Unselected and separator choices are first reset to the placeholder.
    ''' </summary>
    Friend Function GetContent(ByVal vVF As clsVF) As String
        Dim i As Integer
        Dim intGroup As Integer
        Dim intJ As Integer
        Dim strGetChapDir As String
        Dim strWord As String
        Dim strFld As String
        '
        For i = 0 To mintN_CBO - 1
            If cbo(i).SelectedIndex = -1 Then SetCbo(cbo(i), 0)
            ' Offset 0 is the separator, positive offsets number the groups from 1, and negative
            ' ones are names or the placeholder.
            Select Case cbo(i).SelectedIndex - (cbo(i).Items.Count - clsChapDirGroup.intNGroup - 1)
            Case 0 'leeres Array, nicht sichtbar
                SetCbo(cbo(i), 0)
            Case Is > 0 'Gruppe
                If i < (mintN_CBO - 1) Then
                End If
            Case Else
            End Select
        Next i

        '
        For i = 2 To 0 Step -1
            ' Closes gaps from level 2 down, so that indices 3, 0, 5, 0 become 3, 5, 0, 0.
            If cbo(i).SelectedIndex < 1 Then
                For intJ = i To 2
                    SetCbo(cbo(intJ), cbo(intJ + 1).SelectedIndex)
                Next intJ
                SetCbo(cbo(mintN_CBO - 1), 0)
            End If
        Next i
        '
        'verhindern, dass gewählte Select-die-Ebene-Ebene übergangen wird
        If cbo(0).SelectedIndex = 0 Then
            SetCbo(cbo(0), cbo(0).Items.Count - clsChapDirGroup.intNGroup - 1 + clsChapDirGroup.DefaultGroup)
        End If
        '
        strGetChapDir = ""
        For i = 0 To mintN_CBO - 1
            If cbo(i).SelectedIndex > 0 Then
                intGroup = cbo(i).SelectedIndex - (cbo(i).Items.Count - clsChapDirGroup.intNGroup - 1)
                Select Case intGroup
                Case 0
                    'leeres Array
                Case Is > 0
                    'Gruppe
                    strWord = "[*Group-" & DataStr(clsChapDirGroup.intGroupSize(intGroup)) & "]"
                    strGetChapDir = strGetChapDir & strWord
                Case Is < 0
                    strWord = cbo(i).Text
                    ' A column is written as "{Voc.[name]}" when the vocabulary has that column,
                    ' else as "{name.[name]}"; if the same column is chosen again on a later
                    ' level, it is left out.
                    strWord = "{" & IIfStr(vVF.VocColumnExists(strWord), "Voc", strWord) & ".[" & strWord & "]}"
                    If InStr(strGetChapDir, strWord) = 0 Then
                        strGetChapDir = strGetChapDir & strWord
                    End If
                End Select
            End If
        Next i
        '
        Return strGetChapDir
    End Function
End Class
