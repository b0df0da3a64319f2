''' <summary>
''' Keeps the numbered list of learning systems of one kind, learn or tutorial, with the built-in
''' systems first and the user's own systems after them. SetPrefs fills the built-in part from
''' encoded strings, and Load and Save keep the whole list in a text file; LoadVT2 and LoadVT1 read
''' older formats. The array only grows through ReDimSys, and Clear resets the counters alone, so
''' slot objects are reused and refilled with CopyFrom. ToCbo, CboSelectedSys and CboKeyDown show
''' the list in a combo box with shared separator items and an optional clsSysGroup entry at the
''' end.
''' </summary>
Friend Class clsSystems

#Region "Members"
    Friend Enum menuType
        Learn = 0
        Tut = 1
        ''' <summary>
        ''' Not a type: the index of the first system, for ValidSys.
        ''' </summary>
        X1 = 1
    End Enum

    ''' <summary>
    ''' Chooses the preference set, the file type and whether tutorial strings carry learn-system
    ''' indexes.
    ''' </summary>
    Friend meintType As menuType

    ''' <summary>
    ''' 1-based array. ReDimSys also places an instance in slot 0, and slots above mintNSys may
    ''' still hold old content.
    ''' </summary>
    Friend mSys() As clsSys
    Friend mintNSys As Integer 'Number of available systems
    ''' <summary>
    ''' -1 means no array has been allocated yet, so the first ReDimSys fills from slot 0 upward.
    ''' </summary>
    Friend mintMSys As Integer  'Max number allocated in array
    ''' <summary>
    ''' Systems 1 to mintNFixedSys are the built-in ones, and the user's own systems follow.
    ''' </summary>
    Friend mintNFixedSys As Integer         'TutMenu: number of systems in standard set
    Friend mintLastSys As Integer           'Last system used -> offer it on Abfragerunde

    ''' <summary>
    ''' These values match the number of entries that SetPrefs adds for each type: ten for learn and
    ''' thirteen for tutorial.
    ''' </summary>
    Friend Const mintPREFS_LEARN_SYS_COUNT As Integer = 10
    Friend Const mintPREFS_TUT_SYS_COUNT As Integer = 13

#End Region

#Region "Setup and update"
    Private Sub New()
        mintMSys = -1
    End Sub

    Friend Sub New(ByVal veintType As menuType)
        mintMSys = -1
        meintType = veintType
    End Sub

    Friend Sub Clear()
        ' The array and its instances remain, so later Adds reuse existing slot objects.
        mintNSys = 0
        mintNFixedSys = 0
        ' Keep mintLastSys across clear
    End Sub

    Friend Sub Delete(ByVal vintDelSys As Integer)
        Dim intISys As Integer

        ' Later entries are shifted down by copying their content, not their references. With 5
        ' systems, deleting 2 copies 3 to 2, 4 to 3 and 5 to 4, leaving 4. Deleting the last entry
        ' only lowers the count.
        If vintDelSys < mintNSys Then
            For intISys = vintDelSys To mintNSys - 1
                mSys(intISys).CopyFrom(mSys(intISys + 1))
            Next intISys
        End If

        mintNSys -= 1
    End Sub

    Friend Sub Add(ByVal vISys As clsSys, ByVal vstrName As String)

        mintNSys += 1
        ' The array grows when the new count reaches the allocated bound. mintNFixedSys is not
        ' changed, so the added system counts as the user's own.
        If mintNSys >= mintMSys Then
            ReDimSys(mintNSys)
        End If
        mSys(mintNSys).CopyFrom(vISys)
        mSys(mintNSys).NameUntranslated = vstrName

    End Sub
#End Region

#Region "Standardsysteme"

    ' Reset only given systems
    Friend Sub ResetGivenSystems(ByVal vInstallInfo As clsInstallInfo)
        Dim intNSaved As Integer
        intNSaved = mintNSys
        ' Load either reads the file or, if none is found, calls SetPrefs; either way the leading
        ' slots are rewritten.
        Load(vInstallInfo, True, Nothing)
        ' The old count is restored if it was larger. Clear and ReDimSys never drop slots, so with
        ' 12 systems before and 10 given systems written, slots 11 and 12 keep the user's systems.
        mintNSys = MaxInt(mintNSys, intNSaved)
    End Sub


    Friend ReadOnly Property PrefsSysCount() As Integer
        Get
            Select Case meintType
                Case menuType.Learn
                    Return mintPREFS_LEARN_SYS_COUNT
                Case menuType.Tut
                    Return mintPREFS_TUT_SYS_COUNT
                Case Else
                    UnexpectedCase("")
                    ' Returning Nothing from an Integer property yields 0.
                    Return Nothing
            End Select
        End Get
    End Property


    Friend Sub SetPrefs()

        Clear()
        Select Case meintType

            Case menuType.Learn
                With Me
                    ' Learn entries read as box count, one delay per box, the name, then text
                    ' after "$$" as info. "2/12/40/..." means 2 boxes with delays 12 and 40.
                    .Add("2/12/40/Schnelldurchgang für sicher gelernte Vokabeln $$ ")
                    .Add("2/8/24/Schnelldurchgang für mäßig bekannte Vokabeln $$ ")
                    .Add("2/6/18/Schnelldurchgang für neue/schwierige Vokabeln $$ ")
                    .Add("3/9/16/25/Normaldurchgang für einprägsame Vokabeln $$ ")
                    .Add("3/7/13/21/Normaldurchgang für gewöhnliche Vokabeln $$ ")
                    .Add("3/5/10/17/Normaldurchgang für schwierige Vokabeln $$ ")
                    .Add("4/8/12/20/32/Gründlicher Durchgang für leichtere Vokabeln $$ ")
                    .Add("4/7/10/17/28/Gründlicher Durchgang für normale Vokabeln $$ ")
                    .Add("4/6/9/15/24/Gründlicher Durchgang für schwierigere Vokabeln $$ ")


                    .Add("1/0/Durchgang ohne Wiederholungen $$ ")

                End With
            Case menuType.Tut
                With Me
                    ' Tutorial entries add one learn-system index per box after the delays.
                    ' "2/3/12/4/1/..." means 2 boxes, delays 3 and 12, and learn systems 4 and 1,
                    ' which clsSysGroup later looks up with ValidSys.
                    .Add("2/3/12/4/1/Sehr kurzes Tutorium für leichte Vokabeln $$ ")
                    .Add("2/2.5/10/5/2/Sehr kurzes Tutorium für mittlere Vokabeln $$ ")
                    .Add("2/2/8/6/3/Sehr kurzes Tutorium für schwierige Vokabeln $$ ")


                    .Add("3/3/6/18/4/4/1/Kurzes Tutorium für leichte Vokabeln $$ ")
                    .Add("3/2.5/5/15/5/5/2/Kurzes Tutorium für mittlere Vokabeln $$ ")
                    .Add("3/2/4/12/6/6/3/Kurzes Tutorium für schwierige Vokabeln $$ ")

                    .Add("4/3/5/10/30/7/4/4/1/Normales Tutorium für leichte Vokabeln $$ ")
                    .Add("4/2.5/4/8/24/8/5/5/2/Normales Tutorium für mittlere Vokabeln $$ ")
                    .Add("4/2/3/6/18/9/6/6/3/Normales Tutorium für schwierige Vokabeln $$ ")

                    .Add("6/3/5/8/12/20/30/7/4/4/4/4/1/Gründliches Tutorium für leichte Vokabeln $$ ")
                    .Add("6/2.5/4/6/10/16/25/8/5/5/5/4/2/Gründliches Tutorium für mittlere Vokabeln $$ ")
                    .Add("6/2/3/5/8/12/20/9/6/6/6/5/3/Gründliches Tutorium für schwierige Vokabeln $$ ")

                    .Add("1/0/5/Durchgang ohne Wiederholungen")
                End With
        End Select

    End Sub


    ''' <summary>
    ''' Each successive NextStr call takes the next field from vstrSysSum, in the order box count,
    ''' delays, then indexes for tutorial entries, name and info.
    ''' </summary>
    Private Sub Add(ByVal vstrSysSum As String)
        Dim intISys As Integer
        Dim objSys As clsSys
        Dim intNBox As Integer

        mintNSys += 1
        ' Every entry added here is built-in, so the fixed count follows the total.
        mintNFixedSys = mintNSys
        If mintNSys > mintMSys Then
            ReDimSys(mintNSys)
        End If

        objSys = mSys(mintNSys)
        ' The reused slot may hold an older system and is reset before it is filled.
        objSys.Clear()

        'Wiederholungsabstand lesen
        '  NBox:
        objSys.mintNBox = DataInt(NextStr(vstrSysSum, "/"), 0)
        intNBox = objSys.mintNBox

        ' Boxabstände lesen
        For intISys = 1 To intNBox
            objSys.msngRDelay(intISys) = DataSng(NextStr(vstrSysSum, "/"), 0.0F)
        Next

        If meintType = menuType.Tut Then
            For intISys = 1 To intNBox
                objSys.mintLearnSys(intISys) = DataInt(NextStr(vstrSysSum, "/"), 0)
            Next
        End If


        ' Makes the name read work when the "$$" separator is missing. For "1/0/5/Durchgang ohne
        ' Wiederholungen", the name becomes the remaining text and the info is read from what
        ' follows the appended separator.
        vstrSysSum &= "$$" ' Terminator falls diesbezügliches Ende verpasst

        objSys.NameUntranslated = Trim(NextStr(vstrSysSum, "$$"))
        objSys.mstrInfo = Trim(NextStr(vstrSysSum, "$$"))

        'Für älteren Installationen fehlende neue Intensitäten hinzufügen:
        objSys.ConvertToNewFormat(meintType, False)

    End Sub

#End Region


#Region "Properties"
    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNSys
        End Get
    End Property

    Friend Function ValidIndex(ByVal vintTestIndex As Integer) As Integer
        ' Clamps into 1 to Count. With 13 systems, 0 becomes 1 and 15 becomes 13.
        Return MinMaxInt(vintTestIndex, 1, mintNSys)
    End Function


    Friend Function ValidSys(ByVal vintTestIndex As Integer) As clsSys
        ' Same clamping, so any index gives an existing system once at least one is loaded.
        Return mSys(MinMaxInt(vintTestIndex, 1, mintNSys))
    End Function
#End Region

#Region "Load / Save"
    'Save
    Friend Sub Save(ByVal vInstallInfo As clsInstallInfo, ByVal veintLocation As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing)
        Dim objFile As clsFile = Nothing
        Select Case meintType
            Case menuType.Learn
                ' The file is chosen by list type, storage location and user, then written by
                ' Save(path).
                objFile = vInstallInfo.File(veintLocation, clsFile.menuType.Systems_Learn, vUser, True)
            Case menuType.Tut
                objFile = vInstallInfo.File(veintLocation, clsFile.menuType.Systems_Tut, vUser, True)
        End Select
        Save(objFile.PathFile)
    End Sub

    'Load
    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
        Dim objFile As clsFile = Nothing

        Select Case meintType
            Case menuType.Learn
                objFile = vInstallInfo.File(clsFile.menuType.Systems_Learn, vUser)
            Case menuType.Tut
                objFile = vInstallInfo.File(clsFile.menuType.Systems_Tut, vUser)
        End Select


        ' If no file is found, the built-in set is used instead of reading.
        If objFile.Found Then
            Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, objFile.PathFile)
        Else
            SetPrefs()
        End If

    End Sub

    'LoadVT2
    Friend Function LoadVT2(ByVal vstrPathFile As String) As Integer
        Dim intIFile As Integer
        Dim intISys As Integer
        Dim strData As String = ""
        Dim intVersion As Integer
        Dim intRunInfoVersion As Integer

        Try
            intIFile = FreeFile()
            ' Uses the legacy numbered-file functions: FreeFile picks a handle, and Finally always
            ' closes it, even after an error.
            FileOpen(intIFile, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)

            'Version am Anfang lesen ist nötig seit 2.3
            Input(intIFile, intRunInfoVersion)

            Input(intIFile, intVersion)
            ' The counts come straight from the file, and the array grows to hold them.
            Input(intIFile, mintNSys)
            Input(intIFile, mintNFixedSys)
            If mintNSys > mintMSys Then
                ReDimSys(mintNSys)
            End If
            For intISys = 1 To mintNSys
                mSys(intISys).LoadVT2(intIFile, meintType)
            Next intISys

            'Namen der Systeme neu aufnehmen
            If intVersion >= 20030 Then
                For intISys = 1 To mintNSys
                    Input(intIFile, strData)
                    mSys(intISys).FromStringVT2(IOTextVT2Restore(strData))
                Next intISys
            End If
            ' Returns 0 on success and -1 after an error has been reported.
            Return 0

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
            Return -1
        Finally
            FileClose(intIFile)
        End Try
    End Function

    'Save
    Friend Sub Save(ByVal vstrPathFile As String)
        Dim iobFStream As System.IO.FileStream = Nothing
        Dim iobSWriter As System.IO.StreamWriter = Nothing
        Dim intISys As Integer

        Try
            ' Creates any missing folders before the file is opened for overwrite.
            CreateDirTree(vstrPathFile, True)

            iobFStream = New System.IO.FileStream(vstrPathFile, IO.FileMode.Create, IO.FileAccess.Write, IO.FileShare.None)
            iobSWriter = New System.IO.StreamWriter(iobFStream, gencIO)
            ' The first line is read back by Load as intRunInfoVersion, and files whose value
            ' exceeds 40050 are rejected. The second line is read as intVersion.
            iobSWriter.WriteLine(DataStr(30000))
            iobSWriter.WriteLine(DataStr(40050))
            iobSWriter.WriteLine(DataStr(mintNSys))            ' Anzahl Lernsysteme
            iobSWriter.WriteLine(DataStr(mintNFixedSys))
            For intISys = 1 To mintNSys
                mSys(intISys).Save(iobSWriter)
            Next intISys

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
        Finally
            ' Closes the writer and the stream whether or not writing failed.
            SecureClose(iobSWriter, iobFStream)
        End Try
    End Sub


    ' Load
    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vstrPathFile As String) As Integer
        Dim iobFStream As System.IO.FileStream = Nothing
        Dim iobSReader As System.IO.StreamReader = Nothing
        Dim intISys As Integer
        Dim intRunInfoVersion As Integer
        Dim intVersion As Integer

        Select Case veintVersion

            ' V1 and V2 are not handled here; the function returns the default value 0 without
            ' reading.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")

                'Hauptteil
            Case Else
                ' -1 is set first, so a missing file, a rejected version or an exception all
                ' return -1. Only a complete read returns 0.
                Load = -1

                If vblnSetPrefsIfNotFound AndAlso Not FileExists(vstrPathFile) Then
                    SetPrefs()
                    ' The file is missing and the built-in set is installed, yet the result stays
                    ' -1.
                    Exit Function
                End If

                Try
                    iobFStream = New System.IO.FileStream(vstrPathFile, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                    iobSReader = New System.IO.StreamReader(iobFStream, gencIO)

                    intRunInfoVersion = DataInt(iobSReader.ReadLine(), 0)
                    intVersion = DataInt(iobSReader.ReadLine(), 0)
                    If 40050 < intRunInfoVersion Then
                        VersionError(vstrPathFile, intRunInfoVersion)
                    Else
                        mintNSys = DataInt(iobSReader.ReadLine(), 0)
                        mintNFixedSys = DataInt(iobSReader.ReadLine(), 0)
                        ' The array only grows; slots above the loaded count keep their earlier
                        ' content.
                        If mintNSys > mintMSys Then
                            ReDimSys(mintNSys)
                        End If
                        For intISys = 1 To mintNSys
                            mSys(intISys).Load(veintVersion, iobSReader)
                        Next intISys
                        Load = 0
                    End If

                Catch ex As Exception
                    ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
                Finally
                    SecureClose(iobSReader, iobFStream)
                End Try

        End Select

    End Function
#End Region


#Region "Not frequently used"

    Friend Sub ReDimSys(ByVal vintNewDim As Integer)
        Dim intNew As Integer

        ' Only enlarges the array. ReDim Preserve keeps existing instances, and fresh clsSys
        ' objects fill just the new slots, so each slot holds an object.
        If vintNewDim > mintMSys Then
            ReDim Preserve mSys(vintNewDim)
            For intNew = mintMSys + 1 To vintNewDim  'Neue Instances bilden
                mSys(intNew) = New clsSys
            Next intNew
            mintMSys = vintNewDim
        End If
    End Sub
#End Region

#Region "Import / Ueberspielen VT1"
    'LoadVT1
    Friend Function LoadVT1(ByVal vstrPathFile As String, ByVal vblnKeepGivenSystems As Boolean, ByVal vblnKeepOwnSystems As Boolean) As Boolean

        Dim objSysRef As New clsSys
        Dim intIFile As Integer
        Dim intVersion As Integer
        Dim intNSys As Integer
        Dim intIBox As Integer
        Dim intNBoxLast As Short
        Dim intOldNFixedSysHere As Integer, intNewNFixedSysHere As Integer
        Dim strNameUntranslated As String
        Dim intISys As Integer, intISysToSaveIn As Integer

        Try
            ' The built-in block in the file is assumed to have mintPREFS_LEARN_SYS_COUNT entries,
            ' and the current own systems are moved to start right after it.
            intOldNFixedSysHere = mintNFixedSys
            intNewNFixedSysHere = mintPREFS_LEARN_SYS_COUNT
            If vblnKeepGivenSystems Then
                Select Case intNewNFixedSysHere
                    Case intOldNFixedSysHere
                        ' ok
                    Case Is < intOldNFixedSysHere
                        ' When the new block is smaller, own systems move down in ascending order,
                        ' so each source is read before it is overwritten.
                        For intISys = intOldNFixedSysHere + 1 To mintNSys
                            mSys(intISys - intOldNFixedSysHere + intNewNFixedSysHere).CopyFrom(mSys(intISys))
                        Next intISys
                    Case Is > intOldNFixedSysHere
                        ReDimSys(mintNSys - intOldNFixedSysHere + intNewNFixedSysHere)
                        ' When the new block is larger, the array grows first, then copying runs
                        ' from the top down. With old fixed 8, new 10 and 12 systems, slots 12
                        ' down to 9 go to 14 down to 11, and the count becomes 14.
                        For intISys = mintNSys To intOldNFixedSysHere + 1 Step -1
                            mSys(intISys - intOldNFixedSysHere + intNewNFixedSysHere).CopyFrom(mSys(intISys))
                        Next intISys
                End Select
                mintNSys = mintNSys + (intNewNFixedSysHere - intOldNFixedSysHere)
                mintNFixedSys = intNewNFixedSysHere
            End If

            intIFile = FreeFile()
            FileOpen(intIFile, vstrPathFile, OpenMode.Input, , OpenShare.LockWrite)
            Input(intIFile, intVersion)
            Input(intIFile, intNSys)

            'Lernsysteme lesen
            'Nicht benötigte Systeme (Standardsysteme, eigene Systeme) werden nur
            'gelesen, nicht gespeichert:
            For intISys = 1 To intNSys
                intISysToSaveIn = 0
                ' File entries 1 to 10 go to the same slot if given systems are kept. Later
                ' entries go after the current fixed block if own systems are kept. Otherwise the
                ' target is 0 and the entry is only read.
                If intISys <= intNewNFixedSysHere Then
                    If vblnKeepGivenSystems Then
                        intISysToSaveIn = intISys
                    End If
                Else
                    If vblnKeepOwnSystems Then
                        intISysToSaveIn = intISys - intNewNFixedSysHere + mintNFixedSys
                    End If
                End If

                If intISysToSaveIn > mintMSys Then
                    ReDimSys(intISysToSaveIn)
                End If

                strNameUntranslated = Nothing
                ' Each entry is read into objSysRef even when discarded, so the file position
                ' moves on to the next system.
                objSysRef.Clear()
                Input(intIFile, strNameUntranslated)
                objSysRef.NameUntranslated = strNameUntranslated
                Input(intIFile, objSysRef.mintNBox)
                ' The stored last-box value is read and then not used.
                Input(intIFile, intNBoxLast)
                ' Eight delay values are read for every entry, whatever its box count.
                For intIBox = 1 To 8
                    Input(intIFile, objSysRef.msngRDelay(intIBox))
                Next intIBox

                ' Neues Format einfuegen
                objSysRef.ConvertToNewFormat(clsSystems.menuType.Learn, False)


                If intISysToSaveIn > 0 Then
                    mSys(intISysToSaveIn).CopyFrom(objSysRef)
                End If
            Next intISys

            If vblnKeepOwnSystems Then
                ' The count becomes the file's own systems placed after the fixed block. With 13
                ' file entries and 10 fixed, the count is 13.
                mintNSys = intNSys - intNewNFixedSysHere + mintNFixedSys
            End If


            Return True

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
            Return False
        Finally
            FileClose(intIFile)
        End Try
    End Function
#End Region

#Region "GUI"
    Friend Sub ToCbo(ByVal vcboNN As ComboBox, Optional ByVal vSysGroup As clsSysGroup = Nothing)
        Dim intISys As Integer

        With vcboNN.Items
            .Clear()

            For intISys = 1 To Count
                ' The combo box shows each item through its ToString. Separators are the shared
                ' mstrListSeparator object, which the other combo methods test by identity.
                .Add(mSys(intISys))
                If clsSysList.SysIsFollowedBySep(meintType, intISys) Then
                    .Add(clsSys.mstrListSeparator)
                End If
            Next intISys

            If vSysGroup IsNot Nothing Then
                .Add(clsSys.mstrListSeparator)
                ' The group follows its own separator at the end of the list.
                .Add(vSysGroup)
            End If

        End With
    End Sub


    Friend Function CboSelectedSys(ByVal vcboNN As ComboBox, Optional ByVal vblnReturnDefaultSysIfEmpty As Boolean = False, Optional ByVal vblnMoveAwayFromSeparator As Boolean = False) As clsSys

        With vcboNN
            If vblnReturnDefaultSysIfEmpty Then
                ' The default is set first, so it is returned for an empty selection or a
                ' separator.
                CboSelectedSys = DefaultSys()
            Else
                CboSelectedSys = Nothing
            End If

            If .SelectedItem Is Nothing Then
                Exit Function


            ElseIf .SelectedItem Is clsSys.mstrListSeparator Then
                If vblnMoveAwayFromSeparator Then
                    ' Moving to the next item still returns the default or Nothing for this call.
                    SetCbo(vcboNN, .SelectedIndex + 1)
                End If

            ElseIf TypeOf .SelectedItem Is clsSys Then
                Return CType(.SelectedItem, clsSys)

            ElseIf TypeOf .SelectedItem Is clsSysGroup Then
                ' For a group entry, its system with the most boxes is returned.
                Return CType(.SelectedItem, clsSysGroup).DisplaySys
            End If

        End With

    End Function

    ' Skip Separator in Cbo
    Friend Sub CboKeyDown(ByVal vcboNN As ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        Dim intIndex As Integer

        With vcboNN
            intIndex = .SelectedIndex
            If intIndex >= 0 Then
                If e.KeyCode = Keys.Up Then
                    ' Walks upward past separator items to the nearest real item. If only
                    ' separators lie above, e.Handled stays False and the combo box moves
                    ' normally.
                    While (intIndex > 0)
                        intIndex -= 1
                        If Not .Items(intIndex) Is clsSys.mstrListSeparator Then
                            SetCbo(vcboNN, intIndex)
                            ' Marking the key handled stops the combo box's own move, so the
                            ' selection does not land on a separator.
                            e.Handled = True
                            Exit While
                        End If
                    End While

                End If

                If e.KeyCode = Keys.Down Then
                    ' Same walk downward, stopping at the last item.
                    While (intIndex + 1 < .Items.Count)
                        intIndex += 1
                        If Not .Items(intIndex) Is clsSys.mstrListSeparator Then
                            SetCbo(vcboNN, intIndex)
                            e.Handled = True
                            Exit While
                        End If
                    End While

                End If
            End If
        End With

    End Sub

    ' Funktionen
    Friend Function IndexOf(ByVal vSys As clsSys) As Integer
        Dim intISys As Integer
        Dim intISysFound As Integer

        intISysFound = -1
        For intISys = 1 To mintNSys
            ' Matches by object identity and returns a 1-based position, or -1 if the object is
            ' not in the list.
            If mSys(intISys) Is vSys Then
                intISysFound = intISys
                Exit For
            End If
        Next intISys

        Return intISysFound
    End Function


    Friend Function DefaultSys() As clsSys
        ' Uses integer division for the middle of the built-in block: 10 fixed gives system 5, and
        ' 13 gives system 6.
        Return mSys(mintNFixedSys \ 2)
    End Function
#End Region

End Class
