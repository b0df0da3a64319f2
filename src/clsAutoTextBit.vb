''' <summary>
''' Trims spaces and no-break spaces (ChrW(160)) from both ends of a 1-based selection in a clsRTF's
''' text. It then copies the trimmed text and its matching mstrSty slice, and records what borders
''' the bit on each side: a space, the edge of the text, or a bracket. IsWholeWord tests these
''' border flags. EndOfPreviousBit and StartOfNextBit turn the flags into the last position before
''' the bit and the first position after it, skipping one separating space.
''' </summary>
Friend Class clsAutoTextBit

    Friend mintStart As Integer
    Friend mintEnd As Integer
    Friend mintLength As Integer
    Friend mstrText As String
    Friend mstrSty As String

    Friend mblnHasSpaceLeft As Boolean
    Friend mblnHasSpaceRight As Boolean
    Friend mblnHasBrackLeft As Boolean
    Friend mblnHasBrackRight As Boolean

    Friend Sub New(ByVal vRTF As clsRTF, ByVal vintSelStart As Integer, ByVal vintSelLength As Integer)

        Dim intSelEnd As Integer
        Dim strChar As Char

        ' Leading spaces move the start right and shorten the length; e.g. selecting " cd" at 3 in
        ' "ab cd" becomes "cd" at 4 with length 2.
        While vRTF.mstrText.Length >= vintSelStart And vintSelLength > 0
            strChar = vRTF.mstrText.Chars(vintSelStart - 1)
            If strChar <> " " AndAlso strChar <> ChrW(160) Then
                Exit While
            End If
            vintSelStart += 1
            vintSelLength -= 1
        End While

        While vRTF.mstrText.Length >= vintSelStart + vintSelLength - 1 And vintSelLength > 0
            strChar = vRTF.mstrText.Chars(vintSelStart + vintSelLength - 2)
            If strChar <> " " AndAlso strChar <> ChrW(160) Then
                Exit While
            End If
            vintSelLength -= 1
        End While

        intSelEnd = vintSelStart + vintSelLength - 1

        Me.mintStart = vintSelStart
        Me.mintLength = vintSelLength
        Me.mintEnd = intSelEnd

        Me.mstrText = Mid(vRTF.mstrText, vintSelStart, vintSelLength)
        Me.mstrSty = Mid(vRTF.mstrSty, vintSelStart, vintSelLength)

        Me.mblnHasSpaceLeft = False
        Me.mblnHasBrackLeft = False
        ' The start of the text counts as a space, so a bit at position 1 has a left boundary, and
        ' its EndOfPreviousBit is -1.
        If vintSelStart <= 1 Then
            Me.mblnHasSpaceLeft = True
        Else
            Select Case vRTF.mstrText.Chars(vintSelStart - 2)
                Case " ", ChrW(160)
                    Me.mblnHasSpaceLeft = True
                Case "(", "["
                    Me.mblnHasBrackLeft = True
            End Select
        End If

        Me.mblnHasSpaceRight = False
        Me.mblnHasBrackRight = False
        If intSelEnd >= vRTF.mstrText.Length Then
            Me.mblnHasSpaceRight = True
        Else
            Select Case vRTF.mstrText.Chars(intSelEnd)
                Case " ", ChrW(160)
                    Me.mblnHasSpaceRight = True
                Case ")", "]"
                    Me.mblnHasBrackRight = True
            End Select
        End If

    End Sub

    Friend Function IsWholeWord(Optional ByVal vblnAllowBracks As Boolean = False) As Boolean


        ' A bit whose text ends in an apostrophe needs only a left boundary; any other bit needs
        ' one on both sides, and vblnAllowBracks lets a bracket stand in for a space.
        Select Case Right(Me.mstrText, 1)
            Case "'"
                If vblnAllowBracks Then
                    Return Me.mblnHasBrackLeft Or Me.mblnHasSpaceLeft
                Else
                    Return Me.mblnHasSpaceLeft
                End If
            Case Else
                If vblnAllowBracks Then
                    Return (Me.mblnHasSpaceLeft Or Me.mblnHasBrackLeft) And (Me.mblnHasSpaceRight Or Me.mblnHasBrackRight)
                Else
                    Return Me.mblnHasSpaceLeft And Me.mblnHasSpaceRight
                End If
        End Select

    End Function

    Friend ReadOnly Property EndOfPreviousBit() As Integer

        Get
            ' With a space on the left, the previous text ends two positions back; e.g. "cd" at 4
            ' in "ab cd" gives 2, the "b".
            If Me.mblnHasSpaceLeft Then
                Return Me.mintStart - 2
            Else
                Return Me.mintStart - 1
            End If
        End Get

    End Property

    Friend ReadOnly Property StartOfNextBit() As Integer

        Get
            ' Mirrors EndOfPreviousBit; e.g. "ab" at 1 in "ab cd" ends at 2 with a space on its
            ' right, giving 4, the "c".
            If Me.mblnHasSpaceRight Then
                Return Me.mintEnd + 2
            Else
                Return Me.mintEnd + 1
            End If
        End Get

    End Property

End Class
