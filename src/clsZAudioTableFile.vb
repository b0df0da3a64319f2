' Holds the metadata of one recorded audio clip as one row of an audio table: language, region,
' relative folder and file path, spoken key text, phonetic transcriptions, WAV and MP3 format and
' measurements, recording year, speaker, and reference index with per-product counts. A row is
' filled either by the loading constructor, which reads a line-per-value stream through LoadData,
' or step by step through the Set... methods and CopyFrom. It is written back in three ways:
' SaveData uses the same field order as LoadData so the row can be reloaded, SaveTable writes a
' tab-separated row whose columns match SaveTableHeader, and SaveXML writes elements. The path
' properties join the relative folder-file with base paths owned by mParentTable, so the parent
' must be set before they are used.
Imports System.Xml

''' <summary>
''' Many fields are Friend and are set directly by other code; only the key goes through a property,
''' because its hash is cached alongside it.
''' </summary>
Friend Class clsZAudioTableFile
    '###################################################################################################################################
    'Konstanten:
    '===========
    Private Const mchrSEX_MALE As Char = "m"c
    ''' <summary>
    ''' These three characters encode sex in older files and in the exported table and XML. LoadData
    ''' maps them to menuSex and SexCaption maps back, so the two mappings must stay in agreement.
    ''' </summary>
    Private Const mchrSEX_FEMALE As Char = "f"c
    Private Const mchrSEX_UNKNOWN As Char = "?"c

    '###################################################################################################################################
    'Properties:
    '===========

    Friend mParentTable As clsZAudioTable
    ''' <summary>
    ''' Kept private and reached through Status and StatusIsOK. The blank constructor sets it to OK,
    ''' and it is persisted as its integer value.
    ''' </summary>
    Private meintStatus As menuStatus
    Friend mISOLang As clsISOLang
    Friend mstrRegion As String
    ''' <summary>
    ''' Relative path holding the folder and the file name without extension. File and Folder split
    ''' it, and the PathFile... properties append ".wav" or ".mp3".
    ''' </summary>
    Friend mstrFolderFile As String
    Private mstrKey As String
    ''' <summary>
    ''' Cached hash of mstrKey, refreshed only by the Key setter. Assign the key through Key, never
    ''' through mstrKey, or this value goes stale. SaveData does not write it; LoadData rebuilds it
    ''' by assigning Key.
    ''' </summary>
    Private mintKeyHash As Integer
    Friend mstrIPAUnicode As String
    Friend mstrIPALSPhonetic As String
    Friend mstrWavInfoSoftware As String
    Friend mstrWavInfoCopyright As String
    Friend mstrWavFormat As String
    Friend mstrMP3Format As String
    ''' <summary>
    ''' Both sizes are in bytes and are taken with FileLen from the files on disk (see SetRawPCMInfo
    ''' and SetMP3Info).
    ''' </summary>
    Friend mlngPCMFileSize As Long
    Friend mlngMP3FileSize As Long
    Friend mdblDuration As Double
    Friend mintNSample As Integer
    Friend mdblRawRMS As Double
    Friend mdblNormRMS As Double
    ''' <summary>
    ''' Maximum amplitudes are stored as a fraction of the largest possible sample amplitude, so
    ''' they fall between 0 and 1.
    ''' </summary>
    Friend mdblRawMaxAmp As Double
    Friend mdblNormMaxAmp As Double
    Friend mdblFreq As Double
    ''' <summary>
    ''' Besides being exported, the year together with the language chooses a default speaker in
    ''' LoadData when no speaker name was stored.
    ''' </summary>
    Friend mintYear As Integer
    Friend mstrSpeaker As String
    Friend meintSex As menuSex
    Friend mstrAdd1 As String
    Friend mstrAdd2 As String
    Friend mstrAdd3 As String
    ''' <summary>
    ''' Both flags are derived from mstrIndex by SetIndex and combined into a single code by
    ''' RefContext.
    ''' </summary>
    Friend mblnWrd As Boolean
    Friend mblnPhr As Boolean
    Friend mstrIndex As String
    ''' <summary>
    ''' Counts of references per product, recomputed from scratch by SetIndex. ProductCount counts
    ''' how many of them are above zero.
    ''' </summary>
    Friend mintCountBu As Integer
    Friend mintCountEn As Integer
    Friend mintCountFr As Integer
    Friend mintCountIt As Integer
    Friend mintCountSp As Integer
    Friend mstrOldFolderFile As String
    ''' <summary>
    ''' Progress marker: the blank constructor sets it to 0, CopyFrom sets it to 3, and SaveData
    ''' writes it as the last value of a row.
    ''' </summary>
    Friend mintStepDone As Integer

    '###################################################################################################################################
    'Enumerationen:
    '==============
    Friend Enum menuStatus
        ''' <summary>
        ''' Negative values mean the row is deactivated and zero or positive values mean it is
        ''' usable. StatusIsOK and Matches rely on exactly these four members.
        ''' </summary>
        Deleted_TextAudioMismatch = -2
        Deleted_MistakeInText = -1
        OK = 0
        OK_CorrectAudio = 1
    End Enum

    Friend Enum menuStatusCondition
        ''' <summary>
        ''' Filter used by Matches to select rows by status.
        ''' </summary>
        MustBeOK = 0
        MustBeDeleted = 1
        AnyOKOrDeleted = 2
    End Enum

    Friend Enum menuSex
        ''' <summary>
        ''' These integer values are stored in files from version 30909 on, and SexFillCbo, SexOfCbo
        ''' and SexSetCbo use the same 0, 1, 2 order as combobox indices.
        ''' </summary>
        Male = 0
        Female = 1
        Unknown = 2
    End Enum

    '###################################################################################################################################
    'Globale Variablen:
    '==================
    Friend Shared mSPEAKER_DEU_KLITZING As New clsZAudioSpeaker(clsISOLang.German, "Lukas Brandt", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    ''' <summary>
    ''' Shared speaker records, each binding a language, a speaker name, a sex and a publisher
    ''' value. LoadData takes its default speakers from some of them.
    ''' </summary>
    Friend Shared mSPEAKER_DEU_RIEDL As New clsZAudioSpeaker(clsISOLang.German, "Tobias Weller", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_DEU_SPECHT As New clsZAudioSpeaker(clsISOLang.German, "Rainer Holm", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_ENG_CREEDON As New clsZAudioSpeaker(clsISOLang.English, "Peter Walsh", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_FRA_TOMAZO As New clsZAudioSpeaker(clsISOLang.French, "Luc Marchand", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_ITA_GIUDICE As New clsZAudioSpeaker(clsISOLang.Italian, "Chiara Benedetti", menuSex.Female, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_ITA_MATTONI As New clsZAudioSpeaker(clsISOLang.Italian, "Paolo Ferri", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_ITA_MONTEMARANO As New clsZAudioSpeaker(clsISOLang.Italian, "Luca Rinaldi", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_LAT_MUHLER_CORTIS As New clsZAudioSpeaker(clsISOLang.Latin, "Anna Berger-Lind", menuSex.Female, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_SPA_ALVAREZ As New clsZAudioSpeaker(clsISOLang.Spanish, "Lucia Moreno", menuSex.Female, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_SPA_BLANCO As New clsZAudioSpeaker(clsISOLang.Spanish, "Nerea Castillo", menuSex.Female, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_SPA_UGARTE As New clsZAudioSpeaker(clsISOLang.Spanish, "Javier Ortega", menuSex.Male, clsZAudioSpeaker.menuPublisher.WELRONOR)
    Friend Shared mSPEAKER_DEU_CYVOTOR As New clsZAudioSpeaker(clsISOLang.German, "JalbeTec Cyvotor", menuSex.Male, clsZAudioSpeaker.menuPublisher.GALVAZO)
    Friend Shared mSPEAKER_GRC_CYVOTOR As New clsZAudioSpeaker(clsISOLang.OldGreek, "JalbeTec Cyvotor", menuSex.Male, clsZAudioSpeaker.menuPublisher.GALVAZO)
    Friend Shared mSPEAKER_HBO_CYVOTOR As New clsZAudioSpeaker(clsISOLang.OldHebrew, "JalbeTec Cyvotor", menuSex.Male, clsZAudioSpeaker.menuPublisher.GALVAZO)
    Friend Shared mSPEAKER_LAT_CYVOTOR As New clsZAudioSpeaker(clsISOLang.Latin, "JalbeTec Cyvotor", menuSex.Male, clsZAudioSpeaker.menuPublisher.GALVAZO)
    ''' <summary>
    ''' Collects all sixteen speaker fields declared above. Shared fields initialise in textual
    ''' order, so this array must stay below them; moved above, it would be filled with Nothing.
    ''' </summary>
    Friend Shared mSPEAKERS() As clsZAudioSpeaker = { _
        mSPEAKER_DEU_KLITZING, mSPEAKER_DEU_RIEDL, mSPEAKER_DEU_SPECHT, _
        mSPEAKER_ENG_CREEDON, _
        mSPEAKER_FRA_TOMAZO, _
        mSPEAKER_ITA_GIUDICE, mSPEAKER_ITA_MATTONI, mSPEAKER_ITA_MONTEMARANO, _
        mSPEAKER_SPA_ALVAREZ, mSPEAKER_SPA_BLANCO, mSPEAKER_SPA_UGARTE, _
        mSPEAKER_DEU_CYVOTOR, mSPEAKER_GRC_CYVOTOR, mSPEAKER_HBO_CYVOTOR, mSPEAKER_LAT_CYVOTOR, _
        mSPEAKER_LAT_MUHLER_CORTIS _
    }

    '###################################################################################################################################
    'Basismethoden:
    '==============

    'Konstruktor:
    Friend Sub New(ByVal vParentTable As clsZAudioTable)

        ' Creates an empty row for new data. Status starts as OK and the step marker as 0, while
        ' every other field keeps its type default (Nothing strings, zero numbers, Male sex).
        mParentTable = vParentTable
        meintStatus = menuStatus.OK

        mintStepDone = 0

    End Sub

    'Konstruktor:
    Friend Sub New(ByVal vParentTable As clsZAudioTable, ByVal veintVersion As genuVersion, ByVal vintFileVersion As Integer, ByVal srd As System.IO.StreamReader)

        ' Creates a row by reading it from srd. The parent is assigned first so it is already in
        ' place while LoadData runs, and the reader must be positioned on the row's first line.
        mParentTable = vParentTable
        LoadData(veintVersion, vintFileVersion, srd)

    End Sub

    '###################################################################################################################################
    'Key:
    '====
    Friend Property Key() As String
        Get

            Key = mstrKey

        End Get
        Set(ByVal Value As String)

            ' The hash is taken immediately, so Value must not be Nothing, or GetHashCode throws a
            ' NullReferenceException.
            mstrKey = Value
            mintKeyHash = mstrKey.GetHashCode

        End Set
    End Property

    ''' <summary>
    ''' Exposes the hash computed by the Key setter and is not recalculated on read.
    ''' </summary>
    Friend ReadOnly Property KeyHash() As Integer
        Get

            KeyHash = mintKeyHash

        End Get
    End Property

    '###################################################################################################################################
    'Dateinamen:
    '===========
    Friend ReadOnly Property PathFileCut() As String
        Get

            ' Example: with FolderFile "X\abc", this returns BasePathCut joined by PathAndFile
            ' with "X\abc.wav". The normalized and MP3 paths below are built the same way from
            ' their own base paths.
            PathFileCut = PathAndFile(mParentTable.BasePathCut, FolderFile & ".wav")

        End Get
    End Property
    Friend ReadOnly Property PathFileNormalized() As String
        Get

            PathFileNormalized = PathAndFile(mParentTable.BasePathNormalized, FolderFile & ".wav")

        End Get
    End Property
    Friend ReadOnly Property PathFileMP3AsRef() As String
        Get

            PathFileMP3AsRef = PathAndFile(mParentTable.BasePathMP3AsRef, FolderFile & ".mp3")

        End Get
    End Property

    '###################################################################################################################################
    'Speichern:
    '==========
    Friend Sub SaveData(ByVal swr As System.IO.StreamWriter)

        ' Writes exactly one line per value, in the order LoadData reads them for current file
        ' versions. Strings pass through IOText and numbers and flags through DataStr; LoadData
        ' reverses these with IOTextRestore and the Data... readers. A new field must be appended
        ' here and in LoadData, and LoadData must skip reading it for older file versions.
        swr.WriteLine(DataStr(meintStatus))
        ' The language is stored as its uppercase code. From file version 30909 on, LoadData hands
        ' this string to the clsISOLang constructor.
        swr.WriteLine(IOText(mISOLang.CodeUCase(True)))
        swr.WriteLine(IOText(mstrRegion))
        swr.WriteLine(IOText(mstrFolderFile))
        swr.WriteLine(IOText(mstrKey))
        swr.WriteLine(IOText(mstrIPAUnicode))
        swr.WriteLine(IOText(mstrIPALSPhonetic))
        swr.WriteLine(IOText(mstrWavInfoSoftware))
        swr.WriteLine(IOText(mstrWavInfoCopyright))
        swr.WriteLine(IOText(mstrWavFormat))
        swr.WriteLine(IOText(mstrMP3Format))
        swr.WriteLine(DataStr(mlngPCMFileSize))
        swr.WriteLine(DataStr(mlngMP3FileSize))
        swr.WriteLine(DataStr(mdblDuration))
        swr.WriteLine(DataStr(mintNSample))
        swr.WriteLine(DataStr(mdblRawRMS))
        swr.WriteLine(DataStr(mdblNormRMS))
        swr.WriteLine(DataStr(mdblRawMaxAmp))
        swr.WriteLine(DataStr(mdblNormMaxAmp))
        swr.WriteLine(DataStr(mdblFreq))
        swr.WriteLine(DataStr(mintYear))
        swr.WriteLine(IOText(mstrSpeaker))
        swr.WriteLine(DataStr(meintSex))
        swr.WriteLine(IOText(mstrAdd1))
        swr.WriteLine(IOText(mstrAdd2))
        swr.WriteLine(IOText(mstrAdd3))
        swr.WriteLine(DataStr(mblnWrd))
        swr.WriteLine(DataStr(mblnPhr))
        swr.WriteLine(IOText(mstrIndex))
        swr.WriteLine(DataStr(mintCountBu))
        swr.WriteLine(DataStr(mintCountEn))
        swr.WriteLine(DataStr(mintCountFr))
        swr.WriteLine(DataStr(mintCountIt))
        swr.WriteLine(DataStr(mintCountSp))
        swr.WriteLine(IOText(mstrOldFolderFile))
        swr.WriteLine(DataStr(mintStepDone))

    End Sub

    '###################################################################################################################################
    'Laden:
    '======
    Friend Sub LoadData(ByVal veintVersion As genuVersion, ByVal vintFileVersion As Integer, ByVal srd As System.IO.StreamReader)


        ' Formats V1 and V2 are reported as unexpected and nothing is read. For all other formats,
        ' each field missing from older file versions gets a default without consuming a line,
        ' which keeps the stream aligned for the fields that follow.
        Select Case veintVersion

            Case genuVersion.V1, genuVersion.V2

                UnexpectedCase("")

            Case Else

                Dim strISOLang As String

                'Status: ===============================================================================================
                If vintFileVersion < 40034 Then

                    ' Files before version 40034 carry no status line, so the row counts as OK.
                    meintStatus = menuStatus.OK

                Else

                    Try
                        ' If the line cannot be parsed, it has still been consumed, so falling
                        ' back to OK leaves the remaining fields aligned.
                        meintStatus = DataInt(srd.ReadLine, 0)
                    Catch exc As Exception
                        meintStatus = menuStatus.OK
                    End Try

                End If

                'ISO-Spracheinheit (mISOLang):
                '-----------------------------
                strISOLang = IOTextRestore(srd.ReadLine)
                ' Files before version 30909 store two-letter codes, which are mapped to the
                ' shared language objects, with "SP" and "ES" both meaning Spanish. An unknown
                ' code is reported and mISOLang stays unset.
                If vintFileVersion < 30909 Then

                    Select Case UCase(strISOLang)

                        Case "DE"
                            mISOLang = clsISOLang.German
                        Case "EN"
                            mISOLang = clsISOLang.English
                        Case "FR"
                            mISOLang = clsISOLang.French
                        Case "IT"
                            mISOLang = clsISOLang.Italian
                        Case "SP", "ES"
                            mISOLang = clsISOLang.Spanish
                        Case Else
                            UnexpectedCase("")

                    End Select

                Else

                    mISOLang = New clsISOLang(strISOLang)

                End If

                'Region (mstrRegion):
                '--------------------
                If vintFileVersion < 30903 Then
                    ' Region, speaker and the three Add fields first appear in file version 30903;
                    ' older files get empty strings instead.
                    mstrRegion = ""
                Else
                    mstrRegion = IOTextRestore(srd.ReadLine)
                End If

                'Dateiname (mstrFolderFile):
                '---------------------------
                mstrFolderFile = IOTextRestore(srd.ReadLine)

                'Dateiname beim Wav-Test-Info-Import veraendert (mstrFolderFile):
                '---------------------
                If vintFileVersion < 30909 Then

                    ' Older files prefixed the folder-file with the old language code, which is
                    ' replaced by the new uppercase code. Example: strISOLang "de" and folder-file
                    ' "DE\x01" match the "DE\" prefix, and Mid("DE\x01", 3) keeps "\x01", so the
                    ' result is the new code followed by "\x01".
                    If StrBeginsWith(UCase(mstrFolderFile), UCase(strISOLang) & "\", True) Then
                        mstrFolderFile = mISOLang.CodeUCase(True) & Mid(mstrFolderFile, strISOLang.Length + 1)
                    Else
                        UnexpectedCase("")
                    End If

                End If

                ' Assigned through the property so the key hash is computed as well.
                Key = IOTextRestore(srd.ReadLine)

                mstrIPAUnicode = IOTextRestore(srd.ReadLine)
                mstrIPALSPhonetic = IOTextRestore(srd.ReadLine)

                mstrWavInfoSoftware = IOTextRestore(srd.ReadLine)
                mstrWavInfoCopyright = IOTextRestore(srd.ReadLine)

                mstrWavFormat = IOTextRestore(srd.ReadLine)
                mstrMP3Format = IOTextRestore(srd.ReadLine)

                'Dateigroesse:
                mlngPCMFileSize = DataLng(srd.ReadLine, 0)
                ' The sizes, duration, sample count, RMS, amplitude, frequency and year lines are
                ' read in the same order SaveData writes them.
                mlngMP3FileSize = DataLng(srd.ReadLine, 0)
                mdblDuration = DataDbl(srd.ReadLine, True)
                mintNSample = DataInt(srd.ReadLine, 0)

                mdblRawRMS = DataDbl(srd.ReadLine, True)
                mdblNormRMS = DataDbl(srd.ReadLine, True)
                mdblRawMaxAmp = DataDbl(srd.ReadLine, True)
                mdblNormMaxAmp = DataDbl(srd.ReadLine, True)
                mdblFreq = DataDbl(srd.ReadLine, True)

                mintYear = DataInt(srd.ReadLine, 0)

                'Sprecher und Geschlecht:
                If vintFileVersion < 30903 Then
                    ' An empty speaker name here causes the default-speaker block below to run.
                    mstrSpeaker = ""
                Else
                    mstrSpeaker = IOTextRestore(srd.ReadLine)
                End If
                ' Before file version 30909, sex is stored as a character, and CChar keeps only
                ' its first character. An unknown character is reported, and meintSex keeps its
                ' value, which for a freshly built row is the enum default Male.
                Dim chrSex As Char
                '-----------------------------------------------------------------------------------------------------------
                If vintFileVersion < 30909 Then
                    'FRUEHER: char in Datei:
                    chrSex = CChar(IOTextRestore(srd.ReadLine))
                    Select Case chrSex
                        Case mchrSEX_MALE
                            meintSex = menuSex.Male
                        Case mchrSEX_FEMALE
                            meintSex = menuSex.Female
                        Case mchrSEX_UNKNOWN
                            meintSex = menuSex.Unknown
                        Case Else
                            UnexpectedCase("")
                    End Select
                    '-------------------------------------------------------------------------------------------------------
                Else
                    'JETZT: Int in Datei:
                    Try
                        ' Newer files store the menuSex integer. On a conversion error the failure
                        ' is reported and the sex is set to Unknown.
                        meintSex = DataInt(srd.ReadLine, 0)
                    Catch
                        UnexpectedCase("")
                        meintSex = menuSex.Unknown
                    End Try

                End If
                '-----------------------------------------------------------------------------------------------------------

                'Autor o.ae. (mstrSpeaker / meintSex):
                If String.IsNullOrEmpty(mstrSpeaker) Then

                    ' Fills in a speaker only when none was stored, and only for German, English,
                    ' French, Italian or Spanish rows with the year the code checks for. Example:
                    ' an Italian row with that year and sex Unknown gets the Italian default's
                    ' name and becomes Female.
                    Dim mySPEAKER_DEFAULT As clsZAudioSpeaker = Nothing

                    'Default setzen:
                    If mISOLang.IsGerman And mintYear = 2006 Then
                        mySPEAKER_DEFAULT = mSPEAKER_DEU_KLITZING
                    ElseIf mISOLang.IsEnglish And mintYear = 2006 Then
                        mySPEAKER_DEFAULT = mSPEAKER_ENG_CREEDON
                    ElseIf mISOLang.IsFrench And mintYear = 2006 Then
                        mySPEAKER_DEFAULT = mSPEAKER_FRA_TOMAZO
                    ElseIf mISOLang.IsItalian And mintYear = 2006 Then
                        mySPEAKER_DEFAULT = mSPEAKER_ITA_GIUDICE
                    ElseIf mISOLang.IsSpanish And mintYear = 2006 Then
                        mySPEAKER_DEFAULT = mSPEAKER_SPA_ALVAREZ
                    Else
                        mySPEAKER_DEFAULT = Nothing
                    End If

                    If Not (mySPEAKER_DEFAULT Is Nothing) Then
                        ' A stored sex other than Unknown that differs from the default's sex is
                        ' reported, and is then overwritten with the default's sex anyway.
                        If meintSex <> menuSex.Unknown And meintSex <> mySPEAKER_DEFAULT.meintSex Then UnexpectedCase("")
                        mstrSpeaker = mySPEAKER_DEFAULT.mstrName
                        meintSex = mySPEAKER_DEFAULT.meintSex
                    End If

                End If

                'Add1, Add2, Add3:
                If vintFileVersion < 30903 Then
                    ' Add fields are absent before file version 30903, matching the region and
                    ' speaker rule.
                    mstrAdd1 = ""
                    mstrAdd2 = ""
                    mstrAdd3 = ""
                Else
                    mstrAdd1 = IOTextRestore(srd.ReadLine)
                    mstrAdd2 = IOTextRestore(srd.ReadLine)
                    mstrAdd3 = IOTextRestore(srd.ReadLine)
                End If

                ' All remaining fields are present in every supported file version and are read
                ' unconditionally, with the step marker last.
                mblnWrd = DataBln(srd.ReadLine)
                mblnPhr = DataBln(srd.ReadLine)
                mstrIndex = IOTextRestore(srd.ReadLine)
                mintCountBu = DataInt(srd.ReadLine, 0)
                mintCountEn = DataInt(srd.ReadLine, 0)
                mintCountFr = DataInt(srd.ReadLine, 0)
                mintCountIt = DataInt(srd.ReadLine, 0)
                mintCountSp = DataInt(srd.ReadLine, 0)

                mstrOldFolderFile = IOTextRestore(srd.ReadLine)

                mintStepDone = DataInt(srd.ReadLine, 0)

        End Select

    End Sub

    '###################################################################################################################################
    'Tabellen-Kopfzeile ausgeben:
    '============================
    Friend Shared Sub SaveTableHeader(ByVal swr As System.IO.StreamWriter, ByVal vISOLang As clsISOLang)

        ' Writes one header row with 34 tab-terminated columns, in exactly the order SaveTable
        ' writes its cells. Both methods must be changed together. Only the two transcription
        ' column texts depend on the language, with a variant for English. Each header cell,
        ' including the last, ends with a tab before the line break.
        swr.Write("Status (0 = OK / -1 = deaktiviert wegen Fehler im Text / -2 = deaktiviert weil Text und gesprochener Text nicht übereinstimmen)" & vbTab)

        swr.Write("ISO-Sprache (nach ISO 639-3, z.B. DEU = Deutsch; ENG = Englisch; FRA = Französisch; ITA = Italienisch; SPA = Spanisch)" & vbTab)
        swr.Write("Sprachzusatz (BE = Brit. Englisch; AE = Am. Englisch)" & vbTab)
        swr.Write("Dateipfad" & vbTab)
        swr.Write("ID = Dateiname (ohne die Dateiendung .wav / .mp3)" & vbTab)
        swr.Write("vertonter Text (jeweils mit vorangestelltem Leerzeichen, um Fehldarstellung in Excel zu vermeiden; Klammern wurden beim Vertonen 'aufgelöst', d.h. der Text 'X(Y)' wird gesprochen als 'X XY'; '(X)Y' als 'Y XY'; '(X)Y(Z)' als 'Y YZ XY XYZ')" & vbTab)
        If vISOLang.IsEnglish Then
            swr.Write("Lautschrift Unicode (britische und amerikanische Transkriptionen sind, sofern unterschiedlich, durch '//' voneinander getrennt; eckige Klammern enthalten durch Kommata getrennte Aussprachevarianten; runde Klammern entsprechen den Klammern im Text; drei Zeichen wurden um der besseren Darstellung willen ersetzt: Nr. 720 -> 58 (langer Vokal); Nr. 712 -> 39 (Hauptton), Nr. 716 -> 731 (Nebenton))" & vbTab)
            swr.Write("Lautschrift LSPhonetic (britische und amerikanische Transkriptionen sind, sofern unterschiedlich, durch '//' voneinander getrennt; eckige Klammern enthalten durch Kommata getrennte Aussprachevarianten; runde Klammern entsprechen den Klammern im Text)" & vbTab)
        Else
            swr.Write("Lautschrift Unicode (eckige Klammern enthalten durch Kommata getrennte Aussprachevarianten; runde Klammern entsprechen den Klammern im Text; drei Zeichen wurden um der besseren Darstellung willen ersetzt: Nr. 720 -> 58 (langer Vokal); Nr. 712 -> 39 (Hauptton), Nr. 716 -> 731 (Nebenton))" & vbTab)
            swr.Write("Lautschrift LSPhonetic (eckige Klammern enthalten durch Kommata getrennte Aussprachevarianten; runde Klammern entsprechen den Klammern im Text)" & vbTab)
        End If

        swr.Write("Audioformat der WAV-Dateien (PCM = Puls-Code-Modulation = unkomprimiertes Standard-Audioformat von WAV-Dateien)" & vbTab)
        swr.Write("Audioformat der MP3-Datei (vbr = variable Bitrate; die Zahl gibt die bei der Codierung verwendete minimale Bitrate an, die nur bei Stille unterschritten wird; alle Dateien wurden mit LAME, Version 3.98 codiert)" & vbTab)
        swr.Write("Dateigröße der WAV-Dateien (in Byte; die Dateigröße der 'rohen' und der normalisierten Datei ist identisch)" & vbTab)
        swr.Write("Dateigröße der MP3-Datei (in Byte; bei Verwendung des MP3-Audioformats 'vbr-96-Q4' ca. 1/7 der Dateigröße des unkomprimierten Formats 'PCM 44 kHz 16 Bit Mono')" & vbTab)
        swr.Write("Dauer (in Sekunden; die Vertonungen wurden einheitlich so geschnitten, dass 75 ms vor der ersten Überschreitung der Amplitude 0,025 sowie 150 ms nach der letzten Unterschreitung beibehalten wurden)" & vbTab)
        swr.Write("Samples (Anzahl)" & vbTab)
        swr.Write("RMS der Rohdatei (RMS = empfundene Lautstärke = root mean square = Wurzel des mittleren Amplitudenquadrats)" & vbTab)
        swr.Write("RMS der normalisierten Dateien (bei den normalisierten Vertonungen wurde die Lautstärke so verändert, dass RMS annähernd einheitlich ist)" & vbTab)
        swr.Write("max. Amplitude der Rohdatei (0-1)" & vbTab)
        swr.Write("max. Amplitude der normalisierten Dateien (0-1)" & vbTab)
        swr.Write("Stimmhöhe (mittlere Frequenz der Sprechstimme in Hz, ermittelt mit einer Vokabeltrainer-eigenen Funktion)" & vbTab)

        swr.Write("Jahr der Aufnahme (2006 = für Vokabeltrainer-Version 3 aufgenommen; 2002 = für Version 2 aufgenommen oder übernommen aus Version 1, von den valmezo-Vokabeltrainern (V2) oder aus der Mirorel-Reihe '... das Sie wirklich brauchen')" & vbTab)
        swr.Write("Name des Sprechers / der Sprecherin" & vbTab)
        swr.Write("Geschlecht (m = Sprecher / f = Sprecherin / ? = nicht erfasst)" & vbTab)
        swr.Write("Copyright / Quelle der Vertonung" & vbTab)
        swr.Write("Zusatz 1 (für künftige Erweiterungen)" & vbTab)
        swr.Write("Zusatz 2 (für künftige Erweiterungen)" & vbTab)
        swr.Write("Zusatz 3 (für künftige Erweiterungen)" & vbTab)

        swr.Write("Kontext im Vokabeleintrag (w = als Stichwort verwendet / s = als Satz verwendet / ws = mal als Stichwort, mal als Satz / ? = kein Beleg)" & vbTab)
        swr.Write("Belegstellen (Gru = Grundwortschatz; NSL = Neue Selbstlernkurse; RLW = Wortschätze der Redaktion Lehrwerke; Idioms = englische Redensarten; 0001... = Vokabelnummer; 1/2 = Sprache; A/B = Stichwort-/Satzteil; 00... = Eingabezeile; ? = kein Beleg)" & vbTab)
        swr.Write("Bu-Belege (Anzahl der Belegstellen in den Wortschätzen des Business English-Wortschatztrainers; 0 = Vertonung wird für dieses Produkt nicht benötigt)" & vbTab)
        swr.Write("En-Belege (Anzahl der Belegstellen in den Wortschätzen des Englisch-Vokabeltrainers (Version 3); 0 = Vertonung wird für dieses Produkt nicht benötigt)" & vbTab)
        swr.Write("Fr-Belege (Anzahl der Belegstellen in den Wortschätzen des Französisch-Vokabeltrainers (Version 3); 0 = Vertonung wird für dieses Produkt nicht benötigt)" & vbTab)
        swr.Write("It-Belege (Anzahl der Belegstellen in den Wortschätzen des Italienisch-Vokabeltrainers (Version 3); 0 = Vertonung wird für dieses Produkt nicht benötigt)" & vbTab)
        swr.Write("Sp-Belege (Anzahl der Belegstellen in den Wortschätzen des Spanisch-Vokabeltrainers (Version 3); 0 = Vertonung wird für dieses Produkt nicht benötigt)" & vbTab)
        swr.Write("früherer Dateiname (die Dateiordner 'Audio-...' entsprechen - bei den April-Mai 2006 erstellten Vertonungen - jeweils der gleichnamigen Aufnahmedatei des Tonstudios, wurden also in derselben Sitzung eingesprochen; die kurzen Dateinamen entsprechen den in Version 2 verwendeten Dateinamen)" & vbTab)

        swr.Write(vbCrLf)

    End Sub

    '###################################################################################################################################
    'Speichern:
    '==========
    Friend Sub SaveTable(ByVal swr As System.IO.StreamWriter)

        ' Writes one table row for humans: numbers are formatted through CultStr, and doubles are
        ' rounded to four places, or none for the frequency. The table therefore loses precision
        ' and is not read back; SaveData is the reloadable format.
        swr.Write(CultStr(meintStatus, True) & vbTab)

        swr.Write(Lang.CodeUCase(True) & vbTab)
        swr.Write(mstrRegion & vbTab)
        swr.Write(Folder & vbTab)
        swr.Write(File & vbTab)
        ' The leading space matches the header's note that key and transcription cells start with
        ' a space to prevent a spreadsheet from misreading them.
        swr.Write(" " & mstrKey & vbTab)
        swr.Write(" " & mstrIPAUnicode & vbTab)
        swr.Write(" " & mstrIPALSPhonetic & vbTab)

        swr.Write(mstrWavFormat & vbTab)
        swr.Write(mstrMP3Format & vbTab)
        swr.Write(CultStr(mlngPCMFileSize, False) & vbTab)
        swr.Write(CultStr(mlngMP3FileSize, False) & vbTab)
        swr.Write(CultStr(mdblDuration, 4, False) & vbTab)
        swr.Write(CultStr(mintNSample, False) & vbTab)
        swr.Write(CultStr(mdblRawRMS, 4, False) & vbTab)
        swr.Write(CultStr(mdblNormRMS, 4, False) & vbTab)
        swr.Write(CultStr(mdblRawMaxAmp, 4, False) & vbTab)
        swr.Write(CultStr(mdblNormMaxAmp, 4, False) & vbTab)
        swr.Write(CultStr(mdblFreq, 0, False) & vbTab)

        swr.Write(CultStr(mintYear, False) & vbTab)
        swr.Write(mstrSpeaker & vbTab)
        swr.Write(SexCaption & vbTab)
        swr.Write(mstrWavInfoCopyright & vbTab)
        swr.Write(mstrAdd1 & vbTab)
        swr.Write(mstrAdd2 & vbTab)
        swr.Write(mstrAdd3 & vbTab)

        swr.Write(RefContext & vbTab)
        swr.Write(RefIDs & vbTab)
        swr.Write(CultStr(mintCountBu, False) & vbTab)
        swr.Write(CultStr(mintCountEn, False) & vbTab)
        swr.Write(CultStr(mintCountFr, False) & vbTab)
        swr.Write(CultStr(mintCountIt, False) & vbTab)
        swr.Write(CultStr(mintCountSp, False) & vbTab)

        swr.Write(mstrOldFolderFile & vbTab)

        ' The row ends with a tab followed by CRLF, matching the header row's layout.
        swr.Write(vbCrLf)

    End Sub

    '###################################################################################################################################
    'Sex:
    '====
    Friend ReadOnly Property SexCaption() As Char
        Get

            ' Delegates to the shared overload so the table, XML and combobox all use the same
            ' characters.
            Return clsZAudioTableFile.SexCaption(meintSex)

        End Get
    End Property

    ''' <summary>
    ''' Maps a sex value to its character. A value outside the enum is reported and, because no
    ''' Return runs, the default Char value comes back.
    ''' </summary>
    Friend Shared ReadOnly Property SexCaption(ByVal veintSex As menuSex) As Char
        Get

            Select Case veintSex
                Case menuSex.Male
                    Return mchrSEX_MALE
                Case menuSex.Female
                    Return mchrSEX_FEMALE
                Case menuSex.Unknown
                    Return mchrSEX_UNKNOWN
                Case Else
                    UnexpectedCase("")
            End Select

        End Get
    End Property

    Friend Shared Sub SexFillCbo(ByVal vcbo As ComboBox)

        ' Items are added in enum order, so each combobox index equals the menuSex value, which
        ' SexOfCbo and SexSetCbo rely on. The list ends up with Unknown selected at index 2.
        With vcbo.Items
            .Clear()
            .Add(clsZAudioTableFile.SexCaption(menuSex.Male))
            .Add(clsZAudioTableFile.SexCaption(menuSex.Female))
            .Add(clsZAudioTableFile.SexCaption(menuSex.Unknown))
        End With
        SetCbo(vcbo, 2)

    End Sub

    Friend Shared Function SexOfCbo(ByVal vcbo As ComboBox) As menuSex

        ' Any index other than 0 or 1, including -1 when nothing is selected, yields Unknown.
        Select Case vcbo.SelectedIndex
            Case 0
                SexOfCbo = menuSex.Male
            Case 1
                SexOfCbo = menuSex.Female
            Case Else
                SexOfCbo = menuSex.Unknown
        End Select

    End Function

    Friend Shared Sub SexSetCbo(ByVal vcbo As ComboBox, ByVal veintSex As menuSex)

        ' Inverse of SexOfCbo. It is only valid after SexFillCbo has filled the box in enum order.
        Select Case veintSex
            Case menuSex.Male
                SetCbo(vcbo, 0)
            Case menuSex.Female
                SetCbo(vcbo, 1)
            Case menuSex.Unknown
                SetCbo(vcbo, 2)
            Case Else
                UnexpectedCase("")
        End Select

    End Sub

    '###################################################################################################################################
    'XMLMaterial:
    '============
    Friend Sub SaveXML(ByVal vxwrNN As System.Xml.XmlWriter)

        ' Writes the same fields as SaveTable as child elements of whatever element the caller has
        ' open, so the caller opens and closes the enclosing element. XmlConvert formats numbers
        ' independently of culture and without the rounding SaveTable applies.
        With vxwrNN
            .WriteElementString("status", XmlConvert.ToString(meintStatus))
            .WriteElementString("language", Lang.CodeUCase(True))
            .WriteElementString("region", mstrRegion)
            .WriteElementString("folder", Folder)
            .WriteElementString("filename", File)
            .WriteElementString("key", mstrKey)
            .WriteElementString("ipa_unicode", mstrIPAUnicode)
            .WriteElementString("ipa_lsphonetic", mstrIPALSPhonetic)
            .WriteElementString("wav_format", mstrWavFormat)
            .WriteElementString("mp3_format", mstrMP3Format)
            .WriteElementString("wav_filesize", XmlConvert.ToString(mlngPCMFileSize))
            .WriteElementString("mp3_filesize", XmlConvert.ToString(mlngMP3FileSize))
            .WriteElementString("duration", XmlConvert.ToString(mdblDuration))
            .WriteElementString("samplecount", XmlConvert.ToString(mintNSample))
            .WriteElementString("raw_rms", XmlConvert.ToString(mdblRawRMS))
            .WriteElementString("normalized_rms", XmlConvert.ToString(mdblNormRMS))
            .WriteElementString("raw_max_amp", XmlConvert.ToString(mdblRawMaxAmp))
            .WriteElementString("normalized_max_amp", XmlConvert.ToString(mdblNormMaxAmp))
            .WriteElementString("pitch", XmlConvert.ToString(mdblFreq))
            .WriteElementString("year", XmlConvert.ToString(mintYear))
            .WriteElementString("speaker_name", mstrSpeaker)
            ' The sex character is converted to a one-character string for the element text.
            .WriteElementString("speaker_sex", SexCaption)
            .WriteElementString("copyright", mstrWavInfoCopyright)
            .WriteElementString("add1", mstrAdd1)
            .WriteElementString("add2", mstrAdd2)
            .WriteElementString("add3", mstrAdd3)
            .WriteElementString("ref_context", RefContext)
            .WriteElementString("ref_ids", RefIDs)
            .WriteElementString("ref_vok_v3_bu", XmlConvert.ToString(mintCountBu))
            .WriteElementString("ref_vok_v3_en", XmlConvert.ToString(mintCountEn))
            .WriteElementString("ref_vok_v3_fr", XmlConvert.ToString(mintCountFr))
            .WriteElementString("ref_vok_v3_it", XmlConvert.ToString(mintCountIt))
            .WriteElementString("ref_vok_v3_sp", XmlConvert.ToString(mintCountSp))
            .WriteElementString("old_filename", mstrOldFolderFile)
        End With

    End Sub

    '###################################################################################################################################
    'Status:
    '=======
    Friend Property Status() As menuStatus
        Get

            Status = meintStatus

        End Get
        Set(ByVal Value As menuStatus)

            meintStatus = Value

        End Set
    End Property

    Friend ReadOnly Property StatusIsOK() As Boolean
        Get

            ' OK and OK_CorrectAudio count as usable, and both deleted states count as not usable.
            Select Case meintStatus

                Case menuStatus.OK, menuStatus.OK_CorrectAudio
                    Return True

                Case menuStatus.Deleted_TextAudioMismatch, _
                        menuStatus.Deleted_MistakeInText
                    Return False

                ' Reached when a stored integer outside the enum was loaded, because DataInt's
                ' result is assigned without validation. Such a row is reported and treated as not
                ' OK.
                Case Else
                    Call UnexpectedCase("")
                    Return False

            End Select

        End Get
    End Property

    '###################################################################################################################################
    'ISOLang:
    '========
    Friend ReadOnly Property Lang() As clsISOLang
        Get

            Lang = mISOLang

        End Get
    End Property

    '###################################################################################################################################
    'Folder, File:
    '=============
    Friend ReadOnly Property File() As String
        Get
            ' File and Folder split mstrFolderFile with FileOf and PathOf; SaveTable and SaveXML
            ' write them as separate columns or elements.
            File = FileOf(mstrFolderFile)
        End Get
    End Property
    Friend ReadOnly Property Folder() As String
        Get
            Folder = PathOf(mstrFolderFile)
            ' The folder part is passed through AddDirSep before it is returned.
            AddDirSep(Folder)
        End Get
    End Property
    Friend ReadOnly Property FolderFile() As String
        Get
            FolderFile = mstrFolderFile
        End Get
    End Property

    '###################################################################################################################################
    'RefContext, RefIDs:
    '===================
    Friend ReadOnly Property RefContext() As String
        Get
            ' Example: an index containing ".1A." and ".2B." sets both flags and gives "ws". With
            ' neither flag set the result is "?", as the table header defines.
            If mblnWrd And mblnPhr Then
                Return "ws"
            ElseIf mblnWrd Then
                Return "w"
            ElseIf mblnPhr Then
                Return "s"
            Else
                Return "?"
            End If
        End Get
    End Property

    Friend ReadOnly Property RefIDs() As String
        Get
            ' In Visual Basic, Nothing compares equal to "", so an unset index also yields "?".
            If mstrIndex = "" Then
                Return "?"
            Else
                Return mstrIndex
            End If
        End Get
    End Property

    '###################################################################################################################################
    'Wav-Info:
    '=========
    Friend ReadOnly Property WavInfo() As clsWavInfo

        Get

            ' Builds a new clsWavInfo on every read, titled from language, key and Add1 through
            ' clsMP3.CodeToMP3Title. The caller owns the object and must dispose it, as
            ' SaveWavFileWithInfo does.
            WavInfo = New clsWavInfo
            With WavInfo
                .mstrTitle = clsMP3.CodeToMP3Title(mISOLang, mstrKey, mstrAdd1)
                .mstrSoftware = mstrWavInfoSoftware
                .mstrCopyright = mstrWavInfoCopyright
            End With

        End Get

    End Property

    '###################################################################################################################################
    'Aktive Produkte zaehlen:
    '========================
    Friend ReadOnly Property ProductCount() As Integer

        Get

            ' Counts how many of the five products have at least one reference, so the result is 0
            ' to 5. Example: Bu 2, En 0, Fr 1, It 0, Sp 0 gives 2.
            ProductCount = 0
            If mintCountBu > 0 Then ProductCount = ProductCount + 1
            If mintCountEn > 0 Then ProductCount = ProductCount + 1
            If mintCountFr > 0 Then ProductCount = ProductCount + 1
            If mintCountIt > 0 Then ProductCount = ProductCount + 1
            If mintCountSp > 0 Then ProductCount = ProductCount + 1

        End Get

    End Property

    '###################################################################################################################################
    'Daten setzen:
    '=============
    Friend Sub SetMainInfo( _
                ByVal vISOLang As clsISOLang, _
                ByVal vstrRegion As String, _
                ByVal vstrKey As String, _
                ByVal vstrOldFolderFile As String, _
                ByVal vstrNewFolderFile As String, _
                ByVal vstrWavInfoSoftware As String, _
                ByVal vstrWavInfoCopyright As String, _
                ByVal vstrAdd1 As String, _
                ByVal vstrAdd2 As String, _
                ByVal vstrAdd3 As String _
            )

        ' Sets identity and WAV info fields but leaves measurements, recording data and references
        ' untouched; those have their own setters.
        mISOLang = vISOLang
        mstrRegion = vstrRegion
        ' Assigned through the property so the key hash follows.
        Key = vstrKey
        mstrOldFolderFile = vstrOldFolderFile
        mstrFolderFile = vstrNewFolderFile
        mstrWavInfoSoftware = vstrWavInfoSoftware
        mstrWavInfoCopyright = vstrWavInfoCopyright
        mstrAdd1 = vstrAdd1
        mstrAdd2 = vstrAdd2
        mstrAdd3 = vstrAdd3

    End Sub

    ''' <summary>
    ''' Unlike LoadData, this applies no default speaker and no consistency check; the values are
    ''' stored as given.
    ''' </summary>
    Friend Sub SetRecordingInfo(ByVal vintYear As Integer, ByVal vstrSpeakerName As String, ByVal veintSpeakerSex As menuSex)

        mintYear = vintYear
        mstrSpeaker = vstrSpeakerName
        meintSex = veintSpeakerSex

    End Sub

    Friend Sub SetIndex(ByVal vstrIndex As String)

        ' The index is kept as given, and the counts and flags below are derived from it,
        ' replacing any earlier values.
        mstrIndex = vstrIndex

        'Belegstellen in verschiedenen Produkten zählen:
        Dim intCountBu As Integer = 0
        ' Each entry separated by ";" is trimmed and classified by its first six characters.
        ' "Idioms" counts as English. Example: "Gru-En.0001.1A.00; NSL-Fr.0002.2B.01" gives En 1
        ' and Fr 1.
        Dim intCountEn As Integer = 0
        Dim intCountFr As Integer = 0
        Dim intCountIt As Integer = 0
        Dim intCountSp As Integer = 0
        Dim strIndexBit As String
        For Each strIndexBit In Split(vstrIndex, ";")

            Select Case Left(Trim(strIndexBit), 6)
                Case "Gru-Bu", "NSL-Bu"
                    intCountBu = intCountBu + 1
                Case "Gru-En", "NSL-En", "RLW-En", "Idioms"
                    intCountEn = intCountEn + 1
                Case "Gru-Fr", "NSL-Fr", "RLW-Fr"
                    intCountFr = intCountFr + 1
                Case "Gru-It", "NSL-It", "RLW-It"
                    intCountIt = intCountIt + 1
                Case "Gru-Sp", "NSL-Sp", "RLW-Sp"
                    intCountSp = intCountSp + 1
                ' Empty entries, from an empty index or a trailing ";", are skipped without
                ' counting. An unknown prefix is reported and not counted.
                Case ""
                Case Else
                    UnexpectedCase("")
            End Select

        Next
        mintCountBu = intCountBu
        mintCountEn = intCountEn
        mintCountFr = intCountFr
        mintCountIt = intCountIt
        mintCountSp = intCountSp

        'Als Stichwort oder als Satz?
        mblnWrd = InStr(vstrIndex, ".1A.") > 0 Or InStr(vstrIndex, ".2A.") > 0
        ' Both flags are searched in the whole index string rather than per entry. In the example
        ' above, ".1A." sets the word flag and ".2B." sets the phrase flag.
        mblnPhr = InStr(vstrIndex, ".1B.") > 0 Or InStr(vstrIndex, ".2B.") > 0

    End Sub

    Friend Sub SetRawPCMInfo(ByVal vstrPathFile As String, ByVal vWavFile As clsWavFile, ByVal vblnDisposeWavFile As Boolean)

        ' Takes the measurements of the raw WAV file. The size comes from the file on disk at
        ' vstrPathFile and everything else from the loaded vWavFile.
        mstrWavFormat = vWavFile.FormatShort()
        mlngPCMFileSize = FileLen(vstrPathFile)
        mdblDuration = vWavFile.Duration
        mintNSample = vWavFile.mintNSample
        mdblRawRMS = vWavFile.RMS
        ' Dividing by the largest possible amplitude scales the peak to 0 to 1. Example: a peak at
        ' half the possible maximum stores 0.5.
        mdblRawMaxAmp = CDbl(vWavFile.MaxAmp(False)) / CDbl(vWavFile.MaxPossibleAmp)
        ' BasicFreq is given the dispose flag and is called last, after every other read from
        ' vWavFile has finished.
        mdblFreq = vWavFile.BasicFreq(vblnDisposeWavFile)

    End Sub

    Friend Sub SetNormalizedPCMInfo(ByVal vWavFile As clsWavFile)

        ' Only RMS and peak are replaced. Size, duration and sample count remain those of the raw
        ' file.
        mdblNormRMS = vWavFile.RMS
        mdblNormMaxAmp = CDbl(vWavFile.MaxAmp(False)) / CDbl(vWavFile.MaxPossibleAmp)

    End Sub

    Friend Sub SetMP3Info(ByVal vstrMP3PathFile As String, ByVal vMP3 As clsMP3)

        'Nur Groesse der MP3-Datei, NICHT: Nsample, Dauer, Max. Amplitude, RMS!
        mlngMP3FileSize = FileLen(vstrMP3PathFile)
        ' The format text comes from vMP3, while the size is read from the file at
        ' vstrMP3PathFile, which must already exist, or FileLen throws.
        mstrMP3Format = vMP3.FormatForPublishing()

    End Sub

    ''' <summary>
    ''' Writes vSourceWavFile to vstrDestPathFile with this row's WAV info tag embedded. The info
    ''' object is created here and disposed once saving has finished.
    ''' </summary>
    Friend Sub SaveWavFileWithInfo(ByVal vSourceWavFile As clsWavFile, ByVal vstrDestPathFile As String)

        'Wav-Info-Klasse mit Daten fuer diese Datei abfuellen:
        Dim myWavInfo As clsWavInfo = Me.WavInfo

        'Wav-Datei mit Info-Tag als vstrDestPathFile abspeichern:
        If FileExists(vstrDestPathFile) Then
            ' An existing target is deleted first. Otherwise its directory tree is created so that
            ' Save finds the folder in place.
            SecureKill(vstrDestPathFile)
        Else
            CreateDirTree(vstrDestPathFile, True)
        End If

        With vSourceWavFile
            .Save(vstrDestPathFile, myWavInfo, False)
        End With

        myWavInfo.Dispose()

    End Sub

    '###################################################################################################################################
    'Diese Datei nach Prioritaetsliste vergleichen:
    '==============================================
    Default Friend ReadOnly Property SpeakerPriority(ByVal vstrSpeakerPriority() As String) As Integer

        Get

            'Wenn keine Prioritaetsliste gegeben:
            If vstrSpeakerPriority Is Nothing Then Return Integer.MaxValue
            ' Lower results mean higher priority. Integer.MaxValue stands for no list, an empty
            ' list, no speaker, or a speaker not in the list, so an ascending sort puts such rows
            ' last.
            If vstrSpeakerPriority.Length = 0 Then Return Integer.MaxValue

            'Wenn keine Sprecherangabe in dieser Datei:
            If String.IsNullOrEmpty(mstrSpeaker) Then Return Integer.MaxValue

            'Position des Sprechers in der Prioritaetsliste:
            Dim intBest As Integer = Integer.MaxValue
            Dim intIndexRun As Integer
            ' Returns the zero-based position of the first entry equal to the speaker name.
            ' Example: for list {"A", "B"} and speaker "B", the result is 1.
            For intIndexRun = 0 To vstrSpeakerPriority.Length - 1
                If mstrSpeaker = vstrSpeakerPriority(intIndexRun) Then
                    intBest = intIndexRun
                    Exit For
                End If
            Next intIndexRun
            Return intBest

        End Get

    End Property

    '###################################################################################################################################
    'Daten aus vSource anfuellen:
    '============================
    Friend Sub CopyFrom(ByVal vSource As clsZAudioTableFile, ByVal vstrNewFolderFile As String, vstrKeyNew As String)


        ' Copies status, language, audio measurements and speaker data from vSource, but uses the
        ' given folder-file and key. Reference data is reset because it is tied to the key and is
        ' recomputed by SetIndex. mParentTable is not copied and keeps this row's own parent.
        meintStatus = vSource.meintStatus
        mISOLang = vSource.mISOLang
        mstrRegion = vSource.mstrRegion
        mstrFolderFile = vstrNewFolderFile
        ' Assigned through the property so the hash matches the new key.
        Key = vstrKeyNew
        mstrIPAUnicode = vSource.mstrIPAUnicode
        mstrIPALSPhonetic = vSource.mstrIPALSPhonetic
        mstrWavInfoSoftware = vSource.mstrWavInfoSoftware
        mstrWavInfoCopyright = vSource.mstrWavInfoCopyright
        mstrWavFormat = vSource.mstrWavFormat
        mstrMP3Format = vSource.mstrMP3Format
        mlngPCMFileSize = vSource.mlngPCMFileSize
        mlngMP3FileSize = vSource.mlngMP3FileSize
        mdblDuration = vSource.mdblDuration
        mintNSample = vSource.mintNSample
        mdblRawRMS = vSource.mdblRawRMS
        mdblNormRMS = vSource.mdblNormRMS
        mdblRawMaxAmp = vSource.mdblRawMaxAmp
        mdblNormMaxAmp = vSource.mdblNormMaxAmp
        mdblFreq = vSource.mdblFreq
        mintYear = vSource.mintYear
        mstrSpeaker = vSource.mstrSpeaker
        meintSex = vSource.meintSex
        mstrAdd1 = vSource.mstrAdd1
        mstrAdd2 = vSource.mstrAdd2
        mstrAdd3 = vSource.mstrAdd3
        ' Reference flags, index and counts are cleared rather than copied from the source.
        mblnWrd = False
        mblnPhr = False
        mstrIndex = ""
        mintCountBu = 0
        mintCountEn = 0
        mintCountFr = 0
        mintCountIt = 0
        mintCountSp = 0
        mstrOldFolderFile = vSource.mstrOldFolderFile
        ' The step marker is set to 3 regardless of the source's value.
        mintStepDone = 3

    End Sub

    '###################################################################################################################################
    'Statusbedingung pruefen:
    '========================
    Friend Function Matches(ByVal veintStatusCondition As menuStatusCondition) As Boolean

        ' AnyOKOrDeleted accepts every row. MustBeDeleted is the negation of StatusIsOK, so a row
        ' with an out-of-range status also counts as deleted, after being reported.
        Select Case veintStatusCondition

            Case menuStatusCondition.AnyOKOrDeleted
                Return True

            Case menuStatusCondition.MustBeOK
                Return StatusIsOK

            Case menuStatusCondition.MustBeDeleted
                Return Not StatusIsOK

            Case Else
                UnexpectedCase("")
                Return False

        End Select

    End Function

End Class
