Imports System.Data.OleDb
Imports System.IO
Imports System.IO.Compression
Imports System.Text
Imports System.Xml

''' <summary>
''' Most helpers here catch exceptions and report failure through their return value (-1, 0, "",
''' False or Nothing). The date setters, SubDirCount, GetTextFileEncoding, GetHashFromFile and
''' FilesAreEqual open or change files without such a guard and can throw.
''' </summary>
Module modCommonFile

#Region "Declarations"

  ''' <summary>
  ''' Filter modes for PerformActionOnFile: None lets every file pass, RestrictToList only files
  ''' matching an entry, ExcludeList every file not matching one.
  ''' </summary>
  Friend Enum genuFileListMode
    None
    RestrictToList
    ExcludeList
  End Enum

  Friend Enum genuOverwriteMode
    NeverOverwrite
    AlwaysConfirm
    OnlyIfNewer
    ConfirmIfOlder
    AlwaysOverwrite
  End Enum

#End Region ' Declarations

#Region "Public Functions"

  Friend Function DirSep() As Char
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Ermittelt den Verzeichnis-Trenner auf der Platte (Backslash in Windows, vorwärts Slash unter Aix)
    ' Eingabe      :   .
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return Path.DirectorySeparatorChar

  End Function

  ''' <summary>
  ''' Only "\" is converted, so on Windows the string stays the same.
  ''' </summary>
  Friend Function ReplaceDirSep(ByVal vstrPathFile As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Konvertiert die Verzeichnis-Trennerzeichen im Pfad-Namen entsprechend dem eigenen Betriebssystem
    ' Eingabe      :  vstrPath   Pfad-Name
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return SReplace(vstrPathFile, "\", DirSep, False)

  End Function

  ''' <summary>
  ''' Empty input stays empty. A trailing "/" already counts as separator, so no DirSep is added
  ''' after it.
  ''' </summary>
  Friend Sub AddDirSep(ByRef rstrIPath As String)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Hängt ein Verzeichnis-Trennerzeichen an den übergebenen Pfad-Namen
    ' Eingabe      :  rstrPath   Pfad-Namen
    ' Ausgabe      :  rstrPath   Pfad-Namen
    '------------------------------------------------------------------------------------------------------------------

    If Len(rstrIPath) > 0 Then
      Select Case Right(rstrIPath, 1)
        Case "/", DirSep
        Case Else
          rstrIPath = rstrIPath & DirSep
      End Select
    End If

  End Sub

  Friend Function WithDirSep(ByVal vstrPath As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt den übergebenen Pfadnamen zurück, jedoch sichergestellt mit abschließendem Verzeichnis-
    '                 trennzeichen, allerdings nur wenn Pfad übergeben wurde. Ein leerer Parameter führt nicht zu
    '                 einem Rückgabewert aus nur einem Verzeichnistrennzeichen; leer übergeben -> leer zurück.
    ' Eingabe      :  vstrPath   Pfadnamen, möglicherweise ohne abschließendes Trennzeichen
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    If String.IsNullOrEmpty(vstrPath) Then Return ""

    Select Case Right(vstrPath, 1)
      Case "/", DirSep
        Return vstrPath

      Case Else
        Return vstrPath & DirSep
    End Select

  End Function

  ''' <summary>
  ''' Removes only one separator: "C:\" becomes "C:", and "a\\" becomes "a\".
  ''' </summary>
  Friend Sub RemoveDirSep(ByRef rstrIPath As String)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Entfernt ein abschließendes Verzeichnis-Trennerzeichen vom übergebenen Pfad-Namen
    ' Eingabe      :  rstrPath   Pfad-Namen
    ' Ausgabe      :  rstrPath   Pfad-Namen
    '------------------------------------------------------------------------------------------------------------------

    If Len(rstrIPath) > 0 Then
      Select Case Right(rstrIPath, 1)
        Case "/", DirSep
          rstrIPath = Left(rstrIPath, rstrIPath.Length - 1)
      End Select
    End If

  End Sub

  ''' <summary>
  ''' Removes only one leading separator: "\\srv\x" becomes "\srv\x".
  ''' </summary>
  Friend Sub RemoveDirSepAtBeginning(ByRef rstrIFile As String)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Entfernt ein führendes Verzeichnis-Trennerzeichen vom übergebenen Datei-Namen
    ' Eingabe      :  rstrIFile   Datei-Namen
    ' Ausgabe      :  rstrIFile   Datei-Namen
    '------------------------------------------------------------------------------------------------------------------

    If Len(rstrIFile) > 0 Then
      Select Case Left(rstrIFile, 1)
        Case "/", DirSep
          rstrIFile = Mid(rstrIFile, 2)
      End Select
    End If

  End Sub

  ''' <summary>
  ''' Directory.GetFiles promises no order, so with several matches it is not fixed which one comes
  ''' first. The result includes the folder path.
  ''' </summary>
  Friend Function FirstMatchingPathFile(ByVal vstrPath As String, ByVal vstrPattern As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt vollständigen Pfad und Dateinamen der ersten Datei zurück, die dem Muster entspricht.
    '                 Falls keine Datei gefunden wird, "" zurückgeben
    ' Eingabe      :  vstrPath     Pfadnamen
    '                 vstrPattern  Suchmuster
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Dim l_astrFiles() As String = SecureGetFiles(vstrPath, vstrPattern)

    If l_astrFiles IsNot Nothing AndAlso l_astrFiles.Length > 0 Then
      Return l_astrFiles(0)
    Else
      Return ""
    End If

  End Function

  ''' <summary>
  ''' A path with "*" is treated as a pattern. Errors of any kind count as "does not exist" and
  ''' never throw.
  ''' </summary>
  Friend Function FileExists(ByVal vstrPathFileTest As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob die angegebene Datei existiert; ohne Fehlerreaktion für gesperrte oder nicht
    '                 zugriffsberechtigte Dateien.
    ' Eingabe      :  vstrPathFileTest   Pfad- und Dateiname; kann auch Jokerzeichen enthalten, dann gilt der als
    '                                    existent, falls mind. eine Datei in den Suchkriterien existent ist.
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Try
      ' Only "*" switches to the pattern search. The folder must exist and at least one file must
      ' match.
      If InStr(vstrPathFileTest, "*") > 0 Then
        ' Jokerzeichen enthalten
        If PathExists(PathOf(vstrPathFileTest)) Then
          Dim l_aFiles() As String = SecureGetFiles(PathOf(vstrPathFileTest), FileOf(vstrPathFileTest))
          Return (Not l_aFiles Is Nothing AndAlso l_aFiles.Length > 0)
        Else
          Return False
        End If

      Else
        ' A path starting with two separators (a UNC path) is checked by listing its folder with
        ' the file name as pattern. Any failure counts as not existing.
        If StrBeginsWith(vstrPathFileTest, DirSep & DirSep, True) Then
          Try
            Dim l_aFiles() As String = SecureGetFiles(PathOf(vstrPathFileTest), FileOf(vstrPathFileTest))
            Return (Not l_aFiles Is Nothing AndAlso l_aFiles.Length > 0)
          Catch objException As Exception
            Return False
          End Try
        Else
          ' File.Exists returns False, without throwing, for a folder, a malformed path or missing
          ' rights.
          Return File.Exists(vstrPathFileTest)
        End If
      End If
    Catch objException As Exception
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Joined by PathAndFile, so an absolute vstrFileTest replaces vstrPathTest.
  ''' </summary>
  Friend Function FileExists(ByVal vstrPathTest As String, ByVal vstrFileTest As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob die angegebene Datei existiert; ohne Fehlerreaktion für gesperrte oder nicht
    '                 zugriffsberechtigte Dateien
    ' Eingabe      :  vstrPath   Pfadname
    '                 vstrFile   Dateiname
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return FileExists(PathAndFile(vstrPathTest, vstrFileTest))

  End Function

  ''' <summary>
  ''' Path.GetFileName returns the text after the last separator: "C:\a\b.txt" gives "b.txt", and
  ''' "C:\a\" gives "".
  ''' </summary>
  Friend Function FileOf(ByVal vstrPathFile As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Ermittelt den Datei-Namen ohne Pfad-Namen am übergebenen Pfad-Dateinamen
    ' Eingabe      :  vstrPathFile   Pfad- und Dateinamen
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return Path.GetFileName(vstrPathFile)

  End Function

  ''' <summary>
  ''' Example: "Lesson 1/2: &lt;Verbs&gt;" gives "Lesson 1-2  -Verbs-". The "?" and the double quote
  ''' vanish, ":" and "*" become blanks, and "&lt;", "&gt;" and "|" become "-".
  ''' </summary>
  Friend Function FileNameOfStr(ByVal vstrIString As String, Optional ByVal vblnAllowDirSep As Boolean = False, Optional ByVal vshoMaxLen As Short = -1, _
                               Optional ByVal vblnPerformTrim As Boolean = True) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Ändert einen Text so, dass aus ihm ein Dateiname gemacht werden kann, je nach Optionen mit Pfad-
    '                 Namen. Es werden alle Zeichen entfernt oder geändert, die unter WINDOWS in Verbindung mit einem
    '                 Dateinamen nicht zugelassen sind. Es sind dieses speziell folgende Zeichen
    '                 ?\/:*"<>|
    ' Eingabe      :  vstrIString        String, der in einen Datei- oder Pfadnamen umgewandelt werden soll
    '                 vblnAllowDirSep    Pfad-Namen dürfen enthalten sein. Dieses darf nicht für E-Mail-Adressen gelten,
    '                                    bei denen nur Dateinamen untersucht werden, aber keine Pfade
    '                 vshoMaxLen         {Default=-1} Maximale Länge, auf welche der Text eingekürzt wird
    '                 vblnPerformTrim    {Default=True} Steuert, ob führende und schließende Leer- und Steuerzeichen
    '                                    durch Trim entfernt werden sollen
    ' Ausgabe      :  .
    '------------------------------------------------------------------------------------------------------------------

    ' Erste Ersetzungen, die immer angewendeten werden.
    vstrIString = SReplace(vstrIString, "?", "", False)

    ' With vblnAllowDirSep every "/" becomes DirSep and runs of separators shrink to one. Without
    ' it both "\" and "/" become "-", so the result is a single name.
    If vblnAllowDirSep Then
      ' Sind Verzeichnis-Trenner an beliebiger Stelle zugelassen, jedenfalls alle in Pfadnamen gültig Slash-Zeichen gegen
      ' die Betriebssystem-Verzeichnistrenner ersetzen. Bei WINDOWS bleben es Backslashes, bei Unix Vorwärtsslashes)
      vstrIString = SReplace(vstrIString, "/", DirSep, False)
      Do While InStr(vstrIString, DirSep & DirSep) > 0
        ' Doppelte Gegenstriche auf einfache verdichten
        vstrIString = SReplace(vstrIString, DirSep & DirSep, DirSep, False)
      Loop
    Else
      vstrIString = SReplace(vstrIString, DirSep, "-", False)
      vstrIString = SReplace(vstrIString, "\", "-", False)
      vstrIString = SReplace(vstrIString, "/", "-", False)
    End If

    ' Weitere unzulässige Zeichen bei Windows und Unix entfernen. Der Doppelpunkt ist bei Windows ungültig, hat er nicht
    ' den Richtigen Index. Bei Unix ist er nie gültig
    vstrIString = SReplace(vstrIString, ":", " ", False)

    ' Die Zeichen *, <, >, |  und " sind nach den folgenden Ersetzungen nicht mehr enthalten

    vstrIString = SReplace(vstrIString, "*", " ", False)
    vstrIString = SReplace(vstrIString, "<", "-", False)
    vstrIString = SReplace(vstrIString, ">", "-", False)
    vstrIString = SReplace(vstrIString, "|", "-", False)
    vstrIString = SReplace(vstrIString, """", "", False)

    ' Trimming before the cut keeps leading blanks from using up vshoMaxLen. Trimming again
    ' afterwards removes a blank left at the cut. A vshoMaxLen of 0 gives "".
    If vblnPerformTrim Then
      vstrIString = Trim(vstrIString)
    End If

    If vshoMaxLen >= 0 Then vstrIString = Left(vstrIString, vshoMaxLen)

    If vblnPerformTrim Then
      Return Trim(vstrIString)
    Else
      Return vstrIString
    End If

  End Function

  ''' <summary>
  ''' Compares two files byte by byte in chunks of 1024 bytes and stops at the first difference.
  ''' Paths equal apart from case count as the same file without reading. A missing file or a
  ''' different size gives False before any content is read.
  ''' </summary>
  Friend Function FilesAreEqual(ByVal vstrPathFile1 As String, ByVal vstrPathFile2 As String, _
                                Optional ByVal vlngPathFile2Size As Long = -1) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Vergleicht den Inhalt von 2 übergebenen Dateien auf Gleichheit. Es wird bei großen Dateien nur
    '                 byteweise verglichen, bis eine Abweichung gefunden wird.
    ' Parameter    :  Name            : Typ   : IO    : Beschreibung
    '                 vstrPathFile1   : String: I     : 1. gegebener Pfad-Dateiname des zu prüfenden Files
    '                 vstrPathFile2   : String: I     : 2. gegebener Pfad-Dateiname des zu prüfenden Files
    '                 vlngPathFile2Size:  Long: I     : Falls Size für Dateiname 2 schon ermittelt wurde, hier
    '                                                   übergeben. -1=optionaler Parameter
    ' Ausgabe      :  True, wenn Dateiinhalt identisch
    ' Aufruf von   :  SetFileStreamPosition(), SecureFileSize(), SecureClose()
    '------------------------------------------------------------------------------------------------------------------
    Const lngREADCHUNKLEN As Long = 1024
    Dim l_bytFile1() As Byte, l_bytFile2() As Byte
    Dim l_objBinaryReader1 As BinaryReader = Nothing, l_objBinaryReader2 As BinaryReader = Nothing
    Dim l_bytI As Integer
    Dim l_blnGleich As Boolean
    Dim l_lngBytesToRead As Long
    Dim l_fstFile1 As FileStream = Nothing, l_fstFile2 As FileStream = Nothing
    Dim l_lngFile1Size As Long

    If vstrPathFile1.ToUpper = vstrPathFile2.ToUpper Then Return True

    If Not (FileExists(vstrPathFile1) And FileExists(vstrPathFile2)) Then
      Return False
    End If

    l_lngFile1Size = SecureFileSize(vstrPathFile1)
    ' A size passed by the caller is used as given and must be the real size of vstrPathFile2.
    If vlngPathFile2Size < 0 Then
      ' Die Dateilänge der zweiten Datei ist nicht übergeben worden, sondern muss noch ermittelt werden
      vlngPathFile2Size = SecureFileSize(vstrPathFile2)
    End If

    ' Equal sizes are required before the loop, because it counts the bytes left in file 1 only
    ' and reads the same amount from file 2.
    If l_lngFile1Size <> vlngPathFile2Size Then
      Return False
    Else
      Try
      l_fstFile1 = New FileStream(vstrPathFile1, FileMode.Open, FileAccess.Read, FileShare.Read)
      l_fstFile2 = New FileStream(vstrPathFile2, FileMode.Open, FileAccess.Read, FileShare.Read)
      l_objBinaryReader1 = New BinaryReader(l_fstFile1, gencBINARY_READER)
      l_objBinaryReader2 = New BinaryReader(l_fstFile2, gencBINARY_READER)
      l_blnGleich = True
      SetFileStreamPosition(l_fstFile1, 0)
      SetFileStreamPosition(l_fstFile2, 0)
      Do
        ' Example: 2500 bytes are read as 1024, 1024 and 452. With 0 bytes left the loop ends, and
        ' an empty pair of files compares as equal.
        l_lngBytesToRead = l_lngFile1Size - l_fstFile1.Position
        If l_lngBytesToRead >= lngREADCHUNKLEN Then
          l_bytFile1 = l_objBinaryReader1.ReadBytes(lngREADCHUNKLEN)
          l_bytFile2 = l_objBinaryReader2.ReadBytes(lngREADCHUNKLEN)
        Else
          If l_lngBytesToRead <= 0 Then Exit Do
          l_bytFile1 = l_objBinaryReader1.ReadBytes(CInt(l_lngBytesToRead))
          l_bytFile2 = l_objBinaryReader2.ReadBytes(CInt(l_lngBytesToRead))
        End If
        For l_bytI = 0 To l_bytFile1.Length - 1
          If l_bytFile1(l_bytI) <> l_bytFile2(l_bytI) Then
            l_blnGleich = False
            Exit For
          End If
        Next
      Loop While l_blnGleich
      Finally
      SecureClose(l_objBinaryReader2, l_fstFile2)
      SecureClose(l_objBinaryReader1, l_fstFile1)
      End Try
      Return l_blnGleich
    End If
  End Function

  ''' <summary>
  ''' Decides whether vstrFile passes the list filter. File name and entries are upper-cased before
  ''' comparing, so case never matters. An entry without "*" must equal the whole name. With "*",
  ''' the text before the first star must start the name and the text after it must end it.
  ''' </summary>
  Friend Function PerformActionOnFile(ByVal vstrFile As String, ByVal veintFileListMode As genuFileListMode, _
                                      ByVal vstrList() As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob Kriterien zum Verarbeiten des Files erfüllt sind
    ' Parameter     :  Name            : Typ   : IO    : Beschreibung
    '                 vstrFile          : String: I     : Dateiname zum Prüfen
    '                 veintFileListMode : Enum  : I     : Eine von genuFileListMode.*
    '                 vstrList          : String: I     : Datenliste mit Mustern, erlaubt sind '*' am Anfang, Ende,
    '                                                     Mitte.
    ' Rückgabewert :  True, wenn Verarbeiten erfolgen soll
    ' Aufruf von   :  StrBeginsWith(), StrEndsWith()
    '------------------------------------------------------------------------------------------------------------------
    Dim l_blnOk As Boolean
    Dim l_intI As Integer, l_intJ As Integer
    Dim l_strList As String, l_strFile As String

    If veintFileListMode = genuFileListMode.None Then
      ' Es steht zu verarbeiten an unabhängig von der Dateiliste, weil der Modus "keine Liste verwenden" ist
      Return True
    End If

    ' A Nothing list is handled like an empty one: ExcludeList lets every file pass,
    ' RestrictToList lets none pass.
    If vstrList Is Nothing OrElse vstrList.Length = 0 Then
      ' Es wurde eine Liste übergeben, die aber leer ist. Eine leere Liste interpretiert folgendes:
      ' Eine ausschließende Liste enthält nichts, das zu ignorieren wäre, folglich immer Verarbeiten
      ' Eine positive Liste enthält nichts, das zu verarbeiten wäre, folglich niemals verarbeiten.
      Select Case veintFileListMode
        Case genuFileListMode.ExcludeList
          Return True

        Case genuFileListMode.RestrictToList
          Return False

        Case Else
          Return False
      End Select
    End If

    ' Die Liste ist nicht leer, sondern enthält Daten

    l_blnOk = False
    ' Examples: the entry "VOC*.XML" accepts "voc_de.xml", "*.bak" accepts any name ending in
    ' ".BAK", and "*" accepts every name. Text after the first star is taken literally, so a
    ' second star in an entry is no wildcard.
    l_strFile = vstrFile.ToUpper
    For l_intI = 0 To vstrList.Length - 1
      l_strList = vstrList(l_intI)
      ' Empty or Nothing entries are skipped and never match.
      If Not String.IsNullOrEmpty(l_strList) Then
        l_intJ = InStr(l_strList, "*")
        If l_intJ = 0 Then
          ' Muss hier genau paßen
          If l_strFile = l_strList.ToUpper Then
            l_blnOk = True
            Exit For
          End If
        Else
          ' Platzhalter für beliebig viele rlevante Zeichen
          If l_intJ > 1 Then
            If Not StrBeginsWith(l_strFile, Left(l_strList, l_intJ - 1).ToUpper, True) Then Continue For
          End If
          If l_intJ < l_strList.Length Then
            If Not StrEndsWith(l_strFile, Mid(l_strList, l_intJ + 1).ToUpper, True) Then Continue For
          End If
          l_blnOk = True
          Exit For
        End If
      End If
    Next

    ' l_blnOk ist True, falls der Dateiname irgendwo in der Liste gefunden wurde. Es muß noch die Auswertung erfolgen,
    ' wie die Suchliste gewertet werden soll. Entweder als ausschließend oder als einschließend.
    Select Case veintFileListMode
      Case genuFileListMode.ExcludeList
        Return Not l_blnOk

      Case genuFileListMode.RestrictToList
        Return l_blnOk

      Case Else
        Return False
    End Select

  End Function

  ''' <summary>
  ''' Cleans a folder name or path: it trims, removes one trailing separator, strips characters not
  ''' allowed in Windows names, then ends the result with a separator. "" and "*" come back
  ''' unchanged, and a "*" in first position survives.
  ''' </summary>
  Friend Function FolderFormat(ByVal vstrName As String, ByVal vblnAllowFullPath As Boolean) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Formatiert einen Folder nach den, je nach Modus, erlaubten Zeichen für Windows-Bezeichnungen
    ' Parameter    :  Name            : Typ   : IO    : Beschreibung
    '                 vstrName          : String: I     : Zu behandelnde Ordner-Bezeichnung
    '                 vblnAllowFullPath : Boolean: I     : Nur einzelne Folder oder ganzer Pfad
    ' Rückgabewert :  Zurechtgeformter Ordner-Name
    '------------------------------------------------------------------------------------------------------------------

    Dim l_blnFound As Boolean
    Dim l_intI As Integer, l_intJ As Integer
    Dim l_chrIllegalFolderChars As String, l_chrChar As String

    If vstrName = "" Or vstrName = "*" Then
      Return vstrName
    End If

    vstrName = Trim(vstrName)
    ' Mögliche abschließende Verzeichnistrenner entfernen
    RemoveDirSep(vstrName)

    ' With vblnAllowFullPath the colon stays, so a drive such as "C:" is kept. The apostrophe,
    ' "?", "<", ">", "|", the double quote and "*" are removed in both modes.
    l_chrIllegalFolderChars = IIfStr(vblnAllowFullPath, "'?<>|", "':?<>|") & """*"
    ' Unzulässige Zeichen entfernen
    For l_intI = 1 To Len(l_chrIllegalFolderChars)
      l_chrChar = Mid(l_chrIllegalFolderChars, l_intI, 1)
      l_intJ = 0
      Do
        l_blnFound = False
        l_intJ = InStr(l_intJ + 1, vstrName, l_chrChar)
        If l_intJ > 0 Then
          l_blnFound = True
          ' A "*" in first position is not removed. l_intJ then stays 1, so the next search starts
          ' after it.
          If l_intJ > 1 Or l_chrChar <> "*" Then
            ' Ein Sternchen am Anfang stehenlassen
            vstrName = StrWithoutMid(vstrName, l_intJ, l_intJ)
            ' After a removal, the following character has moved into position l_intJ. Stepping
            ' back by one lets the next InStr examine it, so runs like "??" are fully removed.
            l_intJ = l_intJ - 1
          End If
        End If
      Loop While l_blnFound
    Next

    ' Example: FolderFormat(" Lists*? ", False) gives "Lists\" on Windows.
    If vstrName <> "" And vstrName <> "*" Then AddDirSep(vstrName)

    Return vstrName

  End Function

  ''' <summary>
  ''' Returns the last folder name, with or without a trailing separator: "C:\a\b\" and "C:\a\b"
  ''' both give "b". Only DirSep counts as separator, not "/". A string without any separator is
  ''' returned whole.
  ''' </summary>
  Friend Function FolderOfPath(ByVal vstrIPath As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt den letzten Ordner des Pfades zurück
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intPosSlash As Integer, l_intLen As Integer
    Dim l_strFolder As String

    If String.IsNullOrEmpty(vstrIPath) Then Return ""

    l_strFolder = "" : l_intLen = vstrIPath.Length
    If StrEndsWith(vstrIPath, DirSep, True) Then l_intLen = l_intLen - 1

    If l_intLen > 0 Then
      l_intPosSlash = InStrRev(vstrIPath, DirSep, l_intLen)
      If l_intLen - l_intPosSlash > 0 Then
        l_strFolder = Mid(vstrIPath, l_intPosSlash + 1, l_intLen - l_intPosSlash)
      End If
    End If
    Return l_strFolder

  End Function

  Private Sub FolderSizeStatusShow(ByVal vlngSize As Long, ByVal lblSize As Label, _
                                  ByVal vlngTotalSize As Long, ByVal lblTotalSize As Label)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Dateigrößen und Gesamtgröße anzeigen
    '------------------------------------------------------------------------------------------------------------------
    Dim l_lngSize As Long

    ' Sizes from 1 to 1023 are shown as 1024, so a non-empty size never appears below 1024 bytes.
    ' 0 and larger sizes are shown as they are.
    l_lngSize = IIfLng(vlngSize > 0 And vlngSize < 1024, 1024, vlngSize)
    lblSize.Text = CultFileLength(l_lngSize)
    lblSize.Refresh()

    l_lngSize = IIfLng(vlngTotalSize > 0 And vlngTotalSize < 1024, 1024, vlngTotalSize)
    lblTotalSize.Text = CultFileLength(l_lngSize)
    lblTotalSize.Refresh()

  End Sub

  ''' <summary>
  ''' Decodes the VT2 escapes: "ÿ0" to NUL, "ÿ1" to "ÿ", "ÿ2" to character 26 and "ÿ3" to a double
  ''' quote. The codes 4 and 5 used by IOText are not known here, so the two formats cannot be
  ''' swapped.
  ''' </summary>
  Friend Function IOTextVT2Restore(ByVal vstrText As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Macht die VT2-Umkodierung von Sonderzeichen rückgängig
    ' Bemerkungen  :  Die Umkodierung wird nur im Format VT2 vorgenommen, in dem ÿ in propriärem Text enthalten sein darf.
    '------------------------------------------------------------------------------------------------------------------
    Dim l_lngPos As Integer, l_lngOldPos As Integer
    Dim l_strAccu As String

    ' Example: 'sayÿ3hiÿ3' gives 'say"hi"'. Text without any "ÿ", and empty text, come back
    ' unchanged.
    l_strAccu = "" : l_lngOldPos = 0
    Do
      l_lngPos = InStr(l_lngOldPos + 1, vstrText, "ÿ")
      If l_lngPos = 0 Then l_lngPos = Len(vstrText) + 1
      If l_lngPos > l_lngOldPos + 1 Then
        l_strAccu = l_strAccu & Mid(vstrText, l_lngOldPos + 1, l_lngPos - l_lngOldPos - 1)
      End If
      ' A "ÿ" in the last position has no code character after it and is reported through
      ' UnexpectedCase.
      If l_lngPos <= Len(vstrText) Then
        l_lngPos = l_lngPos + 1
        If l_lngPos <= Len(vstrText) Then
          Select Case Mid(vstrText, l_lngPos, 1)
            Case "0" : l_strAccu = l_strAccu & ControlChars.NullChar
            Case "1" : l_strAccu = l_strAccu & "ÿ"
            Case "2" : l_strAccu = l_strAccu & ChrW(26)
            Case "3" : l_strAccu = l_strAccu & """"
            Case Else : UnexpectedCase("")
          End Select
        Else
          UnexpectedCase("")
        End If
      End If
      l_lngOldPos = l_lngPos
    Loop While l_lngOldPos <= Len(vstrText)

    Return l_strAccu

  End Function

  ''' <summary>
  ''' Escapes text for storage: "ÿ" becomes "ÿ1", LF becomes "ÿ4" and CR becomes "ÿ5", so the result
  ''' holds no line break characters. Example: "a", CR, LF, "ÿ" gives "aÿ5ÿ4ÿ1". IOTextRestore
  ''' reverses it.
  ''' </summary>
  Friend Function IOText(ByVal vstrText As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Kodiert ÿ, Zeilenvorschub und Wagenrücklauf für die Speicherung um
    '------------------------------------------------------------------------------------------------------------------
    Dim l_lngPos1 As Integer, l_lngPos2 As Integer, l_lngOldPos As Integer
    Dim l_bldAccu As StringBuilder

    If String.IsNullOrEmpty(vstrText) Then Return ""

    l_bldAccu = New StringBuilder(vstrText.Length)
    l_lngOldPos = 0

    ' Each pass looks for the nearest of the three special characters. A missing one counts as
    ' position Len+1, so the smallest value is either the next character to escape or the end of
    ' the text.
    Do
      l_lngPos1 = InStr(l_lngOldPos + 1, vstrText, "ÿ")
      If l_lngPos1 = 0 Then l_lngPos1 = vstrText.Length + 1
      l_lngPos2 = InStr(l_lngOldPos + 1, vstrText, ControlChars.Lf)
      If l_lngPos2 = 0 Then l_lngPos2 = vstrText.Length + 1
      If l_lngPos2 < l_lngPos1 Then l_lngPos1 = l_lngPos2
      l_lngPos2 = InStr(l_lngOldPos + 1, vstrText, ControlChars.Cr)
      If l_lngPos2 = 0 Then l_lngPos2 = vstrText.Length + 1
      If l_lngPos2 < l_lngPos1 Then l_lngPos1 = l_lngPos2

      ' Copies the plain text between the previous special character and this one unchanged.
      If l_lngPos1 > l_lngOldPos + 1 Then
        l_bldAccu.Append(Mid(vstrText, l_lngOldPos + 1, l_lngPos1 - l_lngOldPos - 1))
      End If
      ' ChrW(255) is the same character as "ÿ". Every escape starts with it, so escaping "ÿ"
      ' itself is what keeps decoding unambiguous.
      If l_lngPos1 <= vstrText.Length Then
        Select Case vstrText.Chars(l_lngPos1 - 1)
          Case ChrW(255) : l_bldAccu.Append("ÿ1")
          Case ControlChars.Lf : l_bldAccu.Append("ÿ4")
          Case ControlChars.Cr : l_bldAccu.Append("ÿ5")
        End Select
      End If
      ' The next search starts right after the escaped character. The loop ends once the position
      ' has passed the last character.
      l_lngOldPos = l_lngPos1
    Loop While l_lngOldPos <= vstrText.Length

    Return l_bldAccu.ToString()

  End Function

  ''' <summary>
  ''' Reverses IOText. A "ÿ" that stands last, or is followed by a code other than 1, 4 or 5, goes
  ''' to UnexpectedCase and adds nothing to the result.
  ''' </summary>
  Friend Function IOTextRestore(ByVal vstrText As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Macht die Umkodierung von ÿ, Zeilenvorschub und Wagenrücklauf rückgängig
    '------------------------------------------------------------------------------------------------------------------
    Dim l_lngPos As Integer, l_lngOldPos As Integer
    Dim l_bldAccu As StringBuilder

    If String.IsNullOrEmpty(vstrText) Then Return ""

    l_bldAccu = New StringBuilder(vstrText.Length)
    l_lngOldPos = 0
    Do
      l_lngPos = InStr(l_lngOldPos + 1, vstrText, "ÿ")
      If l_lngPos = 0 Then l_lngPos = vstrText.Length + 1
      If l_lngPos > l_lngOldPos + 1 Then l_bldAccu.Append(Mid(vstrText, l_lngOldPos + 1, l_lngPos - l_lngOldPos - 1))
      If l_lngPos <= vstrText.Length Then
        ' Steps onto the code character. Storing this position as l_lngOldPos makes the next copy
        ' start after the two-character escape.
        l_lngPos = l_lngPos + 1
        If l_lngPos <= vstrText.Length Then
          Select Case vstrText.Chars(l_lngPos - 1)
            Case "1"c : l_bldAccu.Append(ChrW(255))
            Case "4"c : l_bldAccu.Append(ControlChars.Lf)     ' LF
            Case "5"c : l_bldAccu.Append(ControlChars.Cr)     ' CR
            Case Else : UnexpectedCase("")
          End Select
        Else
          UnexpectedCase("")
        End If
      End If
      l_lngOldPos = l_lngPos
    Loop While l_lngOldPos <= vstrText.Length

    Return l_bldAccu.ToString()

  End Function

  ''' <summary>
  ''' Directory.CreateDirectory creates all missing parents and accepts an existing folder. Errors
  ''' are swallowed, so check PathExists when the folder is required.
  ''' </summary>
  Friend Sub CreateDir(ByVal vstrPath As String)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Stellt sicher, dass das gegebene Verzeichnis samt aller höherer Ordner existiert
    ' Bemerkungen  :  Verzeichnisse werden ggf. angelegt. Bestehende Verzeichnisse bleiben erhalten.
    '------------------------------------------------------------------------------------------------------------------

    Try
      Directory.CreateDirectory(vstrPath)
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub CreateDirTree(ByVal vstrPath As String, ByVal vblnRemoveFileNameFirst As Boolean)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Stellt sicher, dass das gegebene Verzeichnis samt aller höherer Ordner existiert
    ' Bemerkungen  :  Verzeichnisse werden ggf. angelegt. Bestehende Verzeichnisse bleiben erhalten.
    '------------------------------------------------------------------------------------------------------------------

    If vblnRemoveFileNameFirst Then
      ' Path.GetDirectoryName drops the last part: "C:\a\b.txt" gives "C:\a", and "C:\a\b\" gives
      ' "C:\a\b". A bare name gives "", and nothing is created.
      vstrPath = Path.GetDirectoryName(vstrPath)
    End If

    Try
      Directory.CreateDirectory(vstrPath)
    Catch Exception As Exception
    End Try

  End Sub

  Friend Function NoPrefix(ByVal vstrText As String, ByVal vstrPrefix As String, _
                          Optional ByVal vblnCompareBinary As Boolean = False) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt einen Text zurück, von dem der Präfix entfernt ist. Falls der Präfix am Anfang fehlt,
    '                 wird er so, wie er ist, zurückgegeben.
    ' Aufruf von   :  StrBeginsWith
    '------------------------------------------------------------------------------------------------------------------

    If String.IsNullOrEmpty(vstrText) Then Return ""
    ' A Nothing or empty text gives "", never Nothing.
    If String.IsNullOrEmpty(vstrPrefix) Then Return vstrText

    If StrBeginsWith(vstrText, vstrPrefix, vblnCompareBinary) Then
      Return Mid(vstrText, vstrPrefix.Length + 1)
    Else
      Return vstrText
    End If

  End Function

  Friend Function NoSuffix(ByVal vstrText As String, ByVal vstrSuffix As String, _
                           Optional ByVal vblnCompareBinary As Boolean = False) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt einen Text zurück, von dem der Suffix entfernt ist. Falls der Suffix am Ende fehlt,
    '                 wird er so, wie er ist, zurückgegeben.
    ' Aufruf von   :  StrEndsWith
    '------------------------------------------------------------------------------------------------------------------

    If String.IsNullOrEmpty(vstrText) Then Return ""
    If String.IsNullOrEmpty(vstrSuffix) Then Return vstrText

    If StrEndsWith(vstrText, vstrSuffix, vblnCompareBinary) Then
      ' Cuts exactly as many characters as the suffix has, once StrEndsWith has confirmed the
      ' ending.
      Return vstrText.Substring(0, vstrText.Length - vstrSuffix.Length)
    Else
      Return vstrText
    End If

  End Function

  Friend Function NoSuffix(ByVal vstrText As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Entfernt die Dateiendung mit Punkt. Ist keine Dateiendung vorhanden, keine Veränderung.
    ' Bemerkungen  :  Was immer rechts vom (letzten) Punkt steht, wird weggenommen
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intI As Integer

    ' The last dot anywhere in the string counts: "a.b.txt" gives "a.b".
    l_intI = InStrRev(vstrText, ".")
    If l_intI = 0 Then
      Return vstrText
    Else
      Return Left(vstrText, l_intI - 1)
    End If
  End Function

  ''' <summary>
  ''' Writes four bytes, lowest first, to vintIndex through vintIndex+3, so the array must hold
  ''' them. For a non-negative value: &amp;H01020304 at index 0 gives &amp;H04, &amp;H03, &amp;H02,
  ''' &amp;H01.
  ''' </summary>
  Friend Sub NumToRevBytArray(ByVal vintNum As Integer, ByRef rbytArray() As Byte, _
                              ByVal vintIndex As Integer)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Wandelt eine gegebene Zahl in ein Byte-Array in umgedrehter Reihenfolge ab gegebenem Index
    ' Parameter    :  Name        : Typ       : IO  : Beschreibung
    '                 vintNum     : Integer   :  I  : Zahl, die in ein Byte-Array umgewandelt werden soll
    '                 rbytArray() : Byte      : IO  : Byte-Array zur Rückgabe des gewandelten Wertes oder zum Befüllen
    '                                                 mit neuer Nummer
    '                 vintIndex   : Integer   :  I  : Startindex im Byte-Array, ab dem die Nummer zu wandeln ist
    ' Rückgabewert :  .
    ' Beispiel     :  NumToRevBytArray (&hA0B0C0D0, l_bytA, 5) --> l_bytA(5, 6, 7, 8) := (&hD0, &hC0, &hB0, &hA0)
    '------------------------------------------------------------------------------------------------------------------

    Dim l_intK As Integer

    For l_intK = 0 To 3
      ' Die nieder-wertige Stelle wird vorangestellt.
      rbytArray(vintIndex + l_intK) = CByte(vintNum And &HFF)

      ' Arithmetisch um 1 Byte-Stelle weiterschieben
      vintNum = vintNum >> 8
    Next

  End Sub

  ''' <summary>
  ''' Builds four characters through ChrO, lowest byte first. RevStringToNum reads them back.
  ''' </summary>
  Friend Function NumToRevString(ByVal vintNum As Integer) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Wandelt die Ganzzahl in binäre Form als String. Die niedrigsten acht-Bit-Stellen
    '                 kommen links.
    '------------------------------------------------------------------------------------------------------------------

    Dim l_intI As Integer, l_intZahlByte As Integer
    Dim l_strBytes As String

    l_strBytes = ""
    For l_intI = 1 To 4
      l_intZahlByte = vintNum And &HFF
      l_strBytes = l_strBytes & ChrO(l_intZahlByte)
      ' Arithmetisch um 1 Byte-Stelle verschieben
      vintNum = vintNum \ &H100
    Next

    Return l_strBytes

  End Function

  ''' <summary>
  ''' Writes four bytes, highest first, to vintIndex through vintIndex+3: &amp;H01020304 gives
  ''' &amp;H01, &amp;H02, &amp;H03, &amp;H04.
  ''' </summary>
  Friend Sub NumToBytArray(ByVal vintNum As Integer, ByRef rbytArray() As Byte, _
                           ByVal vintIndex As Integer)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Wandelt eine Ganzzahl in ein Byte-Array
    ' Parameter    :  Name        : Typ       : IO  : Beschreibung
    '                 vintNum     : Integer   :  I  : Zahl, die in ein Byte-Array umgewandelt werden soll
    '                 rbytArray() : Byte      : IO  : Byte-Array zur Rückgabe des gewandelten Wertes oder zum Befüllen
    '                                                 mit neuer Nummer
    '                 vintIndex   : Integer   :  I  : Startindex im Byte-Array, ab dem die Nummer zu wandeln ist
    ' Rückgabewert :  .
    '------------------------------------------------------------------------------------------------------------------

    Dim l_intK As Integer

    For l_intK = 3 To 0 Step -1
      ' Die Stelle ist wie bei der Hexadezimalschreibweise zu verstehen: Die nieder-wertige steht hinten.
      rbytArray(vintIndex + l_intK) = CByte(vintNum And &HFF)
      ' Arithmetische Stell-Verschiebung um 1 Byte (=8 Bit)
      vintNum = vintNum >> 8
    Next

  End Sub

  ''' <summary>
  ''' Joins with exactly one separator between the parts: "C:\data\" and "\list.txt" give
  ''' "C:\data\list.txt". If either part is empty, the other is returned as it is.
  ''' </summary>
  Friend Function PathAndFile(ByVal vstrPath As String, ByVal vstrFile As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Fügt einen Pfad und einen Dateinamen aneinander. Sollte ein Datei-Namen eine absolute Angabe
    '                 enthalten, so ist nur er zurückzugeben.
    ' Eingabe      :  vstrPath   Pfad-Namen
    '                 vstrFile   Datei-Namen
    ' Ausgabe      :   .
    ' Aufruf von   :  RemoveDirSep(), RemoveDirSepAtBeginning()
    '------------------------------------------------------------------------------------------------------------------

    If String.IsNullOrEmpty(vstrPath) Then Return vstrFile
    If String.IsNullOrEmpty(vstrFile) Then Return vstrPath

    ' Any ":" or doubled separator anywhere in vstrFile marks it as absolute, and it is returned
    ' alone. A single leading separator does not count as absolute; it is stripped below.
    If InStr(vstrFile, ":") > 0 Or InStr(vstrFile, DirSep & DirSep) > 0 Then
      ' Der Datei-Namen enthält bereits absolute Kennzeichnung von Pfad oder Platte.
      Return vstrFile
    End If

    ' Verzeichnis-Trenner am Ende bzw. ab Beginn entfernen
    RemoveDirSep(vstrPath)
    ' Only one separator is removed on each side, and "/" at these ends is removed as well.
    RemoveDirSepAtBeginning(vstrFile)

    Return vstrPath & DirSep & vstrFile

  End Function

  Friend Function PathAndFile(ByVal vstrPath As String, ByVal vstrSubPath As String, ByVal vstrFile As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Fügt zwei Pfade und einen Dateinamen aneinander.
    '------------------------------------------------------------------------------------------------------------------

    Return PathAndFile(PathAndPath(vstrPath, vstrSubPath), vstrFile)

  End Function

  ''' <summary>
  ''' Same rules as PathAndFile, applied to a second path part.
  ''' </summary>
  Friend Function PathAndPath(ByVal vstrPath As String, ByVal vstrSubPath As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Fügt zwei Pfade aneinander. Sollte der zweite Pfad eine absolute Angabe enthalten, so ist
    '                 nur er zurückzugeben.
    ' Eingabe      :  vstrPath    1. Pfad-Namen
    '                 vstrSubPath 2. Pfad-Namen
    ' Ausgabe      :   .
    ' Aufruf von   :  RemoveDirSep(), RemoveDirSepAtBeginning()
    '------------------------------------------------------------------------------------------------------------------

    If String.IsNullOrEmpty(vstrPath) Then Return vstrSubPath
    If String.IsNullOrEmpty(vstrSubPath) Then Return vstrPath

    If InStr(vstrSubPath, ":") > 0 Or InStr(vstrSubPath, DirSep & DirSep) > 0 Then
      ' Der Datei-Namen enthält bereits absolute Kennzeichnung von Pfad oder Platte.
      Return vstrSubPath
    End If

    ' Verzeichnis-Trenner am Ende bzw. ab Beginn entfernen
    RemoveDirSep(vstrPath)
    RemoveDirSepAtBeginning(vstrSubPath)

    Return vstrPath & DirSep & vstrSubPath

  End Function

  ''' <summary>
  ''' Parts are joined from left to right, so a later absolute part replaces everything before it.
  ''' </summary>
  Friend Function PathAndPath(ByVal vstrPath As String, ByVal vstrSubPath1 As String, ByVal vstrSubPath2 As String) _
                              As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Fügt drei Pfadteile aneinander.
    ' Eingabe      :  vstrPath   Pfadname
    '                 vstrSubPath Pfadteil
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return PathAndPath(PathAndPath(vstrPath, vstrSubPath1), vstrSubPath2)

  End Function

  Friend Function PathAndPath(ByVal vstrPath As String, ByVal vstrSubPath1 As String, ByVal vstrSubPath2 As String, _
                            ByVal vstrSubPath3 As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Fügt vier Pfadteile aneinander.
    ' Eingabe      :  vstrPath   Pfadname
    '                 vstrSubPath Pfadteil
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return PathAndPath(PathAndPath(PathAndPath(vstrPath, vstrSubPath1), vstrSubPath2), vstrSubPath3)

  End Function

  Friend Function PathAndPath(ByVal vstrPath As String, ByVal vstrSubPath1 As String, ByVal vstrSubPath2 As String, _
                              ByVal vstrSubPath3 As String, ByVal vstrSubPath4 As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Fügt fünf Pfadteile aneinander.
    ' Eingabe      :  vstrPath   Pfadname
    '                 vstrSubPath Pfadteil
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Return PathAndPath(PathAndPath(PathAndPath(PathAndPath(vstrPath, vstrSubPath1), vstrSubPath2), vstrSubPath3), _
                       vstrSubPath4)

  End Function

  Friend Function PathExists(ByVal vstrPathTest As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob der angegebene Pfad existiert.
    '------------------------------------------------------------------------------------------------------------------

    Return Directory.Exists(vstrPathTest)

  End Function

  Friend Function PathExists(ByVal vstrPathTest As String, ByVal vstrFolderTest As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob der aus Pfad und Unterordner zusammengesetzte Pfad existiert.
    ' Aufruf von   :  PathAndPath()
    '------------------------------------------------------------------------------------------------------------------

    Return Directory.Exists(PathAndPath(vstrPathTest, vstrFolderTest))

  End Function

  ''' <summary>
  ''' Returns the parent including its trailing separator: "C:\a\b\" and "C:\a\b" give "C:\a\", and
  ''' "C:\a" gives "C:\". A name without separator, or a lone separator, gives "".
  ''' </summary>
  Friend Function ParentPath(ByVal vstrPath As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt den übergeordneten Ordner zurück.
    ' Eingabe      :  vstrPath   Pfadnamen
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intPosition As Integer

    If String.IsNullOrEmpty(vstrPath) Then Return ""
    If Not StrEndsWith(vstrPath, DirSep, True) Then
      l_intPosition = InStrRev(vstrPath, DirSep)
    Else
      If vstrPath.Length = 1 Then
        ' Nur Verzeichnistrenner, kein Vorgänger
        Return ""
      Else
        ' Verzeichnistrenner beim Suchen überspringen
        l_intPosition = InStrRev(vstrPath, DirSep, vstrPath.Length - 1)
      End If
    End If

    If l_intPosition = 0 Then
      Return ""
    Else
      Return Left(vstrPath, l_intPosition)
    End If

  End Function

  ''' <summary>
  ''' A colon at position 2 marks a drive letter, and a leading double separator marks a UNC path.
  ''' Every other form counts as not complete.
  ''' </summary>
  Friend Function PathIsComplete(ByVal vstrPath As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  prüft, ob ein Pfadname vollständig ist
    ' Eingabe      :  vstrPath   Pfad- und Datei-Namen
    ' Ausgabe      :   .
    ' Bemerkungen  :  Der übergebene Pfad ist vollständig, wenn er eine Laufwerks-Information enthält
    '                 oder wenn es ein Netzwerk-Pfad ist. Im Gegensatz zu rel. Pfaden zum aktuellen Laufwerk und
    '                 Verzeichnis.
    '------------------------------------------------------------------------------------------------------------------

    Return (InStr(vstrPath, ":") = 2) OrElse StrBeginsWith(vstrPath, DirSep & DirSep, True)

  End Function

  ''' <summary>
  ''' Each Close runs in its own Try, so a failing first Close still lets the second one run.
  ''' Nothing arguments are skipped.
  ''' </summary>
  Friend Sub SecureClose(ByVal srd As StreamReader, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen StreamReader-Stream; ignoriert jeden Fehler.
    ' Parameter    :  Name                        : Typ        : IO   : Beschreibung
    '                 srd                         : StreamReader:  m :
    '                 fst                         : FileStream :  o :
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not srd Is Nothing Then srd.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  ''' <summary>
  ''' The writer is closed before its stream, so it can still flush into the open stream. Closing an
  ''' already closed FileStream again has no further effect.
  ''' </summary>
  Friend Sub SecureClose(ByVal swr As StreamWriter, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen StreamWriter und ggf. den FileStream; ignoriert jeden Fehler.
    ' Eingabe      :  swr   StreamWriter
    '                 fst   FileStream, Optional
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not swr Is Nothing Then swr.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal swr As StreamWriter, ByVal mst As MemoryStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen StreamWriter und den MemoryStream; ignoriert jeden Fehler.
    ' Eingabe      :  swr   StreamWriter
    '                 mst   MemoryStream
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not swr Is Nothing Then swr.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not mst Is Nothing Then mst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal srd As StreamReader, ByVal mst As MemoryStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen StreamReader und den MemoryStream; ignoriert jeden Fehler.
    ' Eingabe      :  srd   StreamReader
    '                 mst   MemoryStream
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not srd Is Nothing Then srd.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not mst Is Nothing Then mst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal brd As BinaryReader, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen BinaryReader und ggf. den FileStream; ignoriert jeden Fehler.
    ' Eingabe      :  brd   BinaryReader
    '                 fst   FileStream, Optional
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not brd Is Nothing Then brd.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal bwr As BinaryWriter, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen BinaryWriter und ggf. den FileStream; ignoriert jeden Fehler.
    ' Eingabe      :  bwr   BinaryWriter
    '                 fst   FileStream, Optional
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not bwr Is Nothing Then bwr.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal brd As BinaryReader, ByVal mst As MemoryStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen BinaryReader und den MemoryStream; ignoriert jeden Fehler.
    ' Eingabe      :  brd   BinaryReader
    '                 mst   MemoryStream
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not brd Is Nothing Then brd.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not mst Is Nothing Then mst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal bwr As BinaryWriter, ByVal mst As MemoryStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen BinaryWriter und den MemoryStream; ignoriert jeden Fehler.
    ' Eingabe      :  bwr   BinaryWriter
    '                 mst   MemoryStream
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not bwr Is Nothing Then bwr.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not mst Is Nothing Then mst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal gzs As GZipStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt GZipStream. Ungültige Angaben werden ignoriert.
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not gzs Is Nothing Then gzs.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal gzs As GZipStream, ByVal fst As FileStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt GZipStream und FileStream. Ungültige Angaben werden ignoriert.
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not gzs Is Nothing Then gzs.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal gzs As GZipStream, ByVal mst As MemoryStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt GZipStream und MemoryStream. Ungültige Angaben werden ignoriert.
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not gzs Is Nothing Then gzs.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not mst Is Nothing Then mst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal xrd As XmlReader, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt auf gewünschte Weise Read-Files. Vorsicht, Schließen des XML-Reader schließt auch den
    '                 dahinter hängenden FileStream!
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not xrd Is Nothing Then xrd.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal xwr As XmlWriter, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt auf gewünschte Weise Write-Files. Vorsicht, Schließen des XML-Writer schließt auch den
    '                 dahinter hängenden FileStream!
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not xwr Is Nothing Then xwr.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  ''' <summary>
  ''' Closes the reader, then the writer, then the stream, each independently of the others'
  ''' failures.
  ''' </summary>
  Friend Sub SecureClose(ByVal brd As BinaryReader, ByVal bwr As BinaryWriter, Optional ByVal fst As FileStream = Nothing)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt Read- und Write-Binär-Files; ignoriert jeden Fehler.
    ' Parameter    :  Name                        : Typ        : IO   : Beschreibung
    '                 brd                         : BinaryReader:  m : Binäre Read-Datei, nicht XmlReader
    '                 bwr                         : BinaryWriter:  m : Binäre Write-Datei, nicht XmlWriter
    '                 fst                         : FileStream :  o : Ursprung-Datei bei Reader oder Writer; If Nothing
    '                                                                 dann kein Close ausgeführt
    '------------------------------------------------------------------------------------------------------------------
    Try
      If Not brd Is Nothing Then brd.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not bwr Is Nothing Then bwr.Close()
    Catch Exception As Exception
    End Try
    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal fst As FileStream)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt einen gegebenen FileStream; ignoriert jeden Fehler.
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not fst Is Nothing Then fst.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Sub SecureClose(ByVal wrp As System.Net.WebResponse)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Schließt eine gegebene Web-Response.
    '------------------------------------------------------------------------------------------------------------------

    Try
      If Not wrp Is Nothing Then wrp.Close()
    Catch Exception As Exception
    End Try

  End Sub

  Friend Function SecureFileCopy(ByVal vstrSrcPathFile As String, ByVal vstrDestPathFile As String) As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Kopiert eine gegebene Datei, ggf. unter neuem Namen, an das gewünschte Ziel
    ' Parameter    :  Name           : Typ   : IO  : Beschreibung
    '                 vstrSrcPathFile: String:  I  : Pfad- und Dateiname der Quellatei
    '                 vstrDestPathFile   : String:  I  : Pfad- und Dateiname der Zieldatei
    ' Rückgabewert :  0 ok
    '                -1 Kopieren schlug fehl
    '------------------------------------------------------------------------------------------------------------------

    Try
      ' File.Copy is called without overwrite, so an existing destination fails and returns -1, as
      ' does a missing destination folder.
      File.Copy(vstrSrcPathFile, vstrDestPathFile)
      Return 0
    Catch Exception As Exception
      Return -1
    End Try

  End Function

  Friend Function PathOf(ByVal vstrPathFile As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Ermittelt den Pfad-Namen ohne Datei-Namen am übergebenen Pfad-Dateinamen
    ' Eingabe      :  vstrPathFile   Pfad- und Dateinamen
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------

    Try
      ' Unlike SplitPathFile, the result has no trailing separator: "C:\a\b.txt" gives "C:\a".
      ' Path.GetDirectoryName gives Nothing for a root such as "C:\" and "" for a bare name. An
      ' invalid path gives "".
      Return Path.GetDirectoryName(vstrPathFile)
    Catch Exception As Exception
      Return ""
    End Try

  End Function

  Friend Function SecureFileSize(ByVal vstrIPathFile As String) As Long
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt die Dateilänge zurück. Im Fehlerfall wird 0 zurückgegeben, also genau so als wäre es eine
    '                 leere Datei.
    ' Rückgabewert :  Gibt die Dateilänge zurück
    '------------------------------------------------------------------------------------------------------------------

    Try
      ' A missing or unreadable file gives 0, the same as an empty file, so callers cannot tell
      ' the two apart.
      Return FileLen(vstrIPathFile)
    Catch Exception As Exception
      Return 0
    End Try

  End Function

  ''' <summary>
  ''' With vdtmErrorVal omitted, an error returns Nothing, which for Date is its default value
  ''' Date.MinValue.
  ''' </summary>
  Friend Function SecureFileDateTime(ByVal vstrIPathFile As String, Optional ByVal vdtmErrorVal As Date = Nothing) As Date
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt das Datum zurück, an welchem die Datei zuletzt geändert wurde. Im Fehlerfall wird das
    '                 an den Parameter vdtmErrorVal übergebene Datum zurückgegeben.
    ' Rückgabewert :  Gibt das Datum der letzten Änderung der Datei zurück
    '------------------------------------------------------------------------------------------------------------------

    Try
      Return FileDateTime(vstrIPathFile)
    Catch Exception As Exception
      Return vdtmErrorVal
    End Try

  End Function

  ''' <summary>
  ''' Empty names and names with "*" are refused with -1 before any delete is tried.
  ''' </summary>
  Friend Function SecureKill(ByVal vstrPathFile As String) As Short
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Löscht die gegebene Datei; ohne Fehlermeldung, egal welcher Fehler als 'kann nicht löschen'
    '                 gefolgert wird.
    ' Parameter    :  Name      : Typ       : IO: Beschreibung
    '                 vstrPathFile: String    :  I: Vollständige Datei-Name
    ' Rückgabewert :  0 - Datei wurde gelöscht oder war bereits gelöscht
    '                -1 - Datei konnte nicht gelöscht werden
    '------------------------------------------------------------------------------------------------------------------
    If String.IsNullOrEmpty(vstrPathFile) OrElse InStr(vstrPathFile, "*") > 0 Then Return -1

    Try
      ' File.Delete does not throw for an already missing file, so that case returns 0. A missing
      ' folder does throw and returns -1.
      File.Delete(vstrPathFile)
      Return 0
    Catch Exception As Exception
      Return -1
    End Try

  End Function

  Friend Function SecureKillPath(ByVal vstrPath As String, ByVal vblnRecursive As Boolean) As Short
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Löscht den gegebenen Ordner; ohne Fehlermeldung, egal welcher Fehler als 'kann nicht löschen'
    '                 gefolgert wird.
    ' Parameter    :  Name        : Typ    : IO: Beschreibung
    '                 vstrPath    : String : I : Vollständiger Pfad-Name
    '                 vblnRecursive:  Boolean: I:  True lösche Ordner mit allen Datein und Ordnern;
    '                                              False lösche Ordner nur, wenn leer
    '------------------------------------------------------------------------------------------------------------------
    If String.IsNullOrEmpty(vstrPath) OrElse InStr(vstrPath, "*") > 0 Then Return -1

    Try
      ' With vblnRecursive False, a folder that still holds anything fails and returns -1, as does
      ' a missing folder.
      Directory.Delete(vstrPath, vblnRecursive)
      Return 0
    Catch Exception As Exception
      Return -1
    End Try

  End Function

  Friend Function SecureMoveFile(ByVal vstrSourcePathFile As String, ByVal vstrDestPathFile As String, _
                                 Optional vblnRetryAfterDelay As Boolean = False) As Short
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Umbenennen einer Datei. Im Fehlerfall, falls gewünscht, zunächst 500ms warten, dann erneut
    '                 versuchen. Falls es nun immernoch nicht klappt, aufgeben.
    ' Eingabe      :  vstrSourcePathFile   Pfad- und Datei-Namen des alten Datei-Namen
    '                 vstrDestPathFile   Pfad- und Datei-Namen des neuen Datei-Namen
    '                 vblnRetryAfterDelay Erneuter Versuch nach 500ms; Default = False
    ' Ausgabe      :  0 - Datei wurde umbenannt
    '                -1 - Datei konnte nicht umbenannt werden
    '------------------------------------------------------------------------------------------------------------------

    Try
      ' File.Move fails when the destination exists. The first failure is silent; only a failed
      ' retry, if requested, is reported through ErrorMsg.
      File.Move(vstrSourcePathFile, vstrDestPathFile)
      Return 0
    Catch Exception As Exception
      If Not vblnRetryAfterDelay Then Return -1
    End Try

    Try
      ' The wait blocks the calling thread for 500 ms.
      Threading.Thread.Sleep(500)
      File.Move(vstrSourcePathFile, vstrDestPathFile)
      Return 0
    Catch objException As Exception
      ErrorMsg(genuErrorLevel.High, objException, vstrSourcePathFile & " -> " & vstrDestPathFile, "")
      Return -1
    End Try

  End Function

  Friend Function SecureMovePath(ByVal vstrSourcePath As String, ByVal vstrDestPath As String) As Short
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Umbenennen eines Ordners
    ' Eingabe      :  vstrSourcePath   Pfad-Name des alten Pfad-Dateinamen
    '                 vstrDestPath   Pfad-Name des neuen Pfad-Dateinamen
    ' Ausgabe      :  0 - Ordner wurde umbenannt
    '                -1 - Ordner konnte nicht umbenannt werden
    '------------------------------------------------------------------------------------------------------------------

    Try
      ' Directory.Move fails when the destination exists or lies on another volume, and that
      ' returns -1.
      Directory.Move(vstrSourcePath, vstrDestPath)
      Return 0
    Catch Exception As Exception
      Return -1
    End Try

  End Function

  ''' <summary>
  ''' Copies (vblnCopy) or moves the files of vstrSourcePath to vstrDestPath, with the subfolders when
  ''' vblnRecursive. veintOverwriteMode decides about files already in the destination; the file list
  ''' mode filters the file names as in PerformActionOnFile. Each file is shown in vlblStatus after
  ''' vstrStatusText. Returns the number of files that could not be copied or moved.
  ''' </summary>
  Friend Function FolderCopy(ByVal vstrSourcePath As String, ByVal vstrDestPath As String, _
                             ByVal vblnRecursive As Boolean, ByVal vblnCopy As Boolean, _
                             ByVal veintOverwriteMode As genuOverwriteMode, _
                             ByVal vlblStatus As System.Windows.Forms.Label, ByVal vstrStatusText As String, _
                             ByVal vblnDoEvents As Boolean, _
                             Optional ByVal veintFileListMode As genuFileListMode = genuFileListMode.None, _
                             Optional ByVal vstrList() As String = Nothing) As Integer
    Dim intErrors As Integer = 0
    Dim blnWrite As Boolean

    If Not PathExists(vstrSourcePath) Then Return 0
    CreateDirTree(vstrDestPath, False)

    For Each strSourcePathFile As String In Directory.GetFiles(vstrSourcePath)
      Dim strFile As String = Path.GetFileName(strSourcePathFile)
      If Not PerformActionOnFile(strFile, veintFileListMode, vstrList) Then Continue For
      Dim strDestPathFile As String = Path.Combine(vstrDestPath, strFile)

      If vlblStatus IsNot Nothing Then
        vlblStatus.Text = vstrStatusText & strFile
        vlblStatus.Refresh()
      End If
      If vblnDoEvents Then System.Windows.Forms.Application.DoEvents()

      blnWrite = True
      If File.Exists(strDestPathFile) Then
        Select Case veintOverwriteMode
          Case genuOverwriteMode.NeverOverwrite
            blnWrite = False
          Case genuOverwriteMode.AlwaysConfirm
            blnWrite = (MsgBoxWithProgramTitle(strDestPathFile, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes)
          Case genuOverwriteMode.OnlyIfNewer
            blnWrite = (File.GetLastWriteTime(strSourcePathFile) > File.GetLastWriteTime(strDestPathFile))
          Case genuOverwriteMode.ConfirmIfOlder
            If File.GetLastWriteTime(strSourcePathFile) < File.GetLastWriteTime(strDestPathFile) Then
              blnWrite = (MsgBoxWithProgramTitle(strDestPathFile, MsgBoxStyle.YesNo Or MsgBoxStyle.Question) = MsgBoxResult.Yes)
            End If
          Case genuOverwriteMode.AlwaysOverwrite
            blnWrite = True
        End Select
      End If

      Try
        If blnWrite Then
          If vblnCopy Then
            File.Copy(strSourcePathFile, strDestPathFile, True)
          Else
            If File.Exists(strDestPathFile) Then File.Delete(strDestPathFile)
            File.Move(strSourcePathFile, strDestPathFile)
          End If
        End If
      Catch Exception As Exception
        intErrors += 1
      End Try
    Next

    If vblnRecursive Then
      For Each strSourceSubPath As String In Directory.GetDirectories(vstrSourcePath)
        intErrors += FolderCopy(strSourceSubPath, Path.Combine(vstrDestPath, Path.GetFileName(strSourceSubPath)), _
                                True, vblnCopy, veintOverwriteMode, vlblStatus, vstrStatusText, vblnDoEvents, _
                                veintFileListMode, vstrList)
      Next
    End If

    Return intErrors
  End Function

  ''' <summary>
  ''' Adds the size of all files in vstrPath and its subfolders to rlngPartSize and rlngTotalSize
  ''' and shows both sums in their labels. A missing folder adds nothing.
  ''' </summary>
  Friend Sub FolderSize(ByVal vstrPath As String, ByRef rlngPartSize As Long, ByVal vlblPartSize As System.Windows.Forms.Label, _
                        ByRef rlngTotalSize As Long, ByVal vlblTotalSize As System.Windows.Forms.Label)
    Dim lngSize As Long = 0

    Try
      If PathExists(vstrPath) Then
        For Each strPathFile As String In Directory.GetFiles(vstrPath, "*", SearchOption.AllDirectories)
          lngSize += SecureFileSize(strPathFile)
        Next
      End If
    Catch Exception As Exception
    End Try

    rlngPartSize += lngSize
    rlngTotalSize += lngSize
    FolderSizeStatusShow(rlngPartSize, vlblPartSize, rlngTotalSize, vlblTotalSize)
  End Sub

#End Region ' Public Functions

#Region "Friend Functions OriginModul"

  Friend Sub SplitPathFile(ByVal vstrGivenPathFile As String, ByRef rstrResPath As String, _
                           ByRef rstrResFile As String)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck:       Trennt in einem gegebenen Pfadnamen den Datei- und den Pfad-Namen auf.
    ' Eingabe      :  vstrGivenPathFile  Kompletten Pfad-Datei-Namen
    ' Ausgabe      :  rstrResPath        Pfad-Namen
    '                 rstrResFile        Datei-Namen ohne Pfadanteile
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intPosSlash As Integer

    ' The path part keeps its trailing separator: "C:\a\b.txt" gives "C:\a\" and "b.txt". Without
    ' DirSep the path is "" and the whole string is the file. "/" is not treated as separator
    ' here.
    l_intPosSlash = InStrRev(vstrGivenPathFile, DirSep)
    rstrResFile = Mid(vstrGivenPathFile, l_intPosSlash + 1)
    If l_intPosSlash > 0 Then
      rstrResPath = Left(vstrGivenPathFile, l_intPosSlash)
    Else
      rstrResPath = ""
    End If

  End Sub

  ''' <summary>
  ''' Right returns the whole name when the suffix is longer, so then only an equal name gives True.
  ''' vstrSuffix must not be Nothing.
  ''' </summary>
  Friend Function FileHasSuffix(ByVal vstrFile As String, ByVal vstrSuffix As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob ein Datei mit der gegebenen Endung endet, ohne Beachtung der Groß-/Kleinschreibung.
    '------------------------------------------------------------------------------------------------------------------

    Return Right(vstrFile, vstrSuffix.Length).ToUpper = vstrSuffix.ToUpper

  End Function

  Friend Function SuffixOfFile(ByVal vstrFile As String, ByVal vblnReturnDot As Boolean) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt die Erweiterung einer Datei zurück. Faktisch ist das mehr oder weniger der Rest ab dem
    '                 letzten Punkt. Falls vblnReturnDot = True, wird der Punkt enthalten.
    ' Eingabe      :  vstrFile   Datei, von welcher der Suffix erfragt wird
    '                 vblnReturnDot Soll der Punkt enthalten sein? Wenn nein, reinen Suffix geben
    '------------------------------------------------------------------------------------------------------------------

    If vblnReturnDot Then
      ' Path.GetExtension takes the text from the last dot of the file name, so "a.b.txt" gives
      ' "txt", or ".txt" with the dot.
      Return Path.GetExtension(vstrFile)
    Else
      Return Mid(Path.GetExtension(vstrFile), 2)
    End If

  End Function

  Friend Sub SetDate(ByVal vstrPathFile As String, ByVal vdtmNewDate As Date)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck:       Setzt den Datumswert von Anlage, letztem Zugriff und letzter Änderung einer gegebenen Datei auf
    '              einen gegebenen Wert.
    ' Eingabe      :  vstrPathFile   Pfad- und Datei-Namen der Datei, deren Datumswerte anzupassen sind
    '                 vdtmNewDate    Neuer Datumswert für alle drei Felder
    ' Ausgabe      :   .
    '------------------------------------------------------------------------------------------------------------------
    Dim l_fliInfo As FileInfo

    l_fliInfo = New FileInfo(vstrPathFile)

    ' Unlike SetFileDates, a missing file is skipped silently.
    If l_fliInfo.Exists Then
      With l_fliInfo
        .CreationTime = vdtmNewDate
        .LastWriteTime = vdtmNewDate
        .LastAccessTime = vdtmNewDate
      End With
    End If

  End Sub

  Friend Function WithPrefix(ByVal vstrText As String, ByVal vstrPrefix As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Versieht einen Text mit einer Vordersilbe, falls er diese noch nicht hat
    ' Eingabe      :  vstrText   Text
    '                 vstrPrefix Vordersilbe
    '------------------------------------------------------------------------------------------------------------------

    If StrBeginsWith(vstrText, vstrPrefix, True) Then
      Return vstrText
    Else
      Return vstrPrefix & vstrText
    End If

  End Function

  Friend Function WithSuffix(ByVal vstrText As String, ByVal vstrSuffix As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Versieht einen Text mit einer Endung, falls er diese noch nicht hat
    ' Eingabe      :  vstrText   Text
    '                 vstrSuffix Endung
    '------------------------------------------------------------------------------------------------------------------

    If StrEndsWith(vstrText, vstrSuffix, True) Then
      Return vstrText
    Else
      Return vstrText & vstrSuffix
    End If

  End Function

  ''' <summary>
  ''' The new suffix is appended even when the old one is missing: ChangeSuffix("a.txt", ".adp",
  ''' ".tmp") gives "a.txt.tmp".
  ''' </summary>
  Friend Function ChangeSuffix(ByVal vstrText As String, ByVal vstrOldSuffix As String, _
                               ByVal vstrNewSuffix As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Ändert eine Endung wie z. B. von ".ADP" in ".TMP"
    ' Eingabe      :  vstrText   Bisheriger Text mit alter Endung
    '                 vstrOldSuffix  Alte Endung
    '                 vstrNewSuffix  Neue "künftige" Endung
    ' Aufruf von   :  NoSuffix
    '------------------------------------------------------------------------------------------------------------------

    Return NoSuffix(vstrText, vstrOldSuffix, False) & vstrNewSuffix

  End Function

  ''' <summary>
  ''' Reads vintCount bytes from vintIndex, the last one as highest: {&amp;H34, &amp;H12} with index
  ''' 0 and count 2 gives &amp;H1234. Positions past the array end count as zero high bytes, so
  ''' {&amp;H34} with count 2 gives &amp;H34.
  ''' </summary>
  Friend Function RevBytArrayToNum(ByVal vbytArray() As Byte, ByVal vintIndex As Integer, _
                                   ByVal vintCount As Integer) As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Wandelt ein Byte-Array von 1-4 Bytes, das in umgekehrter Reihenfolge Byte-weise übergeben wurde,
    '                 in eine Ganzzahl.
    ' Parameter    :  Name        : Typ       IO: Beschreibung
    '                 vbytArray() : Byte      : I : Byte-Array mit 1-4 Bytes, das in umgekehrter Reihenfolge
    '                                               Byte-weise übergeben wurde
    '                 vintIndex   : Integer   : I : Index im Byte-Array ab welchem die zu wandelnden Daten beginnen
    '                 vintCount   : Integer   : I : Anzahl der Bytes, die in der Ganzzahl wandelt. Dieses Maximum ist 4.
    '                                               Kann auch 1 bis 3 sein, wenn der Wert bekannt ist und klein genug
    ' Rückgabewert :  Eine Ganzzahl, die sich aus den bis zu 4 Bytes bildet
    ' Beispiel     :  l_bytArray = {&HDD, &HCC, &HBB, &HAA}  RevBytArrayToNum (l_bytArray, 1, 2) --> &HBBCC
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intZahl As Integer
    Dim l_intI As Integer

    l_intZahl = 0
    For l_intI = vintIndex + vintCount - 1 To vintIndex Step -1
      If l_intI < vbytArray.Length Then
        ' Die höchste Stelle wird zuerst addiert.
        l_intZahl = l_intZahl + vbytArray(l_intI)
      End If
      If l_intI > vintIndex Then
        ' arithmetisch um 1 Byte-Stelle weiterschieben.
        l_intZahl = l_intZahl << 8
      End If
    Next

    Return l_intZahl

  End Function

  ''' <summary>
  ''' Character 4 is the highest byte and character 1 the lowest. Missing characters of a shorter
  ''' string count as zero high bytes, so two characters give char2 * 256 + char1.
  ''' </summary>
  Friend Function RevStringToNum(ByVal vstrStri As String) As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Wandelt String in geschachtelter Form, wie sie von NumToRevString kam, in Ganzzahl
    ' Parameter    :  Name        : Typ       : IO: Beschreibung
    '                 vstrStri    : String    : I : String, der in geschachtelter Form eine Ganzzahl beinhaltet
    ' Rückgabewert :  Die Zahl gemäß dem geschachtelten String
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intI As Integer, l_intNum As Integer

    l_intNum = 0
    For l_intI = 1 To 4
      If 5 - l_intI <= Len(vstrStri) Then
        l_intNum = l_intNum + AscO(Mid(vstrStri, 5 - l_intI, 1))
      End If
      If l_intI < 4 Then
        ' Arithmetisch um 1 Byte-Stelle weiterschieben, aber nicht nach dem letzten Schleifendurchlauf
        l_intNum = l_intNum << 8
      End If
    Next

    Return l_intNum

  End Function

  ''' <summary>
  ''' Reads highest byte first: {&amp;H12, &amp;H34} with index 0 and count 2 gives &amp;H1234.
  ''' Positions past the array end count as zero low bytes, so {&amp;H12} with count 2 gives
  ''' &amp;H1200.
  ''' </summary>
  Friend Function BytArrayToNum(ByVal vbytArray() As Byte, ByVal vintIndex As Integer, _
                                ByVal vintCount As Integer) As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Wandelt eine Byte-Folge, höchstwertiges Byte zuerst, in eine Ganzzahl
    ' Parameter    :  Name        : Typ       : IO: Beschreibung
    '                 vbytArray() : Byte()    :  I: zu wandelnder Wert
    '                 vintIndex   : Integer   :  I: Index ab dem die zu wandelnden Daten beginnen
    '                 vintCount   : Integer   : I : Anzahl der Bytes, die in der Ganzzahl wandelt
    ' Rückgabewert :  Ganzzahl aus zu wandelnden Bytes
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intZahl As Integer
    Dim l_intI As Integer

    l_intZahl = 0
    For l_intI = vintIndex To vintIndex + vintCount - 1
      If l_intI < vbytArray.Length Then
        ' Die Stelle ist wie bei der Hexadezimalschreibweise zu verstehen: Die höchste Stelle wird vorangestellt.
        l_intZahl = l_intZahl + vbytArray(l_intI)
      End If
      If l_intI < vintIndex + vintCount - 1 Then
        ' Arithmetisch um 1 Byte-Stelle weiterschieben, aber nicht nach dem letzten Ursprungswert
        l_intZahl = l_intZahl << 8
      End If
    Next

    Return l_intZahl

  End Function

  ''' <summary>
  ''' Finds a free file name in vstrPath and returns the name without the folder. Returns "" when no
  ''' name is free or any step throws. A missing folder is created first.
  ''' </summary>
  Friend Function NextMedFileName(ByVal vstrPath As String, ByVal vstrFile As String) As String
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Sucht einen verfügbaren Datei-Namen. Kann auch beim Suchen einer Sicherungsdatei verwendet werden.
    ' Eingabe      :  vstrPath   Pfad-Namen
    '                 vstrFile   Gewünschter Datei-Name
    ' Ausgabe      :  Verfügbarer Datei-Name in eindeutiger Form; "" im Fehlerfall
    '------------------------------------------------------------------------------------------------------------------
    Const strUNDERSCORE As String = "_"
    Dim l_blnCarried As Boolean
    Dim l_intFileNameBitIndex As Integer, l_intStringPos As Integer, l_intI As Integer
    Dim l_strSearchFile As String, l_strFileName As String, l_strSearchExtension As String, l_strNumber As String, _
        l_strExtension As String

    Try
      If Not PathExists(vstrPath) Then CreateDirTree(vstrPath, False)
      ' Abschließenden Verzeichnistrenner entfernen
      RemoveDirSep(vstrPath)

      ' Ohne Endung wird mit beliebiger Endung gesucht.
      l_intFileNameBitIndex = InStr(vstrFile, ".")
      ' The extension starts at the first dot, so "list.backup.xml" keeps ".backup.xml" as
      ' extension and "list" as base. Without a dot the search uses ".*", so a base counts as
      ' taken as soon as a file with that base and any extension exists.
      If l_intFileNameBitIndex > 0 Then
        l_strExtension = Mid(vstrFile, l_intFileNameBitIndex)
        l_strSearchExtension = l_strExtension
      Else
        l_strExtension = ""
        l_strSearchExtension = ".*"
        l_intFileNameBitIndex = Len(vstrFile) + 1
      End If
      l_strFileName = Left(vstrFile, l_intFileNameBitIndex - 1)

      ' A "*" in the base switches to letter mode. The text after the star is dropped, then the
      ' letters a to z are tried, then "z001" to "z999". For example "bak*.zip" gives "baka.zip"
      ' first, then "bakb.zip", and so on.
      If InStr(l_strFileName, "*") > 0 Then
        l_strFileName = Left(l_strFileName, InStr(l_strFileName, "*") - 1)
        For l_intStringPos = Asc("a") To 122
          ' Alle Kleinbuchstaben durchlaufen
          l_strSearchFile = vstrPath & DirSep & l_strFileName & ChrW(l_intStringPos) & l_strSearchExtension
          If Not FileExists(l_strSearchFile) Then
            ' Sobald ein freier Platz gefunden ist, Suche abbrechen
            NextMedFileName = l_strFileName & ChrW(l_intStringPos) & l_strExtension
            Exit Function
          End If
        Next l_intStringPos
        ' Durchlauf der Zahlen von 1 bis 999
        l_intStringPos = 1
        ' 999 numbered names are the limit. When all of them exist, the result is "".
        Do While l_intStringPos < 1000 And FileExists(vstrPath & DirSep & l_strFileName & "z" & _
                                                      DataStrDigits(l_intStringPos, 3, True) & l_strSearchExtension)
          l_intStringPos = l_intStringPos + 1
        Loop
        If l_intStringPos >= 1000 Then
          NextMedFileName = ""
        Else
          NextMedFileName = l_strFileName & "z" & DataStrDigits(l_intStringPos, 3, True) & l_strExtension
        End If
        Exit Function
      End If

      ' Wenn der Unterstrich fehlt, wird er mit einer Nummer ergänzt.
      If InStr(l_strFileName, strUNDERSCORE) = 0 Then
        ' Without an underscore, the wished name is used as given if it is free. This check uses
        ' vstrFile exactly, not the ".*" search form. Counting starts at "_001" only when the name
        ' is taken, so a taken "list.xml" leads to "list_001.xml" or a later number.
        If Not FileExists(vstrPath & DirSep & vstrFile) Then
          NextMedFileName = vstrFile
          Exit Function
        End If
        l_strFileName = l_strFileName & "_001"
      End If

      ' Finds the last underscore. Everything after it is the counter, so "a_b_07" counts on "07"
      ' and keeps "a_b_" unchanged.
      For l_intFileNameBitIndex = Len(l_strFileName) To 1 Step -1
        If StrContainsAt(l_strFileName, l_intFileNameBitIndex, strUNDERSCORE, True, 0) Then Exit For
      Next l_intFileNameBitIndex
      l_strNumber = LCase(Mid(l_strFileName, l_intFileNameBitIndex + 1))
      ' A base ending in "_" starts the counter at "0000", so "list_.xml" first tries
      ' "list_0000.xml".
      If String.IsNullOrEmpty(l_strNumber) Then l_strNumber = "0000"

      ' Increments the counter like an odometer until the name is free. Each position steps within
      ' its own class: digits wrap from 9 to 0, lowercase letters from z to a, and a wrap carries
      ' one position to the left. Example: "a9" becomes "b0".
      Do While FileExists(vstrPath, Left(l_strFileName, l_intFileNameBitIndex) & l_strNumber & l_strSearchExtension)
        ' Der Datei-Name ist leider schon vergeben. Nummer inkrementieren
        l_intStringPos = Len(l_strNumber)
        Do
          l_blnCarried = False
          ' A character that is neither a digit nor a lowercase letter just moves to the next code
          ' without carry. "And 255" keeps the code within one byte. The counter was lowercased
          ' above, so capitals do not occur here.
          l_intI = (SecureAscW(Mid(l_strNumber, l_intStringPos, 1), 0) + 1) And 255
          ' Ziffern
          If l_intI = Asc("9") + 1 Then
            l_blnCarried = True
            l_intI = Asc("0")
          End If
          ' Kleinbuchstaben "a" bis "z"
          If l_intI = Asc("z") + 1 Then
            l_blnCarried = True
            l_intI = Asc("a")
          End If
          Mid(l_strNumber, l_intStringPos, 1) = ChrW(l_intI)
          l_intStringPos = l_intStringPos - 1
          ' When the leftmost position carries, a character one step below its class is put in
          ' front ("0" before digits, "`" before letters). The next pass steps it up to "1" or
          ' "a". So "999" becomes "1000" and "zz" becomes "aaa".
          If l_intStringPos = 0 And l_blnCarried Then
            ' Ziffern
            If l_intI = Asc("0") Then l_strNumber = "0" & l_strNumber
            ' Kleinbuchstaben "a" bis "z"
            If l_intI = Asc("a") Then l_strNumber = "`" & l_strNumber
            l_intStringPos = 1
          End If
        Loop While l_blnCarried
      Loop

      ' The result is the base up to and including the last underscore, then the free counter,
      ' then the original extension (never the ".*" search form). It holds the file name only,
      ' without the folder.
      NextMedFileName = Left(l_strFileName, l_intFileNameBitIndex) & l_strNumber & l_strExtension

    Catch Exception As Exception
      NextMedFileName = ""
    End Try

  End Function

  ''' <summary>
  ''' During typing, control characters below the space, such as Backspace, pass, so editing keys
  ''' still reach the text box. Otherwise Path.GetInvalidFileNameChars decides, and it includes "\"
  ''' and "/", so a path with folders fails character by character.
  ''' </summary>
  Friend Function IsInvalidFileNameChar(ByVal vchrChar As Char, ByVal vblnFromKeyPress As Boolean, _
                                        ByVal vblnDisallowDot As Boolean) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt True zurück, wenn das gegebene Zeichen nicht in einem Datei-Namen enthalten sein kann.
    ' Parameter    :  Name           : Typ   : IO  : Beschreibung
    '                 vchrChar       : Char  :  I  : Zeichen, das auf Zulässigkeit zu prüfen ist
    '                 vblnFromKeyPress:  Boolean: I  : True bedeutet Prüfung während Tastatur-Eingabe, wobei
    '                                                  Steuerzeichen unter ' ' immer erlaubt sind. False bedeutet
    '                                                  Prüfung, ob ein gegebener Pfad- bzw. DateiName zulässig ist.
    ' Rückgabewert :  True, wenn das gegebene Zeichen nicht in einem Datei-Namen verwendet werden darf, False, wenn
    '                 das Zeichen gültig ist.
    '------------------------------------------------------------------------------------------------------------------
    Dim l_strInvalidFileNameChars As String

    If vblnFromKeyPress And vchrChar < " "c Then
      ' Steuerzeichen werden bei Tastatureingabe nicht als ungültig zurückgegeben.
      Return False
    End If

    l_strInvalidFileNameChars = New String(Path.GetInvalidFileNameChars)

    Return InStr(l_strInvalidFileNameChars, vchrChar) > 0

  End Function

  Friend Function SubDirCount(ByVal vstrPath As String) As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt die Anzahl direkter Ordner im gegebenen Ordner zurück
    '------------------------------------------------------------------------------------------------------------------

    If PathExists(vstrPath) Then
      Return Directory.GetDirectories(vstrPath).Length
    Else
      Return 0
    End If

  End Function

  Friend Function FileCount(ByVal vstrPath As String, Optional ByVal vstrSearchPattern As String = "") As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt die Anzahl direkter Dateien im gegebenen Ordner zurück; 0 im Fehlerfall.
    ' Parameter    :  vstrPath   Pfad dessen Dateien zu zählen sind
    '                 vstrSearchPattern Optionales Suchkriterium
    '------------------------------------------------------------------------------------------------------------------

    If PathExists(vstrPath) Then
      Try
        ' Any listing error gives 0, the same as an empty folder.
        Return Directory.GetFiles(vstrPath, IIfStr(String.IsNullOrEmpty(vstrSearchPattern), "*", vstrSearchPattern)).Length
      Catch Exception As Exception
        Return 0
      End Try
    Else
      Return 0
    End If

  End Function

  Friend Function DataTableOfWiki(ByVal vstrWiki As String, _
                                  Optional ByVal vstrTableName As String = "Tabelle1", _
                                  Optional ByRef rstrError As String = "") As System.Data.DataTable
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Platzhalter für die Werte einer Wikipage; gibt derzeit Nothing zurück
    '------------------------------------------------------------------------------------------------------------------
    Dim l_objDataTable As DataTable

    l_objDataTable = Nothing

    Return l_objDataTable

  End Function

  ''' <summary>
  ''' Reads one sheet of an Excel file through Jet 4.0 with "Excel 8.0", the .xls format. On failure
  ''' it returns Nothing and sets rstrError; on success rstrError stays "". Cells with 255 or more
  ''' characters can be completed from the clipboard after asking the user.
  ''' </summary>
  Friend Function DataTableOfExcelFile(ByVal vstrExcelPathFile As String, _
                                       Optional ByVal vstrTableName As String = "Tabelle1", _
                                       Optional ByVal vblnCheckStringLen As Boolean = True, _
                                       Optional ByVal vblnTrimAllCells As Boolean = False, _
                                       Optional ByRef rstrError As String = "") As System.Data.DataTable
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt die Werte einer EXCEL-Datei als DataTable zurück
    ' Eingabe      :  vstrExcelPathFile  
    ' Ausgabe      :   .
    ' Bemerkungen  :  Beim Einlesen von EXCEL-Dateien mit OleDb wird ab 255 Zeichen pro Zelle der Inhalt abgeschnitten
    '------------------------------------------------------------------------------------------------------------------
    Dim l_cnnExcel As OleDbConnection = Nothing
    Dim l_dadExcel As OleDbDataAdapter = Nothing
    Dim l_tblExcel As DataTable = New DataTable()
    Dim l_strClipboard As String
    Dim l_astrRows() As String, l_astrCaptions() As String, l_astrDataSet() As String
    Dim l_rowDataRow As DataRow
    Dim l_intI As Integer
    Dim l_strCompound As String, l_blnOk As Boolean, l_blnFound As Boolean
    Dim l_colDataColumn As DataColumn
    Dim l_lngRow As Integer
    Dim l_colDataColumn1 As DataColumn
    Dim l_strValue As String
    Dim l_ex As Exception
    Dim l_rowCurrent As DataRow

    rstrError = ""

    Try
      l_cnnExcel = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & vstrExcelPathFile & ";Extended Properties=Excel 8.0;")
      ' A sheet is addressed as [Name$]. Removing "]" from the name keeps it from closing the
      ' bracket early.
      l_dadExcel = New OleDbDataAdapter("select * from [" & Replace(vstrTableName, "]", "") & "$]", l_cnnExcel)
      l_cnnExcel.Open()
      l_dadExcel.Fill(l_tblExcel)

    Catch l_ex
      rstrError = Tx(Ty("Fehler{{error}} beim Einlesen des Excel-Tabellenblatts '~1'! Bitte überprüfen Sie, ob die " & _
                        "angegebene Excel-Datei ein Tabellenblatt dieses Namens enthält!§05864§"), New String() {vstrTableName})
      l_tblExcel = Nothing

    Finally
      If l_cnnExcel IsNot Nothing Then l_cnnExcel.Close()
      If l_dadExcel IsNot Nothing Then l_dadExcel.Dispose()
      If l_cnnExcel IsNot Nothing Then l_cnnExcel.Dispose()

    End Try

    If vblnCheckStringLen And Not l_tblExcel Is Nothing Then
      l_lngRow = 0

      For Each l_rowDataRow In l_tblExcel.Rows
        For Each l_colDataColumn In l_tblExcel.Columns
          ' Counts cells, not rows, whose text reached 255 characters. Those cells are treated as
          ' possibly cut off.
          If Len(ObjStr(l_rowDataRow(l_colDataColumn), "", "")) >= 255 Then
            l_lngRow += 1
          End If
        Next
      Next

      If l_lngRow <> 0 Then
        l_strCompound = Tx(Ty("In der Tabelle '~1' wurden ~2 Zellen gefunden, die 255 oder mehr Zeichen Text" & _
                        " enthalten.§05865§"), New String() {vstrTableName, CultStr(l_lngRow, True)})
        l_strCompound = l_strCompound & " " & Tx(Ty("Damit diese Zellen vollständig eingelesen werden können, " & _
                        "öffnen Sie bitte die Excel-Tabelle, markieren Sie in der Registerkarte '~1' alle Zellen (Strg" & _
                        " + A) und kopieren Sie sie in die Zwischenablage (Strg + C).§05866§"), New String() {vstrTableName})
        l_strCompound = l_strCompound & " " & Ty("Klicken Sie anschließend auf OK.§05867§")
        ' The message box waits while the user copies the sheet; the clipboard is read only after
        ' OK. Clipboard access needs an STA thread, such as the Windows Forms UI thread.
        MsgBoxWithProgramTitle(l_strCompound, MsgBoxStyle.OkOnly)

        ' Zwischenablage auslesen und die zu langen Textzellendaten ergänzen
        l_strClipboard = Clipboard.GetText()
        If String.IsNullOrEmpty(l_strClipboard) Then
          MsgBoxWithProgramTitle(Ty("Die Zwischenablage war leer. Die Datei konnte nicht vollständig geladen werden" & _
                                    ".§05868§"), MsgBoxStyle.OkOnly)
        Else
          l_astrRows = Split(l_strClipboard, ControlChars.CrLf)
          If l_astrRows IsNot Nothing AndAlso l_astrRows.Length <> 0 Then
            l_astrCaptions = Split(l_astrRows(0), ControlChars.Tab)
            If l_astrCaptions IsNot Nothing AndAlso l_astrCaptions.Length <> 0 Then

              l_lngRow = 0 : l_blnOk = True
              For Each l_rowDataRow In l_tblExcel.Rows
                l_lngRow = l_lngRow + 1

                ' If the clipboard has fewer lines than the table has rows, the remaining rows
                ' stay as read and a failure message follows.
                If l_lngRow >= l_astrRows.Length Then
                  ' Die Zwischenablage enthält weniger Zeilen als die Tabelle
                  l_blnOk = False
                  Exit For
                End If

                ' Überlange Zellen aus der Zwischenablage ergänzen
                For Each l_colDataColumn In l_tblExcel.Columns
                  l_strValue = ObjStr(l_rowDataRow(l_colDataColumn), "", "")
                  If Len(l_strValue) >= 255 Then
                    l_blnFound = False

                    ' The clipboard column is found by comparing its header text exactly with the
                    ' DataColumn caption. A long cell whose caption is absent from the clipboard
                    ' counts as a failure.
                    For l_intI = 0 To l_astrCaptions.Length - 1
                      ' Welche Spalte ist die zu behandelnde?
                      If l_astrCaptions(l_intI) = l_colDataColumn.Caption Then
                        ' Zeile der Zwischenablage in Zellen splitten
                        l_astrDataSet = Split(l_astrRows(l_lngRow), ControlChars.Tab)
                        ' Sind in dieser Spalte auch in der Zwischenablage passende Daten enthalten?
                        If l_astrDataSet IsNot Nothing AndAlso l_intI < l_astrDataSet.Length AndAlso _
                              StrBeginsWith(l_astrDataSet(l_intI), l_strValue, True) Then
                          ' The clipboard text replaces the cell only if it begins with the value
                          ' Jet read, which guards against a shifted row or column. Cells already
                          ' completed stay completed even if a later one fails.
                          l_rowDataRow(l_colDataColumn) = l_astrDataSet(l_intI)
                          l_blnFound = True
                        Else
                          l_blnOk = False
                        End If

                        Exit For
                      End If
                    Next ' l_intI: Spaltenzähler

                    If Not l_blnFound Then
                      l_blnOk = False
                    End If
                  End If
                Next
              Next ' l_rowDataRow: Zeilenschleife

              ' All problems are reported by one message after the loop, and the table is still
              ' returned.
              If Not l_blnOk Then
                MsgBoxWithProgramTitle(Ty("Die überlangen Zeilen konnten nicht ergänzt werden. Die Datei konnte nicht " & _
                                          "vollständig geladen werden.§05869§"), MsgBoxStyle.OkOnly)
              End If
            End If
          End If
        End If
      End If ' l_lngRow <> 0
    End If ' vblnCheckStringLen

    If vblnTrimAllCells And Not l_tblExcel Is Nothing Then
      For Each l_rowCurrent In l_tblExcel.Rows
        For Each l_colDataColumn1 In l_tblExcel.Columns
          Try
            ' The Try skips cells whose column cannot take the trimmed string, such as an empty
            ' string in a numeric column. Those cells keep their old value.
            l_rowCurrent(l_colDataColumn1) = Trim(ObjStr(l_rowCurrent(l_colDataColumn1), "", ""))

          Catch objException As Exception
          End Try
        Next l_colDataColumn1
      Next l_rowCurrent
    End If

    Return l_tblExcel

  End Function

  ''' <summary>
  ''' Reads a whole table of an Access file through Jet 4.0, which handles .mdb files. On failure it
  ''' returns Nothing with the message in rstrError.
  ''' </summary>
  Friend Function DataTableOfAccessFile(ByVal vstrAccessPathFile As String, ByVal vstrTableName As String, _
                                        Optional ByRef rstrError As String = "") As System.Data.DataTable
    '----------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt die Werte einer ACCESS-Datei in einer DataTable zurück
    ' Eingabe      :  vstrAccessPathFile 
    '                 rstrError - Rückgabe möglicher Fehler: "" bei Erfolg, sonst die detaillierte Fehlerbe-
    '                             schreibung.
    ' Ausgabe      :  gefüllte DataTable; im Fehlerfall Nothing
    ' Anmerkung(en):  Provider Jet.OLEDB.4.0 unterstützt keine Access-Dateien ab Version 2007.
    '----------------------------------------------------------------------------------------------------------------------
    Dim l_cnnAccess As OleDbConnection = Nothing
    Dim l_dadAccess As OleDbDataAdapter = Nothing
    Dim l_tblAccess As DataTable = New DataTable()

    rstrError = ""
    Try
      l_cnnAccess = New OleDbConnection("provider=Microsoft.Jet.OLEDB.4.0;data source=" & vstrAccessPathFile & ";")
      ' Brackets allow table names with blanks. Removing "]" keeps the name from ending the
      ' bracket early.
      l_dadAccess = New OleDbDataAdapter("select * from [" & Replace(vstrTableName, "]", "") & "]", l_cnnAccess)
      l_cnnAccess.Open()
      l_dadAccess.Fill(l_tblAccess)

    Catch objException As Exception
      rstrError = Tx(Ty("Fehler{{error}} beim Einlesen der Datentabelle '~1'! Bitte überprüfen Sie, ob die " & _
                        "angegebene Access-Datei eine Tabelle dieses Namens enthält!§07344§"), New String() {vstrTableName})
      l_tblAccess = Nothing

    Finally
      If l_cnnAccess IsNot Nothing Then l_cnnAccess.Close()
      If l_dadAccess IsNot Nothing Then l_dadAccess.Dispose()
      If l_cnnAccess IsNot Nothing Then l_cnnAccess.Dispose()
    End Try

    Return l_tblAccess

  End Function

  ''' <summary>
  ''' Seeks only when the position differs. The FileStream overload below is picked at compile time
  ''' for FileStream arguments and behaves the same.
  ''' </summary>
  Friend Sub SetFileStreamPosition(ByVal vfstStream As Stream, ByVal vlngPosition As Long)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Setzt die Datei-Position nur, wenn andere als aktuelle Position angefragt ist.
    ' Parameter    :  Name        : Typ    : IO: Beschreibung
    '                 vfstStream  : Stream     :  I: Datei-Stream dessen Position angepasst werden soll
    '                 vlngPosition:  Long     :  I: 0 bis x, Position in die zu springen ist
    '------------------------------------------------------------------------------------------------------------------
    If vfstStream.Position <> vlngPosition Then
      vfstStream.Position = vlngPosition
    End If
  End Sub

  Friend Sub SetFileStreamPosition(ByVal vfstStream As FileStream, ByVal vlngPosition As Long)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Setzt die Datei-Position nur, wenn andere als aktuelle Position angefragt ist.
    '------------------------------------------------------------------------------------------------------------------
    If vfstStream.Position <> vlngPosition Then
      vfstStream.Position = vlngPosition
    End If
  End Sub

#Region "Kopfdaten"

  ''' <summary>
  ''' There is no error handling here: a missing path or denied access throws to the caller. The
  ''' same holds for SetFileDates and TransferFileDates.
  ''' </summary>
  Friend Sub SetPathDates(ByVal vstrPath As String, ByVal vdtmDate As Date)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Setzt die drei Kopfdaten von Ordnern
    ' Parameter    :  Name      : Typ  : IO: Beschreibung
    '                 vstrPath  :  I : Pfad dessen Datum zu setzen ist
    '                 vdtmDate  :  D : Zu setzendes Datum
    '------------------------------------------------------------------------------------------------------------------

    Directory.SetCreationTime(vstrPath, vdtmDate)
    Directory.SetLastWriteTime(vstrPath, vdtmDate)
    Directory.SetLastAccessTime(vstrPath, vdtmDate)
  End Sub

  Friend Sub SetFileDates(ByVal vstrPathFile As String, ByVal vdtmDate As Date)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Setzt die drei Kopfdaten von Dateien
    ' Parameter    :  Name        : Typ   : IO: Beschreibung
    '                 vstrPathFile:   D :  I: Pfad-Datei, dessen Datum zu setzen ist
    '                 vdtmDate    :   D :  D: Zu setzendes Datum
    '------------------------------------------------------------------------------------------------------------------

    File.SetCreationTime(vstrPathFile, vdtmDate)
    File.SetLastWriteTime(vstrPathFile, vdtmDate)
    File.SetLastAccessTime(vstrPathFile, vdtmDate)
  End Sub

  ''' <summary>
  ''' The destination must already exist. All three times are read from the source one by one.
  ''' </summary>
  Friend Sub TransferFileDates(ByVal vstrSourcePathFile As String, ByVal vstrDestPathFile As String)
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Setzt das Anlagen-, letztes Zugriffs- und letztes Änderungs-Datum von Quelldatei auf die neue
    '                 Datei
    ' Parameter    :  Name           : Typ   : IO   : Beschreibung
    '                 vstrSourcePathFile: String :  I  : Datei-Namen der Quelldatei
    '                 vstrDestPathFile   : String :  I   : Datei-Namen der neu erstellten Datei
    '------------------------------------------------------------------------------------------------------------------

    File.SetCreationTime(vstrDestPathFile, File.GetCreationTime(vstrSourcePathFile))
    File.SetLastWriteTime(vstrDestPathFile, File.GetLastWriteTime(vstrSourcePathFile))
    File.SetLastAccessTime(vstrDestPathFile, File.GetLastAccessTime(vstrSourcePathFile))

  End Sub

#End Region ' Kopfdaten

#End Region ' Friend Functions OriginModul

#Region "Zugriffsrechte"

  ''' <summary>
  ''' Checks by creating and deleting a temporary "_" plus ReverseDate of Now plus ".tmp" file in
  ''' vstrPath. If a file of that name already exists, it is opened instead of created.
  ''' </summary>
  Friend Function HasWriteAccessToPath(ByVal vstrPath As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob Schreibrechte auf einen Pfad eingeräumt sind
    '------------------------------------------------------------------------------------------------------------------

    Return HasWriteAccess(PathAndFile(vstrPath, "_" & ReverseDate(Now, True, False, False) & ".tmp"))

  End Function

  Friend Function HasWriteAccess(ByVal vstrPathFile As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Prüft, ob Schreibrechte auf eine bestimmte Datei eingeräumt sind
    ' Parameter    :  Name           : Typ   : IO   : Beschreibung
    '                 vstrPathFile   : String :  I  : Pfad-Datei der zu prüfenden Datei.
    ' Rückgabewert :  True, wenn Zugriff auf Datei möglich (gültiger Pfad, gültiger Datei-Name, Zugriffsberechtigung)
    '------------------------------------------------------------------------------------------------------------------
    Dim l_fstStream As FileStream = Nothing
    Dim l_blnHasWriteAccess As Boolean

    l_blnHasWriteAccess = False

    If FileExists(vstrPathFile) Then
      ' Vorhandene Datei zum Lesen und Schreiben öffnen; gelingt das, sind Schreibrechte vorhanden.

      Try
        ' Opening for ReadWrite writes nothing, so the content stays unchanged. A file held open
        ' by another process without write sharing fails here and counts as not writable.
        l_fstStream = New FileStream(vstrPathFile, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
        l_blnHasWriteAccess = True

      Catch objException As Exception
        l_blnHasWriteAccess = False

      Finally
        SecureClose(l_fstStream)

      End Try

    Else
      ' Nicht vorhandene Datei
      Try
        ' Datei neu anlegen und sofort Schließen, mit Fehlerbehandlung. Schlägt das Anlegen fehl, sind keine
        ' Rechte zum Anlegen der Datei vorhanden.
        l_fstStream = New FileStream(vstrPathFile, FileMode.CreateNew, FileAccess.ReadWrite, FileShare.ReadWrite)
        ' Reached only when CreateNew succeeded. CreateNew also fails if the file appeared in the
        ' meantime, and that is reported as no access.
        l_blnHasWriteAccess = True
        SecureClose(l_fstStream)
        ' Cleared so the Finally block does not close the stream a second time.
        l_fstStream = Nothing
        ' Testdatei wieder löschen; ein Löschfehler ist nicht gravierend.
        SecureKill(vstrPathFile)

      Catch ex As Exception
        l_blnHasWriteAccess = False

      Finally
        If Not l_fstStream Is Nothing Then SecureClose(l_fstStream)
      End Try
    End If

    Return l_blnHasWriteAccess

  End Function

#End Region ' Zugriffsrechte

#Region "Netzwerk"

  ''' <summary>
  ''' Returns True for UNC paths and for paths on a drive whose DriveType is Network, such as a
  ''' mapped drive letter. Relative paths, unknown drives and any error give False.
  ''' </summary>
  Friend Function IsNetworkPath(ByVal vstrPath As String) As Boolean
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Stellt fest, ob ein Dateipfad auf oder außerhalb eines Netzwerklaufwerks liegt.
    '------------------------------------------------------------------------------------------------------------------
    Dim l_blnIsNetworkPath As Boolean

    ' Upper-casing lets "c:\x" match the drive name "C:\".
    vstrPath = UCase(vstrPath)

    ' Falls ein Pfad mit "\\" beginnt, ist sowieso ein Netzwerk anzunehmen.
    If StrBeginsWith(vstrPath, DirSep & DirSep, True) Then Return True

    l_blnIsNetworkPath = False
    Try
      For Each l_objDrive As System.IO.DriveInfo In My.Computer.FileSystem.Drives
        If StrBeginsWith(vstrPath, l_objDrive.Name, True) Then
          l_blnIsNetworkPath = (l_objDrive.DriveType = DriveType.Network)
          Exit For
        End If
      Next

    Catch objException As Exception
    End Try

    Return l_blnIsNetworkPath

  End Function

#Region "SecureGetFiles"

  ''' <summary>
  ''' Returns Nothing, not an empty array, when the folder is missing or listing fails, so callers
  ''' must check for Nothing. Found names include the folder path.
  ''' </summary>
  Friend Function SecureGetFiles(ByVal vstrPath As String) As String()
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        : Ermittelt alle Dateien in einem Verzeichnis - mit Fehlerabsicherung, Verzeichnis braucht nicht
    '                zu existieren.
    ' Eingabe      : vstrPath - Pfad, in dem gesucht werden soll
    '------------------------------------------------------------------------------------------------------------------

    If Not PathExists(vstrPath) Then Return Nothing

    Try
      Return Directory.GetFiles(vstrPath)
    Catch objException As Exception
      Return Nothing
    End Try

  End Function

  Friend Function SecureGetFiles(ByVal vstrPath As String, ByVal vstrSearchPattern As String) As String()
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        : Ermittelt alle Dateien in einem Verzeichnis - mit Fehlerabsicherung, Verzeichnis braucht nicht
    '                zu existieren.
    ' Eingabe      : vstrPath - Pfad, in dem gesucht werden soll
    '                vstrSearchPattern - Suchmuster, mit * am Anfang, in der Mitte, am Ende oder kein * zum Finden
    '                von Dateien
    '------------------------------------------------------------------------------------------------------------------
    If Not PathExists(vstrPath) Then Return Nothing

    Try
      ' Directory.GetFiles patterns know "*" and "?". A pattern with a three-character extension
      ' such as "*.xml" also matches longer extensions like ".xmlx".
      Return Directory.GetFiles(vstrPath, vstrSearchPattern)
    Catch objException As Exception
      Return Nothing
    End Try

  End Function

  Friend Function SecureGetFiles(ByVal vstrPath As String, ByVal vstrSearchPattern As String, _
                                 ByVal veintSearchOption As SearchOption) As String()
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        : Ermittelt alle Dateien in einem Verzeichnis - mit Fehlerabsicherung, Verzeichnis braucht nicht
    '                zu existieren.
    ' Eingabe      : vstrPath - Pfad, in dem gesucht werden soll
    '                vstrSearchPattern - Suchmuster, mit * am Anfang, in der Mitte, am Ende oder kein * zum Finden
    '                von Dateien
    '------------------------------------------------------------------------------------------------------------------
    If Not PathExists(vstrPath) Then Return Nothing

    Try
      Return Directory.GetFiles(vstrPath, vstrSearchPattern, veintSearchOption)
    Catch objException As Exception
      Return Nothing
    End Try

  End Function

  ''' <summary>
  ''' Concatenates the results of each pattern in pattern order, so a file matching two patterns
  ''' appears twice. Returns Nothing when no pattern is given or nothing is found.
  ''' </summary>
  Friend Function SecureGetFiles(ByVal vstrPath As String, ByVal vstrSearchPattern() As String) As String()
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        : Verkettet alle Dateien in einem Verzeichnis, die den Suchmustern entsprechen
    ' Eingabe      : vstrPath - Pfad, in dem gesucht werden soll
    '                vstrSearchPattern - Array mit verschiedenen Suchmustern
    '------------------------------------------------------------------------------------------------------------------
    Dim l_strSearchPattern As String
    Dim l_astrFiles() As String, l_astrResultFiles() As String, l_intOldLen As Integer

    If vstrSearchPattern Is Nothing OrElse vstrSearchPattern.Length = 0 Then Return Nothing

    l_astrResultFiles = Nothing
    For Each l_strSearchPattern In vstrSearchPattern
      l_astrFiles = SecureGetFiles(vstrPath, l_strSearchPattern)
      If Not l_astrFiles Is Nothing AndAlso l_astrFiles.Length <> 0 Then
        If l_astrResultFiles Is Nothing OrElse l_astrResultFiles.Length = 0 Then
          l_astrResultFiles = l_astrFiles
        Else
          l_intOldLen = l_astrResultFiles.Length
          ' Grows the result with ReDim Preserve, then copies the new names behind the old ones
          ' starting at l_intOldLen.
          ReDim Preserve l_astrResultFiles(l_astrResultFiles.Length + l_astrFiles.Length - 1)
          l_astrFiles.CopyTo(l_astrResultFiles, l_intOldLen)
        End If
      End If
    Next

    Return l_astrResultFiles

  End Function

#End Region ' SecureGetFiles

#End Region ' Netzwerk

#Region "Dateityp Id"

  ''' <summary>
  ''' ReadByte returns -1 at end of file, so a file shorter than a BOM falls to Encoding.Default,
  ''' the system ANSI code page. The stream is opened outside the Try, so a missing or locked file
  ''' throws to the caller.
  ''' </summary>
  Friend Function GetTextFileEncoding(ByVal vstrPF As String) As Encoding
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Liest den Anfang der Datei ein und ermittelt anhand einer BOM die Codierung.
    ' Parameter    :  vstrPF = Pfad- und Dateiname
    ' Rückgabewert :  Codierung der Datei; Encoding.Default, falls keine BOM gefunden wurde
    ' Bemerkungen  :  Behandelt werden: UTF-8, UTF-16LE, UTF-16BE
    '------------------------------------------------------------------------------------------------------------------
    Dim l_intByte0 As Integer, l_intByte1 As Integer, l_intByte2 As Integer
    Dim l_fstStream As FileStream

    l_intByte0 = -1 : l_intByte1 = -1 : l_intByte2 = -1

    l_fstStream = New FileStream(vstrPF, FileMode.Open, FileAccess.Read, FileShare.Read)
    Try
      l_intByte0 = l_fstStream.ReadByte()
      l_intByte1 = l_fstStream.ReadByte()
      l_intByte2 = l_fstStream.ReadByte()

    Catch objException As Exception

    Finally
      l_fstStream.Close()
    End Try

    ' The UTF-8 mark needs all three bytes, the UTF-16 marks only two.
    If l_intByte0 = &HEF And l_intByte1 = &HBB And l_intByte2 = &HBF Then
      Return System.Text.Encoding.UTF8
    ElseIf l_intByte0 = &HFF And l_intByte1 = &HFE Then
      Return System.Text.Encoding.Unicode
    ElseIf l_intByte0 = &HFE And l_intByte1 = &HFF Then
      Return System.Text.Encoding.BigEndianUnicode
    Else
      Return System.Text.Encoding.Default
    End If

  End Function

#End Region ' Dateityp Id

  ''' <summary>
  ''' Content checksum. The file is split into blocks of 204800 bytes (200 KiB); each block's
  ''' String.GetHashCode is multiplied by its 1-based block number and XORed into the total. A
  ''' missing file gives -1; every other result is 0 or more, and an empty file gives 0.
  ''' </summary>
  Friend Function GetHashFromFile(ByVal vstrPF As String) As Integer
    '------------------------------------------------------------------------------------------------------------------
    ' Zweck        :  Gibt eine Prüfzahl zum Dateiinhalt zurück; -1, falls die Datei nicht existiert.
    ' Bemerkungen  :  Die Datei wird in Blöcke eingeteilt; der String-Hash jedes Blocks wird mit dem Block-Index
    '                 multipliziert und per Xor mit dem bisherigen Hashwert verknüpft
    '------------------------------------------------------------------------------------------------------------------
    Const lngMAXBLOCKLEN As Long = 200L * 1024L
    Dim l_bytBuffer() As Byte, l_fstStream As FileStream, l_intLen As Integer
    Dim l_lngRestSize As Long, l_lngHash As Long
    Dim l_lngIt As Long

    If Not FileExists(vstrPF) Then Return -1

    l_lngHash = 0
    l_lngIt = 0
    l_fstStream = New FileStream(vstrPF, FileMode.Open, FileAccess.Read, FileShare.Read)
    ' The length is read once. The buffer below is sized to the first block and reused, since
    ' later blocks are never larger. An empty file gets a zero-length array and the loop does not
    ' run.
    l_lngRestSize = l_fstStream.Length
    ' Puffer in der Größe des ersten Blocks
    ReDim l_bytBuffer(CInt(MinLng(l_lngRestSize, lngMAXBLOCKLEN)) - 1)
    While l_lngRestSize > 0
      l_lngIt = l_lngIt + 1
      Dim l_intI As Integer
      ' Example: a 500000-byte file is read as 204800, 204800 and 90400 bytes, with block numbers
      ' 1, 2 and 3.
      l_intLen = CInt(MinLng(l_lngRestSize, lngMAXBLOCKLEN))
      Dim l_lng As Long
      Dim l_stbTemp As StringBuilder
      l_stbTemp = New StringBuilder(l_intLen)
      l_fstStream.Read(l_bytBuffer, 0, l_intLen)
      ' Each byte becomes one character from 0 to 255, so the block can be hashed as a string.
      For l_intI = 0 To l_intLen - 1
        l_stbTemp.Append(ChrW(l_bytBuffer(l_intI)))
      Next
      ' Multiplying by the block number keeps two identical blocks from cancelling each other out
      ' under XOR, and makes a block's place in the file count.
      l_lng = CLng(l_stbTemp.ToString.GetHashCode) * l_lngIt
      l_lngHash = l_lngHash Xor l_lng
      ' A full block is subtracted even after the last, shorter one. The remaining count then
      ' drops to zero or below and ends the loop.
      l_lngRestSize = l_lngRestSize - lngMAXBLOCKLEN
    End While
    SecureClose(l_fstStream)
    ' sicherstellen, dass es als Integer immer positiv ist
    l_lngHash = l_lngHash And &H7FFFFFFF
    ' After masking to 31 bits the value fits into CInt without overflow and is never negative,
    ' which leaves -1 free as the missing-file marker.
    Return CInt(l_lngHash)

  End Function

End Module
