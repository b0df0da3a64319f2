' Maintains the reference table of text keys and media file paths, kept in mRefItem from index 1
' up to mintNRefItem and shown through ShowRefItems. Entries come either from tab-separated text
' files parsed by RefTableAdd or from the names of media files found under the media path for each
' suffix of the current media type. Deleting nulls the selected slots and then compacts the array,
' treating list view row i as mRefItem(i + 1). The destination file box handlers all call
' SetDestFileBase, which keeps the fixed prefix mstrDestFileBase at the front of the box. Two
' comparers order items by key or by folder/file text.
Option Strict On
Option Explicit On

Imports System.Text
Imports System.IO

Partial Friend Class frmMediaCompose
	Inherits System.Windows.Forms.Form
    '*********************************************************************************
    'Purpose:        anlegen von Medien
    '*********************************************************************************

    Public WithEvents cmdMedPathChange As System.Windows.Forms.Button
    Public WithEvents chkFilterTextMin As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterDateMax As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterDateMin As System.Windows.Forms.CheckBox
    Public WithEvents chkFilterTextMax As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Orders reference items by their key text, handing each comparison to one clsCompareInfo
    ''' created for the given language when the comparer is built.
    ''' </summary>
    Private Class clsCompareByKey
        Implements IComparer(Of clsComposeRefItem)

        Friend Const mblnSORT_BY_CPM As Boolean = False
        Private mCompareInfo As clsCompareInfo

        Friend Sub New(ByVal vCurISOLang As clsISOLang)

            MyBase.New()

            mCompareInfo = New clsCompareInfo(vCurISOLang)

        End Sub

        Public Function Compare(ByVal x As clsComposeRefItem, ByVal y As clsComposeRefItem) As Integer Implements IComparer(Of clsComposeRefItem).Compare
            Return mCompareInfo.Compare(x.mstrKey, y.mstrKey)
        End Function

    End Class

    ''' <summary>
    ''' Orders reference items by their folder/file text with StrComp, so the result is -1, 0 or 1,
    ''' and the stored CompareMethod decides between binary and text comparison.
    ''' </summary>
    Private Class clsCompareByFolderFile
        Implements IComparer(Of clsComposeRefItem)

        Private mcmpMethod As CompareMethod

        Friend Sub New(ByVal vcmpMethod As CompareMethod)

            MyBase.New()

            mcmpMethod = vcmpMethod

        End Sub

        Public Function Compare(ByVal x As clsComposeRefItem, ByVal y As clsComposeRefItem) As Integer Implements IComparer(Of clsComposeRefItem).Compare
            Return StrComp(x.mstrFolderFile, y.mstrFolderFile, mcmpMethod)
        End Function

    End Class

    ''' <summary>
    ''' Adds entries from one or more user-chosen text files, collects one message line per file and
    ''' shows them all at the end.
    ''' </summary>
    Private Sub cmdRefTableAddFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefTableAddFile.Click

        Dim strFile As String
        Dim intNFailed As Integer, intNFiles As Integer, intNAdded As Integer

        With gfrmFrame.dlgOpen
            .CheckFileExists = True
            .DefaultExt = ".txt"
            .Filter = Tx("~1 (*.txt)|*.txt|~2 (*.*)|*.*", Ty("Textdateien {{anzeigen}}§07843§"), Ty("Alle Dateien {{anzeigen}}§07844§"))
            .FilterIndex = 0
            .Multiselect = True
            .Title = Ty("Textdatei mit Zuordnungen öffnen§07845§")
        End With

        If gfrmFrame.dlgOpen.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim fs As FileStream = Nothing, sr As StreamReader = Nothing
        Dim astrFile As String()
        Dim strText As String, intAdd As Integer
        Dim strFile1 As String
        Dim msg As New System.Text.StringBuilder

        astrFile = gfrmFrame.dlgOpen.FileNames
        ' Guards against a dialog that returns no file names even though it reported OK.
        If astrFile Is Nothing Then Exit Sub
        If astrFile.Length = 0 Then Exit Sub

        MousePointerHourglass()
        intNFailed = 0
        intNFiles = 0
        For Each strFile In astrFile

            strFile1 = FileOf(strFile)

            ' A missing file is only reported and counts as neither failed nor read, so it does
            ' not affect the summary or the choice of display window.
            If Not FileExists(strFile) Then
                msg.AppendLine(Tx(Ty("Datei '~1' nicht gefunden.§07846§"), strFile1))
            Else
                fs = Nothing
                sr = Nothing
                'lesen der Textdatei
                Try
                    fs = New FileStream( _
                         strFile, _
                         FileMode.Open, _
                         FileAccess.Read, _
                         FileShare.Read)
                    ' Passing True lets the reader pick the encoding from a byte order mark at the
                    ' start of the file.
                    sr = New StreamReader(fs, True)
                    strText = sr.ReadToEnd
                    ' The file is closed before parsing, so it is no longer open while the table
                    ' is changed.
                    SecureClose(sr, fs)
                    intAdd = RefTableAdd(strText)
                    ' RefTableAdd's result is treated as -1 for an empty file, 0 for text without
                    ' any pair, and otherwise as the number of entries appended.
                    Select Case intAdd
                        Case -1
                            'datei leer
                            msg.AppendLine(Tx(Ty("Die Datei '~1' ist leer. Bitte verwenden Sie Textdateien mit dem Format Text<TAB>Dateiname<ENTER>.§07847§"), strFile1))
                            intNFailed += 1
                        Case 0
                            'kein Zuordnungspaar
                            msg.AppendLine(Tx(Ty("Der Text in der Datei '~1' ist leer. Bitte verwenden Sie Textdateien mit dem Format Text<TAB>Dateiname<ENTER>.§07848§"), strFile1))
                            intNFailed += 1
                        Case 1
                            'hinzugefügt
                            msg.AppendLine(Tx(Ty("Die Zuordnungstabelle wurde um 1 Eintrag aus der Datei '~1' erweitert.§07849§"), strFile1))
                            intNAdded += intAdd
                            intNFiles += 1
                        Case Else
                            'hinzugefügt
                            msg.AppendLine(Tx(Ty("Die Zuordnungstabelle wurde um ~1 Einträge aus der Datei '~2' erweitert.§07850§"), CultStr(intAdd, True), strFile1))
                            intNAdded += intAdd
                            intNFiles += 1
                    End Select

                Catch ex As Exception
                    SecureClose(sr, fs)
                    msg.AppendLine(Tx(Ty("Fehler{{error}} beim Öffnen der Datei '~1'.§07851§"), FileOf(strFile)))
                    intNFailed += 1
                End Try
            End If

        Next strFile
        MousePointerDefault()

        ' The total line is added only when more than one file contributed entries.
        If intNFiles > 1 Then
            msg.AppendLine()
            msg.AppendLine(Tx(Ty("Insgesamt konnten ~1 Zuordnungen aus ~2 Dateien eingelesen werden.§07852§"), CultStr(intNAdded, True), CultStr(intNFiles, True)))
        End If

        If intNAdded > 0 Then
            ShowRefItems()
        End If

        ' More than three handled files switch to the scrollable text window, e.g. 2 read plus 2
        ' failed gives 4; three or fewer use a plain message box.
        If intNFailed + intNFiles > 3 Then
            frmMedShow.CallShowText(msg.ToString, Ty("Textdatei zu Zuordnungstabelle ergänzen§07853§"), TriState.False, True, 0, 0)
        Else
            MsgBoxWithProgramTitle(msg.ToString, MsgBoxStyle.OkOnly)
        End If

    End Sub

    ''' <summary>
    ''' Builds entries from the media files of the current media type under the media path,
    ''' optionally including subfolders, and appends them after the existing entries.
    ''' </summary>
    Private Sub cmdRefTableAddFilenames_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefTableAddFilenames.Click

        Dim strFile As String, intNAdded As Integer
        Dim intSuffix As Integer, astrFile As String(), strFileWithSuffix As String, msg As MsgBoxResult
        Dim medTyp As clsMedType
        Dim soOption As System.IO.SearchOption
        Dim strFolder As String, strText As String, strKey As String


        If CurMedType = genuMT.Unknown Then
            UnexpectedCase("")
            Exit Sub
        End If

        If Not MedPathIsValid(True) Then
            SecureSetFocus(cmdMedPathChange)
            Exit Sub
        End If

        msg = MsgBoxNormal( _
                Tx( _
                    Ty("Sollen auch die Unterordner von '~1' nach Media-Dateien durchsucht werden?§07854§"), _
                    txtMedPath.Text), _
                MsgBoxStyle.YesNoCancel, _
                Ty("Zuordnungstabelle aus Dateinamen erstellen§07855§"))

        Select Case msg
            Case MsgBoxResult.No : soOption = SearchOption.TopDirectoryOnly
            Case MsgBoxResult.Yes : soOption = SearchOption.AllDirectories
            ' Cancel leaves the table untouched, while No and Yes pick the search depth.
            Case MsgBoxResult.Cancel : Exit Sub
        End Select

        MousePointerHourglass()
        strFolder = WithDirSep(txtMedPath.Text)
        medTyp = gMedType(CurMedType)
        intNAdded = 0
        ' Suffixes are stored 1-based, so the loop runs from 1 to mintNSuffix and runs one file
        ' search per suffix.
        For intSuffix = 1 To medTyp.mintNSuffix

            strFileWithSuffix = medTyp.mstrSuffix(intSuffix)

            'Medien-Dateien mit gegebenem Suffix suchen
            astrFile = SecureGetFiles( _
                txtMedPath.Text, _
                "*" & strFileWithSuffix, _
                soOption)
            If astrFile Is Nothing OrElse astrFile.Length = 0 Then Continue For

            'die Dateinamen in die Zuordnungstabelle übernehmen
            For Each strFile In astrFile

                ' The key is the file name passed through NoSuffix with the current suffix, then
                ' trimmed, and the text is the path after the folder prefix; with strFolder
                ' "C:\Med\" (length 7), "C:\Med\sub\Haus.wav" gives text "sub\Haus.wav".
                strKey = Trim(NoSuffix(FileOf(strFile), strFileWithSuffix, False))
                strText = Mid(strFile, strFolder.Length + 1)
                mintNRefItem += 1
                ' Index 0 is unused, so the array grows once the count passes its last index; a
                ' length of 11 (indices 0 to 10) and a count of 11 give ReDim to CInt(13.2) = 13,
                ' and CInt(n * 1.2) is never below n for n of 1 or more.
                If mintNRefItem > mRefItem.Length - 1 Then
                    ReDim Preserve mRefItem(CInt(mintNRefItem * 1.2))
                End If
                mRefItem(mintNRefItem) = New clsComposeRefItem(strKey, strText)
                intNAdded += 1

            Next strFile

        Next intSuffix

        ' The list is refreshed even when nothing was found, before the result is reported.
        ShowRefItems()
        MousePointerDefault()

        If intNAdded = 0 Then
            MsgBoxWithProgramTitle( _
                Ty("Im angegebenen Quellordner konnten keine Media-Dateien des eingestellten Media-Typs gefunden werden.§07856§"), _
                MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        MsgBoxWithProgramTitle( _
            Tx(Ty("Die Zuordnungstabelle wurde um ~1 Einträge aus den Dateinamen der Media-Dateien im Ordner '~2' erweitert.§07857§"), _
                CultStr(intNAdded, True), strFolder), _
            MsgBoxStyle.OkOnly)

    End Sub

    ''' <summary>
    ''' On entering the box, only the part after the fixed base is selected, so typing replaces just
    ''' the editable tail; base "Lied_" and text "Lied_01" give start 5 and length 2.
    ''' </summary>
    Private Sub txtDestFile_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtDestFileNew.Enter

        SetDestFileBase()
        If Not String.IsNullOrEmpty(mstrDestFileBase) Then
            txtDestFileNew.SelectionStart = CInt(mstrDestFileBase.Length)
            txtDestFileNew.SelectionLength = CInt(Len(txtDestFileNew.Text) - mstrDestFileBase.Length)
        End If

    End Sub

    Private Sub txtDestFile_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtDestFileNew.KeyUp

        SetDestFileBase()

    End Sub

    Private Sub txtDestFile_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles txtDestFileNew.MouseClick

        SetDestFileBase()

    End Sub

    Private Sub txtDestFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDestFileNew.TextChanged

        SetDestFileBase()

    End Sub

    Private Sub txtDestFile_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtDestFileNew.Validated

        Call SetDestFileBase()

    End Sub

    ''' <summary>
    ''' Keeps the text starting with mstrDestFileBase and keeps the caret and selection out of that
    ''' prefix; it does nothing while the base is Nothing.
    ''' </summary>
    Private Sub SetDestFileBase()

        Dim intLenSel As Integer

        If mstrDestFileBase Is Nothing Then Exit Sub

        ' The first base-length characters are replaced by the base, e.g. base "Lied_" and text
        ' "Lxed_01" become "Lied_" & Mid(text, 6) = "Lied_01"; setting Text raises TextChanged,
        ' which calls back here and then finds the prefix in place.
        If Not StrBeginsWith(txtDestFileNew.Text, mstrDestFileBase, True) Then
            txtDestFileNew.Text = mstrDestFileBase & Mid(txtDestFileNew.Text, CInt(mstrDestFileBase.Length + 1))
        End If

        ' A selection reaching into the prefix is cut at the prefix end and keeps its end point;
        ' start 2, length 5 and a base of length 5 give length Max(2 + 5 - 5, 0) = 2 from position
        ' 5.
        If txtDestFileNew.SelectionStart < mstrDestFileBase.Length Then
            intLenSel = MaxInt(txtDestFileNew.SelectionStart + txtDestFileNew.SelectionLength - CInt(mstrDestFileBase.Length), 0)
            txtDestFileNew.SelectionStart = CInt(mstrDestFileBase.Length)
            txtDestFileNew.SelectionLength = intLenSel
        End If

    End Sub

    ''' <summary>
    ''' Removes the selected rows from the table while keeping the remaining entries in order, then
    ''' tries to restore the scroll position.
    ''' </summary>
    Private Sub cmdRefTableDelEntry_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRefTableDelEntry.Click

        Dim intI As Integer, intIDest As Integer, intIndex As Integer
        Dim intTopIndex As Integer

        If lvwRefTable.SelectedIndices.Count = 0 Then
            MsgBoxWithProgramTitle(Ty("Kein Eintrag markiert.§07858§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        ' The top visible row is remembered so that after the rebuild the view can scroll back
        ' near it.
        intTopIndex = lvwRefTable.TopItem.Index

        ' Beyond 100 selected rows, each row's Selected flag is checked instead of going through
        ' SelectedIndices; both paths null slot row + 1.
        If lvwRefTable.SelectedIndices.Count > 100 Then
            'es sind sehr viele, da macht das Lesen aller Flags Umstände -> Es geht effizienter, wenn jedes einzelne Item abgefragt wird.
            For intI = 0 To mintNRefItem - 1
                If lvwRefTable.Items(intI).Selected Then mRefItem(intI + 1) = Nothing
            Next intI
        Else
            For intI = 0 To lvwRefTable.SelectedIndices.Count - 1
                intIndex = CInt(lvwRefTable.SelectedIndices.Item(intI))
                mRefItem(intIndex + 1) = Nothing
            Next intI
        End If

        'alle leeren Elemente wegschieben und array-Größe nachführen
        intIDest = 0
        ' Stable compaction: each non-empty slot moves down to the next free index and every slot
        ' past it is cleared; with items 1 to 4 and 2 removed, 3 and 4 move to 2 and 3, slot 4
        ' becomes Nothing, and the count becomes 3.
        For intI = 1 To mintNRefItem
            If mRefItem(intI) IsNot Nothing Then
                intIDest += 1
                mRefItem(intIDest) = mRefItem(intI)
            End If
            If intI > intIDest Then mRefItem(intI) = Nothing
        Next
        mintNRefItem = intIDest
        ShowRefItems()

        Try
            If mintNRefItem > 0 Then
                ' The old top row is clamped to the new last row, and any error while restoring it
                ' is ignored.
                lvwRefTable.TopItem = lvwRefTable.Items(MinInt(intTopIndex, mintNRefItem - 1))
            End If
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Returns every filter combo to its first entry and clears all four limit check boxes.
    ''' </summary>
    Private Sub cmdFilterReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFilterReset.Click

        SetCbo(cboFilterText, 0)
        SetChk(chkFilterTextMin, False)
        SetChk(chkFilterTextMax, False)
        SetChk(chkFilterDateMin, False)
        SetChk(chkFilterDateMax, False)
        SetCbo(cboFilterTested, 0)
        SetCbo(cboFilterDeleted, 0)
        SetCbo(cboFilterBookmark, 0)

    End Sub

    ''' <summary>
    ''' Opens a folder picker at the current database path for users with Tools access; the text
    ''' changes only when the dialog returns OK.
    ''' </summary>
    Private Sub cmdDatabasePathChange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDatabasePathChange.Click

        If Not gAccess.Tools Then Exit Sub
        With fbdSource
            .Description = Ty("Hauptordner der Vertonungs-Sammlung:§07383§")
            .SelectedPath = txtDatabasePath.Text
            .ShowNewFolderButton = True
        End With
        If fbdSource.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtDatabasePath.Text = fbdSource.SelectedPath
        End If

    End Sub

    Private Sub lstSourceVF_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles lstSourceVF.Layout

    End Sub

    Private Sub lstSourceMedColl_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles lstSourceMedColl.Layout

    End Sub

    Private Sub lstIgnore_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles lstIgnore.Layout

    End Sub

    ''' <summary>
    ''' -1 marks an unknown choice, and the other values are consecutive from 0.
    ''' </summary>
    Friend Enum menuConvertAudioFormat
        Unknown = -1
        OnlyWav = 0
        MP3AndWav = 1
    End Enum

    Friend Enum menuFilter
        Unknown = -1
        All = 0
        AllTWords = 1
        AllTSents = 2
        AllCorrections = 3
        VF = 4
    End Enum

    ''' <summary>
    ''' None = -1 stands for no source, and the other sources are numbered consecutively from 0.
    ''' </summary>
    Friend Enum menuSource
        None = -1
        VF = 0
        RefTable = 1
        MedColl = 2
        Database_MP3 = 3
        Database_PCM_normalized = 4
        Database_PCM_raw = 5
    End Enum

End Class

''' <summary>
''' Holds one table entry: the key text and the folder/file text of the media it is matched to.
''' </summary>
Friend Class clsComposeRefItem

    Friend mstrKey As String
    Friend mstrFolderFile As String

    Friend Sub New(ByVal vstrKey As String, ByVal vstrFolderFile As String)

        mstrKey = vstrKey
        mstrFolderFile = vstrFolderFile

    End Sub

    ''' <summary>
    ''' The key becomes the first column and the folder/file text the second column of the list view
    ''' row.
    ''' </summary>
    Friend Function ToListViewItem() As ListViewItem

        Return New ListViewItem(New String() {mstrKey, mstrFolderFile})

    End Function

    ''' <summary>
    ''' Clears both fields to empty strings, not to Nothing, so later string calls still get a
    ''' value.
    ''' </summary>
    Friend Sub Clear()

        mstrKey = ""
        mstrFolderFile = ""

    End Sub

End Class
