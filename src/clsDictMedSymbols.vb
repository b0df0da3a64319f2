''' <summary>
''' Collects the media links of a displayed dictionary article, each with its character range in a
''' RichTextBox, and plays the audio for a clicked position or for the first link. Entries live in a
''' 1-based array whose slot 0 stays Nothing. The array grows with ten spare slots, and Clear only
''' resets the count so that Add reuses the existing objects through SetAll. The expected order is
''' Clear, then Add while the text is built, then RestrictPosMax once the box holds its text, and
''' then PlayFirst or PlaySelection.
''' </summary>
Friend Class clsDictMedSymbols
    Friend mMedSymbol() As clsDictMedSymbol
    Private mintNMedSymbol As Integer
    Private mintMMedSymbol As Integer

    Friend Sub Clear()
        mintNMedSymbol = 0
    End Sub
    Friend Sub Add(ByVal veintMedType As genuMT, _
                                ByVal vstrRef As String, _
                                ByVal vintPosMinRTF As Integer, _
                                ByVal vintPosMaxRTF As Integer)
        mintNMedSymbol = mintNMedSymbol + 1
        ' Growth example: the first Add on an empty list redimensions the array to 11 and creates
        ' objects 1 to 11, so the next ten Adds need no reallocation.
        If mintNMedSymbol > mintMMedSymbol Then
            ReDimDictMedSymbol(mintNMedSymbol + 10)
        End If
        mMedSymbol(mintNMedSymbol).SetAll(veintMedType, vstrRef, _
                            vintPosMinRTF, vintPosMaxRTF)
    End Sub
    Private Sub ReDimDictMedSymbol(ByVal vintNewDim As Integer)
        Dim i As Integer
        If vintNewDim > mintMMedSymbol Then
            ReDim Preserve mMedSymbol(vintNewDim)
            For i = mintMMedSymbol + 1 To vintNewDim
                mMedSymbol(i) = New clsDictMedSymbol
            Next
            mintMMedSymbol = vintNewDim
        End If
    End Sub
    Friend ReadOnly Property Count() As Integer
        Get
            Return mintNMedSymbol
        End Get
    End Property
    Friend Function PlayFirst(ByVal vOptionsOpt As clsOptionsOpt, _
                              ByVal vMediaSources As clsMediaSources, _
                              ByVal vstrTempPath As String) As Boolean
        ' Returns False, if it can not play
        If mintNMedSymbol > 0 Then
            frmDict.Refresh()
            mMedSymbol(1).Play(vOptionsOpt, vMediaSources, vstrTempPath)
            Return True
        End If
        Return False
    End Function
    Friend Sub PlaySelection(ByVal vOptionsOpt As clsOptionsOpt, _
                             ByVal vMediaSources As clsMediaSources, _
                             ByVal vintSelectionStart As Integer, _
                             ByVal vintSelectionLength As Integer, _
                             ByVal vstrTempPath As String)
        Dim i As Integer

        ' This only acts on a plain caret with no selection. The first link whose range contains
        ' the caret position plays, and later overlapping links are ignored.
        If mintNMedSymbol > 0 And vintSelectionLength = 0 Then
            For i = 1 To mintNMedSymbol
                ' finds the action for the selection start
                If mMedSymbol(i).mintPosMinRTF <= vintSelectionStart And _
                        mMedSymbol(i).mintPosMaxRTF > _
                        vintSelectionStart Then
                    mMedSymbol(i).Play(vOptionsOpt, vMediaSources, _
                            vstrTempPath)
                    Exit Sub
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Links whose end was left as 0 are treated as running to the end of the text. The loop walks
    ''' backwards and stops at the first link with a set end. For example, ends of 40, 0 and 0 with
    ''' 100 characters of text become 40, 100 and 100.
    ''' </summary>
    Friend Sub RestrictPosMax(ByVal rtf As RichTextBox)
        Dim i As Integer
        If mintNMedSymbol > 0 Then
            For i = mintNMedSymbol To 1 Step -1
                If mMedSymbol(i).mintPosMaxRTF > 0 Then
                    ' this is the first one with PosMax defined
                    Exit Sub
                End If
                mMedSymbol(i).mintPosMaxRTF = Len(rtf.Text)
            Next
        End If

    End Sub
End Class
