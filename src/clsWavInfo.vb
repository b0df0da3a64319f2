''' <summary>
''' Holds five text tags for a WAV file, fills them from the cut-info dialog and turns them into a
''' RIFF LIST INFO block held in a String. GetFromFrm or Clear must run before ListSuffix.
''' ListSuffix returns an empty string when no tag is set.
''' </summary>
Friend Class clsWavInfo

  Friend mstrArtist As String,
         mstrCopyright As String,
         mstrComment As String,
         mstrTitle As String,
         mstrSoftware As String

  Sub New()
  End Sub

  Friend Sub Clear()

    mstrArtist = ""
    mstrCopyright = ""
    mstrComment = ""
    mstrTitle = ""
    mstrSoftware = ""

  End Sub
  '
  Friend Sub Dispose()


  End Sub
  '
  Friend Sub GetFromFrm(ByVal frm As frmAudioCutInfo, ByVal vblnNoTitle As Boolean)

    mstrArtist = frm.txtArtist.Text
    mstrCopyright = frm.txtCopyright.Text
    mstrComment = frm.txtComment.Text
    ' vblnNoTitle blanks the stored title, but ListSuffix can still use an overriding title passed
    ' to it.
    If vblnNoTitle Then
      mstrTitle = ""
    Else
      mstrTitle = frm.txtTitle.Text
    End If
    mstrSoftware = frm.txtSoftware.Text

  End Sub

  Friend Function ListSuffix(Optional ByVal vstrOverridingTitle As String = "") As String

    ' Eigenschaften:
    ' Chunk ID (4 Characters), z.B. IART, ICOP, ICMT, INAM, ISFT
    ' Chunk Data Size (4 Bytes);
    ' Chunk Data: Property Value, abgeschlossen mit Nullbyte
    ' Jede Eigenschaft wird auf Wortlänge aufgefüllt

    Dim strArtist As String,
        strCopyright As String,
        strComment As String,
        strTitle As String,
        strSoftware As String
    Dim strList As String


    strList = ""
    If mstrArtist <> "" _
      Or mstrCopyright <> "" _
      Or mstrComment <> "" _
      Or mstrTitle <> "" _
      Or vstrOverridingTitle <> "" _
      Or mstrSoftware <> "" _
      Then
      ' Each value ends with a null, so a length of 1 below means the field was empty and its
      ' subchunk is skipped. For example, "abc" becomes 4 characters and its size field counts 4.
      strArtist = mstrArtist & vbNullChar
      strCopyright = mstrCopyright & vbNullChar
      strComment = mstrComment & vbNullChar
      If vstrOverridingTitle <> "" Then
        strTitle = vstrOverridingTitle & vbNullChar
      Else
        strTitle = mstrTitle & vbNullChar
      End If
      strSoftware = mstrSoftware & vbNullChar

      If Len(strArtist) > 1 Then
        strList &= FullWord("IART" & NumToRevString(Len(strArtist)) & strArtist)
      End If
      If Len(strCopyright) > 1 Then
        strList &= FullWord("ICOP" & NumToRevString(Len(strCopyright)) & strCopyright)
      End If
      If Len(strComment) > 1 Then
        strList &= FullWord("ICMT" & NumToRevString(Len(strComment)) & strComment)
      End If
      If Len(strTitle) > 1 Then
        strList &= FullWord("INAM" & NumToRevString(Len(strTitle)) & strTitle)
      End If
      If Len(strSoftware) > 1 Then
        strList &= FullWord("ISFT" & NumToRevString(Len(strSoftware)) & strSoftware)
      End If
      ' INFO is added before the LIST size is taken, so the size counts it along with all padded
      ' subchunks.
      strList = "INFO" & strList
      '* LIST: im Format RIFF
      strList = FullWord("LIST" & NumToRevString(Len(strList)) & strList)
    End If
    Return strList
  End Function

  Private Shared Function FullWord(ByVal vstrText As String) As String
    ' Odd lengths get one null added, so 9 characters become 10.
    Return vstrText & IIfStr(Len(vstrText) Mod 2 = 1, vbNullChar, "")
  End Function
End Class
