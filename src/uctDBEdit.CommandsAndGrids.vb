Partial Friend Class uctDBEdit
    Inherits System.Windows.Forms.UserControl

    Private Const msngDISPLAY_SIZE_FAC_MIN As Single = 0.2 'Verkleinerungsfaktor der Anzeigeschriftgrößen.

#Region "  mRtfVok, Funktionen"

    'Damit beim Drücken der Enter-Taste in Bereichen, wo mehrere Rtf-Boxen eine Zeile bilden, die Volltextprüfung erfolgt.
    'ACHTUNG: Der eigentliche Aufruf der Funktion RtfVokKeyPressOrUpFoc erfolgt meistens erst bei LostFocus.
    Private Sub RtfVokKeyPressOrUp(ByVal vCurEntry As clsCurEntry)
        ' Without a focus, no panel is checked. Otherwise the panel for the focused part and
        ' section (words or phrases) checks the focused box.
        If vCurEntry.Focus Is Nothing Then
            Exit Sub
        Else
            Select Case vCurEntry.Focus.Type
                Case clsCurFocus.menuType.Wrd
                    mPanelWrd(vCurEntry.Part).RtfVokKeyPressOrUp(vCurEntry.FocusedRtf)
                Case clsCurFocus.menuType.Phr
                    mPanelPhr(vCurEntry.Part).RtfVokKeyPressOrUp(vCurEntry.FocusedRtf)
                Case Else
                    UnexpectedCase("")
            End Select
        End If
    End Sub
#End Region '  mRtfVok, Funktionen

#Region "  Edit"
#Region "    cmd..."

    Private Sub cmdAddGap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddGap.Click
        Dim intDefStyInd As Integer 'Index für aktuelle Zeichenformatierung angehängte Lücke.
        Dim vCurEntry As clsCurEntry

        'Zeichenanfang und -länge bestimmen. Dazu Markierung lesen. Keine Markierung: Absatz wird umgewandelt.
        vCurEntry = clsCurEntry.mFocEntry
        ' Without a focused entry or a current line there is nothing to turn into a gap.
        If vCurEntry Is Nothing OrElse vCurEntry.Focus.CurLin Is Nothing Then
            MsgBoxWithProgramTitle(Ty("Bitte markieren Sie zunächst einen Text, den Sie in eine Lücke umwandeln möchten!§00710§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Fehler zurückweisen
        If Not vCurEntry.Focus.IsOnWrdOrPhr Then
            MsgBoxWithProgramTitle(Ty("Lücken können nur in den Hauptteil des V+eintrags einfügt werden, nicht in die Zusatzinformationen oder Media-Verweise!§00711§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Zeichenformatierung vorgeben: Entweder die des danachfolgenden Leerzeichens oder aus Optionen.
        intDefStyInd = Me.cboStyle.SelectedIndex
        ' SelectedIndex is -1 when no style is chosen. The style at the cursor is then used.
        If intDefStyInd < 0 Then intDefStyInd = vCurEntry.FocusDefStyInd

        'Lücke einfügen
        vCurEntry.CreateGap(intDefStyInd)

        'Anschließend ggf. letzte Rtf-Box mit Volltextprüfung testen.
        RtfVokKeyPressOrUp(vCurEntry)
    End Sub

    Private Sub cmdDeleteEntry_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteEntry.Click
        Try
            FocusSetAway()

            'Sicherstellen, daß genug Vokabeln enthalten sind
            mVF.CalcNVoc()
            gStatus.Show(mAct, gUser)
            ' Deleting is refused when fewer than two entries exist, so a file always keeps at
            ' least one entry. The count is refreshed first so the check sees the current table.
            If mVF.mintNVoc < 2 Then
                MsgBoxWithProgramTitle(Ty("V+dateien müssen mindestens einen V+eintrag enthalten!§00712§"), MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            ' With nothing selected, or if the current ID is not in the table, the handler ends
            ' without asking.
            If CurVocCount = 0 Then Exit Sub
            Dim intVocID As Integer = CurVocID
            Dim drvVocView As DataRow = mVF.mdtabVoc.Rows.Find(intVocID)
            If drvVocView Is Nothing Then Exit Sub

            'Sicherheitsabfrage
            If MsgBoxNormal(Ty("Möchten Sie diesen V+eintrag unwiderruflich löschen?§00713§"), MsgBoxStyle.DefaultButton2 Or MsgBoxStyle.YesNoCancel, Ty("V+eintrag löschen§00714§")) <> MsgBoxResult.Yes Then Exit Sub

            'Die aktuelle Spalte und die Anzahl verfügbarer Zeilen sichern.
            Dim intCurVocPos As Integer = CurVocPos
            Dim intColInd As Integer
            If dgvVoc.CurrentCell IsNot Nothing Then
                intColInd = dgvVoc.CurrentCell.ColumnIndex
            Else
                intColInd = 0
            End If

            mVF.mdtabVoc.Rows.Remove(drvVocView)

            'Kontrolltafel ändern
            mVF.CalcNVoc()
            ' The deleted entry may have held the highest ID, so the maximum is recomputed.
            mVF.CalcVocIDMax()
            mVF.IndexDateTimeSet()
            ' The entry must leave the selection before the row count is set. Otherwise the grid
            ' would still ask for the deleted entry's values.
            mSelection.Remove(intVocID)

            ' One grid row per selected entry, plus the placeholder row for a new entry.
            clsMonoProblem.DGV_RowCount_set(Me.dgvVoc, mSelection.Count + 1)
            gStatus.Show(mAct, gUser)

            'Nach dem Aktualisieren die ehemalige Spalte und Anzahl der verfügbaren Zeilen wieder einsetzen. So bleibt man von vorn in der Kolonne.
            DgvSet(Me.dgvVoc, intCurVocPos, intColInd, True)
            SetVsbNumMinMaxLarge()
            ShowCurVoc(False, True, Nothing, 0) 'Cursor in Vokabelliste IMMER auf die erste sichtbare Zeile setzen.
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdRemoveLine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveLine.Click
        Dim blnError As Boolean

        FocusSetAway()

        blnError = False

        Dim vCurEntry As clsCurEntry = clsCurEntry.mFocEntry
        If vCurEntry Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If
        Dim vCurVEntry As clsVEntry = vCurEntry.VEntry
        Dim mPart As Integer = clsCurEntry.mintFocPart

        Select Case vCurEntry.Focus.Type
            Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.Wrd, clsCurFocus.menuType.PhrSep, clsCurFocus.menuType.Phr
                Dim vVLin As clsVLin = vCurEntry.Focus.CurLin
                If vVLin Is Nothing Then
                    blnError = True
                    Exit Select
                End If

                Dim intIndexInEntry As Integer = vVLin.IndexInEntry
                ' With blank input lines enabled, the last line of the word part (mintNWrd - 1)
                ' and the last line of the entry (mintNVLin - 1) are the empty input lines.
                ' Neither may be deleted.
                If vCurVEntry.mblnBlankLines And (intIndexInEntry = vCurVEntry.mintNWrd - 1 Or intIndexInEntry = vCurVEntry.mintNVLin - 1) Then
                    MsgBoxWithProgramTitle(Ty("Diese Zeile kann nicht gelöscht werden: Sie dient als Eingabezeile für weitere Stichwörter bzw. Sätze.§00715§") & _
                                           " " & Ty("Die Option 'Eingabemodus' bestimmt, ob solche Eingabezeilen angezeigt werden sollen.§00716§"), MsgBoxStyle.OkOnly)
                    vCurEntry.SetFocus(vVLin, False, True)
                    Exit Sub
                End If

                ' After deleting, the additions and media lists are rebuilt from the changed entry
                ' before it is saved and redrawn. The views would otherwise keep elements of the
                ' removed line.
                vCurEntry.DeleteVokLine(vVLin, True)

                vCurEntry.CreateAddsList(True)
                vCurEntry.CreateMedsList(True)
                SaveEntry(mPart)
                RefreshView()

            Case clsCurFocus.menuType.AddSep, clsCurFocus.menuType.Add
                Dim vAddElem As clsVAddElem = vCurEntry.Focus.CurAddElem
                If vAddElem Is Nothing Then
                    blnError = True
                    Exit Select
                End If

                Dim vAddType As clsVAddType = vAddElem.ParentAddType
                Dim intIndexInType As Integer = vAddElem.IndexInType

                ' With blank input lines enabled, the last element of each addition type is its
                ' input line and is kept.
                If vCurVEntry.mblnBlankLines And intIndexInType = vAddType.mintNElem - 1 Then
                    MsgBoxWithProgramTitle(Ty("Diese Zeile kann nicht gelöscht werden: Sie dient als Eingabezeile für weitere Zusatzinformationen zum V+eintrag.§00717§") & _
                                           " " & Ty("Die Option 'Eingabemodus' bestimmt, ob solche Eingabezeilen angezeigt werden sollen.§00718§"), MsgBoxStyle.OkOnly)
                    vCurEntry.SetFocus(vAddElem, False, True)
                    Exit Sub
                End If

                vCurEntry.DeleteAddElem(vAddElem, True)
                vCurEntry.CreateAddsList(True)
                vCurEntry.CreateMedsList(True)
                SaveEntry(mPart)
                RefreshView()

            ' Media lines and unknown focus types cannot be removed here and only give an error
            ' sound.
            Case Else   'inkl. Medien
                blnError = True

        End Select

        If blnError Then
            clsAudio.PlayErrorSound()
        End If
    End Sub

    Private Sub cmdRemoveGap_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveGap.Click
        Dim intDefStyInd As Integer 'Index für aktuelle Zeichenformatierung der letzten Stufe des Ranges.
        Dim vCurEntry As clsCurEntry

        'Zeichenanfang und -länge bestimmen.
        vCurEntry = clsCurEntry.mFocEntry
        ' Without a focused entry or a current line there is no gap to remove.
        If vCurEntry Is Nothing OrElse vCurEntry.Focus.CurLin Is Nothing Then
            MsgBoxWithProgramTitle(Ty("Bitte setzen Sie den Cursor zunächst in die Lücke, die Sie löschen möchten!§00719§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Fehler zurückweisen
        If Not vCurEntry.Focus.IsOnWrdOrPhr Then
            MsgBoxWithProgramTitle(Ty("Lücken können nur im Hauptteil des V+eintrags eingefügt oder gelöscht werden, nicht in den Zusatzinformationen oder Media-Verweisen!§00720§"), MsgBoxStyle.OkOnly)
            Exit Sub
        End If

        'Zeichenformatierung vorgeben: Entweder die des danachfolgenden Leerzeichens oder aus Optionen.
        intDefStyInd = Me.cboStyle.SelectedIndex
        ' SelectedIndex is -1 when no style is chosen. The style at the cursor is then used.
        If intDefStyInd < 0 Then intDefStyInd = vCurEntry.FocusDefStyInd

        'Lücke entfernen
        vCurEntry.RemoveGap(intDefStyInd)

        'Anschließend ggf. letzte Rtf-Box mit Volltextprüfung testen.
        RtfVokKeyPressOrUp(vCurEntry)
    End Sub

    Private Sub cmdChange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        'Anonyme Funktion.
        mmuChange_Click(Me.mmuChange, New System.EventArgs)
    End Sub

    Private Sub cmdDict_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDict.Click
        'Anonyme Funktion.
        gfrmFrame.mmuExtraDict_Click(gfrmFrame.mmuExtraDict, New System.EventArgs)
    End Sub

    Private Sub cmdFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFilter.Click
        'Anonyme Funktion.

        'Neuen Filter
        mmuFilter_Click(Me.mmuFilter, New System.EventArgs)
    End Sub

    Private Sub cmdSettings_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSettings.Click
        OptionsGet()
        frmDBEditOpt.CallShow()

        '18.6.07: Seit dem statischen Forms-Modul werden die Formen nicht mehr beendet, und Activate bleibt aus. Also muß man explizit aktivieren.
        ActivateForm(True)
    End Sub

    Private Sub cmdSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSort.Click
        'Anonyme Funktion.
        mmuSort_Click(Me.mmuSort, New System.EventArgs)
    End Sub

    Private Sub cmdView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdView.Click
        'Anonyme Funktion.
        mmuView_Click(Me.mmuView, New System.EventArgs)
    End Sub

    Friend Sub cmdOK_Click()
        'Anonyme Funktion.
        mmuOK_Click(Nothing, Nothing)
    End Sub

    Private Sub cmdDisplayLarger_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDisplayLarger.Click, mmuInputDisplayLarger.Click
        ' Each step multiplies or divides by 1.2. Growing is allowed while the factor is below 5,
        ' so the largest factor reached is just under 6 (for example 4.98 * 1.2 ≈ 5.97). Likewise
        ' the factor can end one step below msngDISPLAY_SIZE_FAC_MIN, at about 0.167.
        If msngDisplaySizeFac < msngDISPLAY_SIZE_FAC_MAX Then
            FocusSetAway()
            SetDisplaySizeFac(msngDisplaySizeFac * 1.2)
        Else
            clsAudio.PlayErrorSound()
        End If
    End Sub

    ''' <summary>
    ''' Resets the factor to 1, whatever the current size.
    ''' </summary>
    Private Sub cmdDisplayNormal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDisplayNormal.Click, mmuInputDisplayStandard.Click
        FocusSetAway()
        SetDisplaySizeFac(1)
    End Sub

    Private Sub cmdDisplaySmaller_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDisplaySmaller.Click, mmuInputDisplaySmaller.Click
        If msngDisplaySizeFac > msngDISPLAY_SIZE_FAC_MIN Then
            FocusSetAway()
            SetDisplaySizeFac(msngDisplaySizeFac / 1.2)
        Else
            clsAudio.PlayErrorSound()
        End If
    End Sub

    Private Sub cmdInfoTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdInfoTable.Click
        mmuEditInsertTable_Click(Nothing, Nothing)
    End Sub
#End Region '    cmd...

    Private Sub mmuEditInsertTable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuEditInsertTable.Click
        Dim intIndEndCur As Integer 'Index der aktuellen Zeile am Ende der Befehle
        Dim intPart As Integer 'Aktueller V+teil (kann keine Phase sein, da die Kontextmenübefehle für Phasen ausgeblendet sind).
        Dim vCurEntry As clsCurEntry 'Aktueller V+eintrag; Abkürzung für clsCurEntry.mFocEntry
        Dim vDBTableOpt As clsDBTableOpt 'Gewünschte Tabellenoptionen
        Dim vCurVEntry As clsVEntry 'Aktueller V+eintrag; Abkürzung für clsCurEntry.mFocEntry.VEntry
        Dim vCurVLin As clsVLin 'Aktuelle V+zeile
        Dim strMsg As String 'Mitteilung in Meldungsfenstern

        'Gehört auch zum Beenden des Bearbeitungszustands.
        FocusSetAway()

        'Aktuelle Zeile lesen
        intPart = clsCurEntry.mintFocPart
        vCurEntry = clsCurEntry.mFocEntry
        If vCurEntry Is Nothing Then clsAudio.PlayErrorSound() : Exit Sub
        vCurVEntry = vCurEntry.VEntry
        vCurVLin = vCurEntry.Focus.CurLin

        'Fehler abweisen
        If vCurVLin Is Nothing Then
            clsAudio.PlayErrorSound()
            Exit Sub
        End If

        'Eine Tabelle als Zusatz einfügen
        Select Case vCurEntry.Focus.Type
            Case clsCurFocus.menuType.WrdSep, clsCurFocus.menuType.Wrd
                'Ok
            Case clsCurFocus.menuType.PhrSep, clsCurFocus.menuType.Phr
                strMsg = Ty("Im Satz-Teil eines V+eintrags können keine Tabellen eingefügt werden.§08222§")
                strMsg &= vbNewLine & vbNewLine & Ty("Bitte setzen Sie den Cursor in eine Eingabezeile im V+{{keyword}}-Teil und rufen Sie die Funktion erneut auf.§08223§")
                MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
                vCurEntry.SetFocus(vCurVLin, False, True)
                Exit Sub
            Case clsCurFocus.menuType.AddSep, clsCurFocus.menuType.Add
                strMsg = Ty("In den Zusatzinformationen eines V+eintrags können keine Tabellen eingefügt werden.§08224§")
                strMsg &= vbNewLine & vbNewLine & Ty("Bitte setzen Sie den Cursor in eine Eingabezeile im V+{{keyword}}-Teil und rufen Sie die Funktion erneut auf.§08225§")
                MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
                vCurEntry.SetFocus(vCurVLin, False, True)
                Exit Sub
            Case Else
                clsAudio.PlayErrorSound()
                Exit Sub
        End Select

        ' Insertion is refused inside a table row: here the line's separator and the previous
        ' line's separator both contain [tab], and the line does not start a new paragraph with
        ' [par]. The first line, and the line at index mintNWrd, are always allowed.
        If vCurVLin.IndexInEntry <> vCurVLin.ParentEntry.mintNWrd AndAlso vCurVLin.IndexInEntry <> 0 AndAlso _
                InStr(vCurVLin.mstrSepText, "[tab]") <> 0 AndAlso Not StrBeginsWith(vCurVLin.mstrSepText, "[par]", True) AndAlso _
                vCurVLin.PreviousVLin IsNot Nothing AndAlso InStr(vCurVLin.PreviousVLin.mstrSepText, "[tab]") <> 0 Then
            MsgBoxWithProgramTitle(Ty("An dieser Stelle kann keine Tabelle eingefügt werden. Bitte setzen Sie den Cursor in eine andere Eingabezeile außerhalb der bestehenden Tabelle bzw. an den Anfang einer Tabellenzeile!§08226§"), MsgBoxStyle.OkOnly)
            vCurEntry.SetFocus(vCurVLin, False, True)
            Exit Sub

        End If

        ' A result of Nothing means the dialog was cancelled. The focus then returns to the line
        ' it came from.
        vDBTableOpt = frmDBTable.CallShow(mVF)
        If vDBTableOpt Is Nothing Then
            'Abgebrochen. Dialogfenster Zusatz-Tabelle eingeben ist geschlossen.
            vCurEntry.SetFocus(vCurVLin, False, True)
            Exit Sub
        End If

        'Tabelle als Zusatz einfügen
        'Ruft intern Me.Write() auf, das VLin aktualisiert.
        intIndEndCur = vCurVLin.IndexInEntry
        vDBTableOpt.ToVEntry(vCurVEntry, intIndEndCur)
        vCurEntry.SetFocus(vCurVEntry.mVLin(intIndEndCur), False, True)

        'Add-Teil der Zeile umwandeln.
        vCurEntry.CreateAddsList(True)
        vCurEntry.CreateMedsList(True) 'verwirft Focus

        'V+eintrag sichern.
        SaveEntry(intPart)

        'Anzeige aktualisieren
        RefreshView()

        'Bei Tabellen mit Formen Forms-Flag prüfen und ggf. aktivieren.
        If vDBTableOpt.mblnVLinTypeForm And Not mVF.AllowForms(intPart) Then
            If MsgBoxNormal(Ty("Die Formen in dieser Tabelle können per Formentraining abgefragt werden.§08227§") & vbNewLine & vbNewLine & Tx(Ty("Möchten Sie dazu das Formentraining für diese V+datei (Sprache '~1') aktivieren?§08228§"), mVF.Lang(intPart).Caption), MsgBoxStyle.YesNoCancel, Ty("Formentraining aktivieren?§08229§")) = MsgBoxResult.Yes Then
                mVF.AllowForms(intPart) = True
            End If
        End If
    End Sub


    Private Sub dgvCat_CancelRowEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles dgvCat_3.CancelRowEdit, dgvCat_2.CancelRowEdit, dgvCat_1.CancelRowEdit
        'Tuts momentan so gut. Aber, bei Tastatureingabe werden nur die Events selber
        'ausgelöst und Cancel wird nicht gesetzt?! Prüfen, wie es mit Tastenanschlag reagiert.
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub
        ' A new, uncommitted category row sits just above the placeholder and directly after the
        ' last table row. All other cancelled rows fall back to their stored values.
        If vdgvvCat.mintRowInEdit = vdgvCat.Rows.Count - 2 AndAlso vdgvvCat.mintRowInEdit = vdgvvCat.mdtabCat.Rows.Count Then
            'Neue leere Zeile: Alle Zellen leeren
            vdgvvCat.ClearEditValues()
        Else
            'Bestehende Zeile: Editwerte aus mdtab übernehmen.
            vdgvvCat.RowValidated()
            'Nichts weiter zu tun: Die Zeile wird im nächsten RowValidated-Ereignis ohnehin aktiviert.
        End If
    End Sub

    Private Sub dgvCat_CellValueNeeded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvCat_3.CellValueNeeded, dgvCat_2.CellValueNeeded, dgvCat_1.CellValueNeeded
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        ' The wrapper is picked from the grid's name. Grids with no wrapper are ignored by every
        ' handler below.
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub

        'Bei aktuell in Edit befindlichen Zeilen aktuellen Wert, sonst originalen übertragen
        If e.RowIndex = vdgvCat.RowCount - 1 Then
            Exit Sub
        ElseIf e.RowIndex = vdgvvCat.mintRowInEdit Then
            e.Value = vdgvvCat.Item(vdgvCat.Columns(e.ColumnIndex).Name, vdgvCat)
        Else
            e.Value = vdgvvCat.ColumnValue(vdgvCat.Columns(e.ColumnIndex).Name, e.RowIndex)
        End If

    End Sub

    Private Sub dgvCat_CellValuePushed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvCat_3.CellValuePushed, dgvCat_2.CellValuePushed, dgvCat_1.CellValuePushed
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub

        'Editzeile sichern
        If e.RowIndex < vdgvvCat.mdtabCat.Rows.Count Then
            If vdgvvCat.mintRowInEdit < 0 Then
                vdgvvCat.ReadEditValues(e.RowIndex)
            End If
            vdgvvCat.mintRowInEdit = e.RowIndex
        End If

        'Werte schreiben. Der Cast auf eine Spalte in mvVoc wird so kürzer.
        vdgvvCat.Item(vdgvCat.Columns(e.ColumnIndex).Name, vdgvCat) = e.Value

    End Sub

    Private Sub dgvCat_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCat_3.CellValidated, dgvCat_2.CellValidated, dgvCat_1.CellValidated
        'Kein Code nötig. Nach dem Rückruf an CellValuePushed werden die Editwerte erst abgerufen
        'und das CellValidated losgelöst von mdtab aktualisiert.
    End Sub

    Private Sub dgvCat_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCat_3.DataError, dgvCat_2.DataError, dgvCat_1.DataError
        'NUR zur Fehlerabfangung: Ggf. später RowDirtyStateNeeded o.ä. haken und Commit aufrufen?
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub
        e.Cancel = True
    End Sub

    Private Sub dgvCat_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvCat_3.KeyPress, dgvCat_2.KeyPress, dgvCat_1.KeyPress
        'Bei Enter Focus von aktuellem Feld abziehen und vorerst Warnung ausgeben.
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub

        Dim strColName As String

        If vdgvCat.CurrentCell IsNot Nothing AndAlso vdgvCat.CurrentCell.ReadOnly Then
            strColName = vdgvCat.Columns(vdgvCat.CurrentCell.ColumnIndex).Name
            vdgvvCat.DisplayReadOnlyErrorMsg(strColName)
        End If
    End Sub

    Private Sub dgvCat_NewRowNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvCat_3.NewRowNeeded, dgvCat_2.NewRowNeeded, dgvCat_1.NewRowNeeded
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub

        'Edit-Zeile erst hier auf die neue Zeile lenken. Davor (NewRowNeeded) wird
        'sicher der Wert in verschiedenen Zellen abgefragt, und es darf bis dahin nicht
        'auf NewRow gesetzt werden.
        vdgvvCat.ClearEditValues()
        vdgvvCat.mintRowInEdit = vdgvCat.Rows.Count - 1
    End Sub

    Private Sub dgvCat_RowDirtyStateNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles dgvCat_3.RowDirtyStateNeeded, dgvCat_2.RowDirtyStateNeeded, dgvCat_1.RowDirtyStateNeeded
        'Tut das Commit auch ohne dieses Ereignis. Vorerst kein Bedarf.
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub
    End Sub

    Private Sub dgvCat_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCat_3.RowValidated, dgvCat_2.RowValidated, dgvCat_1.RowValidated
        Dim vdgvCat As DataGridView = CType(sender, DataGridView)
        Dim intCat As Short = IndexOfName(vdgvCat.Name)
        Dim vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub

        Dim dtabCat As DataTable = vdgvvCat.mdtabCat
        Dim strCat As String = dtabCat.TableName
        Dim blnSelRefChanged As Boolean = vdgvvCat.EntryChanged
        Dim blnChanged As Boolean = False
        Dim drowCat As DataRow
        Dim intID As Integer

        ' The committed new row gets ID = highest ID in the table + 1. Empty values are written
        ' first so that columns not edited have a value before the row is added.
        If (e.RowIndex >= vdgvvCat.mdtabCat.Rows.Count) AndAlso _
                e.RowIndex <> vdgvCat.Rows.Count - 1 Then
            'Editzeile
            intID = mVF.IDMaxOfTable(strCat) + 1
            drowCat = dtabCat.NewRow
            drowCat(clsVF.IDColumn(strCat)) = intID
            vdgvvCat.WriteEmptyValues(drowCat)
            dtabCat.Rows.Add(drowCat)
            vdgvvCat.WriteEditValues(e.RowIndex)
            ' The grid row count is table rows + 1 for the placeholder. Set it after adding so the
            ' placeholder moves down.
            clsMonoProblem.DGV_RowCount_set(vdgvCat, dtabCat.Rows.Count + 1)
            blnChanged = True

        ElseIf vdgvvCat.mintRowInEdit >= 0 AndAlso e.RowIndex < vdgvvCat.mdtabCat.Rows.Count Then
            'Bestehende dirty Zeile
            vdgvvCat.WriteEditValues(e.RowIndex)
            blnChanged = True

        ElseIf vdgvCat.ContainsFocus Then
            'Wird mehrfach ausgelöst z.B. wenn man so oft Enter oder Tab drückt,
            'wie es noch Zeilen im aktuellen View bis zur ersten anzeigbaren leeren Zeile gibt.
            blnChanged = True
        Else
            ' No change was made, so the linked entry column is not redrawn.
            blnSelRefChanged = False
        End If

        If blnChanged Then
            ' Clears the edit row, so the next row starts with a fresh snapshot.
            vdgvvCat.RowValidated()

            clsMonoProblem.DGV_InvalidateRow(vdgvCat, e.RowIndex, vdgvvCat, Me)
        End If

        'Refs in mdtabVoc aktualisieren
        If blnSelRefChanged AndAlso vdgvvCat.meintType = genuFT.SelRef AndAlso Me.dgvVoc.Columns.Contains(strCat) Then
            clsMonoProblem.DGV_InvalidateColumn(Me.dgvVoc, Me.dgvVoc.Columns(strCat).Index, Me.mVirtualDgvVoc, Me)
        End If

    End Sub

    Private Sub dgvCat_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvCat_3.UserDeletingRow, dgvCat_2.UserDeletingRow, dgvCat_1.UserDeletingRow
        'Abfangen, daß bestimmte Zeilen nur lesbar sein sollen.
        Dim vdgvCat As DataGridView = CType(sender, DataGridView), _
            intCat As Short = IndexOfName(vdgvCat.Name), _
            vdgvvCat As clsVirtualDgvCat = mVirtualDgvCat(intCat)
        If vdgvvCat Is Nothing Then Exit Sub

        Try

            Dim strCat As String
            Dim intNRefs As Integer

            'Abfragen, ob Vokabel etwas mit Tabelle zu tun hat. Wegen IndexInfo nicht prüfen; vorerst genug,
            'daß es möglich wäre, dort einzutragen, wenn es nicht abgesichert wäre.
            With vdgvvCat.mdtabCat
                strCat = .TableName
                ' Only rows stored in the table are removed. For the placeholder row, only the
                ' edit state is reset.
                If e.Row.Index < .Rows.Count Then
                    'Bestehende Zeile löschen
                    'Prüfen, ob es Referenzen gibt
                    intNRefs = 0
                    ' References are counted only for SelRef tables, by scanning every entry for a
                    ' matching ID in the reference column. For other table types the count stays
                    ' 0, so the question has no reference warning.
                    If vdgvvCat.meintType = genuFT.SelRef Then
                        Dim intID As Integer = ObjInt(.Rows(e.Row.Index)(clsVF.IDColumn(strCat)), 0, 0), _
                            strFld As String = clsVF.IDRefColumn(strCat)
                        For Each drvVoc As DataRow In mVF.mdtabVoc.Rows
                            If ObjInt(drvVoc(strFld), 0, 0) = intID Then intNRefs += 1
                        Next
                    End If
                    Dim strMsg As String = ""
                    If intNRefs > 0 Then
                        If intNRefs = 1 Then
                            strMsg = Ty("Gegenwärtig verweist 1 V+eintrag auf diesen Eintrag; durch das Löschen dieser Zeile wird dieser Verweis ungültig.§00733§") & ControlChars.CrLf & ControlChars.CrLf
                        Else
                            strMsg = Tx(Ty("Gegenwärtig verweisen ~1 V+einträge auf diesen Eintrag; durch das Löschen dieser Zeile werden diese Verweise ungültig.§00734§"), CultStr(intNRefs, True)) & ControlChars.CrLf & ControlChars.CrLf
                        End If
                    End If
                    strMsg &= Ty("Sind Sie sicher, dass Sie diese Zeile löschen möchten?§00735§")
                    If MsgBoxNormal(strMsg, 259, Tx(Ty("Eintrag in '~1'-Zusatztabelle löschen§00736§"), strCat)) _
                            <> MsgBoxResult.Yes Then
                        e.Cancel = True
                        Exit Sub
                    End If
                    ' The row is removed first. The entry column is redrawn afterwards, so
                    ' affected entries show that their reference is gone.
                    .Rows.Remove(.Rows(e.Row.Index))

                    'Refs in mdtabVoc aktualisieren
                    If vdgvvCat.meintType = genuFT.SelRef AndAlso Me.dgvVoc.Columns.Contains(strCat) Then
                        clsMonoProblem.DGV_InvalidateColumn(Me.dgvVoc, Me.dgvVoc.Columns(strCat).Index, Me.mVirtualDgvVoc, Me)
                    End If
                End If

                'Evt. dirty-Flag zurücknehmen
                If e.Row.Index = vdgvvCat.mintRowInEdit Then
                    'War nicht dirty, wenn es neu ist.
                    vdgvvCat.RowValidated()
                End If

            End With
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvVoc_CancelRowEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles dgvVoc.CancelRowEdit
        'Tuts momentan so gut. Aber, bei Tastatureingabe werden nur die Events selber
        'ausgelöst und Cancel wird nicht gesetzt?! Prüfen, wie es mit Tastenanschlag reagiert.
        If mVirtualDgvVoc Is Nothing Then Exit Sub
        ' A cancelled new row sits one row above the placeholder (Rows.Count - 2) and directly
        ' after the last selected entry. Only then are the edit values thrown away. Otherwise the
        ' row reverts to the stored values.
        If mVirtualDgvVoc.mintRowInEdit = dgvVoc.Rows.Count - 2 AndAlso mVirtualDgvVoc.mintRowInEdit = mSelection.Count Then
            'Neue leere Zeile: Alle Zellen leeren
            mVirtualDgvVoc.ClearEditValues(gGraphStyleTut)
        Else
            'Bestehende Zeile: Editwerte aus mdtabVoc übernehmen.
            mVirtualDgvVoc.RowValidated()
            'RowValidated kann aufgerufen werden, ohne daß vorher ein Editevent
            'stattfand. rowInEdit dort auf -1 testen.
        End If
    End Sub

    Private Sub dgvVoc_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvVoc.CellBeginEdit
        ' Prüfen, ob neuer Eintrag
        If e.RowIndex = dgvVoc.RowCount - 1 AndAlso Not gAccess.AllowsNewEntry(mVF.mdtabVoc, True) Then
            e.Cancel = True
        End If
    End Sub

    Private Sub dgvVoc_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoc.CellValidated
        'Kein Code nötig. Nach dem Rückruf an CellValuePushed werden die Editwerte erst abgerufen
        'und das CellValidated losgelöst von mdtab aktualisiert.
    End Sub

    Private Sub dgvVoc_CellValueNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvVoc.CellValueNeeded
        If mVirtualDgvVoc Is Nothing Then Exit Sub

        'Bei aktuell in Edit befindlichen Zeilen aktuellen Wert, sonst originalen übertragen
        If e.RowIndex = dgvVoc.RowCount - 1 Then
            'Neue Zeile am Ende nicht als Edit-Zeile rüsten.
            Exit Sub
        ElseIf e.RowIndex = mVirtualDgvVoc.mintRowInEdit Then
            'Editzeile ersetzen
            e.Value = mVirtualDgvVoc.Item(dgvVoc.Columns(e.ColumnIndex).Name, dgvVoc)

        ElseIf e.RowIndex < mSelection.Count Then
            'Originalwert abrufen.
            Dim dgvColName As String = dgvVoc.Columns(e.ColumnIndex).Name
            ' mSelection.mItem is 1-based, while grid rows are 0-based, hence + 1.
            e.Value = mVirtualDgvVoc.ColumnValue(dgvColName, mVF, mAct, gUser.mTrainResults, mSelection.mItem(e.RowIndex + 1).mintVocID, gGraphStyleTut)

        Else
            'Leer auszufüllende Zeile 
            e.Value = Nothing

        End If
    End Sub

    Private Sub dgvVoc_CellValuePushed(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles dgvVoc.CellValuePushed
        If mVirtualDgvVoc Is Nothing Then Exit Sub

        'Editzeile sichern
        If e.RowIndex < mSelection.Count Then
            ' The edit row is filled here with the row's original values, once a row, and again
            ' when the snapshot left is another row's (that row was never validated).
            If mVirtualDgvVoc.mintRowInEdit <> e.RowIndex Then
                mVirtualDgvVoc.ReadEditValues(mVF, mAct, gUser.mTrainResults, mSelection.mItem(e.RowIndex + 1).mintVocID, gGraphStyleTut)
            End If
            mVirtualDgvVoc.mintRowInEdit = e.RowIndex
        End If

        'Werte schreiben. Der Cast auf eine Spalte in mvVoc wird so kürzer.
        mVirtualDgvVoc.Item(dgvVoc.Columns(e.ColumnIndex).Name, dgvVoc) = e.Value

    End Sub

    Private Sub dgvVoc_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgvVoc.ColumnWidthChanged
        ' Width changes made while the flag is set are not recorded. Without a wrapper there is no
        ' column type sequence to key the record on.
        If mVirtualDgvVoc Is Nothing OrElse mblnChangingDgvVocColumnWidth Then Exit Sub

        'Breite jeder Spalte sichern, aber nur einen Datensatz eines VF verwalten.

        Dim intOpen As Integer
        Dim intClose As Integer
        Dim strColTypeSequence As String = mVirtualDgvVoc.ColTypeSequence
        Dim strColWidthSequence As String = mVirtualDgvVoc.ColWidthSequence(Me.dgvVoc)
        Dim i As Integer = 0
        Dim strAllNew As String
        Dim strAll As String = "[" & strColTypeSequence & "]" & strColWidthSequence

        strAllNew = mAct.mOpt.mstrEditColWidth

        ' Width records are kept as "[type sequence]widths" pieces laid end to end in one option
        ' string. Only one record per type sequence is kept; the fresh record for the current
        ' sequence always goes to the front.
        intOpen = InStr(strAllNew, "[" & strColTypeSequence & "]")
        If intOpen > 0 Then
            ' Search for the next "[" starting just past the opening bracket, so the record's own
            ' bracket is not found again. For example, if the old record is 9 characters long and
            ' starts at 1, the next record begins at 10, so intClose is 10 and characters 1 to 9
            ' are dropped.
            intClose = InStr(intOpen + Len("["), strAllNew, "[")
            ' The old record is the last one in the string, so it runs to the end.
            If intClose = 0 Then intClose = Len(strAllNew) + 1
            strAllNew = strAll & StrWithoutMid(strAllNew, intOpen, intClose - 1)
        Else
            strAllNew = strAll & strAllNew
        End If

        ' Cap the option string at 1024 characters by cutting whole records from the end, which
        ' are the ones least recently written. If the fresh record alone is longer than the cap,
        ' the last "[" is at position 1 and the string ends up empty.
        Do While Len(strAllNew) > 1024
            intOpen = InStrRev(strAllNew, "[")
            If intOpen = 0 Then
                strAllNew = ""
            Else
                strAllNew = Strings.Left(strAllNew, intOpen - 1)
            End If
        Loop

        'Sichern im Optionendatensatz
        mAct.mOpt.mstrEditColWidth = strAllNew
    End Sub

    Private Sub dgvVoc_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvVoc.DataError
        e.Cancel = True
    End Sub

    Private Sub dgvVoc_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoc.DoubleClick
        'Tabelle schließen und Formular zur Eingabe zeigen.
        Try
            SecureSetFocus(Me.tabEdit)
            Me.tabEdit.SelectedTab = Me.tpgEntry
        Catch ex As Exception
        End Try
    End Sub

    Private Sub dgvVoc_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dgvVoc.KeyPress
        If mVirtualDgvVoc Is Nothing Then Exit Sub

        'Bei Enter Focus von aktuellem Feld abziehen und vorerst Warnung ausgeben.
        Dim strColName As String
        If dgvVoc.CurrentCell IsNot Nothing Then
            strColName = dgvVoc.Columns(dgvVoc.CurrentCell.ColumnIndex).Name
            If dgvVoc.CurrentCell.ReadOnly Then mVirtualDgvVoc.DisplayReadOnlyErrorMsg(strColName)
        End If

    End Sub

    Private Sub dgvVoc_NewRowNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoc.NewRowNeeded
        If mVirtualDgvVoc Is Nothing Then Exit Sub

        'Edit-Zeile erst hier auf die neue Zeile lenken. Davor (NewRowNeeded) wird
        'sicher der Wert in verschiedenen Zellen abgefragt, und es darf bis dahin
        'nicht auf NewRow gesetzt werden.
        'Maximale ID und Anzahl Vokabeln aktualisieren - in RowValidate
        mVirtualDgvVoc.ClearEditValues(gGraphStyleTut)
        ' The edit row is moved to the new row only here. Before NewRowNeeded the grid reads cell
        ' values, and those reads must still see the old edit state.
        mVirtualDgvVoc.mintRowInEdit = dgvVoc.Rows.Count - 1
    End Sub

    Private Sub dgvVoc_RowDirtyStateNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.QuestionEventArgs) Handles dgvVoc.RowDirtyStateNeeded
    End Sub

    Private Sub dgv_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvVoc.CellValidating, dgvCat_1.CellValidating, dgvCat_2.CellValidating, dgvCat_3.CellValidating
        ' Mono's grids push no edited value (a drop-down cell's comes as its Nr, clsMonoCboCell),
        ' raise UserAddedRow where they should raise NewRowNeeded, and RowLeave (after the edit) or
        ' Leave where they should raise RowValidated: they stand in for these, in all four grids.
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If Not clsMonoProblem.IsRunningInMono() OrElse Not dgv.IsCurrentCellInEditMode Then Exit Sub
        Dim eValue As New System.Windows.Forms.DataGridViewCellValueEventArgs(e.ColumnIndex, e.RowIndex) With {.Value = e.FormattedValue}
        If dgv Is dgvVoc Then dgvVoc_CellValuePushed(sender, eValue) Else dgvCat_CellValuePushed(sender, eValue)
    End Sub

    Private Sub dgv_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dgvVoc.UserAddedRow, dgvCat_1.UserAddedRow, dgvCat_2.UserAddedRow, dgvCat_3.UserAddedRow
        If Not clsMonoProblem.IsRunningInMono() Then Exit Sub
        If sender Is dgvVoc Then dgvVoc_NewRowNeeded(sender, e) Else dgvCat_NewRowNeeded(sender, e)
    End Sub

    Private Sub dgv_RowLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoc.RowLeave, dgvCat_1.RowLeave, dgvCat_2.RowLeave, dgvCat_3.RowLeave
        If Not clsMonoProblem.IsRunningInMono() Then Exit Sub
        If sender Is dgvVoc Then dgvVoc_RowValidated(sender, e) Else dgvCat_RowValidated(sender, e)
    End Sub

    Private Sub dgv_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvVoc.Leave, dgvCat_1.Leave, dgvCat_2.Leave, dgvCat_3.Leave
        Dim dgv As DataGridView = CType(sender, DataGridView)
        If dgv.CurrentRow IsNot Nothing Then dgv_RowLeave(sender, New System.Windows.Forms.DataGridViewCellEventArgs(0, dgv.CurrentRow.Index))
    End Sub

    Private Sub dgvVoc_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvVoc.RowValidated
        Dim blnChanged As Boolean

        ' Scrolling and tab changes also raise RowValidated. Edits are only committed while the
        ' table page is shown.
        If mVirtualDgvVoc Is Nothing OrElse tabEdit.SelectedTab IsNot tpgTable Then Exit Sub

        'RowValidated wird bei scrollen (und bei Dirty?) ausgelöst.
        'Deshalb prüfen, ob wirklich Veränderungen anstehen.
        Dim blnSelRefChanged As Boolean = True

        ' The placeholder row was committed: its index is past the selected entries, but it is no
        ' longer the last grid row, because the grid has already appended a new placeholder below
        ' it.
        If e.RowIndex >= mSelection.Count AndAlso e.RowIndex <> dgvVoc.Rows.Count - 1 Then
            'Neue Zeile
            mVF.CalcVocIDMax()
            Dim dlngID As Integer = mVF.mintVocIDMax + 1
            Dim drowVocView As DataRow = mVF.mdtabVoc.NewRow()
            drowVocView("Nr") = dlngID
            mVF.mdtabVoc.Rows.Add(drowVocView)
            ' The row must be in mdtabVoc before WriteEditValues, which writes by ID.
            SaveShared(drowVocView, True)
            mVF.mintVocIDMax = MaxInt(mVF.mintVocIDMax, dlngID)
            mVF.mintNVoc += 1
            mVirtualDgvVoc.WriteEditValues(mVF, mAct, gUser.mTrainResults, dlngID, gGraphStyleTut)
            blnChanged = True
        ElseIf mVirtualDgvVoc.mintRowInEdit >= 0 AndAlso e.RowIndex < mSelection.Count Then
            mVirtualDgvVoc.WriteEditValues(mVF, mAct, gUser.mTrainResults, mSelection.mItem(e.RowIndex + 1).mintVocID, gGraphStyleTut)
            blnChanged = True
        ElseIf dgvVoc.ContainsFocus Then
            blnChanged = True
        End If

        If blnChanged Then
            ' Clears the edit row, so the next row starts with a fresh snapshot.
            mVirtualDgvVoc.RowValidated()
            clsMonoProblem.DGV_InvalidateRow(Me.dgvVoc, e.RowIndex, mVirtualDgvVoc, Me)
        End If
    End Sub
#End Region '  Edit
End Class
