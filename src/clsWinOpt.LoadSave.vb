Option Strict Off
Option Explicit On

Partial Friend Class clsWinOpt
	Inherits clsOpt
	
	''' <summary>
	''' Reads an options file in the VT2 format, then fills defaults for settings the file's version
	''' lacked and converts legacy fields. Returns 0 on success and -1 on any read or parse error.
	''' </summary>
	Friend Function LoadVT2(ByVal vstrPathFile As String, Optional ByVal vOptionsOpt As clsOptionsOpt = Nothing) As Integer
        '###########################################################################################
        '# Method: LoadVT2
        '#
        '# Kurzbeschreibung:
        '#   Einlesen Options-Datei im Format Version 2
        '#
        '# Eingabe-Parameter:
        '#   vstrPathFile (String): kanonischer Datei-Pfadname
        '#   vOptionsOpt (clsOptionsOpt): optionale Optionen zur Korrektur der TutUnit-Werte
        '#
        '# Ausgabe-Parameter:
        '#   Funktionsergebnis (Integer): 0 bei Erfolg, -1 bei ERROR
        '#
        '# Aufgerufene Methoden:
        '#   modCommonFile.IOTextVT2Restore
        '#   clsOpt.Clear
        '#   clsOpt.FromStringVT2
        '#   clsWinOpt.SetPrefs
        '#   clsWinOpt.SetPrefsTutUnitOpt
        '#   VisualBasic.FileSystem.FreeFile
        '#   VisualBasic.FileSystem.FileOpen
        '#   VisualBasic.FileSystem.FileClose
        '#   VisualBasic.FileSystem.Input
        '#   modMain.ErrorMsg
        '#
        '# Verwendete Dateien:
        '#   VT2-Options-Datei (Kanon, Endung .VT2)
        '#
        '# Bemerkungen:
        '#   - Folgende Klassenvariablen werden bei älteren Versionen mit Default-Werten belegt:
        '#     - mblnViewFiDbCols
        '#     - mblnViewResultsValue
        '#     - mblnViewResultsFirstLearned
        '#     - mblnViewResultsLastLearned
        '#     - mblnViewResultsAge
        '#     - mblnViewResultsUnits
        '#     - mblnViewResultsTutBox
        '#     - mblnViewResultsBook
        '#     - mblnDictEnterAdd
        '#     - mblnDictEnterMedRef
        '#     - mblnDictEnterMedFile
        '#     - mblnDictApprox
        '#     - mblnAccoOverwrite
        '#     - mstrAccoLocalGroup
        '#     - mstrAccoRemoteGroup
        '#     - mstrAccoRemotePath
        '#     - mblnDictMedSymbol
        '#     - mshoDictMedPlay
        '#   - Aus den alten Variablen werden anschließend gesetzt:
        '#     - meintFiltStatColType
        '#     - mintFiltFurtherFilter
        '#     - mstrHintSeen
        '#     - mstrHintAuto
        '#     - mdtmIWebNewsDate
        '#     - mdtmIWebDate
        '###########################################################################################

        Dim hfilOpt As Integer
        Dim intVerMaj As Integer
        Dim intVerMin As Integer
        Dim strData As String = ""
        Dim i_FiltStatColType As Integer
        Dim i_StatColType As Integer

        ' The object is reset to preference values before reading. After a read error the function
        ' returns -1 with whatever state parsing had reached.
        Clear()
        SetPrefs()

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '1 Opt-Datei einlesen
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        Try
            '1.1 Datei öffnen
            hfilOpt = FreeFile()
            ' LockWrite lets other processes read the file but stops them writing to it while it
            ' is being read.
            FileOpen(hfilOpt, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)

            '1.2 Versionsangabe einlesen
            Input(hfilOpt, intVerMaj)
            Input(hfilOpt, intVerMin)

            '1.3 VT2-Daten einlesen
            Input(hfilOpt, strData)
            strData = IOTextVT2Restore(strData)
            ' A negative result from FromStringVT2 is turned into an exception, so it takes the
            ' same error path as an I/O failure.
            If MyBase.FromStringVT2(strData, False) < 0 Then Throw New Exception()
        Catch ex As Exception
            ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
            LoadVT2 = -1
            Exit Function
        Finally
            ' Finally also runs after the Exit Function in Catch, so the file handle is released
            ' on the error path too.
            FileClose(hfilOpt)
        End Try

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '9 Defaultwerte der gerade anstehenden Version setzen
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '9.1 Defaultwerte der Eigenschaften setzen

        '---*.2.0
        If intVerMin < 20013 Then mblnViewFiDbCols = True
        '---*.2.6/VT2 2.0.07 und VT2 1.11.05 (reformiert)
        If intVerMin < 20019 Then
            ' This block copies mblnViewFiDbCols, so the 20013 default above must be set first.
            ' Files from 20013 to 20018 use the value they stored.
            mblnViewResultsValue = mblnViewFiDbCols
            mblnViewResultsFirstLearned = False
            mblnViewResultsLastLearned = False
            mblnViewResultsAge = mblnViewFiDbCols
            mblnViewResultsUnits = mblnViewFiDbCols
            mblnViewResultsTutBox = mblnViewFiDbCols
            mblnViewResultsBook = mblnViewFiDbCols
        End If
        '---*.2.8/VT2 2.0.09 und VT2 1.11.07
        If intVerMin < 20021 Then
            mblnDictEnterAdd = True
            mblnDictEnterMedRef = True
            mblnDictEnterMedFile = False
            mblnDictApprox = True
        End If
        '---*.2.10/VT2 2.0.11 und VT2 1.11.09
        If intVerMin < 20023 Then
            mblnAccoOverwrite = False
            mstrAccoLocalGroup = "11100000"
            mstrAccoRemoteGroup = "11111111"
            ' The remote path is set explicitly to an empty string.
            mstrAccoRemotePath = "" ' Leerstring vergessen, 2004-04-10
        End If
        '---*.2.12/VT2 2.0.12 und VT2 1.11.10
        If intVerMin < 20025 Then
            mblnDictMedSymbol = True
            mshoDictMedPlay = 0
        End If

        '9.2 alle übrigen Variablen aus der Liste der alten Variablen setzen
        '   und dabei die alleinstehenden Variablen komplettieren (mit Default-Werten)
        '9.2.1 alle bisherigen Properties setzen
        i_StatColType = 0
        ' The old array has five columns and the new one six, with a Text column inserted at
        ' position 3. Old 0,1,2 go to new 0,1,2; new 3 becomes Text; old 3,4 move to new 4,5. So
        ' meintFiltStatColType needs at least 6 slots and meintFiltStatColType_OLD at least 5.
        For i_FiltStatColType = 0 To 5
            If i_FiltStatColType = 3 Then
                meintFiltStatColType(i_FiltStatColType) = clsChapDirs.menuStatColType.Text
            Else
                meintFiltStatColType(i_FiltStatColType) = meintFiltStatColType_OLD(i_StatColType)
                ' This index advances only for copied columns, so it lags the loop index by one
                ' once position 3 has been passed.
                i_StatColType = i_StatColType + 1
            End If
        Next i_FiltStatColType

        mstrHintAuto = ChrWOfAscO(mstrHintAuto)
        mstrHintSeen = ChrWOfAscO(mstrHintSeen)
        SetPrefsTutUnitOpt()


        ' HACK: Daten korrigieren, wenn entsprechende ältere Vokabel-Datei unter .NET neu eingelesen wird.
        If Not vOptionsOpt Is Nothing Then
            mblnTuUnIncludeNewVocs = vOptionsOpt.mblnTutIncludeNew
            mblnTuUnFillWithLearnedVocs = vOptionsOpt.mblnTutFillLearned
            mblnTuUnShowRemarks = vOptionsOpt.mblnTutRemarkOn
            mblnTuUnShowBlinkingNames = vOptionsOpt.mblnTutBlink
        End If


        ' The colour and both dates are rebuilt from the legacy fields that FromStringVT2 filled.
        mcolMediColor = ColOfIntVT2(mintMediColor_OLD)

        mdtmIWebNewsDate = DtmOfDbl(msngIWebNewsDate_OLD)
        mdtmIWebDate = DtmOfDbl(msngIWebDate_OLD)

        ' Only an old value of 2 maps to 1; every other old value, including 0, maps to 0.
        mintFiltFurtherFilter = IIfInt(mshoFiltFurtherFilter_OLD = 2, 1, 0)

        LoadVT2 = 0
        Exit Function

	End Function
	
	''' <summary>
	''' The target path is resolved from the installation, the location and the optional user, then
	''' the save is forwarded to the path-based overload.
	''' </summary>
	Friend Function Save(ByVal vInstallInfo As clsInstallInfo, ByVal veintLocation As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing) As Integer
        '###########################################################################################
        '# Method: Save
        '#
        '# Kurzbeschreibung:
        '#   Optionen Speichern durch Weiterleitung zu Save mit String-Parameter vstrPathFile
        '#
        '# Eingabe-Parameter:
        '#   vInstallInfo (clsInstallInfo): Installations-Objekt mit neuestem Versions-Info
        '#   veintLocation (clsFile.menuLocation): Speicherort
        '#   vUser (clsUser): betreffender User (nur bei Source=User)
        '#
        '# Ausgabe-Parameter:
        '#   Funktionsergebnis (Integer): 0 wenn alles erfolgreich, <0 andernfalls
        '#
        '# Aufgerufene Methoden:
        '#   clsWinOpt.Save(1)
        '#
        '# Geänderte Datei:
        '#   Optionen-Datei WinOpt
        '#
        '# Datenentwicklungsstand: 14. Juni 1998 - Übernommen modFile, modMisc: 30.7.1998
        '#
        '###########################################################################################

        Save = Save(vInstallInfo.File(veintLocation, clsFile.menuType.WinOpt, vUser, True).PathFile)
        ' The result is that of the string overload: 0 on success, negative otherwise.
        Exit Function

	End Function
	
	Friend Function Save(ByVal vstrPathFile As String) As Integer
        Save = MyBase.Save(vstrPathFile)
    End Function
	
    Friend Function Load(ByVal vInstallInfo As clsInstallInfo, Optional ByVal vUser As clsUser = Nothing) As Integer
        '###########################################################################################
        '# Method: Load()
        '#
        '# Kurzbeschreibung:
        '#   Laden der Options-Datei des Users bzw. der Installation
        '# Eingabe-Parameter:
        '#   vInstallInfo (clsInstallInfo): Installations-Objekt mit Versions-Info
        '#   vUser (clsUser): betreffender User
        '# Ausgabe-Parameter:
        '#   Funktionsergebnis (Integer): 0 wenn erfolgreich gelesen wurde,
        '#                                -1 wenn keine Datei vorhanden oder bei Fehlern
        '#
        '# Aufgerufene Methoden:
        '#   clsWinOpt.Load, clsOpt.Clear(), clsWinOpt.SetPrefs()
        '#
        '# Verwendete Dateien:
        '#   - WinOpt-Datei
        '#
        '# Bemerkungen:
        '#   - Es muß nach Beendigung des Lade-Vorgangs immer eine valide Datei-Struktur bestehen
        '#
        '# Datenentwicklungsstand: 23. Sep. 1997 - Übernommen: 11.6.1998
        '#
        '###########################################################################################

        Dim fil As clsFile

        fil = vInstallInfo.File(clsFile.menuType.WinOpt, vUser)
        ' When no file is found, defaults are still set before -1 is returned, so callers get a
        ' usable object either way.
        If Not fil.Found Then
            Clear()
            SetPrefs()
            Return -1
        Else
            Return Load(vInstallInfo.meintVersion, fil)
        End If
    End Function

    Friend Function Load(ByVal veintVersion As genuVersion, ByVal vFile As clsFile) As Integer
        '###########################################################################################
        '# Method: Load()
        '#
        '# Kurzbeschreibung:
        '#   Laden der Options-Datei für alle Versionen
        '# Eingabe-Parameter:
        '#   veintVersion (genuVersion): Version der Datei
        '#   vFile (clsFile): zu ladende Datei
        '# Ausgabe-Parameter:
        '#   Funktionsergebnis (Integer): 0 wenn erfolgreich gelesen wurde,
        '#                                -1 bei Fehlern
        '#
        '# Aufgerufene Methoden:
        '#   clsOpt.Load, clsOpt.Clear(), clsWinOpt.SetPrefs()
        '#
        '# Verwendete Dateien:
        '#   - WinOpt-Datei
        '#
        '# Bemerkungen:
        '#   - Es muß nach Beendigung des Lade-Vorgangs immer eine valide Datei-Struktur bestehen
        '#
        '# Datenentwicklungsstand: 23. Sep. 1997 - Übernommen: 11.6.1998
        '#
        '###########################################################################################

        Dim lngDefaultOptIniStat As Integer

        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~
        '2 Programmformat-Option-Dateien einlesen
        '~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~~

        Select Case veintVersion
            ' Version 1 and 2 files are not handled here; LoadVT2 reads that format. This branch
            ' returns without Clear, so the object's state is left unchanged.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Return -1

            Case Else

                ' Reset before loading so values from an earlier load do not carry over into this
                ' one.
                Clear()
                SetPrefs()
                lngDefaultOptIniStat = MyBase.Load(veintVersion, vFile.PathFile, False)
                If lngDefaultOptIniStat < 0 Then
                    ' After a failed load only SetPrefs runs again, laying preference values over
                    ' whatever the base load had partly set.
                    SetPrefs()
                    Return -1
                End If
                Return 0
        End Select

	End Function

    Private Property UserLevel_OLD() As menuUserLevel_OLD
        Get
            Return meintUserLevel_OLD
        End Get
        Set(ByVal Value As menuUserLevel_OLD)
            meintUserLevel_OLD = Value
        End Set
    End Property

    Private Enum menuUserLevel_OLD
        Beginner
        Normal
        Expert
    End Enum
End Class
