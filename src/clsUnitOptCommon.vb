' Holds the training options of a unit for each train type and moves them between three places:
' the named fields below, the slot arrays of the base clsOpt that back the string form, and the
' controls of frmUnit. WriteToArrays and ReadFromArrays pack and unpack the fields by fixed slot
' index. The string methods wrap the base parser with an active flag: an inactive object yields an
' empty string, and an empty string marks the object inactive. Loading resets to SetPrefs
' defaults, parses the string, then runs Update for older file versions. SetToFrm fills the form
' for one train type and GetFromFrm reads it back, each choosing the content slot or the
' Cross/Search slot of the two-element arrays.
Imports A = Vokabeltrainer.modCommonControl
Imports B = Vokabeltrainer.modCommonVar

Friend Class clsUnitOptCommon
    Inherits clsOpt



    ''' <summary>
    ''' Separator for the category names in mstrMcCatMatch, where each name is followed by one, as
    ''' in "Wortart/". Putting it on both sides of a name makes a lookup match whole names only.
    ''' </summary>
    Private Const mstrCAT_SEP As String = "/"



    ''' <summary>
    ''' False means no options are assigned, and ToStringV then writes an empty string. Loading a
    ''' non-empty string, SetPrefs and GetFromFrm set it to True.
    ''' </summary>
    Friend mblnIsActive As Boolean

    Friend mblnMixAbfLearn As Boolean
    Friend mblnMixAbfExam As Boolean
    Friend mblnSuperKeepQu As Boolean
    Friend mblnGapFixAltNumUse As Boolean
    Friend mblnGapAddWrongUse As Boolean
    Friend mblnGapMisGenUse As Boolean
    Friend mblnGapMisGenIfNec As Boolean
    ''' <summary>
    ''' Two-element arrays like this one are indexed directly by the current menuCont value in the
    ''' Connect and MChoice code, so only the values 0 and 1 fit.
    ''' </summary>
    Friend mblnConOnlyOne(1) As Boolean
    Friend mblnConAltWrong As Boolean
    Friend mblnConAltMisGen As Boolean
    Friend mblnConAltOtherEntries As Boolean
    Friend mblnConAltIfNec As Boolean
    Friend mblnConAltThisUnit_OLD As Boolean
    Friend mblnMcAltWrong As Boolean
    Friend mblnMcAltMisGen As Boolean
    Friend mblnMcAltOtherEntries As Boolean
    Friend mblnMcAltIfNec As Boolean
    Friend mblnMcAltThisUnit_OLD As Boolean
    ''' <summary>
    ''' Puzzle arrays use slot 0 for Cross and slot 1 for Search, matching i4Type in SetToFrm and
    ''' GetFromFrm.
    ''' </summary>
    Friend mblnPuzzleUseAll(1) As Boolean
    Friend mblnPuzzleCapitals(1) As Boolean
    Friend mblnPuzzleReverse(1) As Boolean
    Friend mblnPuzzleStyleSens(1) As Boolean
    Friend mblnPuzzleAllowTwins(1) As Boolean
    Friend mblnPuzzleCutComma(1) As Boolean

    ''' <summary>
    ''' Holds one content choice per train type, indexed by the genuTT value once IsValidTrainType
    ''' passes. Its 21 entries are kept in msho slots 1 to 21.
    ''' </summary>
    Friend meintCont(20) As clsAbf.menuCont
    Friend mshoUkus As Short
    Friend mshoViewPairs As Short
    ''' <summary>
    ''' Holds six times in hundredths, so 250 stands for 2.5. Slot 5 is stored apart from the
    ''' others, in msho(42).
    ''' </summary>
    Friend mshoSuperTime(5) As Short
    Friend mshoGapPerc(2) As Short
    Friend mshoGapFixAltNum As Short
    Friend mshoGapAddWrong As Short
    Friend mshoConPairs(1) As Short
    Friend mshoConWrongL(1) As Short
    Friend mshoConWrongR(1) As Short
    Friend mshoMCnAlt(1) As Short
    ''' <summary>
    ''' Field form codes run from 1 to 3, while the combo box on the form shows them as indexes 0 to
    ''' 2.
    ''' </summary>
    Friend meintPuzzleFieldForm(1) As Integer
    Friend mintPuzzleFieldSizeX(1) As Integer
    Friend mintPuzzleFieldSizeY(1) As Integer

    Friend mstrMcCatMatch As String

    ''' <summary>
    ''' Must equal the length of mshoSuperTime, because the form loops run from 0 to this value
    ''' minus 1.
    ''' </summary>
    Friend Const mintN_SUPER_TIME As Integer = 6


    Friend Sub New()
        ' The arguments 31, 42 and 6 equal the highest mbln, msho and mint slots that
        ' ReadFromArrays and WriteToArrays use, and mstr uses slot 1.
        MyBase.New(2, 31, 0, 42, 6, 0, 0, 0, 0, 0, 0, 0, 1, 0)

        ' Fields keep their type defaults here, not SetPrefs values, so the object serializes as
        ' an empty string until it is loaded, set from a form or given defaults.
        mblnIsActive = False

    End Sub


    Friend Sub CopyFrom(ByVal vSource As clsUnitOptCommon)
        ' Copies through a V5 string round trip, and V5 takes the Case Else path. An inactive
        ' source gives "", and FromStringV then only sets this object inactive and leaves its
        ' other fields as they were.
        Me.FromStringV(modMain.genuVersion.V5, vSource.ToStringV)
    End Sub

    ''' <summary>
    ''' Unpacks the base slot arrays into the named fields. Each index must match WriteToArrays
    ''' exactly, or values land in the wrong option after a save and load. Slot 0 of each array is
    ''' not read.
    ''' </summary>
    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
        Dim i As Integer

        Me.mblnSuperKeepQu = Me.mbln(1)
        Me.mblnGapFixAltNumUse = Me.mbln(2)
        Me.mblnGapAddWrongUse = Me.mbln(3)
        Me.mblnGapMisGenUse = Me.mbln(4)
        Me.mblnGapMisGenIfNec = Me.mbln(5)
        ' The two content variants sit in mbln(6) and mbln(7).
        For i = 0 To Me.mblnConOnlyOne.Length - 1
            Me.mblnConOnlyOne(i) = Me.mbln(6 + i)
        Next
        Me.mblnConAltWrong = Me.mbln(8)
        Me.mblnConAltMisGen = Me.mbln(9)
        Me.mblnConAltOtherEntries = Me.mbln(10)
        Me.mblnConAltThisUnit_OLD = Me.mbln(11)
        Me.mblnMcAltWrong = Me.mbln(12)
        Me.mblnMcAltMisGen = Me.mbln(13)
        Me.mblnMcAltOtherEntries = Me.mbln(14)
        Me.mblnMcAltThisUnit_OLD = Me.mbln(15)
        Me.mblnConAltIfNec = Me.mbln(16)
        Me.mblnMcAltIfNec = Me.mbln(17)
        ' The slots interleave in pairs, with Cross at the even slot and Search at the odd one.
        ' UseAll uses 18 and 19, Capitals 20 and 21, and so on up to CutComma in 28 and 29.
        For i = 0 To 1
            Me.mblnPuzzleUseAll(i) = Me.mbln(18 + i)
            Me.mblnPuzzleCapitals(i) = Me.mbln(20 + i)
            Me.mblnPuzzleReverse(i) = Me.mbln(22 + i)
            Me.mblnPuzzleStyleSens(i) = Me.mbln(24 + i)
            Me.mblnPuzzleAllowTwins(i) = Me.mbln(26 + i)
            Me.mblnPuzzleCutComma(i) = Me.mbln(28 + i)
        Next
        Me.mblnMixAbfLearn = Me.mbln(30)
        Me.mblnMixAbfExam = Me.mbln(31)

        ' msho(1) to msho(21) map to meintCont(0) to meintCont(20) and are cast to menuCont
        ' without a range check.
        For i = 0 To Me.meintCont.Length - 1
            Me.meintCont(i) = CType(Me.msho(1 + i), clsAbf.menuCont)
        Next
        Me.mshoUkus = Me.msho(22)
        Me.mshoViewPairs = Me.msho(23)
        Me.mshoSuperTime(0) = Me.msho(24)
        Me.mshoSuperTime(1) = Me.msho(25)
        Me.mshoSuperTime(2) = Me.msho(26)
        Me.mshoSuperTime(3) = Me.msho(27)
        Me.mshoSuperTime(4) = Me.msho(28)
        For i = 0 To Me.mshoGapPerc.Length - 1
            Me.mshoGapPerc(i) = Me.msho(29 + i)
        Next
        Me.mshoGapFixAltNum = Me.msho(32)
        Me.mshoGapAddWrong = Me.msho(33)
        For i = 0 To 1
            Me.mshoConPairs(i) = Me.msho(34 + i)
            Me.mshoConWrongL(i) = Me.msho(36 + i)
            Me.mshoConWrongR(i) = Me.msho(38 + i)
            Me.mshoMCnAlt(i) = Me.msho(40 + i)
        Next
        ' The sixth super time comes from the last short slot, not from the slot after the other
        ' five.
        Me.mshoSuperTime(5) = Me.msho(42)

        For i = 0 To 1
            ' If reading mint(1 + i) throws, the field form falls back to code 1. The size reads
            ' below have no such fallback.
            Try
                Me.meintPuzzleFieldForm(i) = Me.mint(1 + i)
            Catch ex As Exception
                Me.meintPuzzleFieldForm(i) = 1
            End Try
            Me.mintPuzzleFieldSizeX(i) = Me.mint(3 + i)
            Me.mintPuzzleFieldSizeY(i) = Me.mint(5 + i)
        Next

        Me.mstrMcCatMatch = Me.mstr(1)

    End Sub

    ''' <summary>
    ''' Mirrors ReadFromArrays slot for slot, so any change to a slot must be made in both methods.
    ''' </summary>
    Protected Overrides Sub WriteToArrays()
        Dim i As Integer

        Me.mbln(1) = Me.mblnSuperKeepQu
        Me.mbln(2) = Me.mblnGapFixAltNumUse
        Me.mbln(3) = Me.mblnGapAddWrongUse
        Me.mbln(4) = Me.mblnGapMisGenUse
        Me.mbln(5) = Me.mblnGapMisGenIfNec
        For i = 0 To Me.mblnConOnlyOne.Length - 1
            Me.mbln(6 + i) = Me.mblnConOnlyOne(i)
        Next
        Me.mbln(8) = Me.mblnConAltWrong
        Me.mbln(9) = Me.mblnConAltMisGen
        Me.mbln(10) = Me.mblnConAltOtherEntries
        Me.mbln(11) = Me.mblnConAltThisUnit_OLD
        Me.mbln(12) = Me.mblnMcAltWrong
        Me.mbln(13) = Me.mblnMcAltMisGen
        Me.mbln(14) = Me.mblnMcAltOtherEntries
        Me.mbln(15) = Me.mblnMcAltThisUnit_OLD
        Me.mbln(16) = Me.mblnConAltIfNec
        Me.mbln(17) = Me.mblnMcAltIfNec
        For i = 0 To 1
            Me.mbln(18 + i) = Me.mblnPuzzleUseAll(i)
            Me.mbln(20 + i) = Me.mblnPuzzleCapitals(i)
            Me.mbln(22 + i) = Me.mblnPuzzleReverse(i)
            Me.mbln(24 + i) = Me.mblnPuzzleStyleSens(i)
            Me.mbln(26 + i) = Me.mblnPuzzleAllowTwins(i)
            Me.mbln(28 + i) = Me.mblnPuzzleCutComma(i)
        Next
        Me.mbln(30) = Me.mblnMixAbfLearn
        Me.mbln(31) = Me.mblnMixAbfExam

        For i = 0 To Me.meintCont.Length - 1
            ' CShort stores the numeric value of the enum, and ReadFromArrays casts it back.
            Me.msho(1 + i) = CShort(Me.meintCont(i))
        Next
        Me.msho(22) = Me.mshoUkus
        Me.msho(23) = Me.mshoViewPairs
        Me.msho(24) = Me.mshoSuperTime(0)
        Me.msho(25) = Me.mshoSuperTime(1)
        Me.msho(26) = Me.mshoSuperTime(2)
        Me.msho(27) = Me.mshoSuperTime(3)
        Me.msho(28) = Me.mshoSuperTime(4)
        For i = 0 To Me.mshoGapPerc.Length - 1
            Me.msho(29 + i) = Me.mshoGapPerc(i)
        Next
        Me.msho(32) = Me.mshoGapFixAltNum
        Me.msho(33) = Me.mshoGapAddWrong
        For i = 0 To 1
            Me.msho(34 + i) = Me.mshoConPairs(i)
            Me.msho(36 + i) = Me.mshoConWrongL(i)
            Me.msho(38 + i) = Me.mshoConWrongR(i)
            Me.msho(40 + i) = Me.mshoMCnAlt(i)
        Next
        Me.msho(42) = Me.mshoSuperTime(5)

        For i = 0 To 1
            Me.mint(1 + i) = Me.meintPuzzleFieldForm(i)
            Me.mint(3 + i) = Me.mintPuzzleFieldSizeX(i)
            Me.mint(5 + i) = Me.mintPuzzleFieldSizeY(i)
        Next

        Me.mstr(1) = Me.mstrMcCatMatch

    End Sub

    ''' <summary>
    ''' Returns the base serialization only while the object is active. The empty result is exactly
    ''' what FromStringV and FromStringVT2 read back as inactive, so the flag survives a round trip.
    ''' </summary>
    Friend Overloads Function ToStringV() As String

        If Not Me.mblnIsActive Then

            '     *** I. d. R. keine Zuordnung von Optionen 
            '         für unbearbeitet gebliebene Teilmodi

            ToStringV = ""

        Else        ' If Me.mblnIsActive Then

            ToStringV = MyBase.ToStringV

        End If      ' If Not Me.mblnIsActive Then

    End Function

    ''' <summary>
    ''' Loads in the same steps as FromStringV, but through the base FromStringVT2 and without a
    ''' version check. It returns 0 on success and -1 when the base reports a negative file version.
    ''' An empty string also gives 0, because no Return runs on that path.
    ''' </summary>
    Friend Overloads Function FromStringVT2(ByVal vstrGS As String) As Integer

        If vstrGS = "" Then
            Me.mblnIsActive = False
        Else    ' If vstrGS <> "" Then

            ' Clear and then SetPrefs put defaults in place before the base parser runs on the
            ' string.
            Me.Clear()
            Me.SetPrefs()
            Dim intFileVersion As Integer = MyBase.FromStringVT2(vstrGS, False)
            If intFileVersion >= 0 Then
                Me.Update(intFileVersion)
                Me.mblnIsActive = True
                Return 0
            Else    ' If Not MyBase.FromStringVT2(vstrGS) Then 
                ' After a failed parse the object is active with defaults, so a later ToStringV
                ' writes those defaults instead of an empty string.
                Me.SetPrefs()        '   *** auto. auf Default zurücksetzen
                Me.mblnIsActive = True    '   *** trotzdem setzen! sonst 
                Return -1                ' Parameter falsch!
            End If  ' If MyBase.FromStringVT2(vstrGS) Then

        End If      ' If vstrGS = "" Then

    End Function

    ''' <summary>
    ''' Versions V1 and V2 are reported through UnexpectedCase and nothing is loaded. On that path
    ''' and for an empty string no Return runs, so the result is the Integer default 0. Otherwise it
    ''' returns 0 on success and -1 on a parse failure.
    ''' </summary>
    Friend Overloads Function FromStringV(ByVal veintVersion As genuVersion, _
            ByVal vstrGS As String) As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call modMain.UnexpectedCase("")
            Case Else

                If vstrGS = "" Then
                    Me.mblnIsActive = False
                Else    ' If vstrGS <> "" Then

                    Me.Clear()
                    Me.SetPrefs()
                    ' The base call returns the file version that Update needs, or a negative
                    ' number when parsing fails.
                    Dim intFileVersion As Integer = MyBase.FromStringV(veintVersion, vstrGS, False)
                    If intFileVersion >= 0 Then
                        Me.Update(intFileVersion)
                        Me.mblnIsActive = True
                        Return 0
                    Else    ' If Not MyBase.FromStringV then
                        Me.SetPrefs()        '   *** auto. auf Default zurücksetzen
                        Me.mblnIsActive = True    '   *** trotzdem setzen! sonst 
                        Return -1                ' Parameter falsch!
                    End If  ' If MyBase.FromStringV 

                End If      ' If vstrGS = "" Then

        End Select      ' Case Else

    End Function 'FromStringV

    ''' <summary>
    ''' Migrates options read from older file versions. A version of 30010 is below 30015, so
    ''' ConAltIfNec becomes False and McAltIfNec True whatever the string held. Version 30015 and
    ''' later keep the parsed values.
    ''' </summary>
    Private Sub Update(ByVal vintFileVersion As Integer)

        If vintFileVersion < 30015 Then
            Me.mblnConAltIfNec = False
            Me.mblnMcAltIfNec = True
        End If
        If vintFileVersion < 30900 Then
            vintFileVersion = vintFileVersion
        End If

    End Sub

    ''' <summary>
    ''' Shows the stored options for one train type on frm, always setting the shared dialect and
    ''' mix options. When vblnSetContAndBlockToo is set, reintCurCont is replaced by the stored
    ''' content for this type. That value then picks the slot in the Connect and MChoice arrays.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmUnit, _
       ByVal veintCurTrainType As genuTT, ByRef reintCurCont As clsAbf.menuCont, _
       ByVal vblnSetContAndBlockToo As Boolean)

        Dim i As Integer

        ' An inactive object is first filled with plain defaults, which also marks it active.
        If Not Me.mblnIsActive Then Me.SetPrefs()

        ' A value of 0 selects index 0, and any other value selects index 1.
        If Me.mshoUkus = 0 Then
            A.SetCbo(frm.cboDialect, 0)
        Else    ' mshoukus = 1 
            A.SetCbo(frm.cboDialect, 1)
        End If

        A.SetChk(frm.chkMixAbfLearn, Me.mblnMixAbfLearn)
        A.SetChk(frm.chkMixAbfExam, Me.mblnMixAbfExam)

        If vblnSetContAndBlockToo Then

            ' IsValidTrainType guards the meintCont index. When it fails, reintCurCont keeps the
            ' value the caller passed in.
            If IsValidTrainType(veintCurTrainType) Then _
                reintCurCont = Me.meintCont(veintCurTrainType)

        End If      ' If vblnSetContAndBlockToo Then 

        Select Case veintCurTrainType
            Case genuTT.View
                frm.nudViewPairs.Value = Me.mshoViewPairs
            Case genuTT.Super
                A.SetChk(frm.chkSuperKeepQu, Me.mblnSuperKeepQu)
                For i = 0 To clsUnitOptCommon.mintN_SUPER_TIME - 1
                    ' Stored hundredths are shown as whole units, so 250 appears as 2.5.
                    frm.mTxtSuperTime(i).FromDbl(Me.mshoSuperTime(i) / 100, True)
                Next
            Case genuTT.Train
                For i = 0 To 2
                    A.SetHsb(frm.hsbGapPerc(i), Me.mshoGapPerc(i))
                Next
                A.SetChk(frm.chkGapFixAltNumUse, Me.mblnGapFixAltNumUse)
                frm.txtGapFixAltNum.Text = B.CultStr(Me.mshoGapFixAltNum)
                A.SetChk(frm.chkGapAddWrongUse, Me.mblnGapAddWrongUse)
                frm.txtGapAddWrong.Text = B.CultStr(Me.mshoGapAddWrong)
                A.SetChk(frm.chkGapMisGenUse, Me.mblnGapMisGenUse)
                A.SetChk(frm.chkGapMisGenIfNec, Me.mblnGapMisGenIfNec)
            Case genuTT.Connect
                ' reintCurCont picks slot 0 or 1 for pairs, wrong counts and OnlyOne, while the
                ' Alt options are shared by both contents.
                frm.nudConPairs.Value = Me.mshoConPairs(reintCurCont)
                frm.txtConWrongL.Text = B.CultStr(Me.mshoConWrongL(reintCurCont))
                frm.txtConWrongR.Text = B.CultStr(Me.mshoConWrongR(reintCurCont))
                A.SetChk(frm.chkConOnlyOne, Me.mblnConOnlyOne(reintCurCont))
                A.SetChk(frm.chkAltWrong, Me.mblnConAltWrong)
                A.SetOpt(frm.optAltMisGen, Me.mblnConAltMisGen)
                A.SetOpt(frm.optAltOtherEntries, Me.mblnConAltOtherEntries)
            Case genuTT.MChoice
                frm.txtMCnAlt.Text = B.CultStr(Me.mshoMCnAlt(reintCurCont))
                A.SetChk(frm.chkAltWrong, Me.mblnMcAltWrong)
                A.SetOpt(frm.optAltMisGen, Me.mblnMcAltMisGen)
                A.SetOpt(frm.optAltOtherEntries, Me.mblnMcAltOtherEntries)
                Dim strCatMatch As String
                ' Wrapping the stored list in separators lets each item be found as /name/. "A/B/"
                ' becomes "/A/B//", so item "B" finds "/B/" and is checked. An item "Art" does not
                ' match inside "/Wortart/".
                strCatMatch = clsUnitOptCommon.mstrCAT_SEP & Me.mstrMcCatMatch & _
                              clsUnitOptCommon.mstrCAT_SEP
                If frm.lstCatMatch.Items.Count > 0 Then
                    For i = 0 To frm.lstCatMatch.Items.Count - 1
                        frm.lstCatMatch.SetItemChecked(i, _
                            (InStr(strCatMatch, _
                                clsUnitOptCommon.mstrCAT_SEP & _
                                B.ObjStr(frm.lstCatMatch.Items(i), "", "") & _
                                clsUnitOptCommon.mstrCAT_SEP) > 0))
                    Next
                End If
            Case genuTT.Search, genuTT.Cross
                ' Gives 0 for Cross and 1 for Search.
                Dim i4Type As Integer = _
                    modCommonVar.IIfInt(veintCurTrainType = genuTT.Cross, 0, 1)
                ' Codes 1 to 3 map to combo indexes 0 to 2, and any other code is reported through
                ' UnexpectedCase.
                Select Case Me.meintPuzzleFieldForm(i4Type)
                    Case 1
                        A.SetCbo(frm.cboPuzzleFieldForm, 0)
                    Case 2
                        A.SetCbo(frm.cboPuzzleFieldForm, 1)
                    Case 3
                        A.SetCbo(frm.cboPuzzleFieldForm, 2)
                    Case Else
                        Call modMain.UnexpectedCase("")
                End Select
                frm.txtPuzzleFieldSizeX.Text = B.CultStr(Me.mintPuzzleFieldSizeX(i4Type))
                frm.txtPuzzleFieldSizeY.Text = B.CultStr(Me.mintPuzzleFieldSizeY(i4Type))
                A.SetChk(frm.chkPuzzleUseAll, Me.mblnPuzzleUseAll(i4Type))
                A.SetChk(frm.chkPuzzleCapitals, Me.mblnPuzzleCapitals(i4Type))
                A.SetChk(frm.chkPuzzleReverse, Me.mblnPuzzleReverse(i4Type))
                A.SetChk(frm.chkPuzzleStyleSens, Me.mblnPuzzleStyleSens(i4Type))
                A.SetChk(frm.chkPuzzleAllowTwins, Me.mblnPuzzleAllowTwins(i4Type))
                A.SetChk(frm.chkPuzzleCutComma, Me.mblnPuzzleCutComma(i4Type))
            Case genuTT.Speak
        End Select      ' Select Case veintCurTrainType 

    End Sub

    ''' <summary>
    ''' Reads the form back into the options for the given train type and content, then marks the
    ''' object active. Besides content, dialect and mix options, only the fields of
    ''' veintCurTrainType change. Content-indexed Connect and MChoice values go to slot
    ''' veintCurCont, which must therefore be 0 or 1.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmUnit, _
       ByVal veintCurTrainType As genuTT, ByVal veintCurCont As clsAbf.menuCont)

        Dim i As Integer
        Dim sho As Short
        Dim i4Type As Integer

        Try

            If IsValidTrainType(veintCurTrainType) Then _
                Me.meintCont(veintCurTrainType) = veintCurCont

            ' Selected index 0 gives 0, and any other index, including -1 for no selection, gives
            ' 1.
            sho = -1
            If frm.cboDialect.SelectedIndex = 0 Then
                sho = 0
            Else    ' If frm.cboDialect.SelectedIndex = 1 
                sho = 1
            End If
            Me.mshoUkus = sho

            Me.mblnMixAbfLearn = A.BlnOfChk(frm.chkMixAbfLearn)
            Me.mblnMixAbfExam = A.BlnOfChk(frm.chkMixAbfExam)

            Select Case veintCurTrainType
                Case genuTT.View
                    Me.mshoViewPairs = CShort(frm.nudViewPairs.Value)
                Case genuTT.Super
                    Me.mblnSuperKeepQu = A.BlnOfChk(frm.chkSuperKeepQu)
                    For sho = 0 To clsUnitOptCommon.mintN_SUPER_TIME - 1
                        ' Stored in hundredths, so 2.5 becomes 250; inputs above 327.67 make
                        ' CShort throw, which is passed on to the caller from the Catch block.
                        Me.mshoSuperTime(sho) = CShort(frm.mTxtSuperTime(sho).ToSng * 100)
                    Next
                Case genuTT.Train
                    Me.mblnGapFixAltNumUse = A.BlnOfChk(frm.chkGapFixAltNumUse)
                    Me.mblnGapAddWrongUse = A.BlnOfChk(frm.chkGapAddWrongUse)
                    Me.mblnGapMisGenUse = A.BlnOfChk(frm.chkGapMisGenUse)
                    Me.mblnGapMisGenIfNec = A.BlnOfChk(frm.chkGapMisGenIfNec)
                    For sho = 0 To 2
                        Me.mshoGapPerc(sho) = CShort(frm.hsbGapPerc(sho).Value)
                    Next
                    Me.mshoGapFixAltNum = frm.mTxtGapFixAltNum.ToSho
                    Me.mshoGapAddWrong = frm.mTxtGapAddWrong.ToSho
                Case genuTT.Connect
                    Me.mblnConOnlyOne(veintCurCont) = A.BlnOfChk(frm.chkConOnlyOne)
                    Me.mblnConAltWrong = A.BlnOfChk(frm.chkAltWrong)
                    Me.mblnConAltMisGen = A.BlnOfOpt(frm.optAltMisGen)
                    Me.mblnConAltOtherEntries = A.BlnOfOpt(frm.optAltOtherEntries)
                    Me.mshoConPairs(veintCurCont) = CShort(frm.nudConPairs.Value)
                    Me.mshoConWrongL(veintCurCont) = frm.mTxtConWrongL.ToSho
                    Me.mshoConWrongR(veintCurCont) = frm.mTxtConWrongR.ToSho
                Case genuTT.MChoice
                    Me.mblnMcAltWrong = A.BlnOfChk(frm.chkAltWrong)
                    Me.mblnMcAltMisGen = A.BlnOfOpt(frm.optAltMisGen)
                    Me.mblnMcAltOtherEntries = A.BlnOfOpt(frm.optAltOtherEntries)
                    Me.mshoMCnAlt(veintCurCont) = frm.mTxtMcnAlt.ToSho
                    Dim strSource As String
                    ' Rebuilds the category list from the list box and keeps names that are not
                    ' items there. With "A/" stored, A unchecked and B checked, "/A/" turns into
                    ' "/" when "/A/" is replaced. Appending "B/" then gives "/B/", and cutting the
                    ' leading separator stores "B/".
                    strSource = _
                        clsUnitOptCommon.mstrCAT_SEP & _
                        Me.mstrMcCatMatch
                    ' Makes sure of a trailing separator, so every stored name, including the
                    ' last, can be found as /name/. An empty store gives "/".
                    If Not B.StrEndsWith(strSource, clsUnitOptCommon.mstrCAT_SEP, True) Then strSource &= _
                        clsUnitOptCommon.mstrCAT_SEP
                    If frm.lstCatMatch.Items.Count > 0 Then
                        For i = 0 To frm.lstCatMatch.Items.Count - 1
                            With frm.lstCatMatch
                                If .GetItemChecked(i) Then
                                    ' A checked name is appended only when it is absent, so
                                    ' duplicates do not build up.
                                    If InStr(strSource, clsUnitOptCommon.mstrCAT_SEP & _
                                        B.ObjStr(.Items(i), "", "") & _
                                        clsUnitOptCommon.mstrCAT_SEP) = 0 Then _
                                            strSource &= B.ObjStr(.Items(i), "", "") & _
                                                    clsUnitOptCommon.mstrCAT_SEP
                                Else    ' Not .GetItemChecked(i) 
                                    strSource = B.SReplace(strSource, clsUnitOptCommon.mstrCAT_SEP & _
                                                     B.ObjStr(.Items(i), "", "") & _
                                                    clsUnitOptCommon.mstrCAT_SEP, _
                                                        clsUnitOptCommon.mstrCAT_SEP, False)
                                End If
                            End With
                        Next
                    End If
                    ' Drops the separator added at the start, which keeps the stored form
                    ' name/name/.
                    If StrBeginsWith(strSource, mstrCAT_SEP, True) Then _
                        strSource = Mid(strSource, mstrCAT_SEP.Length + 1)
                    Me.mstrMcCatMatch = strSource
                Case genuTT.Search, genuTT.Cross
                    i4Type = _
                        modCommonVar.IIfInt(veintCurTrainType = genuTT.Cross, 0, 1)
                    ' Inverts the mapping in SetToFrm, turning combo index 0 to 2 into code 1 to
                    ' 3.
                    Select Case frm.cboPuzzleFieldForm.SelectedIndex
                        Case 0
                            Me.meintPuzzleFieldForm(i4Type) = 1
                        Case 1
                            Me.meintPuzzleFieldForm(i4Type) = 2
                        Case 2
                            Me.meintPuzzleFieldForm(i4Type) = 3
                        Case Else
                            Call modMain.UnexpectedCase("")
                    End Select
                    Me.mintPuzzleFieldSizeX(i4Type) = frm.mTxtPuzzleFieldSizeX.ToSho
                    Me.mintPuzzleFieldSizeY(i4Type) = frm.mTxtPuzzleFieldSizeY.ToSho
                    Me.mblnPuzzleUseAll(i4Type) = A.BlnOfChk(frm.chkPuzzleUseAll)
                    Me.mblnPuzzleReverse(i4Type) = A.BlnOfChk(frm.chkPuzzleReverse)
                    ' While the form flags mblnSuggestStyleSens, the Capitals and StyleSens boxes
                    ' are not read back, so the stored values remain.
                    If Not frm.mblnSuggestStyleSens Then
                        Me.mblnPuzzleCapitals(i4Type) = A.BlnOfChk(frm.chkPuzzleCapitals)
                        Me.mblnPuzzleStyleSens(i4Type) = A.BlnOfChk(frm.chkPuzzleStyleSens)
                    End If
                    Me.mblnPuzzleAllowTwins(i4Type) = A.BlnOfChk(frm.chkPuzzleAllowTwins)
                    Me.mblnPuzzleCutComma(i4Type) = A.BlnOfChk(frm.chkPuzzleCutComma)
                Case genuTT.Speak
            End Select

            ' This flag is set only after every read succeeds. If anything above throws, fields
            ' assigned before the failure keep their new values, but this call does not set the
            ' flag.
            Me.mblnIsActive = True

        Catch ex As Exception

            ' Any exception above, such as a CShort overflow, is passed on to the caller. The
            ' stored settings of the other train types are kept as they were.
            Throw

        End Try

    End Sub


    ''' <summary>
    ''' Selects a variant of the defaults in SetPrefs. VerbTables gives fewer view pairs, connect
    ''' pairs and multiple-choice alternatives, and a longer second super time.
    ''' </summary>
    Friend Enum menuSpecialVF As Integer
        None = 0
        VerbTables
    End Enum

    ''' <summary>
    ''' Resets every option to its default and marks the object active. vblnForForms switches the
    ''' content of train types 1 to 11 to FormOrGap. The VerbTables variant changes four values, for
    ''' example mshoViewPairs becomes 1 instead of 8.
    ''' </summary>
    Friend Sub SetPrefs(Optional ByVal vblnForForms As Boolean = False, _
            Optional ByVal veintSpecialVF As menuSpecialVF = menuSpecialVF.None)

        Dim conDefault As clsAbf.menuCont
        Dim i As Integer

        ' All 21 entries start as Translation, so slot 0 and slots 12 to 20 keep it whatever
        ' vblnForForms is.
        For i = 0 To 20
            Me.meintCont(i) = clsAbf.menuCont.Translation
        Next

        If vblnForForms Then _
            conDefault = clsAbf.menuCont.FormOrGap _
        Else _
            conDefault = clsAbf.menuCont.Translation

        Me.meintCont(1) = conDefault
        Me.meintCont(2) = conDefault
        Me.meintCont(3) = conDefault
        Me.meintCont(4) = conDefault
        Me.meintCont(5) = conDefault
        Me.meintCont(6) = conDefault
        Me.meintCont(7) = conDefault
        Me.meintCont(8) = conDefault
        Me.meintCont(9) = conDefault
        Me.meintCont(10) = conDefault
        Me.meintCont(11) = conDefault

        Me.mshoUkus = 0

        Me.mblnMixAbfLearn = True
        Me.mblnMixAbfExam = True

        If veintSpecialVF = menuSpecialVF.VerbTables Then
            Me.mshoViewPairs = 1
        Else    ' If Not vblnIsVerbTable Then
            Me.mshoViewPairs = 8
        End If
        'Super
        Me.mblnSuperKeepQu = True
        ' These are hundredths, so 250, 150, 50, 500 and 300 show as 2.5, 1.5, 0.5, 5 and 3.
        Me.mshoSuperTime(0) = 250
        If veintSpecialVF = menuSpecialVF.VerbTables Then
            Me.mshoSuperTime(1) = 600
        Else    ' If Not vblnIsVerbTable Then
            Me.mshoSuperTime(1) = 400
        End If
        Me.mshoSuperTime(2) = 150
        Me.mshoSuperTime(3) = 50
        Me.mshoSuperTime(4) = 500
        Me.mshoSuperTime(5) = 300
        'Train
        Me.mshoGapPerc(0) = 10
        Me.mshoGapPerc(1) = 0
        Me.mshoGapPerc(2) = 0
        Me.mblnGapFixAltNumUse = False
        Me.mshoGapFixAltNum = 5
        Me.mblnGapAddWrongUse = False
        Me.mshoGapAddWrong = 50
        Me.mblnGapMisGenUse = False
        Me.mblnGapMisGenIfNec = True
        'Connect
        Me.mshoConPairs(0) = 5
        If veintSpecialVF = menuSpecialVF.VerbTables Then
            Me.mshoConPairs(1) = 3
        Else    ' If Not vblnIsVerbTable Then
            Me.mshoConPairs(1) = 5
        End If
        Me.mshoConWrongL(0) = 0    ' Cross
        Me.mshoConWrongL(1) = 0
        Me.mshoConWrongR(0) = 0    ' Cross
        Me.mshoConWrongR(1) = 0
        Me.mblnConOnlyOne(0) = False
        Me.mblnConOnlyOne(1) = False
        Me.mblnConAltWrong = True
        Me.mblnConAltMisGen = False
        Me.mblnConAltOtherEntries = True
        Me.mblnConAltIfNec = False
            ' *** 'False' sollte bei Vokabelwidersp. (verschied. n. erg. Open Caterg.)
            ' zur Wirkung kommen).
        Me.mblnConAltThisUnit_OLD = True
        'MChoice
        Me.mshoMCnAlt(0) = 4
        If veintSpecialVF = menuSpecialVF.VerbTables Then
            Me.mshoMCnAlt(1) = 2
        Else    ' If Not vblnIsVerbTable Then
            Me.mshoMCnAlt(1) = 4
        End If
        Me.mblnMcAltWrong = True
        Me.mblnMcAltMisGen = False
        Me.mblnMcAltOtherEntries = True
        Me.mblnMcAltIfNec = True
        Me.mblnMcAltThisUnit_OLD = True
        ' The default category list is in its stored form: one name plus a separator.
        Me.mstrMcCatMatch = "Wortart" & mstrCAT_SEP
        'Cross, Search
        Me.meintPuzzleFieldForm(0) = 1
        Me.mintPuzzleFieldSizeX(0) = 32    'Cross
        Me.mintPuzzleFieldSizeY(0) = 24
        Me.mblnPuzzleUseAll(0) = False
        Me.mblnPuzzleCapitals(0) = True
        Me.mblnPuzzleReverse(0) = False
        Me.mblnPuzzleStyleSens(0) = False
        Me.mblnPuzzleAllowTwins(0) = False
        Me.mblnPuzzleCutComma(0) = False
        ' Search defaults to field form 3 and Cross to 1, which are combo indexes 2 and 0.
        Me.meintPuzzleFieldForm(1) = 3
        Me.mintPuzzleFieldSizeX(1) = 32    'Search
        Me.mintPuzzleFieldSizeY(1) = 24
        Me.mblnPuzzleUseAll(1) = False
        Me.mblnPuzzleCapitals(1) = True
        Me.mblnPuzzleReverse(1) = False
        Me.mblnPuzzleStyleSens(1) = False
        Me.mblnPuzzleAllowTwins(1) = True
        Me.mblnPuzzleCutComma(1) = False

        ' Marking the object active here makes a freshly defaulted object serialize to a non-empty
        ' string.
        Me.mblnIsActive = True

    End Sub

    ''' <summary>
    ''' Wraps the same flag as mblnIsActive. Setting it to False makes ToStringV return an empty
    ''' string without clearing any option.
    ''' </summary>
    Friend Property IsActive() As Boolean
        Get
            Return Me.mblnIsActive
        End Get
        Set(ByVal vblnValue As Boolean)
            Me.mblnIsActive = vblnValue
        End Set
    End Property

End Class
