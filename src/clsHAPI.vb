''' <summary>
''' Wraps a native speech recogniser. The constructor finds which language model files exist.
''' InitAndCalibrate picks two languages, logs in their licences, initialises the recogniser and
''' sets its working directory. Record builds a recognition network from phoneme sequences,
''' recognises live or from a file, and turns the per-word and per-phoneme results into a
''' clsHAPIResult. Shared helpers turn IPA transcriptions into the recogniser's phoneme codes, check
''' and clean typed phoneme text, and colour invalid codes in a RichTextBox. Record returns Nothing
''' until InitAndCalibrate has set mblnIsInitialized and both meintLang slots, and UIChanged fills
''' the caption and example tables that CaptOfPhon, PaintPhonEx and PhonExOfMousePos read.
''' </summary>
Friend Class clsHAPI

  ''' <summary>
  ''' Record passes Serial when the net has one entry and ParallellLoop when it has several; the
  ''' test routines pass Simple. None is never sent to the recogniser, because Record exits first on
  ''' an empty net.
  ''' </summary>
  Friend Enum menuNetType         'Entspricht LS_Net_Change-Parameter:
    None = -1
    Simple = 1
    ParallellLoop = 2
    Serial = 3
  End Enum

    ''' <summary>
    ''' First index of the garbage and limit settings: training (Abf) or connect (Con).
    ''' </summary>
    Friend Enum menuType
        Abf = 0
        Con = 1
    End Enum

    ''' <summary>
    ''' Kind of recognition passed to Record (vshoIAbfConn): 1 training, 2 single words as in the
    ''' connect unit, 3 sentences.
    ''' </summary>
    Friend Enum menuVocOrSent
        Voc = 2
    End Enum

    ''' <summary>
    ''' The numeric values 0 to 5 index mstrHAPI_LANG, mblnLangInstalled and the model-file checks
    ''' in the constructor directly. CboLangInd and LangOfCbo shift them by one so that combo item 0
    ''' can mean None. Reordering or renumbering members would break all of these together.
    ''' </summary>
    Friend Enum menuLang
        None = -1
        GE = 0
        UK = 1
        US = 2
        FR = 3
        IT = 4
        SP = 5
    End Enum

    ''' <summary>
    ''' Number of real languages, not counting None. It sizes the language arrays and is the upper
    ''' bound of every language loop, so it must match the menuLang members from GE to SP.
    ''' </summary>
    Friend Const mintN_LANG As Integer = 6
    ''' <summary>
    ''' Short codes sent to the native calls and searched for inside mstrHapiInitSum. The shared
    ''' constructor fills them in menuLang order, so mstrHAPI_LANG(eintLang) gives the code of a
    ''' language.
    ''' </summary>
    Private Shared mstrHAPI_LANG(mintN_LANG - 1) As String
    Friend Const mstrHAPI_PHON_SPATIUM As String = "sp"  'Spatium-Phonem in HAPI-Arrays
    Friend Const mstrHAPI_PHON_SEP As String = "-"    'Trennt mehrere Phoneme im Code
    ''' <summary>
    ''' Format that every file handed to the recogniser is converted to: 16000 samples per second,
    ''' 16 bits, mono. ConvertWavFormat and TestCreateHapiWavFile both use these three constants.
    ''' </summary>
    Friend Const mintRECFILE_SAMPLES_PER_SEC As Integer = 16000
    Friend Const mshoRECFILE_BITS_PER_SAMPLE As Short = 16
    Friend Const mblnRECFILE_STEREO As Boolean = False

    Friend Const mstrNO_HAPI_PHON As String = "---"    'In mstrHapiIPA nicht zu übersetzende Phoneme
    Private Shared mdicHAPI_OF_IPA_GE As New Generic.Dictionary(Of String, String)    'Enthält alle HAPI-Phoneme, die wegen einer IPA-Schreibung in HapiInitSum vorkommen dürfen.
    ''' <summary>
    ''' One IPA-to-code dictionary per language, all filled once by InitializeDics from the shared
    ''' constructor. FromIPA picks one by menuLang and returns an empty string for None.
    ''' </summary>
    Private Shared mdicHAPI_OF_IPA_FR As New Generic.Dictionary(Of String, String)
    Private Shared mdicHAPI_OF_IPA_IT As New Generic.Dictionary(Of String, String)
    Private Shared mdicHAPI_OF_IPA_SP As New Generic.Dictionary(Of String, String)
    Private Shared mdicHAPI_OF_IPA_UK As New Generic.Dictionary(Of String, String)
    Private Shared mdicHAPI_OF_IPA_US As New Generic.Dictionary(Of String, String)

    ''' <summary>
    ''' Shared drawing and scratch objects. mTextRenderer draws and measures the example table in
    ''' PaintPhonEx. CorrectRTF reuses mrtfTemp, and mfntTemp, which it creates on first use, to
    ''' build coloured RTF before copying it into the target box.
    ''' </summary>
    Private Shared mTextRenderer As New clsTextRenderer(1.0, 1.0)
    Private Shared mrtfTemp As New RichTextBox
    Private Shared mfntTemp As Font
    ''' <summary>
    ''' Folder holding the language model files. The constructor checks for the files there, and
    ''' InitAndCalibrate and Test change into it before the native init.
    ''' </summary>
    Private mstrSHAPI As String
    ''' <summary>
    ''' Set only after LS_Init_Rec returned 0, and cleared again if calibration is aborted or
    ''' setting the working directory fails. Record and Deinit check it before any native call.
    ''' </summary>
    Private mblnIsInitialized As Boolean
    ''' <summary>
    ''' Cleared at the start of every InitAndCalibrate and every core Record call. Set only once
    ''' recognition has actually run, before the results are read.
    ''' </summary>
    Private mblnHasRecorded As Boolean
    ''' <summary>
    ''' Indexed by menuLang value. True where the constructor found that language's model file; only
    ''' the constructor sets entries.
    ''' </summary>
    Private mblnLangInstalled(mintN_LANG - 1) As Boolean
    ''' <summary>
    ''' Slots 1 and 2 hold the two languages the recogniser is running with, and slot 0 is never
    ''' used. Both slots are None whenever init failed or the languages are being changed.
    ''' CorrectLang accepts only languages found in these slots.
    ''' </summary>
    Private meintLang(2) As menuLang
    ''' <summary>
    ''' One saved directory, written by ChDir1 and read by ChDir2. It holds a single level, so the
    ''' two calls must be paired and never nested.
    ''' </summary>
    Private mstrDirStack As String
    ''' <summary>
    ''' Working directory handed to LS_SetWorkingDirectory. It is empty until InitAndCalibrate
    ''' succeeds, and cleared again if the native call rejects it. WavPathFile builds the temporary
    ''' recording path from it.
    ''' </summary>
    Private mstrWorkingPath As String
    ''' <summary>
    ''' Caption tables for each language at indexes 1 to mintNPhonCapt, with index 0 unused. If
    ''' building them throws, the count drops to 0 and CaptOfPhon falls back to the raw phoneme.
    ''' </summary>
    Private mPhonCapt() As clsHAPIPhonCapt
    Private mintNPhonCapt As Integer
    ''' <summary>
    ''' Example tables, 1-based like mPhonCapt. mCurPhonEx is the table last drawn by PaintPhonEx,
    ''' and PhonExOfMousePos hit-tests only that table.
    ''' </summary>
    Private mPhonEx() As clsHAPIPhonExamples
    Private mintNPhonEx As Integer
    Private mCurPhonEx As clsHAPIPhonExamples
  ''' <summary>
  ''' Language of the last recognition. The result loop uses it to look up phoneme captions.
  ''' </summary>
  Private meintRecLang As menuLang
  ''' <summary>
  ''' Music volume saved by PreRecording and restored by PostRecording. One value only, so the two
  ''' calls must bracket a single recognition.
  ''' </summary>
  Private mintMusicVolume As Integer

  ''' <summary>
  ''' Native recogniser entry points. Word and phoneme indices are Short. Callers remove null
  ''' characters from the string results of LS_Word_String and LS_Phone_String before using them.
  ''' </summary>
  Private Declare Ansi Function LS_Init_Rec Lib "LS_lingSDK2.dll" Alias "_LS_Init_Rec@8" (ByVal vstrLanguage1 As String, ByVal vstrLanguage2 As String) As Integer
  Private Declare Ansi Function LS_Deinit_Rec Lib "LS_lingSDK2.dll" Alias "_LS_Deinit_Rec@0" () As Integer
  Private Declare Ansi Function LS_Calibrate Lib "LS_lingSDK2.dll" Alias "_LS_Calibrate@0" () As Integer
  Private Declare Ansi Function LS_Net_Change Lib "LS_lingSDK2.dll" Alias "_LS_Net_Change@32" (ByVal vstrLanguage As String, ByVal vintNet_type As Integer, ByVal vstrWords As String, ByVal vstrTranscription As String, ByVal vintGarbage As Integer, ByVal vintConfIntervalLeft As Integer, ByVal vintConfIntervalRight As Integer, ByVal vintConfThreshold As Integer) As Integer
  Private Declare Ansi Function LS_Recognise Lib "LS_lingSDK2.dll" Alias "_LS_Recognise@4" (ByVal vstrLanguage As String) As String
  Private Declare Ansi Function LS_Recognise_From_File Lib "LS_lingSDK2.dll" Alias "_LS_Recognise_From_File@8" (ByVal vstrLanguage As String, ByVal vstrFilename As String) As String
  Private Declare Ansi Function LS_Word_Count Lib "LS_lingSDK2.dll" Alias "_LS_INT_Word_Count@0" () As Short
  Private Declare Unicode Function LS_Word_String Lib "LS_lingSDK2.dll" Alias "_LS_STRING_Word_String@4" (ByVal vshoWord As Short) As String
  Private Declare Ansi Function LS_Word_Time_Start Lib "LS_lingSDK2.dll" Alias "_LS_LONG_Word_Time_Start@4" (ByVal vshoWord As Short) As Integer
  Private Declare Ansi Function LS_Word_Time_End Lib "LS_lingSDK2.dll" Alias "_LS_LONG_Word_Time_End@4" (ByVal vshoWord As Short) As Integer
  Private Declare Ansi Function LS_Word_Score Lib "LS_lingSDK2.dll" Alias "_LS_INT_Word_Score@4" (ByVal vshoWord As Short) As Short
  Private Declare Unicode Function LS_Phone_String Lib "LS_lingSDK2.dll" Alias "_LS_STRING_Phone_String@8" (ByVal vshoWord As Short, ByVal vshoPhone As Short) As String
  Private Declare Ansi Function LS_Phone_Count Lib "LS_lingSDK2.dll" Alias "_LS_INT_Phone_Count@4" (ByVal vshoWord As Short) As Short
  Private Declare Ansi Function LS_Phone_Time_Start Lib "LS_lingSDK2.dll" Alias "_LS_LONG_Phone_Time_Start@8" (ByVal vshoWord As Short, ByVal vshoPhone As Short) As Integer
  Private Declare Ansi Function LS_Phone_Time_End Lib "LS_lingSDK2.dll" Alias "_LS_LONG_Phone_Time_End@8" (ByVal vshoWord As Short, ByVal vshoPhone As Short) As Integer
  Private Declare Ansi Function LS_Phone_Score Lib "LS_lingSDK2.dll" Alias "_LS_INT_Phone_Score@8" (ByVal vshoWord As Short, ByVal vshoPhone As Short) As Short
  Private Declare Ansi Function LS_SetWorkingDirectory Lib "LS_lingSDK2.dll" Alias "_LS_SetWorkingDirectory@4" (ByVal vstrDirectory As String) As Integer

  ''' <summary>
  ''' Runs once before the first use of any shared member. It fills the language codes in menuLang
  ''' order and then the IPA dictionaries, so HAPILangOfName, HAPILangName and FromIPA work without
  ''' an instance.
  ''' </summary>
  Shared Sub New()

    mstrHAPI_LANG(0) = "GE"
    mstrHAPI_LANG(1) = "UK"
    mstrHAPI_LANG(2) = "US"
    mstrHAPI_LANG(3) = "FR"
    mstrHAPI_LANG(4) = "IT"
    mstrHAPI_LANG(5) = "SP"

    InitializeDics()

  End Sub

  ''' <summary>
  ''' Swaps UK and US when the init sum names only the other dialect. Example: UK with a sum
  ''' containing "US" but not "UK" gives US. Any other language, an empty sum, or a sum naming both
  ''' or neither dialect returns the input unchanged. The check is a plain case-sensitive substring
  ''' search, so any occurrence of the code counts, wherever it is.
  ''' </summary>
  Friend Shared Function HAPILangDialect(ByVal veintLang As menuLang, ByVal vstrHAPIInitSum As String) As menuLang

    'Englisch UK <-> US

    If String.IsNullOrEmpty(vstrHAPIInitSum) Then Return veintLang

    Select Case veintLang

      Case menuLang.UK

        If InStr(vstrHAPIInitSum, mstrHAPI_LANG(menuLang.UK)) <= 0 AndAlso _
           InStr(vstrHAPIInitSum, mstrHAPI_LANG(menuLang.US)) > 0 Then

          veintLang = menuLang.US
        End If

      Case menuLang.US

        If InStr(vstrHAPIInitSum, mstrHAPI_LANG(menuLang.US)) <= 0 AndAlso _
           InStr(vstrHAPIInitSum, mstrHAPI_LANG(menuLang.UK)) > 0 Then

          veintLang = menuLang.UK
        End If

    End Select

    Return veintLang

  End Function

  Friend Shared Function HAPILangOfName(ByVal vstrHAPILang As String) As menuLang    'Übersetzt einen String, der mit mstrHAPI_LANG(intIL) identisch ist, in den entsprechenden Rückgabewert, menuLang.None = keine Übereinstimmung.

    Dim intIL As Integer

    ' An empty input returns None without looping. The comparison is in upper case on both sides,
    ' so "ge" and "GE" both give GE, and the first matching index wins.
    HAPILangOfName = menuLang.None

    If vstrHAPILang <> "" Then
      For intIL = 0 To mintN_LANG - 1
        If mstrHAPI_LANG(intIL).ToUpper = vstrHAPILang.ToUpper Then
          HAPILangOfName = CType(intIL, menuLang)
          Exit For
        End If
      Next intIL
    End If

  End Function

  ''' <summary>
  ''' Uses the installed data folder for the recogniser models as the search path.
  ''' </summary>
  Friend Sub New()
    Me.New(gInstallInfo.PathInstalled(clsFile.menuFolder.Data_Hapi))
  End Sub

  ''' <summary>
  ''' Records which of the six model files exist, then builds the caption and example tables. If
  ''' checking throws, the flags not yet set stay False rather than failing construction.
  ''' </summary>
  Private Sub New(ByVal vstrPath As String)

    Dim intIL As Integer    'intIL = 0 bis 5

    mstrSHAPI = vstrPath

    For intIL = 0 To mintN_LANG - 1
      mblnLangInstalled(intIL) = False
    Next intIL

    Try
      ' Each file name marks one language; the array index follows menuLang, from 0 for GE to 5
      ' for SP.
      mblnLangInstalled(0) = FileExists(mstrSHAPI, "ECRL_G_WTRI.mmf")
      mblnLangInstalled(1) = FileExists(mstrSHAPI, "ECRL_UK_WTRI.mmf")
      mblnLangInstalled(2) = FileExists(mstrSHAPI, "ECRL_US_WTRI.mmf")
      mblnLangInstalled(3) = FileExists(mstrSHAPI, "MFCW2_FR01.mmf")
      mblnLangInstalled(4) = FileExists(mstrSHAPI, "EPCW1_IT02.mmf")
      mblnLangInstalled(5) = FileExists(mstrSHAPI, "ECRL_SP_WTRI.mmf")
    Catch ex As Exception
      'Alle mblnLangInstalled(0-5) bleiben False
    End Try

    ' The tables hold language-dependent UI text, so they are built here, and again whenever
    ' UIChanged is called after a UI language change.
    UIChanged()

  End Sub

  ''' <summary>
  ''' Rebuilds mPhonCapt and mPhonEx from slash-separated strings of the form code=text, one entry
  ''' per language in the order GE, UK, US, FR, IT, SP. Each block has its own Try, so a failure
  ''' while building captions leaves the examples usable and the other way round. On failure the
  ''' count is set to 0, so lookups find nothing instead of reaching a half-filled array.
  ''' </summary>
  Friend Sub UIChanged()

    'Phoneme-Captions (LingSoft-Code und Lautschrift), erst hier weil sprachabhängig

    Try

      ' ReDim with 6 creates indexes 0 to 6; index 0 stays Nothing and all loops start at 1.
      mintNPhonCapt = 6
      ReDim mPhonCapt(mintNPhonCapt)

      ' Each pair maps a recognition code to its display caption. CaptOfPhon searches these
      ' entries in this order and uses the first entry whose language matches.
      mPhonCapt(1) = New clsHAPIPhonCapt(menuLang.GE, Ty("/a=/a:=/ai=/au=/ax=ä'/b=/d=/eh=ä/eh:=ä:/ey=e:/f=/g=/h=/i=/i:=/j=/jh=/k=/l=/m=/n=/ng=/o=/o:=/oe=ø/oe:=ø:/oy=/p=/r=/s=/sh=/t=/u=/u:=/v=w/w=/x=ch/y=/y:=/z=/zh=/sp= /sil= /§04541§"))
      mPhonCapt(2) = New clsHAPIPhonCapt(menuLang.UK, Ty("/aa=a:/ae=æ/ah=a/ao=/aw=au/ax=ä/ay=ai/b=/ch=/d=/dh=/eh=e/er=/ey=/f=/g=/hh=h/ih=i/iy=i:/jh=dzh/k=/l=/m=/n=/ng=/oh=o/ow=ou/oy=oi/p=/r=/s=/sh=/t=/th=/uh=u/uw=u:/v=/w=/y=j/z=/zh=/sp= /sil= /§04542§"))
      mPhonCapt(3) = New clsHAPIPhonCapt(menuLang.US, Ty("/aa=a:/ae=æ/ah=a/ao=/aw=au/ax=ä/ay=ai/b=/ch=/d=/dh=/eh=e/en=/er=/ey=/f=/g=/hh=h/ih=i/iy=i:/jh=dzh/k=/l=/m=/n=/ng=/ow=ou/oy=oi/p=/r=/s=/sh=/t=/th=/uh=u/uw=u:/v=/w=/y=j/z=/zh=/sp= /sil= /§04543§"))
      mPhonCapt(4) = New clsHAPIPhonCapt(menuLang.FR, Ty("/ae=a/an=a~/ax=ä/b=/d=/eh=e/eu=ø/f=/g=/gn=/in=i~/iy=i/k=/l=/m=/n=/ng=/oe=œ/oh=oh/on=o~/ow=o/p=/r=/s=/sh=sh/t=/uw=u/uy=y/v=/w=w/y=j/z=/zh=zh/sp= /sil= /§04544§"))
      mPhonCapt(5) = New clsHAPIPhonCapt(menuLang.IT, Ty("/ae=a/b=/d=/dzh=/eh=ä/ey=e/f=/g=/gl=/gn=/iy=i/k=/l=/m=/n=/oh=/ow=o/p=/r=/s=/sh=/t=/tsh=/uw=u/v=/z=/sp= /sil= /§04545§"))
      mPhonCapt(6) = New clsHAPIPhonCapt(menuLang.SP, Ty("/a=/b=/ch=/d=/e=/f=/g=/i=/j=x/k=/l=/ll=/m=/n=/o=/p=/r=/rr=/s=/t=/u=/w=/y=j/z=/sp= /sil= /§04546§"))

    Catch ex As Exception
      mintNPhonCapt = 0
    End Try

    'Phonem-Beispiele

    Try

      mintNPhonEx = 6
      ReDim mPhonEx(mintNPhonEx)

      ' The two numbers and the example string go to clsHAPIPhonExamples, and PaintPhonEx takes
      ' the grid size from its ColCount and RowCount. Letters in square brackets are drawn bold by
      ' PaintPhonEx. The bare "=" entries sit between groups in the string.
      mPhonEx(1) = New clsHAPIPhonExamples(menuLang.GE, _
                               15, 3, _
                               Ty("a=K[a]mpf/a:=K[ah]n/ai=w[ei]t/au=H[au]s/ax=m[a]che/eh=w[e]nn/eh:=Aff[ä]re/ey=w[e]n/i=K[i]ste/" & _
                                  "i:=Z[i]el/o=[o]ffen/o:=[O]fen/oe=H[ö]lle/oe:=Fl[ö]sse/oy=Fr[eu]de/u=M[u]tter/u:=M[u]s/" & _
                                  "y=S[y]stem/y:=K[ü]bel/=/b=[B]all/d=[D]eutsch/f=[f]ern/g=[g]ern/h=[H]and/j=Mill[io]n/" & _
                                  "jh=[J]oystick/k=[K]ind/l=[l]inks/[m]=matt/n=[N]est/ng=la[ng]/" & _
                                  "p=[P]aar/r=[r]ennen/s=fa[ss]en/sh=[S]tein/t=[T]afel/v=[w]er/x=Lo[ch], mi[ch]/z=[s]ingen/zh=[g]enieren/=/" & _
                                  "sp=(kurze Pause)/sil=(lange Pause)/=/§04547§"))

      mPhonEx(2) = New clsHAPIPhonExamples(menuLang.UK, _
                               15, 3, _
                               Ty("aa=b[a]lm, b[a]rn/ae=b[a]t/ah=b[u]t/ao=b[ou]ght/aw=b[ou]t/ax=[a]bout/ay=b[i]te/eh=b[e]t/er=bi[r]d/" & _
                                  "ey=b[ai]t/ih=b[i]t/iy=b[ee]t/oh=b[o]x/ow=b[oa]t/oy=b[oy]/uh=b[oo]k/uw=b[oo]t/=/b=[b]et/ch=[ch]eap/" & _
                                  "d=[d]ebt/dh=[th]at/f=[f]an/g=[g]et/hh=[h]at/jh=[j]eep/k=[c]at/l=[l]ed/m=[m]et/n=[n]et/ng=thi[ng]/p=[p]et/r=[r]ed/" & _
                                  "s=[s]ue/sh=shoe/t=[t]at/th=[th]in/v=[v]an/w=[w]ed/y=[y]et/z=[z]oo/zh=mea[s]ure/=/" & _
                                  "sp=(kurze Pause)/sil=(lange Pause)/§04548§"))

      mPhonEx(3) = New clsHAPIPhonExamples(menuLang.US, _
                               16, 3, _
                               Ty("aa=b[a]lm, b[o]x/ae=b[a]t/ah=b[u]t/ao=b[ou]ght/aw=b[ou]t/ax=[a]bout/ay=b[i]te/eh=b[e]t/er=b[ir]d/" & _
                                  "ey=b[ai]t/ih=b[i]t/iy=b[ee]t/ow=b[oa]t/oy=b[oy]/uh=b[oo]k/uw=b[oo]t/b=[b]et/ch=[ch]eap/" & _
                                  "d=[d]ebt/dh=[th]at/en=butto[n]/f=[f]an/g=[g]et/hh=[h]at/jh=[j]eep/k=[c]at/l=[l]ed/m=[m]et/n=[n]et/ng=thi[ng]/" & _
                                  "=/=/p=[p]et/r=[r]ed/s=[s]ue/sh=[sh]oe/t=[t]at/th=[th]in/v=[v]an/w=[w]ed/y=[y]et/z=[z]oo/zh=mea[s]ure/=/" & _
                                  "sp=(kurze Pause)/sil=(lange Pause)/=/=/§04549§"))

      mPhonEx(4) = New clsHAPIPhonExamples(menuLang.FR, _
                               13, 3, _
                               Ty("ae=p[a]tte, phr[a]se/an=d[a]ns, l[a]mpe/ax=q[ue], p[e]tit/eh=l[é]g[e]r s[e]c/" & _
                                  "eu=p[eu], no[eu]d/in=v[i]n, [im]pair, l[un]di/iy=[i]ci/oe=s[eu]l, co[eu]r/oh=p[o]che/" & _
                                  "on=t[o]n, p[o]mpe/ow=p[o]t, phot[o]/uw=s[ou]ci/uy=us[u]re, l[ui]/" & _
                                  "b=ro[b]e/d=ra[d]ar/f=neu[f]/g=[g]ant/gn=ga[gn]er/k=[c]ou/l=[l]ong/m=[m]es/" & _
                                  "n=[n]om/ng=campi[ng]/p=[p]ont/r=[r]ue/s=[s]on/sh=[ch]ou/t=[t]on/v=[v]ent/w=av[oi]r/" & _
                                  "y=b[ie]n, abeil[le]/z=ro[s]e/zh=[j]our/=/" & _
                                  "sp=(kurze Pause)/sil=(lange Pause)/=/=/§04550§"))

      mPhonEx(5) = New clsHAPIPhonExamples(menuLang.IT, _
                               16, 2, _
                               Ty("ae=imput[a]rsi, inabit[a]bile/eh=inc[e]ndio/ey=imputar[e], seder[e]/iy=imputars[i], inattendib[i]le/" & _
                                  "oh=inc[o]modo, acc[o]rgersi/ow=imputazi[o]ne, inclinazi[o]ne/uw=p[u]gno, imp[u]tarsi/=/b=inafferra[b]ile/" & _
                                  "d=impru[d]ente/dzh=indi[g]esto, gara[g]e/f=incon[f]ondibile/g=inda[g]are, [g]uance/gl=[gl]i/" & _
                                  "gn=pu[gn]o/k=in[c]arcerare/l=inca[l]zante/" & _
                                  "m=i[m]putarsi/n=i[n]calzante/p=inca[p]acità, im[p]utarsi/r=ince[r]to/s=incen[s]ar/" & _
                                  "sh=affa[sc]inante/t=impu[t]arsi/tsh=prati[c]i/v=inconsape[v]olezza/z=vi[s]o/=/" & _
                                  "sp=(kurze Pause)/sil=(lange Pause)/=/=/§04551§"))

      mPhonEx(6) = New clsHAPIPhonExamples(menuLang.SP, _
                               11, 3, _
                               Ty("a=c[a]sa, est[á]/e=dijé, di[e]nte/i=v[i]no/o=habl[ó]/u=s[u]cre/" & _
                                  "=/=/=/=/=/=/b=[b]oca/ch=mu[ch]o/d=[d]olor/f=[f]ino/g=[g]ota/j=gel, debajo/" & _
                                  "k=[c]ama/l=[l]ago/ll=[ll]ave, desarro[ll]o/m=[m]ano/n=[n]ombre/p=[p]eso/" & _
                                  "r=a[r]o/rr=a[rr]oz/s=a[s]a/t=[t]echo/w=c[u]ello, rec[u]erdo/y=a[y]er, per[i]odo/z=a[z]ote/=/" & _
                                  "sp=(kurze Pause)/sil=(lange Pause)/§04552§"))

    Catch ex As Exception
      mintNPhonEx = 0
    End Try

  End Sub

  ''' <summary>
  ''' Finds the caption table for veintLang by linear search and asks it for vstrPhon. If the tables
  ''' are empty, no table has that language, or the table does not contain the phoneme, the phoneme
  ''' itself is returned. Callers therefore get a displayable string even for codes with no caption.
  ''' </summary>
  Friend Function CaptOfPhon(ByVal veintLang As menuLang, _
                             ByVal vstrPhon As String) As String

    'Gibt den Captions-String des Phonems in veintLang zurück, sonst das Phonem selbst

    Dim i As Integer
    Dim Phonc As clsHAPIPhonCapt
    Dim strCapt As String

    strCapt = vstrPhon
    Phonc = Nothing

    If mintNPhonCapt > 0 Then
      For i = 1 To mintNPhonCapt
        If mPhonCapt(i).Lang = veintLang Then
          Phonc = mPhonCapt(i)
          Exit For
        End If
      Next i
    End If

    If Not Phonc Is Nothing AndAlso Phonc.ContainsPhon(vstrPhon) Then
      strCapt = Phonc.CaptOfPhon(vstrPhon)
    End If

    Return strCapt

  End Function

  ''' <summary>
  ''' Saves the current directory, then switches drive and directory to the user's temp path so the
  ''' following native call runs there. Failures are ignored, and the native call then runs in
  ''' whatever directory is current. ChDir2 must follow before ChDir1 is called again.
  ''' </summary>
  Private Sub ChDir1(ByVal vUser As clsUser)

    mstrDirStack = CurDir()

    Try
      ChDrive(vUser.TempPath)
    Catch ex As Exception
      'Kein Fehlerhinweis nötig
    End Try

    Try
      ChDir(vUser.TempPath)
    Catch ex As Exception
      'Kein Fehlerhinweis nötig
    End Try

  End Sub

  ''' <summary>
  ''' Restores the drive and directory saved by the last ChDir1; errors are ignored.
  ''' </summary>
  Private Sub ChDir2()

    Try
      ChDrive(mstrDirStack)
    Catch ex As Exception
      'Kein Fehlerhinweis nötig
    End Try

    Try
      ChDir(mstrDirStack)
    Catch ex As Exception
      'Kein Fehlerhinweis nötig
    End Try

  End Sub

  ''' <summary>
  ''' Temporary recording in the recogniser's working directory. Record reads it when no normalised
  ''' file path is given. The path is meaningful only after InitAndCalibrate has set
  ''' mstrWorkingPath.
  ''' </summary>
  Friend Function WavPathFile() As String

    'Temporäre Wav-Datei des letzten Aufnahmevorgangs

    WavPathFile = PathAndFile(mstrWorkingPath, "tmp.wav")

  End Function

  ''' <summary>
  ''' Maps a displayed language name to menuLang by case-insensitive substring search, in the order
  ''' English, French, Italian, Spanish, German. The result then goes to the enum overload. Any
  ''' English name maps to UK first, and the overload picks the dialect. A name matching none gives
  ''' None, which the overload also returns as None.
  ''' </summary>
  Private Function CorrectLang(ByVal vstrLang As String, _
                               ByVal vUnitOpt As clsUnitOpt) As menuLang

    'Übersetzt den Sprachnamen und korrigiert ihn so, dass er meintLang(1) oder meintLang(2) entspricht

    Dim veintLang As menuLang

    veintLang = menuLang.None

    If InStr(vstrLang.ToLower, LCase(Ty("Englisch§04553§"))) > 0 Then
      veintLang = menuLang.UK
    ElseIf InStr(LCase(vstrLang), LCase(Ty("Französisch§04554§"))) > 0 Then
      veintLang = menuLang.FR
    ElseIf InStr(LCase(vstrLang), LCase(Ty("Italienisch§04555§"))) > 0 Then
      veintLang = menuLang.IT
    ElseIf InStr(LCase(vstrLang), LCase(Ty("Spanisch§04556§"))) > 0 Then
      veintLang = menuLang.SP
    ElseIf InStr(LCase(vstrLang), LCase(Ty("Deutsch§04557§"))) > 0 Then
      veintLang = menuLang.GE
    End If

    Return CorrectLang(veintLang, vUnitOpt)

  End Function

  ''' <summary>
  ''' Returns a language only if it is one of the two loaded slots, otherwise None. For UK or US the
  ''' dialect comes from meintLang: intN_UKUS adds up the slot numbers holding an English dialect. A
  ''' sum of 1 or 2 picks that slot, 0 means no English is loaded, and 3 means both slots hold
  ''' English.
  ''' </summary>
  Private Function CorrectLang(ByVal veintLang As menuLang, _
                               ByVal vUnitOpt As clsUnitOpt) As menuLang

    'Korrigiert veintLang so, dass veintLang aus meintLang(1) oder meintLang(2) oder gleichem Typ (UK/US) als meintLang(1) oder meintLang(2)

    Dim intIL As Int16
    ' Holds 0, 1, 2 or 3 after the loop; 3 happens only when slot 1 and slot 2 are both UK or US.
    Dim intN_UKUS As Int16

    CorrectLang = menuLang.None

    Select Case veintLang

      Case menuLang.UK, menuLang.US
        intN_UKUS = 0
        For intIL = 1 To 2
          Select Case meintLang(intIL)
            Case menuLang.UK, menuLang.US
              intN_UKUS += intIL
          End Select
        Next intIL
        Select Case intN_UKUS
          Case 0
            CorrectLang = menuLang.None
          Case 1, 2
            CorrectLang = meintLang(intN_UKUS)
          ' Both slots hold English. Equal slots give that dialect. Otherwise US is chosen only if
          ' the unit's init sum contains the US code, and UK in every other case. Example: slots
          ' UK and US with the sum "GE/US" give US.
          Case Else 'UK und US:
            If meintLang(1) = meintLang(2) Then
              CorrectLang = meintLang(1)

            ElseIf Not vUnitOpt Is Nothing AndAlso _
                   Not String.IsNullOrEmpty(vUnitOpt.mstrHapiInitSum) AndAlso _
                   InStr(vUnitOpt.mstrHapiInitSum, HAPILangName(menuLang.US)) > 0 Then

              CorrectLang = menuLang.US
            Else
              CorrectLang = menuLang.UK
            End If
        End Select

      Case Else
        CorrectLang = veintLang

    End Select

    ' Final guard: a result matching neither loaded slot becomes None, which makes Record return
    ' Nothing. Other languages pass unchanged only when they are loaded.
    If CorrectLang <> meintLang(1) And _
       CorrectLang <> meintLang(2) Then
      CorrectLang = menuLang.None
    End If

  End Function

  ''' <summary>
  ''' Checks a network phoneme string in which ";" separates sequences and spaces separate phonemes.
  ''' The "-" separator is first turned into spaces, and rstrPhon keeps that change. Each sequence
  ''' loses a trailing ".pho", gets "sp" appended if it lacks it, and is lowercased phoneme by
  ''' phoneme. The result is the cleaned sequences joined by ";", or "" if any sequence is empty,
  ''' any phoneme contains "#", or any phoneme is not in the language's list.
  ''' </summary>
  Friend Shared Function CorrectPhonSequence(ByVal veintLang As menuLang, _
                                             ByRef rstrPhon As String, _
                                             ByRef rstText As String) As String

    'Prüft, ob rstrPhon gültige HAPI-Phoneme enthält;
    'Wenn nicht, wird "" zurückgegeben

    Dim blnX As Boolean
    Dim intIS1 As Integer
    Dim intIS2 As Integer
    Dim intIP1 As Integer
    Dim intIP2 As Integer
    Dim stbPhonSeq As System.Text.StringBuilder
    Dim stbPhonsOfSeq As System.Text.StringBuilder
    Dim strPhonOfSeq As String
    Dim strPhon As String
    Dim strHAPIPhons As String = ""

    CorrectPhonSequence = ""

    ' For None or any other value the list stays empty. Even the appended "sp" then fails the
    ' lookup, so every input returns "".
    Select Case veintLang
      Case menuLang.GE
        ' Each list is framed with "#" on both sides, so looking up "#code#" matches whole codes
        ' only. For example, "a" does not match inside "#ai#". The same framing is why a phoneme
        ' containing "#" is rejected below.
        strHAPIPhons = "#a#a:#ai#au#ax#b#d#eh#eh:#ey#f#g#h#i#i:#j#jh#k#l#m#n#ng#o#o:#oe#oe:#oy#p#r#s#sh#t#u#u:#v#x#y#y:#z#zh#sp#sil#"
      Case menuLang.UK
        strHAPIPhons = "#aa#ae#ah#ao#aw#ax#ay#b#ch#d#dh#eh#er#ey#f#g#hh#ih#iy#jh#k#l#m#n#ng#oh#ow#oy#p#r#s#sh#t#th#uh#uw#v#w#y#z#zh#sp#sil#"
      Case menuLang.US
        strHAPIPhons = "#aa#ae#ah#ao#aw#ax#ay#b#ch#d#dh#eh#en#er#ey#f#g#hh#ih#iy#jh#k#l#m#n#ng#ow#oy#p#r#s#sh#t#th#uh#uw#v#w#y#z#zh#sp#sil#"
      Case menuLang.FR
        strHAPIPhons = "#ae#an#ax#b#d#eh#eu#ey#f#g#gn#in#iy#k#l#m#n#ng#oe#oh#on#ow#p#r#s#sh#t#uw#uy#v#w#y#z#zh#sp#sil#"
      Case menuLang.IT
        strHAPIPhons = "#ae#b#d#dzh#eh#ey#f#g#gl#gn#iy#k#l#m#n#oh#ow#p#r#s#sh#t#tsh#uw#v#z#sp#sil#"
      Case menuLang.SP
        strHAPIPhons = "#a#b#ch#d#e#f#g#i#j#k#l#ll#m#n#o#p#r#rr#s#t#u#w#y#z#sp#sil#"
    End Select

    ' Both separators are accepted on input; from here on only spaces separate phonemes.
    rstrPhon = SReplace(rstrPhon, mstrHAPI_PHON_SEP, " ", False)

    blnX = False
    stbPhonSeq = New System.Text.StringBuilder()

    'Alle Phonem-Sequenzen prüfen:
    'intIS1: Ende der aktuellen Phonem-Sequenz
    'intIS2: Ende der vorigen Phonem-Sequenz

    intIS1 = 0
    intIS2 = intIS1
    Do
      ' intIS1 moves to the next ";" or to one past the end. If it lands right after intIS2, the
      ' sequence is empty, as with "", ";;", a leading ";" or a trailing ";", and the whole input
      ' is rejected.
      intIS1 = InStr(intIS1 + 1, rstrPhon, ";", CompareMethod.Binary)
      If intIS1 = 0 Then intIS1 = Len(rstrPhon) + 1
      If intIS1 = intIS2 + 1 Then
        blnX = True 'leere Phonem-Sequenz führt zu blnX
        Exit Do
      Else
        ' Surrounding blanks are trimmed, so "a b ; c" is read as the two sequences "a b" and "c".
        strPhon = Trim(Mid(rstrPhon, intIS2 + 1, intIS1 - intIS2 - 1))
      End If
      ' Sequences may be given as phoneme file names; the extension is checked in lower case and
      ' removed.
      If LCase(Right(strPhon, Len(".pho"))) = ".pho" Then
        strPhon = Left(strPhon, Len(strPhon) - Len(".pho"))
      End If
      ' Example: "a b" becomes "a b sp", while "a b sp" is left as it is. Every accepted sequence
      ' therefore ends with the pause phoneme.
      If Not StrEndsWith(strPhon, mstrHAPI_PHON_SPATIUM, True) Then strPhon = strPhon & " " & mstrHAPI_PHON_SPATIUM

      'Alle Phoneme der Sequenz prüfen:
      'intIP1: Ende des aktuellen Phonems
      'intIP2: Ende des vorigen Phonems
      intIP1 = 0
      intIP2 = intIP1
      stbPhonsOfSeq = New System.Text.StringBuilder()
      Do
        ' Splits at single spaces. Runs of spaces produce empty pieces, which the length test
        ' below skips.
        intIP1 = InStr(intIP1 + 1, strPhon, " ", CompareMethod.Binary)
        If intIP1 = 0 Then intIP1 = Len(strPhon) + 1
        'Leere Phoneme (mehrere Leerzeichen hintereinander) überspringen
        If intIP1 > intIP2 + 1 Then
          strPhonOfSeq = Mid(strPhon, intIP2 + 1, intIP1 - intIP2 - 1)
          If InStr(strPhonOfSeq, "#", CompareMethod.Binary) > 0 Then
            blnX = True
            Exit Do
          End If
          ' Lookup is done in lower case, so "A" and "a" are both accepted and stored as "a".
          If InStr(strHAPIPhons, "#" & LCase(strPhonOfSeq) & "#", CompareMethod.Binary) = 0 Then
            'Nicht gültige Phoneme:
            If veintLang = menuLang.GE And LCase(strPhonOfSeq) = "w" Then
              'Stille Korrektur: GE-"w" wird zu "v"
              strPhonOfSeq = "v"
            Else
              blnX = True
              Exit Do
            End If
          End If
          If stbPhonsOfSeq.Length > 0 Then stbPhonsOfSeq.Append(" ")
          stbPhonsOfSeq.Append(LCase(strPhonOfSeq))
        End If
        intIP2 = intIP1
      Loop Until intIP1 > Len(strPhon)
      ' An invalid phoneme also ends the outer loop, and everything collected so far is discarded.
      If blnX Then Exit Do

      ' Sequences are rejoined with ";" and no spaces around it, whatever spacing the input had.
      If stbPhonSeq.Length > 0 Then stbPhonSeq.Append(";")
      stbPhonSeq.Append(stbPhonsOfSeq.ToString())

      intIS2 = intIS1
    Loop Until intIS1 > Len(rstrPhon)

    If blnX Then Return ""

    Return stbPhonSeq.ToString()

  End Function

  ''' <summary>
  ''' Chooses two languages from the unit's init sum "L1/L2", falling back to installed ones, and
  ''' initialises the recogniser with them after licence logins for both. If it is already running
  ''' with different languages it is deinitialised first, and it is kept as it is when the languages
  ''' are unchanged. On success meintLang is set and the working directory is handed over. Any
  ''' failure leaves mblnIsInitialized False with both slots None, and mblnHapiUse always ends equal
  ''' to mblnIsInitialized.
  ''' </summary>
  Friend Sub InitAndCalibrate(ByVal vUnitOpt As clsUnitOpt, _
                              ByVal vOptionsOpt As clsOptionsOpt, _
                              ByVal vMusic As clsMusic, _
                              ByVal vUser As clsUser, _
                              ByVal lblStatus As Label, _
                              ByVal vstrWorkingPath As String)

    'blnCalibrate: Entscheidet, ob nach der Initialisierung kalibriert wird

    Dim blnCalibrate As Boolean = False

    ' Working copy of the installed flags. Each language taken is cleared from it, so a fallback
    ' never picks a language twice while another is still free.
    Dim blnLangInstalledCopy(mintN_LANG - 1) As Boolean
    Dim intIL As Integer
    Dim intIErrNo As Integer
    Dim eintLang(2) As menuLang
    Dim intIN As Int16
    Dim shoIL As Int16
    Dim strInput As String
    Dim strStatusButFirst As String
    Dim blnLangFound As Boolean
    Dim strWrongLang As String = ""

    ' Reset first, so that any early failure reports recognition as unavailable.
    vUnitOpt.mblnHapiUse = False
    mblnHasRecorded = False
    For intIN = 0 To mintN_LANG - 1
      blnLangInstalledCopy(intIN) = mblnLangInstalled(intIN)
    Next intIN

    'Keinen Test mblnIsInitialized: Wechsel der HAPI-Lang nur hier möglich

    strInput = vUnitOpt.mstrHapiInitSum
    ' NextStr consumes strInput, so the second call reads the part after the first "/". A missing,
    ' empty or unknown name gives None.
    eintLang(1) = HAPILangOfName(NextStr(strInput, "/"))
    eintLang(2) = HAPILangOfName(NextStr(strInput, "/"))

    ' Requested languages that are not installed are dropped. Accepted ones are removed from the
    ' copy so they are not chosen again as fallback.
    For shoIL = 1 To 2

      If eintLang(shoIL) = menuLang.None Then
        eintLang(shoIL) = menuLang.None
      ElseIf Not mblnLangInstalled(eintLang(shoIL)) Then
        eintLang(shoIL) = menuLang.None
      Else
        blnLangInstalledCopy(eintLang(shoIL)) = False
      End If

    Next shoIL

    ' Empty slots get the first installed language not yet used. If none is left, the last
    ' installed language is taken even if already used, so both slots can hold the same language.
    ' Example: only GE installed and an empty sum gives GE and GE. With nothing installed both
    ' slots stay None.
    For shoIL = 1 To 2

      If eintLang(shoIL) = menuLang.None Then
        blnLangFound = False
        For intIL = 0 To mintN_LANG - 1
          If blnLangInstalledCopy(intIL) Then
            eintLang(shoIL) = CType(intIL, menuLang)
            blnLangInstalledCopy(intIL) = False
            blnLangFound = True
            Exit For
          End If
        Next intIL
        If Not blnLangFound Then
          For intIL = 0 To mintN_LANG - 1
            If mblnLangInstalled(intIL) Then
              eintLang(shoIL) = CType(intIL, menuLang)
            End If
          Next intIL
        End If
      End If

    Next shoIL

    ' If slot 1 is still None, slot 2 moves into it, so slot 1 is filled whenever either slot is.
    If eintLang(1) = menuLang.None Then
      eintLang(1) = eintLang(2)
      eintLang(2) = menuLang.None
    End If

    'Init wenn noch nicht, sonst DeInit bei Sprachänderung und ReInit:

    If mblnIsInitialized AndAlso _
       (meintLang(1) <> eintLang(1) Or _
        meintLang(2) <> eintLang(2)) Then

      ' A language change needs a full native deinit and a licence logout before the new init
      ' below. Unchanged languages skip both and keep the running recogniser.
      LogLine("Deinit()", False)
      intIErrNo = LS_Deinit_Rec()
      LogLine(Tx(" = ~1", intIErrNo.ToString), False)

      mblnIsInitialized = False

      meintLang(1) = menuLang.None
      meintLang(2) = menuLang.None

      ' Slots are cleared before logout, so a failure in the new init cannot leave stale languages
      ' behind.
      gLicence.LogoutPart(False, False, True, vUser.mintID)

    End If

    If Not mblnIsInitialized Then

      Dim intErrInit As Integer

      ' Both slots must be filled and both licence logins must succeed before the native init is
      ' tried. Every failure sets intErrInit to -1, but only the missing-data case adds its own
      ' message text.
      If eintLang(1) = menuLang.None Or _
         eintLang(2) = menuLang.None Then

        intErrInit = -1
        strWrongLang = ": " & Ty("Erforderliche Sprachdaten sind nicht installiert!§04558§")

      ElseIf Not gLicence.Login(clsLicence.LangOfHAPI(eintLang(1)), True, False, False, True, vUser.mintID, vUser) Then

        intErrInit = -1

      ElseIf Not gLicence.Login(clsLicence.LangOfHAPI(eintLang(2)), True, False, False, True, vUser.mintID, vUser) Then

        intErrInit = -1

      Else

        ' The status label shows progress while the init blocks and is restored afterwards.
        ' Refresh forces the repaint, because the native call does not return to the message loop.
        strStatusButFirst = lblStatus.Text
        lblStatus.Text = Ty("Spracherkenner wird initialisiert ...§04559§")
        lblStatus.Refresh()

        Try
          ' The native init runs with the model folder as the current drive and directory. Errors
          ' from the directory change are ignored, and the init is still tried.
          ChDrive(mstrSHAPI)
        Catch ex As Exception
          'Kein Fehlerhinweis nötig
        End Try

        Try
          ChDir(mstrSHAPI)
        Catch ex As Exception
          'Kein Fehlerhinweis nötig
        End Try

        Try
          LogLine(Tx("Init('~1', '~2')", mstrHAPI_LANG(eintLang(1)), mstrHAPI_LANG(eintLang(2))), False)
          ' A return value of 0 counts as success; any other value, or an exception from the call,
          ' counts as failure.
          intErrInit = LS_Init_Rec(mstrHAPI_LANG(eintLang(1)), mstrHAPI_LANG(eintLang(2)))
          LogLine(Tx(" = ~1", intErrInit.ToString), False)
        Catch ex As Exception
          intErrInit = -1
        End Try

        ' Once the init has been tried, the failure message ends in "!" instead of the
        ' missing-data text.
        strWrongLang = "!"
        lblStatus.Text = strStatusButFirst
        lblStatus.Refresh()

      End If

      ' Only here are both slots set, and always together with the flag, so meintLang never names
      ' languages the recogniser was not started with.
      If intErrInit = 0 Then  'Init OK.
        mblnIsInitialized = True
        meintLang(1) = eintLang(1)
        meintLang(2) = eintLang(2)

      Else

        ' The failure path resets the flag and slots as well, so a second call starts from a clean
        ' state.
        MsgBoxWithProgramTitle(Ty("Initialisierung der Spracherkennung fehlgeschlagen§04560§") & strWrongLang, MsgBoxStyle.OkOnly)
        mblnIsInitialized = False
        meintLang(1) = menuLang.None
        meintLang(2) = menuLang.None

      End If

      ' Calibration block. Music is set to the recognition volume for its duration and restored
      ' afterwards. The loop ends on a result from 10 to 1000, on cancel at the first prompt, or
      ' when the user declines a retry. An abort deinitialises the recogniser and logs out again.
      If mblnIsInitialized And blnCalibrate Then

        Dim blnMayAbort As Boolean
        Dim intVolume As Integer
        Dim intErrCalibrate As Integer
        Dim blnEndForSecondTime As Boolean

        blnMayAbort = False
        intVolume = vMusic.Volume
        vMusic.Volume = vOptionsOpt.MusicVolumeHAPI
        MousePointerDefault()

        Do

          ' Cancel here aborts the whole init, not just this attempt.
          If MsgBoxNormal(Ty("Bitte klicken Sie auf OK und sprechen Sie dann 10 Sekunden lang in normaler Lautstärke ins Mikrofon (zählen Sie z.B. von 1 bis 15), bis die Lektion automatisch beginnt.§04561§"), _
                          MsgBoxStyle.OkCancel, _
                          Ty("Spracherkenner kalibrieren§04562§")) <> MsgBoxResult.Ok Then
            MsgBoxWithProgramTitle(Ty("Initialisierung der Spracherkennung abgebrochen.§06851§"), MsgBoxStyle.OkOnly)
            blnMayAbort = True
            Exit Do
          End If

          strStatusButFirst = lblStatus.Text
          lblStatus.Text = Ty("Spracherkenner wird kalibriert, bitte sprechen Sie ins Mikrofon ...§04563§")
          lblStatus.Refresh()

          ' The whole frame is repainted and the recording pointer set because LS_Calibrate blocks
          ' while it listens.
          gfrmFrame.Refresh()

          gfrmFrame.MousePointerRecording()
          LogLine("Calibrate()", False)
          intErrCalibrate = LS_Calibrate()
          LogLine(Tx(" = ~1", intErrCalibrate.ToString), False)

          MousePointerDefault()
          lblStatus.Text = strStatusButFirst
          lblStatus.Refresh()

          ' Only a result from 10 to 1000 inclusive counts as success; every other value goes to
          ' the retry handling.
          If intErrCalibrate >= 10 And intErrCalibrate <= 1000 Then
            'Calibrate OK:
            blnMayAbort = False
            Exit Do
          End If

          ' If music is playing at a recognition volume above 0, the user is offered muting first.
          ' Accepting sets the volume to 0 and skips the retry question, so the loop runs another
          ' attempt right away. Otherwise the retry question decides.
          blnEndForSecondTime = True
          If Not vMusic.Done And vOptionsOpt.MusicVolumeHAPI > 0 Then

            strInput = Ty("Kalibrierung fehlgeschlagen - möglicherweise ist die Hintergrundmusik zu laut.§06852§") & vbCrLf & vbCrLf
            strInput = strInput & _
                       Ty("Im Menü 'Einstellungen / Optionen', Registerkarte 'Musik' können Sie die Lautstärke der Musik während der Spracherkennung festlegen.§06853§") & vbCrLf & vbCrLf
            strInput = strInput & _
                       Ty("Soll die Musik für diese Kalibrierung ausgeschaltet werden?§06854§")
            If MsgBoxNormal(strInput, MsgBoxStyle.YesNo, Ty("Musik ausschalten?§06855§")) = MsgBoxResult.Yes Then
              vMusic.Volume = 0
              blnEndForSecondTime = False
            End If
            strInput = ""

          Else
            strInput = Ty("Kalibrierung fehlgeschlagen (häufigste Ursache: Sie haben weniger als 10 Sekunden lang ins Mikrofon gesprochen).§04564§") & vbCrLf & vbCrLf
          End If
          If blnEndForSecondTime Then
            strInput = strInput & Ty("Möchten Sie noch einmal versuchen, den Spracherkenner zu kalibrieren?§04565§")
            If MsgBoxNormal(strInput, MsgBoxStyle.YesNo, Ty("Spracherkenner kalibrieren§04566§")) <> MsgBoxResult.Yes Then
              MsgBoxWithProgramTitle(Ty("Initialisierung der Spracherkennung fehlgeschlagen!§04567§"), MsgBoxStyle.OkOnly)
              blnMayAbort = True
              Exit Do
            End If
          End If
        Loop

        ' Restores the volume saved before calibration, even after it was muted for a retry.
        vMusic.Volume = intVolume

        ' An aborted calibration undoes the init and the licence login, so the recogniser is not
        ' left half set up.
        If blnMayAbort Then
          LogLine("Deinit()", False)
          intErrInit = LS_Deinit_Rec()
          LogLine(Tx(" = ~1", intErrInit.ToString), False)
          mblnIsInitialized = False
          gLicence.LogoutPart(False, False, True, vUser.mintID)
        End If

      End If

    End If

    If mblnIsInitialized Then

      ' The working directory is created if needed before the native call. A negative result
      ' undoes the init, clears mstrWorkingPath and logs out the licence part. Any other result is
      ' accepted.
      CreateDirTree(vstrWorkingPath, False)

      Dim intErrWorkingDir As Integer
      Dim intErrDeinit As Integer

      LogLine(Tx("SetWorkingDirectory('~1')", vstrWorkingPath), False)
      intErrWorkingDir = LS_SetWorkingDirectory(vstrWorkingPath)
      LogLine(Tx(" = ~1", intErrWorkingDir.ToString), False)

      If intErrWorkingDir < 0 Then
        MsgBoxWithProgramTitle(Ty("Fehler{{error}} beim Setzen des Arbeitsverzeichnisses für den Spracherkenner!§04568§"), MsgBoxStyle.OkOnly)
        LogLine("Deinit()", False)
        intErrDeinit = LS_Deinit_Rec()
        LogLine(Tx(" = ~1", intErrDeinit.ToString), False)
        mblnIsInitialized = False
        mstrWorkingPath = ""
        gLicence.LogoutPart(False, False, True, vUser.mintID)
      Else
        mstrWorkingPath = vstrWorkingPath
      End If

    End If

    ' Callers read this flag to decide whether recognition is offered for the unit.
    vUnitOpt.mblnHapiUse = mblnIsInitialized

  End Sub

  ''' <summary>
  ''' Resolves the recogniser language for the net's vocabulary language and picks the garbage value
  ''' for the recognition kind. It then runs the core Record and optionally shows the recognised
  ''' text in rtf. It returns Nothing when not initialised, when no loaded language matches, or when
  ''' the core call gives nothing.
  ''' </summary>
  Friend Function Record(ByVal vNet As clsHAPINet, _
                         ByVal vshoIAbfConn As Int16, _
                         ByVal vblnReadWavFile As Boolean, _
                         ByVal vVF As clsVF, _
                         ByVal vOptionsOpt As clsOptionsOpt, _
                         ByVal vMusic As clsMusic, _
                         ByVal vUser As clsUser, _
                         ByVal vUnitOpt As clsUnitOpt, _
                         Optional ByVal vRTF As clsRTF = Nothing, _
                         Optional ByVal vColors As clsColors = Nothing, _
                         Optional ByVal rtf As RichTextBox = Nothing, _
                         Optional ByVal vintScaleAdd As Integer = 0, _
                         Optional ByVal vstrRecHapiPathFile As String = "", _
                         Optional ByVal vstrRecNormPathFile As String = ""
  ) As clsHAPIResult

    'Aufnahme mit HAPI

    Dim eintLang As menuLang
    Dim intGarbage As Integer
    Dim HAPIRes As clsHAPIResult

    If vRTF IsNot Nothing Then
      rtf.Text = ""
      rtf.Refresh()
    End If

    ' A recogniser language stored in the vocabulary file wins; otherwise the language caption is
    ' matched by name. Both paths go through CorrectLang, so the result is one of the two loaded
    ' languages or None.
    eintLang = menuLang.None
    If mblnIsInitialized Then
      If vVF.meintHAPILang(vNet.Lang) <> menuLang.None Then
        eintLang = CorrectLang(vVF.meintHAPILang(vNet.Lang), vUnitOpt)
      Else
        eintLang = CorrectLang(vVF.Lang(vNet.Lang).Caption, vUnitOpt)
      End If
    End If

    If eintLang <> menuLang.None Then
      ' Training (1) and connect (2) take the per-language option, clamp it to -100 to 100 and
      ' halve it with integer division. For example, 75 gives 37 and -100 gives -50. Kind 3 uses
      ' -50, and any other kind leaves 0.
      Select Case vshoIAbfConn
        Case 1
          intGarbage = MinMaxSho(vOptionsOpt.mshoHapiGarbageAbf(eintLang), -100, 100) \ 2
        Case 2
          intGarbage = MinMaxSho(vOptionsOpt.mshoHapiGarbageConn(eintLang), -100, 100) \ 2
        Case 3
          intGarbage = -50
      End Select
    End If

    ' eintLang may still be None here; the core overload then returns Nothing without calling the
    ' recogniser.
    HAPIRes = Record(vNet, _
                     eintLang, _
                     intGarbage, _
                     vblnReadWavFile, _
                     vUser, _
                     vstrRecHapiPathFile, _
                     vstrRecNormPathFile, _
                     vMusic, _
                     vOptionsOpt.MusicVolumeHAPI
    )

    ' The text gets the standard style tag in front and goes through vRTF into rtf with the
    ' vocabulary's styles and its MainCS for the net's language.
    If Not HAPIRes Is Nothing And Not vRTF Is Nothing Then
      rtf.Visible = True
      vRTF.FromVocFormat(clsSty.TagOfStandardStyle & HAPIRes.mstrText, "", True, False, vVF.Stys)
      vRTF.ToControl(rtf, 0.0, vintScaleAdd, "", vVF.Stys, vVF.MainCS(vNet.Lang), vColors, False)
      rtf.Refresh()
    End If

    Return HAPIRes
  End Function

  ''' <summary>
  ''' Builds a network from vNet and calls LS_Net_Change, then recognises live or from
  ''' vstrRecHapiPathFile and reads every word and phoneme into a new clsHAPIResult. It returns
  ''' Nothing for an empty net, while not initialised, for language None, for an empty phoneme
  ''' string, or when the net change fails. Word labels of the form "[word.seq]" with an optional
  ''' "_altN" are decoded back to vNet entries to recover the expected text and phoneme matches.
  ''' </summary>
  Friend Function Record(ByVal vNet As clsHAPINet, _
                         ByVal veintHAPILang As menuLang, _
                         ByVal vintGarbage As Integer, _
                         ByVal vblnReadWavFile As Boolean, _
                         ByVal vUser As clsUser, _
                         Optional ByVal vstrRecHapiPathFile As String = "", _
                         Optional ByVal vstrRecNormPathFile As String = "", _
                         Optional ByVal vMusic As clsMusic = Nothing, _
                         Optional ByVal vintMusicVolumeHAPI As Integer = 0
  ) As clsHAPIResult

    ' Confidence interval 0 to 100 and threshold 0 are the same for every net change, live or from
    ' file.
    Dim intConfIntervalLeft As Integer = 0
    Dim intConfIntervalRight As Integer = 100
    Dim intConfThreshold As Integer = 0
    Dim intErrNetChange As Integer
    Dim intWordCount As Integer
    Dim objResult As Object
    Dim shoIW As Int16
    Dim shoIP As Int16
    Dim intTimeStart As Integer
    Dim intTimeEnd As Integer
    Dim interrNC As Integer
    Dim shoErrWC As Int16
    Dim shoErrPC As Int16

    Dim intI As Integer
    Dim intTIP As Integer
    Dim intScore As Integer
    Dim intRecSeq As Integer
    Dim nextIntRecSeq As Integer
    Dim stbRecText As System.Text.StringBuilder
    Dim eintNetType As menuNetType
    Dim MPho As clsVPhonMatch 'Matches zum Ergebnis
    Dim strITx1 As String
    Dim strIPA As String
    Dim intWord As Integer
    Dim intVar As Integer
    Dim intTI As Integer
    Dim strHAPIPhon As String
    Dim strHAPINetPhons As String = ""
    Dim strHAPINetTexts As String = ""

    Record = Nothing

    mblnHasRecorded = False

    ' mblnHasRecorded is already cleared, so every early exit below reports that nothing was
    ' recorded.
    If vNet.Count < 1 Then Exit Function

    If meintLang(1) = menuLang.None Or _
       meintLang(2) = menuLang.None Then
      Exit Function
    End If

    If Not mblnIsInitialized Then Exit Function

    If veintHAPILang = menuLang.None Then Exit Function

    'Netzwerk wechseln:
    '----------------

    If vNet.Count <= 0 Then
      eintNetType = menuNetType.None

    ElseIf vNet.Count = 1 Then

      eintNetType = menuNetType.Serial

      ' A serial net uses the first text sequence of entry 1; its word numbers come back as the
      ' sequence part of the labels.
      strHAPINetPhons = vNet.mVPhon(1).HAPIPhonSequence
      strHAPINetTexts = vNet.mVPhon(1).HAPITextSequence(1)

    Else
      eintNetType = menuNetType.ParallellLoop

      For intTI = 1 To vNet.Count
        strHAPIPhon = vNet.mVPhon(intTI).HAPIPhonSequence1
        strHAPINetPhons &= strHAPIPhon & ",;"
        strHAPINetTexts &= "[" & DataStr(intTI) & "." & DataStr(0) & "],;"
      Next intTI

    End If

    ' The recogniser gets space-separated phonemes, so "-" separators from stored sequences are
    ' replaced here.
    strHAPINetPhons = SReplace(strHAPINetPhons, mstrHAPI_PHON_SEP, " ", False)

    If strHAPINetPhons = "" Then Exit Function

    ' Each native call runs with the user's temp folder as current directory, and the previous
    ' directory is restored right after it.
    ChDir1(vUser)

    LogLine(Tx("NetChange('~1', ~2, '~3', '~4', ~5, ~6, ~7, ~8)", _
               mstrHAPI_LANG(veintHAPILang), _
               CInt(eintNetType).ToString, _
               strHAPINetTexts, _
               strHAPINetPhons, _
               vintGarbage.ToString, _
               intConfIntervalLeft.ToString, _
               intConfIntervalRight.ToString, _
               intConfThreshold.ToString), False)

    ' The text labels and phoneme items must stay in the same order, because the recogniser's word
    ' results are matched back through the labels.
    intErrNetChange = LS_Net_Change(mstrHAPI_LANG(veintHAPILang), _
                                    CInt(eintNetType), _
                                    strHAPINetTexts, _
                                    strHAPINetPhons, _
                                    vintGarbage, _
                                    intConfIntervalLeft, _
                                    intConfIntervalRight, _
                                    intConfThreshold
    )

    LogLine(Tx(" = ~1", intErrNetChange.ToString), False)

    ChDir2()

    ' A failed net change shows a message and returns Nothing, and mblnHasRecorded stays False.
    If intErrNetChange <> 0 Then
      MsgBoxWithProgramTitle(Ty("Fehler{{error}} bei der Spracherkennung: Netzwerkwechsel fehlgeschlagen!§04569§"), MsgBoxStyle.OkOnly)
      Exit Function
    End If

    ' Live recognition is bracketed by PreRecording and PostRecording so music plays at the
    ' recognition volume while listening. Recognition from a file skips the music handling.
    If String.IsNullOrEmpty(vstrRecHapiPathFile) Then

      PreRecording(vMusic, vintMusicVolumeHAPI)

      ChDir1(vUser)

      LogLine(Tx("Recognise('~1')", mstrHAPI_LANG(veintHAPILang)), False)

      objResult = LS_Recognise(mstrHAPI_LANG(veintHAPILang))
      LogLine("Result = [object]", False)
      ChDir2()

      PostRecording(vMusic)

    Else

      ChDir1(vUser)

      LogLine(Tx("RecogniseFromFile('~1', '~2')", _
                 mstrHAPI_LANG(veintHAPILang), _
                 vstrRecHapiPathFile), False)

      objResult = LS_Recognise_From_File(mstrHAPI_LANG(veintHAPILang), vstrRecHapiPathFile)
      LogLine("Result = [object]", False)
      ChDir2()

    End If

    ' From here on a result object is returned, even if no words were found.
    mblnHasRecorded = True
    meintRecLang = veintHAPILang

    Record = New clsHAPIResult()

    ' vstrRecNormPathFile takes precedence over tmp.wav in the working directory. The wav object
    ' is closed right after loading.
    If vblnReadWavFile Then
      If Not String.IsNullOrEmpty(vstrRecNormPathFile) Then
        Record.mWavFile = New clsWavFile(vstrRecNormPathFile, False, True)
      Else
        Record.mWavFile = New clsWavFile(WavPathFile(), False, True)
      End If
      Record.mWavFile.Close()
    End If

    'Text und Qualität lesen:

    LogLine("WordCount()", False)
    intWordCount = LS_Word_Count()
    LogLine(Tx(" = ~1", intWordCount.ToString), False)
    If intWordCount = -1 Then
      'LS_Word_Count = -1, wenn LS_Recognise noch nicht aufgerufen wurde oder kein einziges Wort gefunden wurde.
      Record.mstrText = Ty("???§04570§")
      ' The result then holds only a placeholder word with no phonemes, and mstrText is not
      ' overwritten at the end.
      Record.AddWord(Record.mstrText, 0)
      Exit Function
    End If

    stbRecText = New System.Text.StringBuilder
    stbRecText = New System.Text.StringBuilder

    nextIntRecSeq = 0
    shoErrWC = 0
    shoErrPC = 0
    ' Loops word indices from 0 up to the value LS_Word_Count returns. Each word adds its text,
    ' score, times and phoneme range to the result.
    For shoIW = 0 To LS_Word_Count()

      ' shoErrWC counts words from 1 and is passed to AddPhon, tying each phoneme to its word.
      shoErrWC += 1S

      LogLine(Tx("WordString(~1)", shoIW.ToString), False)
      objResult = LS_Word_String(shoIW)
      ' Null characters are removed so comparisons with "<GARBAGE>" and the label test work on
      ' clean text.
      strITx1 = ObjStr(objResult, "", "")
      strITx1 = SReplace(strITx1, vbNullChar, "", False)
      LogLine(Tx(" = ~1", strITx1), False)

      MPho = Nothing

      ' A garbage hit gets placeholder text with word, sequence and variant 0 and no expected
      ' phoneme match.
      If strITx1 = "<GARBAGE>" Then

        strITx1 = Ty("???§04571§")

        intWord = 0
        intVar = 0
        intRecSeq = 0

        MPho = Nothing
      Else

        ' Decodes labels such as "[3.2]" or "[1.4]_alt0": the word number comes before the dot,
        ' the sequence number lies between the dot and "]", and the variant is the number after
        ' "_alt" plus 1. So "_alt0" gives variant 1, and no suffix gives 0. Non-numeric parts
        ' become 0 through DataInt.
        If StrBeginsWith(strITx1, "[", True) And _
           InStr(strITx1, ".") > 0 And _
           InStr(strITx1, "]") > 0 Then

          Dim intPointSt As Integer

          intPointSt = 2
          intI = InStr(intPointSt, strITx1, ".")
          intWord = DataInt(Mid(strITx1, intPointSt, intI - intPointSt), 0)
          intPointSt = intI + ".".Length
          intI = InStr(intPointSt + 1, strITx1, "]")
          intRecSeq = DataInt(Mid(strITx1, intPointSt, intI - intPointSt), 0)
          intPointSt = intI + "]".Length

          If StrContainsAt(strITx1, intPointSt, "_alt", True, 0) Then
            intPointSt += "_alt".Length
            intVar = DataInt(Mid(strITx1, intPointSt), 0) + 1
          Else
            intVar = 0
          End If

          strITx1 = ""

          ' Parallel nets map the word number back to that entry's text and summary phoneme match.
          ' Serial nets use entry 1 and take the word at the sequence number, with the variant's
          ' text and match when the variant is in range, otherwise the word's vocabulary text and
          ' the first variant's match. Numbers out of range leave the text empty.
          Select Case eintNetType

            Case menuNetType.ParallellLoop
              If intWord > 0 And intWord <= vNet.Count Then
                strITx1 = vNet.mVPhon(intWord).mstrText

                MPho = vNet.mVPhon(intWord).PhonMatchSum

              End If

            Case menuNetType.Serial
              If intWord = 1 AndAlso _
                 (intRecSeq > 0 And intRecSeq <= vNet.mVPhon(1).mintNWord) Then
                With vNet.mVPhon(1).mWord(intRecSeq)
                  If intVar > 0 And intVar <= vNet.mVPhon(1).mWord(intRecSeq).mintNVar Then
                    strITx1 = .mVar(intVar).mstrText
                    MPho = .mVar(intVar).mPhonMatch
                  Else
                    strITx1 = .mstrVokText
                    If .mintNVar > 0 Then
                      MPho = .mVar(1).mPhonMatch
                    End If
                  End If
                End With
              End If

          End Select

        End If

      End If

      ' Words are joined with "; " in parallel nets and with a single space in serial nets.
      If stbRecText.Length > 0 Then
        Select Case eintNetType
          Case menuNetType.ParallellLoop
            stbRecText.Append("; ")
          Case menuNetType.Serial
            stbRecText.Append(" ")
        End Select
      End If

      stbRecText.Append(strITx1)

      LogLine(Tx("WordScore(~1)", shoIW.ToString), False)
      intScore = LS_Word_Score(shoIW)
      LogLine(Tx(" = ~1", intScore.ToString), False)

      LogLine(Tx("WordTimeStart(~1)", shoIW.ToString), False)
      intTimeStart = LS_Word_Time_Start(shoIW)
      LogLine(Tx(" = ~1", intTimeStart.ToString), False)
      LogLine(Tx("WordTimeEnd(~1)", shoIW.ToString), False)
      intTimeEnd = LS_Word_Time_End(shoIW)
      LogLine(Tx(" = ~1", intTimeEnd.ToString), False)

      LogLine(Tx("PhoneCount(~1)", shoIW.ToString), False)
      interrNC = LS_Phone_Count(shoIW)
      LogLine(Tx(" = ~1", interrNC.ToString), False)

      ' Word's phoneme range in the result's running numbering: it starts at nextIntRecSeq + 1 and
      ' ends at nextIntRecSeq + count + 1, since phonemes 0 to count are read below. Example: a
      ' first word with count 3 gets 1 to 4, and the next word starts at 5.
      Record.AddWord(strITx1, intWord, intRecSeq, intVar, intScore, intTimeStart, intTimeEnd, _
                     CType(nextIntRecSeq + 1, Int16), CType(nextIntRecSeq + interrNC, Int16) + 1 _
      )
      nextIntRecSeq += interrNC + 1

      ' The expected match is kept only if it has at least count + 1 phonemes and every recognised
      ' phoneme equals the expected code at the same position. Otherwise the IPA for this word
      ' stays empty.
      If MPho IsNot Nothing Then
        If MPho.Count < interrNC + 1 Then
          MPho = Nothing
        Else
          ' This pass only compares codes; the logged reads with scores and times follow in the
          ' next loop.
          For shoIP = 0 To interrNC
            objResult = LS_Phone_String(shoIW, shoIP)
            strITx1 = ObjStr(objResult, "", "")
            strITx1 = SReplace(strITx1, vbNullChar, "", False)
            If MPho.Phon(shoIP + 1).mstrPhonHAPI <> strITx1 Then
              MPho = Nothing
              Exit For
            End If
          Next shoIP
        End If
      End If
      ' Reads each phoneme's code, score and start and end times. The IPA comes from the kept
      ' match, and the caption from the table for the recognition language, with blanks trimmed.
      For shoIP = 0 To interrNC

        LogLine(Tx("PhoneString(~1, ~2)", shoIW.ToString, shoIP.ToString), False)
        objResult = LS_Phone_String(shoIW, shoIP)
        strITx1 = ObjStr(objResult, "", "")
        strITx1 = SReplace(strITx1, vbNullChar, "", False)
        LogLine(Tx(" = ~1", strITx1), False)

        LogLine(Tx("PhoneScore(~1, ~2)", shoIW.ToString, shoIP.ToString), False)
        shoErrPC = LS_Phone_Score(shoIW, shoIP)
        LogLine(Tx(" = ~1", shoErrPC.ToString), False)

        LogLine(Tx("PhoneTimeStart(~1, ~2)", shoIW.ToString, shoIP.ToString), False)
        intI = LS_Phone_Time_Start(shoIW, shoIP)
        LogLine(Tx(" = ~1", intI.ToString), False)
        LogLine(Tx("PhoneTimeEnd(~1, ~2)", shoIW.ToString, shoIP.ToString), False)
        intTIP = LS_Phone_Time_End(shoIW, shoIP)
        LogLine(Tx(" = ~1", intTIP.ToString), False)

        If MPho Is Nothing Then
          strIPA = ""
        Else
          strIPA = MPho.Phon(shoIP + 1).mstrPhonIPA
        End If
        Record.AddPhon(strITx1, strIPA, CaptOfPhon(meintRecLang, Trim(strITx1)), shoErrPC, intI, intTIP, shoErrWC)
      Next shoIP

    Next shoIW

    ' Runs only after all words and phonemes are in the result; the joined text is set last.
    Record.ImproveSpatiumResults()
    Record.CalcTotalQual()

    Record.InvertOff()

    Record.mstrText = stbRecText.ToString()

  End Function

  ''' <summary>
  ''' Overload that takes the recognition music volume from the options.
  ''' </summary>
  Friend Sub PreRecording(ByVal vMusic As clsMusic, _
                          ByVal vOptionsOpt As clsOptionsOpt)

    PreRecording(vMusic, vOptionsOpt.MusicVolumeHAPI)

  End Sub

  ''' <summary>
  ''' Saves the current music volume in mintMusicVolume and switches to the recognition volume.
  ''' PostRecording restores it, so the two must bracket one recognition. Without a music object
  ''' nothing changes.
  ''' </summary>
  Friend Sub PreRecording(ByVal vMusic As clsMusic, _
                          ByVal vintMusicVolumeHAPI As Integer)

    If Not vMusic Is Nothing Then
      mintMusicVolume = vMusic.Volume
      vMusic.Volume = vintMusicVolumeHAPI
    End If

  End Sub

  ''' <summary>
  ''' Resets the mouse pointer and restores the volume saved by PreRecording; without a music object
  ''' only the pointer is reset.
  ''' </summary>
  Friend Sub PostRecording(ByVal vMusic As clsMusic)

    MousePointerDefault()
    If Not vMusic Is Nothing Then
      vMusic.Volume = mintMusicVolume
    End If

  End Sub

  ''' <summary>
  ''' Fills the combo with a disabled entry followed by the languages in menuLang order, so item
  ''' positions match CboLangInd and LangOfCbo.
  ''' </summary>
  Friend Shared Sub CboLangInitialize(ByVal cbo As ComboBox)

    cbo.Visible = True
    CboFill(cbo, Ty("(Deaktiviert)#" & _
                    "Deutsch#" & _
                    "Englisch (UK)#" & _
                    "Englisch (USA)#" & _
                    "Französisch#" & _
                    "Italienisch#" & _
                    "Spanisch§04572§" _
                   ), _
            -1
    )

  End Sub

  ''' <summary>
  ''' The combo index is the enum value plus one: GE (0) is item 1, SP (5) is item 6, and None is
  ''' item 0.
  ''' </summary>
  Friend Shared Function CboLangInd(ByVal veintLang As menuLang) As Integer

    If veintLang = menuLang.None Then
      Return 0
    Else
      Return CInt(veintLang) + 1
    End If
  End Function

  ''' <summary>
  ''' Inverse of CboLangInd. No selection (-1) and item 0 both give None.
  ''' </summary>
  Friend Shared Function LangOfCbo(ByVal cbo As ComboBox) As menuLang
    If cbo.SelectedIndex <= 0 Then
      Return menuLang.None
    Else
      Return CType(cbo.SelectedIndex - 1, menuLang)
    End If
  End Function

  ''' <summary>
  ''' Draws the example grid for veintHAPILang into pic. Phonemes listed in vstrHighlight get a
  ''' coloured background, and the phoneme around vintSelStart gets the current-gap colour. Each
  ''' example's rectangle is stored through SetPosition for PhonExOfMousePos. Errors while drawing
  ''' are swallowed, and both fonts are disposed in Finally.
  ''' </summary>
  Friend Sub PaintPhonEx(ByVal g As Graphics, _
                         ByVal pic As PictureBox, _
                         ByVal veintHAPILang As menuLang, _
                         ByVal vstrHighlight As String, _
                         ByVal vintSelStart As Integer)

    Dim sbr As SolidBrush
    Dim colWindowText As Color
    Dim intPixLeft As Integer
    Dim intPixTop As Integer
    Dim intPixRight As Integer
    Dim intPixBottom As Integer
    Dim fntNorm As Font
    Dim fntPhon As Font

    fntNorm = NewSecureFont("Arial", 8, FontStyle.Regular, GraphicsUnit.Point, 0)
    fntPhon = NewSecureFont("Arial", 8, FontStyle.Bold, GraphicsUnit.Point, 0)
    colWindowText = gColors(clsColors.menuType.SystemWindowText)

    ' An 8-unit margin on each side, converted through Pix.
    intPixLeft = Pix(8)
    intPixTop = Pix(8)
    intPixRight = Pix(8)
    intPixBottom = Pix(8)

    Try

      Dim intCellW As Integer
      Dim intCellH As Integer
      Dim intColSpaceX As Integer
      Dim intColSpaceY As Integer
      Dim intColW As Integer
      Dim intColPhonW As Integer
      Dim intColTextX As Integer
      Dim intColExX As Integer
      Dim intRowH As Integer
      Dim intIL As Integer
      Dim intIC As Integer
      Dim intIR As Integer
      Dim intColLeft As Integer
      Dim intRowTop As Integer
      Dim intLineX As Integer
      Dim strSelPhon As String
      Dim PhonExample As clsHAPIPhonExample
      Dim strPhon As String
      Dim strText As String
      Dim bypColEx As Pen

      intCellW = pic.ClientRectangle.Width - intPixLeft - intPixRight
      intCellH = pic.ClientRectangle.Height - intPixTop - intPixBottom

      ' The gap between columns is one twentieth of the inner width, rounded; a width of 400 gives
      ' 20.
      intColSpaceX = CInt(Int(intCellW / 20 + 0.5)) '5% Tabellenrand

      mTextRenderer.Font = fntNorm
      g.Clear(pic.BackColor)

      ' Turns the highlight list into space-separated codes with a trailing space, so "a-b/c"
      ' becomes "a b c ".
      vstrHighlight = SReplace(vstrHighlight, mstrHAPI_PHON_SEP, " ", False)
      vstrHighlight = SReplace(vstrHighlight, "/", " ", False)
      vstrHighlight = vstrHighlight & " "

      strSelPhon = ""

      ' Finds the phoneme containing the 1-based position vintSelStart: it moves right to the next
      ' space, then walks left collecting characters until the space before. Example: "ai b " with
      ' position 2 moves to the space at 3 and collects "ai".
      If vintSelStart >= 0 Then
        vintSelStart = MinInt(vintSelStart, Len(vstrHighlight))
        'Ende des aktuellen Phonems:
        Do Until vintSelStart <= 0 Or vintSelStart >= Len(vstrHighlight)
          If StrContainsAt(vstrHighlight, vintSelStart, " ", True, 0) Then Exit Do
          vintSelStart += 1
        Loop
        'Anfang des aktuellen Phonems:
        Do
          vintSelStart -= 1
          If vintSelStart <= 0 Then Exit Do
          If StrContainsAt(vstrHighlight, vintSelStart, " ", True, 0) Then Exit Do
          strSelPhon = Mid(vstrHighlight, vintSelStart, 1) & strSelPhon
        Loop Until vintSelStart <= 0
      End If

      ' Padding with spaces lets the membership test below look for " code " as a whole word.
      vstrHighlight = " " & Trim(vstrHighlight) & " "

      ' Cleared first, so a language with no table leaves PhonExOfMousePos returning "".
      mCurPhonEx = Nothing
      For intIL = 1 To mintNPhonEx
        If mPhonEx(intIL).Lang = veintHAPILang Then
          mCurPhonEx = mPhonEx(intIL)
          Exit For
        End If
      Next intIL

      If mCurPhonEx Is Nothing Then Exit Sub

      ' The inner width is shared among ColCount columns after the gaps. Within a column the
      ' phoneme cell takes 20% and the example text starts at 30%. Rows split the inner height the
      ' same way with a 2-unit gap.
      intColW = (intCellW - (mCurPhonEx.ColCount - 1) * intColSpaceX) \ mCurPhonEx.ColCount
      intColPhonW = CInt(Int(intColW * 0.2 + 0.5))
      intColTextX = CInt(Int(intColW * 0.3 + 0.5))
      intColExX = CInt(Int(intColW * 0.7 + 0.5))
      intColSpaceY = Pix(2)
      intRowH = (intCellH - (mCurPhonEx.RowCount - 1) * intColSpaceY) \ mCurPhonEx.RowCount

      For intIC = 1 To mCurPhonEx.ColCount

        ' Cells are laid out column by column, so a table's examples fill each column top to
        ' bottom.
        intColLeft = intPixLeft + (intIC - 1) * (intColW + intColSpaceX)

        For intIR = 1 To mCurPhonEx.RowCount

          intRowTop = intPixTop + (intIR - 1) * (intRowH + intColSpaceY)

          PhonExample = mCurPhonEx.Example(intIR, intIC)

          If PhonExample IsNot Nothing Then

            strPhon = PhonExample.Phon
            strText = PhonExample.Example

            ' The whole cell, phoneme and example together, is stored as the hit rectangle.
            PhonExample.SetPosition(intColLeft, intColLeft + intColW, intRowTop, intRowTop + intRowH)

            ' The highlight covers only the phoneme part of the cell. The selected phoneme uses
            ' the current-gap colour, and other listed phonemes the active-gap colour.
            If Trim(strPhon) <> "" AndAlso _
               InStr(vstrHighlight, " " & Trim(strPhon) & " ") > 0 Then
              sbr = New SolidBrush(IIfCol(strPhon = strSelPhon, _
                                          gColors(clsColors.menuType.GapCur), _
                                          gColors(clsColors.menuType.GapActive)))
              g.FillRectangle(sbr, intColLeft, intRowTop, intColPhonW, intRowH)
              sbr.Dispose()
            End If

            mTextRenderer.Font = fntPhon
            mTextRenderer.DrawText(g, " " & strPhon, intColLeft, intRowTop, colWindowText)
            mTextRenderer.Font = fntNorm

            Dim intPointSt As Integer
            Dim intI As Integer
            Dim intPointEn As Integer
            Dim intPixLeftText As Integer
            intPixLeftText = intColLeft + intColTextX

            ' Draws the example in runs: text before "[" in the normal font, text inside the
            ' brackets in bold, moving x on by each run's measured width. An unmatched "[" makes
            ' the rest bold. Example: "K[a]mpf" draws "K", then a bold "a", then "mpf".
            Do
              intI = InStr(strText, "[", CompareMethod.Binary)
              If intI = 0 Then
                mTextRenderer.DrawText(g, strText, fntNorm, intPixLeftText, intRowTop, colWindowText)
                intPixLeftText += mTextRenderer.Width()
              Else
                mTextRenderer.DrawText(g, Left(strText, intI - 1), fntNorm, intPixLeftText, intRowTop, colWindowText)
                intPixLeftText += mTextRenderer.Width()
                intPointSt = intI + Len("[")
                intPointEn = InStr(intPointSt, strText, "]", CompareMethod.Binary)
                If intPointEn = 0 Then intPointEn = Len(strText) + 1
                mTextRenderer.DrawText(g, Mid(strText, intPointSt, intPointEn - intPointSt), fntPhon, intPixLeftText, intRowTop, colWindowText)
                intPixLeftText += mTextRenderer.Width()
                strText = Mid(strText, intPointEn + Len("]"))
              End If
            Loop Until intI = 0

          End If

        Next intIR

      Next intIC

      ' Separator lines sit in the middle of each column gap and span the inner height.
      If mCurPhonEx.ColCount > 1 Then
        bypColEx = New Pen(colWindowText)
        For intIC = 1 To mCurPhonEx.ColCount - 1
          intLineX = intPixLeft + intIC * (intColW + intColSpaceX) - intColSpaceX \ 2
          g.DrawLine(bypColEx, intLineX, intPixTop, intLineX, intPixTop + intCellH - 1)
        Next intIC
        bypColEx.Dispose()
      End If

    Catch ex As Exception
      'Keine Fehlermeldung
    Finally
      fntNorm.Dispose()
      fntPhon.Dispose()
    End Try

  End Sub

  ''' <summary>
  ''' Cleans typed phoneme text: spaces and "-" both separate codes, "/" separates sequences, and
  ''' input is lowercased. Valid codes are joined with "-", each sequence with a valid code gets
  ''' "-sp" appended if missing, and sequences are joined with "/". rstrRedText has the same length
  ''' as the input, with spaces under valid codes and separators and "x" under invalid ones, for
  ''' CorrectRTF.
  ''' </summary>
  Friend Shared Function CorrectPho(ByVal veintLang As menuLang, _
                                    ByVal vstrText As String, _
                                    ByRef rstrRedText As String) As String

    'Returns: Gültige Codes, mit "-" verbunden, Sequenzen mit "/" getrennt
    'rstrRedText: ' ' = gültiger Code an der Stelle, 'x' = ungültiger Code

    Dim intIS As Integer
    Dim intIP As Integer
    Dim stbPhonSeq As System.Text.StringBuilder
    Dim stbRedTextSeq As System.Text.StringBuilder
    Dim strPhonOfSeq As String
    Dim strRedTextOfSeq As String
    Dim strPhon As String
    Dim strRedText As String
    Dim strHAPIPhons As String

    Select Case veintLang
      Case menuLang.GE
        strHAPIPhons = "#a#a:#ai#au#ax#b#d#eh#eh:#ey#f#g#h#i#i:#j#jh#k#l#m#n#ng#o#o:#oe#oe:#oy#p#r#s#sh#t#u#u:#v#x#y#y:#z#zh#sp#sil#"
      Case menuLang.UK
        strHAPIPhons = "#aa#ae#ah#ao#aw#ax#ay#b#ch#d#dh#eh#er#ey#f#g#hh#ih#iy#jh#k#l#m#n#ng#oh#ow#oy#p#r#s#sh#t#th#uh#uw#v#w#y#z#zh#sp#sil#"
      Case menuLang.US
        strHAPIPhons = "#aa#ae#ah#ao#aw#ax#ay#b#ch#d#dh#eh#en#er#ey#f#g#hh#ih#iy#jh#k#l#m#n#ng#ow#oy#p#r#s#sh#t#th#uh#uw#v#w#y#z#zh#sp#sil#"
      Case menuLang.FR
        strHAPIPhons = "#ae#an#ax#b#d#eh#eu#ey#f#g#gn#in#iy#k#l#m#n#ng#oe#oh#on#ow#p#r#s#sh#t#uw#uy#v#w#y#z#zh#sp#sil#"
      Case menuLang.IT
        strHAPIPhons = "#ae#b#d#dzh#eh#ey#f#g#gl#gn#iy#k#l#m#n#oh#ow#p#r#s#sh#t#tsh#uw#v#z#sp#sil#"
      Case menuLang.SP
        strHAPIPhons = "#a#b#ch#d#e#f#g#i#j#k#l#ll#m#n#o#p#r#rr#s#t#u#w#y#z#sp#sil#"
      Case Else

        ' An unsupported language marks every character invalid and returns no codes.
        rstrRedText = New String("x"c, Len(vstrText))
        Return ""

    End Select

    ' Spaces become "-" one for one, so character positions stay aligned with the original text.
    ' Example: GE "a q/b" becomes "a-q/b".
    vstrText = SReplace(vstrText, " ", mstrHAPI_PHON_SEP, False)
    vstrText = LCase(vstrText)

    stbPhonSeq = New System.Text.StringBuilder()
    stbRedTextSeq = New System.Text.StringBuilder()

    'Alle Phonem-Sequenzen bereinigen:
    'intIS: Ende der aktuellen Phonem-Sequenz

    Do

      ' Example continued: the first sequence "a-q" keeps "a" and marks "q", giving "a-sp" and
      ' marks "  x". The second gives "b-sp". The result is "a-sp/b-sp" with marks "  x  ", five
      ' characters like the input.
      intIS = InStr(vstrText, "/", CompareMethod.Binary)
      If intIS = 0 Then
        strPhon = vstrText
        vstrText = ""
      Else
        strPhon = Left(vstrText, intIS - 1)
        vstrText = Mid(vstrText, intIS + Len("/"))
      End If

      strPhonOfSeq = ""
      strRedTextOfSeq = ""

      'Alle Phoneme bereinigen:
      'intIP: Ende des aktuellen Phonems

      Do
        ' Empty pieces from doubled separators add no code and no mark, but their separator still
        ' adds a space mark.
        intIP = InStr(strPhon, mstrHAPI_PHON_SEP, CompareMethod.Binary)
        If intIP = 0 Then
          strRedText = strPhon
          strPhon = ""
        Else
          strRedText = Left(strPhon, intIP - 1)
          strPhon = Mid(strPhon, intIP + mstrHAPI_PHON_SEP.Length)
        End If
        If strRedText <> "" Then
          If InStr(strHAPIPhons, "#" & strRedText & "#", CompareMethod.Binary) > 0 Then
            If strPhonOfSeq <> "" Then strPhonOfSeq = strPhonOfSeq & mstrHAPI_PHON_SEP
            strPhonOfSeq = strPhonOfSeq & strRedText
            strRedTextOfSeq = strRedTextOfSeq & New String(" "c, Len(strRedText))
          Else
            strRedTextOfSeq = strRedTextOfSeq & New String("x"c, Len(strRedText))
          End If
        End If
        ' Each consumed "-" adds one space mark, keeping rstrRedText the same length as the input.
        If intIP > 0 Then strRedTextOfSeq = strRedTextOfSeq & " "
      Loop Until strPhon = ""

      ' A sequence without valid codes is left out of the result but still adds its marks.
      If strPhonOfSeq <> "" Then
        If Not StrEndsWith(strPhonOfSeq, mstrHAPI_PHON_SEP & mstrHAPI_PHON_SPATIUM, True) Then
          strPhonOfSeq = strPhonOfSeq & mstrHAPI_PHON_SEP & mstrHAPI_PHON_SPATIUM
        End If
      End If
      If Not strPhonOfSeq = "" Then
        If stbPhonSeq.Length > 0 Then stbPhonSeq.Append("/")
        stbPhonSeq.Append(strPhonOfSeq)
      End If
      stbRedTextSeq.Append(strRedTextOfSeq)
      ' Each consumed "/" adds one space mark for the same reason.
      If intIS > 0 Then stbRedTextSeq.Append(" ")

    Loop Until vstrText = ""

    rstrRedText = stbRedTextSeq.ToString()

    Return stbPhonSeq.ToString()

  End Function

  ''' <summary>
  ''' Rebuilds the box content with invalid codes in the wrong-text colour. CorrectPho marks the
  ''' text, runs of equal marks are appended to the shared scratch box in the matching colour, and
  ''' the scratch RTF is copied back. Marks and text have the same length, so positions in
  ''' rstrRedText index the original text directly. The selection is restored afterwards.
  ''' </summary>
  Friend Shared Sub CorrectRTF(ByVal rtf As RichTextBox, _
                               ByVal veintLang As menuLang, _
                               ByRef rstrRedText As String)

    'Färbt ungültige Codes im Inhalt einer RichTextBox rot

    Dim intIC As Integer
    Dim intIR As Integer
    Dim strTextComplete As String
    Dim intSSOrg As Integer
    Dim intSLOrg As Integer
    Dim strPhons As String

    strTextComplete = rtf.Text
    intSSOrg = rtf.SelectionStart
    intSLOrg = rtf.SelectionLength

    strPhons = CorrectPho(veintLang, strTextComplete, rstrRedText)

    mrtfTemp.Text = ""
    ' The scratch font is created once and kept for later calls.
    If mfntTemp Is Nothing Then mfntTemp = NewSecureFont("MS Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Point, 0)
    mrtfTemp.Font = mfntTemp
    intIC = 0
    ' intIC walks the marks 1-based. Each pass appends one run that ends before the next mark of
    ' the other kind, then jumps to the run's last position. Example: marks "  x " give a normal
    ' run of 2, a red run of 1 and a normal run of 1.
    Do
      mrtfTemp.SelectionStart = Len(mrtfTemp.Text)
      intIC = intIC + 1
      If intIC <= Len(rstrRedText) Then
        If StrContainsAt(rstrRedText, intIC, " ", True, 0) Then
          clsMonoProblem.RTF_SelectionColor_set(mrtfTemp, gColors(clsColors.menuType.SystemWindowText))
          intIR = InStr(intIC, rstrRedText, "x", CompareMethod.Binary)
        Else
          clsMonoProblem.RTF_SelectionColor_set(mrtfTemp, gColors(clsColors.menuType.TextWrong))
          intIR = InStr(intIC, rstrRedText, " ", CompareMethod.Binary)
        End If
        ' With no mark of the other kind left, the run goes to the end of the text.
        If intIR = 0 Then intIR = Len(rstrRedText) + 1
        clsMonoProblem.RTF_SelectedText_set(mrtfTemp, Mid(strTextComplete, intIC, intIR - intIC))
        intIC = intIR - 1
      End If
    Loop Until intIC >= Len(rstrRedText)
    With rtf
      ' Replacing the RTF resets the selection, so the saved start and length are put back.
      .Rtf = mrtfTemp.Rtf
      .SelectionStart = intSSOrg
      .SelectionLength = MaxInt(intSLOrg, 0)
    End With
  End Sub

  ''' <summary>
  ''' Calls the native deinit only while the instance counts as initialised, and logs the return
  ''' code.
  ''' </summary>
  Friend Sub Deinit()

    Dim intErrInit As Integer

    If mblnIsInitialized Then
      LogLine("Deinit()", False)
      intErrInit = LS_Deinit_Rec()
      LogLine(Tx(" = ~1", intErrInit.ToString), False)
    End If

  End Sub

  Friend ReadOnly Property IsInitialized() As Boolean
    Get
      IsInitialized = mblnIsInitialized
    End Get
  End Property

  Friend ReadOnly Property HasRecorded() As Boolean
    Get
      HasRecorded = mblnHasRecorded
    End Get
  End Property

  ''' <summary>
  ''' True if at least one model file was found by the constructor.
  ''' </summary>
  Friend ReadOnly Property HasLang() As Boolean
    Get

      Dim intIL As Integer

      HasLang = False
      For intIL = 0 To mintN_LANG - 1
        If mblnLangInstalled(intIL) Then
          HasLang = True
          Exit For
        End If
      Next intIL

    End Get
  End Property

  Friend ReadOnly Property HasLang(ByVal veintLang As menuLang) As Boolean
    Get
      ' The >= 0 test keeps None (-1) from indexing the array.
      Return veintLang >= 0 AndAlso mblnLangInstalled(veintLang)
    End Get
  End Property

  ''' <summary>
  ''' gHAPI(lang): the recogniser for the language is installed (HasLang).
  ''' </summary>
  Default Friend ReadOnly Property LangInstalled(ByVal veintLang As menuLang) As Boolean
    Get
      Return HasLang(veintLang)
    End Get
  End Property

  ''' <summary>
  ''' Returns the phoneme of the example cell that contains the point, using the rectangles stored
  ''' by the last PaintPhonEx. It returns "" if nothing was drawn or no cell matches, and stops at
  ''' the first hit, row by row.
  ''' </summary>
  Friend Function PhonExOfMousePos(ByVal vintX As Integer, ByVal vintY As Integer) As String

    Dim intIR As Integer
    Dim intIC As Integer
    Dim PhonExample As clsHAPIPhonExample

    PhonExOfMousePos = ""

    If Not mCurPhonEx Is Nothing Then
      For intIR = 1 To mCurPhonEx.RowCount
        For intIC = 1 To mCurPhonEx.ColCount
          PhonExample = mCurPhonEx.Example(intIR, intIC)
          If PhonExample IsNot Nothing AndAlso PhonExample.Contains(vintX, vintY) Then
            PhonExOfMousePos = PhonExample.Phon
            Exit For
          End If
        Next intIC
        If PhonExOfMousePos <> "" Then Exit For
      Next intIR
    End If

  End Function

  ''' <summary>
  ''' Converts an IPA transcription to "-" separated codes by greedy longest match: at each position
  ''' it tries 3, then 2, then 1 characters against the language dictionary. A "HAPI:" prefix
  ''' returns the rest unchanged, and an "IPA:" prefix is stripped. Symbols mapped to
  ''' mstrNO_HAPI_PHON are skipped, and ";" closes a phrase. Matches are also added to vVPhonMatch
  ''' when it is given.
  ''' </summary>
  Friend Shared Function FromIPA(ByVal veintHAPILang As menuLang, _
                                 ByVal vstrIPA As String, _
                                 Optional ByVal vVPhonMatch As clsVPhonMatch = Nothing, _
                                 Optional ByRef rstrUnknown As String = ""
  ) As String

    'rstrUnknown: Nicht übersetzbare IPA-Zeichen

    Dim blnMatch As Boolean
    Dim blnLastPhonWasSpatium As Boolean
    Dim blnFirstPhonOfCoutePhrase As Boolean
    Dim dicHAPI_OF_IPA As Generic.Dictionary(Of String, String)
    Dim shoInd As Integer
    Dim shoPhonLen As Integer
    Dim stbHAPIPhons As System.Text.StringBuilder
    Dim strHAPIPhon As String
    Dim strIPAPhon As String = ""

    If StrBeginsWith(vstrIPA, "HAPI:", True) Then
      Return Trim(Mid(vstrIPA, "HAPI:".Length + 1))
    Else
      If StrBeginsWith(vstrIPA, "IPA:", True) Then
        vstrIPA = Trim(Mid(vstrIPA, "IPA:".Length + 1))
      End If
    End If

    rstrUnknown = ""

    ' Empty input after stripping the prefix gives "", and rstrUnknown is already cleared.
    If String.IsNullOrEmpty(vstrIPA) Then Return ""

    Select Case veintHAPILang
      Case menuLang.GE
        dicHAPI_OF_IPA = mdicHAPI_OF_IPA_GE
      Case menuLang.UK
        dicHAPI_OF_IPA = mdicHAPI_OF_IPA_UK
      Case menuLang.US
        dicHAPI_OF_IPA = mdicHAPI_OF_IPA_US
      Case menuLang.FR
        dicHAPI_OF_IPA = mdicHAPI_OF_IPA_FR
      Case menuLang.IT
        dicHAPI_OF_IPA = mdicHAPI_OF_IPA_IT
      Case menuLang.SP
        dicHAPI_OF_IPA = mdicHAPI_OF_IPA_SP
      Case Else
        Return ""
    End Select

    ' shoInd is the 1-based position in vstrIPA. blnFirstPhonOfCoutePhrase is True until a phrase
    ' has emitted a code, and it decides whether a "-" goes in front.
    stbHAPIPhons = New System.Text.StringBuilder()
    shoInd = 1
    blnLastPhonWasSpatium = False
    blnFirstPhonOfCoutePhrase = True

    Do

      blnMatch = False

      ' Example for GE "aɪx": "aɪx" is no key, "aɪ" gives "ai" and moves the index past the second
      ' character, then "x" gives "x". The result is "ai-x-sp".
      shoPhonLen = 3
      Do

        ' Near the end of the string the candidate length shrinks until the candidate fits.
        If shoInd + shoPhonLen - 1 > vstrIPA.Length Then
          'Zu lang, shoPhonLen wird heruntergesetzt
          shoPhonLen -= 1
        Else
          strIPAPhon = Mid(vstrIPA, shoInd, shoPhonLen)
          ' Keys are scanned one by one, and only keys of the current length are compared; a key
          ' longer than three characters can never match.
          For Each strPhonLen As String In dicHAPI_OF_IPA.Keys

            If strPhonLen.Length = shoPhonLen AndAlso _
               strPhonLen = strIPAPhon Then
              blnMatch = True
              strHAPIPhon = dicHAPI_OF_IPA(strPhonLen)
              If strHAPIPhon <> mstrNO_HAPI_PHON Then

                ' A space at the start of a phrase is dropped and does not count as the last code,
                ' so phrases never begin with "sp".
                blnLastPhonWasSpatium = (strHAPIPhon = mstrHAPI_PHON_SPATIUM)
                If Not (blnLastPhonWasSpatium And blnFirstPhonOfCoutePhrase) Then
                  If Not blnFirstPhonOfCoutePhrase Then stbHAPIPhons.Append(mstrHAPI_PHON_SEP)
                  stbHAPIPhons.Append(strHAPIPhon)
                  If Not vVPhonMatch Is Nothing Then
                    vVPhonMatch.Add(strHAPIPhon, strPhonLen)
                  End If
                  blnFirstPhonOfCoutePhrase = False
                Else
                  blnLastPhonWasSpatium = False
                End If

              End If
              'shoInd um die weiteren geprüften Zeichen aufrücken
              shoInd += shoPhonLen - 1
              Exit For
            End If
          Next strPhonLen
          shoPhonLen -= 1
        End If

      Loop Until blnMatch Or shoPhonLen = 0

      If Not blnMatch Then

        ' On no match strIPAPhon holds the 1-character candidate. It goes into rstrUnknown once,
        ' unless it is "'" or ";".
        If InStr(rstrUnknown, strIPAPhon, CompareMethod.Binary) = 0 Then
          'Falls schon als unbekannt dokumentiert, ignorieren
          Select Case strIPAPhon
            Case "'" 'Nebenakzent ignorieren
            ' ";" closes the phrase with "-sp" unless the last code was already sp, then starts a
            ' new phrase without a leading "-".
            Case ";" 'Sequenz-Trenner
              If Not blnLastPhonWasSpatium Then
                stbHAPIPhons.Append(mstrHAPI_PHON_SEP)
                stbHAPIPhons.Append(mstrHAPI_PHON_SPATIUM)
                If Not vVPhonMatch Is Nothing Then
                  vVPhonMatch.Add(mstrHAPI_PHON_SPATIUM, " ")
                End If
              End If
              stbHAPIPhons.Append(";")
              blnFirstPhonOfCoutePhrase = True
            Case Else
              rstrUnknown &= strIPAPhon
          End Select
        End If
      End If

      shoInd += 1

    Loop Until shoInd > vstrIPA.Length

    ' Appends a closing "sp" unless the output is empty, the last phrase is empty or it already
    ' ends in "sp".
    If Not blnFirstPhonOfCoutePhrase And Not blnLastPhonWasSpatium Then
      'Spatium-Phonem anhängen
      stbHAPIPhons.Append(mstrHAPI_PHON_SEP)
      stbHAPIPhons.Append(mstrHAPI_PHON_SPATIUM)
      If Not vVPhonMatch Is Nothing Then
        vVPhonMatch.Add(mstrHAPI_PHON_SPATIUM, " ")
      End If
    End If

    Return stbHAPIPhons.ToString()

  End Function

  ''' <summary>
  ''' Keys are IPA strings of one to three characters, with combining marks counted as characters.
  ''' Values are codes from the language's list, or mstrNO_HAPI_PHON to drop the symbol.
  ''' Dictionary.Add throws on a duplicate key, which would fail the shared constructor, so each key
  ''' may appear only once per language.
  ''' </summary>
  Private Shared Sub InitializeDics()                                                  'Befüllt mdicHAPI_OF_IPA_*

    With mdicHAPI_OF_IPA_GE
      ' The space maps to sp and drives the phrase handling in FromIPA. Stress and syllable marks
      ' map to mstrNO_HAPI_PHON and are skipped.
      .Add(" ", mstrHAPI_PHON_SPATIUM)
      .Add("'", mstrNO_HAPI_PHON)
      .Add(".", mstrNO_HAPI_PHON)
      .Add("a", "a")
      .Add("aɪ", "ai")
      .Add("aʊ", "au")
      .Add("aʊː", "au")
      .Add("aː", "a:")
      .Add("ãː", "a:")
      .Add("b", "b")
      .Add("d", "d")
      .Add("dʒ", "jh")
      .Add("e", "eh")
      .Add("eː", "ey")
      .Add("f", "f")
      .Add("g", "g")
      .Add("h", "h")
      .Add("i", "i")
      .Add("iː", "i:")
      .Add("j", "j")
      .Add("k", "k")
      .Add("l", "l")
      .Add("lː", "l")
      .Add("m", "m")
      .Add("n", "n")
      .Add("o", "o")
      .Add("oː", "o:")
      .Add("p", "p")
      .Add("r", "r")
      .Add("rː", "r")
      .Add("s", "s")
      .Add("t", "t")
      .Add("u", "u")
      .Add("uː", "u:")
      .Add("v", "v")
      .Add("x", "x")
      .Add("y", "y")
      .Add("yː", "y:")
      .Add("z", "z")
      .Add("zː", "z")

      ' Sounds from outside the language get the nearest available code, so other languages'
      ' transcriptions still convert; for example, ç maps to x.
      .Add("ç", "x")
      .Add("ø", "oe")
      .Add("øː", "oe:")
      .Add("ŋ", "ng")
      .Add("œ", "oe")
      .Add("ɑ", "a")
      .Add("ɑː", "a:")
      .Add("ɑ̃", "a")
      .Add("ɑ̃ː", "a:")
      .Add("ɔ", "o")
      .Add("ɔʏ", "oy")
      .Add("ɔː", "o:")
      .Add("ɔ̃", "o")
      .Add("ə", "ax")
      .Add("əː", "ax")
      .Add("ɛ", "eh")
      .Add("ɛː", "eh:")
      .Add("ɛ̃ː", "ey")
      .Add("ɡ", "g")
      .Add("ɪ", "i")
      .Add("ɳ", "ng")
      .Add("ʃ", "sh")
      .Add("ʃː", "sh")
      .Add("ʊ", "u")
      .Add("ʊː", "u")
      .Add("ʏ", "y")
      .Add("ʒ", "zh")

      .Add("ˈ", mstrNO_HAPI_PHON)
      .Add("ˌ", mstrNO_HAPI_PHON)
      .Add("aɪ̆", "i")
      .Add("ã", "o")
      .Add("c", "x")
      .Add("õ", "o")
      .Add("õː", "o")
      .Add("ŭ", "u")
      .Add("w", "w")
      .Add("æ", "eh")
      .Add("ð", "d")
      .Add("õ", "o")
      .Add("õː", "o")
      .Add("œː", "oe:")
      .Add("œ̃", "oe")
      .Add("œ̃ː", "oe")
      .Add("ɒ", "o")
      .Add("ɛ̃", "eh")
      .Add("ɜː", "oe")
      .Add("ɣ", "g")
      .Add("ɥ", "y")
      .Add("ɪː", "i:")
      .Add("ɪ̆", "i")
      .Add("ɲ", "ng")
      .Add("ʀ", "r")
      .Add("ʌ", "ax")
      .Add("ʎ", "l")
      .Add("ʏː", "y")
      .Add("ʔ", mstrNO_HAPI_PHON)
      .Add("β", "v")
      .Add("θ", "s")
    End With

    With mdicHAPI_OF_IPA_UK
      .Add(" ", mstrHAPI_PHON_SPATIUM)
      .Add("'", mstrNO_HAPI_PHON)
      .Add(".", mstrNO_HAPI_PHON)
      .Add("a", "ah")
      .Add("ai", "ay")
      .Add("aɪ", "ay")
      .Add("aʊ", "aw")
      .Add("aː", "aa")
      .Add("b", "b")
      .Add("d", "d")
      .Add("dʒ", "jh")
      .Add("e", "eh")
      .Add("eə", "ey")
      .Add("eɪ", "ey")
      .Add("f", "f")
      .Add("g", "g")
      .Add("h", "hh")
      .Add("i", "ih")
      .Add("iː", "iy")
      .Add("j", "y")
      .Add("k", "k")
      .Add("l", "l")
      .Add("m", "m")
      .Add("n", "n")
      .Add("oi", "oy")
      .Add("oʊ", "ow")
      .Add("p", "p")
      .Add("r", "r")
      .Add("s", "s")
      .Add("t", "t")
      .Add("tʃ", "ch")
      .Add("u", "uw")
      .Add("uː", "uw")
      .Add("v", "v")
      .Add("w", "w")
      .Add("z", "z")

      .Add("æ", "ae")
      .Add("ð", "dh")
      .Add("ŋ", "ng")
      .Add("ɑ", "aa")
      .Add("ɑː", "aa")
      .Add("ɒ", "oh")
      .Add("ɔɪ", "oy")
      .Add("ɔ", "oh")
      .Add("ɔː", "ao")
      .Add("ə", "ax")
      .Add("əʊ", "ow")
      .Add("ɜ", "er")
      .Add("ɜː", "er")
      .Add("ɡ", "g")
      .Add("ɪ", "ih")
      .Add("ɪə", "iy")
      .Add("ɪː", "iy")
      .Add("ɳ", "ng")
      .Add("ʃ", "sh")
      .Add("ʃː", "sh")
      .Add("ʊ", "uh")
      .Add("ʊə", "uw")
      .Add("ʌ", "ah")
      .Add("ʒ", "zh")

      .Add("ˈ", mstrNO_HAPI_PHON)
      .Add("ˌ", mstrNO_HAPI_PHON)
      .Add("˛", mstrNO_HAPI_PHON)
      .Add("θ", "th")
      .Add("oː", "ow")
      .Add("õ", "ao")
      .Add("x", "k")

      .Add("ɑ̃", "ao")
      .Add("ɔ̃", "ao")

    End With

    With mdicHAPI_OF_IPA_US
      .Add(" ", mstrHAPI_PHON_SPATIUM)
      .Add("'", mstrNO_HAPI_PHON)
      .Add(".", mstrNO_HAPI_PHON)
      .Add("a", "ah")
      .Add("ai", "ay")
      .Add("aɪ", "ay")
      .Add("aʊ", "aw")
      .Add("aː", "aa")
      .Add("b", "b")
      .Add("d", "d")
      .Add("dʒ", "jh")
      .Add("e", "eh")
      .Add("eə", "ey")
      .Add("eɪ", "ey")
      .Add("f", "f")
      .Add("g", "g")
      .Add("h", "hh")
      .Add("i", "ih")
      .Add("iː", "iy")
      .Add("j", "y")
      .Add("jː", "y")
      .Add("k", "k")
      .Add("l", "l")
      .Add("m", "m")
      .Add("n", "n")
      .Add("oi", "oy")
      .Add("oʊ", "ow")
      .Add("p", "p")
      .Add("r", "r")
      .Add("rː", "r")
      .Add("s", "s")
      .Add("t", "t")
      ' A two-character key wins over "t" followed by "n" because longer keys are tried first.
      .Add("tn", "en")
      .Add("tʃ", "ch")
      .Add("u", "uw")
      .Add("uː", "uw")
      .Add("v", "v")
      .Add("w", "w")
      .Add("z", "z")

      .Add("æ", "ae")
      .Add("æː", "ae")
      .Add("ð", "dh")
      .Add("ŋ", "ng")
      .Add("ɑ", "aa")
      .Add("ɑː", "aa")
      .Add("ɑːː", "aa")
      .Add("ɒ", "aa")
      .Add("ɒː", "aa")
      .Add("ɔ", "ao")
      .Add("ɔɪ", "oy")
      .Add("ɔʊ", "ow")
      .Add("ɔː", "ao")
      .Add("ɖ", "d")
      .Add("ə", "ax")
      .Add("əʊ", "ow")
      .Add("əː", "ax")
      .Add("ɚ", "ax")
      .Add("ɜ", "er")
      .Add("ɜː", "er")
      .Add("ɝ", "er")
      .Add("ɡ", "g")
      .Add("ɪ", "ih")
      .Add("ɪə", "iy")
      .Add("ɪː", "iy")
      .Add("ɳ", "ng")
      .Add("ʃ", "sh")
      .Add("ʃː", "sh")
      .Add("ʊ", "uh")
      .Add("ʊə", "uw")
      .Add("ʌ", "ah")
      .Add("ʒ", "zh")

      .Add("ˈ", mstrNO_HAPI_PHON)
      .Add("ˌ", mstrNO_HAPI_PHON)
      .Add("˛", mstrNO_HAPI_PHON)
      .Add("θ", "th")
      .Add("oː", "ow")
      .Add("x", "k")

      .Add("ɑ̃", "ao")
      .Add("ɔ̃", "ao")
    End With

    With mdicHAPI_OF_IPA_FR
      .Add(" ", mstrHAPI_PHON_SPATIUM)
      .Add("'", mstrNO_HAPI_PHON)
      .Add("-", mstrNO_HAPI_PHON)
      .Add(".", mstrNO_HAPI_PHON)
      .Add("a", "ae")
      .Add("ã", "an")
      .Add("b", "b")
      .Add("c", "k")
      .Add("d", "d")
      .Add("e", "eh")
      .Add("f", "f")
      .Add("g", "g")
      .Add("i", "iy")
      .Add("j", "y")
      .Add("k", "k")
      .Add("l", "l")
      .Add("m", "m")
      .Add("n", "n")
      .Add("o", "ow")
      .Add("õ", "on")
      .Add("p", "p")
      .Add("r", "r")
      .Add("s", "s")
      .Add("t", "t")
      .Add("u", "uw")
      .Add("v", "v")
      .Add("w", "w")
      .Add("y", "uy")
      .Add("z", "z")

      .Add("ø", "eu")
      .Add("ŋ", "ng")
      .Add("œ", "oe")
      .Add("œ̃", "in")
      .Add("ɑ", "ae")
      .Add("ɑ̃", "an")
      .Add("ɔ", "oh")
      .Add("ɔ̃", "on")
      .Add("ə", "ax")
      .Add("ɛ", "eh")
      .Add("ɛ̃", "in")
      .Add("ɡ", "g")
      .Add("ɥ", "uy")
      .Add("ɲ", "gn")
      .Add("ɳ", "ng")
      .Add("ʀ", "r")
      .Add("ʃ", "sh")
      .Add("ʒ", "zh")

      .Add("ˈ", mstrNO_HAPI_PHON)
      .Add("ˌ", mstrNO_HAPI_PHON)
      .Add("h", mstrNO_HAPI_PHON)
      .Add("x", "k")
    End With

    With mdicHAPI_OF_IPA_IT
      .Add(" ", mstrHAPI_PHON_SPATIUM)
      .Add("'", mstrNO_HAPI_PHON)
      .Add("-", mstrNO_HAPI_PHON)
      .Add(".", mstrNO_HAPI_PHON)
      .Add("a", "ae")
      .Add("aː", "ae")
      .Add("b", "b")
      .Add("c", "k")
      .Add("d", "d")
      .Add("dʒ", "dzh")
      .Add("e", "ey")
      .Add("eː", "ey")
      .Add("f", "f")
      .Add("g", "g")
      .Add("i", "iy")
      .Add("iː", "iy")
      .Add("k", "k")
      .Add("l", "l")
      .Add("m", "m")
      .Add("n", "n")
      .Add("nː", "n")
      .Add("o", "ow")
      .Add("oː", "ow")
      .Add("p", "p")
      .Add("r", "r")
      .Add("s", "s")
      .Add("t", "t")
      .Add("tʃ", "tsh")
      .Add("u", "uw")
      .Add("uː", "uw")
      .Add("v", "v")
      .Add("z", "z")

      .Add("ɑ", "ae")
      .Add("ɔ", "oh")
      .Add("ɔː", "oh")
      .Add("ɛ", "eh")
      .Add("ɛː", "eh")
      .Add("ɡ", "g")
      .Add("ɲ", "gn")
      .Add("ɳ", "n")
      .Add("ʃ", "sh")
      ' Only the doubled form has a key here; a single ʎ has none in this table and is reported in
      ' rstrUnknown.
      .Add("ʎʎ", "gl")
      .Add("ʒ", "dzh")

      .Add("ˈ", mstrNO_HAPI_PHON)
      .Add("ˌ", mstrNO_HAPI_PHON)
      .Add("h", mstrNO_HAPI_PHON)
      .Add("j", "iy")
      .Add("w", "uw")
      .Add("y", "uw")

      .Add("æ", "ey")
      .Add("ŋ", "n")
      .Add("œː", "ow")
      .Add("ə", "ey")
      .Add("ʀ", "r")
      .Add("ʊ", "uw")

      .Add("θ", "d")
    End With

    With mdicHAPI_OF_IPA_SP
      'Außer " " ist der Text kleingeschrieben!
      .Add(" ", mstrHAPI_PHON_SPATIUM)
      .Add("'", mstrNO_HAPI_PHON)
      .Add(".", mstrNO_HAPI_PHON)
      .Add("a", "a")
      .Add("a:", "a")
      .Add("ã", "a")
      .Add("b", "b")
      .Add("c", "k")
      .Add("d", "d")
      .Add("e", "e")
      .Add("ẽ", "e")
      .Add("e̬", "e")
      .Add("f", "f")
      .Add("g", "g")
      .Add("h", mstrNO_HAPI_PHON)
      .Add("i", "i")
      .Add("ĩ", "i")
      .Add("i̬", "i")
      .Add("j", "y")
      .Add("k", "k")
      .Add("l", "l")
      .Add("l̗", "l")
      .Add("l̩", "l")
      .Add("m", "m")
      .Add("n", "n")
      .Add("n̗", "n")
      .Add("n̩", "n")
      .Add("o", "o")
      .Add("õ", "o")
      .Add("p", "p")
      .Add("r", "r")
      ' Greedy matching makes "rr" map to rr rather than to two r codes.
      .Add("rr", "rr")
      .Add("s", "s")
      .Add("s̬", "s")
      .Add("t", "t")
      .Add("tʃ", "ch")
      .Add("t̗", "t")
      .Add("u", "u")
      .Add("ũ", "u")
      .Add("ŭ", "w")
      .Add("v", "b")
      .Add("w", "w")
      .Add("x", "j")
      .Add("y", "i")
      .Add("z", "s")

      .Add("ð", "z")
      .Add("đ", "d")
      .Add("đ̬", "d")
      .Add("ĭ", "i")
      .Add("ĭ̆", "i")
      .Add("ŋ", "n")
      .Add("ŭ", "u")

      .Add("ƀ", "b")
      .Add("ǆ", "d")
      .Add("ɔ", "o")
      .Add("ɔ̃", "o")
      .Add("ɛ", "e")
      .Add("ɡ", "g")
      .Add("ɣ", "g")
      .Add("ɪ", "i")
      .Add("ɪ̆", "i")
      .Add("ɱ", "n")
      .Add("ɲ", "n")
      .Add("ɳ", "n")
      .Add("ʎ", "ll")

      .Add("ˈ", mstrNO_HAPI_PHON)
      .Add("ˌ", mstrNO_HAPI_PHON)
      .Add("̬s", "s")
      .Add("β", "b")
      .Add("θ", "z")
      .Add("◡", mstrNO_HAPI_PHON)
      .Add("ʃ", "ch")
      .Add("ɟ", "y")
    End With

  End Sub

  ''' <summary>
  ''' Diagnostic run that writes a report to vstrLogPF. It first logs paths, write access, system
  ''' data and folder listings. It then measures noise, makes a test recording converted to the
  ''' recogniser format, and runs init, working directory, recognition from files, calibration, live
  ''' recognition and deinit. The native calls are made directly, without licence logins and without
  ''' updating mblnIsInitialized or meintLang.
  ''' </summary>
  Friend Sub Test(ByVal vstrLogPF As String, _
                  ByVal vInstallInfo As clsInstallInfo, _
                  ByVal vUser As clsUser, _
                  ByVal vOptionsOpt As clsOptionsOpt, _
                  Optional ByVal frmToRefresh As Form = Nothing
  )

    Dim dblNoise As Double
    Dim eintHAPILang1 As menuLang
    Dim eintHAPILang2 As menuLang
    Dim intIL As Integer
    Dim MediaSources As clsMediaTypeSources
    Dim stbTestReport As New System.Text.StringBuilder
    Dim strRecHapiPF As String
    Dim strWavPF As String
    Dim strSourcePF As String
    Dim er As Exception
    Dim strMessage As String

    strMessage = Ty("Vielen Dank für Ihre Hilfe! Bitte schicken Sie diesen Testbericht an die Adresse ~1.§08001§")

    strMessage = Tx(strMessage, clsURL.TestResultEMail)

    With stbTestReport
      .AppendLine(Tx(Ty("Spracherkenner-Test vom ~1§08002§"), CultStr(Now, True)))
      .AppendLine(strMessage)
      .AppendLine(New String("-"c, Len(strMessage)))
      .AppendLine()
      .AppendLine(Tx(Ty("Vokabeltrainer-Version ~1 vom ~2§§§§"), _
                     clsInstallInfo.VersionString(40050, clsInstallInfo.menuVersionFormat.VersionSubBuild, 1) & "", _
                     "10.11.2011"))
      .AppendLine(Tx(Ty("Installationsordner: ~1§§§§"), vInstallInfo.PathInstalled(clsFile.menuFolder.Data)))
      .AppendLine(Tx(Ty("Öffentliche Dateien: ~1§§§§"), vInstallInfo.PathCommon(clsFile.menuFolder.Data)))
      .AppendLine(Tx(Ty("Persönliche Dateien: ~1§§§§"), vUser.Path(clsFile.menuFolder.Data)))
      .AppendLine()
      .AppendLine(TestWriteAccess(vInstallInfo.PathInstalled(clsFile.menuFolder.Data), Ty("Installationsordner§§§§")))
      .AppendLine(TestWriteAccess(vInstallInfo.PathCommon(clsFile.menuFolder.Data), Ty("öffentliche Dateien§§§§")))
      .AppendLine(TestWriteAccess(vUser.Path(clsFile.menuFolder.Data), Ty("persönliche Dateien§§§§")))
    End With

    'Systemdaten:

    Try
      With stbTestReport
        .AppendLine()
        .AppendLine(Tx(Ty("My.Computer.Info.OSFullName: ~1§§§§"), My.Computer.Info.OSFullName))
        .AppendLine(Tx(Ty("My.Computer.Info.OSPlatform: ~1§§§§"), My.Computer.Info.OSPlatform))
        .AppendLine(Tx(Ty("My.Computer.Info.OSVersion: ~1§§§§"), My.Computer.Info.OSVersion))
        .AppendLine(Tx(Ty("My.Computer.Info.AvailablePhysicalMemory: ~1§§§§"), CultStr(CDbl(My.Computer.Info.AvailablePhysicalMemory), 0, True)))
        .AppendLine(Tx(Ty("My.Computer.Info.TotalPhysicalMemory: ~1§§§§"), CultStr(CDbl(My.Computer.Info.TotalPhysicalMemory), 0, True)))
        .AppendLine(Tx(Ty("My.Computer.Info.InstalledUICulture: ~1§§§§"), My.Computer.Info.InstalledUICulture.Name))
      End With
    Catch er
      'Systemdaten nicht verfügbar
    End Try

    TestFolder(vInstallInfo.PathInstalled(clsFile.menuFolder.Data_Hapi), stbTestReport)
    TestFolder(vUser.Path(clsFile.menuFolder.Data_Hapi), stbTestReport)

    stbTestReport.AppendLine()
    stbTestReport.AppendLine(Tx(Ty("Inhalt des Ordners '~1':§§§§"), vUser.Path(clsFile.menuFolder.Data_Temp)))
    stbTestReport.AppendLine(TestFileInfo(vUser.RecRawPathFile(), True))
    stbTestReport.AppendLine(TestFileInfo(vUser.RecHapiPathFile(), True))

    TestWriteLine(vstrLogPF, stbTestReport.ToString(), 0, False)

    ' The noise level measured first sets the noise gate for the test recording.
    dblNoise = CSng(TestRecordNoise(vstrLogPF, vUser, vOptionsOpt, frmToRefresh))

    strRecHapiPF = TestWavRecord(vstrLogPF, vUser, vOptionsOpt, CSng(dblNoise), "Idee", frmToRefresh)

    ' A recogniser already started by the program is released before the test starts its own pair.
    If mblnIsInitialized Then TestDeinit(vstrLogPF)

    ' Language 1 must be GE, and language 2 is the first installed language after GE in menuLang
    ' order. The test stops with a log line if either is missing.
    eintHAPILang1 = menuLang.None
    eintHAPILang2 = menuLang.None
    If mblnLangInstalled(menuLang.GE) Then eintHAPILang1 = menuLang.GE
    For intIL = 1 To mintN_LANG - 1
      If mblnLangInstalled(intIL) Then eintHAPILang2 = CType(intIL, menuLang) : Exit For
    Next intIL

    If eintHAPILang1 = menuLang.None Then
      TestWriteLine(vstrLogPF, Ty("Sprache 1 nicht installiert§§§§"))
      Exit Sub
    End If
    If eintHAPILang2 = menuLang.None Then
      TestWriteLine(vstrLogPF, Ty("Sprache 2 nicht installiert§§§§"))
      Exit Sub
    End If

    ' As in InitAndCalibrate, the native init runs from the model folder.
    ChDrive(mstrSHAPI)
    ChDir(mstrSHAPI)

    TestInit(vstrLogPF, eintHAPILang1, eintHAPILang2, frmToRefresh)

    TestSetWorkingDirectory(vstrLogPF, vUser.Path(clsFile.menuFolder.Data_Hapi))

    ' Test nets use space-separated phonemes and the ",;" terminator, as Record does for parallel
    ' nets.
    TestNetChangeAndRecognizeFromFile(vstrLogPF, _
                          menuLang.GE, "Idee", menuNetType.Simple, _
                          "Idee,;", _
                          "i d ey sp,;", _
                          vUser, _
                          strRecHapiPF)

    TestWriteLine(vstrLogPF, Tx(Ty("Vertonung '~1' extrahieren§§§§"), "Hund"))

    ' Looks up a German audio sample as PCM in the temp folder. If one is found, a converted copy
    ' is written to the recording path and recognition runs on strSourcePF.
    MediaSources = New clsMediaTypeSources(CType(Nothing, clsMediaSources), genuMT.Aud)
    MediaSources.AddDynamicSources(Nothing, clsISOLang.German(), Nothing, gInstallInfo)
    strSourcePF = MediaSources.GetFile("Hund", vUser.Path(clsFile.menuFolder.Data_Temp), clsMediaTypeSources.menuAudioFormat.MustBePCM, Nothing, clsMediaTypeSources.menuAllowSources.All)

    If String.IsNullOrEmpty(strSourcePF) Then
      TestWriteLine(vstrLogPF, Tx(Ty("Vertonung in ~1 Media-Sammlungen nicht gefunden.§§§§"), CultStr(MediaSources.Count, True)))
    Else
      TestWavFile(vstrLogPF, strSourcePF)
      strWavPF = vUser.RecHapiPathFile()
      TestCreateHapiWavFile(vstrLogPF, strSourcePF, strWavPF)

      TestNetChangeAndRecognizeFromFile(vstrLogPF, _
                            menuLang.GE, "Hund", menuNetType.Simple, _
                            "Hund,;", _
                            "h u n t sp,;", _
                            vUser, _
                            strSourcePF)
    End If

    TestCalibrate(vstrLogPF, frmToRefresh)

    TestNetChangeAndRecognize(vstrLogPF, _
                          menuLang.GE, "Charakter", menuNetType.Simple, _
                          "Charakter,;", _
                          "k a r a k t ax r sp,;", _
                          vUser, _
                          frmToRefresh)

    TestDeinit(vstrLogPF)

    TestWriteLine(vstrLogPF, Ty("Test beendet.§§§§"))

  End Sub

  ''' <summary>
  ''' Probes write access with a temporary file name in the folder and formats a yes or no line.
  ''' </summary>
  Private Function TestWriteAccess(ByVal vstrPath As String, ByVal vstrCaption As String) As String
    Dim strYesNo As String
    If HasWriteAccess(PathAndFile(vstrPath, "HapiTestWriteAccess.tmp")) Then
      strYesNo = Ty("Ja§§§§")
    Else
      strYesNo = Ty("Nein§§§§")
    End If
    Return Tx(Ty("Schreibzugriff auf ~1: ~2§§§§"), vstrCaption, strYesNo)
  End Function

  ''' <summary>
  ''' Adds a heading and one info line per file, or an empty-folder note when SecureGetFiles returns
  ''' nothing.
  ''' </summary>
  Private Sub TestFolder(ByVal vstrPath As String, ByVal vstb As System.Text.StringBuilder)

    Dim strPathFile As String
    Dim strInfo As String
    Dim strPathFiles() As String


    vstb.AppendLine()
    vstb.AppendLine(Tx(Ty("Inhalt des Ordners '~1':§§§§"), vstrPath))

    strPathFiles = SecureGetFiles(vstrPath)
    If Not strPathFiles Is Nothing AndAlso strPathFiles.Length > 0 Then
      For Each strPathFile In strPathFiles
        strInfo = TestFileInfo(strPathFile, True)
        vstb.AppendLine(strInfo)
      Next strPathFile
    Else
      vstb.AppendLine(Ty("(Ordner ist leer)§§§§"))
    End If

  End Sub

  ''' <summary>
  ''' Formats the name, size and creation, write and access times. With vblnSpaces the name is
  ''' padded to 20 characters and the size to 10, always with at least one space. Each time is read
  ''' in its own Try, so one failing read shows its error text without losing the others.
  ''' </summary>
  Private Function TestFileInfo(ByVal vstrPathFile As String, ByVal vblnSpaces As Boolean) As String

    Dim stbInfo As New System.Text.StringBuilder()
    Dim strFileName As String
    Dim strSize As String

    strFileName = FileOf(vstrPathFile)
    stbInfo.Append(strFileName & ": ")
    If vblnSpaces Then
      stbInfo.Append(New String(" "c, MaxInt(20 - Len(strFileName), 1)))
    End If

    If FileExists(vstrPathFile) Then
      strSize = CultStr(SecureFileSize(vstrPathFile), True)
      If vblnSpaces Then
        stbInfo.Append(New String(" "c, MaxInt(10 - Len(strSize), 1)))
      End If
      stbInfo.Append(Tx(Ty("~1 Bytes§§§§"), strSize))
      stbInfo.Append(", " & Ty("Creation:§§§§") & " ")
      Try
        stbInfo.Append(ReverseDate(IO.File.GetCreationTime(vstrPathFile), True, False, False))
      Catch ex As Exception
        stbInfo.Append(Tx(Ty("(Fehler: ~1)§§§§"), ex.Message))
      End Try
      stbInfo.Append(", " & Ty("Write:§§§§") & " ")
      Try
        stbInfo.Append(ReverseDate(IO.File.GetLastWriteTime(vstrPathFile), True, False, False))
      Catch ex As Exception
        stbInfo.Append(Tx(Ty("(Fehler: ~1)§§§§"), ex.Message))
      End Try
      stbInfo.Append(", " & Ty("Access:§§§§") & " ")
      Try
        stbInfo.Append(ReverseDate(IO.File.GetLastAccessTime(vstrPathFile), True, False, False))
      Catch ex As Exception
        stbInfo.Append(Tx(Ty("(Fehler: ~1)§§§§"), ex.Message))
      End Try
    Else
      stbInfo.Append(Ty("(Datei existiert nicht)§§§§"))
    End If

    Return stbInfo.ToString()

  End Function

  ''' <summary>
  ''' Exceptions from the native call are logged, not rethrown.
  ''' </summary>
  Private Sub TestDeinit(ByVal vstrLogPF As String)

    Dim intErr As Integer
    Dim er As Exception

    TestWriteLine(vstrLogPF, Ty("Deinitialisieren§§§§"))

    Try
      intErr = LS_Deinit_Rec()
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(intErr)))
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

  End Sub

  ''' <summary>
  ''' Shows a prompt first because the native init blocks; the pointer shows the hourglass while it
  ''' runs.
  ''' </summary>
  Private Sub TestInit(ByVal vstrLogPF As String, ByVal veintLang1 As menuLang, ByVal veintLang2 As menuLang, ByVal frmToRefresh As Form)

    Dim intErr As Integer
    Dim er As Exception
    Dim strMessage As String

    strMessage = Ty("Der Spracherkenner wird initialisiert. Bitte klicken Sie auf OK und warten Sie einige Sekunden.§08003§")
    strMessage = strMessage & vbCrLf & vbCrLf & _
                 Ty("(Dass die Testlaufzeit dabei stehenbleibt, ist normal).§08004§")
    MsgBoxNormal(strMessage, _
                 MsgBoxStyle.OkOnly, _
                 Ty("3. Spracherkenner initialisieren§08005§") _
    )

    If frmToRefresh IsNot Nothing Then frmToRefresh.Refresh()

    MousePointerHourglass()

    TestWriteLine(vstrLogPF, Tx(Ty("Initialisieren: Sprachen ~1 und ~2§§§§"), mstrHAPI_LANG(CInt(veintLang1)), mstrHAPI_LANG(CInt(veintLang2))))
    Try
      intErr = LS_Init_Rec(mstrHAPI_LANG(CInt(veintLang1)), mstrHAPI_LANG(CInt(veintLang2)))
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(intErr)))
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

    MousePointerDefault()

  End Sub

  ''' <summary>
  ''' Creates the folder before passing it to the recogniser and logs the return code.
  ''' </summary>
  Private Sub TestSetWorkingDirectory(ByVal vstrLogPF As String, ByVal vstrPath As String)

    Dim intIE As Integer
    Dim er As Exception

    CreateDirTree(vstrPath, False)

    TestWriteLine(vstrLogPF, Tx(Ty("Arbeitsverzeichnis setzen: '~1'§§§§"), vstrPath))
    Try
      intIE = LS_SetWorkingDirectory(vstrPath)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(intIE)))
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

  End Sub

  ''' <summary>
  ''' Repeats until a result from 10 to 1000 or until the user answers anything but Yes; each
  ''' attempt logs its result.
  ''' </summary>
  Private Sub TestCalibrate(ByVal vstrLogPF As String, ByVal frmToRefresh As Form)

    Dim intIC As Integer
    Dim strMessage As String
    Dim er As Exception

    Try

      Do

        strMessage = Ty("Kalibrierung: Bitte klicken Sie auf OK und sprechen Sie ca. 10 Sekunden lang in normaler Lautstärke ins Mikrofon (zählen Sie z.B. von 1 bis 15).§08006§")
        strMessage = strMessage & vbCrLf & vbCrLf & _
                     Ty("(Dass die Testlaufzeit dabei stehenbleibt, ist normal).§08007§")
        MsgBoxNormal(strMessage, _
                     MsgBoxStyle.OkOnly, _
                     Ty("4. Spracherkenner kalibrieren§08008§") _
        )

        If frmToRefresh IsNot Nothing Then frmToRefresh.Refresh()

        TestWriteLine(vstrLogPF, Ty("REC-Mauszeiger setzen§§§§"))
        gfrmFrame.MousePointerRecording()

        TestWriteLine(vstrLogPF, Ty("Kalibrieren§§§§"))
        intIC = LS_Calibrate()
        TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(intIC)))

        MousePointerDefault()

        If intIC >= 10 And intIC <= 1000 Then
          'Calibrate OK
          TestWriteLine(vstrLogPF, Ty("Kalibrierung erfolgreich§§§§"))
          Exit Sub
        Else
          If MsgBoxWithProgramTitle(Ty("Kalibrierung fehlgeschlagen. Möchten Sie noch einmal versuchen, den Spracherkenner zu kalibrieren?§08009§"), _
                                    MsgBoxStyle.YesNoCancel) <> MsgBoxResult.Yes Then
            TestWriteLine(vstrLogPF, Ty("Kalibrierung fehlgeschlagen; kein neuer Versuch§§§§"))
            Exit Sub
          End If
          TestWriteLine(vstrLogPF, Ty("Kalibrierung fehlgeschlagen; neuer Versuch§§§§"))
        End If

      Loop

    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

  End Sub

  ''' <summary>
  ''' Net change, then live recognition, then a listing of the user's recogniser folder, a check of
  ''' tmp.wav there and a dump of all word and phoneme results. Net texts must not contain spaces;
  ''' UnexpectedCase is called if they do.
  ''' </summary>
  Private Sub TestNetChangeAndRecognize( _
                        ByVal vstrLogPF As String, _
                        ByVal veintHapiLang As menuLang, _
                        ByVal vstrText As String, _
                        ByVal veintNetType As menuNetType, _
                        ByVal vstrNetText As String, _
                        ByVal vstrNetPhon As String, _
                        ByVal vUser As clsUser, _
                        ByVal frmToRefresh As Form
  )

    Dim stbTestReport As System.Text.StringBuilder

    If InStr(vstrNetText, " ") > 0 Then
      UnexpectedCase("")
    End If

    TestNetChange(vstrLogPF, mstrHAPI_LANG(CInt(veintHapiLang)), veintNetType, vstrNetText, vstrNetPhon)

    TestRecognize(vstrLogPF, mstrHAPI_LANG(CInt(veintHapiLang)), vstrText, frmToRefresh)

    stbTestReport = New System.Text.StringBuilder()
    TestFolder(vUser.Path(clsFile.menuFolder.Data_Hapi), stbTestReport)

    TestWriteLine(vstrLogPF, stbTestReport.ToString(), 0, False)

    TestWavFile(vstrLogPF, PathAndFile(vUser.Path(clsFile.menuFolder.Data_Hapi), "tmp.wav"))

    TestRecognizeResult(vstrLogPF)

  End Sub

  ''' <summary>
  ''' Same steps as TestNetChangeAndRecognize, but recognition reads vstrRecHapiPF instead of the
  ''' microphone.
  ''' </summary>
  Private Sub TestNetChangeAndRecognizeFromFile(ByVal vstrLogPF As String, _
                                    ByVal veintHapiLang As menuLang, _
                                    ByVal vstrText As String, _
                                    ByVal veintNetType As menuNetType, _
                                    ByVal vstrNetText As String, _
                                    ByVal vstrNetPhon As String, _
                                    ByVal vUser As clsUser, _
                                    ByVal vstrRecHapiPF As String)

    Dim stbTestReport As System.Text.StringBuilder

    If InStr(vstrNetText, " ") > 0 Then
      UnexpectedCase("")
    End If

    TestNetChange(vstrLogPF, mstrHAPI_LANG(CInt(veintHapiLang)), veintNetType, vstrNetText, vstrNetPhon)

    TestRecognizeFromFile(vstrLogPF, mstrHAPI_LANG(CInt(veintHapiLang)), vstrText, vstrRecHapiPF)

    stbTestReport = New System.Text.StringBuilder()
    TestFolder(vUser.Path(clsFile.menuFolder.Data_Hapi), stbTestReport)

    TestWriteLine(vstrLogPF, stbTestReport.ToString(), 0, False)

    TestWavFile(vstrLogPF, PathAndFile(vUser.Path(clsFile.menuFolder.Data_Hapi), "tmp.wav"))

    TestRecognizeResult(vstrLogPF)

  End Sub

  ''' <summary>
  ''' Walks words from 0 to the count and phonemes from 0 to the count per word, the same index
  ''' ranges Record reads, logging every value.
  ''' </summary>
  Private Sub TestRecognizeResult(ByVal vstrLogPF As String)

    Dim shoIW As Int16
    Dim shoMaxIW As Int16
    Dim shoIP As Int16
    Dim intEnd As Integer
    Dim intStart As Integer
    Dim shoMaxIP As Int16
    Dim shoSc As Int16
    Dim intIP As Integer
    Dim strWo As String
    Dim strPh As String

    shoMaxIW = TestWordCount(vstrLogPF)

    For shoIW = 0 To shoMaxIW

      strWo = ""
      strWo = TestWordString(vstrLogPF, shoIW)
      shoSc = TestWordScore(vstrLogPF, shoIW)
      intStart = TestWordTimeStart(vstrLogPF, shoIW)
      intEnd = TestWordTimeEnd(vstrLogPF, shoIW)
      shoMaxIP = TestPhonCount(vstrLogPF, shoIW)

      For shoIP = 0 To shoMaxIP
        strPh = ""
        strPh = TestPhonString(vstrLogPF, shoIW, shoIP)
        shoSc = TestPhonScore(vstrLogPF, shoIW, shoIP)
        intIP = TestPhonTimeStart(vstrLogPF, shoIW, shoIP)
        intIP = TestPhonTimeEnd(vstrLogPF, shoIW, shoIP)
      Next shoIP

    Next shoIW

    TestWriteLine(vstrLogPF, "", 0, False)

  End Sub

  ''' <summary>
  ''' Uses a fixed garbage value of -32 with interval 0 to 100 and threshold 0.
  ''' </summary>
  Private Sub TestNetChange( _
                        ByVal vstrLogPF As String, _
                        ByVal vstrLang As String, _
                        ByVal veintNetType As menuNetType, _
                        ByVal vstrNetText As String, _
                        ByVal vstrNetPhon As String)

    Dim intErr As Integer
    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Netzwerkwechsel: Sprache '~1', Typ ~2, Text '~3', Lautschrift '~4', Garbage ~5§§§§"), vstrLang, CultStr(CInt(veintNetType), True), vstrNetText, vstrNetPhon, CultStr(-32, True)))

    Try
      intErr = LS_Net_Change(vstrLang, CInt(veintNetType), vstrNetText, vstrNetPhon, -32, 0, 100, 0)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(intErr)))
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

  End Sub

  ''' <summary>
  ''' A prompt precedes the blocking recognition. Null characters are removed from the result, and
  ''' "" is returned on an exception.
  ''' </summary>
  Private Function TestRecognize(ByVal vstrLogPF As String, ByVal vstrLang As String, ByVal vstrText As String, ByVal frmToRefresh As Form) As String

    Dim er As Exception
    Dim strResult As String
    Dim objResult As Object
    Dim strMessage As String

    strMessage = Tx(Ty("Bitte klicken Sie auf OK und sprechen Sie dann das Wort '~1' ins Mikrofon.§08010§"), vstrText)
    strMessage = strMessage & vbCrLf & vbCrLf & _
                 Ty("(Dass die Testlaufzeit dabei stehenbleibt, ist normal).§08011§")
    MsgBoxNormal(strMessage, _
                 MsgBoxStyle.OkOnly, _
                 Ty("5. Spracherkennung durchführen§08012§") _
    )

    If frmToRefresh IsNot Nothing Then frmToRefresh.Refresh()

    TestWriteLine(vstrLogPF, Tx(Ty("Erkennung starten, Sprache '~1'§§§§"), vstrLang))

    strResult = ""
    Try
      objResult = LS_Recognise(vstrLang)
      TestWriteLine(vstrLogPF, Ty("Erkennung beendet§§§§"))
      strResult = ObjStr(objResult, "", "")
      strResult = SReplace(strResult, vbNullChar, "", False)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), strResult))
    Catch er
      strResult = ""
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

    Return strResult

  End Function

  Private Function TestRecognizeFromFile(ByVal vstrLogPF As String, ByVal vstrLang As String, ByVal vstrText As String, ByVal vstrRecHapiPF As String) As String

    Dim er As Exception
    Dim strResult As String
    Dim siInRes As Object

    TestWriteLine(vstrLogPF, Tx(Ty("Erkennung starten, Sprache '~1', Datei '~2'§§§§"), _
                                vstrLang, _
                                FileOf(vstrRecHapiPF) _
    ))

    strResult = ""
    Try
      siInRes = LS_Recognise_From_File(vstrLang, vstrRecHapiPF)
      TestWriteLine(vstrLogPF, Ty("Erkennung beendet§§§§"))
      strResult = ObjStr(siInRes, "", "")
      strResult = SReplace(strResult, vbNullChar, "", False)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), strResult))
    Catch er
      strResult = ""
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
    End Try

    Return strResult

  End Function

  ''' <summary>
  ''' Returns -1 on an exception, so the caller's loop from 0 to -1 runs zero times.
  ''' </summary>
  Private Function TestWordCount(ByVal vstrLogPF As String) As Int16

    Dim er As Exception

    TestWriteLine(vstrLogPF, Ty("Wortzahl abfragen§§§§"))
    Try
      TestWordCount = LS_Word_Count()
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(TestWordCount)))
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message))
      TestWordCount = -1
    End Try

  End Function

  Private Function TestWordString(ByVal vstrLogPF As String, ByVal vshoIWord As Int16) As String

    Dim er As Exception
    Dim objResult As Object

    TestWriteLine(vstrLogPF, Tx(Ty("- Wort ~1: Text abfragen§§§§"), CultStr(vshoIWord, True)))
    TestWordString = ""
    Try
      objResult = LS_Word_String(vshoIWord)
      TestWriteLine(vstrLogPF, Ty("Abfrage beendet§§§§"), 2)
      TestWordString = ObjStr(objResult, "", "")
      TestWordString = SReplace(TestWordString, vbNullChar, "", False)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: '~1'§§§§"), TestWordString), 2)
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 2)
      TestWordString = ""
    End Try

  End Function

  ''' <summary>
  ''' The score is logged with a percent sign, indented 2 under its word; -1 marks an exception.
  ''' </summary>
  Private Function TestWordScore(ByVal vstrLogPF As String, ByVal vshoIWord As Int16) As Int16

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1: Bewertung abfragen§§§§"), CultStr(vshoIWord, True)), 2)
    Try
      TestWordScore = LS_Word_Score(vshoIWord)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1%§§§§"), CultStr(TestWordScore, True)), 2)
    Catch er
      TestWordScore = -1
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 2)
    End Try

  End Function

  ''' <summary>
  ''' Times are logged in milliseconds; -1 marks an exception.
  ''' </summary>
  Private Function TestWordTimeStart(ByVal vstrLogPF As String, ByVal vshoIWord As Int16) As Integer

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1: Anfang abfragen§§§§"), CultStr(vshoIWord, True)), 2)
    Try
      TestWordTimeStart = LS_Word_Time_Start(vshoIWord)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1 ms§§§§"), CultStr(TestWordTimeStart, True)), 2)
    Catch er
      TestWordTimeStart = -1
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 2)
    End Try

  End Function

  Private Function TestWordTimeEnd(ByVal vstrLogPF As String, ByVal vshoIWord As Int16) As Integer

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1: Ende abfragen§§§§"), CultStr(vshoIWord, True)), 2)
    Try
      TestWordTimeEnd = LS_Word_Time_End(vshoIWord)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1 ms§§§§"), CultStr(TestWordTimeEnd, True)), 2)
    Catch er
      TestWordTimeEnd = -1
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 2)
    End Try

  End Function

  ''' <summary>
  ''' -1 on an exception makes the phoneme loop in TestRecognizeResult run zero times.
  ''' </summary>
  Private Function TestPhonCount(ByVal vstrLogPF As String, ByVal vshoIWord As Int16) As Int16

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1: Phonemzahl abfragen§§§§"), CultStr(vshoIWord, True)), 2)
    Try
      TestPhonCount = LS_Phone_Count(vshoIWord)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1§§§§"), CultStr(TestPhonCount)), 2)
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 2)
      TestPhonCount = -1
    End Try

  End Function

  ''' <summary>
  ''' Indented 4 so that phoneme lines nest under word lines, which use 2.
  ''' </summary>
  Private Function TestPhonString(ByVal vstrLogPF As String, ByVal vshoIWord As Int16, ByVal vshoIPhon As Int16) As String

    Dim er As Exception
    Dim objResult As Object

    TestWriteLine(vstrLogPF, Tx(Ty("- Wort ~1, Phonem ~2: Phonem abfragen§§§§"), CultStr(vshoIWord, True), CultStr(vshoIPhon, True)), 2)
    TestPhonString = ""
    Try
      objResult = LS_Phone_String(vshoIWord, vshoIPhon)
      TestWriteLine(vstrLogPF, Ty("Abfrage beendet§§§§"), 4)
      TestPhonString = ObjStr(objResult, "", "")
      TestPhonString = SReplace(TestPhonString, vbNullChar, "", False)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: '~1'§§§§"), TestPhonString), 4)
    Catch er
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 4)
      TestPhonString = ""
    End Try

  End Function

  Private Function TestPhonScore(ByVal vstrLogPF As String, ByVal vshoIWord As Int16, ByVal vshoIPhon As Int16) As Int16

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1, Phonem ~2: Bewertung abfragen§§§§"), CultStr(vshoIWord, True), CultStr(vshoIPhon, True)), 4)
    Try
      TestPhonScore = LS_Phone_Score(vshoIWord, vshoIPhon)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1%§§§§"), CultStr(TestPhonScore, True)), 4)
    Catch er
      TestPhonScore = -1
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 4)
    End Try

  End Function

  Private Function TestPhonTimeStart(ByVal vstrLogPF As String, ByVal vshoIWord As Int16, ByVal vshoIPhon As Int16) As Integer

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1, Phonem ~2: Anfang abfragen§§§§"), CultStr(vshoIWord, True), CultStr(vshoIPhon, True)), 4)
    Try
      TestPhonTimeStart = LS_Phone_Time_Start(vshoIWord, vshoIPhon)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1 ms§§§§"), CultStr(TestPhonTimeStart, True)), 4)
    Catch er
      TestPhonTimeStart = -1
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 4)
    End Try

  End Function

  Private Function TestPhonTimeEnd(ByVal vstrLogPF As String, ByVal vshoIWord As Int16, ByVal vshoIPhon As Int16) As Integer

    Dim er As Exception

    TestWriteLine(vstrLogPF, Tx(Ty("Wort ~1, Phonem ~2: Ende abfragen§§§§"), CultStr(vshoIWord, True), CultStr(vshoIPhon, True)), 4)
    Try
      TestPhonTimeEnd = LS_Phone_Time_End(vshoIWord, vshoIPhon)
      TestWriteLine(vstrLogPF, Tx(Ty("Ergebnis: ~1 ms§§§§"), CultStr(TestPhonTimeEnd, True)), 4)
    Catch er
      TestPhonTimeEnd = -1
      TestWriteLine(vstrLogPF, Tx(Ty("Fehler: ~1§§§§"), er.Message), 4)
    End Try

  End Function

  ''' <summary>
  ''' Opens the log in append mode with no sharing for every line, so another open handle on the
  ''' file makes this throw. It writes an optional timestamp with milliseconds, then an indent of
  ''' vintOffset spaces, then the text, all as UTF-8.
  ''' </summary>
  Private Sub TestWriteLine( _
                        ByVal vstrLogPF As String, _
                        ByVal vstrLine As String, _
                        Optional ByVal vintOffset As Integer = 0, _
                        Optional ByVal vblnDateTime As Boolean = True)

    Dim dtmNow As Date
    Dim fs As IO.FileStream
    Dim sw As IO.StreamWriter

    fs = New IO.FileStream(vstrLogPF, IO.FileMode.Append, IO.FileAccess.Write, IO.FileShare.None)
    sw = New IO.StreamWriter(fs, System.Text.Encoding.UTF8)

    If vblnDateTime Then
      dtmNow = Now
      sw.Write(ReverseDate(dtmNow, True, False, False) & "." & DataStrDigits(dtmNow.Millisecond, 3, True) & ": ")
    End If

    If vintOffset > 0 Then
      sw.Write(New String(" "c, vintOffset))
    End If

    sw.WriteLine(vstrLine)

    SecureClose(sw, fs)

  End Sub

  ''' <summary>
  ''' Records 3 seconds of background sound and returns its peak amplitude divided by the maximum
  ''' possible amplitude, cut to three decimals with a floor of 0.001; above 0.1 the clsWavFile
  ''' noise estimate is used instead. Example: a peak of 1638 with a maximum of 32767 gives 0.049.
  ''' The recording repeats while the result is above 0.2, and a header that fails to load leaves 0,
  ''' which ends the loop.
  ''' </summary>
  Private Function TestRecordNoise( _
                           ByVal vstrLogPF As String, _
                           ByVal vUser As clsUser, _
                           ByVal vOptionsOpt As clsOptionsOpt, _
                           ByVal frmToRefresh As Form
  ) As Double

    Dim strNoisePF As String
    Dim MWavRec As clsWavRecording
    Dim WavFil As clsWavFile
    Dim strMessage As String

    strNoisePF = vUser.RecNoisePathFile()

    Do

      If FileExists(strNoisePF) Then SecureKill(strNoisePF)

      strMessage = Tx(Ty("Bitte klicken Sie auf OK und warten Sie ~1 Sekunden lang.§08013§"), CultStr(3.0))
      strMessage = strMessage & " " & _
                   Ty("Sprechen Sie in dieser Zeit bitte *nicht* ins Mikrofon, damit die Lautstärke der normalen Hintergrundgeräusche gemessen werden kann.§08014§")
      MsgBoxNormal(strMessage, _
                   MsgBoxStyle.OkOnly, _
                   Ty("1. Rauschpegel messen§08015§") _
      )

      If frmToRefresh IsNot Nothing Then frmToRefresh.Refresh()

      MousePointerHourglass()

      TestWriteLine(vstrLogPF, Ty("Rauschpegelmessung starten§§§§"))

      MWavRec = New clsWavRecording(strNoisePF, clsWavRecording.menuTimerAction.None, clsWavRecording.menuAutoStopAction.None, clsWavRecording.menuOverflowAction.None)
      MWavRec.StartRecordingInTraining(vOptionsOpt, 3.0, False)

      ' The recording runs in the background; DoEvents keeps the UI responsive until its status
      ' leaves Recording.
      Do While MWavRec.Status = clsWavRecording.menuStatus.Recording
        DoEvents(genuDoEventsReason.BackgroundTask)
      Loop

      MousePointerDefault()

      TestWriteLine(vstrLogPF, Tx(Ty("Rauschpegelmessung beendet, Länge = ~1 Sek.§§§§"), CultStr(MWavRec.RecordedSeconds, 3, True)))

      MWavRec.Dispose()

      WavFil = New clsWavFile(strNoisePF, False, True)
      If WavFil.mblnHeaderLoaded Then
        TestRecordNoise = CDbl(WavFil.MaxAmp(True)) / CDbl(WavFil.MaxPossibleAmp)
        TestRecordNoise = MaxDbl(Int(TestRecordNoise * 1000) / 1000, 0.001)
        If TestRecordNoise > 0.1 Then
          TestRecordNoise = WavFil.Noise(0.3)
        End If
      End If
      WavFil.Dispose(True)

      If TestRecordNoise <= 0.2 Then Exit Do

      TestWriteLine(vstrLogPF, Ty("Rauschpegelmessung muss wiederholt werden§§§§"))
      MsgBoxWithProgramTitle(Ty("Versuch fehlgeschlagen: Aufnahme zu laut. Bitte beachten Sie, dass während der Messung des Rauschpegels nur normale Hintergrundgeräusche aufgenommen werden dürfen.§08016§"), MsgBoxStyle.OkOnly)

    Loop

    TestWavFile(vstrLogPF, strNoisePF)

  End Function

  ''' <summary>
  ''' Logs the file info and, when the header loads, the wav description; a missing file logs only
  ''' the info line.
  ''' </summary>
  Private Sub TestWavFile( _
                      ByVal vstrLogPF As String, _
                      ByVal vstrWavPF As String)

    TestWriteLine(vstrLogPF, TestFileInfo(vstrWavPF, False), 0, True)

    If FileExists(vstrWavPF) Then
      Dim WavFil As New clsWavFile(vstrWavPF, False, True)
      If WavFil.mblnHeaderLoaded Then
        TestWriteLine(vstrLogPF, FileOf(vstrWavPF) & ": " & WavFil.InfoText(), 0, True)
      Else
        TestWriteLine(vstrLogPF, FileOf(vstrWavPF) & ": " & Ty("Kein Header§§§§"), 0, True)
      End If
      WavFil.Dispose(True)
    End If

  End Sub

  ''' <summary>
  ''' Records at 44100 Hz through a noise gate set to twice the measured noise, at least 0.002, with
  ''' 300 passed alongside it. Example: noise 0.0005 gives 0.002, and noise 0.01 gives 0.02. The raw
  ''' file is then converted to the recogniser format at the user's recording path, and that path is
  ''' returned.
  ''' </summary>
  Private Function TestWavRecord(ByVal vstrLogPF As String, _
                                 ByVal vUser As clsUser, _
                                 ByVal vOptionsOpt As clsOptionsOpt, _
                                 ByVal vsngNoise As Single, _
                                 ByVal vstrText As String, _
                                 ByVal frmToRefresh As Form) As String

    'Sprachaufnahme für den HAPI-Test

    Dim MWavNoiseGate As clsWavNoiseGate
    Dim test As clsWavCutOpt
    Dim MWavRec As clsWavRecording
    Dim sngNoise As Single
    Dim strWavPF As String
    Dim strRecHapiPF As String
    Dim strMessage As String

    strWavPF = vUser.RecRawPathFile()

    If FileExists(strWavPF) Then
      SecureKill(strWavPF)
    End If

    strMessage = Tx(Ty("Bitte klicken Sie auf OK und sprechen Sie das Wort '~1' ins Mikrofon.§08017§"), vstrText)
    MsgBoxNormal(strMessage, _
                 MsgBoxStyle.OkOnly, _
                 Ty("2. Sprachaufnahme durchführen§08018§") _
    )

    If frmToRefresh IsNot Nothing Then frmToRefresh.Refresh()

    MWavNoiseGate = Nothing

    TestWriteLine(vstrLogPF, Tx(Ty("Noise Gate erstellen, Rauschpegel = ~1§§§§"), CultStr(vsngNoise, 6, True)))
    test = New clsWavCutOpt()
    MWavNoiseGate = New clsWavNoiseGate()

    sngNoise = MaxSng(vsngNoise * 2.0F, 0.002F)

    test.SetPrefsNoiseGate(sngNoise, 300)
    MWavNoiseGate.GetFromOpt(test, 44100, mshoRECFILE_BITS_PER_SAMPLE)
    MWavRec = New clsWavRecording(strWavPF, MWavNoiseGate, 44100, mshoRECFILE_BITS_PER_SAMPLE, 1, _
                                  clsWavRecording.menuTimerAction.None, clsWavRecording.menuAutoStopAction.None, clsWavRecording.menuOverflowAction.None _
    )

    TestWriteLine(vstrLogPF, Tx(Ty("Sprachaufnahme starten, Text = '~1'§§§§"), vstrText))

    MWavRec.StartRecordingInTraining(vOptionsOpt, 10.0, False)

    Do While MWavRec.Status = clsWavRecording.menuStatus.Recording
      DoEvents(genuDoEventsReason.BackgroundTask)
    Loop

    TestWriteLine(vstrLogPF, Tx(Ty("Sprachaufnahme beendet, Länge = ~1 Sek.§§§§"), CultStr(MWavRec.RecordedSeconds, 3, True)))

    MWavRec.Dispose()

    TestWavFile(vstrLogPF, strWavPF)

    strRecHapiPF = vUser.RecHapiPathFile()

    TestCreateHapiWavFile(vstrLogPF, strWavPF, strRecHapiPF)

    Return vUser.RecHapiPathFile()

  End Function

  ''' <summary>
  ''' Deletes the destination, then saves a copy converted to 16 kHz, 16-bit mono only if the source
  ''' has a header and at least one sample. Otherwise no destination file exists afterwards, which
  ''' the closing TestWavFile logs.
  ''' </summary>
  Private Sub TestCreateHapiWavFile(ByVal vstrLogPF As String, ByVal vstrSourcePF As String, ByVal vstrDestPF As String)

    Dim WavNorm As clsWavFile

    TestWriteLine(vstrLogPF, Tx(Ty("Datei '~1' erstellen§§§§"), FileOf(vstrDestPF)))

    If FileExists(vstrDestPF) Then SecureKill(vstrDestPF)

    WavNorm = New clsWavFile(vstrSourcePF, False, True)
    If WavNorm.mblnHeaderLoaded And WavNorm.mintNSample > 0 Then
      WavNorm.ConvertFormat(mintRECFILE_SAMPLES_PER_SEC, mshoRECFILE_BITS_PER_SAMPLE, mblnRECFILE_STEREO)
      WavNorm.Save(vstrDestPF, Nothing, True)
    End If
    WavNorm.Dispose(True)

    TestWavFile(vstrLogPF, vstrDestPF)

  End Sub

  ''' <summary>
  ''' Converts a wav file to the recogniser format and returns the source's sample count. With 0
  ''' samples nothing is saved, so callers can test the return value.
  ''' </summary>
  Friend Shared Function ConvertWavFormat(ByVal vstrSourcePF As String, ByVal vstrDestPF As String, _
                                          Optional ByVal vsngAddNoise As Single = 0.0F) As Integer

    'Rückgabe: Anzahl Samples

    Dim WavFil As clsWavFile

    WavFil = New clsWavFile(vstrSourcePF, False, True)
    ConvertWavFormat = WavFil.mintNSample
    If ConvertWavFormat > 0 Then
      WavFil.ConvertFormat(mintRECFILE_SAMPLES_PER_SEC, mshoRECFILE_BITS_PER_SAMPLE, mblnRECFILE_STEREO)
      WavFil.Save(vstrDestPF, Nothing, True)
    End If
    WavFil.Dispose(True)

  End Function

  ''' <summary>
  ''' Inverse of HAPILangOfName for real languages; None gives "".
  ''' </summary>
  Friend Shared Function HAPILangName(ByVal veintLang As menuLang) As String

    If veintLang = menuLang.None Then Return ""
    Return mstrHAPI_LANG(veintLang)

  End Function

End Class
