''' <summary>
''' Holds a small list of learning-system copies, each paired with the position in the learn-system
''' list that it came from. A group is built from a tutorial system and a clsSystems list, from one
''' system, or by Load, and Save writes it back in the same line layout. MakeMoreDifficult and
''' MakeLessDifficult change every copy that shares a list position. TransferDelay pushes the
''' copies' delays back into the global gLearnSystems list. Both arrays are 1-based and parallel,
''' slot 0 is unused, and mintNSys gives the number of filled slots.
''' </summary>
Friend Class clsSysGroup

#Region "Members"
    ''' <summary>
    ''' Slot i holds a private copy, made with CopyFrom, so edits to the group do not touch the list
    ''' it came from.
    ''' </summary>
    Private mSys(0) As clsSys
    ''' <summary>
    ''' Slot i holds the clsSystems position of mSys(i); TransferDelay and the difficulty edits
    ''' match copies through this value.
    ''' </summary>
    Private mintSysIndex(0) As Integer

    Private mintNSys As Integer 'slots for empty systems which exist
#End Region

#Region "Setup and update"

    ' Create empty group
    Friend Sub New()
        'nothing to do
    End Sub


    ' Lets teacher create system pool from IDs and Names he wants to add
    Friend Sub New(ByVal vTutSys As clsSys, ByVal vLearnSystems As clsSystems)

        mintNSys = vTutSys.mintNBox

        ' Both arrays are sized to the box count, so slots 1 to mintNSys are filled and slot 0 is
        ' left over.
        ReDim mSys(mintNSys)
        ReDim mintSysIndex(mintNSys)

        Dim intISys As Integer
        Dim intIndex As Integer
        Dim objSys As clsSys

        For intISys = 1 To mintNSys
            ' Each tutorial box names a learn system. For the tutorial entry
            ' "4/3/5/10/30/7/4/4/1", boxes 1 to 4 give indexes 7, 4, 4 and 1, so the group holds
            ' copies of list systems 7, 4, 4 and 1.
            intIndex = vTutSys.mintLearnSys(intISys)
            objSys = vLearnSystems.ValidSys(intIndex)
            mSys(intISys) = New clsSys
            mSys(intISys).CopyFrom(objSys)
            mintSysIndex(intISys) = intIndex
        Next intISys

    End Sub


    ' Create group from one given system. (Used on Learn screen when clicking
    ' "Save these settings as default group" on Systems Combo box)
    Friend Sub FromSingleSys(ByVal vSys As clsSys, ByVal vintSysIndex As Integer)
        mintNSys = 1
        ReDim mSys(1)
        ReDim mintSysIndex(1)
        mSys(1) = New clsSys
        mSys(1).CopyFrom(vSys)
        mintSysIndex(1) = vintSysIndex
    End Sub


    ''' <summary>
    ''' Returns to the empty state of the parameterless constructor, with only slot 0 allocated.
    ''' </summary>
    Friend Sub Clear()
        ReDim mSys(0)
        ReDim mintSysIndex(0)
        mintNSys = 0
    End Sub
#End Region

#Region "Properties"
    Friend ReadOnly Property SysCount() As Integer
        Get
            Return mintNSys
        End Get
    End Property

    ' Longest system
    Friend ReadOnly Property BoxCount() As Integer
        Get
            Dim intISys As Integer, intNBoxMax As Integer

            ' The maximum starts at 0, so an empty group reports 0 boxes.
            For intISys = 1 To mintNSys
                intNBoxMax = MaxInt(intNBoxMax, mSys(intISys).mintNBox)
            Next intISys
            Return intNBoxMax
        End Get
    End Property

    ''' <summary>
    ''' Always 0; BoxLearned lies one past the last box of the longest system.
    ''' </summary>
    Friend ReadOnly Property BoxSupply() As Integer
        Get
            Return 0
        End Get
    End Property

    Friend ReadOnly Property BoxLearned() As Integer
        Get
            Return BoxCount + 1
        End Get
    End Property


    Friend Function Sys(ByVal vintISys As Integer) As clsSys
        ' On an out-of-range index, UnexpectedCase is raised and the first system is returned, or
        ' Nothing when the group is empty.
        If vintISys > 0 And vintISys <= mintNSys Then
            Return mSys(vintISys)
        ElseIf mintNSys > 0 Then
            UnexpectedCase("")
            Return mSys(1)
        Else
            UnexpectedCase("")
            Return Nothing
        End If
    End Function

    Friend Function Sys(ByVal vAbf As clsAbf) As clsSys
        Return Sys(vAbf.mintISys)
    End Function

#End Region


#Region "Load / Save"

    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer, Optional ByVal vintSys1Index_OLD As Short = 0)
        Dim intISys As Integer

        ' Files below 40013 store exactly one system and no index line, so the index comes from
        ' the caller, defaulting to 0.
        If vintFileVersion < 40013 Then
            mintNSys = 1
            ReDim mSys(mintNSys)
            ReDim mintSysIndex(mintNSys)
            mSys(1) = New clsSys
            mSys(1).Load(veintVersion, srd)
            mintSysIndex(1) = vintSys1Index_OLD
        Else
            ' Layout is a count line, then for each system its own data followed by one index
            ' line; Save writes the same order, and the two must stay in step.
            mintNSys = DataInt(srd.ReadLine, 0)
            ReDim mSys(mintNSys)
            ReDim mintSysIndex(mintNSys)
            For intISys = 1 To mintNSys
                mSys(intISys) = New clsSys
                mSys(intISys).Load(veintVersion, srd)
                mintSysIndex(intISys) = DataInt(srd.ReadLine, 0)
            Next intISys
        End If
    End Sub

    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        Dim intISys As Integer

        swr.WriteLine(DataStr(mintNSys))
        For intISys = 1 To mintNSys
            mSys(intISys).Save(swr)
            swr.WriteLine(DataStr(mintSysIndex(intISys)))
        Next intISys

    End Sub
#End Region

#Region "Delay matrix"
    Friend Sub TransferDelay(ByVal vLearnSystems As clsSystems)
        Dim intISys As Integer
        Dim objSys As clsSys
        Dim intSysIndex As Integer

        For intISys = 1 To mintNSys
            objSys = mSys(intISys)
            intSysIndex = mintSysIndex(intISys)
            ' Slots whose index is outside the global list, such as 0 from the old single-system
            ' format, are skipped.
            If intSysIndex > 0 And intSysIndex <= gLearnSystems.Count Then
                ' Only the delays are copied back, into the entry at the stored position of the
                ' global gLearnSystems.
                gLearnSystems.mSys(intSysIndex).CopyDelay(objSys)
            End If
        Next intISys
    End Sub
#End Region

#Region "Edit"
    Private Function IndexOfSys(ByVal vSys As clsSys) As Integer
        Dim intISys As Integer
        Dim intISysFound As Integer

        intISysFound = -1
        For intISys = 1 To mintNSys
            ' Matches by object identity, not by content, so only systems taken from this group's
            ' own array are found; otherwise the result is -1.
            If mSys(intISys) Is vSys Then
                intISysFound = intISys
                Exit For
            End If
        Next intISys
        Return intISysFound
    End Function

    Friend Sub MakeMoreDifficult(ByVal vSys As clsSys, ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean, ByVal vdblFactor As Double)
        Dim intISys As Integer
        Dim intISysFound As Integer

        intISysFound = IndexOfSys(vSys)

        If intISysFound > 0 Then
            ' Every slot sharing the found slot's list index is changed. In the 7, 4, 4, 1
            ' example, editing either copy of system 4 changes both copies.
            For intISys = 1 To mintNSys
                If Me.mintSysIndex(intISys) = Me.mintSysIndex(intISysFound) Then
                    mSys(intISys).MakeMoreDifficult(vintIBox, vblnThrowBack, vdblFactor)
                End If
            Next intISys
        End If

    End Sub

    Friend Sub MakeLessDifficult(ByVal vSys As clsSys, ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean, ByVal vdblFactor As Double)
        Dim intISys As Integer
        Dim intISysFound As Integer

        intISysFound = IndexOfSys(vSys)

        ' Same matching as MakeMoreDifficult: a system not in the group changes nothing, and
        ' copies sharing a list index change together.
        If intISysFound > 0 Then
            For intISys = 1 To mintNSys
                If Me.mintSysIndex(intISys) = Me.mintSysIndex(intISysFound) Then
                    mSys(intISys).MakeLessDifficult(vintIBox, vblnThrowBack, vdblFactor)
                End If
            Next intISys
        End If
    End Sub

#End Region

#Region "Info / not frequently used"
    Public Overrides Function ToString() As String
        ' This text is what a combo box shows when ToCbo adds the group as an item.
        Return Ty("Vom Tutorium vorgeschlagene Lernsysteme (empfohlen)§08444§")
    End Function

    Private ReadOnly Property IdenticalBoxCount() As Boolean
        Get
            Dim blnIdentical As Boolean
            Dim intNBoxRef As Integer
            Dim intISys As Integer

            blnIdentical = True
            intNBoxRef = mSys(1).mintNBox
            For intISys = 1 To mintNSys
                If mSys(intISys).mintNBox <> intNBoxRef Then
                    blnIdentical = False
                    Exit For
                End If
            Next intISys

            Return blnIdentical
        End Get
    End Property


    Friend ReadOnly Property InfoText() As String
        Get
            Dim strText As String
            Dim intNBoxLast As Integer

            strText = Ty("Hinweis: Mit dieser Einstellung werden die V+n{{vocabulary}} Ihrer Tutoriumslektion optimal abgefragt.§08445§")

            ' The second sentence is added only when the group uses more than one system.
            If mintNSys > 1 Then
                strText &= " " & Ty("Dazu werden innerhalb derselben Tutoriumslektion unterschiedliche Lernsysteme eingesetzt.§08446§")
            End If

            ' Reads the first and the last slot, so the group needs at least one system here.
            intNBoxLast = mSys(mintNSys).mintNBox

            ' The example lines appear only when the first system has more boxes than the last. A
            ' last system with one box gets the singular wording.
            If mSys(1).mintNBox > intNBoxLast Then
                strText &= vbCrLf & vbCrLf & Tx(Ty("Z.B. müssen V+einträge, die das erste Mal trainiert werden, im Verlauf der Lektion ~1 Lernsystem-Flächen durchlaufen;§08447§"), CultStr(mSys(1).mintNBox, True))
                If intNBoxLast > 1 Then
                    strText &= " " & Tx(Ty("bei der letzten Auffrischung muss ein V+eintrag hingegen nur noch ~1 Lernsystem-Flächen durchlaufen.§08448§"), CultStr(intNBoxLast, True))
                Else
                    strText &= " " & Ty("bei der letzten Auffrischung muss ein V+eintrag hingegen nur noch 1 Fläche im Lernsystem durchlaufen.§08449§")
                End If
            End If
            Return strText
        End Get
    End Property


    Friend ReadOnly Property DisplaySys() As clsSys
        Get
            Dim intISys As Integer, objSysLongest As clsSys

            If mintNSys = 0 Then
                UnexpectedCase("")
                Return Nothing
            Else
                objSysLongest = mSys(1)
                For intISys = 1 To mintNSys
                    ' The comparison uses >=, so a later system wins a tie. With box counts 4, 6
                    ' and 6, the third system is returned.
                    If mSys(intISys).mintNBox >= objSysLongest.mintNBox Then
                        objSysLongest = mSys(intISys)
                    End If
                Next intISys
            End If
            Return objSysLongest
        End Get
    End Property

#End Region
End Class
