''' <summary>
''' Keeps the text export options and moves them between three places: the numbered arrays of the
''' clsOpt base, used for saving and loading; the controls of a uctTextFile; and the older
''' sequential VT2 file format. Every load calls SetPrefs first, so any option the source lacks
''' keeps its default. After a successful load, Upgrade turns the integer mark styles of files
''' before version 40048 into bracket strings. The continuation text holds language field tokens in
''' a stored form. GetFromFrm builds that form from what the form shows, and SetToFrm turns it back
''' for display.
''' </summary>
Friend Class clsTextExportOpt
    Inherits clsOpt
    Friend mblnGapMark As Boolean
    Friend mblnShowMed, mblnMedMark As Boolean
    Friend mblnShowAdd, mblnShowAddRig, mblnShowAddWro, mblnShowAddInf,
    mblnShowAddPuz, mblnAddMark As Boolean
    Friend mblnGapLen As Boolean
    ''' <summary>
    ''' Seven flags for the style properties checklist, indexes 0 to 6. Each flag is kept at mbln(11
    ''' + i), after the ten single flags.
    ''' </summary>
    Friend mblnStyProp() As Boolean
    ''' <summary>
    ''' Integer mark style indexes as older files stored them. Upgrade reads them for files before
    ''' version 40048, and the string fields below replace them everywhere else.
    ''' </summary>
    Friend mintGapMarkStyle_OLD As Integer
    Friend mintMedStyle, mintMedMarkStyle_OLD As Integer
    Friend mintNum As Integer
    Friend mintGapStyle As Integer
    Friend mintPreviewChar As Integer
    Friend mintEncoding As Integer
    Friend mintControls As Integer
    Friend mstrFirst, mstrCont, mstrLast As String
    Friend mstrFileDescription As String
    ''' <summary>
    ''' Each holds either a short two-character form such as "&lt;&gt;" or custom text typed into
    ''' the mark style combo box.
    ''' </summary>
    Friend mstrGapMarkStyle, mstrMedMarkStyle, mstrAddMarkStyle As String
    ''' <summary>
    ''' Set to True by both SetPrefs and GetFromFrm.
    ''' </summary>
    Friend mblnInitialized As Boolean
    Friend Sub New()
        MyBase.New(2, 17, 0, 0, 8, 0, 0, 0, 0, 0, 0, 0, 7, 0)
        ' Gives seven elements, indexes 0 to 6, which is the range every style property loop uses.
        ReDim mblnStyProp(6)
    End Sub
    ''' <summary>
    ''' The index layout here must match WriteToArrays exactly, or a saved option comes back in the
    ''' wrong field.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
        mblnGapMark = mbln(1)
        mblnShowMed = mbln(2)
        mblnMedMark = mbln(3)
        mblnShowAdd = mbln(4)
        mblnShowAddRig = mbln(5)
        mblnShowAddWro = mbln(6)
        mblnShowAddInf = mbln(7)
        mblnGapLen = mbln(8)
        mblnAddMark = mbln(9)
        mblnShowAddPuz = mbln(10)
        ' Entries 0 to 6 come from mbln(11) through mbln(17).
        For i = 0 To 6
            mblnStyProp(i) = mbln(11 + i)
        Next

        mintGapMarkStyle_OLD = mint(1)
        mintMedStyle = mint(2)
        mintMedMarkStyle_OLD = mint(3)
        mintNum = mint(4)
        mintGapStyle = mint(5)
        mintPreviewChar = mint(6)
        mintEncoding = mint(7)
        mintControls = mint(8)

        mstrFirst = mstr(1)
        mstrCont = mstr(2)
        mstrLast = mstr(3)

        mstrFileDescription = mstr(4)
        mstrGapMarkStyle = mstr(5)
        mstrMedMarkStyle = mstr(6)
        mstrAddMarkStyle = mstr(7)
    End Sub
    Protected Overrides Sub WriteToArrays()
        ClearArrays()
        mbln(1) = mblnGapMark
        mbln(2) = mblnShowMed
        mbln(3) = mblnMedMark
        mbln(4) = mblnShowAdd
        mbln(5) = mblnShowAddRig
        mbln(6) = mblnShowAddWro
        mbln(7) = mblnShowAddInf
        mbln(8) = mblnGapLen
        mbln(9) = mblnAddMark
        mbln(10) = mblnShowAddPuz
        For i = 0 To 6
            mbln(11 + i) = mblnStyProp(i)
        Next

        mint(1) = mintGapMarkStyle_OLD
        mint(2) = mintMedStyle
        mint(3) = mintMedMarkStyle_OLD
        mint(4) = mintNum
        mint(5) = mintGapStyle
        mint(6) = mintPreviewChar
        mint(7) = mintEncoding
        mint(8) = mintControls

        mstr(1) = mstrFirst
        mstr(2) = mstrCont
        mstr(3) = mstrLast

        mstr(4) = mstrFileDescription
        mstr(5) = mstrGapMarkStyle
        mstr(6) = mstrMedMarkStyle
        mstr(7) = mstrAddMarkStyle
    End Sub
    ''' <summary>
    ''' Default values. Loads call this first, so any value a file lacks keeps its default; failed
    ''' loads call it again to reset.
    ''' </summary>
    Friend Sub SetPrefs()
        mblnGapMark = False
        mblnShowMed = False
        mblnMedMark = False
        mblnShowAdd = False
        mblnShowAddRig = False
        mblnShowAddWro = False
        mblnShowAddInf = True
        mblnShowAddPuz = False
        mblnAddMark = True
        mblnGapLen = False

        mblnStyProp(0) = True
        mblnStyProp(1) = True
        mblnStyProp(2) = True
        mblnStyProp(3) = True
        mblnStyProp(4) = True
        mblnStyProp(5) = True
        mblnStyProp(6) = True

        ' The old defaults 2 and 1 map through UpgradeMarkStyle to "<>" and "[]", which are the
        ' same as the string defaults set below.
        mintGapMarkStyle_OLD = 2
        mintMedStyle = 1
        mintMedMarkStyle_OLD = 1
        ' LoadVT2 also falls back to 1 when the stored padding text can't be read as a number, and
        ' to 10000 for the preview count.
        mintNum = 1
        mintGapStyle = 0
        mintPreviewChar = 10000
        mintEncoding = 1
        mintControls = 0

        mstrFirst = ""
        mstrCont = ""
        mstrLast = ""
        mstrFileDescription = ""
        mstrGapMarkStyle = "<>"
        mstrMedMarkStyle = "[]"
        mstrAddMarkStyle = "()"

        mblnInitialized = True
    End Sub

    ''' <summary>
    ''' Copies the current control state into the fields. The file description is taken from the
    ''' output frame's file list, not from the form passed in.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctTextFile)
        'Checkboxes
        mblnGapMark = modCommonControl.BlnOfChk(frm.chkGapMark)
        mblnShowMed = modCommonControl.BlnOfChk(frm.chkShowMed)
        mblnMedMark = modCommonControl.BlnOfChk(frm.chkMedMark)
        mblnShowAdd = modCommonControl.BlnOfChk(frm.chkShowAddAdd)
        mblnShowAddRig = modCommonControl.BlnOfChk(frm.chkShowAddRig)
        mblnShowAddWro = modCommonControl.BlnOfChk(frm.chkShowAddWro)
        mblnShowAddInf = modCommonControl.BlnOfChk(frm.chkShowAddInf)
        mblnShowAddPuz = modCommonControl.BlnOfChk(frm.chkShowAddPuz)
        mblnAddMark = modCommonControl.BlnOfChk(frm.chkAddMark)
        mblnGapLen = modCommonControl.BlnOfChk(frm.chkGapLen)
        'Style Properties checklist
        For i = 0 To 6
            mblnStyProp(i) = frm.lstStyleExportProps.GetItemChecked(i)
        Next
        'Comboboxes
        mintGapMarkStyle_OLD = frm.cboGapMarkStyle.SelectedIndex
        mintMedStyle = frm.cboMedStyle.SelectedIndex
        mintMedMarkStyle_OLD = frm.cboMedMarkStyle.SelectedIndex
        mintNum = frm.mTxtNum.ToInt
        mintGapStyle = frm.cboGapStyle.SelectedIndex
        mintPreviewChar = frm.mTxtPreviewChar.ToInt
        mintEncoding = frm.cboEncoding.SelectedIndex
        mintControls = frm.cboControls.SelectedIndex
        'Textboxes
        mstrFirst = frm.txtFirst.Text
        mstrCont = frm.txtCont.Text
        mstrLast = frm.txtLast.Text

        mstrFileDescription = gfrmOutputFrame.mFileList.Description
        mstrGapMarkStyle = clsTextFile.GetCboMarkStyle(frm.cboGapMarkStyle)
        mstrMedMarkStyle = clsTextFile.GetCboMarkStyle(frm.cboMedMarkStyle)
        mstrAddMarkStyle = clsTextFile.GetCboMarkStyle(frm.cboAddMarkStyle)

        'Textboxes not via interface
        mstrCont = frm.txtCont.Text

        ' For languages 1 and 2, the field prefix shown in the form is rewritten to the stored
        ' token "[[" & DataStr(i) & "]:". SetToFrm performs the reverse replacement.
        For i = 1 To 2
            mstrCont = modCommonVar.SReplace(mstrCont, "[" & frm.TFieldLangBegin(i), "[[" & modCommonVar.DataStr(i) & "]:", False)
        Next

        mblnInitialized = True
    End Sub
    ''' <summary>
    ''' Fills the controls from the fields. The two integer mark styles ending in _OLD are not shown
    ''' here; the mark style combo boxes are set from the strings at the end instead.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As uctTextFile)
        Dim strCont As String

        ' The token conversion works on a copy, so mstrCont keeps its stored form.
        strCont = mstrCont
        For i = 1 To 2
            strCont = modCommonVar.SReplace(strCont, "[[" & modCommonVar.DataStr(i) & "]:", "[" & frm.TFieldLangBegin(i), False)
        Next
        'Checkboxes
        modCommonControl.SetChk(frm.chkGapMark, mblnGapMark)
        modCommonControl.SetChk(frm.chkShowMed, mblnShowMed)
        modCommonControl.SetChk(frm.chkMedMark, mblnMedMark)
        modCommonControl.SetChk(frm.chkShowAddAdd, mblnShowAdd)
        modCommonControl.SetChk(frm.chkShowAddRig, mblnShowAddRig)
        modCommonControl.SetChk(frm.chkShowAddWro, mblnShowAddWro)
        modCommonControl.SetChk(frm.chkShowAddInf, mblnShowAddInf)
        modCommonControl.SetChk(frm.chkShowAddPuz, mblnShowAddPuz)
        modCommonControl.SetChk(frm.chkAddMark, mblnAddMark)
        modCommonControl.SetChk(frm.chkGapLen, mblnGapLen)
        'Style Properties checklist
        For i = 0 To 6
            frm.lstStyleExportProps.SetItemChecked(i, mblnStyProp(i))
        Next
        'Comboboxes
        modCommonControl.SetCbo(frm.cboMedStyle, mintMedStyle)
        frm.txtNum.Text = modCommonVar.CultStr(mintNum)
        modCommonControl.SetCbo(frm.cboGapStyle, mintGapStyle)
        frm.txtPreviewChar.Text = modCommonVar.CultStr(mintPreviewChar)
        modCommonControl.SetCbo(frm.cboEncoding, mintEncoding)
        modCommonControl.SetCbo(frm.cboControls, mintControls)
        'Textboxes
        frm.txtFirst.Text = mstrFirst
        frm.txtCont.Text = strCont
        frm.txtLast.Text = mstrLast

        ' SetCboMarkStyle selects the matching built-in entry, or leaves no selection and shows
        ' the custom text.
        clsTextFile.SetCboMarkStyle(frm.cboGapMarkStyle, mstrGapMarkStyle)
        clsTextFile.SetCboMarkStyle(frm.cboMedMarkStyle, mstrMedMarkStyle)
        clsTextFile.SetCboMarkStyle(frm.cboAddMarkStyle, mstrAddMarkStyle)
    End Sub
    ''' <summary>
    ''' Reads the older sequential format. The order is: version, parameter count, description,
    ''' begin, continue and end texts, padding, gap type, and then flags read as Short values with
    ''' their style indexes. The order of the Input calls must follow the file exactly. Returns 0 on
    ''' success and -1 on failure.
    ''' </summary>
    Friend Overloads Function LoadVT2(ByVal vstrPathFile As String) As Integer
        Dim intHandle As Integer
        Dim intVersion As Integer
        Dim strContinue As String = ""
        Dim sho As Short
        Dim intParamLen As Integer

        ' A missing file returns -1 before SetPrefs runs, so the options in memory stay unchanged.
        If modCommonFile.FileExists(vstrPathFile) = False Then
            Return -1
        End If

        ' The add mark, puzzle, style property, encoding, controls and mark string options are not
        ' in this format, so they keep these defaults.
        SetPrefs()
        Try

            intHandle = FreeFile()
            ' LockWrite stops other processes from writing the file while it is read.
            FileOpen(intHandle, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)

            'Application version
            Input(intHandle, intVersion)

            'Parameters array length on file
            Input(intHandle, intParamLen)

            'File description
            Input(intHandle, strContinue)
            mstrFileDescription = modCommonFile.IOTextVT2Restore(strContinue)

            'Begin
            Input(intHandle, strContinue)
            mstrFirst = modCommonFile.IOTextVT2Restore(strContinue)
            'Continue
            Input(intHandle, strContinue)
            mstrCont = modCommonFile.IOTextVT2Restore(strContinue)
            'End
            Input(intHandle, strContinue)
            mstrLast = modCommonFile.IOTextVT2Restore(strContinue)

            'Left padding
            Input(intHandle, strContinue)
            ' Unreadable padding text falls back to 1.
            mintNum = modCommonVar.CultInt(modCommonFile.IOTextVT2Restore(strContinue), 1)

            'Gaps Type
            Input(intHandle, mintGapStyle)

            'Gap length caption fixed
            Input(intHandle, sho)
            ' Each flag is stored as a Short and converted by BlnOfShoVT2.
            mblnGapLen = modCommonVarVT2.BlnOfShoVT2(sho)

            'Number of characters to show in preview
            Input(intHandle, strContinue)
            mintPreviewChar = modCommonVar.CultInt(modCommonFile.IOTextVT2Restore(strContinue), 10000)

            '10
            'ShowGapMark
            Input(intHandle, sho)
            mblnGapMark = modCommonVarVT2.BlnOfShoVT2(sho)
            'Gap style
            Input(intHandle, mintGapMarkStyle_OLD)

            '12
            'ShowMedImp
            Input(intHandle, sho)
            mblnShowMed = modCommonVarVT2.BlnOfShoVT2(sho)
            'ShowMedImpType
            Input(intHandle, mintMedStyle)

            '14
            'ShowMedImpGap
            Input(intHandle, sho)
            mblnMedMark = modCommonVarVT2.BlnOfShoVT2(sho)
            'Medium mark style
            Input(intHandle, mintMedMarkStyle_OLD)

            '16
            'ShowAddAdd
            Input(intHandle, sho)
            mblnShowAdd = modCommonVarVT2.BlnOfShoVT2(sho)

            'ShowAddRig
            Input(intHandle, sho)
            mblnShowAddRig = modCommonVarVT2.BlnOfShoVT2(sho)

            'ShowAddWro
            Input(intHandle, sho)
            mblnShowAddWro = modCommonVarVT2.BlnOfShoVT2(sho)

            'ShowAddInf
            Input(intHandle, sho)
            mblnShowAddInf = modCommonVarVT2.BlnOfShoVT2(sho)

            FileClose(intHandle)
            ' The handle is closed before the upgrade. For versions below 40048, for example, an
            ' old gap style of 3 becomes "{}".
            Upgrade(intVersion)

            Return 0

        Catch ex As Exception
            ' On any read error the handle is closed and the error reported. Fields read before
            ' the error keep their new values, because SetPrefs is not called again here.
            FileClose(intHandle)
            modMain.ErrorMsg(modMain.genuErrorLevel.High, ex, vstrPathFile, "")
            Return -1
        End Try
    End Function
    ''' <summary>
    ''' Returns 0 on success. On failure the options in memory are kept and -1 is returned.
    ''' </summary>
    Friend Overloads Function Save(ByVal vstrPathFile As String) As Integer
        If MyBase.Save(vstrPathFile) = 0 Then
            Return 0
        Else
            Return -1
        End If
    End Function
    ''' <summary>
    ''' Clear and then SetPrefs run before the base load, so anything the file lacks takes its
    ''' default.
    ''' </summary>
    Friend Overloads Function Load(ByVal veintVersion As modMain.genuVersion, ByVal vstrPathFile As String) As Integer
        Dim intVersion As Integer

        Select Case veintVersion
            Case modMain.genuVersion.V1, modMain.genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                SetPrefs()
                ' The base Load gives a non-negative file version on success, which is passed to
                ' Upgrade.
                intVersion = MyBase.Load(veintVersion, vstrPathFile, False)
                If intVersion >= 0 Then
                    Upgrade(intVersion)
                    Return 0
                Else
                    ' A failed load resets to defaults, so no partly read values are left.
                    SetPrefs()
                    Return -1
                End If
        End Select
    End Function
    ''' <summary>
    ''' Files from version 40048 onward already store the mark styles as strings, so this only
    ''' changes older files.
    ''' </summary>
    Private Sub Upgrade(ByVal vintFileVersion As Integer)
        If vintFileVersion < 40048 Then
            mstrGapMarkStyle = clsTextFile.UpgradeMarkStyle(mintGapMarkStyle_OLD, mstrGapMarkStyle)
            mstrMedMarkStyle = clsTextFile.UpgradeMarkStyle(mintMedMarkStyle_OLD, mstrMedMarkStyle)
        End If
    End Sub
End Class
