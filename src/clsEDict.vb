Option Explicit On
Option Strict Off

Friend Class clsEDict

  ''' <summary>
  ''' The first character of each non-blank line picks the field, and the rest of the line is its
  ''' value.
  ''' </summary>
  Private Const mchrPREFIX_FILE_BASE As Char = "K"c
  Private Const mchrPREFIX_COPYRIGHT As Char = "C"c
  Private Const mchrPREFIX_TITLE As Char = "B"c

  Private mstrLDPathFile As String
  Private mstrFileBaseUCase As String
  Private mstrCopyright As String
  Private mstrTitle As String
  Private mstrShortTitle As String
  Private mintBookID As Integer
  Private mLang1 As clsLanguage
  Private mLang2 As clsLanguage
  ''' <summary>
  ''' Becomes True only after the file was read and the languages derived. It stays False for PCBIB
  ''' or on any exception.
  ''' </summary>
  Private mblnInitialized As Boolean


  Friend Sub New(ByVal vstrLDPathFile As String)
    Dim fs As System.IO.FileStream = Nothing
    Dim sr As System.IO.StreamReader = Nothing
    Dim strLine As String

    mblnInitialized = False
    mstrLDPathFile = vstrLDPathFile
    ' The upper-cased base name is the key for the K-line check, the language table and Type.
    mstrFileBaseUCase = UCase(modCommonFile.NoSuffix(modCommonFile.FileOf(vstrLDPathFile), ".ld", False))
    ' PCBIB returns before any reading, so the object stays uninitialized and IsValid reports
    ' False.
    If mstrFileBaseUCase = "PCBIB" Then Exit Sub

    Try
      fs = New System.IO.FileStream(mstrLDPathFile, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read)
      sr = New System.IO.StreamReader(fs, System.Text.Encoding.Default)
      While sr.EndOfStream = False
        ' Lines are trimmed and blank ones skipped, so Chars(0) below always has a character to
        ' read.
        strLine = Trim(sr.ReadLine)
        If String.IsNullOrEmpty(strLine) Then
          'ignore blank line
        Else
          Select Case strLine.Chars(0)
            Case mchrPREFIX_FILE_BASE
              ' Both sides are upper-cased, so the K line may differ from the file name in case
              ' only.
              If mstrFileBaseUCase = UCase(Mid(strLine, 2)) Then
                'ok
              Else
                UnexpectedCase("")
              End If
            Case mchrPREFIX_COPYRIGHT
              mstrCopyright = Mid(strLine, 2)
            Case mchrPREFIX_TITLE
              mstrTitle = Mid(strLine, 2)
            ' Lines with any other first character are ignored.
            Case Else
          End Select
        End If
      End While
      ' The reader is closed before the languages are derived, which come from the name and not
      ' from file contents.
      SecureClose(sr, fs)

      GetLangFromFileName(mstrFileBaseUCase, mLang1, mLang2)
      mstrShortTitle = GetShortTitleFromTitle(mstrTitle)

      mblnInitialized = True
    Catch ex As Exception
      SecureClose(sr, fs)
    End Try
  End Sub

  Private Sub SetMaxDate(ByVal vstrSuffix As String)
  End Sub

  Private Shared Sub GetLangFromFileName(ByVal vstrLDFile As String, ByRef rLang1 As clsLanguage, ByRef rLang2 As clsLanguage)
    ' The ".LD" ending is removed here too, so the method also accepts a full file name as well as
    ' a base name.
    vstrLDFile = modCommonFile.NoSuffix(UCase(vstrLDFile), ".LD", False)
    Select Case vstrLDFile
      Case "ENMA"
        rLang1 = New clsLanguage("Englisch", clsISOLang.English)
        rLang2 = New clsLanguage("Maori", New clsISOLang("mri"))
      Case "MAEN"
        rLang1 = New clsLanguage("Maori", New clsISOLang("mri"))
        rLang2 = New clsLanguage("Englisch", clsISOLang.English)
      Case "CL", "BNT", "GWDAF", "LFWB", "BRRECHT", "BRMUSIK", "B2", "MTL24", "DUDEN1", "DGFW", "BUL", _
           "DU5NEU", "DU8NEU", "DUCH", "DU1_22", "DU1ALT", "DU1ALR", "DU1R", "DU1AAA", "DU1", "B3", _
           "DU8_04", "DU5", "BTBZEIT", "DU7", "DU8", "DU9NEU", "DU10", "DU11", "DU12A", "DU12B", _
           "DUGWB", "DDUWNEU", "DDUW", "DMED", "DINF", "DMEDABK", "MTL25", "BTB", "M10", "OEKO", _
           "POLI", "DU1_23", "DWBZR", "BRUL26", "DVN", "DFN", "B1", "LRP", "BE"
        '(German to German:)
        rLang1 = New clsLanguage("Deutsch", clsISOLang.German)
        rLang2 = New clsLanguage("Deutsch", clsISOLang.German)
      ' These names get no languages, which makes IsValid False for them.
      Case "HACK", "EBEI", "EBEINEU", "DU3NEU"
        rLang1 = Nothing : rLang2 = Nothing
      Case Else
        'Punkt-WB: remove suffixes, then parse both left and right language
        vstrLDFile = modCommonFile.NoSuffix(vstrLDFile, "DEMO", False)
        vstrLDFile = modCommonFile.NoSuffix(vstrLDFile, "NEU", False)
        vstrLDFile = modCommonFile.NoSuffix(vstrLDFile, "2", False)
        vstrLDFile = modCommonFile.NoSuffix(vstrLDFile, "K", False)
        vstrLDFile = modCommonFile.NoSuffix(vstrLDFile, "A", False)
        vstrLDFile = modCommonFile.NoSuffix(vstrLDFile, "N", False)
        If Len(vstrLDFile) >= 2 Then
          rLang1 = ISOLangOfChar(Mid(vstrLDFile, Len(vstrLDFile) - 1, 1))
          rLang2 = ISOLangOfChar(Mid(vstrLDFile, Len(vstrLDFile), 1))
          ' If either letter is unknown to ISOLangOfChar, both languages are discarded.
          If rLang1 Is Nothing Or rLang2 Is Nothing Then
            rLang1 = Nothing : rLang2 = Nothing
          Else
            ' A pair is kept only if at least one side is German.
            If rLang1.ISOLang.IsGerman = False And rLang2.ISOLang.IsGerman = False Then
              rLang1 = Nothing : rLang2 = Nothing 'EDict is not related with the German language because both languages are not German
            End If
          End If
        Else
          rLang1 = Nothing : rLang2 = Nothing
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Removes publisher prefixes and shortens common words. The capitalized "Wörterbuch" is replaced
  ''' before the lowercase one. A null or empty title gives "".
  ''' </summary>
  Private Shared Function GetShortTitleFromTitle(ByVal vstrTitle As String) As String
    If String.IsNullOrEmpty(vstrTitle) Then Return ""
    GetShortTitleFromTitle = vstrTitle
    GetShortTitleFromTitle = NoPrefix(GetShortTitleFromTitle, "Langenscheidt ", False)
    GetShortTitleFromTitle = NoPrefix(GetShortTitleFromTitle, "Langenscheidts ", False)
    GetShortTitleFromTitle = SReplace(GetShortTitleFromTitle, "Wörterbuch", "WB", False)
    GetShortTitleFromTitle = SReplace(GetShortTitleFromTitle, "wörterbuch", "-WB", False)
    GetShortTitleFromTitle = SReplace(GetShortTitleFromTitle, "Demoversion", "Demo", False)

    GetShortTitleFromTitle = Trim(GetShortTitleFromTitle)
  End Function

  ''' <summary>
  ''' Maps one letter to a language with a German caption. Any other letter returns Nothing.
  ''' </summary>
  Private Shared Function ISOLangOfChar(ByVal vstrLDNameChar As String) As clsLanguage
    'get the language of a single character of the file name
    Select Case vstrLDNameChar
      Case "D" : ISOLangOfChar = New clsLanguage("Deutsch", clsISOLang.German)
      Case "E" : ISOLangOfChar = New clsLanguage("Englisch", clsISOLang.English)
      Case "F" : ISOLangOfChar = New clsLanguage("Französisch", clsISOLang.French)
      Case "I" : ISOLangOfChar = New clsLanguage("Italienisch", clsISOLang.Italian)
      Case "S" : ISOLangOfChar = New clsLanguage("Spanisch", clsISOLang.Spanish)
      Case "R" : ISOLangOfChar = New clsLanguage("Russisch", clsISOLang.Russian)
      Case "L" : ISOLangOfChar = New clsLanguage("Latein", clsISOLang.Latin)
      Case Else : Return Nothing
    End Select
  End Function

  'externals--------------------------------------------------------------

  Friend ReadOnly Property IsValid() As Boolean
    Get
      If Not mblnInitialized Then Return False
      If String.IsNullOrEmpty(mstrFileBaseUCase) Then Return False
      ' A language object that exists still fails the check if its ISO language is not valid.
      If mLang1 Is Nothing OrElse Not mLang1.ISOLang.IsValid Then Return False
      If mLang2 Is Nothing OrElse Not mLang2.ISOLang.IsValid Then Return False
      Return True
    End Get
  End Property

  Friend ReadOnly Property LDFile() As String
    Get
      ' Derived from the stored path on every call, not cached.
      Return modCommonFile.FileOf(mstrLDPathFile)
    End Get
  End Property

  Friend ReadOnly Property Path() As String
    Get
      Return modCommonFile.PathOf(mstrLDPathFile)
    End Get
  End Property

  Friend ReadOnly Property FileBaseUCase() As String
    Get
      Return mstrFileBaseUCase
    End Get
  End Property

  Friend ReadOnly Property Copyright() As String
    Get
      Return mstrCopyright
    End Get
  End Property

  Friend ReadOnly Property Title() As String
    Get
      Return mstrTitle
    End Get
  End Property

  Friend ReadOnly Property ShortTitle() As String
    Get
      Return mstrShortTitle
    End Get
  End Property

  Friend ReadOnly Property Lang1() As clsLanguage
    Get
      Return mLang1
    End Get
  End Property

  Friend ReadOnly Property Lang2() As clsLanguage
    Get
      Return mLang2
    End Get
  End Property

  ''' <summary>
  ''' Without both languages the result is False, whatever vISOLang is.
  ''' </summary>
  Friend Function HasISOLang(ByVal vISOLang As clsISOLang) As Boolean
    'return true if this edict object uses the passed ISO language vISOLang

    If mLang1 Is Nothing OrElse mLang2 Is Nothing Then
      Return False
    Else
      Return mLang1.ISOLang.IsEqual(vISOLang, True) Or mLang2.ISOLang.IsEqual(vISOLang, True)
    End If
  End Function

  Friend Function HasLang(ByVal vstrLangName As String) As Boolean
    If mLang1 Is Nothing OrElse mLang2 Is Nothing Then
      Return False
    Else
      ' Compares captions without regard to case. The captions are the German names set above,
      ' such as "Englisch".
      Return UCase(mLang1.Caption) = UCase(vstrLangName) Or UCase(mLang2.Caption) = UCase(vstrLangName)
    End If
  End Function

  ''' <summary>
  ''' Not read from the .ld file and left at 0 until a caller sets it.
  ''' </summary>
  Friend Property BookID() As Integer
    Get
      Return mintBookID
    End Get
    Set(ByVal value As Integer)
      mintBookID = value
    End Set
  End Property

  Friend ReadOnly Property LatestFileDateTime() As Date
    Get
      ' Returns DtmMinValue() on every call, whatever the file's dates.
      Return DtmMinValue()
    End Get
  End Property

  Friend ReadOnly Property [Type]() As menuType
    Get
      ' Only these five base names map to a type, and every other name gives Unknown.
      Select Case mstrFileBaseUCase
        Case "CODE"
          Return menuType.Collins_DEU_ENG
        Case "COED"
          Return menuType.Collins_ENG_DEU
        Case "HWLD"
          Return menuType.HW_LAT_DEU
        Case "HWID"
          Return menuType.HW_ITA_DEU
        Case "HWDF"
          Return menuType.HW_DEU_FRA
        Case Else
          Return menuType.Unknown
      End Select
    End Get
  End Property

  Friend Shared ReadOnly Property [Type](ByVal vEDict As clsEDict) As menuType
    Get
      ' This overload accepts Nothing and answers Unknown, so callers need no null check.
      If vEDict Is Nothing Then Return menuType.Unknown
      Return vEDict.Type
    End Get
  End Property

  Friend ReadOnly Property PosSeparatingNum() As String
    Get
      ' Delegates to the shared overload with this instance.
      Return PosSeparatingNum(Me)
    End Get
  End Property

  Friend Shared ReadOnly Property PosSeparatingNum(ByVal vEDict As clsEDict) As String
    Get
      ' The two Collins types give "num.1". Every other type, including Unknown and a Nothing
      ' argument, gives "num.i".
      Select Case [Type](vEDict)
        Case menuType.Collins_DEU_ENG, menuType.Collins_ENG_DEU
          Return "num.1"
        Case Else
          Return "num.i"
      End Select
    End Get
  End Property

  Friend Enum menuType As Integer
    ''' <summary>
    ''' Unknown is -1, and the known types are numbered from 0.
    ''' </summary>
    Unknown = -1
    Collins_DEU_ENG = 0
    Collins_ENG_DEU = 1
    HW_LAT_DEU = 2
    HW_ITA_DEU = 3
    HW_DEU_FRA = 4
  End Enum

End Class
