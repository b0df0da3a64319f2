Option Strict On
Option Explicit On

''' <summary>
''' One vocabulary file of the web download index (clsWebDir) or of a wiki file index
''' (clsWikiIndex3). Official files give their download and preview paths relative to
''' clsWebDir.mstrLocation; wiki files give the page name and carry their mWikiRef.
''' </summary>
Friend Class clsWebDirFile

  ''' <summary>
  ''' Load and LoadVT2 turn any stored number below zero or above clsWebDir.mintN_AUDIENCE into
  ''' None, so this field only holds values within that range.
  ''' </summary>
  Friend meintAudience As clsWebDir.menuAudience
  Friend mstrGroup As String = ""
  Friend mstrFolder As String = ""
  Friend mstrFile As String = ""
  Friend mstrNewFile As String = ""
  Friend mstrURLDownload As String = ""
  Friend mstrURLPreview As String = ""
  ''' <summary>
  ''' Load always creates this from the stream. LoadVT2 builds it from the group name through
  ''' vLangInfos.
  ''' </summary>
  Friend mTargetGroup As clsLanguage
  ''' <summary>
  ''' The two languages of the file, 1-based.
  ''' </summary>
  Friend mLang(2) As clsLanguage
  Friend mstrContents As String = ""
  Friend mstrReferences As String = ""
  Friend mintNVoc As Integer
  Friend mlngSizeCompr As Long
  Friend mlngSizeExtr As Long
  Friend mdtmDateCreated As Date
  Friend mdtmDateChanged As Date
  ''' <summary>
  ''' Downloads per month.
  ''' </summary>
  Friend msngDpM As Single

  ' Set at run time only, never saved:
  Friend mWikiRef As clsWikiRef
  Friend mblnLoaded As Boolean
  Friend mblnAddedToDownloadManager As Boolean

  Friend Sub New()
  End Sub

  ''' <summary>
  ''' Reads one record in the older format from an open VB file number. The file must be positioned
  ''' at the record's first value. Fields that this format lacks keep their initial values.
  ''' </summary>
  Friend Sub New(ByVal vintNFile As Integer, ByVal vLangInfos As clsLangInfos)
    LoadVT2(vintNFile, vLangInfos)
  End Sub

  Friend Sub New(ByVal veintVersion As genuVersion, _
                 ByVal srd As IO.StreamReader, _
                 ByVal vintFileVersion As Integer)
    Load(veintVersion, srd, vintFileVersion)
  End Sub

  ''' <summary>
  ''' Resets every field, including the run-time ones. Both dates go back to the Date default.
  ''' </summary>
  Friend Sub Clear()
    meintAudience = clsWebDir.menuAudience.None
    mstrGroup = ""
    mstrFolder = ""
    mstrFile = ""
    mstrNewFile = ""
    mstrURLDownload = ""
    mstrURLPreview = ""
    mTargetGroup = Nothing
    mLang(1) = Nothing
    mLang(2) = Nothing
    mstrContents = ""
    mstrReferences = ""
    mintNVoc = 0
    mlngSizeCompr = 0
    mlngSizeExtr = 0
    mdtmDateCreated = Nothing
    mdtmDateChanged = Nothing
    msngDpM = 0
    mWikiRef = Nothing
    mblnLoaded = False
    mblnAddedToDownloadManager = False
  End Sub

  ''' <summary>
  ''' Drops only the wiki reference. All other fields keep their values.
  ''' </summary>
  Friend Sub Dispose()
    mWikiRef = Nothing
  End Sub

  ''' <summary>
  ''' Identifies the file across reloads of the index, e.g. to keep the selection of the list.
  ''' </summary>
  Friend ReadOnly Property HashCode() As Integer
    Get
      ' UCase makes the key ignore case. The "|" separators keep shifted parts apart: folder "ab"
      ' with file "c" differs from folder "a" with file "bc". Entries whose four paths match share
      ' a key even when their other fields differ.
      Return UCase(mstrURLPreview & "|" & mstrURLDownload & "|" & mstrFolder & "|" & mstrFile).GetHashCode
    End Get
  End Property

  Friend Function AudienceMatchesCompilation() As Boolean
    Return clsWebDir.AudienceMatchesCompilation(meintAudience)
  End Function

  ''' <summary>
  ''' The description shown below the list of frmImportWeb.
  ''' </summary>
  Friend Function Info(ByVal vblnWiki As Boolean) As String
    Dim stb As New System.Text.StringBuilder

    ' The count is shown only when positive, so an unknown count of 0 adds nothing.
    If mintNVoc > 0 Then
      stb.Append(CultStr(mintNVoc, True) & " " _
                 & SingOrPl(Ty("V+eintrag§01872§"), Ty("V+einträge§01873§"), mintNVoc) & " ")
    End If
    ' The language pair appears only when both languages are set. LoadVT2 sets neither language,
    ' so files read from the older format never show it.
    If Not mLang(1) Is Nothing And Not mLang(2) Is Nothing Then
      stb.Append(mLang(1).Caption & " - " & mLang(2).Caption)
    End If
    stb.Append(vbNewLine & vbNewLine)
    If Not String.IsNullOrEmpty(mstrContents) Then stb.Append(Ty("Inhalt:§01878§") & " " & mstrContents & vbNewLine & vbNewLine)
    If Not String.IsNullOrEmpty(mstrReferences) Then stb.Append(Ty("Copyright:§01877§") & " " & mstrReferences & vbNewLine & vbNewLine)
    ' The creation date appears only when it is above DtmMinValue. The change date on the next
    ' line is always added, whatever its value.
    If mdtmDateCreated > DtmMinValue() Then
      stb.Append(Tx(Ty("Erstellt am: ~1 Uhr§01875§"), CultStr(mdtmDateCreated, True)) & vbNewLine)
    End If
    stb.Append(Tx(Ty("Letzte Änderung: ~1 Uhr§01876§"), CultStr(mdtmDateChanged, True)) & vbNewLine)
    If mlngSizeCompr > 0 Then stb.Append(Ty("Dateigröße:§01881§") & " " & CultFileLength(mlngSizeCompr) & vbNewLine)
    ' The source line appears only in the wiki view, and only when the file carries a wiki
    ' reference.
    If vblnWiki And Not mWikiRef Is Nothing Then
      stb.Append(Ty("Quelle:§06339§") & " " & mWikiRef.mstrCaption & vbNewLine)
    End If

    Return stb.ToString
  End Function

  ''' <summary>
  ''' One value a line, in the order Load reads them.
  ''' </summary>
  Friend Sub Save(ByVal swr As IO.StreamWriter)
    ' Load reads the same values in exactly this order. Adding, removing or moving a line here
    ' needs the matching change there, or every later value is read from the wrong line.
    swr.WriteLine(DataStr(CInt(meintAudience)))
    swr.WriteLine(IOText(mstrGroup))
    swr.WriteLine(IOText(mstrFolder))
    swr.WriteLine(IOText(mstrFile))
    swr.WriteLine(IOText(mstrNewFile))
    swr.WriteLine(IOText(mstrURLDownload))
    swr.WriteLine(IOText(mstrURLPreview))
    SaveLang(swr, mTargetGroup)
    SaveLang(swr, mLang(1))
    SaveLang(swr, mLang(2))
    swr.WriteLine(IOText(mstrContents))
    swr.WriteLine(IOText(mstrReferences))
    swr.WriteLine(DataStr(mintNVoc))
    swr.WriteLine(DataStr(mlngSizeCompr))
    swr.WriteLine(DataStr(mlngSizeExtr))
    swr.WriteLine(DataStr(mdtmDateCreated))
    swr.WriteLine(DataStr(mdtmDateChanged))
    swr.WriteLine(DataStr(msngDpM))
  End Sub

  ''' <summary>
  ''' A missing language is written as two empty lines. Load still builds a clsLanguage from those
  ''' lines, so after a reload a language that was Nothing becomes a clsLanguage object.
  ''' </summary>
  Private Shared Sub SaveLang(ByVal swr As IO.StreamWriter, ByVal vLang As clsLanguage)
    If vLang Is Nothing Then
      swr.WriteLine("")
      swr.WriteLine("")
    Else
      vLang.Save(swr)
    End If
  End Sub

  Friend Sub Load(ByVal veintVersion As genuVersion, _
                  ByVal srd As IO.StreamReader, _
                  ByVal vintFileVersion As Integer)

    ' The stream formats V1 to V3 are not read here. They only reach UnexpectedCase, and no field
    ' is changed.
    Select Case veintVersion
      Case genuVersion.V1, genuVersion.V2, genuVersion.V3
        UnexpectedCase()

      Case Else
        ' DataInt falls back to 0 for a line it cannot read. A stored 99 that exceeds
        ' clsWebDir.mintN_AUDIENCE gives None.
        Dim lintI As Integer = DataInt(srd.ReadLine, 0)
        If lintI < 0 Or lintI > clsWebDir.mintN_AUDIENCE Then
          meintAudience = clsWebDir.menuAudience.None
        Else
          meintAudience = CType(lintI, clsWebDir.menuAudience)
        End If
        mstrGroup = IOTextRestore(srd.ReadLine)
        mstrFolder = IOTextRestore(srd.ReadLine)
        mstrFile = IOTextRestore(srd.ReadLine)
        mstrNewFile = IOTextRestore(srd.ReadLine)
        mstrURLDownload = IOTextRestore(srd.ReadLine)
        mstrURLPreview = IOTextRestore(srd.ReadLine)
        mTargetGroup = New clsLanguage(srd, vintFileVersion)
        mLang(1) = New clsLanguage(srd, vintFileVersion)
        mLang(2) = New clsLanguage(srd, vintFileVersion)
        mstrContents = IOTextRestore(srd.ReadLine)
        mstrReferences = IOTextRestore(srd.ReadLine)
        ' The count, the sizes and the downloads per month fall back to 0 when their line cannot
        ' be read.
        mintNVoc = DataInt(srd.ReadLine, 0)
        mlngSizeCompr = DataLng(srd.ReadLine, 0)
        mlngSizeExtr = DataLng(srd.ReadLine, 0)
        mdtmDateCreated = DataDtm(srd.ReadLine)
        mdtmDateChanged = DataDtm(srd.ReadLine)
        msngDpM = DataSng(srd.ReadLine, 0)
    End Select

  End Sub

  ''' <summary>
  ''' Older format read with VB file input: the group is the language folder and names the target
  ''' group; the date is a Double converted by DtmOfDbl.
  ''' </summary>
  Friend Sub LoadVT2(ByVal vintNFile As Integer, ByVal vLangInfos As clsLangInfos)
    Dim lstrA As String = ""
    Dim lintA As Integer
    Dim llngA As Long
    Dim ldblA As Double
    Dim lsngA As Single

    ' VB Input reads values in a fixed sequence, so each following Input must stay in this order.
    Input(vintNFile, lintA)
    If lintA < 0 Or lintA > clsWebDir.mintN_AUDIENCE Then
      meintAudience = clsWebDir.menuAudience.None
    Else
      meintAudience = CType(lintA, clsWebDir.menuAudience)
    End If
    Input(vintNFile, lstrA)
    mstrGroup = IOTextVT2Restore(lstrA)
    ' The older format stores a single group name, so the group also serves as the folder.
    mstrFolder = mstrGroup
    mTargetGroup = New clsLanguage(mstrGroup, vLangInfos)
    Input(vintNFile, lstrA)
    mstrFile = IOTextVT2Restore(lstrA)
    ' The file name is copied as the new name, since the older format stores only one name.
    mstrNewFile = mstrFile
    Input(vintNFile, lstrA)
    mstrURLDownload = IOTextVT2Restore(lstrA)
    Input(vintNFile, lstrA)
    mstrURLPreview = IOTextVT2Restore(lstrA)
    Input(vintNFile, lstrA)
    mstrContents = IOTextVT2Restore(lstrA)
    Input(vintNFile, lintA)
    mintNVoc = lintA
    Input(vintNFile, llngA)
    mlngSizeCompr = llngA
    Input(vintNFile, ldblA)
    ' The older format stores one date as a Double. It is used as both the change date and the
    ' creation date. Info therefore shows the same time twice when that date is above DtmMinValue.
    mdtmDateChanged = DtmOfDbl(ldblA)
    mdtmDateCreated = mdtmDateChanged
    ' References, the extracted size and the languages are not in this format. They remain as they
    ' were before the call.
    Input(vintNFile, lsngA)
    msngDpM = lsngA

  End Sub

End Class
