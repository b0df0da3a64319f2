'''
''' Definition of a Sequence of Audio Elements
''' that can be used to play or assemble a sound
'''
'''
''' There is one instance of this class in the trainer
''' form. With the combo boxes in the form, different
''' sequences can be selected per language (word/phrase).
'''
Friend Class clsSmartAudioSeqSystem

    Friend mSeqsWrd1 As clsSmartAudioSeqs
    Friend mSeqsWrd2 As clsSmartAudioSeqs
    Friend mSeqsPhr1 As clsSmartAudioSeqs
    Friend mSeqsPhr2 As clsSmartAudioSeqs

    Friend mstrLang1 As String = Ty("Sprache 1§05482§")
    Friend mstrLang2 As String = Ty("Sprache 2§05483§")


    '
    ' Constructor

    Friend Sub New(ByVal cboWrd1 As ComboBox, ByVal lstWrd1 As CheckedListBox, _
            ByVal cboWrd2 As ComboBox, ByVal lstWrd2 As CheckedListBox, _
            ByVal cboPhr1 As ComboBox, ByVal lstPhr1 As CheckedListBox, _
            ByVal cboPhr2 As ComboBox, ByVal lstPhr2 As CheckedListBox)

        ' One set for each combination of starting language and word or phrase.
        mSeqsWrd1 = New clsSmartAudioSeqs(Me, True, False, cboWrd1, lstWrd1)
        mSeqsWrd2 = New clsSmartAudioSeqs(Me, False, False, cboWrd2, lstWrd2)
        mSeqsPhr1 = New clsSmartAudioSeqs(Me, True, True, cboPhr1, lstPhr1)
        mSeqsPhr2 = New clsSmartAudioSeqs(Me, False, True, cboPhr2, lstPhr2)

    End Sub


    '
    ' Actual Language Names from current trainer

    Friend Sub SetLangNames(vstrLang1 As String, vstrLang2 As String)

        mstrLang1 = vstrLang1
        mstrLang2 = vstrLang2

        ' Refilling the combos makes the item texts, built by ToString from the language
        ' names, show the new names.
        mSeqsWrd1.FillCbo()
        mSeqsWrd2.FillCbo()
        mSeqsPhr1.FillCbo()
        mSeqsPhr2.FillCbo()

    End Sub


    '
    ' save

    Friend Sub Save(swr As IO.StreamWriter)

        Try

            ' The lines written here and by the four Save calls must stay in the order Load
            ' reads them: format number, count, then Wrd1, Wrd2, Phr1, Phr2.
            swr.WriteLine(DataStr(30000)) ' format version

            '
            ' For newer versions, the entire class should work without
            ' count entry. One flag should be added here instead indicating
            ' whether the class was used at all.

            swr.WriteLine(DataStr(40050)) ' no of entries

            mSeqsWrd1.Save(swr)
            mSeqsWrd2.Save(swr)
            mSeqsPhr1.Save(swr)
            mSeqsPhr2.Save(swr)


        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex)
        End Try

    End Sub


    '
    ' load

    Friend Sub Load(veintVersion As genuVersion, srd As IO.StreamReader)

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase()

            Case Else

                Try

                    Dim lngFormat As Integer = DataInt(srd.ReadLine)
                    Dim intN As Integer = DataInt(srd.ReadLine)
                    ' A format number above 40050 is reported, and all four sets revert to
                    ' their defaults instead of being read.
                    If lngFormat > 40050 Then
                        VersionError("", lngFormat)
                        Call SetPrefs()
                        Exit Sub
                    End If

                    mSeqsWrd1.Load(veintVersion, srd)
                    mSeqsWrd2.Load(veintVersion, srd)
                    mSeqsPhr1.Load(veintVersion, srd)
                    mSeqsPhr2.Load(veintVersion, srd)

                Catch ex As Exception
                    ' Any read failure replaces all four sets with their default sequences, so
                    ' sets already read are not kept.
                    SetPrefs()
                End Try

        End Select

    End Sub


    '
    ' SetPrefs

    Friend Sub SetPrefs()

        mSeqsWrd1.SetPrefs()
        mSeqsWrd2.SetPrefs()
        mSeqsPhr1.SetPrefs()
        mSeqsPhr2.SetPrefs()
        mSeqsWrd1.FillCbo()
        mSeqsWrd2.FillCbo()
        mSeqsPhr1.FillCbo()
        mSeqsPhr2.FillCbo()

    End Sub


End Class ' clsSmartAudioSeqSystem


''' 
''' Definition of the Sequences of Audio Elements
''' per language, word or phrase
''' 
''' There will be four instances of this class
''' for Wrd1,Wrd2,Phr1,Phr2 
''' 
Friend Class clsSmartAudioSeqs

    '
    ' data

    Private Const mintN_SEQ_PREF As Integer = 7
    Friend mParentSeqSystem As clsSmartAudioSeqSystem
    Friend mblnStartsWithLang1 As Boolean ' lang1 (true) or lang2 (false)
    Friend mblnForPhr As Boolean ' phrase (true) or word (false)
    Friend mSeq() As clsSmartAudioSeq
    Friend mintNSeq As Integer
    Friend mcboSeqs As ComboBox ' combo for selection
    Friend mlstSeq As CheckedListBox ' list for the selected sequence

    '
    ' constructor

    Friend Sub New(vParentSeqSystem As clsSmartAudioSeqSystem, vblnStartsWithLang1 As Boolean, vblnForPhr As Boolean, _
            cboSeqs As ComboBox, lstSeq As CheckedListBox)

        mParentSeqSystem = vParentSeqSystem
        mblnStartsWithLang1 = vblnStartsWithLang1
        mblnForPhr = vblnForPhr
        mcboSeqs = cboSeqs
        mlstSeq = lstSeq

        '
        ' fill arrays ect

        SetPrefs()
        FillCbo()

    End Sub


    '
    ' StaticListBox

    Friend Property LstControl() As CheckedListBox
        Get
            Return mlstSeq
        End Get
        Set(ByVal value As CheckedListBox)
            mlstSeq = value
        End Set
    End Property


    '
    ' SetPrefs

    Friend Sub SetPrefs()

        mintNSeq = mintN_SEQ_PREF
        ' Slot 0 is unused; all loops run from 1. Each digit names the language spoken at that
        ' position, and the two-item sequence is the default selection.
        ReDim mSeq(0 To mintNSeq)
        If mblnStartsWithLang1 Then
            mSeq(1) = New clsSmartAudioSeq(Me, "1") ' X
            mSeq(2) = New clsSmartAudioSeq(Me, "12", True) ' X, Y
            mSeq(3) = New clsSmartAudioSeq(Me, "11") ' X, X
            mSeq(4) = New clsSmartAudioSeq(Me, "122") ' X, Y, Y
            mSeq(5) = New clsSmartAudioSeq(Me, "121") ' X, Y, X
            mSeq(6) = New clsSmartAudioSeq(Me, "112") ' X, X, Y
            mSeq(7) = New clsSmartAudioSeq(Me, "111") ' X, X, X
        Else
            mSeq(1) = New clsSmartAudioSeq(Me, "2") ' Y
            mSeq(2) = New clsSmartAudioSeq(Me, "21", True) ' Y, X
            mSeq(3) = New clsSmartAudioSeq(Me, "22") ' Y, Y
            mSeq(4) = New clsSmartAudioSeq(Me, "211") ' Y, X, X
            mSeq(5) = New clsSmartAudioSeq(Me, "212") ' Y, X, Y
            mSeq(6) = New clsSmartAudioSeq(Me, "221") ' Y, Y, X
            mSeq(7) = New clsSmartAudioSeq(Me, "222") ' Y, Y, Y
        End If


    End Sub


    '
    ' Load

    Friend Sub Load(veintVersion As genuVersion, srd As IO.StreamReader)

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase()

            Case Else

                ' The flags stored in the file replace those given to the constructor.
                mblnStartsWithLang1 = DataBln(srd.ReadLine)
                mblnForPhr = DataBln(srd.ReadLine)
                mintNSeq = DataInt(srd.ReadLine)

                ' Slot 0 is left empty and sequences live at 1..mintNSeq. A count of 0 leaves
                ' the combo empty.
                ReDim mSeq(0 To mintNSeq)
                For i As Integer = 1 To mintNSeq
                    mSeq(i) = New clsSmartAudioSeq(veintVersion, Me, srd)
                Next

                FillCbo()

        End Select

    End Sub

    Friend Sub Save(swr As IO.StreamWriter)

        Try

            swr.WriteLine(DataStr(mblnStartsWithLang1))
            swr.WriteLine(DataStr(mblnForPhr))
            swr.WriteLine(DataStr(mintNSeq))

            For i As Integer = 1 To mintNSeq
                mSeq(i).Save(swr)
            Next

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex)
        End Try

    End Sub

    '
    ' FillCbo : fill the Cbo with its items

    Friend Sub FillCbo()

        ' Sets without a combo are allowed and skip the UI update.
        If mcboSeqs Is Nothing Then Exit Sub

        Dim intSelMem As Integer = 0

        mcboSeqs.Items.Clear()
        For i = 1 To mintNSeq
            mcboSeqs.Items.Add(mSeq(i))
            ' If several sequences are marked standard, the last one wins.
            If mSeq(i).mblnIsStandard Then intSelMem = i
        Next i

        ' Combo indices are zero-based while mSeq is one-based. A standard at mSeq(2) selects
        ' combo index 1; with no standard, -1 is passed.
        SetCbo(mcboSeqs, intSelMem - 1)
        ' Called directly so the checked list shows the selected sequence even when no
        ' selection event fires.
        Cbo_SelectedIndexChanged()

    End Sub


    '
    ' SelectedSeq

    Friend Function SelectedSeq(Optional ByVal vblnReturnStandardIfEmpty As Boolean = False) As clsSmartAudioSeq

        ' With nothing selected, the flag makes this return the first sequence marked
        ' standard, or Nothing if none is.
        If Not mcboSeqs.SelectedItem Is Nothing Then
            Return DirectCast(mcboSeqs.SelectedItem, clsSmartAudioSeq)
        Else
            If Not vblnReturnStandardIfEmpty Then
                Return Nothing
            Else
                Dim seqStd As clsSmartAudioSeq = Nothing
                For i = 1 To mintNSeq
                    If mSeq(i).mblnIsStandard Then
                        seqStd = mSeq(i)
                        Exit For
                    End If
                Next i
                Return seqStd
            End If
        End If

    End Function


    '
    ' Cbo_SelectedIndexChanged

    Friend Sub Cbo_SelectedIndexChanged()

        ' An empty selection clears the element list, so no elements of a previous sequence
        ' remain.
        If Not mcboSeqs.SelectedItem Is Nothing Then
            Dim seq As clsSmartAudioSeq = DirectCast(mcboSeqs.SelectedItem, clsSmartAudioSeq)
            seq.FillLst()
        Else
            If Not mlstSeq Is Nothing Then
                mlstSeq.Items.Clear()
            End If
        End If

    End Sub


    '
    ' Lst KeyDown

    Friend Sub KeyDown(e As KeyEventArgs)
        ' Keys act on the element selected in the list of the currently selected sequence.
        If mlstSeq Is Nothing Then Exit Sub
        If Not mcboSeqs.SelectedItem Is Nothing Then
            DirectCast(mcboSeqs.SelectedItem, clsSmartAudioSeq).KeyDown(e)
        End If
    End Sub


End Class ' clsSmartAudioSeqs

''' 
''' Definition of one concrete Sequence of Audio Elements
''' per language, phrase
''' 
''' There will be several instances of this class
''' for Phr1,Phr2 
''' 
Friend Class clsSmartAudioSeq

    '
    ' data

    Friend mParentSeqs As clsSmartAudioSeqs ' the dimension
    Friend mstrSequence As String ' e.g. "12" for Lang1,Lang2
    Friend mblnIsStandard As Boolean ' selected by default
    Friend mElem() As clsSmartAudioSeqElem
    Friend mintNElem As Integer ' array size


    '
    ' standard constructor with no initialization

    Private Sub New()

    End Sub

    '
    ' normal constructor: the string construction will be initialized automatically
    ' from the string; the corresponding values are left default.

    Friend Sub New(vParentSeqs As clsSmartAudioSeqs, vstrSequence As String, Optional vblnIsStandard As Boolean = False)

        Dim i As Integer
        Dim intIndex As Integer = 0

        mParentSeqs = vParentSeqs
        mstrSequence = vstrSequence
        mblnIsStandard = vblnIsStandard
        ' Each sequence character yields four elements: pre-silence, spoken item, post-silence
        ' and mid pause. The first character gets no pre-silence, and one final PauseEnd is
        ' added, so exactly slots 1..4n are filled. For example, "12" fills 3 + 4 + 1 = 8.
        ' Slot 0 stays empty.
        mintNElem = vstrSequence.Length * 4

        ReDim mElem(0 To mintNElem)

        Dim intLang As Integer
        For i = 0 To vstrSequence.Length - 1
            Select Case vstrSequence.Chars(i)
                Case "1"c : intLang = 1
                Case "2"c : intLang = 2
            End Select

            ' No pre-silence before the first spoken item.
            If i > 0 Then
                intIndex += 1
                mElem(intIndex) = New clsSmartAudioSeqElem(Me, clsSmartAudioSeqElem.menuType.SilencePre, intLang)
            End If
            intIndex += 1
            If intLang = 1 Then
                mElem(intIndex) = New clsSmartAudioSeqElem(Me, clsSmartAudioSeqElem.menuType.Lang1, intLang)
            Else
                mElem(intIndex) = New clsSmartAudioSeqElem(Me, clsSmartAudioSeqElem.menuType.Lang2, intLang)
            End If
            intIndex += 1
            mElem(intIndex) = New clsSmartAudioSeqElem(Me, clsSmartAudioSeqElem.menuType.SilencePost, intLang)
            intIndex += 1
            ' A mid pause follows every item, including the last, so the sequence always ends
            ' with PauseMid then PauseEnd.
            mElem(intIndex) = New clsSmartAudioSeqElem(Me, clsSmartAudioSeqElem.menuType.PauseMid, 0) ' no lang
        Next i
        intIndex += 1
        mElem(intIndex) = New clsSmartAudioSeqElem(Me, clsSmartAudioSeqElem.menuType.PauseEnd, 0) ' no lang

    End Sub

    '
    ' Constructor: Read from stream for load

    Friend Sub New(veintVersion As genuVersion, vParentSeqs As clsSmartAudioSeqs, srd As IO.StreamReader)

        mParentSeqs = vParentSeqs
        Load(veintVersion, srd)

    End Sub


    '
    ' Save

    Friend Sub Save(swr As IO.StreamWriter)

        Try

            swr.WriteLine(IOText(mstrSequence))

            swr.WriteLine(DataStr(mblnIsStandard))
            ' Load sizes the element array from this count, so it must equal the number of
            ' elements written below.
            swr.WriteLine(DataStr(mintNElem)) ' should always be the same like dim

            For i As Integer = 1 To mintNElem
                mElem(i).Save(swr)
            Next


        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex)
        End Try

    End Sub

    '
    ' Load

    Private Sub Load(veintVersion As genuVersion, srd As IO.StreamReader)

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase()

            Case Else

                mstrSequence = IOTextRestore(srd.ReadLine)
                mblnIsStandard = DataBln(srd.ReadLine)
                ' Load sizes the element array from this count and then reads exactly that
                ' many elements.
                mintNElem = DataInt(srd.ReadLine)

                ReDim mElem(0 To mintNElem)

                For i As Integer = 1 To mintNElem
                    mElem(i) = New clsSmartAudioSeqElem(veintVersion, Me, srd)
                Next

        End Select

    End Sub


    '
    ' ToString overrides for ComboBox output
    ' Too many details would make the combo too wide

    Public Overrides Function ToString() As String

        Dim sbl As New Text.StringBuilder
        ' Single-item sequences read "only <language>", while longer ones join the current
        ' language names with " - ". For example, "12" shows both names in that order.
        Select Case mstrSequence
            Case "1" : sbl.Append(Tx(Ty("nur ~1§05484§"), mParentSeqs.mParentSeqSystem.mstrLang1)) ' only language 1
            Case "2" : sbl.Append(Tx(Ty("nur ~1§05485§"), mParentSeqs.mParentSeqSystem.mstrLang2)) ' only language 2
            Case Else
                For i = 0 To mstrSequence.Length - 1
                    If i > 0 Then sbl.Append(" - ")
                    Select Case mstrSequence.Chars(i)
                        Case "1"c : sbl.Append(mParentSeqs.mParentSeqSystem.mstrLang1)
                        Case "2"c : sbl.Append(mParentSeqs.mParentSeqSystem.mstrLang2)
                    End Select
                Next i
        End Select

        If mblnIsStandard Then
            If sbl.Length > 0 Then
                sbl.Append(" ")
            End If
            sbl.Append(Ty("(Standardeinstellung)§05486§")) ' (Standard setting)
        End If


        Return sbl.ToString

    End Function


    '
    ' FillLst

    Friend Sub FillLst()

        ' Without a list control there is nothing to fill.
        If mParentSeqs.mlstSeq Is Nothing Then Exit Sub

        mParentSeqs.mlstSeq.Items.Clear()
        For i = 1 To mintNElem
            ' Check boxes mirror mblnUsed; list index i-1 holds mElem(i).
            mParentSeqs.mlstSeq.Items.Add(mElem(i), mElem(i).mblnUsed)
        Next i

    End Sub

    '
    ' Lst KeyDown

    Friend Sub KeyDown(e As KeyEventArgs)
        If mParentSeqs.mlstSeq Is Nothing Then Exit Sub
        If Not mParentSeqs.mlstSeq.SelectedItem Is Nothing Then
            DirectCast(mParentSeqs.mlstSeq.SelectedItem, clsSmartAudioSeqElem).KeyDown(e)
        End If

    End Sub

    '
    ' SetPrefs

    Friend Sub SetPrefs()

        For i = 1 To mintNElem
            mElem(i).SetPrefs()
        Next

    End Sub


    '
    ' Property SilenceUsed

    Friend ReadOnly Property SilenceUsed As Boolean
        Get
            Dim blnSilenceUsed As Boolean = False
            For i = 1 To mintNElem
                If mElem(i).mblnUsed Then
                    ' Only elements marked used count.
                    Select Case mElem(i).meintType
                        Case clsSmartAudioSeqElem.menuType.SilencePre, clsSmartAudioSeqElem.menuType.SilencePost
                            blnSilenceUsed = True : Exit For
                    End Select
                End If
            Next i
            Return blnSilenceUsed
        End Get
    End Property

    '
    ' LangUsed

    Friend Function LangUsed(vintLang As Integer) As Boolean

        Dim blnLangUsed As Boolean = False
        For i = 1 To mintNElem
            If mElem(i).mblnUsed Then
                Select Case mElem(i).meintType
                    Case clsSmartAudioSeqElem.menuType.Lang1, clsSmartAudioSeqElem.menuType.Lang2
                        ' A match needs a used spoken element with the same language number, 1
                        ' or 2.
                        If mElem(i).mintLang = vintLang Then
                            blnLangUsed = True : Exit For
                        End If
                End Select
            End If
        Next i
        Return blnLangUsed


    End Function


End Class ' clsSmartAudioSeq


''' 
'''  One element of the smart audio sequence
''' 
Friend Class clsSmartAudioSeqElem


    '
    ' data

    Friend mParentSeq As clsSmartAudioSeq
    Friend meintType As clsSmartAudioSeqElem.menuType ' id, not necessarily in order of sound or dialog box
    Friend mblnUsed As Boolean ' whether to play or not
    Friend msngValue As Single ' additional parameter
    Friend mintLang As Integer ' the language 1..2

    Private msngLargeStep As Single ' usually delimiter of msngValue for keyboard control
    Private msngSmallStep As Single
    Private msngMinValue As Single ' minimum value
    Private msngMaxValue As Single


    '
    ' Constructor: Read from stream for load

    Friend Sub New(veintVersion As genuVersion, vParentSeq As clsSmartAudioSeq, srd As IO.StreamReader)

        mParentSeq = vParentSeq
        Load(veintVersion, srd)
        ' Bounds depend on the element type, so they can only be set after Load has read it.
        SetMinMaxStep()

    End Sub

    '
    ' Constructor: Standard Values from Parameters

    Friend Sub New(vParentSeq As clsSmartAudioSeq, veintType As clsSmartAudioSeqElem.menuType, vintLang As Integer)

        mParentSeq = vParentSeq
        ' The type must be assigned before SetPrefs and SetMinMaxStep, which both choose by
        ' type.
        meintType = veintType
        mintLang = vintLang
        SetPrefs()
        Call SetMinMaxStep()

    End Sub

    '
    ' Save

    Friend Sub Save(swr As IO.StreamWriter)

        Try

            ' Field order must match Load: type, used flag, value, language.
            swr.WriteLine(DataStr(CInt(meintType)))
            swr.WriteLine(DataStr(mblnUsed))
            swr.WriteLine(DataStr(msngValue))
            swr.WriteLine(DataStr(mintLang))

        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex)
        End Try

    End Sub

    '
    ' Load

    Private Sub Load(veintVersion As genuVersion, srd As IO.StreamReader)

        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase()

            Case Else

                meintType = CType(DataInt(srd.ReadLine), menuType)
                mblnUsed = DataBln(srd.ReadLine)
                msngValue = DataSng(srd.ReadLine)
                mintLang = DataInt(srd.ReadLine)

        End Select

    End Sub


    '
    ' SetPrefs

    Friend Sub SetPrefs()

        Select Case meintType
            Case menuType.Lang1, menuType.Lang2
                mblnUsed = True
                ' Volume factor 1 means 100%; the list shows msngValue × 100.
                msngValue = 1
            Case menuType.PauseMid
                mblnUsed = True
                ' Pauses are in seconds: 1 s between items, 1.5 s before the next entry.
                msngValue = 1
            Case menuType.PauseEnd
                mblnUsed = True
                msngValue = 1.5
            Case menuType.SilencePre, menuType.SilencePost
                ' Silences are off by default; their value is a multiple of the speech
                ' duration.
                mblnUsed = False
                msngValue = 1
        End Select

    End Sub

    '
    ' SetMinMaxStep

    Private Sub SetMinMaxStep()

        Select Case meintType
            ' Ranges per type: volume 0–1 (0–100%), mid pause 0–10 s, end pause 0–20 s,
            ' silences 0–3 × speech duration. Plain plus/minus uses the small step, Ctrl with
            ' plus/minus the large one.
            Case menuType.Lang1, menuType.Lang2 : msngMinValue = 0 : msngMaxValue = 1 : msngSmallStep = 0.1 : msngLargeStep = 0.5
            Case menuType.PauseMid : msngMinValue = 0 : msngMaxValue = 10 : msngSmallStep = 0.1 : msngLargeStep = 1
            Case menuType.PauseEnd : msngMinValue = 0 : msngMaxValue = 20 : msngSmallStep = 0.1 : msngLargeStep = 1
            Case menuType.SilencePre, menuType.SilencePost : msngMinValue = 0 : msngMaxValue = 3 : msngSmallStep = 0.1 : msngLargeStep = 0.5
        End Select

    End Sub


    '
    ' ToString overrides

    Public Overrides Function ToString() As String

        Return ToText(True)

    End Function

    '
    ' ToText: optionally allow "  " in the beginning

    Friend Function ToText(vblnLeadingSpace As Boolean) As String

        Dim strSpace As String
        If vblnLeadingSpace Then
            strSpace = "  "
        Else
            strSpace = ""
        End If

        Select Case meintType
            Case menuType.SilencePre
                Return strSpace & Tx(Ty("Pause zum Vorüberlegen: ~1x Sprechdauer§05487§"), CultStr(msngValue)) ' speech time
            Case menuType.Lang1
                If mParentSeq.mParentSeqs.mblnForPhr Then
                    Return strSpace & Tx(Ty("~1-Satz (Lautstärke ~2%)§05488§"), mParentSeq.mParentSeqs.mParentSeqSystem.mstrLang1, CultStr(msngValue * 100, , False)) ' sentence, volume
                Else
                    Return strSpace & Tx(Ty("~1-V+n{{keywords}} (Lautstärke ~2%)§05489§"), mParentSeq.mParentSeqs.mParentSeqSystem.mstrLang1, CultStr(msngValue * 100, , False)) ' word, volume
                End If
            Case menuType.Lang2
                If mParentSeq.mParentSeqs.mblnForPhr Then
                    Return strSpace & Tx(Ty("~1-Satz (Lautstärke ~2%)§05490§"), mParentSeq.mParentSeqs.mParentSeqSystem.mstrLang2, CultStr(msngValue * 100, , False)) ' sentence, volume
                Else
                    Return strSpace & Tx(Ty("~1-V+n{{keywords}} (Lautstärke ~2%)§05491§"), mParentSeq.mParentSeqs.mParentSeqSystem.mstrLang2, CultStr(msngValue * 100, , False)) ' word, volume
                End If
            Case menuType.SilencePost
                Return strSpace & Tx(Ty("Pause zum Nachsprechen: ~1x Sprechdauer§05492§"), CultStr(msngValue)) ' speech time
            Case menuType.PauseMid
                ' With the leading space, the mid pause gets a 36-dash line appended to
                ' separate spoken items in the list; ToText(False) omits it.
                Return strSpace & Tx(Ty("Pause: ~1 Sek.§05494§"), CultStr(msngValue)) & IIfStr(vblnLeadingSpace, " " & New String("-"c, 36), "")
            Case menuType.PauseEnd
                Return strSpace & Tx(Ty("Pause vor nächstem Eintrag: ~1 Sekunden§05495§"), CultStr(msngValue)) ' delay before next entry
            Case Else
                Return ""
        End Select

    End Function

    '
    ' Lst KeyDown

    Friend Sub KeyDown(e As KeyEventArgs)

        Dim sngValue As Single = msngValue

        ' Integer division by &H10000 drops the key code and keeps the modifier bits: 0 for
        ' none, 2 for Ctrl alone. For example, Ctrl+Add is &H2006B, which gives 2. Shift, Alt
        ' or combined modifiers match no case and change nothing.
        Select Case e.KeyData \ &H10000 ' KeyCode + Modifiers * HEX(10000)
            Case 0 ' no modification key : 0...
                Select Case e.KeyCode
                    Case Keys.Add, Keys.Oemplus : sngValue = msngValue + msngSmallStep : e.Handled = True
                    Case Keys.OemMinus, Keys.Subtract : sngValue = msngValue - msngSmallStep : e.Handled = True
                End Select
            Case 2 ' Ctrl + something (Modifiers are bit-codes: Shift=10000, Ctrl=20000, Alt=40000, ... )
                Select Case e.KeyCode
                    Case Keys.Add, Keys.Oemplus : sngValue = msngValue + msngLargeStep : e.Handled = True
                    Case Keys.OemMinus, Keys.Subtract : sngValue = msngValue - msngLargeStep : e.Handled = True
                End Select
        End Select

        ' Steps past a bound are clamped. Pressing plus at the maximum then leaves the value
        ' equal, and the update below is skipped; e.g. a volume at 1 stays at 1 (100%).
        sngValue = MinMaxSng(sngValue, msngMinValue, msngMaxValue) ' apply bounds
        If sngValue <> msngValue Then
            ' Repeated 0.1 steps in Single drift, so the value is rounded to four decimals;
            ' e.g. 0.7 + 0.1 giving 0.80000001 becomes Int(8000.0001 + 0.5) / 10000 = 0.8.
            sngValue = Int(sngValue * 10000.0F + 0.5) / 10000.0R
            msngValue = sngValue
            ' Unchecking and rechecking the selected item makes the list redraw its text with
            ' the new value. The item is left checked afterwards.
            If mParentSeq.mParentSeqs.mlstSeq.SelectedIndex >= 0 Then
                '
                ' The following replicates the code of CheckedListBox.Toggle( mintIndex )
                ' but instead of Toggle, SetItemCheckState is used.
                ' Reference:
                ' CheckBox List: affirmative reply 
                ' http://forums.devx.com/archive/index.php/t-89654.html
                '
                Me.mParentSeq.mParentSeqs.mlstSeq.SetItemChecked(Me.mParentSeq.mParentSeqs.mlstSeq.SelectedIndex, False)
                Me.mParentSeq.mParentSeqs.mlstSeq.SetItemChecked(Me.mParentSeq.mParentSeqs.mlstSeq.SelectedIndex, True)

            End If
            e.Handled = True
        End If

    End Sub


    '
    ' CanBeUnSelected

    Friend Function CanBeUnSelected() As Boolean

        Select Case meintType
                ' since specifying some language in a version seems important,
                ' the check box cannot be removed (by a false check state):
            Case menuType.Lang1, menuType.Lang2
                Return False ' unchangeable: always used
            Case Else
                Return True ' can be deselected
        End Select

    End Function


    '
    ' Enum : Types of the Elements

    Friend Enum menuType As Integer
        ''' <summary>
        ''' These numbers are saved as integers and read back with CType, so existing values
        ''' must not be renumbered.
        ''' </summary>
        Unknown = -1
        Lang1 = 1
        Lang2 = 2
        PauseMid = 3
        PauseEnd = 4
        SilencePre = 5
        SilencePost = 6
    End Enum


End Class ' clsSmartAudioSeqElem

'''
''' Status of background worker thread
'''
Friend Class clsSmartAudioStatus

    '
    ' data
    '
    Friend mbgwSmartAudio As ComponentModel.BackgroundWorker
    '
    ' cross-thread data
    '
    Friend mdblProgress As Double
    Friend mstrPath As String
    Friend mstrFile As String
    Friend mstrEntry As String
    Friend msngOutputWavFileDuration_sec As Single ' duration of output wav file
    Friend mlngOutputWavFileLength As Long ' in bytes
    Friend mlngOutputMP3FileLength As Long ' in bytes
    Friend msngTotalDuration_sec As Single ' duration of exported smart files already created
    Friend mlngTotalWavFileLength As Long ' in bytes
    Friend mlngTotalMP3FileLength As Long ' in bytes
    Friend mintNAbfWrd As Integer
    Friend mintNAbfPhr As Integer
    Friend mintNAbfWrdSkip As Integer
    Friend mintNAbfPhrSkip As Integer
    Friend mstrTask As String
    Friend mGraphState As New clsGraphState

    '
    ' Constructor

    Friend Sub New(vbgwSmartAudio As ComponentModel.BackgroundWorker)
        mbgwSmartAudio = vbgwSmartAudio
    End Sub

    '
    ' Dispose

    Friend Sub Dispose()
        mGraphState.Dispose()
    End Sub

    '
    ' Reset

    Friend Sub Reset()
        ' Only progress, texts and graph state are cleared; lengths, durations, totals and
        ' counters keep their values.
        mdblProgress = 0
        mstrPath = ""
        mstrFile = ""
        mstrEntry = ""
        mstrTask = ""
        mGraphState.Clear()
    End Sub

    '
    ' Refresh

    Friend Sub Refresh()
        If Not mbgwSmartAudio Is Nothing Then
            ' The status object itself is passed as UserState so the progress handler can read
            ' its fields. CInt rounds the progress to a whole number. ReportProgress throws if
            ' the worker does not report progress.
            mbgwSmartAudio.ReportProgress(CInt(mdblProgress), Me)
        End If
    End Sub


End Class
