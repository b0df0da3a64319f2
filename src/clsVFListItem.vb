Option Strict On
Option Explicit On

''' <summary>
''' Dieses Element eines <see cref="clsVFListItem">Element-Objekt</see> einer sortierten Array-Liste enhält
''' Informationen zu einer Vokabeldatei. Das <see cref="clsVFListItem">Element-Objekt</see>
''' nimmt die Sprach-Beschreibungen auf. Die Werte werden direkt in der V+datei eingetragen und sind somit
''' direkt zugänglich.
''' </summary>
''' <remarks>Dieses Objekt wird verwendet, um die Vokabeldateien zu sortieren und z.B. in einer Listbox anzuzeigen.</remarks>
Friend Class clsVFListItem
    Implements ISortedArrayItem(Of String)

    ''' <summary>
    ''' Die Liste in der sich das Element befindet (<see cref="clsActList">Aktions-Liste</see>
    ''' oder <see cref="clsVFList">Vokabeldatei-Liste</see>
    ''' </summary>
    Friend mParentVFList As clsVFList

    ''' <summary>
    ''' Pfad und Dateiname der Vokabeldatei
    ''' </summary>
    Friend mstrPathFile As String

    ''' <summary>
    ''' Standort der Vokabeldatei - Buch, Eigene oder Fortgeschrittene
    ''' </summary>
    Friend meintLocation As clsFile.menuLocation

    ''' <summary>
    ''' Folder and file name are kept apart from the path because Save writes them as separate
    ''' lines. ToString and ShortCaption still derive the folder from mstrPathFile, not from
    ''' these fields.
    ''' </summary>
    Friend mstrFolder As String
    Friend mstrFile As String

    ''' <summary>
    ''' Sprachelemente ersten/zweiten Spalte der Vokabeldatei
    ''' </summary>
    ''' <remarks>
    ''' Der Index im Feld entsprecht dem Index der jeweiligen Sprache in der
    ''' <see cref="clsVFProps">Vokabeldateieigenschaften der Vokabeldatei</see>.
    ''' Der Index 0 wird nicht verwendet.
    ''' </remarks>
    Friend mLang(2) As clsLanguage

    ''' <summary>
    ''' Konstruktor, um ein neues Element zu erzeugen.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' V1 and V2 lists are not read here. Later versions are read in the same order that Save
    ''' writes.
    ''' </summary>
    Friend Sub New(ByVal vParentVFList As clsVFList, ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer)

        mParentVFList = vParentVFList

        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                Load(srd, vintFileVersion)
        End Select

    End Sub

    Friend Sub New(ByVal vParentVFList As clsVFList, ByVal vstrPathFile As String, ByVal veintLocation As clsFile.menuLocation, ByVal vLang1 As clsLanguage, ByVal vLang2 As clsLanguage)

        mParentVFList = vParentVFList
        mstrPathFile = vstrPathFile
        ' The folder is taken from the directory part of the path. The file name keeps its
        ' suffix.
        mstrFolder = FolderOfPath(PathOf(mstrPathFile))
        mstrFile = FileOf(vstrPathFile)
        meintLocation = veintLocation
        mLang(1) = vLang1
        mLang(2) = vLang2

    End Sub

    ''' <summary>
    ''' No parent list is set, so ToString uses the FolderPrefixFile style and marks no current
    ''' file.
    ''' </summary>
    Friend Sub New(ByVal vAct As clsAct)

        mParentVFList = Nothing
        mstrPathFile = vAct.PathFile
        mstrFolder = vAct.mstrFolder
        mstrFile = vAct.FileAndSuffix
        meintLocation = vAct.meintLocation
        mLang(1) = vAct.mVF.Lang(1)
        mLang(2) = vAct.mVF.Lang(2)

    End Sub

    ''' <summary>
    ''' The sort key is the display caption. Sort order therefore follows the parent list's
    ''' caption style and its current-file mark.
    ''' </summary>
    Friend Property SortValue() As String Implements ISortedArrayItem(Of String).SortValue
        Get
            Return ToString()
        End Get
        Set(ByVal vstrSortValue As String)
            ' Items cannot be given a sort value from outside, because it always follows from
            ' ToString.
            UnexpectedCase("")
        End Set
    End Property

    ''' <summary>
    ''' Dieses Wert wird in einer <see cref="clsVFListItem">Listbox</see> oder
    ''' <see cref="clsVFListItem">ComboBox</see> angezeigt. Dabei muss irgendein Wert übergeben werden, damit das Array
    ''' die Liste sortieren kann. In VT2 war die Caption die vollständige Caption mit Pfad und Order z.B.
    ''' "K - Meine Vokabeln in Englisch und Deutsch". <see cref="ToString">ToString()</see>
    ''' wird aber auch verwendet, um die Einträge eine Listbox oder Combobox einzutragen.
    ''' </summary>
    Public Overrides Function ToString() As String

        Dim ecis As clsVFList.menuCaptionStyle
        Dim strCurrentPF As String

        'Caption
        Dim strAdd As String

        Dim strFullFolder As String
        Dim strCaption As String

        strAdd = ""

        'clsVFList.menuCaptionStyle holen
        If mParentVFList IsNot Nothing Then
            ecis = mParentVFList.meintCaptionStyle
            strCurrentPF = mParentVFList.mstrMarkCurrentPF
        Else
            ecis = clsVFList.menuCaptionStyle.FolderPrefixFile
            strCurrentPF = ""
        End If

        'Die aktuelle V+datei markieren
        If Not String.IsNullOrEmpty(strCurrentPF) Then
            ' Paths are compared case-insensitively. The marker is appended in every caption
            ' style.
            If UCase(mstrPathFile) = UCase(strCurrentPF) Then strAdd = "   " & Ty("(= aktuelle V+datei)§08211§")
        End If

        strCaption = NoSuffix(FileOf(mstrPathFile), gstrSUFFIX_VT(genuVersion.V5), False)
        strFullFolder = FolderOfPath(PathOf(mstrPathFile))

        Select Case ecis

            Case clsVFList.menuCaptionStyle.FolderPrefixFile
                ' With folder "Unit1" and file caption "Verbs", this gives "Unit1 - " followed
                ' by the location prefix and "Verbs".
                Return Tx("~1 - ~2~3", strFullFolder, clsFile.Prefix(meintLocation), strCaption) & strAdd

            Case clsVFList.menuCaptionStyle.PrefixFile
                Return clsFile.Prefix(meintLocation) & strCaption & strAdd

            Case clsVFList.menuCaptionStyle.File
                Return strCaption & strAdd

            Case Else
                UnexpectedCase("")
                Return ""

        End Select

    End Function

    ''' <summary>
    ''' Mit dieser Funktion wird der Index des Sprachelements mit der angegebenen Caption ermittelt.
    ''' </summary>
    ''' <param name="vstrLang">Caption der gesuchten Sprache</param>
    ''' <returns>Index des Sprachelement der Aktionsdatei; -1 wenn die Sprache nicht gefunden wurde.</returns>
    Private Function LangIndex(ByVal vstrLang As String) As Integer
        ' Both languages must be set before their captions are read. If both match, the first
        ' column wins.
        If mLang(1) Is Nothing Or mLang(2) Is Nothing Then
            UnexpectedCase("")
            Return -1
        End If
        If UCase(mLang(1).Caption) = UCase(vstrLang) Then
            Return 1
        ElseIf UCase(mLang(2).Caption) = UCase(vstrLang) Then
            Return 2
        End If
        Return -1
    End Function

    Friend Function LangIndex(ByVal vISOLang As clsISOLang) As Integer
        If mLang(1) Is Nothing Or mLang(2) Is Nothing Then
            UnexpectedCase("")
            Return -1
        End If
        ' A missing ISO language counts as "not found", not as an error.
        If vISOLang Is Nothing Then Return -1
        If vISOLang.IsEqual(mLang(1).ISOLang, True) Then
            Return 1
        ElseIf vISOLang.IsEqual(mLang(2).ISOLang, True) Then
            Return 2
        End If
        Return -1
    End Function

    Private Function HasLang(ByVal vstrLang As String) As Boolean
        ' Only 1 and 2 are valid indexes. -1 means "not found", and index 0 is unused.
        Return LangIndex(vstrLang) > 0
    End Function

    Friend Function HasLang(ByVal vISOLang As clsISOLang) As Boolean
        Return LangIndex(vISOLang) > 0
    End Function

    Friend Function ShortCaption() As String
        Dim strFileName As String
        Dim strFolder As String
        Dim strSourceText As String
        strFileName = FileOf(mstrPathFile)
        strFolder = FolderOfPath(PathOf(mstrPathFile))
        strSourceText = "~1-~2"
        ' Takes up to three characters each of the folder and of the file name without suffix.
        ' For example, folder "Lektionen" and file "Verben" give "Lek-Ver".
        Return Tx(strSourceText, Trim(Left(strFolder, 3)), Trim(Left(NoSuffix(strFileName, gstrSUFFIX_VT(genuVersion.V5), False), 3)))
    End Function

    Friend Sub Save(ByVal swr As System.IO.StreamWriter) Implements ISortedArrayItem(Of String).Save

        ' The write order below is the record layout that Load reads back line by line.
        If mLang(1) Is Nothing Or mLang(2) Is Nothing Then UnexpectedCase("")

        swr.WriteLine(IOText(mstrPathFile))
        swr.WriteLine(DataStr(CInt(meintLocation)))
        swr.WriteLine(IOText(mstrFolder))
        swr.WriteLine(IOText(mstrFile))
        mLang(1).Save(swr)
        mLang(2).Save(swr)

    End Sub

    Private Sub Load(ByVal srd As System.IO.StreamReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load

        Dim intLocation As Integer

        mstrPathFile = IOTextRestore(srd.ReadLine())
        ' An unreadable location is read as 0.
        intLocation = DataInt(srd.ReadLine(), 0)

        Try
            meintLocation = CType(intLocation, clsFile.menuLocation)
        Catch ex As Exception
            meintLocation = clsFile.menuLocation.NotFound
        End Try

        mstrFolder = IOTextRestore(srd.ReadLine())
        mstrFile = IOTextRestore(srd.ReadLine())
        ' Both languages are read with the list's file version, in the order Save wrote them.
        mLang(1) = New clsLanguage(srd, vintFileVersion)
        mLang(2) = New clsLanguage(srd, vintFileVersion)

    End Sub

    ''' <summary>
    ''' Only the text format is supported for these items.
    ''' </summary>
    Private Sub Save(ByVal bwr As System.IO.BinaryWriter) Implements ISortedArrayItem(Of String).Save
        UnexpectedCase("")
    End Sub


    Private Sub Load(ByVal brd As System.IO.BinaryReader, ByVal vintFileVersion As Integer) Implements ISortedArrayItem(Of String).Load
        UnexpectedCase("")
    End Sub


End Class
