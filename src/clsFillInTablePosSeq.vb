' Computes mintVLinOfIndex, the order in which an entry's fill-in lines are shown: slot i holds
' the zero-based line index shown i-th. The order defaults to the identity and changes only for
' vertical table orientation. In that case each line's separator text is scanned for "[par]" and
' "[tab]" markers to build a clsFillInTablePos per line. The smallest position is found first,
' then each next slot takes the smallest position that the previous one strictly precedes. If that
' chain breaks, the identity order is restored.
Option Strict On
Option Explicit On
Option Infer Off

Friend Class clsFillInTablePosSeq

    ''' <summary>
    ''' Stays unallocated when the entry has no lines, because the constructor exits before the
    ''' ReDim.
    ''' </summary>
    Friend mintVLinOfIndex() As Integer


    Friend Sub New(ByVal vVEntry As clsVEntry, ByVal vVF As clsVF)

        ' *** Determine display sequence of fill-ins.

        Dim blnError As Boolean
        Dim blnRowFound As Boolean
        Dim intLastColofPar As Integer
        Dim intCol As Integer
        Dim intRow As Integer
        Dim intIVLin As Integer
        Dim intIWrd As Integer
        Dim intNVLin As Integer
        Dim strSep() As String
        Dim intIDel As Integer
        Dim intP As Integer
        Dim strSepText As String
        Dim strSepPart As String

        intNVLin = vVEntry.mintNVLin
        If intNVLin = 0 Then
            Exit Sub
        End If

        ReDim mintVLinOfIndex(0 To intNVLin - 1)

        ' Initialize with defaults in all cases.

        Dim vintFillInIndex As Integer
        Dim vFillInTablePos As clsFillInTablePos
        Dim vFillInTablePosOfFillIn() As clsFillInTablePos
        Dim vFillInTablePosMin As clsFillInTablePos
        Dim vintFillInIndex2 As Integer
        Dim vParColNew As clsFillInTablePos

        For vintFillInIndex = 0 To intNVLin - 1
            mintVLinOfIndex(vintFillInIndex) = vintFillInIndex
        Next

        ' Without vertical orientation the identity order set above is the result.
        If Not vVF.mblnTableOrientationVertical Then
            Exit Sub
        End If

        ' ********************************************************
        ' * Determine order of fill-ins in vertical table format.
        ' ********************************************************

        ' Determine table position of fill-ins.

        strSep = New String() {"[par]", "[tab]"}

        ReDim vFillInTablePosOfFillIn(0 To intNVLin - 1)
        ' Columns start at 1 and grow with each "[par]"; rows count "[tab]" markers since the last
        ' "[par]".
        intRow = 0
        intCol = 1
        intLastColofPar = 0
        blnRowFound = False

        For intIVLin = 0 To vVEntry.mintNVLin - 1
            With vVEntry.mVLin(intIVLin)
                strSepText = .mstrSepText
                intP = 1
                Do
                    ' The loop ends when no separator is returned; intP then moves past the
                    ' separator found at intIDel.
                    strSepPart = FirstInstr(intP, strSepText, strSep, intIDel)
                    If String.IsNullOrEmpty(strSepPart) Then
                        Exit Do
                    End If
                    Select Case strSepPart
                        Case "[par]"
                            ' A "[par]" reached with no "[tab]" since the previous one ends the
                            ' current row group.
                            If intRow = 0 Then blnRowFound = False
                            intCol = intCol + 1
                            intRow = 0
                        Case "[tab]"
                            intRow = intRow + 1
                        Case Else
                            UnexpectedCase("")
                    End Select
                    intP = intIDel + strSepPart.Length
                Loop

                ' Each change from no row to a row starts a new group number. For example, the
                ' first line containing "[tab]" sets intLastColofPar to 1.
                If blnRowFound Then
                    If intRow = 0 Then blnRowFound = False
                ElseIf intRow > 0 Then
                    blnRowFound = True
                    intLastColofPar = intLastColofPar + 1
                End If

                ' Lines at or past mintNWrd get column 0, so they have no table and are ordered
                ' only by number.
                If intIVLin < vVEntry.mintNWrd Then
                    ' Arguments go to (number, column, paragraph, table) in this order: intRow is
                    ' stored as column, intCol as paragraph and the group as table. A row of 0 or
                    ' no group yields table 0.
                    vFillInTablePosOfFillIn(intIVLin) = _
                        New clsFillInTablePos(intIVLin + 1, _
                        intRow, intCol, IIfInt(blnRowFound, intLastColofPar, 0))
                Else
                    vFillInTablePosOfFillIn(intIVLin) = _
                        New clsFillInTablePos(intIVLin + 1, 0, intCol, 0)
                End If
            End With
        Next


        vFillInTablePos = Nothing
        ' Compute FillInTablePosMin.
        For vintFillInIndex = 0 To intNVLin - 1
            With vFillInTablePosOfFillIn(vintFillInIndex)
                If vFillInTablePos Is Nothing OrElse _
                        .PrecedesVertically(vFillInTablePos) = TriState.True Then
                    vFillInTablePos = vFillInTablePosOfFillIn(vintFillInIndex)
                End If
            End With
        Next
        vParColNew = Nothing

        blnError = False
        vFillInTablePosMin = vFillInTablePos
        ' Selection pass: each slot records the current position, then searches every position for
        ' the smallest one that the current position strictly precedes.
        For intIWrd = 0 To intNVLin - 1

            If vFillInTablePosMin Is Nothing Then
                blnError = True
                UnexpectedCase("")
                Exit For
            End If

            ' Acquire result fill-in number.
            mintVLinOfIndex(intIWrd) = vFillInTablePosMin.mintIFillIn - 1
            vParColNew = Nothing

            ' Compare to fill-ins.
            For vintFillInIndex2 = 0 To intNVLin - 1
                With vFillInTablePosOfFillIn(vintFillInIndex2)
                    If vFillInTablePosMin.PrecedesVertically(vFillInTablePosOfFillIn(vintFillInIndex2)) = _
                            TriState.True Then

                        If vParColNew Is Nothing OrElse _
                                .PrecedesVertically(vParColNew) = TriState.True Then
                            vParColNew = vFillInTablePosOfFillIn(vintFillInIndex2)
                        End If

                    End If
                End With
            Next

            ' If nothing follows, for example because two positions compare as UseDefault, this
            ' becomes Nothing and the next pass sets the error flag.
            vFillInTablePosMin = vParColNew
        Next
        ' A broken chain discards the partial ordering rather than leaving unfilled slots.
        If blnError Then
            For vintFillInIndex = 0 To intNVLin - 1
                mintVLinOfIndex(vintFillInIndex) = vintFillInIndex
            Next
        End If

    End Sub


End Class
