Option Explicit On
Imports System.Text
Imports System.IO
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Layout: a 20-byte header, index entries of 32 bytes (format 30000) or 64 bytes (format
''' 40008), then all names as UTF-16 chars, then all contents.
''' </summary>
Friend Class clsDataPack
    ' Ein Datenpack kann den Inhalt vieler Dateien oder auch eines ganzen Verzeichnisbaums enthalten.
    ' Die Dateien können auch komprimiert sein.
    '          Falls eine Zieldatei bereits existiert, kann diese Klasse entscheiden, ob die Datei 
    ' überschrieben werden soll.
    '          Das Problem der Sonderzeichen ist hier beseitigt, da die Ziele mit Hilfe der Encodingeinstellung
    ' des Filestreams rasch problemlos ansteuerbar sind


    ' Datastruktur:

    '       Kopf:
    '               Versionsinfo            Int
    '               Programmversion         Int
    '               Anzahl Dateien          Int
    '               Pos.Indexdaten          Int
    '               Pos.Daten               Int

    '       Fileindex (altes Format 30000; ab 40008 zusätzlich ReqVersion, unkomprimierte Grösse, Schreibdatum und Hash):
    '               Datenversion            Int
    '               CompType                Int (als Int gespeichert, als Enum eingelesen)
    '               Filetype                Int
    '               Strdestfolderfile.Leng  Int
    '               Namestartpos            Int
    '               NameEndpos              Int
    '               Datastartpos            Int
    '               DataEndpos              Int
    '               (keine Filenamen, diese stehen alle beisammen "Filenamenbereich")

    '       Filenamenbereich:
    '               Die Filenamenstrings hintereinandergestellt, unmittelbar "vor" den Inhalten. Auch die Ordnerstruktur ist
    '               ablesbar. alle Pfade sind relativ. die restlichen "Eigenschaften" der Dateien stehen seperat vorne.
    '               Der Vorteil ist, dass man vor dem Importieren sehen kann, wohin die Inhalte kommen.

    '       Daten: Die Daten werden aneinandergereiht.



    '       ================ Dateiaustausch-Funktionen ======================
    Friend Shared mencENCODING As System.Text.Encoding = System.Text.Encoding.Unicode

    Private mstrPathFile As String              'Der Pfad und der Name des Datenpakets

    Private mblnIsValid As Boolean              'Gibt an, ob es sich um ein gültiges Datenpaket handelt

    Private mintIndexBegin As Integer           'Beginn des Inhaltsverzeichnisses
    ''' <summary>
    ''' Despite its name, this is where the name area starts. Create puts all names here, and
    ''' the contents follow the last name.
    ''' </summary>
    Private mintDataBegin As Integer            'Beginn der Daten


    ''' <summary>
    ''' Used from index 1 to mintNFile. Element 0 stays empty.
    ''' </summary>
    Private mFile() As clsDataPackFile          'Interface zu den einzelnen Dateien im Datenpaket

    Private mintNFile As Integer                'Anzahl Dateien im Datenpaket

    Private mblnCancelExtract As Boolean        'Gibt an, obs abgebrochen werden soll. nur gut wenns nur eine klasseninstanz gibt

    Friend Sub New()
        mstrPathFile = ""
        ' A pack built in memory counts as valid. Only the file constructor starts out
        ' invalid.
        mblnIsValid = True
    End Sub

    Friend Sub New(ByVal vstrPathFile As String)

        mstrPathFile = vstrPathFile             'Pfad und Dateinamen besorgen

        mblnIsValid = False                    'Klasse als ungültig markieren. wird am schluss wieder auf TRUE gesetzt

        If Not FileExists(mstrPathFile) Then Exit Sub   'Wenn das File nicht existiert kann man gleich aussteigen

        Dim brd As BinaryReader             'Binary-reader verweis
        Dim fst As FileStream               'Filestream-verweis
        brd = Nothing                       'Initialisieren
        fst = Nothing                       'initialisieren

        Try                                                                         'Errorhandler starten
            fst = New FileStream(mstrPathFile, _
               FileMode.Open, FileAccess.Read, FileShare.Read)          'Filestream erstellen
            brd = New BinaryReader(fst, mencENCODING)                                 'Binaryreader erstellen

            Dim lngFileLen As Long                                                  'Dateilänge
            Dim intVersion As Integer                                               'Version des Datenpackformats
            Dim intFileVers As Integer                                              'Programmversion
            intVersion = brd.ReadInt32                                              'Formatversion einlesen
            intFileVers = brd.ReadInt32                                             'Programmversion einlesen
            ' Formats above 40050 are refused. Anything below 40008 is read with the 32-byte
            ' index.
            If 40050 < intVersion Then                                         'Daten von einer neueren Version können nicht gelesen werden
                VersionError(mstrPathFile, intVersion) : Exit Sub
            End If
            Dim blnOldFormatArt As Boolean = intVersion < 40008        ' Bis zur Version 40008 wurde das alte Indexformat verwendet
            Dim intI As Integer
            lngFileLen = fst.Length                                                 'Dateilänge anschreiben

            mintNFile = brd.ReadInt32
            mintIndexBegin = brd.ReadInt32
            mintDataBegin = brd.ReadInt32
            ReDim mFile(mintNFile)

            ' Index entries are read back to back right after the 20-byte header, without
            ' seeking to mintIndexBegin.
            For intI = 1 To mintNFile
                mFile(intI) = New clsDataPackFile(blnOldFormatArt, brd)
                ' One out-of-range entry empties the whole list. The pack then holds no files
                ' but still counts as valid.
                If Not mFile(intI).CheckIntegrity(lngFileLen) Then
                    mintNFile = 0
                    Exit For
                End If
            Next

            With fst
                For intI = 1 To mintNFile
                    Dim cdpk As clsDataPackFile = mFile(intI)
                    ' Names are read only after all entries are known, because the reader
                    ' jumps to each name's position. With UTF-16, a name of 10 chars occupies
                    ' 20 bytes.
                    SetFileStreamPosition(fst, cdpk.mlngNameStart)
                    cdpk.mstrDestFolderFile = New String(brd.ReadChars(cdpk.mintNameLen_chr))
                Next
            End With

            ' Any exception above leaves mblnIsValid False, so Extract then returns -1.
            mblnIsValid = True                  'So ists gut
        Catch exc As Exception
        Finally
            SecureClose(brd, fst)           'Dateiverweise wegräumen

        End Try

    End Sub

    Friend Sub Add(ByVal vstrUncompressedPF As String, ByVal vstrCompressedPF As String, ByVal vstrDestFolderFile As String, ByVal vintReqVersion As Integer, ByVal vintVersion As Integer, ByVal veintFileType As clsDataPackFile.menuFileType)

        ' Hinzufügen einer Datei, die bereits komprimiert existiert
        mintNFile += 1
        ' ReDim Preserve also works while mFile is still Nothing, as it is after the
        ' parameterless constructor.
        ReDim Preserve mFile(mintNFile)
        ' A file passed in already compressed is not marked for deletion, so it stays with the
        ' caller.
        mFile(mintNFile) = New clsDataPackFile(vstrUncompressedPF, vstrCompressedPF, vstrDestFolderFile, vintReqVersion, vintVersion, veintFileType)
    End Sub

    Friend Sub CompressAndAdd(ByVal vstrUncompressedPF As String, ByVal vstrDestFolderFile As String, ByVal vintReqVersion As Integer, ByVal vintVersion As Integer, ByVal veintFileType As clsDataPackFile.menuFileType)

        ' Hinzufügen einer Datei und Komprimierung. Wenn die komprimierte Datei nicht kleiner ist als die normale, wird die unkomprimierte Datei hinzugefügt
        If Not FileExists(vstrUncompressedPF) Then UnexpectedCase("") : Exit Sub


        Dim lngSizeAfterCompress As Long
        Dim lngSizeBeforeCompress As Long = SecureFileSize(vstrUncompressedPF)
        Dim strTempPathFile As String = My.Computer.FileSystem.GetTempFileName
        ' Returns the compressed size. A value of 0 or less is treated as a failed compression
        ' below.
        lngSizeAfterCompress = clsCompression.CompressFile(vstrUncompressedPF, strTempPathFile)


        mintNFile += 1
        ReDim Preserve mFile(mintNFile)

        ' Example: 1000 bytes that compress to 1000 or more are stored raw, and the temp file
        ' is removed at once. Smaller output is stored, and its temp file is flagged for
        ' DeleteTempFiles.
        If lngSizeAfterCompress > 0 And lngSizeAfterCompress < lngSizeBeforeCompress Then
            mFile(mintNFile) = New clsDataPackFile(vstrUncompressedPF, strTempPathFile, vstrDestFolderFile, vintReqVersion, vintVersion, veintFileType, True)
        Else
            mFile(mintNFile) = New clsDataPackFile(vstrUncompressedPF, "", vstrDestFolderFile, vintReqVersion, vintVersion, veintFileType)
            SecureKill(strTempPathFile)
        End If
    End Sub

    Friend ReadOnly Property FileCount() As Integer
        Get
            Return mintNFile
        End Get
    End Property

    Friend Sub Dispose()
    End Sub

    Friend Sub Create(ByVal vstrDestPF As String, ByVal vblnOldFormat As Boolean, Optional ByVal vintCurVersion As Integer = 40050)

        If FileExists(vstrDestPF) Then SecureKill(vstrDestPF)
        If mintNFile = 0 Then MsgBoxWithProgramTitle(Ty("Keine Dateien zum Verpacken gefunden:§§§§") & vbNewLine & vstrDestPF, MsgBoxStyle.OkOnly) : Exit Sub
        ' The header holds five Int32 values, 5 × 4 = 20 bytes, so the index starts at 20.
        mintIndexBegin = 20
        Dim intI As Integer
        Dim lngIndexLen As Integer = clsDataPackFile.IndexEntryLen(vblnOldFormat) * mintNFile

        ' Example: 3 files in the new format give 20 + 3 × 64 = 212, the position of the first
        ' name.
        mintDataBegin = 20 + lngIndexLen
        Dim lngCurPos As Long = mintDataBegin

        ' All names come first, then all contents. These two loops must run in the same order
        ' as the write loops below, which check every position.
        For intI = 1 To mintNFile
            lngCurPos = mFile(intI).CalcNamePos(lngCurPos)
        Next
        For intI = 1 To mintNFile
            lngCurPos = mFile(intI).CalcDataPos(lngCurPos)
        Next


        'Ausgabeverzeichnis erstellen, falls nicht exist.
        CreateDirTree(vstrDestPF, True)
        Dim fst As FileStream = New System.IO.FileStream(vstrDestPF, System.IO.FileMode.Create, System.IO.FileAccess.Write, IO.FileShare.None)
        Dim bwr As BinaryWriter = New BinaryWriter(fst, mencENCODING)
        Try
        ' The format number written is always 30000 or 40008. vintCurVersion only fills the
        ' program-version field.
        bwr.Write(IIfInt(vblnOldFormat, 30000, 40008))
        bwr.Write(vintCurVersion)
        bwr.Write(mintNFile)
        bwr.Write(mintIndexBegin)
        bwr.Write(mintDataBegin)
        Dim cdpk As clsDataPackFile
        For intI = 1 To mintNFile
            mFile(intI).Save(bwr, vblnOldFormat)
        Next

        For intI = 1 To mintNFile
            cdpk = mFile(intI)
            ' The offsets were already written into the index, so the bytes must land exactly
            ' where the index says.
            If fst.Position <> cdpk.mlngNameStart Then SyntaxError()
            ' Written as chars without a length prefix. The length in chars is stored in the
            ' index entry.
            bwr.Write(cdpk.mstrDestFolderFile.ToCharArray)
            If fst.Position <> cdpk.mlngNameEnd Then SyntaxError()

        Next


        Dim lngFileLen As Long
        For intI = 1 To mintNFile
            cdpk = mFile(intI)
            If fst.Position <> cdpk.mlngDataStart Then SyntaxError()
            Dim fstSource As FileStream = New FileStream(cdpk.mstrSourcePathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            Dim brdSource As BinaryReader = New BinaryReader(fstSource)
            Try
            lngFileLen = fstSource.Length


            ' Grosse Dateien auf einmal zu schreiben führte früher zu einem Programmabbruch.
            ' Jetzt wird in 1 MB-Paketen übertragen.

            Do
                ' Example: 2,500,000 bytes are copied as 1,000,000, 1,000,000 and 500,000. The
                ' loop runs at least once, so an empty source makes one call with zero bytes.
                bwr.Write(brdSource.ReadBytes(CInt(MinLng(lngFileLen, 1000000))))
                lngFileLen -= 1000000
            Loop Until lngFileLen <= 0

            fstSource.Flush()
            Finally
            SecureClose(brdSource, fstSource)
            End Try
            ' The end position was computed from the size taken when the entry was added. A
            ' source that has changed size since then does not match here.
            If fst.Position <> cdpk.mlngDataEnd Then SyntaxError()
        Next
        Finally
        SecureClose(bwr, fst)
        End Try


    End Sub

    ''' <summary>
    ''' Call this only after Create, which still reads these temp files as sources.
    ''' </summary>
    Friend Sub DeleteTempFiles()
        Dim intI As Integer
        For intI = 1 To mintNFile
            If mFile(intI).mblnDeleteSourceAfterCreation Then SecureKill(mFile(intI).mstrSourcePathFile)
        Next
    End Sub

    Friend Function Extract(ByVal vstrDestBasePath As String, ByVal vstrTempPath As String, ByVal vblnSilent As Boolean, ByVal vblnSkipIfExists As Boolean, ByVal vStat As clsExtractStat, Optional ByVal vStatus As clsExtractStatus = Nothing) As Integer
        ' Dekomprimiert die Dateien aus dem Datenpack ins destination Path.
        ' Existiert die Zieldatei bereits, entscheidet diese Funktion je nach Dateityp, ob sie überschrieben, umbenannt oder übersprungen wird.
        ' Rückgabeparameter: Kein Fehler: 0, bei Fehlern: -1, Wenn der Abbruch initiiert wurde: -2

        Dim eintResult As clsExtractStatus.menuResult
        Dim bwr As BinaryReader
        Dim fst As FileStream
        bwr = Nothing
        fst = Nothing

        ' Reset on every call, so a Cancel from an earlier run does not carry over.
        mblnCancelExtract = False

        Dim intI As Integer
        Dim intReturn As Integer = -1

        If Not mblnIsValid Or Not FileExists(mstrPathFile) Then Return -1

        Try
            Dim cdpk As clsDataPackFile     ' Interface auf eine Datei
            Dim strTempPathFile As String       'Temp-File, wo die komprimierte Datei steht, ev.
            Dim strDestPathFile As String       ' Pfad zu dem File, das importiert wird
            Dim blnSkip As Boolean              'Gibt an, ob die Datei nicht importiert werden soll, muss vor jeder Datei zurückgesetzt werden
            Dim strCmpareTemp As String

            strTempPathFile = clsInstallInfo.NewTempPathFile()
            strCmpareTemp = clsInstallInfo.NewTempPathFile()

            fst = New FileStream(mstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            bwr = New BinaryReader(fst, mencENCODING)
            ' The names were read in the constructor, so only contents are read from the
            ' stream here.
            For intI = 1 To mintNFile
                If mblnCancelExtract Then Exit For
                ' Alle Dateien des Datenpacks durchlaufen
                vStat.mintFilesTotal += 1
                cdpk = mFile(intI)

                If Not (vStatus Is Nothing) Then
                    eintResult = clsExtractStatus.menuResult.Unknown
                    vStatus.StartFile(cdpk.mstrDestFolderFile, cdpk.mlngSizeInDataPack)
                End If
                blnSkip = False                                                           ' Der Skip ist nur als TRUE wichtig.
                Try
                    strDestPathFile = PathAndFile(vstrDestBasePath, ReplaceDirSep(cdpk.mstrDestFolderFile))            'Zielpfad bestimmen
                    ' Names in the pack are relative. An entry whose resolved path leaves
                    ' vstrDestBasePath, for example through "..", is counted as an error by
                    ' the Catch below.
                    If Not IsInsideFolder(vstrDestBasePath, strDestPathFile) Then
                        Throw New IOException("Zielpfad liegt ausserhalb des Zielordners: " & cdpk.mstrDestFolderFile)
                    End If
                    If vblnSkipIfExists AndAlso FileExists(strDestPathFile) Then                                                'Existiert die Datei bereits?
                        If Not (vStatus Is Nothing) Then
                            vStatus.FinishFile(clsExtractStatus.menuResult.Skipped)
                        End If
                        ' Continue For skips the FinishFile call at the end of the loop, hence
                        ' the separate call above.
                        Continue For                                                                                            ' Zur nächsten Datei gehen
                    End If
                    ' Every file is first written to this temp path. The destination is only
                    ' touched after the comparison below.
                    SecureKill(strCmpareTemp)
                    Select Case cdpk.meintCompressionType

                        Case clsDataPackFile.menuCompressionType.Uncompressed
                            ' Das File braucht nicht dekomprimiert zu werden

                            If cdpk.Extract(bwr, strCmpareTemp, vStatus) < 0 Then
                                Throw New IOException("Datei konnte nicht extrahiert werden: " & cdpk.mstrDestFolderFile)
                            End If

                        Case clsDataPackFile.menuCompressionType.Compressed
                            ' Ansonsten die Kompression verwenden
                            If cdpk.mlngUncompressedFileSize <= 0 Then                                                  '<=0 ist eine Rückwärtskompatibilität.
                                If cdpk.Extract(bwr, strTempPathFile, vStatus) < 0 Then                                ' Die komprimierte Datei wird temporär extrahiert und dann dekomprimiert
                                    Throw New IOException("Datei konnte nicht extrahiert werden: " & cdpk.mstrDestFolderFile)
                                End If
                                clsCompression.DecompressFile(strTempPathFile, strCmpareTemp)
                                SecureKill(strTempPathFile)
                            Else
                                clsCompression.DecompressFile(cdpk, fst, strCmpareTemp)                                  ' Direkt die Datei aus der komprimierten Datei extrahieren
                            End If

                        ' With an unknown compression type nothing is extracted, and the file
                        ' is skipped.
                        Case Else
                            ' Datei kann nicht extrahiert werden
                            UnexpectedCase("")
                            blnSkip = True
                    End Select
                    'Hier wird das File schon im dekomprimierten Zustand liegen.


                    If cdpk.mlngLastWriteAccess <> 0 And Not blnSkip Then
                        ' Bei Datenpacks im alten Format ist kein Schreibdatum gespeichert (0).
                        Try
                            ' Set on the temp file before the move, so the destination keeps
                            ' the date from the pack. FromBinary reverses the ToBinary used
                            ' when the entry was created.
                            File.SetLastWriteTime(strCmpareTemp, DateTime.FromBinary(cdpk.mlngLastWriteAccess))
                        Catch exc As Exception
                            UnexpectedCase("")
                        End Try
                    End If


                    Dim blnRenamed As Boolean = False
                    If FileExists(strDestPathFile) Then
                        ' Identical content is counted as identical and skipped, not as
                        ' extracted.
                        If FilesAreEqual(strCmpareTemp, strDestPathFile, -1L) Then
                            ' Eine identische Datei braucht nicht importiert zu werden
                            vStat.mintFilesIdentical += 1
                            blnSkip = True
                        Else
                            Select Case cdpk.meintFileType
                                Case clsDataPackFile.menuFileType.VF
                                    Dim vResultR As MsgBoxResult
                                    ' In silent mode an existing vocabulary file is never
                                    ' overwritten. The answer No leads to saving it under a
                                    ' new name.
                                    If vblnSilent Then
                                        vResultR = MsgBoxResult.No
                                    Else
                                        ' OkCancel (1) Or AbortRetryIgnore (2) gives 3, the
                                        ' same value as YesNoCancel. DefaultButton2 makes No
                                        ' the default.
                                        vResultR = MsgBoxNormal( _
                                            Tx(Ty("Die V+datei ~1 existiert bereits. Soll sie überschrieben werden?§04337§"), cdpk.mstrDestFolderFile), _
                                                MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton2, Ty("V+datei überschreiben?§04338§"))
                                    End If
                                    Dim strInfo As String = ""
                                    If vResultR = MsgBoxResult.Yes Then
                                        ' If the old file cannot be deleted, the answer
                                        ' becomes No, and the rename prompt below opens with
                                        ' the reason.
                                        If SecureKill(strDestPathFile) < 0 Then
                                            ' Meldung, da der Löschvorgang nicht geklappt hat
                                            strInfo = Tx(Ty("Die V+datei ~1 kann nicht gelöscht werden.§04339§"), strDestPathFile) & " "
                                            strInfo &= Ty("Sie ist bereits von einer anderen Anwendung oder einem anderen Anwender geöffnet, ist schreibgeschützt oder befindet sich in einem Verzeichnis, auf das Sie keinen Schreibzugriff haben.§04340§") & vbNewLine & vbNewLine
                                            vResultR = MsgBoxResult.No
                                        End If

                                    End If
                                    If vResultR = MsgBoxResult.No Then

                                        Dim strFile As String
                                        Dim intCopy As Integer = 1

                                        ' intCopy starts at 1 and is raised before use, so the
                                        ' first candidate is name_2, then _3 and so on, until
                                        ' no file with that name exists.
                                        Do
                                            intCopy += 1
                                            strFile = WithSuffixVTCur(NoSuffixVTCur(FileOf(strDestPathFile)) & "_" & CultStr(intCopy, False))
                                        Loop While FileExists(PathOf(strDestPathFile), WithSuffixVTCur(strFile))

                                        If vblnSilent Then
                                            ' The renamed copy is saved without asking.
                                            vResultR = MsgBoxResult.Yes
                                        Else
                                            strInfo &= Tx(Ty("Möchten Sie die V+datei unter dem Namen '~1' speichern?§04341§"), strFile)
                                            ' Any answer but Yes, including No, cancels the
                                            ' whole import.
                                            If MsgBoxNormal(strInfo, MsgBoxStyle.YesNoCancel, Ty("V+datei umbenennen?§04342§")) <> MsgBoxResult.Yes Then
                                                vResultR = MsgBoxResult.Cancel
                                            End If
                                        End If

                                        strDestPathFile = PathAndFile(PathOf(strDestPathFile), strFile)
                                        blnRenamed = True
                                    End If
                                    ' Exit For leaves the loop at once. Later files are not
                                    ' processed, and the result is -2.
                                    If vResultR = MsgBoxResult.Cancel Then
                                        'Importschleife abbrechen
                                        SecureKill(strCmpareTemp)
                                        If Not (vStatus Is Nothing) Then
                                            vStatus.FinishFile(clsExtractStatus.menuResult.Skipped)
                                        End If
                                        mblnCancelExtract = True : Exit For
                                    End If

                                Case clsDataPackFile.menuFileType.Other
                                    ' Version 0 carries no version to compare, so an existing
                                    ' file of this type is never replaced.
                                    If cdpk.mintVersion = 0 Then
                                        blnSkip = True
                                    Else
                                        ' PeekVersion returns 0 for an unreadable file, so
                                        ' such a file is replaced by any packed version above
                                        ' 0.
                                        Dim intVersion As Integer = PeekVersion(strDestPathFile)
                                        If intVersion >= cdpk.mintVersion Then        'Wenn sie aktueller oder gleich alt ist. Hier soll die Datei "sicherer" sein, also nur eingelesen werden, wenn sie aktueller ist.
                                            blnSkip = True
                                        Else
                                            SecureKill(strDestPathFile)                   ' Die alte Datei löschen, um ein sauberes Einlesen zu gewährleisten
                                        End If
                                    End If
                                Case clsDataPackFile.menuFileType.Unknown
                                    UnexpectedCase("")
                                    blnSkip = True

                                Case Else
                                    ' Alle anderen Dateien vor dem Überschreiben zu sichern, ist zu mühsam. Sie werden überschrieben.
                            End Select
                        End If
                    End If

                    If blnSkip Then
                        ' Datei überspringen
                        eintResult = clsExtractStatus.menuResult.Skipped
                    Else
                        CreateDirTree(strDestPathFile, True)
                        ' For a renamed vocabulary file, strDestPathFile already holds the new
                        ' name.
                        SecureMoveFile(strCmpareTemp, strDestPathFile, False)
                        If blnRenamed Then
                            vStat.mintFilesRenamed += 1
                            eintResult = clsExtractStatus.menuResult.Renamed
                        Else
                            vStat.mintFilesExtracted += 1
                            eintResult = clsExtractStatus.menuResult.Extracted
                        End If

                    End If
                    ' Removes the temp copy that is left when the file was skipped.
                    SecureKill(strCmpareTemp)


                Catch exc As Exception
                    ' A failure on one file is counted and its name recorded. The loop then
                    ' continues with the next file.
                    UnexpectedCase("")
                    vStat.mintFilesError += 1
                    If Not vStat.mstbErrorFiles Is Nothing Then
                        If vStat.mstbErrorFiles.Length > 0 Then
                            vStat.mstbErrorFiles.Append("; ")
                        End If
                        vStat.mstbErrorFiles.Append(cdpk.mstrDestFolderFile)
                    End If
                End Try
                If Not (vStatus Is Nothing) Then
                    vStatus.FinishFile(eintResult)
                End If
            Next
            If mblnCancelExtract Then
                intReturn = -2
            Else
                intReturn = 0
            End If
        Catch exc As Exception
        Finally
            SecureClose(bwr, fst)
        End Try
        ' An exception outside the per-file handling leaves intReturn at -1.
        Return intReturn
    End Function

    Friend Sub Cancel()

        ' Bricht das Importieren ab.
        mblnCancelExtract = True

    End Sub

    Private Shared Function IsInsideFolder(ByVal vstrBasePath As String, ByVal vstrPathFile As String) As Boolean
        ' Prüft, ob der Pfad innerhalb des Basisordners liegt
        Dim strBase As String = Path.GetFullPath(If(String.IsNullOrEmpty(vstrBasePath), ".", vstrBasePath))
        ' The trailing separator stops prefix matches. Example: base C:\Data becomes C:\Data\,
        ' so C:\Data2\x.txt is rejected while C:\Data\x.txt passes. Case is ignored.
        If Not strBase.EndsWith(Path.DirectorySeparatorChar.ToString()) Then strBase &= Path.DirectorySeparatorChar
        ' GetFullPath resolves ".." before the comparison. An empty base stands for the
        ' current directory.
        Dim strFull As String = Path.GetFullPath(vstrPathFile)
        Return strFull.StartsWith(strBase, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Function PeekVersion(ByVal vstrPathFile As String) As Integer
        'Liest nur die Version einer Datei (2. Zeile) und gibt sie zurück. Bei einem Fehler wird 0 zurückgegeben

        Dim fstVF As FileStream = Nothing
        Dim srdVF As StreamReader = Nothing

        Try
            fstVF = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
            srdVF = New StreamReader(fstVF, gencIO)
            Dim intProgVers As Integer
            Dim intVFVers As Integer
            ' The first line is read only to get past it to the file version.
            intProgVers = DataInt(srdVF.ReadLine, 0)
            intVFVers = DataInt(srdVF.ReadLine, 0)
            PeekVersion = intVFVers

        Catch exc As Exception
            'Dann kümmert sich das Laden darum.
            PeekVersion = 0
        Finally
            SecureClose(srdVF, fstVF)
        End Try

    End Function
End Class

''' <summary>
''' Holds one index entry and, while a pack is being built, the source file to copy.
''' </summary>
Friend Class clsDataPackFile

    ' Hält die Informationen über eine Datei im Datenpack
    Private Const mintINDEX_ENTRY_LEN_OLD As Integer = 32    ' Eintrag ins Inhaltsverzeichnis im alten Format
    ''' <summary>
    ''' 8 Int32 and 4 Int64 fields: 8 × 4 + 4 × 8 = 64 bytes. Save and Load must keep exactly
    ''' this layout.
    ''' </summary>
    Private Const mintINDEX_ENTRY_LEN As Integer = 64        ' Eintrag ins Inhaltsverzeichnis in der Datenpackversion 40008

    Friend mstrSourcePathFile As String 'Pfad zur Quelldatei
    Friend mblnDeleteSourceAfterCreation As Boolean ' Quelldatei ist ein Tempfile, das nach dem Erstellen gelöscht wird
    Friend mstrDestFolderFile As String 'Relativer Zielpfad der Datei

    Friend mintReqVersion As Integer    'Minimale Programmversion, die zum Lesen der Datei notwendig ist
    Friend mintVersion As Integer   'Version der Datei
    Friend meintFileType As menuFileType    'Dateityp
    Friend mlngUncompressedFileSize As Long     ' Grösse der unkomprimierten Datei (-1 bei altem Format)
    Friend mlngLastWriteAccess As Long  ' Datum der letzten Änderung
    Friend mintHash As Integer      ' Checksumme des unkomprimierten Files
    Friend meintCompressionType As menuCompressionType
    Friend mlngSizeInDataPack As Long   'Grösse im Datenpack
    Friend mlngNameStart As Long    'Pos vom beginn des namens
    Friend mlngNameEnd As Long      'Pos vom ende des namens
    Friend mlngDataStart As Long    'Pos vom beginn der daten
    Friend mlngDataEnd As Long      'Pos vom ende der daten
    Friend mintNameLen_chr As Integer   ' Länge des Dateinamensstrings in Zeichen

    Friend Sub New(ByVal vblnOldFormat As Boolean, ByVal brd As BinaryReader)
        ' Lädt einen Eintrag aus dem Inhaltsverzeichnis
        Load(vblnOldFormat, brd)
    End Sub

    Friend Sub New(ByVal vstrUncompressedPF As String, ByVal vstrCompressedPF As String, ByVal vstrDestFolderFile As String, _
        ByVal vintReqVersion As Integer, ByVal vintVersion As Integer, ByVal veintFileType As menuFileType, _
        Optional ByVal vblnDeleteSourceAfterCreation As Boolean = False)
        ' Erzeugen eines neuen Interfaces
        If String.IsNullOrEmpty(vstrCompressedPF) Then
            mstrSourcePathFile = vstrUncompressedPF
            meintCompressionType = menuCompressionType.Uncompressed
        Else
            mstrSourcePathFile = vstrCompressedPF
            meintCompressionType = menuCompressionType.Compressed
        End If
        mblnDeleteSourceAfterCreation = vblnDeleteSourceAfterCreation
        mstrDestFolderFile = vstrDestFolderFile
        mintReqVersion = vintReqVersion
        mintVersion = vintVersion
        meintFileType = veintFileType

        ' Size, date and hash always come from the uncompressed file. The size in the pack
        ' comes from the file that is actually stored.
        mlngUncompressedFileSize = SecureFileSize(vstrUncompressedPF)
        mlngSizeInDataPack = SecureFileSize(mstrSourcePathFile)
        mlngLastWriteAccess = System.IO.File.GetLastWriteTime(vstrUncompressedPF).ToBinary
        mintHash = GetHashFromFile(vstrUncompressedPF)

        ' Positions stay 0 until Create runs CalcNamePos and CalcDataPos.
        mlngNameStart = 0
        mlngNameEnd = 0
        mlngDataStart = 0
        mlngDataEnd = 0
    End Sub

    Friend Shared Function IndexEntryLen(ByVal vblnOldFormat As Boolean) As Integer
        ' Gibt die Länge in Bytes der Indexzeile im Datenpack zurück, abhängig vom Format.
        If vblnOldFormat Then Return mintINDEX_ENTRY_LEN_OLD
        Return mintINDEX_ENTRY_LEN
    End Function

    Friend Function CalcNamePos(ByVal vlngCurPos As Long) As Long
        mlngNameStart = vlngCurPos
        ' This is a byte count in the pack encoding. With UTF-16 the name "a\b.txt" (7 chars)
        ' takes 14 bytes.
        vlngCurPos += clsDataPack.mencENCODING.GetByteCount(mstrDestFolderFile)
        mlngNameEnd = vlngCurPos
        Return vlngCurPos
    End Function

    Friend Function CalcDataPos(ByVal vlngCurPos As Long) As Long
        mlngDataStart = vlngCurPos
        ' The data size is the size of the stored file, compressed or not.
        vlngCurPos += mlngSizeInDataPack
        mlngDataEnd = vlngCurPos
        Return vlngCurPos
    End Function

    Friend Sub Save(ByVal bwr As BinaryWriter, ByVal vblnOldFormat As Boolean)
        ' Schreibt den Indexeintrag im alten Format (30000) oder im neuen Format
        If vblnOldFormat Then
            ' Für Version 30000

            bwr.Write(mintVersion)
            ' Old-format order: version, compression, file type, name length, then four
            ' positions. Load reads them in the same order.
            bwr.Write(CType(meintCompressionType, Integer))
            bwr.Write(CType(meintFileType, Integer))
            ' The length is in chars, not bytes. Load reads it back with ReadChars.
            bwr.Write(mstrDestFolderFile.Length)
            ' Old-format positions are Int32, so that format only suits packs under 2 GB.
            bwr.Write(CType(mlngNameStart, Integer))
            bwr.Write(CType(mlngNameEnd, Integer))
            bwr.Write(CType(mlngDataStart, Integer))
            bwr.Write(CType(mlngDataEnd, Integer))
        Else
            ' Daten für Datenpack mit Versionsnummer 40008 und höher
            bwr.Write(mintReqVersion)
            bwr.Write(mintVersion)
            bwr.Write(CType(meintFileType, Integer))
            bwr.Write(mlngUncompressedFileSize)
            bwr.Write(mlngLastWriteAccess)
            bwr.Write(mintHash)
            ' In the new format the compression type follows the hash, unlike in the old
            ' order.
            bwr.Write(CType(meintCompressionType, Integer))
            bwr.Write(mstrDestFolderFile.Length)
            ' Name positions stay Int32 in the new format. Only the data positions are Int64.
            bwr.Write(CType(mlngNameStart, Integer))
            bwr.Write(CType(mlngNameEnd, Integer))
            bwr.Write(mlngDataStart)
            bwr.Write(mlngDataEnd)

        End If

    End Sub

    Private Sub Load(ByVal vblnOldFormat As Boolean, ByVal brd As BinaryReader)
        ' Lädt den Indexeintrag der Datei aus dem Datenpack
        If vblnOldFormat Then
            ' Für Version 30000
            mintVersion = brd.ReadInt32
            CompressionType = brd.ReadInt32
            FileType = brd.ReadInt32
            mintNameLen_chr = brd.ReadInt32
            mlngNameStart = brd.ReadInt32
            mlngNameEnd = brd.ReadInt32
            mlngDataStart = brd.ReadInt32
            mlngDataEnd = brd.ReadInt32

            ' Old entries carry no required version, size, date or hash. The values -1 and 0
            ' send Extract down the temp-file route and past SetLastWriteTime.
            mintReqVersion = 0
            mlngUncompressedFileSize = -1
            mlngLastWriteAccess = 0
            mintHash = 0
        Else
            ' Für Datenpacks der Version 40008 und höher
            mintReqVersion = brd.ReadInt32
            mintVersion = brd.ReadInt32
            FileType = brd.ReadInt32
            mlngUncompressedFileSize = brd.ReadInt64
            mlngLastWriteAccess = brd.ReadInt64
            mintHash = brd.ReadInt32
            CompressionType = brd.ReadInt32
            mintNameLen_chr = brd.ReadInt32
            mlngNameStart = brd.ReadInt32
            mlngNameEnd = brd.ReadInt32
            mlngDataStart = brd.ReadInt64
            mlngDataEnd = brd.ReadInt64
        End If

        ' Derived from the positions. For example, an entry from 100 to 350 holds 250 bytes.
        mlngSizeInDataPack = mlngDataEnd - mlngDataStart
    End Sub

    Private WriteOnly Property FileType() As Integer
        Set(ByVal Value As Integer)
            Try
                ' Wert prüfen, der eingelesen wurde
                If Not [Enum].IsDefined(GetType(clsDataPackFile.menuFileType), Value) Then Throw New ArgumentOutOfRangeException("Value")
                meintFileType = CType(Value, clsDataPackFile.menuFileType)
            Catch exc As Exception
                ' Unknown makes Extract skip the file when the destination already exists.
                meintFileType = menuFileType.Unknown
                UnexpectedCase("")
            End Try
        End Set
    End Property


    Private WriteOnly Property CompressionType() As Integer
        Set(ByVal Value As Integer)
            Try
                ' Wert prüfen, der eingelesen wurde
                meintCompressionType = CType(Value, clsDataPackFile.menuCompressionType)

            Catch exc As Exception
                ' Unknown makes Extract skip the file.
                meintCompressionType = menuCompressionType.Unknown
                UnexpectedCase("")
            End Try
        End Set
    End Property


    Friend Function CheckIntegrity(ByVal vlngPackSize As Long) As Boolean
        ' prüft, ob die Adressen innerhalb des gültigen bereichs liegen (nur pos und file-grenzen)

        If mlngNameStart >= mlngNameEnd Then Return False
        If mlngDataStart > mlngDataEnd Then Return False
        If mlngNameStart < 0 Or mlngNameEnd < 0 Or mlngDataStart < 0 Or mlngDataEnd < 0 Then Return False
        If mlngNameEnd > vlngPackSize Or mlngDataEnd > vlngPackSize Then Return False
        Return True

    End Function

    Friend Function Extract(ByVal vbrdSourcePack As BinaryReader, ByVal vstrDestPathFile As String, _
        Optional ByVal vStatus As clsExtractStatus = Nothing) As Integer
        ' Erstellt eine Datei beim Dateiimport mit dem Inhalt im Datenpack.
        Dim fst As FileStream = Nothing
        Dim bwr As BinaryWriter = Nothing
        Extract = -1
        Try

            If Not PathExists(PathOf(vstrDestPathFile)) Then
                CreateDirTree(vstrDestPathFile, True)
            End If

            ' The reader is shared with the caller, so the position is set here for each file.
            SetFileStreamPosition(vbrdSourcePack.BaseStream, mlngDataStart)

            ' FileMode.Create truncates an existing file.
            fst = New FileStream(vstrDestPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
            bwr = New BinaryWriter(fst)

            'Schreibt die Datei direkt aus dem Datenpack.
            'Aufgrund der Grösse hier auch eine Statusangabe.
            Dim lngFileLen As Long
            Dim lngLoaded As Long
            Dim intCopy As Integer

            lngFileLen = mlngSizeInDataPack
            lngLoaded = 0
            Do
                ' Chunks of at most 1,000,000 bytes. SetFilePos receives the running total,
                ' for example 1,000,000 and then 1,500,000 for 1.5 MB.
                intCopy = CInt(MinLng(lngFileLen, 1000000))
                bwr.Write(vbrdSourcePack.ReadBytes(intCopy))
                lngFileLen -= intCopy
                lngLoaded += intCopy
                If Not (vStatus Is Nothing) Then
                    vStatus.SetFilePos(lngLoaded)
                End If
            Loop Until lngFileLen <= 0

            bwr.Flush()
            fst.Flush()
            Extract = 0
        Catch exc As Exception
            Extract = -1
        Finally
            SecureClose(bwr, fst)
        End Try
        Return Extract
    End Function

    ''' <summary>
    ''' Stored as Int32 in the index, so existing numbers must not change.
    ''' </summary>
    Friend Enum menuCompressionType              'Welche Kompressionsmethode hier verwendet wurde
        Unknown = -1                        'Unbekannt
        Uncompressed = 0
        Compressed = 1
    End Enum

    ''' <summary>
    ''' Stored as Int32 in the index, so existing numbers must not change.
    ''' </summary>
    Friend Enum menuFileType
        Unknown = -1    ' Unbekannter Dateityp
        Other = 0       'Alle Anderen Dateien (zB CSS)
        VF = 1          'Vokabelfile
        MedCollIndex = 2
        MedCollData = 3
    End Enum

End Class
