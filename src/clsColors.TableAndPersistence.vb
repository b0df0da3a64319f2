' Holds the application's configurable color table, indexed by menuType values from 1 to
' mintN_COLOR in parallel arrays of colors, categories, internal names, display names and
' lowercase name hashes that Init fills. Accessors read that table either directly or through
' fixed mappings from style, command, result and diagram indexes to specific slots. Save writes
' the table as a line-based text file. Load first resets every slot through SetPrefs and then
' overwrites only the slots it can match from the file via LoadSetColor, so missing or unknown
' entries keep their defaults. NewColor translates standard system colors into the user's
' configured replacements.
Option Strict On
Option Explicit On

Imports System.IO

Partial Friend Class clsColors

#Region "Konstante für die Dateneinstellung: Farben"
#End Region

    ' Colors (mit denen gerechnet wird)

    ' Namen: Interne, + Deutsch

    ' Kategorie der Farbe

    Private Sub Init(ByVal veintCategory As menuCategory, _
                     ByVal vstrCategoryName As String, _
                     Optional ByVal vblnCurrentlyUsed As Boolean = True)
        ' Category metadata is indexed by the numeric category value; the optional flag defaults
        ' to True, so a category counts as used unless a caller passes False.
        mstrCategoryName(CInt(veintCategory)) = vstrCategoryName
        mblnCategoryUsed(CInt(veintCategory)) = vblnCurrentlyUsed
    End Sub
    Private Sub Init(ByVal veintCategory As menuCategory, _
                     ByVal veintType As menuType, _
                     ByVal vstrInternalName As String, _
                     ByVal vstrName As String, _
                     Optional ByVal vblnCurrentlyUsed As Boolean = True)
        ' Registers one color slot at index CInt(veintType): its category, internal name, display
        ' name and used flag. The lowercase hash of the display name is always stored as the
        ' current-language hash, but as the German hash only when the UI language is formal
        ' German, so LoadSetColor can later match a stored display name against either.
        Dim intNameLCaseHash As Integer
        Dim i As Integer
        i = CInt(veintType)
        meintCategory(i) = veintCategory
        mstrInternalName(i) = vstrInternalName
        mstrName(i) = vstrName
        intNameLCaseHash = LCase(vstrName).GetHashCode
        If clsISOLang.German_Formal.IsEqual(gUserInterface.CurISOLang, False) Then
            mintGermanNameLCaseHash(i) = intNameLCaseHash
        End If
        mintCurNameLCaseHash(i) = intNameLCaseHash
        mblnColorUsed(i) = vblnCurrentlyUsed
    End Sub
    Friend Function Name(ByVal veintType As menuType) As String
        Dim i As Integer
        i = CInt(veintType)
        ' Indexes outside 1..mintN_COLOR yield an empty string instead of raising an array error.
        If (i < 1) Or (i > mintN_COLOR) Then
            Return ""
        End If
        Return mstrName(CInt(veintType))
    End Function
    Friend Function Category(ByVal veintType As menuType) As menuCategory
        Dim i As Integer
        i = CInt(veintType)
        ' Out-of-range types return menuCategory.None; the integer overload below applies the same
        ' 1..mintN_COLOR check.
        If (i < 1) Or (i > mintN_COLOR) Then
            Return menuCategory.None
        End If
        Return meintCategory(i)
    End Function
    Friend Function Category(ByVal vintIndex As Integer) As menuCategory
        If (vintIndex < 1) Or (vintIndex > mintN_COLOR) Then
            Return menuCategory.None
        End If
        Return meintCategory(vintIndex)
    End Function

    ''' <summary>
    ''' Reads and writes the slot without a bounds check, so a menuType outside the array raises
    ''' IndexOutOfRangeException from the array access; Load and LoadSetColor write colors through
    ''' this setter.
    ''' </summary>
    Default Friend Property Item(ByVal veintType As menuType) As Color
        Get
            Return mcolColor(CInt(veintType))
        End Get
        Set(ByVal value As Color)
            mcolColor(CInt(veintType)) = value
        End Set
    End Property
    Default Friend ReadOnly Property Item(ByVal vintIndex As Integer) As Color
        Get
            ' Unlike the menuType overload this one is bounds-checked; an index outside
            ' 1..mintN_COLOR returns Nothing, which for the Color structure is the default empty
            ' color.
            If (vintIndex < 1) Or (vintIndex > mintN_COLOR) Then
                Return Nothing
            End If
            Return mcolColor(vintIndex)
        End Get
    End Property
    Friend ReadOnly Property ColSty(ByVal veintStyColorType As clsSty.menuColorType) As Color
        Get
            ' Maps each style color type to its own menuType slot. Absolute is reported via
            ' UnexpectedCase and answered with ClearColor(); any unlisted value is reported and
            ' the getter then ends without Return, so it yields the default Color.
            Select Case veintStyColorType
                Case clsSty.menuColorType.Absolute : UnexpectedCase("") : Return ClearColor()
                Case clsSty.menuColorType.TextNormal : Return mcolColor(menuType.StyTextNormal) ' 83
                Case clsSty.menuColorType.TextBold : Return mcolColor(menuType.StyTextBold)
                Case clsSty.menuColorType.TextItalic : Return mcolColor(menuType.StyTextItalic)
                Case clsSty.menuColorType.TextUnderline : Return mcolColor(menuType.StyTextUnderline)
                Case clsSty.menuColorType.GrammarNormal : Return mcolColor(menuType.StyGrammarNormal)
                Case clsSty.menuColorType.GrammarBold : Return mcolColor(menuType.StyGrammarBold)
                Case clsSty.menuColorType.GrammarUnderline : Return mcolColor(menuType.StyGrammarUnderline)

                Case clsSty.menuColorType.TextRed : Return mcolColor(menuType.StyTextRed)
                Case clsSty.menuColorType.TextOrange : Return mcolColor(menuType.StyTextOrange)
                Case clsSty.menuColorType.TextYellow : Return mcolColor(menuType.StyTextYellow)
                Case clsSty.menuColorType.TextGreen : Return mcolColor(menuType.StyTextGreen)
                Case clsSty.menuColorType.TextBlue : Return mcolColor(menuType.StyTextBlue)
                Case clsSty.menuColorType.TextDarkRed : Return mcolColor(menuType.StyTextDarkRed)
                Case clsSty.menuColorType.TextDarkOrange : Return mcolColor(menuType.StyTextDarkOrange)
                Case clsSty.menuColorType.TextDarkYellow : Return mcolColor(menuType.StyTextDarkYellow)
                Case clsSty.menuColorType.TextDarkGreen : Return mcolColor(menuType.StyTextDarkGreen)
                Case clsSty.menuColorType.TextDarkBlue : Return mcolColor(menuType.StyTextDarkBlue)
                Case clsSty.menuColorType.AddWrd : Return mcolColor(menuType.StyAddWrd)
                Case clsSty.menuColorType.AddPhr : Return mcolColor(menuType.StyAddPhr)
                Case clsSty.menuColorType.AddGap : Return mcolColor(menuType.StyAddGap)
                Case clsSty.menuColorType.AddGiv : Return mcolColor(menuType.StyAddGiv)
                Case clsSty.menuColorType.AddRig : Return mcolColor(menuType.StyAddRig)
                Case clsSty.menuColorType.AddWro : Return mcolColor(menuType.StyAddWro)
                Case clsSty.menuColorType.AddInf : Return mcolColor(menuType.StyAddInf)
                Case clsSty.menuColorType.AddPuz : Return mcolColor(menuType.StyAddPuz)
                Case clsSty.menuColorType.AddSep : Return mcolColor(menuType.StyAddSep)
                Case clsSty.menuColorType.AddMed : Return mcolColor(menuType.StyAddMed)
                Case clsSty.menuColorType.AddIpa : Return mcolColor(menuType.StyAddIpa)
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property
    Friend ReadOnly Property ColCmd(ByVal veintType As menuType) As Color
        Get
            ' Only the four system colors listed have separate command variants; e.g.
            ' SystemControl returns the SystemControlCmd slot. Any other type is reported but
            ' still answered with its own slot, so the caller gets a usable color.
            Select Case veintType
                Case menuType.SystemHighlight : Return mcolColor(menuType.SystemHighlightCmd)
                Case menuType.SystemHighlightText : Return mcolColor(menuType.SystemHighlightTextCmd)
                Case menuType.SystemControl : Return mcolColor(menuType.SystemControlCmd)
                Case menuType.SystemControlText : Return mcolColor(menuType.SystemControlTextCmd)
                Case Else : UnexpectedCase("") : Return mcolColor(veintType)
            End Select
        End Get
    End Property
    Friend ReadOnly Property ColResult(ByVal vintIndex As Integer) As Color
        Get
            ' Indexes 1 to 4 select the grades from perfect to bad, and 5 reuses the color of a
            ' rejected training action; other values are reported and yield the default Color.
            Select Case vintIndex
                Case 1 : Return mcolColor(menuType.ResultPerfect)
                Case 2 : Return mcolColor(menuType.ResultGood)
                Case 3 : Return mcolColor(menuType.ResultMedium)
                Case 4 : Return mcolColor(menuType.ResultBad)
                Case 5 : Return mcolColor(menuType.TrainStatActionWrong)
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property
    Friend ReadOnly Property ColConnectLin(ByVal vintIndex As Integer) As Color
        Get
            ' One-based selection among eight line colors; e.g. index 3 returns the ConnectLin_3
            ' slot. Out-of-range values are reported and yield the default Color.
            Select Case vintIndex
                Case 1 : Return mcolColor(menuType.ConnectLin_1)
                Case 2 : Return mcolColor(menuType.ConnectLin_2)
                Case 3 : Return mcolColor(menuType.ConnectLin_3)
                Case 4 : Return mcolColor(menuType.ConnectLin_4)
                Case 5 : Return mcolColor(menuType.ConnectLin_5)
                Case 6 : Return mcolColor(menuType.ConnectLin_6)
                Case 7 : Return mcolColor(menuType.ConnectLin_7)
                Case 8 : Return mcolColor(menuType.ConnectLin_8)
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property
    Friend ReadOnly Property ColInfoSierpinski(ByVal vintIndex As Integer) As Color
        Get
            ' Indexes 1 to 3 select the three InfoSierpinski slots; other values are reported and
            ' yield the default Color.
            Select Case vintIndex
                Case 1 : Return mcolColor(menuType.InfoSierpinski_1)
                Case 2 : Return mcolColor(menuType.InfoSierpinski_2)
                Case 3 : Return mcolColor(menuType.InfoSierpinski_3)
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property
    Friend ReadOnly Property ColInfoMenger(ByVal vintIndex As Integer) As Color
        Get
            ' Indexes 1 to 3 select the three InfoMenger slots; other values are reported and
            ' yield the default Color.
            Select Case vintIndex
                Case 1 : Return mcolColor(menuType.InfoMenger_1)
                Case 2 : Return mcolColor(menuType.InfoMenger_2)
                Case 3 : Return mcolColor(menuType.InfoMenger_3)
                Case Else : UnexpectedCase("")
            End Select
        End Get
    End Property

#Region "Persistenz"
    Friend Sub Save(ByVal vstrPathFile As String)
        Dim objFileStream As FileStream = Nothing
        Dim objWriteStream As StreamWriter = Nothing

        Try
            ' The target directory is created before opening. FileMode.Create truncates an
            ' existing file, and FileShare.None keeps other openers out while it is written.
            CreateDirTree(vstrPathFile, True)
            objFileStream = New FileStream(vstrPathFile, FileMode.Create, FileAccess.Write, FileShare.None)
            objWriteStream = New StreamWriter(objFileStream, gencIO)

            ' Version
            objWriteStream.WriteLine(DataStr(30017)) ' Version
            ' These two header lines are what Load reads back: it rejects a file whose first
            ' number exceeds 40050 and expects an internal-name line per record only when the
            ' second number is at least 30016, which holds for what this method writes.
            objWriteStream.WriteLine(DataStr(40050))

            ' The record count lets Load read exactly as many records as were written, even if the
            ' reading program has a different mintN_COLOR.
            objWriteStream.WriteLine(DataStr(mintN_COLOR))
            For i As Integer = 1 To mintN_COLOR
                With mcolColor(i)
                    objWriteStream.WriteLine(IOText(mstrInternalName(i)))
                    objWriteStream.WriteLine(IOText(mstrName(i)))
                    ' Each record is internal name, display name, then either three lines R, G, B,
                    ' or one line holding mstrSYSTEM_COLORS followed by the system color name.
                    ' Load tells the two forms apart by searching that line for the
                    ' mstrSYSTEM_COLORS marker, and reads G and B as plain numbers.
                    If Not .IsSystemColor Then
                        objWriteStream.WriteLine(IOText(DataStr(CInt(.R))))
                        objWriteStream.WriteLine(DataStr(CInt(.G)))
                        objWriteStream.WriteLine(DataStr(CInt(.B)))
                    Else
                        ' Writing the name instead of RGB lets Load rebuild the value with
                        ' Color.FromName, so it comes back as a system color rather than as fixed
                        ' RGB values.
                        objWriteStream.WriteLine(IOText(mstrSYSTEM_COLORS & .Name))
                    End If
                End With
            Next

        Catch e As Exception
            ErrorMsg(genuErrorLevel.High, e, vstrPathFile, "")
        Finally
            ' Runs on success and failure alike, so both streams are closed even after ErrorMsg
            ' has reported an exception.
            SecureClose(objWriteStream, objFileStream)
        End Try
    End Sub

    Friend Sub Load(ByVal vInstallInfo As clsInstallInfo, ByVal vblnSetPrefsIfNotFound As Boolean)
        ' If the colors file is located, it is read with the installation's version. If not,
        ' defaults are applied only when vblnSetPrefsIfNotFound is True; otherwise the current
        ' colors stay unchanged.
        With vInstallInfo.File(clsFile.menuType.Colors, Nothing)
            If .Found Then
                Load(vInstallInfo.meintVersion, vblnSetPrefsIfNotFound, .PathFile)
            ElseIf vblnSetPrefsIfNotFound Then
                SetPrefs()
            End If
        End With
    End Sub

    Friend Function Load(ByVal veintVersion As genuVersion, _
                         ByVal vblnSetPrefsIfNotFound As Boolean, _
                         ByVal vstrPathFile As String) As Integer
        Dim objReadStream As StreamReader = Nothing
        Dim objFileStream As FileStream = Nothing
        Dim intSerVersion As Integer
        Dim intVersion As Integer
        Dim intCount As Integer, intIndex As Integer
        Dim intR As Integer, intG As Integer, intB As Integer
        Dim strInternalName As String
        Dim colColor As Color
        Dim strColName As String, strString As String, strDummy As String = ""
        Dim j As Integer

        ' The result is set to -1 here and not changed on any later path.
        Load = -1

        Select Case veintVersion
            ' Versions V1 and V2 are not read at all: they are reported, and the existing colors
            ' are left as they are, without SetPrefs.
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
                Exit Function
            Case Else
                ' Defaults are set before reading, so every slot the file does not match keeps a
                ' defined color. If the file is missing and vblnSetPrefsIfNotFound is True, those
                ' defaults are the result. If it is False, opening the missing file throws, and
                ' the error is reported below.
                SetPrefs()
                If vblnSetPrefsIfNotFound And Not FileExists(vstrPathFile) Then Exit Function
                Try
                    objFileStream = New FileStream(vstrPathFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                    objReadStream = New StreamReader(objFileStream, gencIO)
                    ' The first line is compared with the newest known format, 40050, and the
                    ' second decides the record layout; for a file written by Save these are 30017
                    ' and 40050.
                    intSerVersion = DataInt(objReadStream.ReadLine, 0)
                    intVersion = DataInt(objReadStream.ReadLine, 0)

                    ' A newer file is reported via VersionError and abandoned, but the defaults
                    ' set above stay in place.
                    If intSerVersion > 40050 Then VersionError(vstrPathFile, intSerVersion) : Exit Function
                    intCount = DataInt(objReadStream.ReadLine, 0)
                    For i As Integer = 1 To intCount
                        ' Files older than 30016 have no internal-name line, so for them matching
                        ' falls back to the display name alone.
                        If intVersion >= 30016 Then
                            strInternalName = IOTextRestore(objReadStream.ReadLine)
                        Else
                            strInternalName = ""
                        End If
                        strDummy = IOTextRestore(objReadStream.ReadLine)
                        strColName = IOTextRestore(objReadStream.ReadLine)
                        ' The third line is either the system-color marker or the red component.
                        ' E.g. if the marker starts at position 1, j becomes 1 plus the marker
                        ' length, Mid takes the text after the marker, and the trimmed rest goes
                        ' to Color.FromName. Otherwise the line is R and the next two lines are G
                        ' and B.
                        j = InStr(strColName, mstrSYSTEM_COLORS)
                        If j > 0 Then
                            j += mstrSYSTEM_COLORS.Length
                            colColor = Color.FromName(Trim(Mid(strColName, j)))
                        Else
                            intR = DataInt(strColName, 0)
                            intG = DataInt(objReadStream.ReadLine, 0)
                            intB = DataInt(objReadStream.ReadLine, 0)
                            colColor = Color.FromArgb(intR, intG, intB)
                        End If
                        ' strDummy holds the stored display name, which is what LoadSetColor
                        ' matches when the internal name is empty or unknown.
                        LoadSetColor(strInternalName, strDummy, colColor)
                    Next i
                    ' Older files carried no separate GapCurRTF entry, so it inherits whatever
                    ' GapCur received from the file or from the defaults.
                    If intVersion < 30016 Then
                        Item(menuType.GapCurRTF) = Item(menuType.GapCur)
                    End If

                Catch e As Exception
                    ErrorMsg(genuErrorLevel.High, e, vstrPathFile, "")
                Finally
                    SecureClose(objReadStream, objFileStream)
                End Try
        End Select
    End Function

    Private Sub LoadSetColor(ByVal vstrInternalName As String, _
                             ByVal vstrColName As String, _
                             ByVal vcolColor As Color)
        ' Finds the slot for one loaded color in three steps and stops at the first hit: exact
        ' internal name, then the hash of the trimmed lowercase display name against the German or
        ' current-language hashes stored by Init, then a fixed table of older German labels. A
        ' color matching none of them is dropped.
        Dim eintType As menuType
        Dim intHash As Integer
        Dim i As Integer, j As Integer
        If Not String.IsNullOrEmpty(vstrInternalName) Then
            For i = 1 To mintN_COLOR
                If mstrInternalName(i) = vstrInternalName Then
                    mcolColor(i) = vcolColor
                    Exit Sub
                End If
            Next i
        End If
        ' Lowercasing here matches how Init hashed the names, and it lets the labels below be
        ' compared as lowercase literals.
        vstrColName = LCase(Trim(vstrColName))
        intHash = vstrColName.GetHashCode
        For i = 1 To mintN_COLOR
            If (mintGermanNameLCaseHash(i) = intHash) Or (mintCurNameLCaseHash(i) = intHash) Then
                mcolColor(i) = vcolColor
                Exit Sub
            End If
        Next i

        eintType = menuType.None
        ' Legacy labels map to current slots. Two different labels both feed SystemHighlightCmd,
        ' so whichever of them comes later in the file wins.
        Select Case vstrColName
            Case "normales fenster: schaltflächen" : eintType = menuType.SystemControlCmd
            Case "registerkarten: schaltflächen" : eintType = menuType.SystemHighlightCmd

            Case "rahmenfenster: linker streifen" : eintType = menuType.FramePicTrain
            Case "rahmenfenster: unterer streifen" : eintType = menuType.FramePicSymbol
            Case "rahmenfenster: rechter streifen" : eintType = menuType.FramePicFile

            Case "memory-karten: hintergrund 1" : eintType = menuType.MemoCard1
            Case "memory-karten: hintergrund 2" : eintType = menuType.MemoCard2
            Case "memory-karten: rahmen" : eintType = menuType.MemoCardBorder
            Case "memory-karten: schraffur" : eintType = menuType.MemoCardHatch
            Case "memory-karten: richtig aufgedeckt" : eintType = menuType.MemoCardRight

            Case "liste drucken: ausgewähltes element" : eintType = menuType.PrintListRowSelElem

            Case "registerkarten: schaltfläche: hintergrundn" : eintType = menuType.SystemHighlightCmd

            Case "tabellen-hintergrund: titel" : eintType = menuType.TableCellFix
            Case "tabellen-hintergrund: zellen" : eintType = menuType.TableCell
            Case "lücken-hintergrund: inaktive lücke" : eintType = menuType.GapInactive
            Case "lücken-hintergrund: aktive lücke" : eintType = menuType.GapActive
            Case "lücken-hintergrund: aktuelle lücke" : eintType = menuType.GapCur

            Case "kreuzworträtsel: hintergrundfarbe" : eintType = menuType.CrossField
            Case "kreuzworträtsel: cursor auf blöcken" : eintType = menuType.CrossBlockCursor

            Case "bewertung: linien" : eintType = menuType.TrainStatLine
            Case "bewertung: angenommen" : eintType = menuType.TrainStatActionRight
            Case "bewertung: abgelehnt" : eintType = menuType.TrainStatActionWrong
            Case "bewertung: genau richtig" : eintType = menuType.ResultPerfect
            Case "bewertung: richtig" : eintType = menuType.ResultGood
            Case "bewertung: teilweise richtig" : eintType = menuType.ResultMedium
            Case "bewertung: falsch" : eintType = menuType.ResultBad

            Case "lernsystem: text: nummer der fläche" : eintType = menuType.LearnTextBelowBase
            Case "lernsystem: text: hervorhebung" : eintType = menuType.LearnTextBelowBaseSelected
            Case "tutorsystem: text: nummer der fläche" : eintType = menuType.TutTextBelowBase
            Case "tutorsystem: text: hervorhebung" : eintType = menuType.TutTextBelowBaseSelected


            Case "auswertung: skalierung" : eintType = menuType.DiaLineAvg
        End Select
        ' Unknown names leave eintType at None and change nothing.
        If eintType <> menuType.None Then
            Item(eintType) = vcolColor
        End If
    End Sub

#End Region

#Region "Namen und Kommentare"
    ''' <summary>
    ''' Fixed colors that do not come from the table, so they are available as shared values before
    ''' any colors are loaded or set.
    ''' </summary>
    Friend Shared ReadOnly Property SplashScreenBackColor() As Color
        Get
            Return Color.FromArgb(252, 243, 183)
        End Get
    End Property
    Friend Shared ReadOnly Property SplashScreenTitle() As Color
        Get
            Return Color.FromArgb(34, 151, 200)
        End Get
    End Property
#End Region

    ' Setzt die Farben standardmäßig
    Friend Sub SetPrefs()
        ' Chooses the flags for the two-argument SetPrefs overload from the publisher in gAccess;
        ' e.g. the second publisher group passes True as the first flag. Any other publisher is
        ' reported, and no defaults are applied.
        With gAccess
            Select Case .Publisher
                Case genuPublisher.LKG : SetPrefs(False, False)
                Case genuPublisher.BrVR, genuPublisher.VR : SetPrefs(True, False)
                Case Else : UnexpectedCase("")
            End Select
        End With
    End Sub

    Friend Shared Function RGBIsEqual(ByVal vcol1 As Color, ByVal vcol2 As Color) As Boolean
        ' Compares only the red, green and blue bytes, ignoring alpha and the known-color and name
        ' information that Color.Equals also checks; e.g. SystemColors.Window and a plain ARGB
        ' color with the same RGB count as equal here.
        Return (vcol1.R = vcol2.R) And (vcol1.G = vcol2.G) And (vcol1.B = vcol2.B)
    End Function

    Private Function NewColor(ByVal vcolOldCol As Color, ByVal vblnForCmd As Boolean) As Color
        ' Color.Equals matches only the actual SystemColors values, not plain ARGB colors with the
        ' same RGB. For command controls four system colors map to the *Cmd slots; otherwise eight
        ' map to the general system slots. Unmatched colors, and any exception, return the input
        ' unchanged.
        Try
            If vblnForCmd Then
                If vcolOldCol.Equals(SystemColors.Highlight) Then Return Item(menuType.SystemHighlightCmd)
                If vcolOldCol.Equals(SystemColors.HighlightText) Then Return Item(menuType.SystemHighlightTextCmd)
                If vcolOldCol.Equals(SystemColors.Control) Then Return Item(menuType.SystemControlCmd)
                If vcolOldCol.Equals(SystemColors.ControlText) Then Return Item(menuType.SystemControlTextCmd)
                Return vcolOldCol
            End If
            If vcolOldCol.Equals(SystemColors.Window) Then Return Item(menuType.SystemWindow)
            If vcolOldCol.Equals(SystemColors.WindowText) Then Return Item(menuType.SystemWindowText)
            If vcolOldCol.Equals(SystemColors.Highlight) Then Return Item(menuType.SystemHighlight)
            If vcolOldCol.Equals(SystemColors.HighlightText) Then Return Item(menuType.SystemHighlightText)
            If vcolOldCol.Equals(SystemColors.Control) Then Return Item(menuType.SystemControl)
            If vcolOldCol.Equals(SystemColors.ControlDark) Then Return Item(menuType.SystemControlDark)
            If vcolOldCol.Equals(SystemColors.ControlDarkDark) Then Return Item(menuType.SystemControlDarkDark)
            If vcolOldCol.Equals(SystemColors.ControlText) Then Return Item(menuType.SystemControlText)
            Return vcolOldCol
        Catch e As Exception
            Return vcolOldCol
        End Try
    End Function

End Class
