''' <summary>
''' Holds export data and option sets, and runs two file jobs: building new vocabulary files from
''' the active one, and unpacking package or vocabulary files found in folders. clsExportDBCat and
''' clsExportDBCatEntry are plain records, and an entry keeps a cached hash of its content so
''' comparisons can bail out early. Both option classes follow one pattern on clsOpt: named fields
''' are copied to and from the base arrays by ReadFromArrays and WriteToArrays, and to and from a
''' form by GetFromFrm and SetToFrm. Load and FromStringV reset to SetPrefs defaults before reading
''' and again on failure. clsExtract gathers its file list once in its constructor, and Start then
''' works through that list while Cancel sets a flag that Start checks after each file.
''' </summary>
Friend Class clsExportDBCat
    'Wertetabelle, in der für jede Kategorie die Eigenschaften in bezug auf
    'ein anderes VokFile gespeichert werden.

    Friend mstrName As String                       'Name der Kategorie
    Friend meintType As genuFT                      'Typ
    Friend mblnMatch As Boolean                     'muss mit anderem Wert übereinstimmen
    Friend mintEntryOffset As Integer               'Differenz bei "muss mit anderem Wert übereinstimmen"
    Friend mintNEntry As Integer                    'Anzahl Wertepaare, für die diese Kategorie Quelle ist.

    ''' <summary>
    ''' Only the name and type come from the caller; matching is off and both counters start at
    ''' zero.
    ''' </summary>
    Friend Sub New(ByVal vstrTableName As String, ByVal veintType As genuFT)
        'kurze Form der Übertragung in vorhersehbare Kategorien, RefTable
        mstrName = vstrTableName
        meintType = veintType
        mblnMatch = False
        mintEntryOffset = 0
        mintNEntry = 0
    End Sub
End Class
''' <summary>
''' One value with its transfer flag and destination ID, whose content is kept together with its
''' hash.
''' </summary>
Friend Class clsExportDBCatEntry

    Friend mblnTransfer As Boolean
    Friend mintDestID As Integer
    Private mstrCont As String
    Private mintContHash As Integer
    ''' <summary>
    ''' Every assignment recomputes mintContHash, so the two fields stay in step only while content
    ''' is set through this property; value must not be Nothing, since GetHashCode is called on it.
    ''' </summary>
    Friend Property Cont As String
        Get
            Return mstrCont
        End Get
        Set(value As String)
            mstrCont = value
            mintContHash = mstrCont.GetHashCode
        End Set
    End Property
    ''' <summary>
    ''' The caller passes the test string's own GetHashCode so it can be computed once and reused
    ''' across many entries. Different hashes prove the strings differ and return False at once.
    ''' Equal hashes still need the full string comparison, because different strings can share a
    ''' hash.
    ''' </summary>
    Friend Function ContMatches(ByVal vstrTestCont As String, _
                                ByVal vintTestContHash As Integer) As Boolean
        If mintContHash <> vintTestContHash Then Return False
        Return mstrCont = vstrTestCont
    End Function

    ''' <summary>
    ''' The fields are set directly, not through Cont, so the hash here is not computed from the
    ''' content; assign Cont before relying on ContMatches.
    ''' </summary>
    Friend Sub New()
        mblnTransfer = False
        mintDestID = 0
        mstrCont = ""
        mintContHash = 0
    End Sub
End Class
''' <summary>
''' Export options for the database export, persisted by clsOpt and shown on uctExportDB.
''' </summary>
Friend Class clsExportDBOpt
    Inherits clsOpt
    'Form                       As          Controls bli    Controls lng
    'frmExDB							43					38
    '		inkl. zVocDesk		20					20
    'gemeinsam:				23					18

    'Ja		Ja	Bl	D		XS		Nein 	Frage	Anzahl	Damit werden
    Friend mblnNewFile As Boolean            '×		×	ChkBl	DF		FF		FF		FF		1	Neue Datei erzeugen? (Faktor(frag) / Faktor(nein))
    Friend mblnPrivate As Boolean            '×   	   			DF		FF		FF		FF		1	private(true)/public(false) exportieren?
    Friend mblnVFile As Boolean              '×		   	ChkBl			DF		FF		FF		FF		1	VFile als Ganzes exportieren?
    Friend mblnNoDoubleCat As Boolean        ' 		×	ChkBl			DF		FF		FF		FF		1	keine Überträge doppelter Kategorien von allg ins VFile bzw umgkehrt
    Friend mblnNoDoubleVoc As Boolean        ' 		×	ChkBl			DF		FF		FF		FF		1	keine Überträge doppelter Wertepaare von allg ins VFile bzw umgkehrt
    Friend mblnExportResults_OLD As Boolean       ' 		×	ChkBl			DF		FF		FF		FF		1	gelernte Paare von von allg ins VFile bzw umgkehrt übertragen
    Friend mblnExportFilterSorts As Boolean  '×		   	ChkBl			DF		FF		FF		FF		1	Filter & Sortierungen übertragen
    Friend mblnExportTutResults As Boolean   '×		   	ChkBl			DF		FF		FF		FF		1	Tutorien übertragen
    Friend mblnSplitSentences As Boolean     ' 		×	ChkBl			DF		FF		FF		FF		1	Sätze in ihre Grundbestandteile trennen
    Friend mshoStyle As Short                ' 		×		Cbo				DF		FF		FF		FF		1	Übertragungsstil (Liste oder Tabelle)
    Friend mshoCat As Short                  ' 		×		Cbo				DF		FF		FF		FF		1	Kategorie ermitteln aus Zeilen (1) oder Spalten (2)? 0==Quelle
    Friend mstrFileDescription As String     '×		   			DF		FF		FF		FF		1	Dateibezeichnung aus OutputFrame

    Friend Sub New()
        ' The indices used below run 1 to 9 for mbln, 1 to 2 for msho and only 1 for mstr; these
        ' must stay within what the base class sets up.
        MyBase.New(2, 9, 0, 2, 0, 0, 0, 0, 0, 0, 0, 0, 1, 0)
    End Sub

    ''' <summary>
    ''' Copies the 1-based base arrays into the named fields; each index must match the one
    ''' WriteToArrays uses, or saved values land in the wrong option.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)

        mblnNewFile = mbln(1)
        mblnPrivate = mbln(2)
        mblnVFile = mbln(3)
        mblnNoDoubleCat = mbln(4)
        mblnNoDoubleVoc = mbln(5)
        mblnExportResults_OLD = mbln(6)
        mblnExportFilterSorts = mbln(7)
        mblnExportTutResults = mbln(8)
        mblnSplitSentences = mbln(9)

        mshoStyle = msho(1)
        mshoCat = msho(2)

        mstrFileDescription = mstr(1)

    End Sub
    ''' <summary>
    ''' Mirror of ReadFromArrays: same index per field, so a new option needs a new slot in both
    ''' methods.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()
        mbln(1) = mblnNewFile
        mbln(2) = mblnPrivate
        mbln(3) = mblnVFile
        mbln(4) = mblnNoDoubleCat
        mbln(5) = mblnNoDoubleVoc
        mbln(6) = mblnExportResults_OLD
        mbln(7) = mblnExportFilterSorts
        mbln(8) = mblnExportTutResults
        mbln(9) = mblnSplitSentences

        msho(1) = mshoStyle
        msho(2) = mshoCat

        mstr(1) = mstrFileDescription
    End Sub

    ''' <summary>
    ''' Defaults used for a fresh object and to overwrite whatever a failed Load or FromStringV left
    ''' behind.
    ''' </summary>
    Friend Sub SetPrefs()
        mblnNewFile = False
        mblnPrivate = True
        mblnVFile = False
        mshoStyle = 2
        mshoCat = 0
        mblnNoDoubleCat = True
        mblnNoDoubleVoc = True
        mblnExportResults_OLD = True
        mblnExportFilterSorts = True
        mblnExportTutResults = True
        mblnSplitSentences = False
        mstrFileDescription = ""
    End Sub

    ''' <summary>
    ''' mblnExportResults_OLD is not read from the form, so it keeps the value SetPrefs or a load
    ''' gave it.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctExportDB)
        mblnNewFile = BlnOfChk(frm.chkNewFile)
        mblnPrivate = BlnOfOpt(frm.optPrivate)
        mblnVFile = BlnOfChk(frm.chkVFile)
        ' SelectedIndex is -1 when nothing is selected, and that -1 is stored as is.
        mshoStyle = CShort(frm.cboStyle.SelectedIndex)
        mshoCat = CShort(frm.cboCat.SelectedIndex)
        mblnNoDoubleCat = BlnOfChk(frm.chkNoDoubleCat)
        mblnNoDoubleVoc = BlnOfChk(frm.chkNoDoubleVoc)
        mblnExportFilterSorts = BlnOfChk(frm.chkExportFilterSorts)
        mblnExportTutResults = BlnOfChk(frm.chkExportTutResults)
        ' The description is taken from the global output frame's file list, not from frm.
        mstrFileDescription = gfrmOutputFrame.mFileList.Description
        mblnSplitSentences = BlnOfChk(frm.chkSplitSentences)
    End Sub

    ''' <summary>
    ''' frm.mblnChanging is raised for the whole batch of updates and lowered only after the last
    ''' control is set.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As uctExportDB)
        frm.mblnChanging = True

        SetChk(frm.chkNewFile, mblnNewFile)
        ' Both option buttons are set explicitly, optPublic to the inverse of mblnPrivate, so
        ' exactly one of them reflects the stored choice.
        SetOpt(frm.optPublic, Not mblnPrivate)
        SetOpt(frm.optPrivate, mblnPrivate)
        SetChk(frm.chkVFile, mblnVFile)
        SetCbo(frm.cboStyle, CInt(mshoStyle))
        SetCbo(frm.cboCat, CInt(mshoCat))
        SetChk(frm.chkNoDoubleCat, mblnNoDoubleCat)
        SetChk(frm.chkNoDoubleVoc, mblnNoDoubleVoc)
        SetChk(frm.chkExportFilterSorts, mblnExportFilterSorts)
        SetChk(frm.chkExportTutResults, mblnExportTutResults)
        SetChk(frm.chkSplitSentences, mblnSplitSentences)

        frm.mblnChanging = False
    End Sub
    ''' <summary>
    ''' Collapses the base result: 0 stays 0, and any other value, for example 5, becomes -1.
    ''' </summary>
    Friend Overloads Function Save(ByVal vstrPathFile As String) As Integer
        ' Returns 0 on success, -1 on failure.
        If MyBase.Save(vstrPathFile) = 0 Then Return 0

        Return -1
    End Function
    ''' <summary>
    ''' Versions V1 and V2 are reported through UnexpectedCase and are not read.
    ''' </summary>
    Friend Overloads Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer
        Dim intErr As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                ' Clear and SetPrefs give a known starting state before the base load fills in
                ' values.
                Clear()
                SetPrefs()
                intErr = MyBase.Load(veintVersion, vstrPathFile, False)
                ' Any non-negative base result counts as success, so 0 or 3 both return 0. A
                ' negative result such as -2 restores the defaults and returns -1.
                If intErr >= 0 Then Return 0

                SetPrefs()
                Return -1
        End Select
    End Function
    ''' <summary>
    ''' Same flow as Load, reading from the string vstrGS instead of a file.
    ''' </summary>
    Friend Overloads Function FromStringV(ByVal veintVersion As genuVersion, ByVal vstrGS As String) As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                SetPrefs()
                If MyBase.FromStringV(veintVersion, vstrGS, False) >= 0 Then Return 0

                SetPrefs()
                Return -1
        End Select
    End Function
    Friend Overloads Function ToStringV() As String
        Return MyBase.ToStringV()
    End Function
End Class
''' <summary>
''' Options for building up to two new vocabulary files, variant 1 and variant 2, from the active
''' file, and the export that uses them.
''' </summary>
Friend Class clsExportSwapOpt
    Inherits clsOpt

    Friend mblnF1Create As Boolean                  '×		×   ChkBl	DF		FF		FF		FF		1	Create new VF incl F1 ("A" or x-A)
    Friend mblnF2Create As Boolean                  '×		×   ChkBl	DF		FF		FF		FF		1	Create new VF incl F2 ("B" or x-B)
    Friend mblnPhrTwisted As Boolean                '×		×   ChkBl	DF		FF		FF		FF		1	 When converting phrases, switch them
    Friend mblnOverwrite As Boolean                 '×		×   ChkBl	DF		FF		FF		FF		1	When saving data to dest file, overwrite existing file
    Friend mintF1LinesWithoutAddInf As Integer      '×		×	Cbo		DF		XS		XS		XS		1	other information incl. in data line (F1 variant)
    Friend mintF1EntriesWithoutAddInf As Integer    '×          ×   Cbo     DF      XS      XS      XS      1   other information incl. in data line (F1 variant)
    Friend mintF1MultipleAddInf As Integer          '×          ×   Cbo     DF      XS      XS      XS      1   additional Information
    Friend mintF2Lang2Dest As Integer               '           ×   Cbo     DF      XS      XS      XS      1   other information incl. in data line (F2 variant)
    Friend mintF2EntriesWithoutAddInf As Integer    '           ×   Cbo     DF      XS      XS      XS      1   other information incl. in data line (F2 variant)
    Friend mintF2MultipleAddInf As Integer          '           ×   Cbo     DF      XS      XS      XS      1   additional Information

    Friend mstrF1DestFileName As String             '×          ×   Txt     DF      FF      FF      FF      1   Output file Name for F1 variant
    Friend mstrF2DestFileName As String             '           ×   Txt     DF      FF      FF      FF      1   Output file Name for F2 variant
    Friend mstrF2Lang1Capt As String                '           ×   Txt     DF      FF      FF      FF      1   New Name for Lang1
    Friend mstrF2Lang2Capt As String                '           ×   Txt     DF      FF      FF      FF      1   New Name for Lang2
    ''' <summary>
    ''' Has no slot in the base arrays, so ReadFromArrays and WriteToArrays never persist it.
    ''' </summary>
    Friend mstrFileDescription As String            '×          ×   Txt     DF      FF      FF      FF      1   bisher aus file.description

    ''' <summary>
    ''' Passed as the add-on text to the variant 1 and variant 2 conversions in StartExport.
    ''' </summary>
    Private mstrTRAIN_FILE_ADD_ON_VARIANT1 As String = "-V1"
    Private mstrTRAIN_FILE_ADD_ON_VARIANT2 As String = "-V2"

    Friend Sub New()
        MyBase.New(2, 4, 0, 0, 6, 0, 0, 0, 0, 0, 0, 0, 4, 0)
    End Sub

    ''' <summary>
    ''' Note the order: mbln(3) is the overwrite flag and mbln(4) the phrase switch, unlike the
    ''' declaration order of the fields.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)

        mblnF1Create = mbln(1)
        mblnF2Create = mbln(2)
        mblnOverwrite = mbln(3)
        mblnPhrTwisted = mbln(4)

        mintF1LinesWithoutAddInf = mint(1)
        mintF1EntriesWithoutAddInf = mint(2)
        mintF1MultipleAddInf = mint(3)
        mintF2Lang2Dest = mint(4)
        mintF2EntriesWithoutAddInf = mint(5)
        mintF2MultipleAddInf = mint(6)

        mstrF1DestFileName = mstr(1)
        mstrF2DestFileName = mstr(2)
        mstrF2Lang1Capt = mstr(3)
        mstrF2Lang2Capt = mstr(4)

    End Sub
    Protected Overrides Sub WriteToArrays()
        mbln(1) = mblnF1Create
        mbln(2) = mblnF2Create
        mbln(3) = mblnOverwrite
        mbln(4) = mblnPhrTwisted

        mint(1) = mintF1LinesWithoutAddInf
        mint(2) = mintF1EntriesWithoutAddInf
        mint(3) = mintF1MultipleAddInf
        mint(4) = mintF2Lang2Dest
        mint(5) = mintF2EntriesWithoutAddInf
        mint(6) = mintF2MultipleAddInf

        mstr(1) = mstrF1DestFileName
        mstr(2) = mstrF2DestFileName
        mstr(3) = mstrF2Lang1Capt
        mstr(4) = mstrF2Lang2Capt
    End Sub

    ''' <summary>
    ''' With no vVF, the phrase switch stays off and both new language names are empty, so variant 2
    ''' is refused until names are typed in. Load and FromStringV call it that way.
    ''' </summary>
    Friend Sub SetPrefs(Optional ByVal vVF As clsVF = Nothing)

        mblnF1Create = True
        mblnF2Create = True
        mblnOverwrite = False

        mblnPhrTwisted = False
        If Not vVF Is Nothing Then
            ' Only the first language decides: if it is Japanese, phrase switching defaults to on.
            If vVF.Lang(1).ISOLang.IsJapanese Then mblnPhrTwisted = True
        End If

        mintF1LinesWithoutAddInf = 1
        mintF1EntriesWithoutAddInf = 1
        mintF1MultipleAddInf = 0
        mintF2Lang2Dest = 3
        mintF2EntriesWithoutAddInf = 1
        mintF2MultipleAddInf = 0

        ' The '*' is replaced in ValidateDestPF by the value of vAct(False); if that is "Words",
        ' then "* A" becomes "Words A".
        mstrF1DestFileName = "* A"
        mstrF2DestFileName = "* B"

        If Not vVF Is Nothing Then
            ' Both names build on the first language's caption; a caption "Kanji" gives "Kanji_1"
            ' and "Kanji_2", which differ as ValidateDestPF requires.
            mstrF2Lang1Capt = vVF.Lang(1).Caption & "_1"
            mstrF2Lang2Capt = vVF.Lang(1).Caption & "_2"
        Else
            mstrF2Lang1Capt = ""
            mstrF2Lang2Capt = ""
        End If

    End Sub

    ''' <summary>
    ''' SelectedIndex goes straight into the integer options, so an empty selection is stored as -1;
    ''' mstrFileDescription is not read from the form.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctExportSwap)
        mblnF1Create = BlnOfChk(frm.chkF1Create)
        mblnF2Create = BlnOfChk(frm.chkF2Create)
        mblnPhrTwisted = BlnOfChk(frm.chkPhrTwisted)
        mblnOverwrite = BlnOfChk(frm.chkOverwrite)

        mintF1LinesWithoutAddInf = frm.cboF1LinesWithoutAddInf.SelectedIndex
        mintF1EntriesWithoutAddInf = frm.cboF1EntriesWithoutAddInf.SelectedIndex
        mintF1MultipleAddInf = frm.cboF1MultipleAddInf.SelectedIndex
        mintF2Lang2Dest = frm.cboF2Lang2Dest.SelectedIndex
        mintF2EntriesWithoutAddInf = frm.cboF2EntriesWithoutAddInf.SelectedIndex
        mintF2MultipleAddInf = frm.cboF2MultipleAddInf.SelectedIndex

        mstrF1DestFileName = frm.txtF1DestFileName.Text
        mstrF2DestFileName = frm.txtF2DestFileName.Text
        mstrF2Lang1Capt = frm.txtF2Lang1Capt.Text
        mstrF2Lang2Capt = frm.txtF2Lang2Capt.Text
    End Sub

    ''' <summary>
    ''' Lowers frm.mblnChanging only after both the combo boxes and the text boxes are set.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As uctExportSwap)
        frm.mblnChanging = True

        SetChk(frm.chkF1Create, mblnF1Create)
        SetChk(frm.chkF2Create, mblnF2Create)
        SetChk(frm.chkPhrTwisted, mblnPhrTwisted)
        SetChk(frm.chkOverwrite, mblnOverwrite)

        SetCbo(frm.cboF1LinesWithoutAddInf, mintF1LinesWithoutAddInf)
        SetCbo(frm.cboF1EntriesWithoutAddInf, mintF1EntriesWithoutAddInf)
        SetCbo(frm.cboF1MultipleAddInf, mintF1MultipleAddInf)
        SetCbo(frm.cboF2Lang2Dest, mintF2Lang2Dest)
        SetCbo(frm.cboF2EntriesWithoutAddInf, mintF2EntriesWithoutAddInf)
        SetCbo(frm.cboF2MultipleAddInf, mintF2MultipleAddInf)
        frm.txtF1DestFileName.Text = mstrF1DestFileName
        frm.txtF2DestFileName.Text = mstrF2DestFileName
        frm.txtF2Lang1Capt.Text = mstrF2Lang1Capt
        frm.txtF2Lang2Capt.Text = mstrF2Lang2Capt

        frm.mblnChanging = False
    End Sub
    ''' <summary>
    ''' Returns 0 only when the base Save returns 0, and -1 for any other result.
    ''' </summary>
    Friend Overloads Function Save(ByVal vstrPathFile As String) As Integer
        If MyBase.Save(vstrPathFile) = 0 Then Return 0

        Return -1
    End Function

    ''' <summary>
    ''' Same flow as the database options; SetPrefs is called without a file, so the language names
    ''' start empty.
    ''' </summary>
    Friend Overloads Function Load(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String) As Integer

        Dim intErr As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                SetPrefs()
                intErr = MyBase.Load(veintVersion, vstrPathFile, False)
                If intErr >= 0 Then Return 0

                SetPrefs()
                Return -1
        End Select
    End Function
    ''' <summary>
    ''' Reads from vstrGS with the same reset-before and reset-on-failure rule as Load.
    ''' </summary>
    Friend Overloads Function FromStringV(ByVal veintVersion As genuVersion, ByVal vstrGS As String) As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                SetPrefs()
                If MyBase.FromStringV(veintVersion, vstrGS, False) >= 0 Then Return 0

                SetPrefs()
                Return -1
        End Select
    End Function
    Friend Overloads Function ToStringV() As String
        Return MyBase.ToStringV()
    End Function

    ''' <summary>
    ''' Each enabled variant runs the same steps in turn: validate the target, convert, save,
    ''' release and refresh the file list.
    ''' </summary>
    Friend Sub StartExport(ByVal vAct As clsAct, _
                           ByVal vSelection As clsSelection)
        If vAct Is Nothing OrElse vAct.mVF Is Nothing Then
            'entweder ist dies schon das File oder nicht angemeldet.
            'Im ersten Fall ist alles ok, im zweiten ist es eh egal (bin ich ja schon)
            UnexpectedCase("")
            Exit Sub
        End If

        ' At least one variant must be on, or nothing would be created.
        If (Not mblnF1Create) And (Not mblnF2Create) Then
            MsgBoxWithProgramTitle(Ty("Bitte aktivieren Sie mindestens eine der Varianten!§08538§"), MsgBoxStyle.OkOnly)

            Exit Sub
        End If

        Dim rVFNew As clsVF
        ' Reused for both variants; ValidateDestPF clears it and sets it again each time.
        Dim rstrDestPF As String = ""

        If mblnF1Create Then
            rVFNew = ValidateDestPF(vAct, mstrF1DestFileName, 1, rstrDestPF)
            ' Nothing comes back after any refusal or a failed write access. Exit Sub then also
            ' skips variant 2.
            If rVFNew Is Nothing Then Exit Sub  'dann hat der Benutzer auch in der Meldung abgebrochen

            ' The conversion gets these options through Me, the source name from vAct(False), and
            ' the target name without its suffix.
            rVFNew.SwapAddInfToLang1(Me, _
                                        mstrTRAIN_FILE_ADD_ON_VARIANT1, _
                                        vAct(False), _
                                        NoSuffixVTCur(FileOf(rstrDestPF)), _
                                        vSelection)
            ' Saved to the same location as the active file, at the path ValidateDestPF built.
            rVFNew.SaveFile(vAct.meintLocation, _
                            rstrDestPF, _
                            gUser, _
                            False, _
                            False)
            ' Access is set back to read before disposing, so the saved file's write access is not
            ' held.
            rVFNew.SetReadAccess()
            rVFNew.Dispose()

            ' Refreshed after each file, so a created variant 1 is listed even if variant 2 then
            ' fails.
            gfrmFrame.RefreshFileDir(True)
        End If

        If mblnF2Create Then
            rVFNew = ValidateDestPF(vAct, mstrF2DestFileName, 2, rstrDestPF)
            If rVFNew Is Nothing Then Exit Sub  'dann hat der Benutzer auch in der Meldung abgebrochen

            rVFNew.SwapAddInfToLang2(Me, _
                                     mstrTRAIN_FILE_ADD_ON_VARIANT2, _
                                     vAct(False), _
                                     NoSuffixVTCur(FileOf(rstrDestPF)), _
                                     vSelection)

            rVFNew.SaveFile(vAct.meintLocation, _
                            rstrDestPF, _
                            gUser, _
                            False, _
                            False)
            rVFNew.SetReadAccess()
            rVFNew.Dispose()

            gfrmFrame.RefreshFileDir(True)
        End If

    End Sub

    ''' <summary>
    ''' Returns a clsVF with write access on the target, or Nothing with rstrDestPF empty. Each
    ''' early Exit Function leaves the result at its default Nothing.
    ''' </summary>
    Private Function ValidateDestPF(ByVal vAct As clsAct, _
                                    ByVal vstrDestFileName As String, _
                                    ByVal vintVariantNum As Integer, _
                           ByRef rstrDestPF As String) As clsVF
        rstrDestPF = ""

        ' Trimmed first, so a name of only spaces counts as empty.
        vstrDestFileName = Trim(vstrDestFileName)

        If String.IsNullOrEmpty(vstrDestFileName) Then
            MsgBoxWithProgramTitle(Tx(Ty("Bitte geben Sie einen Dateinamen für die Zieldatei ~1 ein!§08539§"), CultStr(vintVariantNum, True)), MsgBoxStyle.OkOnly)

            Exit Function
        End If

        ' A bare '*' is refused; the message asks for an addition to it.
        If vstrDestFileName = "*" Then
            MsgBoxWithProgramTitle(Tx(Ty("Der Dateiname '*' darf nicht ohne Zusatz verwendet werden (z.B. '*-~1')!§08540§"), CultStr(vintVariantNum, True)), MsgBoxStyle.OkOnly)

            Exit Function
        End If

        ' The language names only matter for variant 2. Both must be filled and must differ.
        If vintVariantNum = 2 Then
            If String.IsNullOrEmpty(mstrF2Lang1Capt) Or String.IsNullOrEmpty(mstrF2Lang2Capt) Then
                MsgBoxWithProgramTitle(Ty("Bitte geben Sie die neuen Namen für Sprache 1 und 2 ein!§08541§"), MsgBoxStyle.OkOnly)

                Exit Function
            End If

            If mstrF2Lang1Capt = mstrF2Lang2Capt Then
                MsgBoxWithProgramTitle(Ty("Die neuen Namen für Sprache 1 und 2 müssen unterschiedlich sein!§08542§"), MsgBoxStyle.OkOnly)

                Exit Function
            End If
        End If

        ' Each '*' is replaced by the value of vAct(False), and the result passes through
        ' FileNameOfStr.
        vstrDestFileName = FileNameOfStr(SReplace(vstrDestFileName, "*", vAct(False), False), _
                                         False, -1, True)

        ' The target always goes into the active file's folder, with the current vocabulary suffix
        ' added.
        rstrDestPF = PathAndFile(vAct.mstrPath, WithSuffixVTCur(vstrDestFileName))

        ' An existing target is deleted at once when mblnOverwrite is set. Otherwise the user is
        ' asked, and only Yes deletes it; No or Cancel return Nothing.
        If FileExists(rstrDestPF) Then

            If mblnOverwrite Then
                SecureKill(rstrDestPF)
            Else
                If MsgBoxNormal(Tx(Ty("Die Datei '~1' existiert bereits. Soll sie überschrieben werden?§08543§"), FileOf(vstrDestFileName)), MsgBoxStyle.YesNoCancel, Ty("Zieldatei überschreiben?§08544§")) = MsgBoxResult.Yes Then
                    SecureKill(rstrDestPF)
                Else
                    rstrDestPF = ""

                    Exit Function
                End If
            End If
        End If

        ' Starts as a full load of the source file, which the conversion then reshapes before
        ' saving under rstrDestPF.
        ValidateDestPF = New clsVF
        'nicht Active-Sprachen verwenden, da IMMER komplettes VF benötigt.
        ValidateDestPF.LoadFile(vAct.PathFile, False, False, gUser)

        ' If write access on the target cannot be obtained, the loaded copy is disposed and
        ' Nothing is returned.
        If ValidateDestPF.SetWriteAccess(vAct.meintLocation, _
                                         rstrDestPF, _
                                         False) <> genuVFOpenError.None Then
            'Dann kann ich das alte nicht löschen
            ValidateDestPF.Dispose()
            rstrDestPF = ""
            Return Nothing
        End If

    End Function

End Class
''' <summary>
''' Finds package and vocabulary files in given folders and unpacks them, reporting progress through
''' mStatus.
''' </summary>
Friend Class clsExtract

    Private mblnCancel As Boolean
    ''' <summary>
    ''' These three arrays run in parallel and are 1-based: entries 1 to mintNDataPackPF hold path,
    ''' size and type, and index 0 is never filled.
    ''' </summary>
    Private mstrDataPackPF() As String
    Private mlngDataPackSize() As Long
    Private meintDataPackType() As menuType
    Private mintNDataPackPF As Integer = 0
    Private mlngTotalDataPackSize As Long = 0
    ''' <summary>
    ''' Created anew by each Start call; Nothing before the first Start.
    ''' </summary>
    Friend mStatus As clsExtractStatus
    ''' <summary>
    ''' Set only while a file is being extracted, so Cancel can pass the request on to it.
    ''' </summary>
    Private mCurDataPack As clsDataPack

    Private Enum menuType
        Unknown = -1
        Package = 0
        VocFile = 1
    End Enum

    ''' <summary>
    ''' Nothing or empty input leaves an empty list, and each folder that is empty or missing is
    ''' skipped. Each folder is searched for packages first, then vocabulary files, in the order
    ''' given.
    ''' </summary>
    Friend Sub New(ByVal vstrPath() As String)
        Dim strPf As String
        Dim strSuffix As String
        Dim astrSuffix() As String = {gstrSUFFIX_LVX(genuVersion.V5), _
                                      gstrSUFFIX_VC(genuVersion.V5)}
        Dim enType As menuType
        Dim intOldN As Integer
        Dim astrNewFiles() As String
        Dim strNewFile As String

        If vstrPath Is Nothing Then Exit Sub
        If vstrPath.Length = 0 Then Exit Sub

        For Each strPf In vstrPath
            If String.IsNullOrEmpty(strPf) Then Continue For
            If Not PathExists(strPf) Then Continue For

            For Each strSuffix In astrSuffix
                ' The type follows from which suffix is being searched; the Else branch cannot
                ' match with the two suffixes listed above.
                Select Case strSuffix
                    Case gstrSUFFIX_LVX(genuVersion.V5)
                        enType = menuType.Package
                    Case gstrSUFFIX_VC(genuVersion.V5)
                        enType = menuType.VocFile
                    Case Else
                        enType = menuType.Unknown
                        UnexpectedCase("")
                End Select

                astrNewFiles = SecureGetFiles(strPf, "*" & strSuffix)
                If astrNewFiles Is Nothing OrElse astrNewFiles.Length = 0 Then Continue For

                ' Grows the arrays to make room for every found name. For example, with 2 entries
                ' and 3 new files, the upper bound becomes 5 and the new files fill indices 3 to
                ' 5. Empty names are skipped and leave unused slots at the end.
                intOldN = mintNDataPackPF + astrNewFiles.Length
                ReDim Preserve mstrDataPackPF(intOldN), mlngDataPackSize(intOldN), meintDataPackType(intOldN)

                For Each strNewFile In astrNewFiles
                    If Not String.IsNullOrEmpty(strNewFile) Then
                        mintNDataPackPF += 1
                        mstrDataPackPF(mintNDataPackPF) = strNewFile
                        ' Each file's size is stored and added to the running total that
                        ' TotalDataPackSize reports.
                        mlngDataPackSize(mintNDataPackPF) = SecureFileSize(strNewFile)
                        meintDataPackType(mintNDataPackPF) = enType

                        mlngTotalDataPackSize += mlngDataPackSize(mintNDataPackPF)
                    End If
                Next strNewFile
            Next strSuffix
        Next strPf

        If mintNDataPackPF = 0 Then Exit Sub

    End Sub

    Friend ReadOnly Property DataPackCount() As Integer
        Get
            Return mintNDataPackPF
        End Get
    End Property
    Friend ReadOnly Property TotalDataPackSize() As Long
        Get
            Return mlngTotalDataPackSize
        End Get
    End Property
    ''' <summary>
    ''' Works through the list in the order the constructor built. A file that extracts with a
    ''' non-negative result is removed: a package is renamed with a ".backup" suffix and a
    ''' vocabulary file is deleted. Failed files stay where they are.
    ''' </summary>
    Friend Sub Start(ByVal vbgwExtract As System.ComponentModel.BackgroundWorker, _
                     ByVal veintDestLocation As clsFile.menuLocation, _
                     ByVal vUser As clsUser, _
                     ByVal vstrTempPath As String)

        Dim intCurPackNum As Integer
        Dim strCurDataPackFile As String
        Dim stat As New clsExtractStat
        Dim enDestLoc As clsFile.menuLocation

        ' Resets the flag, so an earlier Cancel does not stop a new run.
        mblnCancel = False

        mStatus = New clsExtractStatus(Me, vbgwExtract)

        For intCurPackNum = 1 To mintNDataPackPF
            strCurDataPackFile = mstrDataPackPF(intCurPackNum)
            gInstallInfo.LocationOfPath(strCurDataPackFile, clsFile.menuFolder.Voc, Nothing, False)

            ' Kept in the field, not a local, so Cancel can reach the file currently being
            ' extracted.
            mCurDataPack = New clsDataPack(strCurDataPackFile)

            'gesamtgröße hier wegen ev. Löschen nicht verfügbar
            mStatus.StartDataPack(strCurDataPackFile, _
                                  mlngDataPackSize(intCurPackNum), _
                                  mCurDataPack.FileCount)
            Select Case meintDataPackType(intCurPackNum)
                Case menuType.Package
                    ' Packages are extracted into the Main folder of the destination location;
                    ' vocabulary files go into its Voc folder.
                    If mCurDataPack.Extract(gInstallInfo.Path(veintDestLocation, _
                                                              clsFile.menuFolder.Main, _
                                                              vUser), _
                                            vstrTempPath, _
                                            True, _
                                            True, _
                                            stat, _
                                            mStatus) >= 0 Then
                        SecureMoveFile(strCurDataPackFile, _
                                       strCurDataPackFile & ".backup", _
                                       False)
                    End If
                Case menuType.VocFile
                    enDestLoc = gInstallInfo.LocationOfPath(strCurDataPackFile, _
                                                            clsFile.menuFolder.Voc, _
                                                            vUser, _
                                                            True)

                    If mCurDataPack.Extract(gInstallInfo.Path(veintDestLocation, _
                                                              clsFile.menuFolder.Voc, _
                                                              vUser), _
                                            vstrTempPath, _
                                            True, _
                                            False, _
                                            stat, _
                                            mStatus) >= 0 Then
                        SecureKill(strCurDataPackFile)
                    End If
                Case menuType.Unknown
                    UnexpectedCase("")
            End Select
            ' Runs for every file, whether extraction succeeded or not, so the status always
            ' closes each file it opened.
            mStatus.FinishDataPack()

            ' Cleared before the cancel check, so a later Cancel does not reach a finished file.
            mCurDataPack = Nothing

            ' Cancel ends the loop only between files; the file being extracted is stopped by its
            ' own Cancel.
            If mblnCancel Then Exit For
        Next intCurPackNum

        ' stat collects counts across all files, so the media collections reload once if any file
        ' at all was extracted.
        If stat.mintFilesExtracted > 0 Then gInstallInfo.LoadMediaColls()

        MousePointerDefault()
    End Sub
    ''' <summary>
    ''' Copies the field into a local first, so the reference checked against Nothing is the same
    ''' one whose Cancel is called.
    ''' </summary>
    Friend Sub Cancel()
        mblnCancel = True
        Dim curPack As clsDataPack = mCurDataPack
        If Not curPack Is Nothing Then curPack.Cancel()
    End Sub
    ''' <summary>
    ''' Stays True after Cancel until the next Start resets it.
    ''' </summary>
    Friend ReadOnly Property WasCancelled() As Boolean
        Get
            Return mblnCancel
        End Get
    End Property
End Class
