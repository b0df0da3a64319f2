' Keeps a growable list of integer slots numbered from 1, where 0 marks an empty gap and only
' positive values count as real entries. Count is the used length and mintMEntry the array's upper
' bound, which ReDimToAsk only ever raises. Clear and ClearUnusedField zero the slots past Count
' so that later growth finds zeros there. Callers write through Entry, shift the front with the
' Insert and Remove methods, or place a value roughly a delay ahead with DelayEntry, which asks
' FreeEntry for the nearest zero slot. Save writes the count and then each entry on its own line,
' the layout Load and LoadVT2 read back.
Option Strict On
Option Explicit On

Friend Class clsToAsk
    Private mintEntry() As Integer
    ''' <summary>
    ''' Used length. Slots above it may still hold old values, which Entry's getter hides by
    ''' returning 0 and its setter zero-fills before extending.
    ''' </summary>
    Private mintNEntry As Integer
    Private mintMEntry As Integer

    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNEntry
        End Get
    End Property

    Default Friend Property Entry(ByVal vintIEntry As Integer) As Integer
        Get
            If vintIEntry <= mintNEntry Then
                Return mintEntry(vintIEntry)
            Else
                Return 0
            End If
        End Get
        Set(ByVal value As Integer)
            Dim intI As Integer

            ' Grows the array to ten slots past the target, then zero-fills any skipped slots;
            ' e.g. with Count 3, setting Entry(6) = 42 zeroes slots 4 and 5 and makes Count 6.
            If vintIEntry > mintMEntry Then
                ReDimToAsk(vintIEntry + 10)
            End If
            If vintIEntry > mintNEntry Then
                For intI = mintNEntry + 1 To vintIEntry
                    mintEntry(intI) = 0
                Next intI
                mintNEntry = vintIEntry
            End If
            mintEntry(vintIEntry) = value
        End Set
    End Property

    Friend Property LeadingEntry() As Integer
        Get
            Return (Entry(1))
        End Get
        Set(ByVal value As Integer)
            Entry(1) = value
        End Set
    End Property

    Friend ReadOnly Property HasLeadingEntry() As Boolean
        Get
            If mintNEntry <= 0 Then
                Return False
            ElseIf mintEntry(1) <= 0 Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    Friend ReadOnly Property IsEmpty() As Boolean
        Get
            Return (mintNEntry <= 0)
        End Get
    End Property

    Friend Sub Clear()

        mintNEntry = 0
        ' Zeroes every slot up to the array bound so old values cannot resurface when the list is
        ' later extended.
        ClearUnusedField()

    End Sub

    Private Sub ClearUnusedField()
        Dim intI As Integer

        If mintNEntry < mintMEntry Then
            For intI = mintNEntry + 1 To mintMEntry
                mintEntry(intI) = 0
            Next intI
        End If

    End Sub

    ''' <summary>
    ''' Opens vintNEntries gap slots at the front, copying from the top down so nothing is
    ''' overwritten before it moves; e.g. [5, 7] with 2 becomes [0, 0, 5, 7].
    ''' </summary>
    Friend Sub InsertLeadingEntries(ByVal vintNEntries As Integer)
        Dim intI As Integer

        If mintNEntry + vintNEntries > mintMEntry Then
            ReDimToAsk(mintNEntry + vintNEntries)
        End If
        If mintNEntry > 0 Then
            For intI = mintNEntry To 1 Step -1
                mintEntry(intI + vintNEntries) = mintEntry(intI)
            Next intI
        End If
        For intI = 1 To vintNEntries
            mintEntry(intI) = 0
        Next intI
        mintNEntry = mintNEntry + vintNEntries

    End Sub

    Friend ReadOnly Property CountWithoutGaps() As Integer
        Get

            Dim intI As Integer
            Dim intNWithoutGaps As Integer

            intNWithoutGaps = 0
            For intI = 1 To mintNEntry
                If mintEntry(intI) > 0 Then
                    intNWithoutGaps = intNWithoutGaps + 1
                End If
            Next intI
            Return (intNWithoutGaps)

        End Get
    End Property

    ''' <summary>
    ''' Shifts everything down by one and does nothing on an empty list; the vacated last slot is
    ''' not zeroed but lies beyond Count afterwards.
    ''' </summary>
    Friend Sub RemoveLeadingEntry()
        Dim intI As Integer

        If mintNEntry > 1 Then
            For intI = 1 To mintNEntry - 1
                mintEntry(intI) = mintEntry(intI + 1)
            Next intI
        End If
        If mintNEntry > 0 Then mintNEntry = mintNEntry - 1

    End Sub

    ''' <summary>
    ''' Drops the first vintNLeading slots; e.g. [a, b, c, d, e] with 2 leaves [c, d, e]. Asking for
    ''' Count or more empties the list without zeroing slots.
    ''' </summary>
    Friend Sub RemoveLeadingEntries(ByVal vintNLeading As Integer)
        Dim intI As Integer

        If vintNLeading >= mintNEntry Then
            mintNEntry = 0
        Else
            mintNEntry = mintNEntry - vintNLeading
            For intI = 1 To mintNEntry
                mintEntry(intI) = mintEntry(intI + vintNLeading)
            Next intI
        End If

    End Sub

    Friend Sub RemoveLeadingEntriesSpecial(ByVal vintNLeading As Integer)
        Dim intI As Integer
        Dim intIDest As Integer

        intI = 0
        intIDest = 0
        Do While intI < mintNEntry
            intI = intI + 1
            ' Keeps positive values anywhere and zeros only beyond vintNLeading, and drops
            ' negatives everywhere; e.g. [0, 3, 0, 0, 4, 0] with 3 drops slots 1 and 3, giving [3,
            ' 0, 4, 0].
            If mintEntry(intI) > 0 Or (intI > vintNLeading And mintEntry(intI) = 0) Then
                intIDest = intIDest + 1
                mintEntry(intIDest) = mintEntry(intI)
            End If
        Loop
        mintNEntry = intIDest

        ClearUnusedField()

    End Sub

    Friend Sub RemoveLeadingGaps()
        Dim intI As Integer
        Dim intJ As Integer

        If mintNEntry = 0 Then Exit Sub
        ' Stops at the first positive slot, or at the last slot if none is positive; e.g. [0, 0,
        ' 5, 0] becomes [5, 0], while [0, 0, 0] keeps a single 0.
        intI = 0
        Do
            intI = intI + 1
        Loop While mintEntry(intI) <= 0 And intI < mintNEntry
        For intJ = intI To mintNEntry
            mintEntry(intJ - intI + 1) = mintEntry(intJ)
        Next intJ
        mintNEntry = mintNEntry - (intI - 1)

        ClearUnusedField()

    End Sub

    ''' <summary>
    ''' When slot 1 equals vintLastEntry, the first later positive entry moves to the front and the
    ''' old first value to slot 2; e.g. with 7, [7, 0, 9, 4] becomes [9, 7, 0, 4], and [7, 0, 0, 9]
    ''' becomes [9, 7]. Without a later positive entry nothing changes.
    ''' </summary>
    Friend Sub PreventTwin(ByVal vintLastEntry As Integer)
        Dim intI As Integer
        Dim intSwap As Integer

        If mintNEntry > 1 Then
            If mintEntry(1) = vintLastEntry Then
                For intI = 2 To mintNEntry
                    If mintEntry(intI) > 0 Then
                        intSwap = mintEntry(1)
                        mintEntry(1) = mintEntry(intI)
                        ' Zeroing before slot 2 is written means that, when intI is 2, the old
                        ' first value ends up there rather than a zero.
                        mintEntry(intI) = 0
                        mintEntry(2) = intSwap
                        If intI = mintNEntry Then
                            mintNEntry = 2
                        End If
                        Exit For
                    End If
                Next intI
            End If
        End If

    End Sub

    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        Dim intI As Integer

        swr.WriteLine(DataStr(mintNEntry))
        For intI = 1 To mintNEntry
            swr.WriteLine(DataStr(mintEntry(intI)))
        Next intI

    End Sub

    Friend Sub LoadVT2(ByVal vintNFile As Integer)
        Dim intI As Integer

        Clear()
        Input(vintNFile, mintNEntry)
        If mintNEntry + 10 > mintMEntry Then
            ReDimToAsk(mintNEntry + 10)
        End If
        For intI = 1 To mintNEntry
            Input(vintNFile, mintEntry(intI))
        Next intI

    End Sub

    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
        Dim intI As Integer

        Select Case veintVersion
            ' Versions V1 and V2 are reported as unexpected and leave the list untouched.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Clear()
                mintNEntry = DataInt(srd.ReadLine, 0)
                If mintNEntry + 10 > mintMEntry Then
                    ReDimToAsk(mintNEntry + 10)
                End If
                For intI = 1 To mintNEntry
                    mintEntry(intI) = DataInt(srd.ReadLine, 0)
                Next intI
        End Select

    End Sub

    Friend Sub ReDimToAsk(ByVal vintNewDim As Integer)

        If vintNewDim > mintMEntry Then
            mintMEntry = vintNewDim
            ReDim Preserve mintEntry(0 To mintMEntry)
        End If

    End Sub

    ''' <summary>
    ''' Tests start + k and then start - k for k = 0, 1, 2 and so on, returning the first zero slot.
    ''' Any position past Count counts as free, so the loop always ends, and downward candidates
    ''' below vintMinEntry are skipped. E.g. with slots 6 to 8 taken and slot 5 zero, start 6
    ''' returns 5.
    ''' </summary>
    Private ReadOnly Property FreeEntry(ByVal vintStartSearch As Integer, ByVal vintMinEntry As Integer) As Integer
        Get
            Dim intIExpand As Integer

            intIExpand = 0
            Do
                If vintStartSearch + intIExpand <= mintNEntry Then
                    If mintEntry(vintStartSearch + intIExpand) = 0 Then
                        vintStartSearch = vintStartSearch + intIExpand
                        Exit Do
                    End If
                Else
                    vintStartSearch = vintStartSearch + intIExpand
                    Exit Do
                End If
                If vintStartSearch - intIExpand >= vintMinEntry Then
                    If mintEntry(vintStartSearch - intIExpand) = 0 Then
                        vintStartSearch = vintStartSearch - intIExpand
                        Exit Do
                    End If
                End If
                intIExpand = intIExpand + 1
            Loop
            Return (vintStartSearch)

        End Get
    End Property

    ''' <summary>
    ''' Returns the slot used, or returns vintDelay unchanged and stores nothing when it is zero or
    ''' negative.
    ''' </summary>
    Friend Function DelayEntry(ByVal vintCurEntry As Integer, ByVal vintDelay As Integer, ByVal vintValue As Integer, ByVal veintTrainType As genuTT, Optional ByVal vshoNConQuR As Short = 0) As Integer
        Dim intDelayMin As Integer
        Dim sngRange As Single
        Dim intRnd As Integer

        If vintDelay > 0 Then
            Select Case veintTrainType
                Case genuTT.Super, genuTT.Train, genuTT.Dictation, genuTT.Speak
                    ' The spread is delay / 3 + 1 for Super and delay / 5 + 1 for the other three.
                    ' For train types not listed in either case it stays 0.
                    sngRange = vintDelay / IIfSng(veintTrainType = genuTT.Super, 3, 5) + 1
                Case genuTT.View, genuTT.Connect, genuTT.MChoice
                    sngRange = vintDelay / (5! * vshoNConQuR) + 1
            End Select
            ' E.g. current 10, delay 20, Train: spread 5, floor 25; a random whole part of 3
            ' targets 33 or 27, and FreeEntry searches downward no lower than 25. MaxInt keeps
            ' every offset at least 1.
            intDelayMin = vintCurEntry + MaxInt(vintDelay - CInt(sngRange), 1)
            intRnd = CInt(Int(RndSng(0, sngRange)))
            vintDelay = vintCurEntry + MaxInt(vintDelay + IIfInt(RndBool(0.5!), intRnd, -intRnd), 1)
            vintDelay = FreeEntry(vintDelay, intDelayMin)
            Me.Entry(vintDelay) = vintValue
        End If
        Return vintDelay

    End Function

End Class
