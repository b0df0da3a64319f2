''' <summary>
''' Records, for each of two languages, which kinds of markup occur in texts, as eight flags per
''' language that Calc only sets and Reset clears. Calc splits each text at its first [phr] tag.
''' Flags 0 and 2 mark [lin] before and after that point, and flags 1 and 3 mark [lin.f] or [gap].
''' Flags 4 to 7 are the media counterparts, set through RefersToMedCollAud or by a gstrSfMed(0)
''' marker after such a tag. SelectIndex folds both languages' flag into one number, the Disallow
''' methods clear one side's [lin] flags, and ToStringV serializes all eight.
''' </summary>
Friend Class clsTrainCont
    Private mblnTrainCont(0 To 1, 0 To 7) As Boolean
    ''' <summary>
    ''' Set by language number 1 or 2 through the default property. It makes the plain [lin] and
    ''' [lin.f] checks also set the matching media flag.
    ''' </summary>
    Private mblnRefersToMedCollAud(0 To 1) As Boolean

    Friend Sub Reset()
        Dim shoI As Short
        For shoI = 0 To 7
            mblnTrainCont(0, shoI) = False
            mblnTrainCont(1, shoI) = False
        Next shoI
        mblnRefersToMedCollAud(0) = False
        mblnRefersToMedCollAud(1) = False
    End Sub

    Default Friend WriteOnly Property RefersToMedCollAud(ByVal vintLang As Integer) As Boolean
        Set(ByVal Value As Boolean)
            mblnRefersToMedCollAud(vintLang - 1) = Value
        End Set
    End Property

    Friend Sub Calc(ByVal vstrTextLang1 As String, ByVal vstrTextLang2 As String)
        Dim intLang As Integer
        Dim intIMed As Integer
        Dim intIMed1 As Integer
        Dim strText As String
        Dim intIPhr As Integer
        Dim intILin As Integer
        Dim intIGap As Integer

        strText = ""
        For intLang = 0 To 1
            Select Case intLang
                Case 0
                    strText = vstrTextLang1
                Case 1
                    strText = vstrTextLang2
            End Select
            ' Without [phr] the split is one past the end, so the whole text counts as before it,
            ' and searches that start there find nothing.
            intIPhr = InStr(strText, "[phr]")
            If intIPhr = 0 Then
                intIPhr = Len(strText) + 1
            End If
            ' Each flag is only re-examined while still false, so results accumulate over repeated
            ' Calc calls until Reset.
            If Not mblnTrainCont(intLang, 0) Then
                intILin = InStr(strText, "[lin]")
                If intILin > 0 And intILin < intIPhr Then
                    mblnTrainCont(intLang, 0) = True
                    If mblnRefersToMedCollAud(intLang) Then
                        mblnTrainCont(intLang, 4) = True
                    End If
                End If
            End If
            If Not mblnTrainCont(intLang, 1) Then
                intILin = InStr(strText, "[lin.f]")
                If intILin > 0 And intILin < intIPhr Then
                    mblnTrainCont(intLang, 1) = True
                    If mblnRefersToMedCollAud(intLang) Then
                        mblnTrainCont(intLang, 5) = True
                    End If
                End If
                intIGap = InStr(strText, "[gap]")
                If intIGap > 0 And intIGap < intIPhr Then
                    mblnTrainCont(intLang, 1) = True
                End If
            End If
            If Not mblnTrainCont(intLang, 2) Then
                If InStr(intIPhr, strText, "[lin]") > 0 Then
                    mblnTrainCont(intLang, 2) = True
                    If mblnRefersToMedCollAud(intLang) Then
                        mblnTrainCont(intLang, 6) = True
                    End If
                End If
            End If
            If Not mblnTrainCont(intLang, 3) Then
                If InStr(intIPhr, strText, "[lin.f]") > 0 Then
                    mblnTrainCont(intLang, 3) = True
                    If mblnRefersToMedCollAud(intLang) Then
                        mblnTrainCont(intLang, 7) = True
                    End If
                End If
                If InStr(intIPhr, strText, "[gap]") > 0 Then
                    mblnTrainCont(intLang, 3) = True
                End If
            End If
            If Not mblnTrainCont(intLang, 4) Or Not mblnTrainCont(intLang, 5) Then
                intIMed = InStr(strText, gstrSfMed(0))
                Do While intIMed > 0 And intIMed < intIPhr
                    ' Looks back for the nearest tag starting with [lin, which covers both [lin]
                    ' and [lin.f]; the exact match then picks the flag.
                    intIMed1 = InStrRev(strText, "[lin", intIMed)
                    If intIMed1 > 0 Then
                        If StrContainsAt(strText, intIMed1, "[lin.f]", True, 0) Then
                            mblnTrainCont(intLang, 5) = True
                        End If
                        If StrContainsAt(strText, intIMed1, "[lin]", True, 0) Then
                            ' A marker counts as inside a gap when the last [gap] before it comes
                            ' after the last [/gap]; e.g. '[gap] marker' counts, while '[gap]
                            ' [/gap] marker' does not.
                            If InStrRev(strText, "[gap]", intIMed) > InStrRev(strText, "[/gap]", intIMed) Then
                                mblnTrainCont(intLang, 5) = True
                            Else
                                mblnTrainCont(intLang, 4) = True
                            End If
                        End If
                    End If
                    intIMed = InStr(intIMed + Len(gstrSfMed(0)), strText, gstrSfMed(0))
                Loop
            End If
            If Not mblnTrainCont(intLang, 6) Or Not mblnTrainCont(intLang, 7) Then
                ' Starts at [phr], so only markers in the phrase part are examined.
                intIMed = InStr(intIPhr, strText, gstrSfMed(0))
                Do While intIMed > 0
                    intIMed1 = InStrRev(strText, "[lin", intIMed)
                    If intIMed1 > 0 Then
                        If StrContainsAt(strText, intIMed1, "[lin.f]", True, 0) Then
                            mblnTrainCont(intLang, 7) = True
                        End If
                        If StrContainsAt(strText, intIMed1, "[lin]", True, 0) Then
                            If InStrRev(strText, "[gap]", intIMed) > InStrRev(strText, "[/gap]", intIMed) Then
                                mblnTrainCont(intLang, 7) = True
                            Else
                                mblnTrainCont(intLang, 6) = True
                            End If
                        End If
                    End If
                    intIMed = InStr(intIMed + Len(gstrSfMed(0)), strText, gstrSfMed(0))
                Loop
            End If
        Next intLang

    End Sub

    Friend Function SelectIndex(ByVal vshoITrainCont As Short) As Short
        Dim shoIndex As Short

        ' Yields 0 for neither language, 1 for only the first, 2 for only the second and 3 for
        ' both.
        shoIndex = CShort( _
                   IIfSho(mblnTrainCont(0, vshoITrainCont), 1, 0) _
                 + IIfSho(mblnTrainCont(1, vshoITrainCont), 2, 0))
        Return (shoIndex)

    End Function

    Friend Sub Disallow1To2()

        ' Only the first language's plain [lin] flags are cleared; its media flags 4 and 6 keep
        ' their values.
        mblnTrainCont(0, 0) = False
        mblnTrainCont(0, 2) = False

    End Sub

    Friend Sub Disallow2To1()

        ' Same as Disallow1To2, for the second language.
        mblnTrainCont(1, 0) = False
        mblnTrainCont(1, 2) = False

    End Sub

    Friend Function ToStringV() As String
        Dim shoITC As Short
        Dim strB As System.Text.StringBuilder
        strB = New System.Text.StringBuilder(8)
        For shoITC = 0 To 7
            ' Appends one value per flag column 0 to 7 with no separator, so each position's
            ' meaning is fixed by column order.
            strB.Append(DataStr(SelectIndex(shoITC)))
        Next shoITC
        Return strB.ToString
    End Function
End Class
