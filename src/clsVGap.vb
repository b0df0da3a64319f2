''' <summary>
''' Holds the trailing media and supplement parts of one gap of its parent line. After the
''' constructor both parts always exist, and each is empty if its tags were not found.
''' </summary>
Friend Class clsVGap
    Private mParentLin As clsVLin

    Friend mVMeds As clsVMeds
    Friend mVAdds As clsVAdds

    Private Sub New()
        'nada 
    End Sub
    ''' <summary>
    ''' rstrText is shortened in place. The caller gets the text back without the "[add]…[/add]"
    ''' trailer and then without the "[med]…[/med]" trailer.
    ''' </summary>
    Friend Sub New(ByVal vParentLin As clsVLin, ByRef rstrText As String, _
                   ByVal vintInfoMx As Integer, ByVal vblnBlankLines As Boolean, ByVal vblnForPhr As Boolean)
        Dim lngEndOfMedPos As Integer
        Dim lngStartOfMedPos As Integer
        Dim lngStartOfMedText As Integer
        Dim lngEndOfAddPos As Integer
        Dim lngStartOfAddPos As Integer
        Dim lngStartOfAddText As Integer

        mParentLin = vParentLin
        mVAdds = Nothing

        'Zunächst zu den Ergänzungen (denn die sind absolut gesehen wichtiger als die Mediendateien)
        If StrEndsWith(rstrText, "[/add]", True) Then
            'Okay, der End-Tag steht richtig, schauen wir mal, ob wir auch den Start-Tag finden:
            lngEndOfAddPos = rstrText.Length - "[add]".Length
            ' InStrRev takes the last "[add]". "[/add]" is one character longer than "[add]", so
            ' Length - 5 is where the end tag begins. Example "X[add]ab[/add]" (length 14): end
            ' tag at 9, start tag at 2, content from 7 for 9 - 7 = 2 characters gives "ab", and
            ' "X" remains.
            lngStartOfAddPos = InStrRev(rstrText, "[add]")
            ' Without a start tag the text stays untouched, and an empty supplement is created
            ' below.
            If lngStartOfAddPos > 0 Then
                'Ok, wir haben einen Lower Bound und einen Upper Bound, bilden wir zuerst
                'den ADD!
                lngStartOfAddText = lngStartOfAddPos + "[add]".Length
                'Okay, jetzt haben wir die Add gebildet, als NÄCHSTES kürzen wir rstrText hinten um den ADD-Output:
                mVAdds = New clsVAdds(Me, Mid(rstrText, lngStartOfAddText, lngEndOfAddPos - (lngStartOfAddText)), vintInfoMx, vblnBlankLines, vblnForPhr)
                rstrText = Left(rstrText, lngStartOfAddPos - 1)
            End If

        End If
        If mVAdds Is Nothing Then
            mVAdds = New clsVAdds(Me, "", vintInfoMx, vblnBlankLines, vblnForPhr)
        End If


        'Dann zu den Mediendateien (wenn die ganz hinten stehen, dann liegt der Tag genau vor dem Add!)
        mVMeds = Nothing
        ' This is checked only after the supplement is cut off, because a media trailer sits
        ' directly before the supplement. In the other order "[/med]" would never be found at the
        ' end. The positions are computed as for "[add]".
        If StrEndsWith(rstrText, "[/med]", True) Then
            'Okay, den Trailer-Tag haben wir gefunden, verhalten wir uns als lägen wir sauber,
            'schauen wir mal, ob wir einen Start-Tag finden:
            lngEndOfMedPos = rstrText.Length - "[med]".Length
            lngStartOfMedPos = InStrRev(rstrText, "[med]")
            If lngStartOfMedPos > 0 Then
                'Ok, wir haben einen Lower Bound und einen Upper Bound, bilden wir zuerst
                'den MED!
                lngStartOfMedText = lngStartOfMedPos + "[med]".Length
                'Okay, jetzt haben wir die Med gebildet, als NÄCHSTES kürzen wir rstrText hinten um den Med-Output:
                mVMeds = New clsVMeds(Me, Mid(rstrText, lngStartOfMedText, lngEndOfMedPos - (lngStartOfMedText)))
                rstrText = Left(rstrText, lngStartOfMedPos - 1)
                'rstrText ist damit bereits korrigiert worden. (OHNE Med, aber mit Rest)
            End If

        End If
        If mVMeds Is Nothing Then
            mVMeds = New clsVMeds(Me, "")
        End If
    End Sub  'New

    ''' <summary>
    ''' Releases both parts. After this, no member that uses them may be called.
    ''' </summary>
    Friend Sub Dispose()
        mParentLin = Nothing

        mVMeds.Dispose()
        mVMeds = Nothing

        mVAdds.Dispose()
        mVAdds = Nothing
    End Sub  'Dispose
    Friend ReadOnly Property IndexInLin() As Integer
        'Gibt den seit 03.04.2004 immer vorhandenen eindeutigen Unique Index in seiner Vaterlin zurück
        Get
            IndexInLin = mParentLin.IndexOfGap(Me)
        End Get
    End Property  'IndexInLin

    Friend Overloads Function ToStringV() As String
        ' Media comes first, then the supplement, the order in which they trail the gap text.
        Return mVMeds.ToStringV & mVAdds.ToStringV
    End Function 'ToStringV
    Friend ReadOnly Property ParentLin() As clsVLin
        Get
            ParentLin = mParentLin
        End Get
    End Property  'ParentLin

    Friend Sub DelMedType(ByVal veintMedType As genuMT, Optional ByVal vblnTransformHomographs As Boolean = False)
        mVMeds.DelMedType(veintMedType, vblnTransformHomographs)
        mVAdds.DelMedType(veintMedType, vblnTransformHomographs)
    End Sub  'DelMedType

    Friend ReadOnly Property Text() As String
        Get
            Dim intGapInText As Integer
            Dim strSearch As String
            Dim lngStart As Integer
            Dim lngEnd As Integer
            Dim strStyleTag As String

            Dim strText As String = mParentLin.mstrText
            Dim strEntry As String


            intGapInText = IndexInLin
            ' The closing bracket keeps "[gap1]" from matching inside "[gap10]".
            strSearch = "[gap" & DataStr(intGapInText) & "]"
            lngStart = InStr(strText, strSearch)
            If lngStart = 0 Then
                Return ""
            End If
            lngStart = lngStart + strSearch.Length
            ' The search starts behind the start tag, so the first "[/gap]" after it closes this
            ' gap.
            lngEnd = InStr(lngStart, strText, "[/gap]")
            If lngEnd = 0 Then
                Return ""
            Else
                strEntry = Mid(strText, lngStart, lngEnd - lngStart)
                'Jetzt noch den Stil ermitteln und an die Spitze von strEntry setzen!
                strStyleTag = StyleAt(strText, lngStart, "")
                If Not String.IsNullOrEmpty(strStyleTag) Then
                    strEntry = clsSty.Tag(strStyleTag) & strEntry
                End If
                Return strEntry
            End If
        End Get
    End Property 'Text

    Friend Function AutoTextForMed(ByVal vVF As clsVF, Optional ByVal veintMT As genuMT = genuMT.Aud) As String
        Dim strRet As String

        ' Any failure anywhere in the lookup chain yields an empty string instead of an exception.
        Try
            Dim blnToClipboard As Boolean = False
            Dim lin As clsVLin = ParentLin
            strRet = vVF.mAutoTexts(lin.ParentEntry.mintILang).AutoText(blnToClipboard, veintMT).ResultSingleString(Text, vVF.Stys)

        Catch ex As System.Exception
            strRet = ""

        End Try

        Return strRet


    End Function 'AutoTextForMed
End Class  'clsVGap
