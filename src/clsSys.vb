' Holds one box-based repetition scheme and converts it to and from several storage forms. Each
' box 1 to mintNBox has a delay and a target box for the right answer (RDelay/RBox), the same pair
' for the wrong answer (WDelay/WBox), and a LearnSys value; a target of mintNBox + 1 is what the
' LeadsToLearned checks test for. Save/Load and ToStringV/FromStringV write and read the full
' layout, while LoadVT2, LoadVT2Unit and SaveVT2Unit use an older one-delay-per-box layout bridged
' by ConvertToNewFormat and OldFreq. clsSysList maps system numbers to positions in a list that
' has separator rows after systems 3, 6 and 9.
Option Explicit On

Friend Class clsSys

    Private mstrName As String
    Friend mstrInfo As String
    ''' <summary>
    ''' Number of boxes in use; every per-box loop runs 1 to this value, so it must stay at or below
    ''' 16 or those loops index past the arrays.
    ''' </summary>
    Friend mintNBox As Integer
    ''' <summary>
    ''' The per-box arrays have slots 0 to 16; Save, Load and the string forms only touch 1 to
    ''' mintNBox, but Clear, CopyFrom and IsSimilarTo also cover slot 0.
    ''' </summary>
    Friend msngRDelay(16) As Single
    Friend msngWDelay(16) As Single
    Friend mintRBox(16) As Integer
    Friend mintWBox(16) As Integer
    Friend mintLearnSys(16) As Integer
    Friend msngMinNewQuot As Single ' nur tut

    ''' <summary>
    ''' Shared line of 80 dashes.
    ''' </summary>
    Friend Shared mstrListSeparator As String = New String("-"c, 80)

    ''' <summary>
    ''' Resets every field, including all 17 slots of each array, so loaders that call it first
    ''' leave no values from earlier boxes behind.
    ''' </summary>
    Friend Sub Clear()

        Dim i As Integer

        mstrName = ""
        mstrInfo = ""
        mintNBox = 0
        For i = 0 To 16
            msngRDelay(i) = 0
            msngWDelay(i) = 0
            mintRBox(i) = 0
            mintWBox(i) = 0
            mintLearnSys(i) = 0
        Next i
        msngMinNewQuot = 0

    End Sub

    ''' <summary>
    ''' Copies all 17 slots of each array, not just the boxes in use.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsSys)

        Dim i As Integer

        mstrName = vSource.mstrName
        mstrInfo = vSource.mstrInfo
        mintNBox = vSource.mintNBox
        msngMinNewQuot = vSource.msngMinNewQuot
        For i = 0 To 16
            msngRDelay(i) = vSource.msngRDelay(i)
            msngWDelay(i) = vSource.msngWDelay(i)
            mintRBox(i) = vSource.mintRBox(i)
            mintWBox(i) = vSource.mintWBox(i)
            mintLearnSys(i) = vSource.mintLearnSys(i)
        Next i

    End Sub

    ''' <summary>
    ''' Box counts are expected to match; after UnexpectedCase is called the copy still runs for
    ''' boxes 1 to the source's mintNBox, and only the delays are copied, never the targets or
    ''' LearnSys.
    ''' </summary>
    Friend Sub CopyDelay(ByVal vSource As clsSys)

        Dim i As Integer

        If Me.mintNBox <> vSource.mintNBox Then
            Call UnexpectedCase("")
        End If
        For i = 1 To vSource.mintNBox
            msngRDelay(i) = vSource.msngRDelay(i)
            msngWDelay(i) = vSource.msngWDelay(i)
        Next i

    End Sub

    ''' <summary>
    ''' Two schemes count as similar when box count, msngMinNewQuot and every delay, target and
    ''' LearnSys from slot 0 to mintNBox are equal; the name and info text are not compared.
    ''' </summary>
    Friend Function IsSimilarTo(ByVal vSource As clsSys) As Boolean

        ' similar in the meaning of VT 1.0-2.77 CancelTut

        Dim i As Integer

        If Me.mintNBox <> vSource.mintNBox Then Return False
        If Me.msngMinNewQuot <> vSource.msngMinNewQuot Then Return False
        IsSimilarTo = True
        ' The loop starts at slot 0, so a difference there also makes the result False.
        For i = 0 To Me.mintNBox
            If (Me.msngRDelay(i) <> vSource.msngRDelay(i)) Or _
               (Me.msngWDelay(i) <> vSource.msngWDelay(i)) Then
                IsSimilarTo = False
                Exit For
            End If
            If (Me.mintRBox(i) <> vSource.mintRBox(i)) Or _
               (Me.mintWBox(i) <> vSource.mintWBox(i)) Then
                IsSimilarTo = False
                Exit For
            End If
            If Me.mintLearnSys(i) <> vSource.mintLearnSys(i) Then
                IsSimilarTo = False
                Exit For
            End If
        Next i

    End Function

    ''' <summary>
    ''' The old layout stores name, info, box count and then always eight pairs of one delay and one
    ''' LearnSys value, whatever the box count; ConvertToNewFormat then derives the right and wrong
    ''' delays and targets.
    ''' </summary>
    Friend Sub LoadVT2(ByVal vintNFile As Integer, ByVal veintSysType As clsSystems.menuType)

        Dim i As Integer
        Dim strT As String

        strT = ""
        Call Clear()
        Input(vintNFile, strT)
        mstrName = IOTextVT2Restore(strT)
        Input(vintNFile, strT)
        mstrInfo = IOTextVT2Restore(strT)

        Input(vintNFile, mintNBox)
        ' Exactly eight pairs are read, so the file position after this loop does not depend on
        ' mintNBox.
        For i = 1 To 8
            Input(vintNFile, msngRDelay(i))
            Input(vintNFile, mintLearnSys(i))
        Next i
        Call ConvertToNewFormat(veintSysType, True)

    End Sub

    ''' <summary>
    ''' Writes at most eight values through OldFreq with the Learn type, so Tut delays are not
    ''' multiplied by 20 here; a scheme with 10 boxes writes 8 and then 8 values.
    ''' </summary>
    Friend Sub SaveVT2Unit(ByVal veintSysType As clsSystems.menuType, ByVal vintNFile As Integer)

        Dim i As Integer

        WriteLine(vintNFile, MinInt(mintNBox, 8))
        For i = 1 To MinInt(mintNBox, 8)
            WriteLine(vintNFile, OldFreq(clsSystems.menuType.Learn, i))
        Next i

    End Sub

    ''' <summary>
    ''' Reads a count followed by that many delays, then converts them without the Tut rescaling
    ''' because the second argument is False.
    ''' </summary>
    Friend Sub LoadVT2Unit(ByVal veintSysType As clsSystems.menuType, ByVal vintNFile As Integer)

        Dim i As Integer

        Clear()
        Input(vintNFile, mintNBox)
        For i = 1 To mintNBox
            Input(vintNFile, msngRDelay(i))
        Next i
        Call ConvertToNewFormat(veintSysType, False)

    End Sub

    ''' <summary>
    ''' Line order is name, info, count, then five lines per box and finally msngMinNewQuot; Load
    ''' reads the same order, so both must change together. A scheme with 3 boxes takes 2 + 1 + 15 +
    ''' 1 = 19 lines.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)

        Dim i As Integer

        swr.WriteLine(IOText(mstrName))
        swr.WriteLine(IOText(mstrInfo))
        swr.WriteLine(DataStr(mintNBox))
        For i = 1 To mintNBox
            swr.WriteLine(DataStr(msngRDelay(i)))
            swr.WriteLine(DataStr(msngWDelay(i)))
            swr.WriteLine(DataStr(mintRBox(i)))
            swr.WriteLine(DataStr(mintWBox(i)))
            swr.WriteLine(DataStr(mintLearnSys(i)))
        Next i
        swr.WriteLine(DataStr(msngMinNewQuot))

    End Sub

    ''' <summary>
    ''' Versions V1 and V2 are passed to UnexpectedCase without calling Clear or reading anything,
    ''' so the object keeps its earlier values.
    ''' </summary>
    Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)

        Dim i As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Me.Clear()
                Me.mstrName = IOTextRestore(srd.ReadLine)
                Me.mstrInfo = IOTextRestore(srd.ReadLine)
                Me.mintNBox = DataInt(srd.ReadLine, 0)
                For i = 1 To Me.mintNBox
                    Me.msngRDelay(i) = DataSng(srd.ReadLine, 0)
                    Me.msngWDelay(i) = DataSng(srd.ReadLine, 0)
                    Me.mintRBox(i) = DataInt(srd.ReadLine, 0)
                    Me.mintWBox(i) = DataInt(srd.ReadLine, 0)
                    Me.mintLearnSys(i) = DataInt(srd.ReadLine, 0)
                Next i
                Me.msngMinNewQuot = DataSng(srd.ReadLine, 0)
        End Select

    End Sub

    ''' <summary>
    ''' Turns one old delay per box into the new layout: box i gets the old delay of box i + 1 as
    ''' its right delay and the old delay of box i - 1 as its wrong delay, with box 1 keeping its
    ''' own. Old delays 1, 3, 9 give RDelay 3, 9, 0 and WDelay 1, 1, 3, with RBox 2, 3, 4 and WBox
    ''' 1, 1, 2.
    ''' </summary>
    Friend Sub ConvertToNewFormat(ByVal veintType As clsSystems.menuType, ByVal vblnTutSysQuotOld As Boolean)

        Dim i As Integer
        Dim intNBox As Integer
        Dim sngOldRDelay As Single
        Dim strOldRDelays As String
        Dim strNewRDelays As String

        intNBox = Me.mintNBox
        ' Only old Tut data gets the delay substitution and the division by 20 below.
        If vblnTutSysQuotOld And (veintType = clsSystems.menuType.Tut) Then
            strOldRDelays = ""
            strNewRDelays = ""
            For i = 1 To intNBox
                strOldRDelays = strOldRDelays & DataStr(msngRDelay(i)) & "/"
            Next i
            ' The delays joined with "/" are matched exactly against known sequences;
            ' "60/90/180/540/" becomes 60, 100, 200, 600 and after the division by 20 below 3, 5,
            ' 10, 30. Any other sequence keeps its values.
            Select Case strOldRDelays
                Case "60/90/180/540/"
                    strNewRDelays = "60/100/200/600/"
                Case "50/75/150/450/"
                    strNewRDelays = "50/80/160/480/"
                Case "60/90/150/240/400/600/"
                    strNewRDelays = "60/100/160/240/400/600/"
                Case "50/75/120/200/320/500/"
                    strNewRDelays = "50/80/120/200/320/500/"
                Case "40/60/100/150/250/400/"
                    strNewRDelays = "40/60/100/160/240/400/"
            End Select
            ' Each NEXTStr call here is relied on to return the next slash-separated value of the
            ' replacement text.
            If strNewRDelays <> "" Then
                For i = 1 To intNBox
                    msngRDelay(i) = DataSng(NEXTStr(strNewRDelays, "/"), 0)
                Next i
            End If
        End If
        ' Each old value is read before its slot is overwritten; iteration i only writes RDelay at
        ' i and i - 1 and WDelay at i + 1 or 1, so RDelay(i + 1) is still unchanged when the next
        ' pass reads it.
        For i = 1 To intNBox
            sngOldRDelay = msngRDelay(i)
            If vblnTutSysQuotOld And (veintType = clsSystems.menuType.Tut) Then
                sngOldRDelay = sngOldRDelay / 20
            End If
            msngRDelay(i) = 0
            If i > 1 Then
                msngRDelay(i - 1) = sngOldRDelay
            End If
            If i < intNBox Then
                msngWDelay(i + 1) = sngOldRDelay
            End If
            If i = 1 Then
                msngWDelay(i) = sngOldRDelay
            End If
        Next i
        ' Right answers move one box up and wrong answers one box down, with box 1 falling back to
        ' itself; the last box's right target is mintNBox + 1.
        For i = 1 To intNBox
            mintRBox(i) = i + 1
            mintWBox(i) = MaxInt(i - 1, 1)
        Next i
        ' A single box whose old delay was 0 gets wrong target 2 as well, so OldFreq later turns
        ' this back into 0.
        If (intNBox = 1) And (msngWDelay(1) = 0) Then
            mintWBox(1) = intNBox + 1
        End If
        msngMinNewQuot = 0

    End Sub

    ''' <summary>
    ''' Reverses ConvertToNewFormat: box 1 gives its wrong delay, or 0 when its wrong target lies
    ''' past the last box, box i above 1 gives RDelay(i - 1), and boxes past mintNBox give 0. For
    ''' Tut the value is multiplied by 20 again.
    ''' </summary>
    Friend Function OldFreq(ByVal veintSysType As clsSystems.menuType, ByVal vintIBox As Integer) As Single

        ' seit VT2.04 nur fuer Kompatibilitaet bei VT1-Laden benutzt

        If vintIBox > mintNBox Then
            OldFreq = 0
        ElseIf vintIBox = 1 Then
            OldFreq = IIfSng(mintWBox(vintIBox) > mintNBox, 0, msngWDelay(vintIBox))
        Else
            OldFreq = msngRDelay(vintIBox - 1)
        End If
        If veintSysType = clsSystems.menuType.Tut Then OldFreq = OldFreq * 20

    End Function

    ''' <summary>
    ''' Name and info each end with Chr(0), then the count and five values per box in the order
    ''' right delay, right box, wrong delay, wrong box, LearnSys, each followed by "/". This order
    ''' differs from Save; with 2 boxes the text holds 1 + 10 + 1 = 12 slash-terminated values.
    ''' </summary>
    Friend Function ToStringV() As String

        Dim i As Integer
        Dim strb As New System.Text.StringBuilder

        strb.Append(IOText(Me.mstrName) & Chr(0))
        strb.Append(IOText(Me.mstrInfo) & Chr(0))
        strb.Append(DataStr(Me.mintNBox) & "/")
        For i = 1 To Me.mintNBox
            strb.Append(DataStr(Me.msngRDelay(i)) & "/")
            strb.Append(DataStr(Me.mintRBox(i)) & "/")
            strb.Append(DataStr(Me.msngWDelay(i)) & "/")
            strb.Append(DataStr(Me.mintWBox(i)) & "/")
            strb.Append(DataStr(Me.mintLearnSys(i)) & "/")
        Next i
        strb.Append(DataStr(Me.msngMinNewQuot) & "/")

        ToStringV = strb.ToString

    End Function

    ''' <summary>
    ''' Reads the ToStringV layout with the older text and number readers; all fields are present,
    ''' so no conversion follows.
    ''' </summary>
    Friend Sub FromStringVT2(ByVal vstrIStr As String)

        Dim i As Integer
        Dim strName As String

        Call Clear()
        strName = NEXTStr(vstrIStr, Chr(0))
        Me.mstrName = IOTextVT2Restore(strName)
        strName = NEXTStr(vstrIStr, Chr(0))
        Me.mstrInfo = IOTextVT2Restore(strName)
        Me.mintNBox = NextValIntVT2(vstrIStr)
        For i = 1 To Me.mintNBox
            Me.msngRDelay(i) = NextValSngVT2(vstrIStr)
            Me.mintRBox(i) = NextValIntVT2(vstrIStr)
            Me.msngWDelay(i) = NextValSngVT2(vstrIStr)
            Me.mintWBox(i) = NextValIntVT2(vstrIStr)
            Me.mintLearnSys(i) = NextValIntVT2(vstrIStr)
        Next i
        Me.msngMinNewQuot = NextValSngVT2(vstrIStr)

    End Sub

    ''' <summary>
    ''' Field order must match ToStringV exactly, as each NEXTStr call takes the next field; V1 and
    ''' V2 leave the object untouched.
    ''' </summary>
    Friend Sub FromStringV(ByVal veintVersion As genuVersion, ByVal vstrIStr As String)

        Dim i As Integer

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Call Clear()
                Me.mstrName = IOTextRestore(NEXTStr(vstrIStr, Chr(0)))
                Me.mstrInfo = IOTextRestore(NEXTStr(vstrIStr, Chr(0)))
                Me.mintNBox = DataInt(NEXTStr(vstrIStr, "/"), 0)
                For i = 1 To Me.mintNBox
                    Me.msngRDelay(i) = DataSng(NEXTStr(vstrIStr, "/"), 0)
                    Me.mintRBox(i) = DataInt(NEXTStr(vstrIStr, "/"), 0)
                    Me.msngWDelay(i) = DataSng(NEXTStr(vstrIStr, "/"), 0)
                    Me.mintWBox(i) = DataInt(NEXTStr(vstrIStr, "/"), 0)
                    Me.mintLearnSys(i) = DataInt(NEXTStr(vstrIStr, "/"), 0)
                Next i
                Me.msngMinNewQuot = DataSng(NEXTStr(vstrIStr, "/"), 0)
        End Select

    End Sub

    ''' <summary>
    ''' Finds a wrong delay for a box number in three steps: the first box whose wrong target is
    ''' that box, then that box's own wrong delay if its own target lies within the boxes, then the
    ''' first box whose right target is that box, else 10. With WBox 1, 1, 2 a call for box 2
    ''' returns WDelay(3).
    ''' </summary>
    Friend Function PassiveWDelay(ByVal vintWBox As Integer) As Single

        Dim i As Integer
        Dim blnWDelayFound As Boolean

        blnWDelayFound = False
        For i = 1 To Me.mintNBox
            If Me.mintWBox(i) = vintWBox Then
                PassiveWDelay = Me.msngWDelay(i)
                blnWDelayFound = True
                Exit For
            End If
        Next i
        If Not blnWDelayFound Then
            ' vintWBox is used as an array index here, so it must be within 0 to 16.
            If Me.mintWBox(vintWBox) <= Me.mintNBox Then
                PassiveWDelay = Me.msngWDelay(vintWBox)
                blnWDelayFound = True
            End If
        End If
        If Not blnWDelayFound Then
            For i = 1 To Me.mintNBox
                If Me.mintRBox(i) = vintWBox Then
                    PassiveWDelay = Me.msngRDelay(i)
                    blnWDelayFound = True
                    Exit For
                End If
            Next i
        End If
        If Not blnWDelayFound Then
            PassiveWDelay = 10
        End If

    End Function

    ''' <summary>
    ''' Mirror of PassiveWDelay with right and wrong swapped; with RBox 2, 3, 4 a call for box 3
    ''' returns RDelay(2).
    ''' </summary>
    Friend Function PassiveRDelay(ByVal vintRBox As Integer) As Single

        Dim i As Integer
        Dim blnRDelayFound As Boolean

        blnRDelayFound = False
        For i = 1 To Me.mintNBox
            If Me.mintRBox(i) = vintRBox Then
                PassiveRDelay = Me.msngRDelay(i)
                blnRDelayFound = True
                Exit For
            End If
        Next i
        If Not blnRDelayFound Then
            If Me.mintRBox(vintRBox) <= Me.mintNBox Then
                PassiveRDelay = Me.msngRDelay(vintRBox)
                blnRDelayFound = True
            End If
        End If
        If Not blnRDelayFound Then
            For i = 1 To Me.mintNBox
                If Me.mintWBox(i) = vintRBox Then
                    PassiveRDelay = Me.msngWDelay(i)
                    blnRDelayFound = True
                    Exit For
                End If
            Next i
        End If
        If Not blnRDelayFound Then
            PassiveRDelay = 10
        End If

    End Function

    Friend Function RBox(ByVal vintIBox As Integer) As Integer

        RBox = mintRBox(vintIBox)

    End Function

    ''' <summary>
    ''' True when a right answer in this box leaves the last box, as for box 3 of three boxes when
    ''' RBox(3) is 4.
    ''' </summary>
    Friend Function RBoxLeadsToLearned(ByVal vintIBox As Integer) As Boolean

        RBoxLeadsToLearned = (Me.RBox(vintIBox) = Me.mintNBox + 1)

    End Function

    Friend Function RDelay(ByVal vintIBox As Integer) As Single

        RDelay = msngRDelay(vintIBox)

    End Function

    ' WBox ab VT 5.0 asymmetrisch
    Friend Function WBox(ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean) As Integer

        If vblnThrowBack Then
            WBox = ThrowBackBox(vintIBox)
        Else
            WBox = Me.mintWBox(vintIBox)
        End If

    End Function

    Friend Function WBoxLeadsToLearned(ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean) As Boolean

        WBoxLeadsToLearned = (Me.WBox(vintIBox, vblnThrowBack) = Me.mintNBox + 1)

    End Function

    ' WDelay ab VT 5.0 asymmetrisch
    Friend Function WDelay(ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean) As Single

        If vblnThrowBack Then
            WDelay = ThrowBackDelay(vintIBox)
        Else
            WDelay = msngWDelay(vintIBox)
        End If

    End Function

    Friend Function RBoxAndWBoxLeadToLearned(vintIBox As Integer, blnThrowBack As Boolean) As Boolean
        Return Me.RBoxLeadsToLearned(vintIBox) And Me.WBoxLeadsToLearned(vintIBox, blnThrowBack)
    End Function

    ''' <summary>
    ''' Counts the boxes from vintBox up to the last one inclusive: with 5 boxes, box 2 gives 4, box
    ''' 0 gives 5 and box 6 gives 0.
    ''' </summary>
    Friend Function RemainingQueries(vintBox As Integer) As Integer

        If vintBox < 1 Then Return Me.mintNBox
        If vintBox > Me.mintNBox Then Return 0
        Return (Me.mintNBox + 1) - vintBox

    End Function

    ''' <summary>
    ''' Follows the wrong targets downward while each next target is positive and lower than the
    ''' current box, so the walk ends; with WBox 1, 1, 2, box 3 goes to 2 then 1 and returns 1. A
    ''' first target of 0 or above mintNBox is returned unchanged.
    ''' </summary>
    Friend Function ThrowBackBox(ByVal vintIBox As Integer) As Integer

        ThrowBackBox = Me.mintWBox(vintIBox)
        If (ThrowBackBox > 0) And (ThrowBackBox <= Me.mintNBox) Then
            ' The strict less-than test means a box pointing to itself or upward stops the walk.
            Do While (mintWBox(ThrowBackBox) > 0) And (mintWBox(ThrowBackBox) < ThrowBackBox)
                ThrowBackBox = mintWBox(ThrowBackBox)
            Loop
        End If

    End Function

    ''' <summary>
    ''' Walks the same chain as ThrowBackBox and returns the wrong delay of the box where the chain
    ''' stops; with WBox 1, 1, 2, box 3 returns WDelay(1), while a box with no step returns its own
    ''' wrong delay.
    ''' </summary>
    Friend Function ThrowBackDelay(ByVal vintIBox As Integer) As Single

        Dim intBox As Integer

        ThrowBackDelay = msngWDelay(vintIBox)
        intBox = Me.mintWBox(vintIBox)
        If (intBox > 0) And (intBox <= Me.mintNBox) Then
            Do While (mintWBox(intBox) > 0) And (mintWBox(intBox) < intBox)
                intBox = mintWBox(intBox)
                ThrowBackDelay = msngWDelay(intBox)
            Loop
        End If

    End Function

    ''' <summary>
    ''' Only boxes whose right or wrong target is the box itself have that delay scaled by
    ''' vdblFactor, then bounded by MinMaxSng with 3 and 1000; a factor of 1.5 on a delay of 800
    ''' gives 1200, which MinMaxSng gets with the upper bound 1000. vintIBox is not read.
    ''' </summary>
    Friend Sub MakeMoreDifficult(ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean, _
                                 ByVal vdblFactor As Double)

        Dim i As Integer

        For i = 1 To Me.mintNBox
            If Me.mintRBox(i) = i Then
                msngRDelay(i) = MinMaxSng(CSng(msngRDelay(i) * vdblFactor), 3, 1000)
            End If
            If Me.WBox(i, vblnThrowBack) = i Then
                msngWDelay(i) = MinMaxSng(CSng(msngWDelay(i) * vdblFactor), 3, 1000)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Same steps as MakeMoreDifficult; the factor alone decides whether delays grow or shrink.
    ''' </summary>
    Friend Sub MakeLessDifficult(ByVal vintIBox As Integer, ByVal vblnThrowBack As Boolean, _
                                 ByVal vdblFactor As Double)

        Dim i As Integer

        For i = 1 To Me.mintNBox
            If Me.mintRBox(i) = i Then
                msngRDelay(i) = MinMaxSng(CSng(msngRDelay(i) * vdblFactor), 3, 1000)
            End If
            If Me.WBox(i, vblnThrowBack) = i Then
                msngWDelay(i) = MinMaxSng(CSng(msngWDelay(i) * vdblFactor), 3, 1000)
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Bounds a box number with MinMaxInt: the lower bound is 1, or 0 when vblnAllowSupply is set,
    ''' and the upper bound is mintNBox, or mintNBox + 1 when vblnAllowLearned is set. With 5 boxes,
    ''' 9 gives 5, or 6 with learned allowed.
    ''' </summary>
    Friend Function ValidBox(ByVal vintIBox As Integer, _
                             Optional ByVal vblnAllowSupply As Boolean = False, _
                             Optional ByVal vblnAllowLearned As Boolean = False) _
                             As Integer

        Dim intSupply As Integer
        Dim intLearned As Integer

        intSupply = IIfInt(vblnAllowSupply, 0, 1)
        intLearned = IIfInt(vblnAllowLearned, Me.mintNBox + 1, Me.mintNBox)
        ValidBox = MinMaxInt(vintIBox, intSupply, intLearned)

    End Function

    Public Overrides Function ToString() As String
        Return Me.NameTranslated
    End Function

    Friend Property NameUntranslated() As String
        Get
            Return mstrName
        End Get
        Set(ByVal value As String)
            mstrName = value
        End Set
    End Property

    ''' <summary>
    ''' Without gUserInterface the stored name is returned as it is.
    ''' </summary>
    Friend ReadOnly Property NameTranslated() As String
        Get
            If gUserInterface Is Nothing Then
                Return mstrName
            Else
                Return gUserInterface.Translate(mstrName, clsUserInterface.menuTranslationType.clsSys_mstrName)
            End If
        End Get
    End Property

    ''' <summary>
    ''' One box whose right and wrong targets are both 2, which is mintNBox + 1, with zero delays,
    ''' so either answer passes the LeadsToLearned checks.
    ''' </summary>
    Friend Sub SetPrefsNoRepetition()

        Call Me.Clear()
        Me.NameUntranslated = "Durchgang ohne Wiederholungen"
        Me.mstrInfo = ""
        Me.mintNBox = 1
        Me.msngRDelay(1) = 0
        Me.msngWDelay(1) = 0
        Me.mintRBox(1) = Me.mintNBox + 1
        Me.mintWBox(1) = Me.mintNBox + 1

    End Sub

End Class


''' <summary>
''' Shared helpers for a zero-based list that has a separator row after systems 3, 6 and 9: list 0
''' to 2 hold systems 1 to 3, 3 is a separator, 4 to 6 hold systems 4 to 6, and so on.
''' </summary>
Friend Class clsSysList

    ''' <summary>
    ''' The same values serve as one-based system numbers in SysIsFollowedBySep and as separator
    ''' list indices once earlier separators are taken out.
    ''' </summary>
    Private Shared mintSepPosLearn() As Integer = {3, 6, 9}
    Private Shared mintSepPosTut() As Integer = {3, 6, 9}

    ''' <summary>
    ''' True only for system numbers in the table of its type; other types always give False.
    ''' </summary>
    Friend Shared Function SysIsFollowedBySep(veintSysType As clsSystems.menuType, vintISys As Integer) As Boolean

        Dim n As Integer

        SysIsFollowedBySep = False
        Select Case veintSysType
            Case clsSystems.menuType.Learn
                For n = 0 To mintSepPosLearn.Length - 1
                    If vintISys = mintSepPosLearn(n) Then
                        SysIsFollowedBySep = True
                        Exit For
                    End If
                Next
            Case clsSystems.menuType.Tut
                For n = 0 To mintSepPosTut.Length - 1
                    If vintISys = mintSepPosTut(n) Then
                        SysIsFollowedBySep = True
                        Exit For
                    End If
                Next
        End Select

    End Function

    ''' <summary>
    ''' Removes one index for each earlier separator it has passed and tests for equality on the
    ''' way: for 7, passing 3 leaves 6, which matches the second entry.
    ''' </summary>
    Friend Shared Function ListIndexIsSep(veintSysType As clsSystems.menuType, vintILI As Integer) As Boolean

        Dim n As Integer
        Dim intN As Integer

        ListIndexIsSep = False
        intN = vintILI
        Select Case veintSysType
            Case clsSystems.menuType.Learn
                For n = 0 To mintSepPosLearn.Length - 1
                    If intN = mintSepPosLearn(n) Then
                        ListIndexIsSep = True
                        Exit For
                    ElseIf intN > mintSepPosLearn(n) Then
                        intN = intN - 1
                    End If
                Next
            Case clsSystems.menuType.Tut
                For n = 0 To mintSepPosTut.Length - 1
                    If intN = mintSepPosTut(n) Then
                        ListIndexIsSep = True
                        Exit For
                    ElseIf intN > mintSepPosTut(n) Then
                        intN = intN - 1
                    End If
                Next
        End Select

    End Function

    ''' <summary>
    ''' Removes earlier separators and adds 1 to get a one-based system number: 12 becomes 11, 10, 9
    ''' and returns 10. A separator index gives the system after it, so 3 returns 4.
    ''' </summary>
    Friend Shared Function SysOfListIndex(veintType As clsSystems.menuType, vintILI As Integer) As Integer

        Dim n As Integer
        Dim intN As Integer

        intN = vintILI
        Select Case veintType
            Case clsSystems.menuType.Learn
                For n = 0 To mintSepPosLearn.Length - 1
                    If intN > mintSepPosLearn(n) Then
                        intN = intN - 1
                    End If
                Next
            Case clsSystems.menuType.Tut
                For n = 0 To mintSepPosTut.Length - 1
                    If intN > mintSepPosTut(n) Then
                        intN = intN - 1
                    End If
                Next
        End Select
        Return intN + 1

    End Function

    ''' <summary>
    ''' Inverse of SysOfListIndex: zero-based position plus one for each separator before the
    ''' system, so system 4 gives 4 and system 10 gives 12.
    ''' </summary>
    Friend Shared Function ListIndexOfSys(veintSysType As clsSystems.menuType, vintISys As Integer) As Integer

        Dim n As Integer

        ListIndexOfSys = vintISys - 1
        Select Case veintSysType
            Case clsSystems.menuType.Learn
                For n = 0 To mintSepPosLearn.Length - 1
                    If vintISys > mintSepPosLearn(n) Then
                        ListIndexOfSys = ListIndexOfSys + 1
                    End If
                Next
            Case clsSystems.menuType.Tut
                For n = 0 To mintSepPosTut.Length - 1
                    If vintISys > mintSepPosTut(n) Then
                        ListIndexOfSys = ListIndexOfSys + 1
                    End If
                Next
        End Select

    End Function

End Class
