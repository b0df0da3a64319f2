Option Strict On
Imports System.IO

''' <summary>
''' Templates occupy indexes 1 To mintNTemplate, and slot 0 is never filled. mintMTemplate is the
''' array's upper bound and may exceed the count after Clear or Remove. List item i - 1 stands for
''' mTemplate(i); Remove, MoveUp, MoveDown and GetFromFrmTemplate rely on that pairing.
''' </summary>
Friend Class clsTemplates
  ' --- Keyboard Layout Templates
  'Struktur: clsTemplates
  '    clsTemplate  1..mintNTemp
  '    mintNTemp = Number of Templates

  'Rem Die Schablonen für die Tastatur
  'Rem Zeichensätze
  'Rem Sprachen
  Friend mTemplate() As clsTemplate
  Friend mintNTemplate As Integer   'Number of Templates
  Private mintMTemplate As Integer
  '========================
  Friend Sub New()
    mintMTemplate = -1
    RedimTemplate(1)
  End Sub
  ''' <summary>
  ''' Only the count is reset. The array keeps its size and references, which later loads and AddNew
  ''' reuse.
  ''' </summary>
  Friend Sub Clear()
    mintNTemplate = 0
  End Sub
  ''' <summary>
  ''' Input calls must follow the order version, time stamp and count, then clsTemplate.LoadVT2's
  ''' order for each template. Returns -1 for a missing file or a read error, and 0 on success.
  ''' </summary>
  Friend Function LoadVT2(ByVal vstrPathFile As String) As Integer
    '--- Overview
    '   vintVersion As genuVersion
    '--- Result
    'Return=0: success or no Templates, file does not exist
    '------------------------------------------------------------------------------------------
    Const cstrTRACE As String = "Load"
    Dim lintAlias As Integer
    Dim lintVersion As Integer
    Dim lintTimeStamp As Integer
    Dim lintI As Integer
    Dim lstrFilterClause As String = ""
    '------------------------------------------------------------------------------------------
    If FileExists(vstrPathFile) = False Then
      Clear()
      Return -1 'No file, no Templates
    End If
    Try
      lintAlias = FreeFile()
      ' OpenShare.LockWrite lets other processes read the file while it is open but not write to
      ' it.
      FileOpen(lintAlias, vstrPathFile, OpenMode.Input, OpenAccess.Default, OpenShare.LockWrite)
      'Header
      Input(lintAlias, lintVersion)
      Input(lintAlias, lintTimeStamp)
      Input(lintAlias, mintNTemplate)
      If mintNTemplate > mintMTemplate Then
        mintMTemplate = mintNTemplate
        ReDim mTemplate(0 To mintMTemplate)
      End If
      'Templates
      If mintNTemplate > 0 Then
        For lintI = 1 To mintNTemplate
          mTemplate(lintI) = New clsTemplate(lintAlias)
        Next lintI
      End If
      Return 0
    Catch ex As Exception
      ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
      Return -1
    Finally
      FileClose(lintAlias)
    End Try
    '========================
  End Function
  Friend Sub Save(ByVal vInstallInfo As clsInstallInfo, ByVal veintLocation As clsFile.menuLocation, Optional ByVal vUser As clsUser = Nothing)
    '--- Overview
    'Save only non-faulty data
    '------------------------------------------------------------------------------------------
    Dim lFile As clsFile
    lFile = vInstallInfo.File(veintLocation, clsFile.menuType.Templates, vUser, True)
    Save(lFile.PathFile)
    '========================
  End Sub
  ''' <summary>
  ''' Writes three header lines (read back as version, time stamp and count), then seven lines per
  ''' template. Two templates give 3 + 14 = 17 lines. Load reads the same order, so any change here
  ''' must be mirrored there.
  ''' </summary>
  Friend Sub Save(ByVal vstrPathFile As String)
    '--- Purpose
    'Save passed Define into passed File
    '--- Variables
    '  vstrPathFile As String         'Path and File in which Define is saved
    '--- Result
    'Header
    'Templates, clsTemplate Savewise.Lesson1
    '------------------------------------------------------------------------------------------
    Dim lstrmFile As FileStream = Nothing
    Dim lstrmPrimaryVokabulary As StreamWriter = Nothing
    Dim lintI As Integer
    '------------------------------------------------------------------------------------------
    Try
      CreateDirTree(vstrPathFile, True)
      ' FileMode.Create replaces an existing file, so its old content is gone even if writing
      ' fails later.
      lstrmFile = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
      lstrmPrimaryVokabulary = New StreamWriter(lstrmFile, gencIO)

      'Write ToHeader
      lstrmPrimaryVokabulary.WriteLine(DataStr(30000))
      lstrmPrimaryVokabulary.WriteLine(DataStr(40050))
      lstrmPrimaryVokabulary.WriteLine(DataStr(mintNTemplate))

      'Write Templates
      If mintNTemplate > 0 Then
        For lintI = 1 To mintNTemplate
          mTemplate(lintI).Save(lstrmPrimaryVokabulary)
        Next lintI
      End If

    Catch ex As Exception
      ErrorMsg(genuErrorLevel.High, ex, vstrPathFile, "")
    Finally
      SecureClose(lstrmPrimaryVokabulary, lstrmFile)
    End Try
    '========================
  End Sub
  Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean, Optional ByVal vUser As clsUser = Nothing)
    '--- Overview
    'Wrapper for Load
    '  vInstallInfo As clsInstallInfo
    '  vblnSetPrefsIfNotFound As Boolean
    '--- Result
    '  Template defined by clsInstallInfo
    '------------------------------------------------------------------------------------------
    Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, vInstallInfo.File(clsFile.menuType.Templates, vUser))
    '========================
  End Sub
  Friend Function Load(ByVal veintVersion As genuVersion, ByVal vblnSetPrefsIfNotFound As Boolean, ByVal vFile As clsFile) As Integer
    '--- Overview
    'Read clsTemplates from Disk
    '--- Variables
    '  vintVersion As genuVersion
    '--- Result
    'Return=0: success
    '------------------------------------------------------------------------------------------
    Const cstrTRACE As String = "Load"
    Dim lintI As Integer
    Dim lintRC As Integer = -1
    ' Only formats after V2 are read; V1 and V2 report through UnexpectedCase and return -1.
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase("")
        Return lintRC
      Case Else
        Dim lstrmFile As FileStream = Nothing
        Dim lstrmPrimaryVokabulary As StreamReader = Nothing
        Dim lintVersion As Integer
        Dim lintTimeStamp As Integer
        '--- No File: File does not exist
        If vFile.Found = False Then
          ' Both paths for a missing file return -1.
          If vblnSetPrefsIfNotFound Then
            SetPrefs()  'Minimum Configuration
          Else
            Clear()
          End If
          Return lintRC 'No file, no Templates
        End If
        Try
          lstrmFile = New FileStream(vFile.PathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
          lstrmPrimaryVokabulary = New StreamReader(lstrmFile, gencIO)
          lintVersion = DataInt(lstrmPrimaryVokabulary.ReadLine(), 0)
          lintTimeStamp = DataInt(lstrmPrimaryVokabulary.ReadLine(), 0)
          ' Return still runs the Finally block, so both streams are closed.
          If lintVersion > 40050 Then
            VersionError(vFile.PathFile, lintVersion) : Return lintRC
          End If

          ' The array is rebuilt without Preserve only when it is too small. Every slot 1 To
          ' mintNTemplate is refilled below.
          mintNTemplate = DataInt(lstrmPrimaryVokabulary.ReadLine(), 0)
          If mintNTemplate > mintMTemplate Then
            mintMTemplate = mintNTemplate
            ReDim mTemplate(0 To mintMTemplate)
          End If

          'Templates
          If mintNTemplate > 0 Then
            For lintI = 1 To mintNTemplate
              mTemplate(lintI) = New clsTemplate(veintVersion, lstrmPrimaryVokabulary)
            Next lintI
          End If
          lintRC = 0
        Catch ex As Exception
          ErrorMsg(genuErrorLevel.High, ex, vFile.PathFile, "")
        Finally
          SecureClose(lstrmPrimaryVokabulary, lstrmFile)
        End Try
        Return lintRC
    End Select
    '========================
  End Function
  ''' <summary>
  ''' The list is lower-cased once here. Each template then looks for its lower-cased name enclosed
  ''' in ChrW(129), so names that differ only in case are active or inactive together.
  ''' </summary>
  Friend Sub Activate(ByVal vstrUseTemplates As String)
    Dim lintI As Integer
    If mintNTemplate = 0 Then Exit Sub
    vstrUseTemplates = LCase(vstrUseTemplates)
    For lintI = 1 To mintNTemplate
      mTemplate(lintI).Activate(vstrUseTemplates)
    Next lintI
    '========================
  End Sub
  ''' <summary>
  ''' Appends at the end, so the new template is number mintNTemplate and its list item is the last
  ''' one. A positive vintCopyFrom copies that template, active flag included, under the new name.
  ''' Otherwise a blank template starts inactive, so it is listed in parentheses. The returned item
  ''' index is selected.
  ''' </summary>
  Friend Sub AddNew(ByVal vintCopyFrom As Integer,
                    ByVal lst As ListBox)
    '--- Result:
    'Change lstTemplates (Kopieren, Neu, Löschen)
    'If Ja: Alle Werte auf Standardvorgabe
    'Benenung der Templates
    '------------------------------------------------------------------------------------------
    mintNTemplate = mintNTemplate + 1
    If mintNTemplate > mintMTemplate Then RedimTemplate(mintNTemplate)
    If (vintCopyFrom > 0) Then
      mTemplate(mintNTemplate) = New clsTemplate(mTemplate(vintCopyFrom))
      mTemplate(mintNTemplate).mstrName = Ty("Neue Tastaturschablone§§§§")
    Else
      mTemplate(mintNTemplate) = New clsTemplate(Ty("Neue Tastaturschablone§§§§"), True, True, "", 0, "")
    End If
    Dim lintI As Integer
    lintI = mTemplate(mintNTemplate).AddToLst(lst)
    SetLst(lst, lintI)
    '========================
  End Sub
  Friend Sub LstFill(ByVal lst As ListBox)
    '--- Result:
    'Change lstTemplates (Kopieren, Neu, Löschen)
    'If Ja: Alle Werte auf Standardvorgabe
    'Benenung der Templates
    '------------------------------------------------------------------------------------------
    lst.Items.Clear()
    If mintNTemplate > 0 Then
      Dim lintI As Integer
      For lintI = 1 To mintNTemplate
        mTemplate(lintI).AddToLst(lst)
      Next lintI
      SetLst(lst, 0)
    End If
    '========================
  End Sub
  ''' <summary>
  ''' With | for ChrW(129), active templates A and B give |a|b|, and none gives |. Passing this to
  ''' Activate marks the same templates active again.
  ''' </summary>
  Friend Function ActiveTemplates() As String
    Dim lintI As Integer
    Dim lstbTemp As New Text.StringBuilder
    lstbTemp.Append(ChrW(129))
    For lintI = 1 To mintNTemplate
      If mTemplate(lintI).mblnActive Then
        lstbTemp.Append(LCase(mTemplate(lintI).mstrName) & ChrW(129))
      End If
    Next lintI
    Return lstbTemp.ToString
    '========================
  End Function
  ''' <summary>
  ''' An index outside 1 To mintNTemplate leaves rstrTempTab unchanged. The key table is returned
  ''' separately because SetToFrm does not put it on the form.
  ''' </summary>
  Friend Sub SetToFrmTemplate(ByVal vintITemp As Integer,
                              ByRef rstrTempTab As String)
    If vintITemp < 1 Or vintITemp > mintNTemplate Then Exit Sub
    mTemplate(vintITemp).SetToFrm(My.Forms.frmTemplate)
    rstrTempTab = mTemplate(vintITemp).mstrTable
    '========================
  End Sub
  Friend Sub GetFromFrmTemplate(ByVal vintITemp As Integer,
                                ByVal vstrTempTab As String)
    If vintITemp < 1 Or vintITemp > mintNTemplate Then Exit Sub
    mTemplate(vintITemp).GetFromFrm(My.Forms.frmTemplate, vstrTempTab)
    My.Forms.frmTemplate.lstTemp.Items(vintITemp - 1) = My.Forms.frmTemplate.txtName.Text
    '========================
  End Sub
  ''' <summary>
  ''' vintCurTemp is 1-based. When the last template is removed nothing shifts, and its slot simply
  ''' lies beyond the new count.
  ''' </summary>
  Friend Sub Remove(ByVal vintCurTemp As Integer,
                    ByVal lst As ListBox)
    '--- Result:
    'Change lstTemplates (Kopieren, Neu, Löschen)
    'If Ja: Alle Werte auf Standardvorgabe
    'Benenung der Templates
    '------------------------------------------------------------------------------------------
    Dim lintIX As Integer
    Dim lintI As Integer
    lintIX = vintCurTemp - 1
    lst.Items.RemoveAt(lintIX)
    If vintCurTemp < mintNTemplate Then
      'Remove Template from Array
      For lintI = vintCurTemp To mintNTemplate - 1
        mTemplate(lintI) = mTemplate(lintI + 1)
      Next lintI
      mTemplate(mintNTemplate) = Nothing
    End If
    mintNTemplate = mintNTemplate - 1
    SetLst(lst, lintIX)
    '========================
  End Sub
  ''' <summary>
  ''' Example: 3 swaps list items 1 and 2 and templates 2 and 3, then returns 2 so the caller
  ''' follows the moved template. Template 1 cannot move up.
  ''' </summary>
  Friend Sub MoveUp(ByRef rintCurTemp As Integer,
                    ByVal lst As ListBox)
    '--- Result:
    'Change lstTemplates (Kopieren, Neu, Löschen)
    'If Ja: Alle Werte auf Standardvorgabe
    'Benenung der Templates
    '------------------------------------------------------------------------------------------
    Dim lintIX As Integer
    Dim lstrTemp As String
    Dim lTemplate As clsTemplate
    lintIX = rintCurTemp - 1
    If lintIX <= 0 Then Exit Sub
    'Swap Items in Listbox
    lstrTemp = ObjStr(lst.Items(lintIX - 1), "", "")
    lst.Items(lintIX - 1) = ObjStr(lst.Items(lintIX), "", "")
    lst.Items(lintIX) = lstrTemp
    'Swap Templates
    lTemplate = mTemplate(rintCurTemp - 1)
    mTemplate(rintCurTemp - 1) = mTemplate(rintCurTemp)
    mTemplate(rintCurTemp) = lTemplate
    'Bewegte items stay selected
    rintCurTemp = rintCurTemp - 1
    SetLst(lst, rintCurTemp - 1)
    '========================
  End Sub
  ''' <summary>
  ''' Example: 2 swaps templates 2 and 3 and returns 3. The end test counts list items, so it relies
  ''' on one item per template.
  ''' </summary>
  Friend Sub MoveDown(ByRef rintCurTemp As Integer,
                      ByVal lst As ListBox)
    '--- Result:
    'Change lstTemplates (Kopieren, Neu, Löschen)
    'If Ja: Alle Werte auf Standardvorgabe
    'Benenung der Templates
    '------------------------------------------------------------------------------------------
    Dim lintIX As Integer
    Dim lstrTemp As String
    Dim lTemplate As clsTemplate
    lintIX = rintCurTemp - 1
    If lintIX + 1 >= lst.Items.Count Then Exit Sub
    lstrTemp = ObjStr(lst.Items(lintIX + 1), "", "")
    lst.Items(lintIX + 1) = ObjStr(lst.Items(lintIX), "", "")
    lst.Items(lintIX) = lstrTemp
    lTemplate = mTemplate(rintCurTemp + 1)
    mTemplate(rintCurTemp + 1) = mTemplate(rintCurTemp)
    mTemplate(rintCurTemp) = lTemplate
    'Bewegte items stay selected
    rintCurTemp = rintCurTemp + 1
    SetLst(lst, rintCurTemp - 1)
    '========================
  End Sub
  Friend Sub SetPrefs()
    '--- Tastaturschablonen
  End Sub
  ''' <summary>
  ''' Never shrinks; Preserve keeps existing templates when growing.
  ''' </summary>
  Private Sub RedimTemplate(ByVal vintNewDim As Integer)
    '--- Purpose.
    'Increase Size
    '------------------------------------------------------------------------------------------
    If vintNewDim > mintMTemplate Then
      mintMTemplate = vintNewDim
      ReDim Preserve mTemplate(0 To mintMTemplate)
    End If
    '========================
  End Sub
  Friend Function IsValidIndex(vintITemp As Integer) As Boolean
    'Index numbers within current number. So, when Trainitems are deleted
    'Indexes bigger than the new total number are invalid
    'Lang-, Table- and Font Template numbers are > 0 and less than the length of the arrays
    'Similar: clsColls.IsValidIndex
    '------------------------------------------------------------------------------------------
    Return vintITemp > 0 And vintITemp <= mintNTemplate
    '========================
  End Function
End Class
Friend Class clsTemplate
  ' --- Keyboard Layout Template
  'Structure of clsTemplates
  '    clsTemplate  1..mintNTemp
  '    mintNTemp = Number of Templates

  'Rem Die Schablonen für die Tastatur
  'Rem Zeichensätze
  'Rem Sprachen
  Friend mstrName As String           'Name des Templates
  Friend mblnChkFont As Boolean       'Prueft ob Font zum Template passt
  Friend mblnChkLang As Boolean       'Prueft ob Lang zum Template passt
  Friend mstrFont As String           'Namen der zulässigen Fonts, ";"-separatiert
  Friend mshoCharSet As Short         'Zulässiger Zeichensatz
  Friend mstrLang As String           'Namen der zulässigen Sprachen, ";"-separatiert
  Friend mstrLCFont As String         'wie mstrFont, aber: lowercase und mit Gleich-Separator (\..\)
  Friend mstrLCLang As String         'wie mblnChkLang, aber: lowercase und mit Gleich-Separator (\..\)
  Friend mblnActive As Boolean        'ist das Template zur Zeit aktiv und kann somit im lstLang oder lstFont ausgewählt werden
  Friend mstrTable As String          'Tastaturbelegung
  '========================
  Friend Sub New(ByVal vstrName As String,
                 ByVal vblnChkFont As Boolean,
                 ByVal vblnChkLang As Boolean,
                 ByVal vstrFont As String,
                 ByVal vshoCharSet As Short,
                 ByVal vstrLang As String)
    mstrName = vstrName           'Name des Templates  
    mblnChkFont = vblnChkFont      'Prueft ob Font zum Template passt 
    mblnChkLang = vblnChkLang      'Prueft ob Lang zum Template passt 
    mstrFont = vstrFont           'Namen der zulässigen Fonts, ";"-separatiert 
    mshoCharSet = vshoCharSet        'Zulässiger Zeichensatz
    mstrLang = vstrLang           'Namen der zulässigen Sprachen, ";"-separatiert     
    ' A new template starts with a key table of 255 spaces.
    mstrTable = New String(" "c, 255)         'Tastaturbelegung  
  End Sub
  Friend Sub New(ByVal vSource As clsTemplate)
    CopyFrom(vSource)
  End Sub
  Friend Sub New(ByVal vintNFile As Integer)
    LoadVT2(vintNFile)
  End Sub
  Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As StreamReader)
    Load(veintVersion, srd)
  End Sub
  ''' <summary>
  ''' Also copies the active flag and the lower-cased lists, so a copy matches its source without
  ''' calling Activate.
  ''' </summary>
  Friend Sub CopyFrom(ByVal vSource As clsTemplate)
    mstrName = vSource.mstrName           'Name des Templates  
    mblnChkFont = vSource.mblnChkFont      'Prueft ob Font zum Template passt 
    mblnChkLang = vSource.mblnChkLang      'Prueft ob Lang zum Template passt 
    mstrFont = vSource.mstrFont           'Namen der zulässigen Fonts, ";"-separatiert 
    mshoCharSet = vSource.mshoCharSet        'Zulässiger Zeichensatz
    mstrLang = vSource.mstrLang           'Namen der zulässigen Sprachen, ";"-separatiert    
    mstrLCFont = vSource.mstrLCFont         'wie mstrFont, aber: lowercase und mit Gleich-Separator (\..\)
    mstrLCLang = vSource.mstrLCLang
    mblnActive = vSource.mblnActive
    mstrTable = vSource.mstrTable
  End Sub
  Friend Sub LoadVT2(ByVal vintNFile As Integer)
    Dim lstrTemp As String = ""
    Dim lshoTemp As Short
    Input(vintNFile, lstrTemp)
    mstrName = IOTextVT2Restore(lstrTemp)         'Name des Templates  
    Input(vintNFile, lshoTemp)
    mblnChkFont = BlnOfShoVT2(lshoTemp)      'Prueft ob Font zum Template passt 
    Input(vintNFile, lshoTemp)
    mblnChkLang = BlnOfShoVT2(lshoTemp)      'Prueft ob Lang zum Template passt 
    Input(vintNFile, lstrTemp)      'u $ .., ..
    mstrFont = IOTextVT2Restore(lstrTemp)           'Namen der zulässigen Fonts, ";"-separatiert 
    Input(vintNFile, mshoCharSet)        'Zulässiger Zeichensatz
    Input(vintNFile, lstrTemp)
    mstrLang = IOTextVT2Restore(lstrTemp)           'Namen der zulässigen Sprachen, ";"-separatiert    
    Input(vintNFile, lstrTemp)      'u $ 0 1 2 3 4 5, ...
    'vT2: lstrTable
    mstrTable = ChrWOfAscO(IOTextVT2Restore(lstrTemp))         'Tastaturbelegung  
  End Sub
  ''' <summary>
  ''' mblnActive, mstrLCFont and mstrLCLang are not written. After loading they keep their defaults
  ''' until Activate runs.
  ''' </summary>
  Friend Sub Save(ByVal swr As StreamWriter)
    'PrimaryVokabulary
    swr.WriteLine(IOText(mstrName))         'Name des Templates  
    swr.WriteLine(DataStr(mblnChkFont))      'Prueft ob Font zum Template passt 
    swr.WriteLine(DataStr(mblnChkLang))      'Prueft ob Lang zum Template passt 
    swr.WriteLine(IOText(mstrFont))         'Namen der zulässigen Fonts, ";"-separatiert 
    swr.WriteLine(DataStr(mshoCharSet))        'Zulässiger Zeichensatz
    swr.WriteLine(IOText(mstrLang))         'Namen der zulässigen Sprachen, ";"-separatiert    
    swr.WriteLine(IOText(mstrTable))           'Tastaturbelegung  
    '========================
  End Sub
  ''' <summary>
  ''' Reads exactly seven lines, in the order Save writes them. All templates share one reader, so a
  ''' missing or extra line shifts every following template.
  ''' </summary>
  Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As StreamReader)
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2
        UnexpectedCase("")
        Exit Sub
      Case Else
        mstrName = IOTextRestore(srd.ReadLine())            'Name des Templates
        mblnChkFont = DataBln(srd.ReadLine())       'Prueft ob Font zum Template passt
        mblnChkLang = DataBln(srd.ReadLine())       'Prueft ob Lang zum Template passt
        mstrFont = IOTextRestore(srd.ReadLine())            'Namen der zulässigen Fonts, ";"-separatiert
        mshoCharSet = DataSho(srd.ReadLine(), 0)         'Zulässiger Zeichensatz
        mstrLang = IOTextRestore(srd.ReadLine())            'Namen der zulässigen Sprachen, ";"-separatiert
        mstrTable = IOTextRestore(srd.ReadLine())            'Tastaturbelegung  
    End Select
    '========================
  End Sub
  Friend Sub Activate(ByVal vstrUseTemplates As String)
    mblnActive = (InStr(vstrUseTemplates, ChrW(129) & LCase(mstrName) & ChrW(129)) > 0)
    mstrLCLang = ActivateLCList(LCase(mstrLang))
    mstrLCFont = ActivateLCList(LCase(mstrFont))
    '========================
  End Sub
  ''' <summary>
  ''' Splits only on commas, trims each entry and encloses it in ChrW(129). With | for ChrW(129),
  ''' "de, en" gives |de||en||, and an empty input gives |||. A list written with ";" stays a single
  ''' entry.
  ''' </summary>
  Private Function ActivateLCList(ByVal vstrIStr As String) As String
    '--- Purpose
    'Convert "," separated, case sensitive List (Langs or Fonts) to a separator delimited, lower case List
    'Purpose: 
    'Entries in lstLangTemp and lstLang and in lstFontTemp and lstFont can be compared binary
    'Hier lcase wegen Bedingter Anweisung
    '------------------------------------------------------------------------------------------
    Dim lstbTemp As New Text.StringBuilder
    Dim lintI As Integer
    Dim lintPos As Integer
    lstbTemp.Append(ChrW(129))
    lintI = 0
    Do
      lintPos = InStr(lintI + 1, vstrIStr, ",")
      If lintPos = 0 Then
        lstbTemp.Append(Trim(Mid(vstrIStr, lintI + 1)) & ChrW(129))
      ElseIf lintPos - lintI > 0 Then
        lstbTemp.Append(Trim(Mid(vstrIStr, lintI + 1, lintPos - lintI - 1)) & ChrW(129))
      End If
      lstbTemp.Append(ChrW(129))
      lintI = lintPos
    Loop While lintPos <> 0
    Return lstbTemp.ToString
    '========================
  End Function
  ''' <summary>
  ''' Items.Add returns the new item's zero-based index.
  ''' </summary>
  Friend Function AddToLst(ByVal lst As ListBox) As Integer
    If mblnActive Then
      Return lst.Items.Add(mstrName)
    Else
      Return lst.Items.Add("(" & mstrName & ")")
    End If
    '========================
  End Function
  Friend Sub SetToFrm(ByVal frm As frmTemplate)
    '--- Purpose
    'GUI Visible controls for single Template are set
    '   chkActive. Make lstClause and txtClause 
    '   chkLang. Make lstClause and txtClause, adjust cboClause, adjust cmdAdd
    '   chkFont. Make lstClause and txtClause, adjust cboClause, adjust cmdAdd
    'Control sequence 
    '------------------------------------------------------------------------------------------
    SetChk(frm.chkActive, mblnActive)
    SetChk(frm.chkLang, mblnChkLang)
    SetChk(frm.chkFont, mblnChkFont)
    'txtName.Text
    frm.txtName.Text = mstrName
    frm.txtLang.Text = mstrLang
    frm.txtFont.Text = mstrFont
    '========================
  End Sub
  Friend Sub GetFromFrm(ByVal frm As frmTemplate,
                        ByVal vstrTempTab As String)
    mblnActive = BlnOfChk(frm.chkActive)
    mblnChkLang = BlnOfChk(frm.chkLang)
    mblnChkFont = BlnOfChk(frm.chkFont)
    '--- txtName.Text
    mstrName = frm.txtName.Text
    mstrLang = frm.txtLang.Text
    mstrFont = frm.txtFont.Text
    mstrTable = vstrTempTab
    '========================
  End Sub

End Class
