''' <summary>
''' Holds clsAutoTextBit spans in mBit, 1-based and sorted by start with no two overlapping, and
''' rebuilds text with any chosen subset of them left out. Spans are added with AddBit. CounterReset
''' then sizes mblnUseBit to the current count, so it must follow the last AddBit. CounterIncrement
''' steps mblnUseBit through every combination of kept and dropped spans. For each combination,
''' CounterToRTF copies the old clsRTF into a new one, keeping the text between spans and the kept
''' spans, and uses the Preceded/Followed helpers to decide where a joining space goes.
''' </summary>
Friend Class clsAutoTextBits

    Friend mBit() As clsAutoTextBit
    Friend mblnUseBit() As Boolean

    Friend mintNBit As Integer
    Friend mintMBit As Integer

    Friend Sub Clear()
        mintNBit = 0
    End Sub

    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNBit
        End Get
    End Property

    Private Sub ReDimBit(ByVal vintNewDim As Integer)
        If vintNewDim > mintMBit Then
            ReDim Preserve mBit(vintNewDim)
            mintMBit = vintNewDim
        End If
    End Sub

    Private Sub RemoveBit(ByVal vintIBit As Integer)

        If vintIBit < mintNBit Then
            For i As Integer = vintIBit To mintNBit - 1
                mBit(i) = mBit(i + 1)
            Next
        End If
        mBit(mintNBit) = Nothing
        mintNBit -= 1

    End Sub

    Private Sub InsertBit(ByVal vNewBit As clsAutoTextBit, ByVal vintInsertAt As Integer)

        ' MinMaxInt gets 1 and mintNBit + 1 as bounds; capacity grows one slot at a time, which
        ' gives the top-down shift below its free slot at mintNBit + 1.
        vintInsertAt = MinMaxInt(vintInsertAt, 1, mintNBit + 1)

        If mintNBit + 1 > mintMBit Then
            ReDimBit(mintNBit + 1)
        End If

        If vintInsertAt <= mintNBit Then
            For i As Integer = mintNBit To vintInsertAt Step -1
                mBit(i + 1) = mBit(i)
            Next i
        End If

        mintNBit += 1
        mBit(vintInsertAt) = vNewBit
    End Sub

    Friend Sub AddBit(ByVal vNewBit As clsAutoTextBit)

        Dim blnOverlapping As Boolean
        Dim blnInserted As Boolean
        Dim i As Integer
        Dim BitI As clsAutoTextBit

        ' A new bit that lies inside an existing one or overlaps one of its ends is dropped: with
        ' a bit at 5..9, a new bit at 6..8, 3..6 or 8..12 is ignored, while 3..12 or 5..12 passes.
        blnOverlapping = False
        For i = 1 To mintNBit
            BitI = mBit(i)
            If vNewBit.mintStart >= BitI.mintStart And vNewBit.mintEnd <= BitI.mintEnd Then
                blnOverlapping = True
                Exit For
            ElseIf vNewBit.mintStart > BitI.mintStart And vNewBit.mintStart <= BitI.mintEnd Then
                blnOverlapping = True
                Exit For
            ElseIf vNewBit.mintEnd >= BitI.mintStart And vNewBit.mintEnd < BitI.mintEnd Then
                blnOverlapping = True
                Exit For
            End If
        Next i
        If blnOverlapping Then
            Exit Sub
        End If

        ' Existing bits covered by the new one are removed so the wider span replaces them; i only
        ' advances when nothing was removed, because RemoveBit shifts the next bit into slot i.
        i = 1
        While i <= mintNBit
            If vNewBit.mintStart <= mBit(i).mintStart And vNewBit.mintEnd >= mBit(i).mintEnd Then
                RemoveBit(i)
            Else
                i += 1
            End If
        End While

        blnInserted = False
        If mintNBit > 0 Then
            For i = 1 To mintNBit
                If mBit(i).mintStart > vNewBit.mintStart Then
                    InsertBit(vNewBit, i)
                    blnInserted = True
                    Exit For
                End If
            Next i
        End If

        If Not blnInserted Then
            InsertBit(vNewBit, mintNBit + 1)
            blnInserted = True
        End If

    End Sub

    Friend Sub CounterReset()

        Dim i As Integer

        ' Index 0 is never used; entries 1..mintNBit start False, so the first combination drops
        ' every bit.
        ReDim mblnUseBit(mintNBit)

        If mintNBit = 0 Then
            Exit Sub
        End If

        For i = 1 To mintNBit
            mblnUseBit(i) = False
        Next

    End Sub

    Friend Function CounterLast() As Boolean

        Dim blnCounterLast As Boolean = True
        Dim i As Integer

        If mintNBit > 0 Then
            For i = 1 To mintNBit
                If Not mblnUseBit(i) Then
                    blnCounterLast = False
                    Exit For
                End If
            Next
        End If
        Return blnCounterLast
    End Function


    Friend Function CounterIncrement(ByVal vblnTrueIfAllIsTrue As Boolean) As Boolean

        Dim i As Integer

        If mintNBit = 0 Then
            Return True
        End If

        ' Adds one to mblnUseBit read as a binary number whose lowest digit is index 1: leading
        ' True entries become False and the first False becomes True, so T,T,F becomes F,F,T.
        i = 1
        While i <= mintNBit
            If mblnUseBit(i) Then
                mblnUseBit(i) = False
                i += 1
            Else
                mblnUseBit(i) = True
                Exit While
            End If
        End While

        ' With vblnTrueIfAllIsTrue, the result says whether the all-True combination has just been
        ' reached; otherwise it says whether the counter wrapped from all True to all False, which
        ' leaves i at mintNBit + 1.
        If vblnTrueIfAllIsTrue Then
            CounterIncrement = True
            For i = 1 To mintNBit
                If Not mblnUseBit(i) Then
                    CounterIncrement = False
                    Exit For
                End If
            Next
        Else
            Return (i > mintNBit)
        End If

    End Function

    ''' <summary>
    ''' Walks right from bit vintBit across adjacent dropped bits. A space on the right of a bit, or
    ''' on the left of a later bit, gives True. Text between bits, a kept bit, or a dropped bit
    ''' beside a bracket gives False. The end of the text counts as a space.
    ''' </summary>
    Private Function BitIsFollowedBySpace(ByVal vintBit As Integer) As Boolean
        Dim clsBit As clsAutoTextBit

        Do
            clsBit = mBit(vintBit)

            If clsBit.mblnHasSpaceRight Then
                Return True
            End If

            If vintBit < mintNBit AndAlso clsBit.StartOfNextBit <= mBit(vintBit + 1).EndOfPreviousBit Then
                Return False
            End If

            vintBit += 1

            If vintBit <= mintNBit Then
                clsBit = mBit(vintBit)


                If Not mblnUseBit(vintBit) And (clsBit.mblnHasBrackLeft Or clsBit.mblnHasBrackRight) Then
                    Return False
                End If

                If clsBit.mblnHasSpaceLeft Then
                    Return True
                End If

                If mblnUseBit(vintBit) Then
                    Return False
                End If

            End If

        Loop While vintBit <= mintNBit

        Return False

    End Function

    ''' <summary>
    ''' Mirror image of BitIsFollowedBySpace, walking left; CounterToRTF uses it to decide whether a
    ''' kept bit is appended with a space before it.
    ''' </summary>
    Private Function BitIsPrecededBySpace(ByVal vintBit As Integer) As Boolean

        Dim clsBit As clsAutoTextBit

        Do
            clsBit = mBit(vintBit)

            If clsBit.mblnHasSpaceLeft Then
                Return True
            End If

            If vintBit > 1 AndAlso clsBit.EndOfPreviousBit >= mBit(vintBit - 1).StartOfNextBit Then
                Return False
            End If

            vintBit -= 1

            If vintBit >= 1 Then
                clsBit = mBit(vintBit)

                If Not mblnUseBit(vintBit) And (clsBit.mblnHasBrackLeft Or clsBit.mblnHasBrackRight) Then
                    Return False
                End If

                If clsBit.mblnHasSpaceRight Then
                    Return True
                End If

                If mblnUseBit(vintBit) Then
                    Return False
                End If

            End If

        Loop While vintBit > 0

        Return False
    End Function

    ''' <summary>
    ''' Like TextIsPrecededBySpace, but starts at the bit after vintBit and walks right.
    ''' </summary>
    Private Function TextIsFollowedBySpace(ByVal vintBit As Integer) As Boolean
        Dim clsBit As clsAutoTextBit

        Do While vintBit < mintNBit
            vintBit += 1
            clsBit = mBit(vintBit)

            If Not mblnUseBit(vintBit) And (clsBit.mblnHasBrackLeft Or clsBit.mblnHasBrackRight) Then
                Return False
            End If

            If clsBit.mblnHasSpaceLeft Then
                Return True
            End If

            If mblnUseBit(vintBit) Then
                Return False
            End If

            If clsBit.mblnHasSpaceRight Then
                Return True
            End If

            If vintBit < mintNBit AndAlso clsBit.StartOfNextBit <= mBit(vintBit + 1).EndOfPreviousBit Then
                Return False
            End If
        Loop

        Return False
    End Function

    ''' <summary>
    ''' Decides whether the text after bit vintBit needs a space before it. Walking left from that
    ''' bit over dropped bits, a space on a bit's right, or else on its left, gives True. A kept
    ''' bit, a dropped bracketed bit, or text between two bits gives False.
    ''' </summary>
    Private Function TextIsPrecededBySpace(ByVal vintBit As Integer) As Boolean
        Dim clsBit As clsAutoTextBit

        Do While vintBit > 0
            clsBit = mBit(vintBit)
            If Not mblnUseBit(vintBit) And (clsBit.mblnHasBrackLeft Or clsBit.mblnHasBrackRight) Then
                Return False
            End If

            If clsBit.mblnHasSpaceRight Then
                Return True
            End If

            If mblnUseBit(vintBit) Then
                Return False
            End If

            If clsBit.mblnHasSpaceLeft Then
                Return True
            End If

            If vintBit > 1 AndAlso clsBit.EndOfPreviousBit >= mBit(vintBit - 1).StartOfNextBit Then
                Return False
            End If


            vintBit -= 1
        Loop

        Return False
    End Function

    Friend Sub CounterToRTF(ByVal vRTFOld As clsRTF, ByVal vRTFNew As clsRTF, ByVal vblnMayHaveDeletedStylesInBracks As Boolean)

        Dim blnSpaceBefore As Boolean

        vRTFNew.Clear()

        If mintNBit = 0 Then
            If Not String.IsNullOrEmpty(vRTFOld.mstrText) Then
                vRTFNew.Append(vRTFOld, 1, vRTFOld.mstrText.Length, False, False)
            End If
            Exit Sub
        End If

        ' The text before the first bit is copied up to EndOfPreviousBit, which leaves out the
        ' space that separated it from the bit.
        If mBit(1).EndOfPreviousBit > 0 Then
            vRTFNew.Append(vRTFOld, 1, mBit(1).EndOfPreviousBit, False, False)
        End If

        With Me
            For j As Integer = 1 To mintNBit
                If mblnUseBit(j) Then
                    ' No space is requested while vRTFNew is still empty, so the result never
                    ' starts with one.
                    blnSpaceBefore = (.BitIsPrecededBySpace(j) And Not String.IsNullOrEmpty(vRTFNew.mstrText))
                    vRTFNew.Append(vRTFOld, .mBit(j).mintStart, .mBit(j).mintLength, blnSpaceBefore, False)
                End If

                ' The text after each bit runs from its StartOfNextBit to the next bit's
                ' EndOfPreviousBit, or to the end after the last bit. E.g. in "a b c" with the bit
                ' "b" at 3, the prefix is 1..1 "a" and the tail is 5..5 "c". With "b" dropped,
                ' TextIsPrecededBySpace finds the space right of "b", so "c" is appended with
                ' blnSpaceBefore True.
                Dim intBreakAt As Integer
                If j < mintNBit Then
                    intBreakAt = .mBit(j + 1).EndOfPreviousBit
                Else
                    intBreakAt = vRTFOld.mstrText.Length
                End If
                If .mBit(j).StartOfNextBit <= intBreakAt Then
                    blnSpaceBefore = (.TextIsPrecededBySpace(j) And Not String.IsNullOrEmpty(vRTFNew.mstrText))
                    vRTFNew.Append(vRTFOld, .mBit(j).StartOfNextBit, intBreakAt - .mBit(j).StartOfNextBit + 1, blnSpaceBefore, False)
                End If
            Next j


            ' Dropping bits can leave an empty pair of brackets. Such pairs are removed together
            ' with one neighbouring space, but only when the old text had no such pair of its own.
            If vblnMayHaveDeletedStylesInBracks Then

                If InStr(vRTFOld.mstrText, "()") = 0 Then
                    vRTFNew.RemovePrefix("() ", True)
                    vRTFNew.RemoveSuffix(" ()", True)
                    vRTFNew.Replace(" () ", " ")
                End If

                If InStr(vRTFOld.mstrText, "[]") = 0 Then
                    vRTFNew.RemovePrefix("[] ", True)
                    vRTFNew.RemoveSuffix(" []", True)
                    vRTFNew.Replace(" [] ", " ")
                End If
            End If

        End With
    End Sub

End Class
