' Holds the settings for a cross printout (page size, borders, hatching, search text and page
' margins) in fields, and moves them between those fields and four other places. Those places are
' the base class's indexed arrays, the uctPrintCross controls, a VT2 value string and saved files.
' SetPrefs supplies the defaults, and both loaders run Clear and then SetPrefs before the base
' parse, so anything the base does not set keeps its default. On failure they apply SetPrefs
' again. GetFromFrm and SetToFrm must cover the same fields, or a form round trip loses values.
#Region "Option Strict"

Option Strict On

#End Region

Friend Class clsPrintCrossOpt : Inherits clsOpt
#Region "Properties"

#Region "General"
    Friend mblnMaximum As Boolean
    Friend msngWidth_cm As Single
    Friend msngHeight_cm As Single

    Friend mintContent As Integer
    Friend mintBlacks As Integer
    Friend mintNumFields As Integer
    Friend mintSearchLetters As Integer
    Friend mintSearchMarks As Integer

    Friend msngBorderSolid As Single
    Friend msngBorderSoft As Single
    Friend msngHatch As Single
    Friend mintHatchLines As Integer
#End Region

#Region "Text"
    Friend mintSearchText As Integer
    Friend msngFontSize As Single
    Friend mintCols As Integer
    Friend mblnLine As Boolean
    Friend msngRowDist_cm As Single
#End Region

#Region "Page"
    Friend msngBrdLeft_cm As Single
    Friend msngBrdRight_cm As Single
    Friend msngBrdTop_cm As Single
    Friend msngBrdBottom_cm As Single
    Friend mblnLandscape As Boolean
#End Region

#Region "Private"
    Friend mstrFileDescription As String
    Friend mblnInitialized As Boolean
#End Region

#End Region
#Region "Private"

    ''' <summary>
    ''' The 3, 8, 11 and 1 among these arguments equal the highest mbln, mint, msng and mstr indices
    ''' used by ReadFromArrays and WriteToArrays.
    ''' </summary>
    Friend Sub New()
        MyBase.New(1, 3, 0, 0, 8, 0, 0, 11, 0, 0, 0, 0, 1, 0)
    End Sub

    ''' <summary>
    ''' Slot numbers here must mirror WriteToArrays exactly; if msng(7) meant row distance in one
    ''' and font size in the other, a save and load would swap the two values.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)

        mblnMaximum = mbln(1)
        mblnLine = mbln(2)
        mblnLandscape = mbln(3)

        mintContent = mint(1)
        mintBlacks = mint(2)
        mintNumFields = mint(3)
        mintSearchLetters = mint(4)
        mintSearchMarks = mint(5)
        mintHatchLines = mint(6)
        mintSearchText = mint(7)
        mintCols = mint(8)

        msngWidth_cm = msng(1)
        msngHeight_cm = msng(2)
        msngBorderSolid = msng(3)
        msngBorderSoft = msng(4)
        msngHatch = msng(5)
        msngFontSize = msng(6)
        msngRowDist_cm = msng(7)
        msngBrdLeft_cm = msng(8)
        msngBrdRight_cm = msng(9)
        msngBrdTop_cm = msng(10)
        msngBrdBottom_cm = msng(11)
        mstrFileDescription = mstr(1)
    End Sub

    ''' <summary>
    ''' Copies every field into its array slot so the base Save and ToStringV see current values;
    ''' keep indices identical to ReadFromArrays.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()

        mbln(1) = mblnMaximum
        mbln(2) = mblnLine
        mbln(3) = mblnLandscape

        mint(1) = mintContent
        mint(2) = mintBlacks
        mint(3) = mintNumFields
        mint(4) = mintSearchLetters
        mint(5) = mintSearchMarks
        mint(6) = mintHatchLines
        mint(7) = mintSearchText
        mint(8) = mintCols

        msng(1) = msngWidth_cm
        msng(2) = msngHeight_cm
        msng(3) = msngBorderSolid
        msng(4) = msngBorderSoft
        msng(5) = msngHatch
        msng(6) = msngFontSize
        msng(7) = msngRowDist_cm
        msng(8) = msngBrdLeft_cm
        msng(9) = msngBrdRight_cm
        msng(10) = msngBrdTop_cm
        msng(11) = msngBrdBottom_cm
        mstr(1) = mstrFileDescription
    End Sub
#End Region
#Region "V"

    ''' <summary>
    ''' Delegates entirely to the base, which serialises the arrays filled by WriteToArrays.
    ''' </summary>
    Friend Shadows Function ToStringV() As String
        ToStringV = MyBase.ToStringV()
    End Function
    ''' <summary>
    ''' Returns 0 when the base parse gives a non-negative result and -1 otherwise. V1 and V2
    ''' strings are not parsed here and go to UnexpectedCase.
    ''' </summary>
    Friend Shadows Function FromStringV(ByVal veintVersion As genuVersion, _
                                        ByVal vstrGS As String) As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                ' Clear then SetPrefs runs before the parse, so fields absent from vstrGS keep
                ' defaults rather than stale values.
                Clear()
                SetPrefs()
                If MyBase.FromStringV(veintVersion, vstrGS, False) >= 0 Then
                    FromStringV = 0
                Else
                    ' A failed parse may have set some fields, so defaults are applied again to
                    ' avoid a mix of old and new values.
                    SetPrefs()
                    FromStringV = -1
                End If
        End Select
    End Function
    ''' <summary>
    ''' Reads every control into the fields and marks the options initialized. Combo boxes mostly
    ''' store the selected position, not the shown text.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As uctPrintCross)

        '#### Wenn Sie property hinzufügen,
        '#### bitte auch in clsClipOpt hinzufügen
        mblnMaximum = BlnOfChk(frm.chkMaximum)
        msngWidth_cm = frm.mTxtWidth.ToSng()
        msngHeight_cm = frm.mTxtHeight.ToSng()

        mintContent = frm.cboContent.SelectedIndex()
        mintBlacks = frm.cboBlacks.SelectedIndex()
        mintNumFields = frm.cboNumFields.SelectedIndex()
        mintSearchLetters = frm.cboSearchLetters.SelectedIndex()
        mintSearchMarks = frm.cboSearchMarks.SelectedIndex()

        ' The widths come from the combo text, so a typed value not in the list is kept; the
        ' second arguments 4, 1 and 1 equal the SetPrefs defaults.
        msngBorderSolid = CultSng(frm.cboBorderSolid.Text, 4.0!)
        msngBorderSoft = CultSng(frm.cboBorderSoft.Text, 1.0!)
        msngHatch = CultSng(frm.cboHatch.Text, 1.0!)
        mintHatchLines = frm.cboHatchLines.SelectedIndex()

        mintSearchText = frm.cboSearchText.SelectedIndex()
        msngFontSize = frm.mTxtFontSize.ToSng()
        mintCols = frm.mTxtCols.ToInt()

        mblnLine = BlnOfChk(frm.chkLine)
        msngRowDist_cm = frm.mTxtRowDist.ToSng()

        msngBrdLeft_cm = frm.mTxtBrdLeft.ToSng()
        msngBrdRight_cm = frm.mTxtBrdRight.ToSng()
        msngBrdTop_cm = frm.mTxtBrdTop.ToSng()
        msngBrdBottom_cm = frm.mTxtBrdBottom.ToSng()
        mblnLandscape = BlnOfOpt(frm.optLandscape)

        ' The description comes from the global output frame's file list, not from frm.
        mstrFileDescription = gfrmOutputFrame.mFileList.Description

        mblnInitialized = True
    End Sub
    ''' <summary>
    ''' Writes the fields back into the controls; the order of writes follows GetFromFrm.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As uctPrintCross)

        With frm

            Dim blnOldValue As Boolean
            ' The previous mblnChanging value is saved and restored at the end, so a call made
            ' while the form is already changing leaves the flag set afterwards.
            blnOldValue = .mblnChanging
            .mblnChanging = True

            SetChk(.chkMaximum, mblnMaximum)

            .txtWidth.Text = CultStr(msngWidth_cm)
            .txtHeight.Text = CultStr(msngHeight_cm)

            SetCbo(.cboContent, mintContent)
            SetCbo(.cboBlacks, mintBlacks)
            SetCbo(.cboNumFields, mintNumFields)
            SetCbo(.cboSearchLetters, mintSearchLetters)
            SetCbo(.cboSearchMarks, mintSearchMarks)

            '#### Text oder Value passend einsetzen
            '#### Text->Value wird NICHT generelll zugewiesen !!!
            Call SetCboText(.cboBorderSolid, msngBorderSolid)
            ' SetCboText shows the matching list entry's own text when one exists, otherwise the
            ' formatted number.
            Call SetCboText(.cboBorderSoft, msngBorderSoft)
            Call SetCboText(.cboHatch, msngHatch)

            ' The hatch line count is the index of the item, as GetFromFrm reads it back.
            SetCbo(.cboHatchLines, mintHatchLines)


            SetCbo(.cboSearchText, mintSearchText)
            .txtFontSize.Text = CultStr(msngFontSize)
            .txtCols.Text = CultStr(mintCols)

            SetChk(.chkLine, mblnLine)
            .txtRowDist.Text = CultStr(msngRowDist_cm)

            .txtBrdLeft.Text = CultStr(msngBrdLeft_cm)
            .txtBrdRight.Text = CultStr(msngBrdRight_cm)
            .txtBrdTop.Text = CultStr(msngBrdTop_cm)
            .txtBrdBottom.Text = CultStr(msngBrdBottom_cm)
            ' Only one option button is set; the other is left to the option group.
            If mblnLandscape = True Then
                SetOpt(.optLandscape, True)
            Else
                SetOpt(.optPortrait, True)
            End If

            .mblnChanging = blnOldValue
        End With

    End Sub
#End Region
#Region "VT2"
    ''' <summary>
    ''' Parses a VT2 value string in a fixed order that differs from the array order; reordering
    ''' these reads would shift every later value. Returns 0 on success and -1 on empty input or any
    ''' exception.
    ''' </summary>
    Friend Function FromStringVT2(ByVal vstrRP As String) As Integer
        Try
            ' Empty input returns before any field is touched.
            If vstrRP = "" Then FromStringVT2 = -1 : Exit Function
            With Me
                .mintContent = NextValIntVT2(vstrRP)
                .mintBlacks = NextValIntVT2(vstrRP)
                .mintNumFields = NextValIntVT2(vstrRP)
                .mintSearchLetters = NextValIntVT2(vstrRP)
                .mintSearchMarks = NextValIntVT2(vstrRP)

                .mblnMaximum = BlnOfShoVT2(NextValShoVT2(vstrRP))
                .mblnLandscape = BlnOfShoVT2(NextValShoVT2(vstrRP))

                .msngWidth_cm = NextValSngVT2(vstrRP)
                .msngHeight_cm = NextValSngVT2(vstrRP)
                .msngBorderSolid = NextValSngVT2(vstrRP)
                .msngBorderSoft = NextValSngVT2(vstrRP)
                .msngHatch = NextValSngVT2(vstrRP)
                .mintHatchLines = NextValIntVT2(vstrRP)
                .msngFontSize = NextValSngVT2(vstrRP)
                .mintCols = NextValIntVT2(vstrRP)
                .msngRowDist_cm = NextValSngVT2(vstrRP)

                .mintSearchText = NextValIntVT2(vstrRP)
                .mblnLine = BlnOfShoVT2(NextValShoVT2(vstrRP))

                .msngBrdLeft_cm = NextValSngVT2(vstrRP)
                .msngBrdRight_cm = NextValSngVT2(vstrRP)
                .msngBrdTop_cm = NextValSngVT2(vstrRP)
                .msngBrdBottom_cm = NextValSngVT2(vstrRP)

                ' VT2 strings carry no description, so it is cleared.
                mstrFileDescription = ""
                mblnInitialized = True
            End With
            FromStringVT2 = 0
        Catch ex As Exception
            ' Fields read before the exception keep their new values; unlike Load, nothing is
            ' reset here.
            Call ErrorMsg(genuErrorLevel.OnlyForDeveloper, ex, "", "")
            FromStringVT2 = -1
        End Try
    End Function
#End Region

#Region "Public"

    ''' <summary>
    ''' First shows the value in culture format, then scans the items for one whose parsed number
    ''' equals vsngValue and shows that item's text instead, so the box displays the list's own
    ''' spelling.
    ''' </summary>
    Private Shared Sub SetCboText(ByVal cbo As ComboBox, _
                                 ByVal vsngValue As Single)

        cbo.Text = CultStr(vsngValue)

        'Jetzt eventuell Value passend als Text einsetzen
        Try
            For i As Integer = 0 To cbo.Items.Count - 1
                ' Items that fail to parse compare as 0.
                If DataSng(ObjStr(cbo.Items(i), "", ""), 0.0!) = vsngValue Then
                    cbo.Text = ObjStr(cbo.Items(i), "", "")
                    Exit Sub
                End If
            Next
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Defaults used for a fresh object and as the fallback after a failed load or parse: a 24.7 by
    ''' 17.0 cm landscape area, margins of 3 cm on the left and 2 cm elsewhere. It also marks the
    ''' options initialized.
    ''' </summary>
    Friend Sub SetPrefs()
        'Saved
        mintContent = 0
        mintBlacks = 0
        mintNumFields = 0
        mintSearchLetters = 0
        mintSearchMarks = 0
        mblnMaximum = True
        mblnLandscape = True

        msngWidth_cm = 24.7!
        msngHeight_cm = 17.0!
        msngBorderSolid = 4.0!
        msngBorderSoft = 1.0!
        msngHatch = 1.0!
        mintHatchLines = 1
        msngFontSize = 12.0!

        mintCols = 1
        msngRowDist_cm = 0.2!
        mintSearchText = 0
        mblnLine = False

        msngBrdLeft_cm = 3.0!
        msngBrdRight_cm = 2.0!
        msngBrdTop_cm = 2.0!
        msngBrdBottom_cm = 2.0!

        mstrFileDescription = ""
        mblnInitialized = True


    End Sub
    ''' <summary>
    ''' Returns 0 on success and -1 on a failed save, which leaves the options as they are.
    ''' </summary>
    Friend Shadows Function Save(ByVal vstrPathFile As String) As Integer
        ' Any non-zero base result is reported as -1.
        If MyBase.Save(vstrPathFile) = 0 Then
            Save = 0
        Else
            Save = -1
        End If

    End Function
    ''' <summary>
    ''' Same pattern as FromStringV, but from a file: defaults first, base load, and defaults again
    ''' if the result is negative. Success returns 0.
    ''' </summary>
    Friend Shadows Function Load(ByVal veintVersion As genuVersion, _
                                 ByVal vstrPathFile As String) As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                SetPrefs()
                Dim eintRv As Integer
                eintRv = MyBase.Load(veintVersion, vstrPathFile, False)
                If eintRv >= 0 Then
                    ' SetPrefs has already set this flag; setting it here keeps it true whatever
                    ' the base load did.
                    mblnInitialized = True
                    Load = 0
                Else
                    SetPrefs()
                    Load = -1
                End If

        End Select
    End Function


#End Region

End Class
