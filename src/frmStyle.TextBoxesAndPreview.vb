' Dialog partial for editing font styles: handlers for the text boxes, lists, check boxes and
' combo boxes write every edit into the style mCurSty, which belongs to the active set mCurStys.
' That set is either mStysCommon or mStysUser, and SetUnsaved marks the matching one as changed.
' The flags mblnInitializeDone, mblnChanging, mblnChangingLst, mblnChangingTxt2 and
' mblnChangingCboColorType make handlers return early while code itself fills controls, so a
' programmatic change is not taken as a user edit. RefreshForm reloads the list, the factor boxes
' and the picture labels from the active set, and picPreview_Paint draws the current style. OK
' writes the common set into mVF under temporary write access and rebuilds the private set from
' common plus private overrides; Cancel asks before hiding the form if anything changed.
Partial Friend Class frmStyle

    Inherits System.Windows.Forms.Form
    '-Erklärung der Variablen siehe unten (Prozedur 'Form_Load')

#Region "Deklarationen"
    '-Merker für die Vollendung der Formularinitialisierung

    '-Verweis auf die im Moment aktuelle Datei
    '-Verweis auf die Objektvariable der aktuellen Datei

    '-allgemeine Schriftstile bearbeiten
    '   Verweis auf mVF.mstysCommon
    '   Verweis auf mVF.mstysUser
    '   Flag: Allgemeine Schriftstile geändert
    '   Flag: Private Schriftstile geändert
    '       (Darf auch geändert worden sein, wenn Cancel gedrückt wurde)

    '-Textboxen für Abfrage-Häufigkeiten
    '   im Bearbeitungsmodus
    '   im Abfragemodus
    '   Fenster "Verbinden"
    '   Fenster "Merkzettel"
    '   Lernkarten drucken
    '   Listen drucken
    '   Kreuzworträtsel drucken
    '   Smart Mobile drucken

    '-Schriftgröße

    '-aktulles Element (Schriftstil oder Textart) in der Liste

    '-die gerade aktiven Schriftstile (mstysCommon oder mstysUser)

    '-Flag: Automatik: Inhalte von Textboxen nicht verarbeiten
    '-Flag: Automatik: Listenevents unterdrücken
    '-Flag: Automatik: Inhalt von Textboxen nicht verarbeiten

    '-Flag: Automatik: Anzeige der Farbart

    '-umgewandelter Prefix der möglichen relativen Größen: Ty(mstrSizeRelPrefix)

    '-Verweis auf Render für den Text

    '-Bilder für die Textarten
    '   Buttons zum Ändern

    '-Verweise auf die Checkboxen für die DoNotChange-Einstellungen
#End Region

#Region "Controls"
#End Region

#Region "Events von Textboxen"
    '================ Textbox Verbinden
    Private Sub txtParaFactConn_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactConn.Validating

        ' The wrapper handles the validation event first; its ToSng value then goes into the
        ' Connect factor of whichever set is active, so the same box edits common or private
        ' factors depending on mCurStys.
        mTxtParaFactConn.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.Connect) = mTxtParaFactConn.ToSng()
    End Sub

    '================ Textbox Merkzettel
    Private Sub txtParaFactMemo_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactMemo.Validating

        ' Same pattern as the Connect box, targeting the MemoCross factor slot.
        mTxtParaFactMemo.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.MemoCross) = mTxtParaFactMemo.ToSng()
    End Sub

    '================ Textbox Drucken Karte
    Private Sub txtParaFactPCard_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactPCard.Validating

        ' Same pattern, targeting the PrintCard factor slot.
        mTxtParaFactPCard.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.PrintCard) = mTxtParaFactPCard.ToSng()
    End Sub

    '================ Textbox Drucken Liste
    Private Sub txtParaFactPList_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactPList.Validating

        ' Same pattern, targeting the PrintList factor slot.
        mTxtParaFactPList.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.PrintList) = mTxtParaFactPList.ToSng()
    End Sub

    '================ Textbox Drucken Kreuzworträtsel
    Private Sub txtParaFactPCross_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactPCross.Validating

        ' Same pattern, targeting the PrintCross factor slot.
        mTxtParaFactPCross.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.PrintCross) = mTxtParaFactPCross.ToSng()
    End Sub

    '================ Textbox Smart Mobile Mengenfaktor
    Private Sub txtParaFactSmartMobile_Validating( _
        ByVal sender As Object, _
        ByVal e As System.ComponentModel.CancelEventArgs) Handles txtParaFactSmartMobile.Validating

        ' Same pattern, targeting the SmartMobile factor slot.
        mTxtParaFactSmartMobile.Validating(sender, e)
        mCurStys(clsStys.menuParaFactType.SmartMobile) = mTxtParaFactSmartMobile.ToSng()
    End Sub


    ''' <summary>
    ''' Delegates to the shared TxtEnter handler, which txtStyle_Enter and the shortcut KeyPress
    ''' handler below also call.
    ''' </summary>
    Private Sub txtShortcut_Enter( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles txtShortcut.Enter

        TxtEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Each key press replaces the whole shortcut instead of being appended. The new key is checked
    ''' for collisions and the entries are scanned for the old tag, and the user may have every
    ''' entry rewritten to the new shortcut. Text box and style are updated only on paths that are
    ''' not aborted.
    ''' </summary>
    Private Sub txtShortcut_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtShortcut.KeyPress
        Dim mDtaRow As DataRow = Nothing

        Try

            ' Style index 0 never receives a shortcut; every key is swallowed. ShowElements also
            ' keeps txtShortcut disabled for index 0.
            If mintCurSty = 0 Then
                '-"normaler" Schriftstil
                e.Handled = True
                Exit Sub
            End If

            '-potentiell gefährliche Zeichen ausschließen
            Select Case e.KeyChar.ToString()
                ' These keys are swallowed before any check, so the current shortcut stays as it
                ' is.
                Case "0", "[", "]"
                    e.Handled = True
                    Exit Sub
                Case Else


                    '-bisherige Shortcuts merken
                    Dim strOldShortcut As String = mCurSty.mstrShortcut  '-für breitere Verarbeitung
                    '   gewünschten Shortcut übernehmen (Groß/Kleinschreibung)
                    Dim strShortcut As String = e.KeyChar.ToString().ToLower()

                    '-Shortcut festlegen, überprüfen und gegebenenfalls korrigieren
                    Dim strShortcutNext As String = mCurStys.NewShortcut(strShortcut, txtShortcut.Text)
                    Dim strComment As String
                    Dim strIShortcut As String
                    Dim blnIHasWriteAccess As Boolean
                    ' NewShortcut returns the typed key when it is free, otherwise another key.
                    ' Example: typing "a" while "a" is taken may return "b", and the user must
                    ' confirm with Yes. Both No and Cancel leave the method before the style is
                    ' touched.
                    If strShortcutNext <> strShortcut Then
                        strComment = _
                            Tx(Ty("Das Kürzel '~1' wird bereits von einem anderen Schriftstil verwendet.§03250§"), _
                            New String() {strShortcut}) _
                            & " "
                        strIShortcut = strComment _
                            & Tx(Ty("Das nächste freie Kürzel wäre '~1'. Möchten Sie dieses Kürzel verwenden?§03251§"), _
                            New String() {strShortcutNext})
                        If MsgBoxNormal(strIShortcut, MsgBoxStyle.YesNoCancel, Ty("Menü-Kürzel ändern§03252§")) _
                                                                        <> MsgBoxResult.Yes Then
                            '       (Der Benutzer hat auf 'Ja' geklickt, wenn das geänderte Kürzel
                            '	übernommen werden soll)
                            Exit Sub
                        End If
                    End If

                    ' This one value is used both for rewriting entries and for the final
                    ' assignment to txtShortcut and mCurSty.
                    Dim strNewShortcut As String = strShortcutNext '-später für Verknüpfung aller V-Einträge

                    '-mögliche veraltete Shortcuts in V-Einträgen aufspüren
                    TxtEnter(txtShortcut, New System.EventArgs)
                    ' The raw keystroke is suppressed here; the box text is set explicitly at the
                    ' end, so the box always shows exactly one character.
                    e.Handled = True
                    ' The tag is built from the old shortcut, because entries that still use the
                    ' old style reference contain that tag.
                    Dim strTag As String = clsSty.Tag(strOldShortcut)
                    '       Merker: Shortcut in Text gefunden
                    Dim blnTagStyleInAnyVEntry As Boolean = False
                    MousePointerHourglass()
                    ' Each row is checked in both mVF(row) and VEntry2(row), and the loop stops at
                    ' the first hit, since one occurrence is enough to require the question below.
                    ' Without a hit, every row is read once.
                    For Each mDtaRow In mVF.mdtabVoc.Rows
                        Select Case True
                            Case InStr(mVF(mDtaRow), strTag) > 0
                                blnTagStyleInAnyVEntry = True
                                Exit For

                            Case InStr(mVF.VEntry2(mDtaRow), strTag) > 0
                                blnTagStyleInAnyVEntry = True
                                Exit For
                        End Select
                    Next
                    mDtaRow = Nothing
                    MousePointerDefault()

                    ' The three answers differ: No keeps the entries as they are but still changes
                    ' the shortcut, Cancel changes nothing, and Yes rewrites all entries and saves
                    ' immediately.
                    If blnTagStyleInAnyVEntry Then
                        '-veraltete Shortcuts gefunden
                        '-Änderung akzeptieren?
                        strComment = _
                            Tx(Ty("Der Schriftstil mit dem Kürzel '~1' wird bereits in den V+einträgen der V+datei verwendet.§03253§"), _
                            New String() {strOldShortcut}) _
                            & " "
                        strIShortcut = strComment _
                            & Tx(Ty( _
                            "Soll das Kürzel '~1' in allen V+einträgen gegen das Kürzel '~2' ausgetauscht werden?§03254§"), _
                            New String() {strOldShortcut, strNewShortcut}) _
                            & " "
                        strIShortcut = strIShortcut & _
                            Ty("Dieser Vorgang kann nicht rückgängig gemacht werden.§03255§")

                        Select Case MsgBoxNormal(strIShortcut, MsgBoxStyle.YesNoCancel, _
                            Ty("Menü-Kürzel austauschen§03256§"))

                            ' The style gets the new shortcut while entries keep the old tag; only
                            ' the unsaved flag records the change.
                            Case MsgBoxResult.No
                                '   'Nein' --> Kürzel übernehmen, aber trotzdem unsicher
                                SetUnsaved()

                            ' Returning here skips the final assignments, so txtShortcut and
                            ' mCurSty keep the old shortcut.
                            Case MsgBoxResult.Cancel
                                '   'Cancel' --> ganze Aktion nicht durchführen
                                Exit Sub

                            Case MsgBoxResult.Yes
                                '   'Ja' --> V-Liste ändern

                                Select Case mVF.HasWriteAccess()
                                    Case True
                                        blnIHasWriteAccess = True
                                    Case False
                                        blnIHasWriteAccess = False
                                End Select

                                ' The earlier write-access state is remembered before write access
                                ' is requested, so it can be restored afterwards. NoWrite aborts
                                ' quietly; any other error goes through the Cancel path.
                                Select Case mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False)
                                    Case genuVFOpenError.None
                                        '   o.k. - es geht weiter
                                    Case genuVFOpenError.NoWrite
                                        Exit Sub
                                    Case Else
                                        cmdCancel_Click(Nothing, Nothing)
                                        Exit Sub
                                End Select

                                MousePointerHourglass()
                                '   Verweis auf mstysCommon aktualisieren
                                mVF.ChangeStyleShortcut(strOldShortcut, strNewShortcut)
                                mCurSty.mstrShortcut = strNewShortcut
                                mVF.StysCommon.CopyFrom(mStysCommon)
                                mVF.SaveSty()
                                mAct.SaveVF(False)
                                MousePointerDefault()

                                '   Schreibzugriff auf V-Liste wieder abstellen
                                If blnIHasWriteAccess = False Then
                                    ' Read-only access is restored only if the file was read-only
                                    ' before. If that fails, the Cancel path runs. Since the
                                    ' change is already saved, the common-changed flag is then
                                    ' cleared.
                                    If mVF.SetReadAccess() <> genuVFOpenError.None Then
                                        cmdCancel_Click(Nothing, Nothing)
                                    End If
                                End If

                                '   Änderung wurde gespeichert
                                mblnStyCommonChanged = False

                            ' YesNoCancel offers no other result; this branch does nothing.
                            Case Else

                        End Select

                    Else
                        '-keine veralteten Shortcuts gefunden
                        SetUnsaved()
                    End If

                    '-mCurSty-Variable korrigieren
                    txtShortcut.Text = strNewShortcut
                    ' Reached after the No and Yes answers and when no entry uses the old tag.
                    mCurSty.mstrShortcut = strNewShortcut
            End Select

        Catch ex As Exception
            ' Any failure restores the cursor, which may still be the hourglass from the scan or
            ' the save, and shows the exception text.
            MousePointerDefault()
            MsgBoxNormal(ex.Message, MsgBoxStyle.OkOnly, Ty("Menü-Kürzel ändern§03252§"))
        End Try
        mDtaRow = Nothing
        ' Also runs on the normal path, so the cursor is reset after every exit that reaches the
        ' end.
        MousePointerDefault()
    End Sub

    ''' <summary>
    ''' Turns the typed size into a list selection in lstSize and repaints the preview.
    ''' mblnChangingTxt2 tells list handling that the change comes from the text box.
    ''' </summary>
    Private Sub txtSize_TextChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles txtSize.TextChanged

        Dim intCount As Integer
        Dim sngSize As Single

        If mblnInitializeDone = False Then Exit Sub
        ' While list handling writes the box (mblnChangingLst2), the text is not processed again,
        ' which keeps the two controls from feeding each other.
        If mblnChangingLst2 = True Then Exit Sub
        mblnChangingTxt2 = True

        Try
            '-Sicherstellung von 1. der Endlosschleife 2. Benutzer in falschem Bereich.
            sngSize = mTxtSize.ToSng()
        Catch ex As Exception
            ' Unparsable input falls back to 12 for the list search, and the wrapper's error value
            ' is written back into the box.
            sngSize = 12
            mTxtSize.FromSng(mTxtSize.msngErrorValue, True)
        End Try

        '-Einstellen der Liste
        Try
            ' Selects the first entry not smaller than the size, else the last one. Example: items
            ' 8, 10, 12, 14 and size 11 advance intCount to 3, so index 2 (12) is selected. Size
            ' 20 stops at intCount 4 and selects 14.
            intCount = 1
            If lstSize.Items.Count > 0 Then
                Do While _
                    CultSng(ObjStr(lstSize.Items(intCount - 1), "", ""), 12) < sngSize _
                    And intCount < lstSize.Items.Count
                    intCount += 1
                Loop
            End If
            SetLst(lstSize, intCount - 1)

            ' Only style 0 takes the selected list value as its absolute size here, so its size
            ' snaps to a list entry. Example: typing 11 stores 12.
            If mintCurSty = 0 Then mCurSty.msngSize = _
                CultSng(ObjStr(lstSize.Items(lstSize.SelectedIndex), "", ""), 12)

            mblnChangingTxt2 = False

        Catch ex As Exception
        End Try

        '-Aktualisierung
        picPreview.Invalidate()
    End Sub

    ''' <summary>
    ''' Any keystroke marks the set changed, even one that leaves the value the same.
    ''' </summary>
    Private Sub txtSize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSize.KeyPress
        '-Neues Zeichen: Setzt Flag, dass Schriftstile geändert wurden
        SetUnsaved()
    End Sub

    Private Sub txtStyle_TextChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles txtStyle.TextChanged

        If mblnInitializeDone = False Then Exit Sub

        '-Aktuellen Schriftstil korrigieren
        If txtStyle.Text <> "" Then
            ' The stored name is replaced only when the box differs from the translated form of
            ' the current name. An untouched translated name therefore keeps its original stored
            ' key.
            If txtStyle.Text <> gUserInterface.Translate(mCurSty.mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName) Then _
                mCurSty.mstrStyleName = txtStyle.Text

            '-Liste anzeigen
            Dim blnChangingLst_INI As Boolean
            ' The caller's mblnChangingLst value is saved and restored instead of cleared, so
            ' replacing the list item raises no list handling and an outer suppression stays in
            ' force.
            blnChangingLst_INI = mblnChangingLst
            mblnChangingLst = True
            lstStyle.Items(lstStyle.SelectedIndex) = txtStyle.Text
            mblnChangingLst = blnChangingLst_INI

            '-Aktualisierung
            picPreview.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' For text types (index at or above mintStyAdd1) the eleven fix flags are shown. Flags 0, 1
    ''' and 2 lock font, size and colour. Flags 3 to 10 enable chkStyle 0 to 7; example: U = 5
    ''' controls chkStyle(2). Ordinary styles get every control enabled.
    ''' </summary>
    Private Sub FixEnable()
        Dim U As Short

        If mintCurSty >= mCurStys.mintStyAdd1 Then
            '-Textart: aktuelle Einstellungen anzeigen
            For U = 0 To 10
                SetChk(chkFixStyle(U), mCurSty.FixStyle(CType(U, clsSty.menuFixStyleType)))
                If U > 2 Then
                    chkStyle(U - 3).Enabled = BlnOfChk(chkFixStyle(U))
                End If
            Next

            '-bearbeitete Daten ob sperren?
            lstFonts.Enabled = BlnOfChk(chkFixStyle(0))
            txtName.Enabled = BlnOfChk(chkFixStyle(0))
            lstSize.Enabled = BlnOfChk(chkFixStyle(1))
            txtSize.Enabled = BlnOfChk(chkFixStyle(1))
            ' If the colour is not fixed, the sample shows the system control colour instead of
            ' the style colour.
            If Not BlnOfChk(chkFixStyle(2)) Then   '-Farbe: nach Sperre s/w
                lblColorSample.BackColor = gColors(clsColors.menuType.SystemControl)
            Else
                lblColorSample.BackColor = mCurSty(gColors)
            End If
        Else
            '-Zeichenstil: voreistellungsinteressante Daten freigeben
            For U = 0 To 7
                chkStyle(U).Enabled = True
            Next

            lstFonts.Enabled = True
            txtName.Enabled = True
            lstSize.Enabled = True
            txtSize.Enabled = True
            lblColorSample.BackColor = mCurSty(gColors)
        End If
    End Sub

    Private Sub txtStyle_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStyle.Enter
        TxtEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the style list: ordinary styles first, then a heading line, then the text types,
    ''' with separator lines after the third and eighth text type. Example: with mintStyAdd1 = 5,
    ''' styles 0 to 4 are at list positions 0 to 4, the heading at 5 and style 5 at 6. List
    ''' positions past the heading are therefore not style indices.
    ''' </summary>
    Private Sub RefreshForm(ByVal vintNewListIndex As Integer)
        Dim U As Integer
        Dim strISeperator As String = New String("—"c, 11)
        Dim IPicStyleType As clsPicStyle.menuType

        '-gewünschte Farben einstellen
        lblColorSample.BackColor = gColors(clsColors.menuType.SystemControl)

        ' Filling the list must not raise selection handling for each added item.
        mblnChangingLst = True

        '-Liste neu füllen
        lstStyle.Items.Clear()
        '   normale Zeichenstile
        For U = 0 To mCurStys.mintStyAdd1 - 1
            lstStyle.Items.Add(gUserInterface.Translate( _
                mCurStys.mSty(U).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName))
        Next
        '   Abstandshalter
        lstStyle.Items.Add(strISeperator & " " & Ty("Textarten:§03257§"))
        '   Liste der Textarten
        For U = mCurStys.mintStyAdd1 To mCurStys.mintNSty - 1
            lstStyle.Items.Add(gUserInterface.Translate( _
                mCurStys.mSty(U).mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName))
            If U = mCurStys.mintStyAdd1 + 2 _
            Or U = mCurStys.mintStyAdd1 + 7 Then
                lstStyle.Items.Add(strISeperator)
            End If
        Next

        ' The flag is cleared before SetLst, so the selection made there is not suppressed by it.
        mblnChangingLst = False
        SetLst(lstStyle, vintNewListIndex)
        lstStyle.Refresh()

        '-Mengenfaktoren anzeigen
        '       Bearbeiten
        mTxtParaFactEdit.FromSng(mCurStys(clsStys.menuParaFactType.Edit), True)
        '       Üben/Abfrage
        mTxtParaFactAbf.FromSng(mCurStys(clsStys.menuParaFactType.Training), True)
        '       Verbinden
        mTxtParaFactConn.FromSng(mCurStys(clsStys.menuParaFactType.Connect), True)
        '       Merkzettel
        mTxtParaFactMemo.FromSng(mCurStys(clsStys.menuParaFactType.MemoCross), True)
        '       Drucken
        mTxtParaFactPCard.FromSng(mCurStys(clsStys.menuParaFactType.PrintCard), True)
        ' Together with the surrounding calls, all eight factor boxes are reloaded from the active
        ' set, so switching between common and private sets shows that set's factors.
        mTxtParaFactPList.FromSng(mCurStys(clsStys.menuParaFactType.PrintList), True)
        mTxtParaFactPCross.FromSng(mCurStys(clsStys.menuParaFactType.PrintCross), True)
        '       Smart Mobile
        mTxtParaFactSmartMobile.FromSng(mCurStys(clsStys.menuParaFactType.SmartMobile), True)

        '-Bilder im Bearbeitungsmodus setzen
        For U = 1 To 8
            ' Picture-style types 1 to 8 map to lblPicStyle(1) to (8), the same numbering used by
            ' cmdChangePicStyleVARIOUS_Click.
            IPicStyleType = CType(U, clsPicStyle.menuType)
            lblPicStyle(U).Text = _
                mCurStys.mPicStyles.PicStyle(IPicStyleType).Summary()
        Next

        '-Font-Eigenschaft von optEditPrivate je nach Vorhandensein
        '   privater Schriftstile.
        SetOptPrivateFont()

        '-neue Schriftstilsituation im Vorschaufeld anzeigen
        picPreview.Invalidate()
    End Sub

    Private Sub txtStyle_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStyle.KeyPress
        '-Neues Zeichen: Setzt Flag, dass Schriftstile geändert wurden
        SetUnsaved()
    End Sub
#End Region

#Region "Events von ListBoxen und Optionsfeldern"

    Private Function SizeRelVal( _
        ByVal vstrISizeRelCapt As String) As Single

        ' Parses whatever follows the prefix, passing 0 to CultSng as the second argument. The
        ' bare-prefix caption used for zero leaves an empty remainder.
        SizeRelVal = CultSng(Mid(vstrISizeRelCapt, mstrSizeRelPrefix.Length + 1), 0)
    End Function

    Private Function SizeRelCapt(ByVal vsngSize As Single) As String
        ' Negative values already carry their minus sign, positive ones get an explicit "+", and
        ' zero shows only the prefix. The Else branch is reached only for NaN, which fails all
        ' three comparisons.
        Select Case vsngSize
            Case Is < 0
                SizeRelCapt = mstrSizeRelPrefix & " " & CultStr(vsngSize)
            Case 0
                SizeRelCapt = mstrSizeRelPrefix
            Case Is > 0
                SizeRelCapt = mstrSizeRelPrefix & " +" & CultStr(vsngSize)
            Case Else
                SizeRelCapt = ""
        End Select
    End Function

    Private Sub SizeRelSet(ByVal vsngISize As Single)
        Dim U As Integer

        ' Clamps to -10..10, then rounds half up with Int(x + 0.5). Example: 2.5 gives 3, 2.4
        ' gives 2, -2.5 gives -2, -2.6 gives -3.
        vsngISize = Int(MinMaxSng(vsngISize, -10, 10) + 0.5)
        txtSizeRel.Text = SizeRelCapt(vsngISize)

        ' Selects the list entry whose caption equals the new text while mblnChangingTxt2 is set.
        ' If no entry matches, the selection stays unchanged.
        mblnChangingTxt2 = True
        For U = 0 To lstSizeRel.Items.Count - 1
            If ObjStr(lstSizeRel.Items(U), "", "") = txtSizeRel.Text Then
                SetLst(lstSizeRel, U)
                Exit For
            End If
        Next
        mblnChangingTxt2 = False
    End Sub

    '=====================================================
    'NAME   : ShowElements
    'AUFGABE: Anzeige von Schaltern zum Hinzufügen/Löschen
    '       : von gewöhnlichen Schriftarten, Vorstellung
    '       : der DoNotChange-Einstellungen, Bearbeitung
    '       : der Schriftstilbeschreibung
    '=====================================================
    Private Sub ShowElements()
        Dim blnCommon As Boolean

        ' In common mode Add is always visible. Delete is shown for ordinary styles except index
        ' 0, the name is editable for all ordinary styles, and the shortcut for ordinary styles
        ' except 0. Text types and private mode get none of these.
        blnCommon = BlnOfOpt(optEditCommon)
        cmdAdd.Visible = _
            blnCommon
        cmdDelete.Visible = _
            blnCommon And mintCurSty > 0 And mintCurSty < mCurStys.mintStyAdd1
        txtStyle.Enabled = _
            blnCommon And mintCurSty < mCurStys.mintStyAdd1
        txtShortcut.Enabled = _
            blnCommon And mintCurSty <> 0 And mintCurSty < mCurStys.mintStyAdd1

        If blnCommon Then
            cmdLoadPrefs.Text = _
                Ty("Auf &Voreinstellungen setzen§03258§")
        Else
            cmdLoadPrefs.Text = _
                Ty("Auf Grundeinstellungen setzen§03259§")
        End If
    End Sub

    '=====================================================
    'NAME   : SetUnsaved
    'AUFGABE: Setzen des Flags "allgemeine Schriftstile geändert"
    '       : bzw. "private Schriftstile geändert", je nach
    '       : gerade aktiven Schriftstilen
    'PARAM. :
    '=====================================================
    Private Sub SetUnsaved()
        ' Compares object references, so this depends on mCurStys being the very object
        ' mStysCommon, not a copy.
        If mCurStys Is mStysCommon Then
            mblnStyCommonChanged = True
        Else
            mblnStyUserChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Draws the style name in the current style, reversed when mblnReverse is set. AddInf gets
    ''' round and IPA square brackets when the word compose format asks for them. Any exception, for
    ''' instance from building the font, is swallowed so the dialog still paints.
    ''' </summary>
    Private Sub picPreview_Paint( _
            ByVal sender As Object, _
            ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles picPreview.Paint

        Dim strText As String
        '-Vorschau des Schriftstils darstellen
        Try
            '-Font einstellen
            mTextRenderer.Font = mCurSty.ToFont(mCurStys.StyToFontSize(mintCurSty, 0, True))
            If mCurSty.mblnReverse Then
                strText = StrReverse(gUserInterface.Translate( _
                    mCurSty.mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName))
            Else
                strText = gUserInterface.Translate( _
                    mCurSty.mstrStyleName, clsUserInterface.menuTranslationType.clsSty_mstrStyleName)
            End If
            ' The case values are computed by StyAddIndex on each paint, so they follow the active
            ' set's indices.
            Select Case mintCurSty
                Case mCurStys.StyAddIndex(clsVP.menuStyAdd.AddInf)
                    '-Klammern??
                    Select Case CurComposeFormatWrd()
                        Case clsStys.menuComposeFormat.Bracks, clsStys.menuComposeFormat.ParBracks
                            '       runde Klammern
                            strText = "(" & strText & ")"
                        Case Else
                    End Select
                Case mCurStys.StyAddIndex(clsVP.menuStyAdd.IPA)
                    '-Klammern??
                    Select Case CurComposeFormatWrd()
                        Case clsStys.menuComposeFormat.Bracks, clsStys.menuComposeFormat.ParBracks
                            '       eckige Klammern
                            strText = "[" & strText & "]"
                        Case Else
                    End Select
            End Select
            mTextRenderer.Text = strText

            '-Hintergrundfarbe einstellen
            e.Graphics.Clear(picPreview.BackColor)

            ' Right-to-left text ends 8 pixels before the right edge; other text starts 8 pixels
            ' from the left. Vertical centring uses integer division. Example: client height 40
            ' and text height 15 give y = 25 \ 2 = 12.
            If mCurSty.mblnRightToLeft Then
                '-Text rechtsbasiert zeichnen
                mTextRenderer.DrawText( _
                    e.Graphics, _
                    picPreview.ClientRectangle.Width - 8 - mTextRenderer.Width(), _
                    (picPreview.ClientRectangle.Height - mTextRenderer.Height()) \ 2, _
                    mCurSty(gColors))
            Else
                '-Text linksbasiert zeichnen
                mTextRenderer.DrawText( _
                    e.Graphics, _
                    8, _
                    (picPreview.ClientRectangle.Height - mTextRenderer.Height()) \ 2, _
                    mCurSty(gColors))
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "OK/Cancel"
    Private Sub cmdOK_Click( _
        ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdOK.Click

        ' Runs pending Validating handlers first, so values still in a text box reach mCurStys
        ' before saving.
        ValidateControls(Me)

        '-allgemeine Schriftstile auf jeden Fall setzen
        If mblnStyCommonChanged = True Then
            Dim blnIHasWriteAccess As Boolean
            Select Case mVF.HasWriteAccess()
                Case True
                    blnIHasWriteAccess = True
                Case False
                    blnIHasWriteAccess = False
            End Select
            ' The common set is copied and saved only when write access is granted; with any other
            ' result nothing is written, and the dialog still continues.
            Select Case mVF.SetWriteAccess(mAct.meintLocation, mAct.PathFile, False)
                Case genuVFOpenError.None
                    '   o.k. - es geht weiter
                    mVF.StysCommon.CopyFrom(mStysCommon)
                    mVF.SaveSty()
                    mAct.SaveVF(False)
            End Select
            '   Auf Lesezugriff zurückgehen
            If blnIHasWriteAccess = False Then
                ' Read-only access is restored only if the file was read-only before this method.
                mVF.SetReadAccess()
            End If
        End If

        '-private Datei auf jeden Fall einsetzen
        If mStysUser Is Nothing Then
            '-private Datei abgeschaltet
            mVF.StysUser = Nothing
        Else
            '-private Datei eingeschaltet
            mVF.StysUser = New clsStys
            ' The private set stored is a full copy of the common set with the private values laid
            ' over it. It is saved to the user's training path under the file's training name and
            ' suffix, whether or not mblnStyUserChanged is set.
            mVF.StysUser.CopyFrom(mStysCommon)
            mVF.StysUser.OverlayProps(mStysUser)
            mVF.StysUser.Save(gUser.mstrPathTrain & _
                mVF.mstrTrainFile & gstrSUFFIX_ST(genuVersion.V5))
        End If

        ' The form is hidden through FormHide rather than closed.
        FormHide(Me, genuForm.Style)
    End Sub

    Private Sub cmdCancel_Click( _
            ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdCancel.Click

        ' Validating first lets edits still in a text box set the changed flags before the
        ' question is asked.
        ValidateControls(Me)
        Select Case True
            ' Either flag triggers the question; answering anything but Yes keeps the dialog open.
            Case mblnStyCommonChanged, mblnStyUserChanged
                If MsgBoxNormal(Ty( _
                        "Möchten Sie die Funktion 'Schriftstile bearbeiten' wirklich abbrechen und damit alle eben " & _
                        "vollzogenen Änderungen rückgängig machen?§03260§"), _
                        MsgBoxStyle.YesNo, Ty("Schriftstile bearbeiten§03261§")) <> MsgBoxResult.Yes Then Exit Sub
            Case Else
        End Select
        FormHide(Me, genuForm.Style)
    End Sub
#End Region

#Region "Form_Load, Form_KeyUp, Form_Activate"
    ' Hilfebutton oben
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        ' Setting Cancel stops the default help-cursor mode after the hint is shown.
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    Private Sub frmStyle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing by the user goes through the Cancel logic, which may ask first. The close itself
        ' is always cancelled, so the form is only hidden when cmdCancel_Click hides it.
        If UserIsClosing(Me, e) Then
            '-Schließen blockieren und dafür Cancel auslösen
            cmdCancel_Click(Nothing, Nothing)
            e.Cancel = True
        End If
    End Sub
#End Region

#Region "chkFixStyle_Click() und ausgelagerte Prozeduren"
    ''' <summary>
    ''' One check box sets both the Aud and Pho delete flags to the same value.
    ''' </summary>
    Private Sub chkUseForAudAndPho_CheckStateChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles chkAutoAudAndPhoDelStyle.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub
        If mblnChanging = True Then Exit Sub
        SetUnsaved()
        mCurSty.mblnAutoAudDel = _
            BlnOfChk(chkAutoAudAndPhoDelStyle)
        mCurSty.mblnAutoPhoDel = _
            BlnOfChk(chkAutoAudAndPhoDelStyle)
    End Sub

    ''' <summary>
    ''' One check box sets both the Rig and Puz delete flags to the same value.
    ''' </summary>
    Private Sub chkUseForRigAndPuz_CheckStateChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles chkAutoRigAndPuzDelStyle.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub
        If mblnChanging = True Then Exit Sub
        SetUnsaved()
        mCurSty.mblnAutoRigDel = _
            BlnOfChk(chkAutoRigAndPuzDelStyle)
        mCurSty.mblnAutoPuzDel = _
            BlnOfChk(chkAutoRigAndPuzDelStyle)
    End Sub

    Private Sub chkRightToLeft_CheckStateChanged( _
        ByVal sender As Object, _
        ByVal e As System.EventArgs) _
        Handles chkRightToLeft.CheckStateChanged

        If mblnInitializeDone = False Then Exit Sub
        If mblnChanging = True Then Exit Sub
        SetUnsaved()
        ' The preview is redrawn because picPreview_Paint chooses left or right alignment from
        ' this flag.
        mCurSty.mblnRightToLeft = BlnOfChk(chkRightToLeft)
        picPreview.Invalidate()
    End Sub

    Private Sub cboColorType_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cboColorType.SelectedIndexChanged

        ' This combo has its own suppression flag, mblnChangingCboColorType, not mblnChanging.
        If mblnInitializeDone = False Or mblnChangingCboColorType = True Then Exit Sub
        ' The selected index is cast directly to the enum, so the combo items must be in enum
        ' order.
        mCurSty.meintColorType = _
            CType(cboColorType.SelectedIndex, clsSty.menuColorType)
        lblColorSample.BackColor = mCurSty(gColors)
        SetUnsaved()
    End Sub

    Private Sub cmdChangePicStyleVARIOUS_Click( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) _
            Handles cmdChangePicStylePrintCross.Click, cmdChangePicStylePrintList.Click, _
                cmdChangePicStylePrintCard.Click, cmdChangePicStyleMemoCross.Click, _
                cmdChangePicStyleConnect.Click, cmdChangePicStyleTraining.Click, _
                cmdChangePicStyleEdit.Click, cmdChangePicStyleSmartMobile.Click
        Dim I As Integer

        ' The clicked button is found by reference among cmdChangePicStyle(1) to (8); its index
        ' gives both the picture-style type and the label to refresh.
        For I = 1 To 8
            If sender Is cmdChangePicStyle(I) Then
                Dim IPicStyleType As clsPicStyle.menuType = CType(I, clsPicStyle.menuType)
                ' The active set's picture style is passed to the editor. A True result marks the
                ' set changed and refreshes the label summary.
                If _
                    frmPicStyle.CallShow( _
                        mCurStys.mPicStyles.PicStyle(IPicStyleType)) = True _
                Then
                    '-Bild wurde geändert
                    SetUnsaved()
                    '-Bild neu anzeigen
                    lblPicStyle(I).Text = _
                        mCurStys.mPicStyles.PicStyle(IPicStyleType).Summary()
                End If
            End If
        Next
    End Sub

    '=====================================================
    'NAME   : SetOptPrivateFont
    'AUFGABE: Font-Eigenschaft von optEditPrivate je nach Vorhandensein
    '       : privater Schriftstile einstellen (Bold, nicht Bold).
    'PARAM. :
    '=====================================================
    Private Sub SetOptPrivateFont()
        Dim blnPrivateExists As Boolean

        blnPrivateExists = Not (mStysUser Is Nothing)
        ' The font is replaced only when its bold state differs from whether a private set exists,
        ' so unchanged calls create no new font.
        If optEditPrivate.Font.Bold <> blnPrivateExists Then
            If blnPrivateExists Then
                optEditPrivate.Font = NewSecureFont(optEditPrivate.Font, FontStyle.Bold)
            Else
                optEditPrivate.Font = NewSecureFont(optEditPrivate.Font, FontStyle.Regular)
            End If
        End If
    End Sub

    Private Function CurComposeFormatWrd() As clsStys.menuComposeFormat
        Try
            ' The combo index is cast directly to the enum, so item order must match it. Unknown
            ' is returned only when reading the index throws.
            CurComposeFormatWrd = _
                CType(cboComposeFormatWrd.SelectedIndex, clsStys.menuComposeFormat)
        Catch ex As Exception
            CurComposeFormatWrd = clsStys.menuComposeFormat.Unknown
        End Try
    End Function

    Private Function CurComposeFormatPhr() As clsStys.menuComposeFormat
        Try
            ' Same mapping as CurComposeFormatWrd, for the phrase combo.
            CurComposeFormatPhr = _
                CType(cboComposeFormatPhr.SelectedIndex, clsStys.menuComposeFormat)
        Catch ex As Exception
            CurComposeFormatPhr = clsStys.menuComposeFormat.Unknown
        End Try
    End Function

    '=====================================================
    'NAME   : cboComposeFormatWrd_SelectedIndexChanged
    'AUFGABE: Zusammensetzungsformat (Wörter) setzen
    'PARAM. :(siehe VB-Beschreibung)
    '=====================================================
    Private Sub cboComposeFormatWrd_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cboComposeFormatWrd.SelectedIndexChanged

        If mblnInitializeDone = False Or mblnChanging = True Then Exit Sub
        ' Only the AddInf and IPA text types have compose formats, and each keeps its own word
        ' setting. Any other current style reports an unexpected case and still repaints and marks
        ' the set changed.
        Select Case mintCurSty
            Case mCurStys.StyAddIndex(clsVP.menuStyAdd.AddInf)
                mCurStys.meintComposeFormatWrdInf = CurComposeFormatWrd()
            Case mCurStys.StyAddIndex(clsVP.menuStyAdd.IPA)
                mCurStys.meintComposeFormatWrdIpa = CurComposeFormatWrd()
            Case Else
                UnexpectedCase("")
        End Select
        '-Anzeige im Vorschaufeld aktualisieren
        picPreview.Invalidate()
        '-Setzen des Flags "Schriftstildateien geändert",
        SetUnsaved()
    End Sub

    '=====================================================
    'NAME   : cboComposeFormatPhr_SelectedIndexChanged
    'AUFGABE: Zusammensetzungsformat (Phrasen) setzen
    'PARAM. :(siehe VB-Beschreibung)
    '=====================================================
    Private Sub cboComposeFormatPhr_SelectedIndexChanged( _
            ByVal sender As Object, _
            ByVal e As System.EventArgs) Handles cboComposeFormatPhr.SelectedIndexChanged

        If mblnInitializeDone = False Or mblnChanging = True Then Exit Sub
        ' Phrase formats are stored separately for AddInf and IPA. The preview reads only the word
        ' format, so this repaint shows no bracket change.
        Select Case mintCurSty
            Case mCurStys.StyAddIndex(clsVP.menuStyAdd.AddInf)
                mCurStys.meintComposeFormatPhrInf = CurComposeFormatPhr()
            Case mCurStys.StyAddIndex(clsVP.menuStyAdd.IPA)
                mCurStys.meintComposeFormatPhrIpa = CurComposeFormatPhr()
            Case Else
                UnexpectedCase("")
        End Select
        '-Anzeige im Vorschaufeld aktualisieren
        picPreview.Invalidate()
        '-Setzen des Flags "Schriftstildateien geändert",
        SetUnsaved()
    End Sub
#End Region
End Class
