''' <summary>
''' Holds the options of a text import: marker and styling choices, the separators that split
''' fields, words and numbering, text fragments, and which styles to import and in what order. Its
''' fields move between three places. GetFromFrm and SetToFrm copy them from and to a uctTextFile
''' control. WriteToArrays and ReadFromArrays pack them into and out of the base class's mbln, mint
''' and mstr arrays at fixed indices, which the base Save and Load use. Load and LoadVT2 both start
''' from SetPrefs defaults, so anything a file lacks keeps its default, and then call Upgrade with
''' the file version to turn old integer mark styles into strings.
''' </summary>
Friend Class clsTextImportOpt

    Inherits clsOpt

    'changed
    Private Const mstrSTY_SHORTCUTS_DELIMITER As String = "*"

    ''' <summary>
    ''' Each option field below has a fixed slot in the base arrays. The slot is set by
    ''' ReadFromArrays and WriteToArrays, not by the order of the declarations here.
    ''' </summary>
    Friend mblnGapMark As Boolean
    Friend mblnShowMed As Boolean
    Friend mblnMedMark As Boolean
    Friend mblnShowAdd As Boolean
    Friend mblnShowAddRig As Boolean
    Friend mblnShowAddWro As Boolean
    Friend mblnShowAddInf As Boolean
    Friend mblnShowAddPuz As Boolean
    Friend mblnAddMark As Boolean
    Friend mblnOverwrite As Boolean
    Friend mblnUseSep As Boolean
    Friend mblnAvoidTwins As Boolean
    ''' <summary>
    ''' Seven flags, indexes 0 to 6, one for each of the first seven items of lstStyleImportProps,
    ''' stored at mbln(42) to mbln(48).
    ''' </summary>
    Friend mblnStyProp(6) As Boolean
    ''' <summary>
    ''' The two _OLD integers are still read, saved and shown in their combo boxes, but Upgrade uses
    ''' them only for files older than version 40048, to build the string mark styles.
    ''' </summary>
    Friend mintGapMarkStyle_OLD As Integer
    Friend mintMedStyle As Integer
    Friend mintMedMarkStyle_OLD As Integer
    Friend mintEncoding As Integer
    Friend mintControls As Integer
    Friend mstrFirst As String
    Friend mstrCont As String
    Friend mstrLast As String
    Friend mstrFileDescription As String
    Friend mstrGapMarkStyle As String
    Friend mstrMedMarkStyle As String
    Friend mstrAddMarkStyle As String
    ''' <summary>
    ''' Both strings are style shortcuts joined by mstrSTY_SHORTCUTS_DELIMITER. Checked holds only
    ''' the ticked styles; Order holds every style in list order.
    ''' </summary>
    Friend mstrStyShortcutsChecked As String
    Friend mstrStyShortcutsOrder As String

    'changed
    Friend mblnSepWrdComma As Boolean
    Friend mblnSepWrdSemiColon As Boolean
    Friend mblnSepWrdSlash As Boolean
    Friend mblnSepWrdOther As Boolean
    Friend mstrSepWrdOther As String

    'changed
    Friend mblnSepParSlash As Boolean
    Friend mblnSepParParMark As Boolean
    Friend mblnSepParTag As Boolean
    Friend mblnSepParOther As Boolean
    Friend mstrSepParOther As String

    'changed
    Friend mblnSepTabMinus As Boolean
    Friend mblnSepTabFwd As Boolean
    Friend mblnSepTabTag As Boolean
    Friend mblnSepTabOther As Boolean
    Friend mstrSepTabOther As String

    'changed
    Friend mblnSepNum123Dot As Boolean
    Friend mblnSepNum123Brack As Boolean
    Friend mblnSepNum123Bracks As Boolean
    Friend mblnSepNumAbcDot As Boolean
    Friend mblnSepNumAbcBrack As Boolean
    Friend mblnSepNumAbcBracks As Boolean
    Friend mblnSepNumRomanCapDot As Boolean
    Friend mblnSepNumRomanCapBrack As Boolean
    Friend mblnSepNumRomanCapBracks As Boolean
    Friend mblnSepNumRomanSmDot As Boolean
    Friend mblnSepNumRomanSmBrack As Boolean
    Friend mblnSepNumRomanSmBracks As Boolean
    Friend mblnSepNumOther As Boolean
    Friend mstrSepNumOther As String
    Friend mblnSepNumUsePar As Boolean

    'changed
    Friend mblnSepUseTrim As Boolean
    Friend mblnSepProtectedSpace As Boolean
    Friend mblnSepUseSrt As Boolean

    ''' <summary>
    ''' Set to True by SetPrefs and GetFromFrm; ReadFromArrays leaves it unchanged.
    ''' </summary>
    Friend mblnInitialized As Boolean

    Friend Sub New()

        ' The highest indices used are 48 for mbln, 5 for mint and 13 for mstr, matching the 48, 5
        ' and 13 passed here. Adding a slot means raising the matching argument.
        MyBase.New(2, 48, 0, 0, 5, 0, 0, 0, 0, 0, 0, 0, 13)

    End Sub

    ''' <summary>
    ''' Unpacks the base arrays into the named fields with the same index layout WriteToArrays uses.
    ''' Index 0 of each array is never read. The version argument is not consulted, so Upgrade does
    ''' all version-dependent work.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(veintVersion As genuVersion)

        Dim i As Integer

        'booleans
        mblnGapMark = mbln(1)
        mblnShowMed = mbln(2)
        mblnMedMark = mbln(3)
        mblnShowAdd = mbln(4)
        mblnShowAddRig = mbln(5)
        mblnShowAddWro = mbln(6)
        mblnShowAddInf = mbln(7)
        ' Indices 8 to 12 do not follow declaration order: Overwrite is 8 and ShowAddPuz 11.
        ' Renumbering any slot would make files saved earlier load into the wrong fields.
        mblnOverwrite = mbln(8)
        mblnUseSep = mbln(9)
        mblnAvoidTwins = mbln(10)
        mblnShowAddPuz = mbln(11)
        mblnAddMark = mbln(12)

        'changed
        mblnSepWrdComma = mbln(13)
        mblnSepWrdSemiColon = mbln(14)
        mblnSepWrdSlash = mbln(15)
        mblnSepWrdOther = mbln(16)

        'changed
        mblnSepParSlash = mbln(17)
        mblnSepParParMark = mbln(18)
        mblnSepParTag = mbln(19)
        mblnSepParOther = mbln(20)

        'changed
        mblnSepTabMinus = mbln(21)
        mblnSepTabFwd = mbln(22)
        mblnSepTabTag = mbln(23)
        mblnSepTabOther = mbln(24)

        'changed
        mblnSepNum123Dot = mbln(25)
        mblnSepNum123Brack = mbln(26)
        mblnSepNum123Bracks = mbln(27)
        mblnSepNumAbcDot = mbln(28)
        mblnSepNumAbcBrack = mbln(29)
        mblnSepNumAbcBracks = mbln(30)
        mblnSepNumRomanCapDot = mbln(31)
        mblnSepNumRomanCapBrack = mbln(32)
        mblnSepNumRomanCapBracks = mbln(33)
        mblnSepNumRomanSmDot = mbln(34)
        mblnSepNumRomanSmBrack = mbln(35)
        mblnSepNumRomanSmBracks = mbln(36)
        mblnSepNumOther = mbln(37)
        mblnSepNumUsePar = mbln(38)

        'changed
        mblnSepUseTrim = mbln(39)
        ' Srt sits at 40 and ProtectedSpace at 41, the reverse of their declaration order. Keep
        ' this pairing identical in WriteToArrays.
        mblnSepUseSrt = mbln(40)
        mblnSepProtectedSpace = mbln(41)
        ' The loop maps mblnStyProp(0..6) to mbln(42..48); for example i = 6 reads mbln(48), the
        ' last boolean slot.
        For i = 0 To 6
            mblnStyProp(i) = mbln(42 + i)
        Next i
        'integers
        mintGapMarkStyle_OLD = mint(1)
        mintMedStyle = mint(2)
        mintMedMarkStyle_OLD = mint(3)
        mintEncoding = mint(4)
        mintControls = mint(5)
        'strings
        mstrFirst = mstr(1)
        mstrCont = mstr(2)
        mstrLast = mstr(3)
        mstrFileDescription = mstr(4)
        mstrGapMarkStyle = mstr(5)
        mstrMedMarkStyle = mstr(6)
        mstrAddMarkStyle = mstr(7)

        'changed
        mstrSepWrdOther = mstr(8)
        mstrSepParOther = mstr(9)
        mstrSepTabOther = mstr(10)
        mstrSepNumOther = mstr(11)
        mstrStyShortcutsChecked = mstr(12)
        mstrStyShortcutsOrder = mstr(13)
    End Sub

    ''' <summary>
    ''' Mirror of ReadFromArrays. Every index written here must be read back from the same index
    ''' there, or a save/load round trip swaps options.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()

        Dim i As Integer

        ' Resets the arrays first, so slots not assigned below do not carry values left from an
        ' earlier use of this object.
        MyBase.ClearArrays()

        'booleans
        mbln(1) = mblnGapMark
        mbln(2) = mblnShowMed
        mbln(3) = mblnMedMark
        mbln(4) = mblnShowAdd
        mbln(5) = mblnShowAddRig
        mbln(6) = mblnShowAddWro
        mbln(7) = mblnShowAddInf
        mbln(8) = mblnOverwrite
        mbln(9) = mblnUseSep
        mbln(10) = mblnAvoidTwins
        mbln(11) = mblnShowAddPuz
        mbln(12) = mblnAddMark

        'changed
        mbln(13) = mblnSepWrdComma
        mbln(14) = mblnSepWrdSemiColon
        mbln(15) = mblnSepWrdSlash
        mbln(16) = mblnSepWrdOther

        'changed
        mbln(17) = mblnSepParSlash
        mbln(18) = mblnSepParParMark
        mbln(19) = mblnSepParTag
        mbln(20) = mblnSepParOther

        'changed
        mbln(21) = mblnSepTabMinus
        mbln(22) = mblnSepTabFwd
        mbln(23) = mblnSepTabTag
        mbln(24) = mblnSepTabOther

        'changed
        mbln(25) = mblnSepNum123Dot
        mbln(26) = mblnSepNum123Brack
        mbln(27) = mblnSepNum123Bracks
        mbln(28) = mblnSepNumAbcDot
        mbln(29) = mblnSepNumAbcBrack
        mbln(30) = mblnSepNumAbcBracks
        mbln(31) = mblnSepNumRomanCapDot
        mbln(32) = mblnSepNumRomanCapBrack
        mbln(33) = mblnSepNumRomanCapBracks
        mbln(34) = mblnSepNumRomanSmDot
        mbln(35) = mblnSepNumRomanSmBrack
        mbln(36) = mblnSepNumRomanSmBracks
        mbln(37) = mblnSepNumOther
        mbln(38) = mblnSepNumUsePar

        'changed
        mbln(39) = mblnSepUseTrim
        mbln(40) = mblnSepUseSrt
        mbln(41) = mblnSepProtectedSpace
        For i = 0 To 6
            mbln(42 + i) = mblnStyProp(i)
        Next
        'integers
        mint(1) = mintGapMarkStyle_OLD
        mint(2) = mintMedStyle
        mint(3) = mintMedMarkStyle_OLD
        mint(4) = mintEncoding
        mint(5) = mintControls
        'strings
        mstr(1) = mstrFirst
        mstr(2) = mstrCont
        mstr(3) = mstrLast
        mstr(4) = mstrFileDescription
        mstr(5) = mstrGapMarkStyle
        mstr(6) = mstrMedMarkStyle
        mstr(7) = mstrAddMarkStyle

        'changed
        mstr(8) = mstrSepWrdOther
        mstr(9) = mstrSepParOther
        mstr(10) = mstrSepTabOther
        mstr(11) = mstrSepNumOther
        mstr(12) = mstrStyShortcutsChecked
        mstr(13) = mstrStyShortcutsOrder
    End Sub

    ''' <summary>
    ''' Factory defaults. Load and LoadVT2 call this before reading a file so options absent from
    ''' the file keep these values, and Load calls it again when reading fails.
    ''' </summary>
    Friend Sub SetPrefs()

        'booleans
        mblnGapMark = False
        mblnShowMed = False
        mblnMedMark = False
        mblnShowAdd = False
        mblnShowAddRig = False
        mblnShowAddWro = False
        mblnShowAddInf = True
        mblnShowAddPuz = False
        mblnAddMark = True
        mblnOverwrite = False
        mblnUseSep = True
        mblnAvoidTwins = True

        'changed
        mblnSepWrdComma = True
        mblnSepWrdSemiColon = True
        mblnSepWrdSlash = True
        mblnSepWrdOther = False

        'changed
        mblnSepParSlash = True
        mblnSepParParMark = True
        mblnSepParTag = True
        mblnSepParOther = False

        'changed
        mblnSepTabMinus = False
        mblnSepTabFwd = False
        mblnSepTabTag = True
        mblnSepTabOther = False

        'changed
        mblnSepNum123Dot = True
        mblnSepNum123Brack = True
        mblnSepNum123Bracks = True
        mblnSepNumAbcDot = True
        mblnSepNumAbcBrack = True
        mblnSepNumAbcBracks = True
        mblnSepNumRomanCapDot = False
        mblnSepNumRomanCapBrack = False
        mblnSepNumRomanCapBracks = False
        mblnSepNumRomanSmDot = False
        mblnSepNumRomanSmBrack = False
        mblnSepNumRomanSmBracks = False
        mblnSepNumOther = False
        mblnSepNumUsePar = True

        'changed
        mblnSepUseTrim = True
        mblnSepUseSrt = True
        mblnSepProtectedSpace = True

        ' By default only style properties 2 to 5 are imported.
        mblnStyProp(0) = False
        mblnStyProp(1) = False
        mblnStyProp(2) = True
        mblnStyProp(3) = True
        mblnStyProp(4) = True
        mblnStyProp(5) = True
        mblnStyProp(6) = False

        'integers
        mintGapMarkStyle_OLD = 2
        mintMedStyle = 1
        mintMedMarkStyle_OLD = 1
        mintEncoding = 0

        'changed
        mintControls = 0

        'string
        mstrFirst = ""
        mstrCont = ""
        mstrLast = ""
        mstrFileDescription = ""
        ' Default mark styles are stored directly as bracket pairs. Upgrade only replaces them for
        ' files older than 40048.
        mstrGapMarkStyle = "<>"
        mstrMedMarkStyle = "[]"
        mstrAddMarkStyle = "()"

        'changed
        mstrSepWrdOther = ""
        mstrSepParOther = ""
        mstrSepTabOther = ""
        mstrSepNumOther = ""
        ' Empty shortcut strings make SetToFrm pass Nothing to ToLst for both lists.
        mstrStyShortcutsChecked = ""
        mstrStyShortcutsOrder = ""

        mblnInitialized = True

    End Sub

    ''' <summary>
    ''' Reads every option from the form controls. mstrFileDescription is not on the form and is
    ''' left as it was. Style shortcuts are flattened into the two delimited strings, and the
    ''' continuous text is rewritten into its stored form.
    ''' </summary>
    Friend Sub GetFromFrm(frm As uctTextFile)

        Dim i As Integer
        Dim s As System.Text.StringBuilder
        Dim so As System.Text.StringBuilder
        Dim sty As clsSty

        'booleans
        mblnGapMark = BlnOfChk(frm.chkGapMark)
        mblnShowMed = BlnOfChk(frm.chkShowMed)
        mblnMedMark = BlnOfChk(frm.chkMedMark)
        mblnShowAdd = BlnOfChk(frm.chkShowAddAdd)
        mblnShowAddRig = BlnOfChk(frm.chkShowAddRig)
        mblnShowAddWro = BlnOfChk(frm.chkShowAddWro)
        mblnShowAddInf = BlnOfChk(frm.chkShowAddInf)
        mblnShowAddPuz = BlnOfChk(frm.chkShowAddPuz)
        mblnAddMark = BlnOfChk(frm.chkAddMark)
        ' Overwrite comes from an option button, not a check box, hence BlnOfOpt.
        mblnOverwrite = BlnOfOpt(frm.optOverwrite)
        mblnUseSep = BlnOfChk(frm.chkUseSep)
        mblnAvoidTwins = BlnOfChk(frm.chkAvoidTwins)

        'changed
        mblnSepWrdComma = BlnOfChk(frm.chkSepWrdComma)
        mblnSepWrdSemiColon = BlnOfChk(frm.chkSepWrdSemiColon)
        mblnSepWrdSlash = BlnOfChk(frm.chkSepWrdSlash)
        mblnSepWrdOther = BlnOfChk(frm.chkSepWrdOther)
        mblnSepParSlash = BlnOfChk(frm.chkSepParSlash)
        mblnSepParParMark = BlnOfChk(frm.chkSepParParMark)
        mblnSepParTag = BlnOfChk(frm.chkSepParTag)
        mblnSepParOther = BlnOfChk(frm.chkSepParOther)

        'changed
        mblnSepTabMinus = BlnOfChk(frm.chkSepTabMinus)
        mblnSepTabFwd = BlnOfChk(frm.chkSepTabFwd)
        mblnSepTabTag = BlnOfChk(frm.chkSepTabTag)
        mblnSepTabOther = BlnOfChk(frm.chkSepTabOther)

        'changed
        mblnSepNum123Dot = BlnOfChk(frm.chkSepNum123Dot)
        mblnSepNum123Brack = BlnOfChk(frm.chkSepNum123Brack)
        mblnSepNum123Bracks = BlnOfChk(frm.chkSepNum123Bracks)
        mblnSepNumAbcDot = BlnOfChk(frm.chkSepNumAbcDot)
        mblnSepNumAbcBrack = BlnOfChk(frm.chkSepNumAbcBrack)
        mblnSepNumAbcBracks = BlnOfChk(frm.chkSepNumAbcBracks)
        mblnSepNumRomanCapDot = BlnOfChk(frm.chkSepNumRomanCapDot)
        mblnSepNumRomanCapBrack = BlnOfChk(frm.chkSepNumRomanCapBrack)
        mblnSepNumRomanCapBracks = BlnOfChk(frm.chkSepNumRomanCapBracks)
        mblnSepNumRomanSmDot = BlnOfChk(frm.chkSepNumRomanSmDot)
        mblnSepNumRomanSmBrack = BlnOfChk(frm.chkSepNumRomanSmBrack)
        mblnSepNumRomanSmBracks = BlnOfChk(frm.chkSepNumRomanSmBracks)
        mblnSepNumOther = BlnOfChk(frm.chkSepNumOther)
        mblnSepNumUsePar = BlnOfChk(frm.chkSepNumUsePar)

        'changed
        mblnSepUseTrim = BlnOfChk(frm.chkSepUseTrim)
        mblnSepUseSrt = BlnOfChk(frm.chkSepUseSrt)
        mblnSepProtectedSpace = BlnOfChk(frm.chkSepProtectedSpace)
        ' Assumes lstStyleImportProps has at least seven items; fewer would make GetItemChecked
        ' throw for the missing index.
        For i = 0 To 6
            mblnStyProp(i) = frm.lstStyleImportProps.GetItemChecked(i)
        Next
        'integers
        mintGapMarkStyle_OLD = frm.cboGapMarkStyle.SelectedIndex
        mintMedStyle = frm.cboMedStyle.SelectedIndex
        mintMedMarkStyle_OLD = frm.cboMedMarkStyle.SelectedIndex
        mintEncoding = frm.cboEncoding.SelectedIndex
        mintControls = frm.cboControls.SelectedIndex
        'strings
        mstrFirst = frm.txtFirst.Text
        mstrCont = frm.txtCont.Text
        mstrLast = frm.txtLast.Text
        ' The three string mark styles come from their combo boxes through
        ' clsTextFile.GetCboMarkStyle, separately from the SelectedIndex values stored just above.
        mstrGapMarkStyle = clsTextFile.GetCboMarkStyle(frm.cboGapMarkStyle)
        mstrMedMarkStyle = clsTextFile.GetCboMarkStyle(frm.cboMedMarkStyle)
        mstrAddMarkStyle = clsTextFile.GetCboMarkStyle(frm.cboAddMarkStyle)

        'changed
        mstrSepWrdOther = frm.txtSepWrdOther.Text
        mstrSepParOther = frm.txtSepParOther.Text
        mstrSepTabOther = frm.txtSepTabOther.Text
        mstrSepNumOther = frm.txtSepNumOther.Text
        ' Builds two lists in one pass. With items A (checked), B (unchecked) and C (checked), s
        ' becomes "A*C" and so becomes "A*B*C". The delimiter is added only once a builder already
        ' has text, so neither list starts with "*".
        s = New System.Text.StringBuilder
        so = New System.Text.StringBuilder
        For i = 0 To frm.lstStyleImport.Items.Count - 1
            sty = DirectCast(frm.lstStyleImport.Items(i), clsSty)
            If frm.lstStyleImport.GetItemChecked(i) Then
                If s.Length > 0 Then s.Append(mstrSTY_SHORTCUTS_DELIMITER)
                s.Append(sty.mstrShortcut)
            End If
            If so.Length > 0 Then so.Append(mstrSTY_SHORTCUTS_DELIMITER)
            so.Append(sty.mstrShortcut)
        Next i
        mstrStyShortcutsChecked = s.ToString()
        mstrStyShortcutsOrder = so.ToString
        ' Replaces the value read earlier from txtCont, so the text from the control is the
        ' starting point for the rewriting below.
        mstrCont = frm.txtCont.Text
        ' For i = 1 and 2, each "[" followed by TFieldLangBegin(i) becomes "[[" & DataStr(i) &
        ' "]:". SetToFrm undoes exactly this, so the stored form never appears in the text box.
        For i = 1 To 2
            'code like [Voc in case it is re-imported
            mstrCont = SReplace(mstrCont, "[" & frmTextFile.TFieldLangBegin(i), "[[" & DataStr(i) & "]:", False)
        Next i
        ' Marks the object as filled, the same as after SetPrefs.
        mblnInitialized = True
    End Sub

    ''' <summary>
    ''' Pushes every option into the form controls and rebuilds the style import list from vVF's
    ''' styles, using the saved checked set and order.
    ''' </summary>
    Friend Sub SetToFrm(frm As uctTextFile, vVF As clsVF)

        Dim i As Integer
        Dim ast() As String
        Dim astOrder() As String
        Dim strCont As String

        ' The reverse replacement works on a local copy, so mstrCont keeps its stored form and a
        ' later save writes the same text.
        strCont = mstrCont
        For i = 1 To 2
            'code like [Voc in case it is re-imported
            strCont = SReplace(strCont, "[[" & DataStr(i) & "]:", "[" & frmTextFile.TFieldLangBegin(i), False)
        Next i
        'booleans
        SetChk(frm.chkGapMark, mblnGapMark)
        SetChk(frm.chkShowMed, mblnShowMed)
        SetChk(frm.chkMedMark, mblnMedMark)
        SetChk(frm.chkShowAddAdd, mblnShowAdd)
        SetChk(frm.chkShowAddRig, mblnShowAddRig)
        SetChk(frm.chkShowAddWro, mblnShowAddWro)
        SetChk(frm.chkShowAddInf, mblnShowAddInf)
        SetChk(frm.chkShowAddPuz, mblnShowAddPuz)
        SetChk(frm.chkAddMark, mblnAddMark)
        SetOpt(frm.optOverwrite, mblnOverwrite)
        SetChk(frm.chkUseSep, mblnUseSep)
        SetChk(frm.chkAvoidTwins, mblnAvoidTwins)

        'changed
        SetChk(frm.chkSepWrdComma, mblnSepWrdComma)
        SetChk(frm.chkSepWrdSemiColon, mblnSepWrdSemiColon)
        SetChk(frm.chkSepWrdSlash, mblnSepWrdSlash)
        SetChk(frm.chkSepWrdOther, mblnSepWrdOther)

        'changed
        SetChk(frm.chkSepParSlash, mblnSepParSlash)
        SetChk(frm.chkSepParParMark, mblnSepParParMark)
        SetChk(frm.chkSepParTag, mblnSepParTag)
        SetChk(frm.chkSepParOther, mblnSepParOther)

        'changed
        SetChk(frm.chkSepTabMinus, mblnSepTabMinus)
        SetChk(frm.chkSepTabFwd, mblnSepTabFwd)
        SetChk(frm.chkSepTabTag, mblnSepTabTag)
        SetChk(frm.chkSepTabOther, mblnSepTabOther)

        'changed
        SetChk(frm.chkSepNum123Dot, mblnSepNum123Dot)
        SetChk(frm.chkSepNum123Brack, mblnSepNum123Brack)
        SetChk(frm.chkSepNum123Bracks, mblnSepNum123Bracks)
        SetChk(frm.chkSepNumAbcDot, mblnSepNumAbcDot)
        SetChk(frm.chkSepNumAbcBrack, mblnSepNumAbcBrack)
        SetChk(frm.chkSepNumAbcBracks, mblnSepNumAbcBracks)
        SetChk(frm.chkSepNumRomanCapDot, mblnSepNumRomanCapDot)
        SetChk(frm.chkSepNumRomanCapBrack, mblnSepNumRomanCapBrack)
        SetChk(frm.chkSepNumRomanCapBracks, mblnSepNumRomanCapBracks)
        SetChk(frm.chkSepNumRomanSmDot, mblnSepNumRomanSmDot)
        SetChk(frm.chkSepNumRomanSmBrack, mblnSepNumRomanSmBrack)
        SetChk(frm.chkSepNumRomanSmBracks, mblnSepNumRomanSmBracks)
        SetChk(frm.chkSepNumOther, mblnSepNumOther)
        SetChk(frm.chkSepNumUsePar, mblnSepNumUsePar)

        'changed
        SetChk(frm.chkSepUseTrim, mblnSepUseTrim)
        SetChk(frm.chkSepUseSrt, mblnSepUseSrt)
        SetChk(frm.chkSepProtectedSpace, mblnSepProtectedSpace)
        ' Needs at least seven items in lstStyleImportProps, as in GetFromFrm.
        For i = 0 To 6
            frm.lstStyleImportProps.SetItemChecked(i, mblnStyProp(i))
        Next
        'integers
        SetCbo(frm.cboGapMarkStyle, mintGapMarkStyle_OLD)
        SetCbo(frm.cboMedStyle, mintMedStyle)
        SetCbo(frm.cboMedMarkStyle, mintMedMarkStyle_OLD)
        SetCbo(frm.cboEncoding, mintEncoding)
        SetCbo(frm.cboControls, mintControls)
        'strings
        frm.txtFirst.Text = mstrFirst
        frm.txtCont.Text = strCont
        frm.txtLast.Text = mstrLast
        clsTextFile.SetCboMarkStyle(frm.cboGapMarkStyle, mstrGapMarkStyle)
        clsTextFile.SetCboMarkStyle(frm.cboMedMarkStyle, mstrMedMarkStyle)
        clsTextFile.SetCboMarkStyle(frm.cboAddMarkStyle, mstrAddMarkStyle)

        'changed
        frm.txtSepWrdOther.Text = mstrSepWrdOther
        frm.txtSepParOther.Text = mstrSepParOther
        frm.txtSepTabOther.Text = mstrSepTabOther
        frm.txtSepNumOther.Text = mstrSepNumOther
        ' An empty or Nothing string becomes Nothing rather than a one-element array holding an
        ' empty shortcut. ToLst receives Nothing in that case.
        If String.IsNullOrEmpty(mstrStyShortcutsChecked) Then
            ast = Nothing
        Else
            ast = Split(mstrStyShortcutsChecked, mstrSTY_SHORTCUTS_DELIMITER)
        End If
        If String.IsNullOrEmpty(mstrStyShortcutsOrder) Then
            astOrder = Nothing
        Else
            astOrder = Split(mstrStyShortcutsOrder, mstrSTY_SHORTCUTS_DELIMITER)
        End If
        ' ToLst fills lstStyleImport from vVF's styles, using astOrder for the item order and ast
        ' for which items to check.
        vVF.Stys.ToLst(frm.lstStyleImport, ast, astOrder)
    End Sub

    'Vokabeltrainer V2/3 - obsolete

    Friend Overloads Function LoadVT2(vstrPathFile As String) As Integer

        ' Reads a settings file in the older sequential text format. Returns 0 on success and -1
        ' if the file is missing or any read fails.
        Dim blnIsOverwrite As Boolean

        Dim intFileVersion As Integer
        Dim fn As Integer
        Dim intTemp As Integer

        Dim sho As Short
        Dim strTemp As String = ""

        ' Returns before SetPrefs runs, so a missing file leaves the current settings untouched.
        If Not FileExists(vstrPathFile) Then
            Return -1
        End If

        ' Defaults first, because this format has no fields for the separator, style and marker
        ' options added later.
        Call SetPrefs()

        Try

            ' Values are read strictly in file order with VB Input; every Input below must keep
            ' its position or all later values shift.
            fn = FreeFile()
            FileOpen(fn, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)
            Input(fn, intFileVersion)

            ' This value is read only to advance past it and is not kept.
            Input(fn, intTemp)

            'description
            Input(fn, strTemp)
            mstrFileDescription = IOTextVT2Restore(strTemp)
            'first text
            Input(fn, strTemp)
            mstrFirst = IOTextVT2Restore(strTemp)
            'continuous text
            Input(fn, strTemp)
            mstrCont = IOTextVT2Restore(strTemp)
            'last text
            Input(fn, strTemp)
            mstrLast = IOTextVT2Restore(strTemp)

            'overwrite
            Input(fn, blnIsOverwrite)
            ' The flag is stored inverted in this format, so it is negated here.
            mblnOverwrite = Not blnIsOverwrite 'VT2: "nur Leerzeichen"

            'Alle Sonderzeichen getrennt eintragen
            Input(fn, sho)
            ' Check box states in this format are Shorts, converted to Boolean through
            ' BlnOfShoVT2.
            mblnUseSep = BlnOfShoVT2(sho)
            'Bei Lückentext
            Input(fn, sho)
            mblnGapMark = BlnOfShoVT2(sho)
            ' Mark styles in this format are integers and go straight into the _OLD fields.
            ' Upgrade converts them once the file is closed.
            Input(fn, mintGapMarkStyle_OLD)
            'Bei Mehrdeutigkeit ..
            Input(fn, sho)
            mblnShowMed = BlnOfShoVT2(sho)
            Input(fn, mintMedStyle)
            'Bei Mehrdeutigkeit Fragetext einfassen
            Input(fn, sho)
            mblnMedMark = BlnOfShoVT2(sho)
            Input(fn, mintMedMarkStyle_OLD)
            'Sich hier ergebende zusäzliche Abfragen anzeigen
            Input(fn, sho)
            mblnShowAdd = BlnOfShoVT2(sho)
            Input(fn, sho)
            mblnShowAddRig = BlnOfShoVT2(sho)
            Input(fn, sho)
            mblnShowAddWro = BlnOfShoVT2(sho)
            Input(fn, sho)
            mblnShowAddInf = BlnOfShoVT2(sho)

            ' The file is closed before Upgrade, so nothing is left open while converting.
            FileClose(fn)

            'in V2: Wichtiges am Schluß
            Call Upgrade(intFileVersion)

            ' Success is reported only after every Input and Upgrade has completed.
            LoadVT2 = 0

        Catch exc As Exception

            ' Any exception closes the file, reports it with the path, and returns -1. Fields
            ' already read stay set on top of the defaults.
            FileClose(fn)
            Call ErrorMsg(genuErrorLevel.High, exc, vstrPathFile, "")
            LoadVT2 = -1

        End Try

    End Function

    ''' <summary>
    ''' Wraps the base Save, which writes the arrays filled through WriteToArrays.
    ''' </summary>
    Friend Overloads Function Save(vstrPathFile As String) As Integer

        Save = MyBase.Save(vstrPathFile)

        ' Any nonzero base result returns -1; the settings held in memory are kept.
        If Save <> 0 Then
            Save = -1
        End If

    End Function

    ''' <summary>
    ''' Loads a settings file through the base class. V1 and V2 are reported as unexpected; those
    ''' files go through LoadVT2.
    ''' </summary>
    Friend Overloads Function Load(veintVersion As genuVersion, _
                            vstrPathFile As String) As Integer

        Dim intRet As Integer

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2

                Call UnexpectedCase("")

            Case Else

                ' Clear and SetPrefs run first, so values from an earlier load cannot leak into
                ' this one.
                Clear()
                Call SetPrefs()
                ' A non-negative result from the base Load is taken as the file's version number
                ' and passed to Upgrade.
                intRet = MyBase.Load(veintVersion, vstrPathFile, False)
                If intRet >= 0 Then
                    Call Upgrade(intRet)
                    Return 0
                Else
                    ' On failure the settings are reset to defaults, so a half-read file never
                    ' stays active.
                    Call SetPrefs()
                    Return -1
                End If

        End Select

    End Function

    ''' <summary>
    ''' Converts settings from files older than version 40048. For example, a file of version 40047
    ''' gets its gap and ambiguity mark styles rebuilt from the integer fields; a file of version
    ''' 40048 or later is left as read.
    ''' </summary>
    Private Sub Upgrade(vintFileVersion As Integer)
        'changed
        If vintFileVersion < 40048 Then
            ' UpgradeMarkStyle also receives the current string, the SetPrefs default if the file
            ' had none. mstrAddMarkStyle is not converted here.
            mstrGapMarkStyle = clsTextFile.UpgradeMarkStyle(mintGapMarkStyle_OLD, mstrGapMarkStyle)
            mstrMedMarkStyle = clsTextFile.UpgradeMarkStyle(mintMedMarkStyle_OLD, mstrMedMarkStyle)
        End If
    End Sub

End Class
