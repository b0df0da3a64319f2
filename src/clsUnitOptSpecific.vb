Imports A = Vokabeltrainer.modCommonControl

''' <summary>
''' Holds the lesson settings of one train type and one content (0 translation, 1 forms or gaps):
''' learning mode and system, directions, content block, what is shown and asked per block
''' (index 0 words, 1 phrases), limits and time limits per learning mode. The fields are copied
''' into numbered slots of the base class arrays for saving and read back from them on loading.
''' </summary>
Friend Class clsUnitOptSpecific
    Inherits clsOpt

    Friend Enum menuSpecialVF As Integer
        None = 0
        VerbTables
    End Enum

    ''' <summary>
    ''' False means this object holds no settings: ToStringV returns "" and SetToFrm shows defaults.
    ''' </summary>
    Friend mblnIsActive As Boolean

    Private meintCont As clsAbf.menuCont

    Friend meintLearnMode As genuLearnMode
    ''' <summary>
    ''' Index of the learning system in gLearnSystems; 0 stands for its default system.
    ''' </summary>
    Friend mintISysLearn As Integer
    Friend meintContBlock As frmUnit.menuContBlock
    ''' <summary>
    ''' Direction codes 1 to 4 per block, the numbers of frmUnit's direction characters "1" to "4".
    ''' </summary>
    Friend mshoDirec(1) As Short
    Friend mblnHAPIUse As Boolean

    Friend mblnShowRest(1) As Boolean
    Friend mblnShowForms(1) As Boolean
    Friend mblnShowOtherBlock(1) As Boolean
    Friend mblnShowOtherBlockF(1) As Boolean
    Friend mblnAskSeply(1) As Boolean
    Friend mblnLimitUse(1) As Boolean
    Friend mblnLimitFirst(1) As Boolean
    Friend mshoLimit(1) As Short

    ''' <summary>
    ''' Time limits per learning mode (Learn, Exam, Traz): the whole unit or per entry and sentence.
    ''' </summary>
    Friend mblnTimeUse(2) As Boolean
    Friend mblnTimeAllUse(2) As Boolean
    Friend mintTimeAll(2) As Integer
    Friend mintTimeVoc(2) As Integer
    Friend mintTimeSent(2) As Integer

    Friend Sub New(ByVal veintTrainType As genuTT, ByVal veintCont As clsAbf.menuCont)
        ' The values 21, 5 and 11 equal the highest mbln, msho and mint slots used in ReadFromArrays
        ' and WriteToArrays.
        MyBase.New(2, 21, 0, 5, 11, 0, 0, 0, 0, 0, 0, 0, 0, 0)
        meintCont = veintCont
        SetPrefs()
        mblnIsActive = False
    End Sub

    Friend Sub CopyFrom(ByVal vSource As clsUnitOptSpecific)
        ' Copies through the V5 text form. An inactive source yields "", which only marks this
        ' object inactive and leaves its field values as they were.
        Me.FromStringV(modMain.genuVersion.V5, vSource.ToStringV)
    End Sub

    Protected Overrides Sub ReadFromArrays(ByVal veintVersion As genuVersion)
        Dim i As Integer

        Me.mblnHAPIUse = Me.mbln(1)
        For i = 0 To 1
            Me.mblnShowRest(i) = Me.mbln(2 + i)
            Me.mblnShowForms(i) = Me.mbln(4 + i)
            Me.mblnShowOtherBlock(i) = Me.mbln(6 + i)
            Me.mblnShowOtherBlockF(i) = Me.mbln(8 + i)
            Me.mblnAskSeply(i) = Me.mbln(10 + i)
            Me.mblnLimitUse(i) = Me.mbln(12 + i)
            Me.mblnLimitFirst(i) = Me.mbln(14 + i)
            Me.mshoDirec(i) = Me.msho(1 + i)
            Me.mshoLimit(i) = Me.msho(4 + i)
        Next
        Me.meintLearnMode = CType(Me.msho(3), genuLearnMode)
        For i = 0 To 2
            Me.mblnTimeUse(i) = Me.mbln(16 + i)
            Me.mblnTimeAllUse(i) = Me.mbln(19 + i)
            Me.mintTimeAll(i) = Me.mint(1 + i)
            Me.mintTimeVoc(i) = Me.mint(4 + i)
            Me.mintTimeSent(i) = Me.mint(7 + i)
        Next
        Me.mintISysLearn = Me.mint(10)
        Me.meintContBlock = CType(Me.mint(11), frmUnit.menuContBlock)

    End Sub

    Protected Overrides Sub WriteToArrays()
        Dim i As Integer

        Me.mbln(1) = Me.mblnHAPIUse
        For i = 0 To 1
            Me.mbln(2 + i) = Me.mblnShowRest(i)
            Me.mbln(4 + i) = Me.mblnShowForms(i)
            Me.mbln(6 + i) = Me.mblnShowOtherBlock(i)
            Me.mbln(8 + i) = Me.mblnShowOtherBlockF(i)
            Me.mbln(10 + i) = Me.mblnAskSeply(i)
            Me.mbln(12 + i) = Me.mblnLimitUse(i)
            Me.mbln(14 + i) = Me.mblnLimitFirst(i)
            Me.msho(1 + i) = Me.mshoDirec(i)
            Me.msho(4 + i) = Me.mshoLimit(i)
        Next
        Me.msho(3) = CShort(Me.meintLearnMode)
        For i = 0 To 2
            Me.mbln(16 + i) = Me.mblnTimeUse(i)
            Me.mbln(19 + i) = Me.mblnTimeAllUse(i)
            Me.mint(1 + i) = Me.mintTimeAll(i)
            Me.mint(4 + i) = Me.mintTimeVoc(i)
            Me.mint(7 + i) = Me.mintTimeSent(i)
        Next
        Me.mint(10) = Me.mintISysLearn
        Me.mint(11) = CInt(Me.meintContBlock)

    End Sub

    Friend Overloads Function ToStringV() As String
        ' The empty string is read back by FromStringV and FromStringVT2 as the inactive state.
        If Not Me.mblnIsActive Then Return ""
        Return MyBase.ToStringV
    End Function

    Friend Overloads Function FromStringVT2(ByVal vstrGS As String) As Integer
        If vstrGS = "" Then
            Me.mblnIsActive = False
            Return 0
        End If
        ' Defaults first, so nothing from a previous load remains; a string the base parser rejects
        ' leaves the defaults active and returns -1.
        Me.Clear()
        Me.SetPrefs()
        If MyBase.FromStringVT2(vstrGS, False) < 0 Then
            Me.SetPrefs()
            Return -1
        End If
        Me.mblnIsActive = True
        Return 0
    End Function

    Friend Overloads Function FromStringV(ByVal veintVersion As genuVersion, ByVal vstrGS As String) As Integer
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call modMain.UnexpectedCase("")
                Return 0
        End Select
        If vstrGS = "" Then
            Me.mblnIsActive = False
            Return 0
        End If
        Me.Clear()
        Me.SetPrefs()
        If MyBase.FromStringV(veintVersion, vstrGS, False) < 0 Then
            Me.SetPrefs()
            Return -1
        End If
        Me.mblnIsActive = True
        Return 0
    End Function

    ''' <summary>
    ''' Resets every field to defaults and marks the object active. Lang1 is the foreign language:
    ''' normally it is asked actively (direction 2, native to foreign); for an ancient language the
    ''' translation of Super and Train goes from the ancient language into the native one
    ''' (direction 1). Verb tables are asked form by form: words and forms one block at a time.
    ''' </summary>
    Friend Sub SetPrefs(Optional ByVal vblnForAncientLanguage As Boolean = False, _
            Optional ByVal veintSpecialVF As menuSpecialVF = menuSpecialVF.None)
        Dim i As Integer

        Me.meintLearnMode = genuLearnMode.Learn
        Me.mintISysLearn = 0
        Me.meintContBlock = frmUnit.menuContBlock.None
        Me.mblnHAPIUse = False
        For i = 0 To 1
            If vblnForAncientLanguage And meintCont = clsAbf.menuCont.Translation Then
                Me.mshoDirec(i) = 1
            Else
                Me.mshoDirec(i) = 2
            End If
            Me.mblnShowRest(i) = True
            Me.mblnShowForms(i) = True
            Me.mblnShowOtherBlock(i) = False
            Me.mblnShowOtherBlockF(i) = False
            Me.mblnAskSeply(i) = (veintSpecialVF = menuSpecialVF.VerbTables)
            Me.mblnLimitUse(i) = False
            Me.mblnLimitFirst(i) = False
            Me.mshoLimit(i) = 1
        Next
        ' The time defaults are those of frmUnit's time fields: Traz is timed about twice as tight.
        For i = 0 To 2
            Me.mblnTimeUse(i) = False
            Me.mblnTimeAllUse(i) = True
            Me.mintTimeAll(i) = 10
            Me.mintTimeVoc(i) = IIfInt(i = genuLearnMode.Traz, 10, 20)
            Me.mintTimeSent(i) = IIfInt(i = genuLearnMode.Traz, 22, 45)
        Next

        Me.mblnIsActive = True
    End Sub

    ''' <summary>
    ''' Shows the settings on the form. veintCurLearnMode is the mode the form runs in (Traz when
    ''' called for it), so the stored mode is not shown then. In a tutorial unit the tutorial's
    ''' systems stay selected.
    ''' </summary>
    Friend Sub SetToFrm(ByVal frm As frmUnit, ByVal veintCurLearnMode As genuLearnMode, _
            ByVal vblnSetContAndBlockToo As Boolean, ByVal vblnTutUnit As Boolean, ByVal vWinOpt As clsWinOpt)
        Dim i As Integer

        ' SetPrefs also sets mblnIsActive, so showing an inactive object on the form makes it
        ' active with default values.
        If Not Me.mblnIsActive Then Me.SetPrefs()

        Select Case veintCurLearnMode
            Case genuLearnMode.Learn : A.SetCbo(frm.cboLearnMode, 0)
            Case genuLearnMode.Exam : A.SetCbo(frm.cboLearnMode, 1)
        End Select

        If vblnTutUnit And frm.cboLearnSys.Items.Count > 0 AndAlso TypeOf frm.cboLearnSys.Items(frm.cboLearnSys.Items.Count - 1) Is clsSysGroup Then
            A.SetCbo(frm.cboLearnSys, frm.cboLearnSys.Items.Count - 1)
        Else
            A.SetCbo(frm.cboLearnSys, frm.cboLearnSys.Items.IndexOf(gLearnSystems.ValidSys(Me.mintISysLearn)))
        End If

        If vblnSetContAndBlockToo And Me.meintContBlock <> frmUnit.menuContBlock.None Then
            frm.SelectedContBlock = Me.meintContBlock
        End If

        A.SetChk(frm.chkHAPIUse, Me.mblnHAPIUse)
        For i = 0 To 1
            If Me.mshoDirec(i) >= 1 And Me.mshoDirec(i) <= 4 Then frm.mchrDirecCur(i) = ChrW(AscW("0"c) + Me.mshoDirec(i))
            A.SetChk(frm.chkShowRest(i), Me.mblnShowRest(i))
            A.SetChk(frm.chkShowForms(i), Me.mblnShowForms(i))
            A.SetChk(frm.chkShowOtherBlock(i), Me.mblnShowOtherBlock(i))
            A.SetChk(frm.chkShowOtherBlockF(i), Me.mblnShowOtherBlockF(i))
            A.SetChk(frm.chkAskSeply(i), Me.mblnAskSeply(i))
            A.SetChk(frm.chkLimitUse(i), Me.mblnLimitUse(i))
            A.SetChk(frm.chkLimitFirst(i), Me.mblnLimitFirst(i))
        Next
        frm.mTxtLimitWrd.FromSho(Me.mshoLimit(0))
        frm.mTxtLimitPhr.FromSho(Me.mshoLimit(1))

        For i = 0 To 2
            Dim eintMode As genuLearnMode = CType(i, genuLearnMode)
            A.SetChk(frm.chkTimeUse(eintMode), Me.mblnTimeUse(i))
            A.SetOpt(frm.optTimeAllUse(eintMode), Me.mblnTimeAllUse(i))
            A.SetOpt(frm.optTimePartUse(eintMode), Not Me.mblnTimeAllUse(i))
            frm.mTxtTimeAll(i).FromInt(Me.mintTimeAll(i))
            frm.mTxtTimeVoc(i).FromInt(Me.mintTimeVoc(i))
            frm.mTxtTimeSent(i).FromInt(Me.mintTimeSent(i))
        Next

    End Sub

    ''' <summary>
    ''' Reads the settings from the form. Traz is never stored as the learning mode, since the
    ''' form offers only Learn and Exam; the tutorial's own systems are not stored either.
    ''' </summary>
    Friend Sub GetFromFrm(ByVal frm As frmUnit, ByVal veintCurLearnMode As genuLearnMode, ByVal vblnTutUnit As Boolean)
        Dim i As Integer

        If veintCurLearnMode <> genuLearnMode.Traz Then Me.meintLearnMode = veintCurLearnMode

        If Not vblnTutUnit OrElse TypeOf frm.cboLearnSys.SelectedItem Is clsSys Then
            Dim sys As clsSys = gLearnSystems.CboSelectedSys(frm.cboLearnSys, False, False)
            If sys IsNot Nothing Then Me.mintISysLearn = gLearnSystems.IndexOf(sys)
        End If

        If frm.SelectedContBlock <> frmUnit.menuContBlock.None Then Me.meintContBlock = frm.SelectedContBlock

        Me.mblnHAPIUse = A.BlnOfChk(frm.chkHAPIUse)
        For i = 0 To 1
            If frm.mchrDirecCur(i) >= "1"c And frm.mchrDirecCur(i) <= "4"c Then Me.mshoDirec(i) = CShort(AscW(frm.mchrDirecCur(i)) - AscW("0"c))
            Me.mblnShowRest(i) = A.BlnOfChk(frm.chkShowRest(i))
            Me.mblnShowForms(i) = A.BlnOfChk(frm.chkShowForms(i))
            Me.mblnShowOtherBlock(i) = A.BlnOfChk(frm.chkShowOtherBlock(i))
            Me.mblnShowOtherBlockF(i) = A.BlnOfChk(frm.chkShowOtherBlockF(i))
            Me.mblnAskSeply(i) = A.BlnOfChk(frm.chkAskSeply(i))
            Me.mblnLimitUse(i) = A.BlnOfChk(frm.chkLimitUse(i))
            Me.mblnLimitFirst(i) = A.BlnOfChk(frm.chkLimitFirst(i))
        Next
        Me.mshoLimit(0) = frm.mTxtLimitWrd.ToSho
        Me.mshoLimit(1) = frm.mTxtLimitPhr.ToSho

        For i = 0 To 2
            Dim eintMode As genuLearnMode = CType(i, genuLearnMode)
            Me.mblnTimeUse(i) = A.BlnOfChk(frm.chkTimeUse(eintMode))
            Me.mblnTimeAllUse(i) = A.BlnOfOpt(frm.optTimeAllUse(eintMode))
            Me.mintTimeAll(i) = frm.mTxtTimeAll(i).ToInt
            Me.mintTimeVoc(i) = frm.mTxtTimeVoc(i).ToInt
            Me.mintTimeSent(i) = frm.mTxtTimeSent(i).ToInt
        Next

        Me.mblnIsActive = True

    End Sub

    Friend Property IsActive() As Boolean
        Get
            Return Me.mblnIsActive
        End Get
        Set(ByVal vblnValue As Boolean)
            Me.mblnIsActive = vblnValue
        End Set
    End Property

End Class
