' Holds a sequence of recorded speech pieces placed one after another with a fixed pause, paints
' them on one shared timeline and aligns a user's recognized phonemes against them. Each
' clsSpeechBit loads its WAV file and, when phoneme data is given, a recognizer network.
' CalcHAPIResult should run before CalcMatch so the bits have results to compare. CalcMatch walks
' the bits in order and stores a clsSpeechMatch table that converts between user file time in
' seconds and position as a fraction of the matched given duration.
Option Explicit On

Friend Class clsSpeech

    ''' <summary>
    ''' This gap is added between consecutive bits both in Paint and when chaining phoneme times in
    ''' CalcMatch.
    ''' </summary>
    Private Const mdblPAUSE_BETWEEN_BITS_sec As Double = 0.1

    Private mISOLang As clsISOLang
    Private meintHAPILang As clsHAPI.menuLang

    ''' <summary>
    ''' 1-based; slot 0 is never filled, and mintNBit holds the count.
    ''' </summary>
    Private mBit() As clsSpeechBit
    Private mintNBit As Integer

    Private mintPicWidth As Integer
    Private msngSample() As Single

    Private mMatch As clsSpeechMatch


    Friend Sub New(ByVal vISOLang As clsISOLang, ByVal veintHAPILang As clsHAPI.menuLang)

        mISOLang = vISOLang
        meintHAPILang = veintHAPILang

    End Sub

    Friend Sub Add(ByVal vstrWavPathFile As String, ByVal vstrText As String,
                      ByVal vVMeds As clsVMeds, ByVal vintILang As Integer)

        Call Add(New clsSpeechBit(vstrWavPathFile, vstrText, vVMeds, vintILang))

    End Sub
    Friend Sub Add(ByVal vBit As clsSpeechBit)

        ' ReDim Preserve grows the array by one slot per call, so each Add copies all earlier
        ' references.
        mintNBit += 1
        ReDim Preserve mBit(mintNBit)
        mBit(mintNBit) = vBit

    End Sub

    Friend Sub Dispose()
        Dim i As Integer

        For i = 1 To mintNBit
            mBit(i).Dispose()
        Next

        mBit = Nothing
        msngSample = Nothing

    End Sub

    Friend Sub CalcHAPIResult(vVF As clsVF, vOptionsOpt As clsOptionsOpt, vMusic As clsMusic, vUser As clsUser, vUnitOpt As clsUnitOpt)
        Dim i As Integer

        For i = 1 To mintNBit
            mBit(i).CalcHAPIResult(vVF, vOptionsOpt, vMusic, vUser, vUnitOpt)
        Next

    End Sub

    Friend ReadOnly Property BitCount() As Integer
        Get
            Return mintNBit
        End Get
    End Property
    Friend Function Bit(ByVal vintIBit As Integer) As clsSpeechBit

        ' Indices outside 1..BitCount give Nothing instead of throwing.
        If vintIBit < 1 Or vintIBit > mintNBit Then Return Nothing

        Return mBit(vintIBit)

    End Function


    Friend Sub Paint(ByVal g As Graphics, ByVal pic As PictureBox)
        Dim dblTotalDuration_sec As Double, dblOffset_sec As Double
        Dim i As Integer

        ' Only gaps between bits count, so n bits add n-1 pauses: bits of 1.2, 0.8 and 1.0 s give
        ' 3.0 + 0.2 = 3.2 s.
        dblTotalDuration_sec = 0
        For i = 1 To mintNBit
            dblTotalDuration_sec += mBit(i).Duration
            If (i < mintNBit) Then dblTotalDuration_sec += mdblPAUSE_BETWEEN_BITS_sec
        Next i

        g.Clear(gColors(clsColors.menuType.WavDesk))

        ' Each bit is drawn at its start offset on the shared scale, e.g. 0, 1.3 and 2.2 s for the
        ' bits above.
        dblOffset_sec = 0
        For i = 1 To mintNBit
            Call mBit(i).Paint(g, pic, dblTotalDuration_sec, dblOffset_sec)
            dblOffset_sec += mBit(i).Duration
            dblOffset_sec += mdblPAUSE_BETWEEN_BITS_sec
        Next

    End Sub

    ''' <summary>
    ''' Two passes over the same bits. Pass 1 compares phoneme captions in order with the user's
    ''' phonemes. It stops at the first bit that has no result, needs more phonemes than the user
    ''' has left, or mismatches. Pass 2 repeats the walk for the accepted bits only and records
    ''' start and end time pairs for each matched phoneme.
    ''' </summary>
    Friend Sub CalcMatch(vHAPIResultUser As clsHAPIResult)
        Dim intNMatch As Integer
        Dim intNPhon As Integer
        Dim intIBit As Integer
        Dim intIPhon As Integer, intItem As Integer
        Dim blnMatch As Boolean
        Dim dblOffsetGiven_sec As Double
        Dim objSpeechBit As clsSpeechBit
        Dim objHAPIResultGiven As clsHAPIResult
        Dim objHAPIResultPhonGiven, objHAPIResultPhonUser As clsHAPIResultPhon

        ' Cleared first so every early return, and a pass 1 that accepts no bit, leaves Match as
        ' Nothing.
        mMatch = Nothing

        If mintNBit = 0 Then Return
        If vHAPIResultUser Is Nothing Then Return
        If vHAPIResultUser.NothingRecognized Then Return

        'Build base table:
        For intItem = 1 To 2

            intNPhon = 0
            dblOffsetGiven_sec = 0
            For intIBit = 1 To mintNBit

                objSpeechBit = mBit(intIBit)

                objHAPIResultGiven = objSpeechBit.mHAPIResult
                If objHAPIResultGiven Is Nothing Then Exit For
                If objHAPIResultGiven.NothingRecognized Then Exit For
                If vHAPIResultUser.PhonCount - intNPhon < objHAPIResultGiven.PhonCount Then Exit For
                ' Pass 2 stops after the bits accepted in pass 1; at each bit boundary intNPhon
                ' has then reached intNMatch exactly.
                If intItem = 2 And intNPhon >= intNMatch Then Exit For

                ' Match of given and user;
                blnMatch = True

                '  Matching.
                For intIPhon = 1 To objHAPIResultGiven.PhonCount

                    intNPhon += 1
                    objHAPIResultPhonGiven = objHAPIResultGiven.mPhon(intIPhon)
                    objHAPIResultPhonUser = vHAPIResultUser.mPhon(intNPhon)

                    If intItem = 1 Then
                        If objHAPIResultPhonGiven.CaptHAPI = objHAPIResultPhonUser.CaptHAPI Then
                            '  Phones match. OK.
                        Else
                            '  Phones don't match.
                            blnMatch = False
                            Exit For
                        End If
                    Else
                        ' Given times are in seconds on the chained timeline (bit offset plus the
                        ' phoneme time from the bit's first phoneme); user times are in seconds of
                        ' the user file. Phoneme times are milliseconds.
                        mMatch.Add(dblOffsetGiven_sec + objHAPIResultPhonGiven.mintMSecMin / 1000 - objHAPIResultGiven.FileTimeMin_sec(-1),
                                   objHAPIResultPhonUser.mintMSecMin / 1000)
                        mMatch.Add(dblOffsetGiven_sec + objHAPIResultPhonGiven.mintMSecMax / 1000 - objHAPIResultGiven.FileTimeMin_sec(-1),
                                   objHAPIResultPhonUser.mintMSecMax / 1000)
                    End If

                Next

                If Not blnMatch Then Exit For
                ' intNMatch advances only after a whole bit matches, so a partly matching bit
                ' contributes nothing.
                If intItem = 1 Then intNMatch = intNPhon
                dblOffsetGiven_sec += objHAPIResultGiven.Duration
                ' After pass 1 this offset runs to the end of the last matched bit, plus its
                ' following pause if more bits exist, and becomes the normalizing total.
                If intIBit < mintNBit Then dblOffsetGiven_sec += mdblPAUSE_BETWEEN_BITS_sec

            Next

            If intNMatch = 0 Then Exit For

            If intItem = 1 Then
                ' Sized for two points per matched phoneme plus the origin and the closing point
                ' added in pass 2.
                mMatch = New clsSpeechMatch(intNMatch, dblOffsetGiven_sec)
            Else
                ' The closing point pairs the end of the matched given stretch with the end of the
                ' user file, so the table ends at position 1 when that total is positive.
                mMatch.Add(dblOffsetGiven_sec, vHAPIResultUser.FileTimeMax_sec(-1))
            End If

        Next

    End Sub
    Friend ReadOnly Property Match() As clsSpeechMatch
        Get
            Return mMatch
        End Get
    End Property

End Class
Friend Class clsSpeechBit

    Friend mstrWavPathFile As String   '  Path of WavFile.
    Friend mstrText As String            '  Delta text of all WavFiles.
    Friend mWavFile As clsWavFile                '  Smoothened; with .SmoothenPitch and with Aussprache.

    ''' <summary>
    ''' WAV length, used by Duration when no recognized duration is available.
    ''' </summary>
    Friend msngDuration_sec As Single

    Friend mHAPINet As clsHAPINet
    Friend mHAPIResult As clsHAPIResult  '  HAPIResult of mWavFile alone.

    ''' <summary>
    ''' Prefers the duration of a recognized phoneme result; it falls back to the WAV length when
    ''' there is no result, nothing was recognized or that duration is not positive.
    ''' </summary>
    Friend ReadOnly Property Duration() As Single
        Get
            Dim sngDuration_sec As Single

            sngDuration_sec = 0
            If mHAPIResult IsNot Nothing Then
                If Not mHAPIResult.NothingRecognized Then sngDuration_sec = mHAPIResult.Duration

            End If

            If sngDuration_sec > 0 Then
                Return sngDuration_sec
            Else
                Return msngDuration_sec
            End If
        End Get
    End Property

    ''' <summary>
    ''' Loads the WAV and replaces its pitch with a smoothed one. Only when vVMeds has phoneme data
    ''' does it build a recognizer network from one of its elements. Without that network,
    ''' CalcHAPIResult cannot produce a result.
    ''' </summary>
    Friend Sub New(ByVal vstrWavPathFile As String, Optional ByVal vstrText As String = "",
                   Optional ByVal vVMeds As clsVMeds = Nothing, Optional ByVal vintILang As Integer = 0)

        mstrWavPathFile = vstrWavPathFile
        mstrText = vstrText

        mWavFile = New clsWavFile(vstrWavPathFile, False, True)
        msngDuration_sec = mWavFile.Duration

        mWavFile.mPitch = mWavFile.SmoothenedPitch(False, True, True, Nothing)

        If IsNothing(vVMeds) OrElse Not vVMeds.HasPho Then
            mHAPINet = Nothing
        Else
            mHAPINet = New clsHAPINet(False, vintILang)
            Call mHAPINet.Add(vVMeds.mType(4).mElem(0), Nothing)
        End If

    End Sub

    Friend Sub Dispose()

        mWavFile.Dispose(True)
        mWavFile = Nothing
        If mHAPIResult IsNot Nothing Then mHAPIResult.Dispose()

    End Sub

    ''' <summary>
    ''' Converts the bit's WAV into the user's recognizer file and runs recognition only if the
    ''' conversion returns a positive value. A missing network or a missing result is reported
    ''' through UnexpectedCase.
    ''' </summary>
    Friend Sub CalcHAPIResult(vVF As clsVF, vOptionsOpt As clsOptionsOpt, vMusic As clsMusic, vUser As clsUser, vUnitOpt As clsUnitOpt)

        Dim strPathFileHAPILang As String

        strPathFileHAPILang = gUser.RecHapiPathFile()
        If clsHAPI.ConvertWavFormat(mstrWavPathFile, strPathFileHAPILang, 0) > 0 Then

            If mHAPINet Is Nothing Then
                Call UnexpectedCase("")

            Else
                mHAPIResult = gHAPI.Record(mHAPINet, 3, False,
                                           vVF, vOptionsOpt, vMusic,
                                           vUser,
                                           vUnitOpt,
                                           Nothing, Nothing, Nothing,
                                           0, strPathFileHAPILang, mstrWavPathFile)
                If mHAPIResult Is Nothing Then
                    Call UnexpectedCase("")

                Else
                    ' hSpeechBit.mHAPIResult.mWavFile <> hSpeechBit.mWavFile!
                    mHAPIResult.mWavFile = mWavFile

                End If
            End If

        End If

    End Sub


    Friend Sub Paint(ByVal g As Graphics, ByVal pic As PictureBox,
                     ByVal vdblTotalDuration_sec As Double, ByVal vdblOffset_sec As Double)
        Dim objPaintArgs As clsWavPaintArgs

        ' A negative total is clamped to 0. Total and offset travel in the paint arguments so each
        ' bit is drawn against the whole timeline.
        vdblTotalDuration_sec = MaxDbl(vdblTotalDuration_sec, 0)
        objPaintArgs = New clsWavPaintArgs(pic, True, vdblTotalDuration_sec, vdblOffset_sec, mWavFile, mHAPIResult, 0)

        ' Draws the phoneme result when recognition found something, otherwise the raw
        ' oscillation.
        If (mHAPIResult IsNot Nothing) AndAlso Not mHAPIResult.NothingRecognized Then
            mHAPIResult.Paint(g, objPaintArgs, True, False, False, False, Nothing)
        Else
            mWavFile.PaintOscillation(g, objPaintArgs, 1, False, True, False, True, False, -1, -1,
                                      Nothing, Nothing, Nothing, 1.0, Nothing, Nothing, True)
        End If

        objPaintArgs.Dispose()

    End Sub

End Class
''' <summary>
''' Point pairs start with the origin (0, 0) at index 0 and are added by Add in time order; the
''' binary search in both lookups relies on each column not decreasing.
''' </summary>
Friend Class clsSpeechMatch

    ' ********************************************
    '  Array of matching phons.

    Private mdblMatchGiven_1() As Double
    Private mdblMatchUser_sec() As Double
    Private mintNMatch As Integer
    Private mdblGivenTotalDuration_sec As Double

    Friend Sub New(ByVal vintNPhonMatch As Integer, ByVal vdblGivenTotalDuration_sec As Double)

        ReDim mdblMatchGiven_1(vintNPhonMatch * 2 + 1)
        ReDim mdblMatchUser_sec(vintNPhonMatch * 2 + 1)
        mdblGivenTotalDuration_sec = vdblGivenTotalDuration_sec
        mintNMatch = 0
        mdblMatchGiven_1(mintNMatch) = 0
        mdblMatchUser_sec(mintNMatch) = 0
    End Sub

    Friend Sub Add(ByVal vdblMatchGiven_sec As Double, ByVal vdblMatchUser_sec As Double)

        mintNMatch += 1
        ' Given times are stored as a fraction of the total given duration, e.g. 1.3 s of 2.6 s
        ' becomes 0.5; a non-positive total stores 0.
        If (mdblGivenTotalDuration_sec > 0) Then mdblMatchGiven_1(mintNMatch) = vdblMatchGiven_sec / mdblGivenTotalDuration_sec Else mdblMatchGiven_1(mintNMatch) = 0
        mdblMatchUser_sec(mintNMatch) = vdblMatchUser_sec

    End Sub

    ''' <summary>
    ''' A binary search finds the segment whose user times bracket the requested time, then
    ''' interpolates linearly: with points (1.0 s, 0.2) and (2.0 s, 0.4), 1.5 s maps to 0.3. A
    ''' zero-length segment returns its start position, and times outside the table extrapolate from
    ''' the segment where the search ended.
    ''' </summary>
    Friend Function PosOfFileTimeUser(ByVal vdblFileTimeUser_sec As Double) As Double
        Dim dblMatchUser_sec As Double, dblMatchGiven_1 As Double
        Dim intIMin As Integer, intIMid As Integer, intIMax As Integer

        intIMin = -1
        intIMax = mintNMatch
        Do
            ' Integer division keeps intIMid between 0 and mintNMatch-1, so intIMid + 1 never
            ' passes the last point.
            intIMid = (intIMin + intIMax) \ 2
            If mdblMatchUser_sec(intIMid) > vdblFileTimeUser_sec Then
                intIMax = intIMid
            ElseIf mdblMatchUser_sec(intIMid + 1) < vdblFileTimeUser_sec Then
                intIMin = intIMid
            Else
                Exit Do
            End If
        Loop Until intIMin + 1 >= intIMax

        dblMatchUser_sec = (mdblMatchUser_sec(intIMid + 1) - mdblMatchUser_sec(intIMid))
        dblMatchGiven_1 = (mdblMatchGiven_1(intIMid + 1) - mdblMatchGiven_1(intIMid))

        If dblMatchUser_sec = 0 Then
            Return mdblMatchGiven_1(intIMid)
        Else
            Return mdblMatchGiven_1(intIMid) + (vdblFileTimeUser_sec - mdblMatchUser_sec(intIMid)) / dblMatchUser_sec * dblMatchGiven_1
        End If

    End Function

    ''' <summary>
    ''' Works like PosOfFileTimeUser with the two columns swapped: position 0.3 between (0.2, 1.0 s)
    ''' and (0.4, 2.0 s) gives 1.5 s.
    ''' </summary>
    Friend Function FileTimeUserOfPos(ByVal vdblPos_1 As Double) As Double
        Dim dblMatchUser_sec As Double, dblMatchGiven_1 As Double
        Dim intIMin As Integer, intIMid As Integer, intIMax As Integer

        intIMin = -1
        intIMax = mintNMatch
        Do
            intIMid = (intIMin + intIMax) \ 2
            If mdblMatchGiven_1(intIMid) > vdblPos_1 Then
                intIMax = intIMid
            ElseIf mdblMatchGiven_1(intIMid + 1) < vdblPos_1 Then
                intIMin = intIMid
            Else
                Exit Do
            End If
        Loop Until intIMin + 1 >= intIMax

        dblMatchGiven_1 = (mdblMatchGiven_1(intIMid + 1) - mdblMatchGiven_1(intIMid))
        dblMatchUser_sec = (mdblMatchUser_sec(intIMid + 1) - mdblMatchUser_sec(intIMid))

        If dblMatchGiven_1 = 0 Then
            Return mdblMatchUser_sec(intIMid)
        Else
            Return mdblMatchUser_sec(intIMid) + (vdblPos_1 - mdblMatchGiven_1(intIMid)) / dblMatchGiven_1 * dblMatchUser_sec
        End If

    End Function

End Class
