' Keeps the media collections that are open, keyed by their uppercased path file, and answers
' media lookups through one cache shared by all of them. MediaColl finds a collection by path or
' opens it on first use, and GetMed and HasMed both go through it. GetMed and GetMedPCM first look
' in clsMediaCollCache, which holds one result per key, media type and collection path, sorted so
' it can be binary searched. Entries are evicted oldest first and take their temp files with them.
' Close and CloseAll must run when collections are done with, so that the cache entries and temp
' files for them are removed.
Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

Friend Class clsMediaCollManager
  ''' <summary>
  ''' Appended to the uppercased collection path to give decoded WAV files their own cache
  ''' namespace, so they never collide with the collection's own Aud entry under the same key.
  ''' </summary>
  Const mstrDECODED_MP3_FILES As String = ">PCM"

  ''' <summary>
  ''' Parallel 1-based arrays kept in step by Open and Close: slot i holds the uppercase path of
  ''' mColl(i), and slot 0 is never used.
  ''' </summary>
  Private mstrCollPathFileUCase() As String
  Private mColl() As clsMediaColl
  Private mintNColl As Integer

  ''' <summary>
  ''' One cache for all collections; entries are told apart by their uppercase collection path.
  ''' </summary>
  Private mCache As New clsMediaCollCache

  Friend Sub SaveAllChanges(Optional ByVal vblnKeepDataWriteStreamsOpen As Boolean = False)
    With Me
      For intIColl As Integer = 1 To .mintNColl
        If .mColl(intIColl).Changed Then
          .mColl(intIColl).Save(vblnKeepDataWriteStreamsOpen)
        End If
      Next intIColl
    End With
  End Sub

'Alle Mediensammlungen schliessen, wird ausgeführt
 'beim Dokumentende
  Friend Sub CloseAll()
    ' The cache is cleared first so temp files are deleted. Collections are then closed from the
    ' end, which needs no shifting.
    Call mCache.ClearAll()
    With Me
      Do While .mintNColl > 0
        .mColl(.mintNColl).Close()
        .mColl(.mintNColl).Dispose()
        .mColl(.mintNColl) = Nothing
        .mstrCollPathFileUCase(.mintNColl) = ""
        .mintNColl -= 1
      Loop
    End With
  End Sub

  Friend Sub Close(ByVal vstrPathFile As String)
    Dim intMedColl As Integer

    intMedColl = Me.CollIndOfPathFile(vstrPathFile)
    If intMedColl > 0 Then
      With Me
        .mColl(intMedColl).Close()
        .mColl(intMedColl).Dispose()

        ' Shifts later collections down one slot to keep both arrays contiguous. For example,
        ' closing index 2 of 3 moves 3 into 2, blanks slot 3 and leaves a count of 2.
        Do While intMedColl < .mintNColl
          .mstrCollPathFileUCase(intMedColl) = .mstrCollPathFileUCase(intMedColl + 1)
          .mColl(intMedColl) = .mColl(intMedColl + 1)
          intMedColl += 1
        Loop
        .mstrCollPathFileUCase(.mintNColl) = ""
        .mColl(.mintNColl) = Nothing
        .mintNColl -= 1

        ' Uppercased to match the path form that GetMed uses as the cache key.
        Call .mCache.ClearColl(vstrPathFile.ToUpper())
      End With
    End If
  End Sub


' *** Media ***
  Friend Function GetMedPCM(vstrMP3PathFile As String, _
                            ByVal vstrMediaCollPathFile As String, _
                            ByVal vstrKey As String, _
                            ByVal vstrPathTemp As String) As String

    Dim strCollUCASE As String
    Dim strRetVal As String
    Dim CCEntry As clsMediaCollCacheEntry

    ' The collection itself is not opened here; the cache key is only the uppercased path plus the
    ' PCM suffix.
    strCollUCASE = vstrMediaCollPathFile.ToUpper & Me.mstrDECODED_MP3_FILES

    CCEntry = mCache.FindEntry(strCollUCASE, genuMT.Aud, vstrKey)
    If CCEntry IsNot Nothing Then Return CCEntry.mstrRetVal

    ' On a miss the MP3 is decoded into a new WAV in vstrPathTemp. It is cached as a temp file so
    ' that eviction or clearing deletes it.
    strRetVal = clsMediaColl.NewTempPathFile(vstrPathTemp, "wav")
    Call gMP3.DecodeFromMP3(vstrMP3PathFile, strRetVal, gUser)

    Call mCache.Add(strCollUCASE, genuMT.Aud, vstrKey, strRetVal, True)

    Return strRetVal
  End Function

'Returns "" on error.
'Otherwise pathfile, pathfile of typedir or "http://..." (or other such url).
  Friend Function GetMed(ByVal vstrMediaCollPathFile As String, _
                         ByVal veintMT As genuMT, _
                         ByVal vstrKey As String, _
                         Optional ByVal vstrPathTemp As String = "") As String

    Dim blnIsTempFile As Boolean
    Dim strMediaCollUCASE As String
    Dim MedColl As clsMediaColl
    Dim CCEntry As clsMediaCollCacheEntry
    Dim strRetVal As String

    ' Opens the collection on demand; Nothing means the file is missing or does not carry the V5
    ' info suffix.
    MedColl = Me.MediaColl(vstrMediaCollPathFile)
    If MedColl Is Nothing Then Return ""

    strMediaCollUCASE = vstrMediaCollPathFile.ToUpper()

    CCEntry = Me.mCache.FindEntry(strMediaCollUCASE, veintMT, vstrKey)
    If CCEntry IsNot Nothing Then
      Return CCEntry.mstrRetVal
    End If


    ' An empty result is cached too, so a medium that is not found is not asked for again until
    ' its entry is removed or evicted.
    strRetVal = MedColl.GetMed(veintMT, vstrKey, vstrPathTemp)

    blnIsTempFile = False
    ' A result counts as a temp file only when it lies directly in vstrPathTemp, compared without
    ' case and with trailing separators on both. Pho results never count.
    If veintMT <> genuMT.Pho Then
      If String.IsNullOrEmpty(strRetVal) _
      Or String.IsNullOrEmpty(vstrPathTemp) Then
        'Nothing
      Else
        AddDirSep(vstrPathTemp)
        Dim strPathRet As String = PathOf(strRetVal)
        AddDirSep(strPathRet)
        If vstrPathTemp.ToUpper() = strPathRet.ToUpper() Then
          blnIsTempFile = True
        End If
      End If
    End If

    Call mCache.Add(strMediaCollUCASE, veintMT, vstrKey, strRetVal, blnIsTempFile)
    Return strRetVal
  End Function

  Friend Sub RemoveFromCache(ByVal vstrMediaCollPathFile As String, _
                             ByVal veintMT As genuMT, _
                             ByVal vstrKey As String)

    ' Audio can be cached both as itself and as decoded PCM. NoSuffix and WithSuffix derive both
    ' path forms whether or not the caller passed the suffix, so both entries are removed.
    If veintMT = genuMT.Aud Then
      mCache.Remove(NoSuffix(UCase(vstrMediaCollPathFile), Me.mstrDECODED_MP3_FILES, False), _
                    veintMT, vstrKey)
      mCache.Remove(WithSuffix(UCase(vstrMediaCollPathFile), Me.mstrDECODED_MP3_FILES), _
                    veintMT, vstrKey)
    Else
      mCache.Remove(UCase(vstrMediaCollPathFile), _
                    veintMT, vstrKey)
    End If
  End Sub


  Friend Function HasMed(ByVal vstrMediaCollPathFile As String, _
                         ByVal veintMT As genuMT, _
                         ByVal vstrKey As String) As Boolean
    Dim MedColl As clsMediaColl
    MedColl = Me.MediaColl(vstrMediaCollPathFile)

    'Media Db konnte nicht erstellt werden
    If MedColl Is Nothing Then Return False

    Return MedColl.HasMed(veintMT, vstrKey)
  End Function

  Friend Function MediaColl(ByVal vstrPathFile As String) As clsMediaColl
    Dim intMedColl As Integer

    intMedColl = Me.CollIndOfPathFile(vstrPathFile)
    If intMedColl = 0 Then intMedColl = Me.Open(vstrPathFile)

    'Media Db konnte nicht erstellt werden
    If intMedColl = 0 Then Return Nothing

    Return Me.mColl(intMedColl)
  End Function

  ''' <summary>
  ''' Only existing files with the V5 info suffix are opened; the data file path is the same path
  ''' with the info suffix swapped for the data suffix. Returns 0 otherwise.
  ''' </summary>
  Private Function Open(ByVal vstrPathFile As String) As Integer
    Dim intMedColl As Integer = 0
    If FileExists(vstrPathFile) _
    And FileHasSuffix(vstrPathFile, gstrSUFFIX_MI(genuVersion.V5)) Then
      'Sammlung hinzufügen
      Me.mintNColl += 1
      ' The arrays grow by exactly one slot for each collection opened.
      ReDim Preserve Me.mstrCollPathFileUCase(0 To Me.mintNColl)
      ReDim Preserve Me.mColl(0 To Me.mintNColl)
      Me.mstrCollPathFileUCase(Me.mintNColl) = vstrPathFile.ToUpper()
      Me.mColl(Me.mintNColl) = New clsMediaColl(clsVF.menuAuthorType.Unknown, _
                                                genuVersion.V5, _
                                                vstrPathFile, _
                                                ChangeSuffix(vstrPathFile, _
                                                             gstrSUFFIX_MI(genuVersion.V5), gstrSUFFIX_MD(genuVersion.V5)), _
                                                False _
                                               )

      intMedColl = Me.mintNColl
    End If

    Return intMedColl
  End Function

  ''' <summary>
  ''' Linear search comparing uppercase paths, so the match ignores case. 0 means not found.
  ''' </summary>
  Private Function CollIndOfPathFile(ByVal vstrPathFile As String) As Integer
    Dim intIColl As Integer
    Dim intMedColl As Integer = 0

    vstrPathFile = vstrPathFile.ToUpper()
    With Me
      For intIColl = 1 To Me.mintNColl
        If Me.mstrCollPathFileUCase(intIColl) = vstrPathFile Then
          intMedColl = intIColl
          Exit For
        End If
      Next intIColl
    End With

    Return intMedColl
  End Function

End Class

''' <summary>
''' Entries stay sorted by key, then media type, then collection path, so GetEntryInd can binary
''' search. mintCachePos is a rising stamp used to pick the oldest entry to evict.
''' </summary>
Friend Class clsMediaCollCache
  Const mintMAX_ENTRY_COUNT As Integer = 2048
  Const mintMAX_TEMP_FILE_COUNT As Integer = 256

  Private mEntry() As clsMediaCollCacheEntry
  Private mintNEntry As Integer
  Private mintMEntry As Integer

  Private mintNTempFile As Integer

  Private mintCachePos As Integer

  Friend Sub New()
    mintNEntry = 0
    mintNTempFile = 0
    mintCachePos = 0
  End Sub

  Friend Sub ClearAll()
    With Me
      For intI As Integer = 1 To .mintNEntry
        If .mEntry(intI).mblnIsTempFile Then
          .mEntry(intI).DeleteTempFile()
        End If
      Next intI
      .mintNEntry = 0
      .mintNTempFile = 0
      .mintCachePos = 0
    End With
  End Sub

  ''' <summary>
  ''' Compacts in place and keeps the order, which the binary search relies on. Example: with A, B,
  ''' A and A to clear, B moves to slot 1, slots 2 and 3 become Nothing and the count becomes 1.
  ''' </summary>
  Friend Sub ClearColl(ByVal vstrMediaCollPathFileUCASE As String)
'Mit der übergebenen Media-Sammlungs-PathFile assoziierte Daten aus mEntry löschen.
'Reihenfolge in mEtnry nicht ändern.

    Dim intDest As Integer = 0
    With Me
      For intOrig As Integer = 1 To .mintNEntry
        If .mEntry(intOrig).mstrMediaCollPathFile = vstrMediaCollPathFileUCASE Then
          If .mEntry(intOrig).mblnIsTempFile Then
            Call .mEntry(intOrig).DeleteTempFile()
            .mintNTempFile -= 1
          End If
        Else
          intDest += 1
          .mEntry(intDest) = .mEntry(intOrig)
        End If
        If intOrig > intDest Then .mEntry(intOrig) = Nothing
      Next intOrig

      .mintNEntry = intDest
    End With
  End Sub

  Friend Sub Add(ByVal vstrMediaCollPathFileUCASE As String, _
                 ByVal veintMT As genuMT, _
                 ByVal vstrKey As String, _
                 ByVal vstrRetVal As String, _
                 ByVal vblnIsTempFile As Boolean)
    Dim intIEntry As Integer
    Dim intI As Integer

'Ist Cache zu gross geworden? Lösche älteste Datei
    If vblnIsTempFile And Me.mintNTempFile > mintMAX_TEMP_FILE_COUNT Then
      Call Me.DeleteEntry(Me.LowestEntry(True))
    End If
    If Me.mintNEntry >= mintMAX_ENTRY_COUNT Then
      Call Me.DeleteEntry(Me.LowestEntry(False))
    End If

    ' Positive means the entry is present; negative is the insert position that keeps the order.
    intIEntry = Me.GetEntryInd(vstrMediaCollPathFileUCASE, veintMT, vstrKey)
    If intIEntry > 0 Then
  'Bereits in Cache => nur Position aktualisieren
      With Me
        If intIEntry < .mintNEntry Then
          .mintCachePos += 1
          .mEntry(intIEntry).mintCachePos = .mintCachePos
        End If
      End With
    Else
  'Noch nicht im Cache: hinzufügen + Position aktualisieren
      With Me
        .mintCachePos += 1

          Dim NewEntry As New clsMediaCollCacheEntry(vstrMediaCollPathFileUCASE, _
                                                     veintMT, _
                                                     vstrKey, _
                                                     vstrRetVal, _
                                                     vblnIsTempFile, _
                                                     .mintCachePos)

        intIEntry = Math.Abs(intIEntry)
        .mintNEntry += 1
        ' Grows with 100 spare slots so each insert need not reallocate.
        If .mintNEntry > .mintMEntry Then
  'Kapazität erhöhen
          .mintMEntry = .mintNEntry + 100
          ReDim Preserve .mEntry(0 To .mintMEntry)
        End If

        ' Moves entries up from the end to free the insert slot. For example, inserting at 2 into
        ' 3 entries copies 3 to 4, then 2 to 3.
        If intIEntry < .mintNEntry Then
  'Einfügen und verschieben
          For intI = .mintNEntry To intIEntry + 1 Step -1
            .mEntry(intI) = .mEntry(intI - 1)
          Next intI
        End If
        .mEntry(intIEntry) = NewEntry
        If vblnIsTempFile Then .mintNTempFile += 1

      End With
    End If
  End Sub

  Friend Sub Remove(ByVal vstrMediaCollPathFileUCASE As String, _
                    ByVal veintMT As genuMT, _
                    ByVal vstrKey As String)
    Dim intIEntry As Integer

    intIEntry = GetEntryInd(vstrMediaCollPathFileUCASE, veintMT, vstrKey)
    If intIEntry > 0 Then
      Call Me.DeleteEntry(intIEntry)
    End If
  End Sub


  ''' <summary>
  ''' An index of 0, which LowestEntry returns when nothing matches, is ignored. Later entries shift
  ''' down so the order stays sorted.
  ''' </summary>
  Private Sub DeleteEntry(ByVal vintIEntry As Integer)
'Verschiebt die nachfolgenden Items nach oben.

    Dim intI As Integer

    If vintIEntry > 0 Then
      With Me
        If .mEntry(vintIEntry).mblnIsTempFile Then
          .mEntry(vintIEntry).DeleteTempFile()
          .mintNTempFile -= 1
        End If
        For intI = vintIEntry To .mintNEntry - 1
          .mEntry(intI) = .mEntry(intI + 1)
        Next intI
        .mEntry(.mintNEntry) = Nothing
        .mintNEntry -= 1
      End With
    End If
  End Sub

  'Returns index in mEntry of the entry with the lowest cache position. The position is renewed
  ' each time an entry is added again -> most frequently used entries are less likely to be deleted.
  Private Function LowestEntry(ByVal vblnOnlyTempFiles As Boolean) As Integer
    Dim intIEntry As Integer
    Dim intLowestEntry As Integer = 0
    Dim intLowestPos As Integer = Integer.MaxValue
    With Me
      For intI As Integer = 1 To .mintNEntry
        If (.mEntry(intI).mblnIsTempFile _
            Or Not vblnOnlyTempFiles) _
        AndAlso .mEntry(intI).mintCachePos < intLowestPos Then
          intLowestPos = .mEntry(intI).mintCachePos
          intLowestEntry = intI
        End If
      Next intI
      intIEntry = intLowestEntry
    End With
    Return intIEntry
  End Function


  'Returns the position (> 0) of an existing entry, otherwise -(insert position).
  'Binary search by key, media type and media collection.
  Private Function GetEntryInd(ByVal vstrMediaCollPathFileUCASE As String, _
                               ByVal veintMT As genuMT, _
                               ByVal vstrKey As String) As Integer

    ' Bounds are exclusive: intLo starts at 0 and intHi at count plus 1, so intMid always lies
    ' from 1 to the count. When intLo plus 1 equals intHi, intHi is the insert position. Example:
    ' with keys b, d, f and a search for e, mid 2 gives d, so intLo becomes 2; mid 3 gives f, so
    ' intHi becomes 3; the loop stops and returns -3.
    Dim intIEntry As Integer
    If mintNEntry = 0 Then Return -1

    Dim intLo As Integer
    Dim intHi As Integer
    Dim intMid As Integer
    Dim blnFound As Boolean

    intIEntry = 0
    intLo = 0
    intHi = mintNEntry + 1
    blnFound = False
    Do
      intMid = (intLo + intHi) \ 2
      With mEntry(intMid)

        Select Case .mstrKey
        Case Is < vstrKey
          intLo = intMid
          Continue Do

        Case Is > vstrKey
          intHi = intMid
          Continue Do

        Case Else
          Select Case .meintMT
          Case Is < veintMT
            intLo = intMid
            Continue Do

          Case Is > veintMT
            intHi = intMid
            Continue Do

          Case Else
            Select Case .mstrMediaCollPathFile
            Case Is < vstrMediaCollPathFileUCASE
              intLo = intMid
              Continue Do
            Case Is > vstrMediaCollPathFileUCASE
              intHi = intMid
              Continue Do
            Case Else
              ' A matching temp entry whose file has vanished is deleted and reported as missing
              ' at the same spot. Add then reinserts it there and keeps the order.
              If .mblnIsTempFile _
              AndAlso Not FileExists(.mstrRetVal) Then
                Me.DeleteEntry(intMid)
                intIEntry = -intMid
              Else
                intIEntry = intMid
              End If
              blnFound = True
              Exit Do
            End Select
          End Select
        End Select
      End With
    Loop While (intLo + 1 < intHi)

    If Not blnFound Then
      intIEntry = -intHi
    End If
    Return intIEntry
  End Function


  ''' <summary>
  ''' A hit here does not renew the entry's cache position.
  ''' </summary>
  Friend Function FindEntry(ByVal vstrMediaCollPathFileUCASE As String, _
                            ByVal veintMT As genuMT, _
                            ByVal vstrKey As String) As clsMediaCollCacheEntry
    Dim intIEntry As Integer
    intIEntry = GetEntryInd(vstrMediaCollPathFileUCASE, veintMT, vstrKey)
    If intIEntry > 0 Then
      Return Me.mEntry(intIEntry)
    Else
      Return Nothing
    End If
  End Function

End Class


Friend Class clsMediaCollCacheEntry
  Friend mstrMediaCollPathFile As String
  Friend meintMT As genuMT
  Friend mstrKey As String

  Friend mstrRetVal As String
  Friend mblnIsTempFile As Boolean

  Friend mintCachePos As Integer

  Friend Sub New(ByVal vstrMediaCollPathFileUCASE As String, _
                 ByVal veintMT As genuMT, _
                 ByVal vstrKey As String, _
                 ByVal vstrRetVal As String, _
                 ByVal vblnIsTempFile As Boolean, _
                 ByVal vintCachePos As Integer)
    ' Callers must pass the path already uppercased, because ClearColl and GetEntryInd compare it
    ' as stored.
    mstrMediaCollPathFile = vstrMediaCollPathFileUCASE
    meintMT = veintMT
    mstrKey = vstrKey
    mstrRetVal = vstrRetVal
    mblnIsTempFile = vblnIsTempFile
    Me.mintCachePos = vintCachePos
  End Sub

  ''' <summary>
  ''' Does nothing for entries that are not temp files or whose file no longer exists.
  ''' </summary>
  Friend Sub DeleteTempFile()
    If Me.mblnIsTempFile Then
      If FileExists(Me.mstrRetVal) Then
        SecureKill(Me.mstrRetVal)
      End If
    End If
  End Sub

End Class
