''' <summary>
''' Looks up a phoneme's caption in one slash-delimited replacement string of the form
''' /phon=caption/, stored together with a language value. ContainsPhon and CaptOfPhon both search
''' for the exact "/phon=" marker, so the first pair in the string also needs a leading slash.
''' </summary>
Friend Class clsHAPIPhonCapt

    Private meintLang As clsHAPI.menuLang
    Private mstrReplace As String

    Friend Sub New(ByVal veintLang As clsHAPI.menuLang, ByVal vstrReplace As String)

        meintLang = veintLang
        mstrReplace = vstrReplace

    End Sub

    Friend Function ContainsPhon(ByVal vstrPhon As String) As Boolean

        Return InStr(mstrReplace, "/" & vstrPhon & "=") > 0

    End Function

    Friend Function CaptOfPhon(ByVal vstrPhon As String) As String

        Dim lintPosMin As Integer
        Dim lintPosMax As Integer

        lintPosMin = InStr(mstrReplace, "/" & vstrPhon & "=")
        If lintPosMin > 0 Then
            ' Skips the slash, the phoneme and the equals sign so lintPosMin points at the first
            ' caption character; e.g. "/a=ah/" with phon "a" finds 1, moves to 4, finds the
            ' closing slash at 6 and returns "ah".
            lintPosMin += "/".Length + vstrPhon.Length + "=".Length
            lintPosMax = InStr(lintPosMin, mstrReplace, "/")
            ' A missing closing slash or an empty caption returns the phoneme itself; a phoneme
            ' that is not found returns an empty string.
            If lintPosMax > lintPosMin Then
                Return Mid(mstrReplace, lintPosMin, lintPosMax - lintPosMin)
            Else
                'No delimter found
                Return vstrPhon
            End If
        End If

        Return ""

    End Function

    Friend ReadOnly Property Lang() As clsHAPI.menuLang
        Get
            Return meintLang
        End Get
    End Property

End Class
