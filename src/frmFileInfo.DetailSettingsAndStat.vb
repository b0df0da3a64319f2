Partial Friend Class frmFileInfo
    Inherits Form

#Region "Controls"

#End Region

#Region "Own variables *** VARIABLES ***"

    ' Ob diese From bereits initialisiert ist.
    ' Wird durch Initialize_Form True gesetzt.

    ' Relative Breite der ListView-Spalte für
    ' Statistik für neue Tags (Rest geht gleichmäßig an die anderen Spalten)

    ' Dieses VF kann verändert werden.
    ' Falls diese From ein altes, vorhandenes File betrifft, ist es:
    '               mVF
    ' Falls diese From ein neues File betrifft, ist es die Kopie oder das Ur-VF

#End Region

#Region "Control Arrays"

#End Region




    Friend Enum menuMode
        ' Welches Feld/File wird untersucht?
        ExistingFile        ' Ogginal-Datei
        NewFile             ' Neue Datei (aber noch kein File-Name)
        NewFileCopy         ' Neue Datei als Kopie einer Ogginal-Datei
    End Enum

    Friend Enum menuResult
        MenuStep_1_2
        MenuStep_1_3
        MenuStep_3_4
        frmDBEdit
    End Enum

#Region "Dialog flow"

    Private Function ReallyCreateFolder(ByVal vintLang As Integer) As Boolean

        ' Fragen, ob wirklich ein neuer Ordner erstellt werden soll.
        ' Dies ist normalerweise _nicht_ empfohlen!
        ' Empfohlen sind nur Collections.
        ' Auch wenn eine Einzeldatei im selben Ordner liegt wie eien Collection, ist dies möglicherweise notwendig.
        ' Empfohlen sind Dateiordner nur, wenn Vid oder Phot enhalten ist.

        Dim mstrMessage As String
        Dim mMedSource As clsMediaTypeSource

        ' Sources eruieren
        mMedSource = mMediaSourceControls(vintLang).SelectedSource()

        ' Bei Vid und Phot soll er NIE fragen
        If Not mMedSource Is Nothing Then
            ' A source without parent sources falls through to the question.
            If Not mMedSource.ParentSources Is Nothing Then
                Select Case mMedSource.ParentSources.MedType
                    ' Hier wäre immer der Fall, dass bislang kein Vid bzw. Phot hinzugefügt wurden (Form würde nicht starten, wenn bereits existierenden).
                    ' Also: Ordner immer empfohlen!
                    Case genuMT.Vid, genuMT.Pho
                        ' A Vid or Pho parent means a folder is always recommended, so no question
                        ' is asked.
                        Return True
                End Select
            End If
        End If

        ' Sonst
        mstrMessage = Ty("Das Programm empfiehlt Ihnen, neue Media-Dateien nicht als Einzeldateien in Dateiordnern, sondern in Media-Sammlungen zu speichern. Dadurch stehen z.B. Vertonungen, die Sie einmal für eine V+{{keyword}} aufgenommen haben, automatisch in allen V+dateien zur Verfügung, in denen diese V+{{keyword}} vorkommt." & "§09461§")
        mstrMessage = mstrMessage & vbCrLf & vbCrLf & Ty("Möchten Sie dennoch einen Dateiordner hinzufügen?" & "§09462§")

        Select Case MsgBoxNormal(mstrMessage, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2, Ty("Ordner nicht empfohlen" & "§09463§"))
            Case MsgBoxResult.Yes
                ReallyCreateFolder = True
            Case Else
                ReallyCreateFolder = False
        End Select

    End Function
#End Region

#Region "Start / Initialisierung"

#Region "Kleinzeug"

    Private Function CurISOLang(ByVal vintLang As Integer) As clsISOLang
        ' Sprache des bestehenden Eintrags in cboLang, bzw. Undefined bei keiner

        CurISOLang = gLangInfos.ISOLang(cboLang(vintLang).Text)

        ' If the combo text is no known language, the VF's language is used. Before a VF exists,
        ' Undetermined is used.
        If CurISOLang Is Nothing Then
            If mVF Is Nothing Then
                CurISOLang = clsISOLang.Undetermined()
            Else
                CurISOLang = mVF.Lang(vintLang).ISOLang
            End If
        End If

    End Function

#End Region

#Region "Media-Daten"

    Private Sub cmdMediaSourceAddFolder_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceAddFolder_1.Click
        ' A folder is added only if ReallyCreateFolder agrees; collections below are added without
        ' asking.
        If ReallyCreateFolder(1) Then mMediaSourceControls(1).CmdAddFolder_Click(gUser)
    End Sub

    Private Sub cmdMediaSourceAddFolder_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceAddFolder_2.Click
        If ReallyCreateFolder(2) Then mMediaSourceControls(2).CmdAddFolder_Click(gUser)
    End Sub

    Private Sub cmdMediaSourceAddColl_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceAddColl_1.Click
        mMediaSourceControls(1).CmdAddColl_Click(CurISOLang(1), True, False)
    End Sub

    Private Sub cmdMediaSourceAddColl_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceAddColl_2.Click
        mMediaSourceControls(2).CmdAddColl_Click(CurISOLang(2), True, False)
    End Sub

    Private Sub cmdMediaSourceEdit_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceEdit_1.Click
        mMediaSourceControls(1).CmdEdit_Click(CurISOLang(1), True, False)
    End Sub

    Private Sub cmdMediaSourceEdit_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceEdit_2.Click
        mMediaSourceControls(2).CmdEdit_Click(CurISOLang(2), True, False)
    End Sub

    Private Sub cmdMediaSourceDestForNew_1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceDestForNew_1.Click
        mMediaSourceControls(1).CmdDestForNew_Click()
    End Sub

    Private Sub cmdMediaSourceDestForNew_2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMediaSourceDestForNew_2.Click
        mMediaSourceControls(2).CmdDestForNew_Click()
    End Sub

    Private Sub SetMediaBasePath(ByVal vMediaSources As clsMediaSources)
        ' ausschließlich Setzen des Media-Base-Paths für alle MediaSources

        If Not vMediaSources Is Nothing Then
            ' The base path follows the location option checked at call time. With no option
            ' checked, OptLocationValue reports this and NotFound is passed on.
            vMediaSources.BasePath = gInstallInfo.Path(OptLocationValue(), clsFile.menuFolder.Media, gUser)
        End If

    End Sub

#End Region

#End Region

#Region "Kleininterieur"

    Friend Function OptLocation(ByVal veintLocation As clsFile.menuLocation) As RadioButton
        ' Erhalt die Optionsschaltfläche, die zum angegebenen Ort geht

        Select Case veintLocation
            Case clsFile.menuLocation.Installed
                Return optLocationInstalled
            Case clsFile.menuLocation.Common
                Return optLocationCommon
            Case clsFile.menuLocation.Personal
                Return optLocationPrivate
            ' An unknown location is reported and Nothing is returned, so callers must handle
            ' Nothing.
            Case Else
                UnexpectedCase("")
                Return Nothing
        End Select

    End Function

    Friend Function OptLocationValue() As clsFile.menuLocation
        ' Erhält die Einstellung, die als Option in obiger Gruppe von OptionButtons getroffen wurde.
        ' Wenn Keine davon getroffen, wird eine Msg ausgegeben und Standard-Wert verwendet.

        If BlnOfOpt(optLocationInstalled) Then
            Return clsFile.menuLocation.Installed
        ElseIf BlnOfOpt(optLocationCommon) Then
            Return clsFile.menuLocation.Common
        ElseIf BlnOfOpt(optLocationPrivate) Then
            Return clsFile.menuLocation.Personal
        Else
            ' No option checked is reported, and NotFound is returned instead of a real location.
            UnexpectedCase("")
            Return clsFile.menuLocation.NotFound
        End If

    End Function

#End Region

#Region "Detail-Einstellungen"

#Region "Unit-Eigenschaften"

    Private Sub cmdSetUnitOptModern_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSetUnitOptModern.Click
        ' In Modern-Einheiten (sowohl Wr als auch Ph) Opt ändern,
        ' denen dieselbe Variante wie Cont eingestellt,
        ' denen dieselbe Klassenauswahl wie Cont eingestellt,
        ' oder bei denen Fehlen als Gangart eingestellt.

        mVF.ResetUnitOpt(False, clsUnitOptSpecific.menuSpecialVF.None)

    End Sub

    Private Sub cmdSetUnitOptAncient_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSetUnitOptAncient.Click
        ' In Ancient-Einheiten (sowohl Wr als auch Ph) Opt ändern,
        ' denen dieselbe Variante wie Cont eingestellt,
        ' denen dieselbe Klassenauswahl wie Cont eingestellt,
        ' oder bei denen Fehlen als Gangart eingestellt.

        mVF.ResetUnitOpt(True, clsUnitOptSpecific.menuSpecialVF.None)

    End Sub

    Private Sub cmdSetUnitOptTranslation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSetUnitOptTranslation.Click
        ' In Translation-Einheiten (sowohl Wr als auch Ph) OptCont ändern,
        ' denen dieselbe Variante wie Cont eingestellt, oder
        ' bei denen Fehlen als Gangart eingestellt.

        mVF.ResetUnitOptCont(False, clsUnitOptCommon.menuSpecialVF.None)

    End Sub

    Private Sub cmdSetUnitOptForms_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSetUnitOptForms.Click
        ' In Flexion-/Konjugation-Einheiten (sowohl Wr als auch Ph) OptCont ändern,
        ' denen dieselbe Variante wie Cont eingestellt, oder
        ' bei denen Fehlen als Gangart eingestellt.

        mVF.ResetUnitOptCont(True, clsUnitOptCommon.menuSpecialVF.None)

    End Sub

#End Region

#End Region

#Region "Results Folder/File"

    Private Sub cboStandardFolder_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboStandardFolder.TextChanged
        ' For an existing file the folder is left as it is. Only new files and copies follow the
        ' combo.
        If Not (meintMode = menuMode.ExistingFile) Then
            ' With the demo restriction the chosen folder is ignored and the demo folder is always
            ' used.
            If gAccess.RestrictToDemoFolder Then
                ' Nur in DemoFolder speichern.
                txtFolder.Text = gstrDemoFolder
            Else
                txtFolder.Text = cboStandardFolder.Text
            End If
        End If
    End Sub

#End Region

#Region "Category-Transfer"

    Private Sub lstCatTransferName_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lstCatTransferName.ItemCheck
        ' Alle Tags, die deaktiviert werden, werden zugleich auch in der Kategorienliste deaktiviert.
        ' WENN Initialisierung beendet.

        If Not mblnInitializeDone Then Return ' Response for initialization

        ' ItemCheck fires before the state changes, so NewValue is the pending state. Unchecking a
        ' category from here raises the content handler with Unchecked, which does nothing, so the
        ' two handlers do not loop.
        If e.NewValue = CheckState.Unchecked _
        And e.Index >= 0 Then
            For i As Integer = 0 To lstCatTransferContent.Items.Count - 1
                ' Items are matched by reference (Is), so both lists must hold the same object
                ' instances for a tag and its category.
                If lstCatTransferContent.Items(i) Is lstCatTransferName.Items(e.Index) Then
                    ' Deactivate corresponding category
                    lstCatTransferContent.SetItemChecked(i, False)
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub lstCatTransferContent_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lstCatTransferContent.ItemCheck
        ' Alle Kategorien, die aktiviert werden, werden zugleich auch in der Tag-Liste aktiviert.
        ' WENN Initialisierung beendet.
        ' Dadurch wird beim Click auf eine Kategorie zugleich auch der zugrunde liegende Tag aktiviert.

        If Not mblnInitializeDone Then Return ' Response for initialization

        ' Checking the tag from here raises the name handler with Checked, which does nothing, so
        ' no loop arises.
        If e.NewValue = CheckState.Checked _
        And e.Index >= 0 Then
            For i As Integer = 0 To lstCatTransferName.Items.Count - 1
                If lstCatTransferName.Items(i) Is lstCatTransferContent.Items(e.Index) Then
                    ' Activate corresponding tag
                    lstCatTransferName.SetItemChecked(i, True)
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub cmdCatTransferNameAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCatTransferNameAll.Click
        ' Alle Kat-Tags aktivieren

        LstCheck(lstCatTransferName, True)
    End Sub

    Private Sub cmdCatTransferNameNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCatTransferNameNone.Click
        ' Keine V+Kategorien einbeziehen

        LstCheck(lstCatTransferContent, False)
        LstCheck(lstCatTransferName, False)
    End Sub

    Private Sub cmdCatTransferContentAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCatTransferContentAll.Click
        ' Alle V+Kategorien einbeziehen
        ' inklusive aller markierten Kat-Tags.

        LstCheck(lstCatTransferName, True)
        LstCheck(lstCatTransferContent, True)
    End Sub

    Private Sub cmdCatTransferContentNone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCatTransferContentNone.Click
        ' Keine V+Kategorien einbeziehen.
        ' Kat-Tags bleiben unverändert.

        LstCheck(lstCatTransferContent, False)
    End Sub

#End Region

#Region "File Edit Message"

    Private Sub chkShowEditMessage_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkShowEditMessage.CheckedChanged
        ' The note box is shown only while the checkbox is checked.
        txtEditMessage.Visible = BlnOfChk(chkShowEditMessage)
    End Sub

#End Region

#Region "Results Folder/File"

    Private Sub ShowResultsFolderFile()
        ' Anzeigen des Ergebnisfolders bzw. Ergebnisfiles

        If (meintMode = menuMode.ExistingFile) Then
            ' The path is built from the user folder, an abbreviation placeholder, the training
            ' folder and the training file of the VF.
            txtResultsFolderFile.Text = clsInstallInfo.FolderNameUser(genuVersion.V5) & DirSep() & Ty("[Kürzel]§06394§") & DirSep() & clsInstallInfo.FolderNameTrain(genuVersion.V5) & DirSep() & mVF.mstrTrainFile
        Else
            ' Only an existing file has a results path to show; other modes are reported.
            UnexpectedCase("")
        End If

    End Sub

#End Region

#Region "Statistik"

    Private Sub lvwStat_Layout(ByVal sender As Object, ByVal e As LayoutEventArgs) Handles lvwStat.Layout
        ' Spaltenbreiten der Statistik-ListView an die verfügbare Breite anpassen

        Dim intWidth As Integer
        Dim intColWidthOther As Integer
        Dim intColWidthText As Integer
        Dim oColumn As ColumnHeader

        ' Fewer than seven columns means the columns are not set up yet, so nothing is resized.
        If lvwStat.Columns.Count < mintLVW_STAT_COL_COUNT Then Return

        intWidth = lvwStat.ClientSize.Width
        ' For example, a width of 700 gives the text column 280 and each of the six number columns
        ' (700 - 280) \ 6 = 70. With 701, the text column is CInt(280.4) = 280 and the others are
        ' 421 \ 6 = 70, leaving one pixel unused.
        intColWidthText = CInt(intWidth * msngLVW_STAT_COL_TEXT_WIDTH)
        intColWidthOther = (intWidth - intColWidthText) \ mintLVW_STAT_COL_NUM_COUNT

        For i As Integer = 0 To 6
            oColumn = lvwStat.Columns(i)
            If i = 0 Then
                ' Text-Spalte
                oColumn.Width = intColWidthText
                oColumn.TextAlign = HorizontalAlignment.Left
            Else
                ' Zahlen-Spalten
                oColumn.Width = intColWidthOther
                oColumn.TextAlign = HorizontalAlignment.Right
            End If
        Next

    End Sub

#End Region

#Region "Lang-Info"

    Private Sub txtLangCaption_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtLangCaption_2.TextChanged, txtLangCaption_1.TextChanged
        SetLangLabels()
    End Sub

#End Region

End Class

#Region "File Info Stat"
''' <summary>
''' Statistics for one language (1 or 2), or the combined figures of both (0). Per row, TreatVEntry
''' runs on each language object, then FinishRow runs on the combined one. At the end, FinishVF runs
''' on the combined one. Arrays are indexed by menuTag.
''' </summary>
Friend Class clsFileInfoStat

    Private mintLang As Integer

    Private mintTagCount() As Integer
    ' Anzahl der Vorkommen eines Tags in einem (von 2) Lin einer Zeile

    Private mintEntryCount() As Integer
    ' Anzahl der Zeilen, in denen ein bestimmter Tag auftaucht

    Private mintTextLenMax() As Integer
    ' Maximale Text-Länge eines Tags in einem (von 2) Lin

    Private mintTextLenSum() As Integer
    ' Gesamt-Textlänge bei diesem Tag

    Private mblnTagFound() As Boolean
    ' Für jedes Tag von mintTagCount(): Ob dieser Tag im aktuellen Eintrag vorkommt
    ' => Wird durch TreatVEntry initialisiert.

    Friend Const mintN_TAG As Integer = 24
    ' Anzahl der Tags in mintTagCount() bzw. mintTextLenSum()

    Friend Enum menuTag
        ' Tags
        ' In frmFileInfo

        WrdX        ' Stichwörter gesamt
        WrdN        ' Normale V+n{{keywords}}: Klar abgetrennt
        WrdN_Gap    ' mit Lückentext
        WrdN_NoGap  ' ohne Lückentext
        WrdF        ' Flexionen, Konjugationen
        WrdC        ' Kommentare

        PhrX        ' Sätze gesamt
        PhrN        ' Normale V+n{{Phrase}}
        PhrN_Gap
        PhrN_NoGap
        PhrF        ' Übungen
        PhrC        ' Kommentare

        Add         ' Zusatzinfos
        AddGiv      ' Gegeben
        AddRig      ' Richtige Alternativen
        AddWro      ' Falsche Alternativen
        AddInf      ' Lernhilfen
        AddPuz      ' Puzzle-Text 

        Med         ' Medien ALLE
        MedAud      ' Audios
        MedPic      ' Bilder
        MedVid      ' Videos
        MedTxt      ' Texte
        MedPho      ' Lautschrift
    End Enum

    ''' <summary>
    ''' The group headers WrdX, PhrX, Add and Med get an empty line above them. All other tags are
    ''' set to False through the ByRef flag.
    ''' </summary>
    Friend Shared Function TagName(ByVal veintITag As menuTag, ByRef rblnAddEmptyLineAboveTag As Boolean) As String
        ' Diesen moduleintischen Wert in der moduleinternen Collection finden und entsprechenden erhalten
        Select Case veintITag
            Case menuTag.WrdX, menuTag.PhrX, menuTag.Add, menuTag.Med
                rblnAddEmptyLineAboveTag = True
            Case Else
                rblnAddEmptyLineAboveTag = False
        End Select
        Select Case veintITag
            Case menuTag.WrdX
                TagName = Ty("Stichwörter" & "§09464§")
            Case menuTag.WrdN
                TagName = Tx("* ~1", Ty("davon normale V+n{{keywords}}" & "§09465§"))
            Case menuTag.WrdN_Gap
                TagName = ""
            Case menuTag.WrdN_NoGap
                TagName = ""
            Case menuTag.WrdF
                TagName = Tx("* ~1", Ty("davon Formen" & "§09466§"))
            Case menuTag.WrdC
                TagName = Tx("* ~1", Ty("davon Kommentare" & "§09467§"))

            Case menuTag.PhrX
                TagName = Ty("Sätze" & "§09468§")
            Case menuTag.PhrN
                TagName = Tx("* ~1", Ty("davon normale Sätze" & "§09469§"))
            Case menuTag.PhrN_Gap
                TagName = Tx("* ... ~1", Ty("mit Lücken" & "§09470§"))
            Case menuTag.PhrN_NoGap
                TagName = Tx("* ... ~1", Ty("ohne Lücken" & "§09471§"))
            Case menuTag.PhrF
                TagName = Tx("* ~1", Ty("davon Übungen" & "§09472§"))
            Case menuTag.PhrC
                TagName = Tx("* ~1", Ty("davon Kommentare" & "§09473§"))

            Case menuTag.Add
                TagName = Ty("Zusatzinfos" & "§09474§")
            Case menuTag.AddGiv
                TagName = ""
            Case menuTag.AddRig
                TagName = Tx("* ~1", Ty("Richtige Alternativen" & "§09475§"))
            Case menuTag.AddWro
                TagName = Tx("* ~1", Ty("Falsche Alternativen" & "§09476§"))
            Case menuTag.AddInf
                TagName = Tx("* ~1", Ty("Lernhilfen" & "§09477§"))
            Case menuTag.AddPuz
                TagName = Tx("* ~1", Ty("Rätsel-Texte" & "§09478§"))

            Case menuTag.Med
                TagName = Ty("Media-Verweise" & "§09479§")
            Case menuTag.MedAud
                TagName = Tx("* ~1", Ty("Audio" & "§09480§"))
            Case menuTag.MedPic
                TagName = Tx("* ~1", Ty("Bild" & "§09481§"))
            Case menuTag.MedVid
                TagName = Tx("* ~1", Ty("Video" & "§09482§"))
            Case menuTag.MedTxt
                TagName = Tx("* ~1", Ty("Text" & "§09483§"))
            Case menuTag.MedPho
                TagName = Tx("* ~1", Ty("Lautschrift" & "§09484§"))
            Case Else
                UnexpectedCase("")
                TagName = ""
        End Select
    End Function

    Friend Shared Function AddEmptyLineBeforeTag(ByVal veintITag As menuTag) As Boolean

    End Function

    Friend Function TagCount(ByVal veintTag As menuTag) As String
        Return StatStr(mintTagCount(veintTag))
    End Function

    Friend Function EntryCount(ByVal veintTag As menuTag) As String
        Return StatStr(mintEntryCount(veintTag))
    End Function

    Friend Function TextLenMax(ByVal veintTag As menuTag) As String
        Return StatStr(mintTextLenMax(veintTag))
    End Function

    Friend Function TextLenSum(ByVal veintTag As menuTag) As String
        Return StatStr(mintTextLenSum(veintTag))
    End Function

    Friend Shared Function StatStr(ByVal vintNum As Integer) As String
        ' Zero is shown as "-" rather than as a number.
        If vintNum = 0 Then
            Return ("-")
        Else
            Return (CultStr(vintNum, True))
        End If
    End Function

    Friend Sub New(ByVal vintLang As Integer)
        ' mintN_TAG must equal the number of menuTag members (24), since every array is indexed by
        ' menuTag. A new tag needs a larger mintN_TAG.
        ReDim mintTagCount(mintN_TAG - 1)
        ReDim mintEntryCount(mintN_TAG - 1)
        ReDim mintTextLenMax(mintN_TAG - 1)
        ReDim mintTextLenSum(mintN_TAG - 1)
        mintLang = vintLang
    End Sub

    Friend Sub TreatVEntry(ByVal vVEntry As clsVEntry)
        ' Eruiert die Statistik zu einem VEntry auf einmal

        If mintLang = 0 Then UnexpectedCase("")

        ' ReDim gives a fresh all-False array. This clears the found flags from the previous row,
        ' so FinishRow counts only tags of this entry. TreatVEntry must run for both languages
        ' before each FinishRow.
        ReDim mblnTagFound(mintN_TAG - 1)

        For i As Integer = 0 To vVEntry.mintNVLin - 1
            TreatVLin(vVEntry.mVLin(i))
        Next

        ' The entry is disposed here, so the caller must not use it after this call.
        vVEntry.Dispose()

    End Sub

    Private Sub TreatVLin(ByVal vVLin As clsVLin)
        ' Fügt die Statistik zu diesem Lin den bisherigen Statistik-Daten hinzu

        Dim intITag As menuTag

        If vVLin.IsWrd Then
            mblnTagFound(menuTag.WrdX) = True
            ' WrdX generell

            Select Case vVLin.meintType
                Case clsVLin.menuType.Normal
                    mblnTagFound(menuTag.WrdN) = True

                    ' A normal line with at least one gap counts as Gap; one with no gap counts as
                    ' NoGap.
                    If vVLin.mintNVGap > 0 Then
                        intITag = menuTag.WrdN_Gap
                    Else
                        intITag = menuTag.WrdN_NoGap
                    End If

                Case clsVLin.menuType.Form
                    intITag = menuTag.WrdF
                Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                    intITag = menuTag.WrdC
                Case Else
                    UnexpectedCase("")
                    Return
            End Select
        Else
            mblnTagFound(menuTag.PhrX) = True
            ' Satz

            Select Case vVLin.meintType
                Case clsVLin.menuType.Normal
                    mblnTagFound(menuTag.PhrN) = True
                    If vVLin.mintNVGap > 0 Then
                        intITag = menuTag.PhrN_Gap
                    Else
                        intITag = menuTag.PhrN_NoGap
                    End If
                Case clsVLin.menuType.Form
                    intITag = menuTag.PhrF
                Case clsVLin.menuType.Comment, clsVLin.menuType.GeneralComment
                    intITag = menuTag.PhrC
                Case Else
                    UnexpectedCase("")
                    Return
            End Select
        End If

        ' Each line is counted once, under its leaf tag only. The group flags set above serve the
        ' entry counts.
        mblnTagFound(intITag) = True
        mintTagCount(intITag) += 1

        ' Text selbst
        TreatText(intITag, vVLin.mstrText)

        ' Zusatzdaten
        TreatVAdds(vVLin.mVAdds)
        TreatVMeds(vVLin.mVMeds)

        ' Zusatzdaten Lücken
        If vVLin.mintNVGap > 0 Then
            Dim oVGap As clsVGap
            ' Adds and media attached to gaps are counted under their own kind tags, in addition
            ' to those of the line.
            For i As Integer = 0 To vVLin.mintNVGap - 1
                oVGap = vVLin.mVGap(i)
                TreatVAdds(oVGap.mVAdds)
                TreatVMeds(oVGap.mVMeds)
            Next
        End If

    End Sub

    Private Sub TreatVAdds(ByVal vVAdds As clsVAdds)
        ' Fügt die Statistik zu diesen VAdds den bisherigen Statistik-Daten hinzu

        Dim eintAT As genuAT
        Dim intITag As menuTag
        Dim oVAddType As clsVAddType
        Dim oVAddElem As clsVAddElem

        If vVAdds Is Nothing Then Return

        ' Index i is cast to genuAT. An index that is none of the five kinds is reported and
        ' skipped.
        For i As Integer = 0 To 4
            oVAddType = vVAdds.mType(i)
            If oVAddType.HasElem Then
                eintAT = i
                Select Case eintAT
                    Case genuAT.Giv
                        intITag = menuTag.AddGiv
                    Case genuAT.Rig
                        intITag = menuTag.AddRig
                    Case genuAT.Wro
                        intITag = menuTag.AddWro
                    Case genuAT.Inf
                        intITag = menuTag.AddInf
                    Case genuAT.Puz
                        intITag = menuTag.AddPuz
                    Case Else
                        UnexpectedCase("")
                        Continue For
                End Select
                For j As Integer = 0 To oVAddType.mintNElem - 1
                    oVAddElem = oVAddType.mElem(j)

                    ' Empty slots are skipped. They set no flag and add no count.
                    If Not oVAddElem Is Nothing Then
                        mblnTagFound(intITag) = True
                        mblnTagFound(menuTag.Add) = True

                        mintTagCount(intITag) += 1
                        TreatText(intITag, oVAddElem.mstrText)

                        ' Zusatzdaten
                        TreatVMeds(oVAddElem.mVMeds)
                    End If
                Next
            End If
        Next

    End Sub

    Private Sub TreatVMeds(ByVal vVMeds As clsVMeds)
        ' Fügt die Statistik zu diesen VMeds den bisherigen Statistik-Daten hinzu

        Dim eintMT As genuMT
        Dim intITag As menuTag
        Dim oVMedType As clsVMedType
        Dim oVMedElem As clsVMedElem

        If vVMeds Is Nothing Then Return

        ' Index i is cast to genuMT. An index that is none of the five kinds is reported and
        ' skipped.
        For i As Integer = 0 To 4
            oVMedType = vVMeds.mType(i)
            If oVMedType.HasElem Then
                eintMT = i
                Select Case eintMT
                    Case genuMT.Aud
                        intITag = menuTag.MedAud
                    Case genuMT.Pic
                        intITag = menuTag.MedPic
                    Case genuMT.Vid
                        intITag = menuTag.MedVid
                    Case genuMT.Txt
                        intITag = menuTag.MedTxt
                    Case genuMT.Pho
                        intITag = menuTag.MedPho
                    Case Else
                        UnexpectedCase("")
                        Continue For
                End Select
                For j As Integer = 0 To oVMedType.mintNElem - 1
                    oVMedElem = oVMedType.mElem(j)

                    If Not oVMedElem Is Nothing Then
                        mblnTagFound(intITag) = True
                        mblnTagFound(menuTag.Med) = True

                        mintTagCount(intITag) += 1
                        TreatText(intITag, oVMedElem.mstrText)
                    End If
                Next
            End If
        Next

    End Sub

    Private Sub TreatText(ByVal veintTag As menuTag, _
    ByVal vstrText As String)
        ' Eruiert die Text-Länge dieses Textes und fügt sie allfälligen Längen hinzu,
        ' also schaut on diese Länge größer als bisherige Maximal-Länge für diesen Tag ist
        ' und zählt das hiesige Längen-Ergebnis zur Gesamt-Längen-Summe für diesen Tag

        Dim intTextLen As Integer
        Dim intPosEnd As Integer    ' Position des letzten Zeichens eines Markups in vstrText
        Dim intPosStart As Integer
        Dim intStart As Integer

        ' The element has already been counted by the caller. Null or empty text adds nothing to
        ' the maximum or the sum, so it counts with length 0.
        If String.IsNullOrEmpty(vstrText) Then Return

        intStart = 0
        intPosStart = 1
        intPosEnd = 1
        Do
            ' Bislang um Markup verkürzte Text-Länge = von letzter Pos (intPosStart = Nachherige des letzten Markups)
            ' bis zum nächsten Markup (intPosEnd = Vorherige des nächsten Markups)
            intPosEnd = InStr(intPosEnd, vstrText, "[")
            If intPosEnd = 0 Then

                ' Kein Markup mehr vorhanden
                intStart += vstrText.Length + 1 - intPosStart
                Exit Do
            Else
                intStart += intPosEnd - intPosStart
                If StrContainsAt(vstrText, intPosEnd, "[H61]", True, 0) Then
                    intStart += 1
                ElseIf StrContainsAt(vstrText, intPosEnd, "[H63]", True, 0) Then
                    intStart += 1
                End If
            End If

            ' Nächste Posittion
            intPosEnd = InStr(intPosEnd, vstrText, "]")
            If intPosEnd = 0 Then
                UnexpectedCase("")
                Exit Do
            Else
                intPosEnd += "]".Length
                intPosStart = intPosEnd
            End If
        Loop
        intTextLen = intStart

        ' The maximum and sum are kept per tag. FinishVFCalcSums later folds them into the group
        ' tags.
        mintTextLenMax(veintTag) = MaxInt(mintTextLenMax(veintTag), intTextLen)
        mintTextLenSum(veintTag) += intTextLen

    End Sub

    Friend Sub FinishRow(ByVal vStat1 As clsFileInfoStat, _
    ByVal vStat2 As clsFileInfoStat)

        ' FinishRow and FinishVF belong to the combined object, created with language 0. The
        ' per-language objects (1 and 2) are passed in, and a non-zero language here is reported.
        If mintLang Then UnexpectedCase("")

        vStat1.FinishRowIncreaseEntryCount()
        vStat2.FinishRowIncreaseEntryCount()

        For i As Integer = 0 To mintN_TAG - 1
            ' A row adds one to the combined entry count even when both languages contain the tag.
            ' For example, a row with words in both languages adds 1 to each language's WrdX entry
            ' count, and also adds 1 here, not 2.
            If vStat1.mblnTagFound(i) Or vStat2.mblnTagFound(i) Then
                mintEntryCount(i) += 1
            End If
        Next

    End Sub

    Private Sub FinishRowIncreaseEntryCount()
        ' Überprüft für diesen Hauptlang, ob für eine Zeile Entr-Length entsprechend erhöht werden müssen,

        Dim n As Integer

        If mintLang = 0 Then UnexpectedCase("")

        ' Adds one per tag that occurs at least once in the current entry, however often it occurs
        ' there.
        For n = 0 To mintN_TAG - 1
            If mblnTagFound(n) Then
                mintEntryCount(n) += 1
            End If
        Next

    End Sub

    Friend Sub FinishVF(ByVal vStat1 As clsFileInfoStat, _
    ByVal vStat2 As clsFileInfoStat)
        ' Abschlussarbeiten bei der Eruierung von Statistik-Infos
        ' => Besonders Summe aus beiden Statistik-Daten erstellen und Minimal- bzw. Maximal-Daten vereinigen

        If mintLang Then UnexpectedCase("")

        ' Each language first rebuilds its own group totals. The combined totals then add or
        ' maximise those finished figures. The combined object's own entry counts come only from
        ' FinishRow.
        vStat1.FinishVFCalcSums()
        vStat2.FinishVFCalcSums()

        For i As Integer = 0 To mintN_TAG - 1
            ' Counts and length sums add across both languages. The maximum takes the larger of
            ' the two. For example, maxima of 40 and 55 give 55.
            Me.mintTagCount(i) = vStat1.mintTagCount(i) + vStat2.mintTagCount(i)
            Me.mintTextLenSum(i) = vStat1.mintTextLenSum(i) + vStat2.mintTextLenSum(i)
            Me.mintTextLenMax(i) = MaxInt(vStat1.mintTextLenMax(i), vStat2.mintTextLenMax(i))
        Next

    End Sub

    Private Sub FinishVFCalcSums()
        ' Abschlussarbeiten bei der Eruierung von Statistik-Infos
        ' => Besonders Summen erstellen

        If mintLang = 0 Then UnexpectedCase("")

        ' Group counts are not incremented while scanning, only their leaf tags. They are rebuilt
        ' here, so the leaf totals must be final before this runs. WrdN must be set before WrdX,
        ' and PhrN before PhrX. For example, WrdN_Gap 3 and WrdN_NoGap 5 give WrdN 8. Adding WrdF
        ' 2 and WrdC 1 gives WrdX 11.
        mintTagCount(menuTag.WrdN) = mintTagCount(menuTag.WrdN_Gap) + mintTagCount(menuTag.WrdN_NoGap)
        mintTagCount(menuTag.WrdX) = mintTagCount(menuTag.WrdN) + mintTagCount(menuTag.WrdF) + mintTagCount(menuTag.WrdC)
        mintTagCount(menuTag.PhrN) = mintTagCount(menuTag.PhrN_Gap) + mintTagCount(menuTag.PhrN_NoGap)
        mintTagCount(menuTag.PhrX) = mintTagCount(menuTag.PhrN) + mintTagCount(menuTag.PhrF) + mintTagCount(menuTag.PhrC)
        mintTagCount(menuTag.Add) = mintTagCount(menuTag.AddGiv) + mintTagCount(menuTag.AddRig) + mintTagCount(menuTag.AddWro) + mintTagCount(menuTag.AddInf) + mintTagCount(menuTag.AddPuz)
        mintTagCount(menuTag.Med) = mintTagCount(menuTag.MedAud) + mintTagCount(menuTag.MedPic) + mintTagCount(menuTag.MedVid) + mintTagCount(menuTag.MedTxt) + mintTagCount(menuTag.MedPho)

        mintTextLenSum(menuTag.WrdN) = mintTextLenSum(menuTag.WrdN_Gap) + mintTextLenSum(menuTag.WrdN_NoGap)
        mintTextLenSum(menuTag.WrdX) = mintTextLenSum(menuTag.WrdN) + mintTextLenSum(menuTag.WrdF) + mintTextLenSum(menuTag.WrdC)
        mintTextLenSum(menuTag.PhrN) = mintTextLenSum(menuTag.PhrN_Gap) + mintTextLenSum(menuTag.PhrN_NoGap)
        mintTextLenSum(menuTag.PhrX) = mintTextLenSum(menuTag.PhrN) + mintTextLenSum(menuTag.PhrF) + mintTextLenSum(menuTag.PhrC)
        mintTextLenSum(menuTag.Add) = mintTextLenSum(menuTag.AddGiv) + mintTextLenSum(menuTag.AddRig) + mintTextLenSum(menuTag.AddWro) + mintTextLenSum(menuTag.AddInf) + mintTextLenSum(menuTag.AddPuz)
        mintTextLenSum(menuTag.Med) = mintTextLenSum(menuTag.MedAud) + mintTextLenSum(menuTag.MedPic) + mintTextLenSum(menuTag.MedVid) + mintTextLenSum(menuTag.MedTxt) + mintTextLenSum(menuTag.MedPho)

        mintTextLenMax(menuTag.WrdN) = MaxInt(mintTextLenMax(menuTag.WrdN_Gap), mintTextLenMax(menuTag.WrdN_NoGap))
        mintTextLenMax(menuTag.WrdX) = MaxInt(mintTextLenMax(menuTag.WrdN), mintTextLenMax(menuTag.WrdF), mintTextLenMax(menuTag.WrdC))
        mintTextLenMax(menuTag.PhrN) = MaxInt(mintTextLenMax(menuTag.PhrN_Gap), mintTextLenMax(menuTag.PhrN_NoGap))
        mintTextLenMax(menuTag.PhrX) = MaxInt(mintTextLenMax(menuTag.PhrN), mintTextLenMax(menuTag.PhrF), mintTextLenMax(menuTag.PhrC))
        ' The maximum over the five kinds is taken in two steps. The second step starts from the
        ' first step's result, so these two lines must stay in this order. The same holds for Med
        ' below.
        mintTextLenMax(menuTag.Add) = MaxInt(mintTextLenMax(menuTag.AddGiv), mintTextLenMax(menuTag.AddRig), mintTextLenMax(menuTag.AddWro))
        mintTextLenMax(menuTag.Add) = MaxInt(mintTextLenMax(menuTag.Add), mintTextLenMax(menuTag.AddInf), mintTextLenMax(menuTag.AddPuz))
        mintTextLenMax(menuTag.Med) = MaxInt(mintTextLenMax(menuTag.MedAud), mintTextLenMax(menuTag.MedPic), mintTextLenMax(menuTag.MedVid))
        mintTextLenMax(menuTag.Med) = MaxInt(mintTextLenMax(menuTag.Med), mintTextLenMax(menuTag.MedTxt), mintTextLenMax(menuTag.MedPho))
    End Sub

End Class
#End Region
