''' <summary>
''' Interprets the tab-separated title row of a vocabulary table and records where each column
''' lives. Fixed keyword columns such as ID or CAPITALS are stored as column indexes. Every other
''' title is read as a language code with an optional _INFORMAL or _FORMAL suffix, and it is
''' appended to mUICol when gLangInfos knows the code. Problems go to the passed log rather than
''' being thrown, so callers must check Valid afterwards.
''' </summary>
Friend Class clsUICols
    'Spaltentitel, welche zwingend sein müssen und daher unveränderlich sind
    '(Alle Übersetzungen werden je nach gewählter Übersetzung angezeigt und trotzdem eingelesen, auch wenn sie in der Tabelle nicht enthalten sind)
    Friend Const mstrCOL_ID As String = "ID"
    Friend Const mstrCOL_TYPE As String = "TYPE"
    Friend Const mstrCOL_ADDRESS As String = "ADDRESS"
    Friend Const mstrCOL_HELP_PAGE As String = "HELP"
    Friend Const mstrCOL_CAPITALS As String = "CAPITALS"
    Friend Const mstrCOL_EXPLANATION As String = "EXPLANATION"
    Friend Const mstrCOL_OLD_ID As String = "OLD_ID"
    Friend Const mstrCOL_VERY_OLD_ID As String = "VERY_OLD_ID"
    Friend Const mstrCOL_COMMENT As String = "COMMENT"
    ''' <summary>
    ''' Matched against uppercased titles, so a column written as xx_formal is recognised too; the
    ''' suffix is stripped before the language lookup.
    ''' </summary>
    Friend Const mstrFORMAL_CAPTION As String = "_FORMAL"
    Friend Const mstrINFORMAL_CAPTION As String = "_INFORMAL"

    ''' <summary>
    ''' Number of all columns in the title row, including ignored and unrecognised ones, whereas
    ''' mintNUICol counts only the language columns kept.
    ''' </summary>
    Friend mintCount As Integer
    'Index in der Sprache, die für das Kontrollordnungsmerkmal jeder Vokabel verwendet wird
    Friend mintIndexID As Integer = -1
    'Typ des Kapitels (reguläre Vokabeln, Defis, Kolumnentitel, etc.)
    Private mintIndexType As Integer = -1
    'Fundstelle des Verweises
    Private mintIndexAddress As Integer = -1
    Private mintIndexHelpPage As Integer = -1
    'capitals.dic-Eintrag
    Friend mintIndexCapitals As Integer = -1
    'Index des Felds in der Tabelle, das die Erklärung der Vokabel enthält
    Private mintIndexExplanation As Integer = -1
    'Array enthält für jede Spalte, die Vokabeln oder Kapitelbezeichnungen in fremden Sprachen enthält, Informationen
    Friend mUICol() As clsUICol
    'Anzahl der belegten Elemente
    Friend mintNUICol As Integer = 0

    Friend Sub New(ByVal vstrTitleRow As String, ByVal vLog As clsToolsLog)
        'Erste Zeile übernehmen
        Dim strTitle() As String
        Dim i As Integer
        Dim strTitleLC As String
        Dim strLangSpecifier As String
        Dim strISOCode As String
        Dim LangInfo As clsLangInfo
        Dim ISOLang As clsISOLang

        strTitle = Split(vstrTitleRow, Microsoft.VisualBasic.vbTab)
        If strTitle IsNot Nothing AndAlso strTitle.Length > 0 Then
            mintCount = strTitle.Length
            For i = 0 To strTitle.Length - 1
                ' Despite its name, strTitleLC holds the uppercased title, which makes the
                ' comparisons with the uppercase constants case-insensitive.
                strTitleLC = UCase(strTitle(i))
                Select Case strTitleLC
                    Case mstrCOL_ID : mintIndexID = i
                    Case mstrCOL_TYPE : mintIndexType = i
                    Case mstrCOL_ADDRESS : mintIndexAddress = i
                    Case mstrCOL_HELP_PAGE : mintIndexHelpPage = i
                    Case mstrCOL_CAPITALS : mintIndexCapitals = i
                    Case mstrCOL_EXPLANATION : mintIndexExplanation = i
                    Case mstrCOL_OLD_ID 'ignorieren
                    Case mstrCOL_VERY_OLD_ID 'ignorieren
                    Case Else
                        'Zunächst bei Sprachaddition Spaltenkopf kürzen
                        strLangSpecifier = ""
                        ' For a title XX_INFORMAL (11 characters), the 9-character suffix is cut
                        ' off, leaving the code XX with the specifier -INFORMAL; a title without
                        ' either suffix is used whole as the code.
                        If StrEndsWith(strTitleLC, mstrINFORMAL_CAPTION, True) Then
                            strLangSpecifier = "-INFORMAL"
                            strISOCode = Left(strTitleLC, strTitleLC.Length - mstrINFORMAL_CAPTION.Length)
                        ElseIf StrEndsWith(strTitleLC, mstrFORMAL_CAPTION, True) Then
                            strLangSpecifier = "-FORMAL"
                            strISOCode = Left(strTitleLC, strTitleLC.Length - mstrFORMAL_CAPTION.Length)
                        Else
                            strISOCode = strTitleLC
                        End If

                        'Dann anhand des Codes Sprache identifizieren
                        LangInfo = gLangInfos.LangInfo(strISOCode)

                        'Dann Informationen speichern
                        If LangInfo Is Nothing Then 'Unbekannte Sprache oder multilingual
                            ' InStr returns 0 when COMMENT does not occur, so only titles lacking
                            ' it produce a warning; a title containing COMMENT anywhere is dropped
                            ' silently, and in both cases the column is not added.
                            If InStr(strISOCode, mstrCOL_COMMENT) = 0 Then
                                vLog.AppendLineUI(clsToolsLog.menuType.Warning, 0, strTitle(i), Tx(Ty("Spaltentitel unbekannt! Bitte ergänzen Sie ggf. den Zusatz '~1' im Spaltentitel, um zu kennzeichnen, dass die Spalte beim Importieren ignoriert werden soll.§06016§"), mstrCOL_COMMENT), False)
                            End If

                        Else 'Eine der bekannten Sprachen
                            ISOLang = New clsISOLang(LangInfo.mISOLang(True) & strLangSpecifier)
                            ' The first column of a language wins; a later column matching it
                            ' under IsEqual(..., True) is left out and reported as a duplicate.
                            If Not ContainsISOLang(ISOLang) Then
                                Call Add(i, ISOLang, strTitle(i))
                            Else
                                vLog.AppendLineUI(clsToolsLog.menuType.Warning, 0, strTitle(i), Tx(Ty("Sprache ~1 mehrfach! Jede Sprache darf nur in einer Spalte verzeichnet sein.§07646§"), strTitle(i)), False)
                            End If
                        End If
                End Select
            Next
        End If

        'Check Pflichtfelder
        If mintIndexID < 0 Then vLog.AppendLineUI(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Ohne diese Spalte kann die Tabelle nicht eingelesen werden.§06017§"), mstrCOL_ID), False)
        ' Like the ID check above, a missing column is only logged as an error; construction still
        ' finishes, and Valid repeats these checks.
        If mintIndexCapitals < 0 Then vLog.AppendLineUI(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Ohne diese Spalte kann die Tabelle nicht eingelesen werden.§06018§"), mstrCOL_CAPITALS), False)
        If Not ContainsISOLang(clsISOLang.German_Formal) Then
            vLog.AppendLineUI(clsToolsLog.menuType.Err, 0, Tx(Ty("Die Spalte '~1' konnte nicht identifiziert werden! Ohne diese Spalte kann die Tabelle nicht eingelesen werden.§06019§"), clsUICols.ColTitle(clsISOLang.German_Formal)), False)
        ElseIf Me.ForeignLangCount = 0 Then
            ' Reached only when the German formal column exists, so this hint never appears
            ' alongside the missing-German error.
            vLog.AppendLineUI(clsToolsLog.menuType.Info, 0, Tx(Ty("Es wurde lediglich die Sprach-Spalte '~1' gefunden; Übersetzungs-Spalten wurden nicht identifiziert.§06020§"), clsUICols.ColTitle(clsISOLang.German_Formal)), False)
        End If

    End Sub

    ''' <summary>
    ''' Grows mUICol by one element per call with ReDim Preserve, so the new element's array index
    ''' is the count before the increment.
    ''' </summary>
    Private Sub Add(ByVal vintTableIndex As Integer,
                    ByVal vISOLang As clsISOLang,
                    ByVal vstrTitle As String)
        'Information hinzufügen
        ReDim Preserve mUICol(mintNUICol)
        mUICol(mintNUICol) = New clsUICol(Me, vintTableIndex, mintNUICol, vISOLang, vstrTitle)
        mintNUICol = mintNUICol + 1
    End Sub

    Friend Function ContainsISOLang(ByVal vISOLang As clsISOLang) As Boolean
        'Sprache vorhanden? (auch wenn abweichendes multilinguales Kürzel)
        Dim i As Integer
        Dim blnFound As Boolean

        blnFound = False
        ' With no language columns mintNUICol is 0, the body never runs and False is returned
        ' without touching mUICol, which is then still Nothing.
        For i = 0 To mintNUICol - 1
            If mUICol(i).mISOLang.IsEqual(vISOLang, True) Then
                blnFound = True
                Exit For
            End If
        Next

        ContainsISOLang = blnFound

    End Function

    ''' <summary>
    ''' Returns the first column whose language matches, or Nothing when none does.
    ''' </summary>
    Friend Function UICol(ByVal vISOLang As clsISOLang) As clsUICol
        'Array-Positionsobjekt ermitteln
        Dim i As Integer
        Dim col As clsUICol

        col = Nothing
        For i = 0 To mintNUICol - 1
            If mUICol(i).mISOLang.IsEqual(vISOLang, True) Then
                col = mUICol(i)
                Exit For
            End If
        Next

        UICol = col

    End Function

    Friend Shared ReadOnly Property ColTitle(ByVal vISOLang As clsISOLang) As String
        Get
            'Spaltentitel ermitteln
            Dim strColTitle As String

            ' The title is the English language name in upper case plus the formal or informal
            ' suffix; any other add-on is flagged via UnexpectedCase and the bare name is
            ' returned.
            strColTitle = UCase(gLangInfos.FirstName(vISOLang, clsLangInfo.menuDisplayLang.English, True))
            If vISOLang.HasAddOnInformal Then Return strColTitle & mstrINFORMAL_CAPTION
            If vISOLang.HasAddOnFormal Then Return strColTitle & mstrFORMAL_CAPTION
            If vISOLang.HasAddOn Then UnexpectedCase("") : Return strColTitle
            Return strColTitle
        End Get
    End Property

    ''' <summary>
    ''' Counts every language column except German formal; the constructor treats a result of 0 as
    ''' only the German column having been found.
    ''' </summary>
    Friend ReadOnly Property ForeignLangCount() As Integer
        Get
            Dim i As Integer
            Dim intRueckgabe As Integer

            intRueckgabe = 0
            For i = 0 To mintNUICol - 1
                If Not mUICol(i).mISOLang.IsEqual(clsISOLang.German_Formal, True) Then
                    intRueckgabe = intRueckgabe + 1
                End If
            Next

            Return intRueckgabe
        End Get
    End Property

    ''' <summary>
    ''' And does not short-circuit, so ContainsISOLang runs even when an index check has already
    ''' failed; the result is the same either way.
    ''' </summary>
    Friend ReadOnly Property Valid() As Boolean
        Get
            'Prüft Pflichtfelder
            Return mintIndexID >= 0 And mintIndexCapitals >= 0 And _
                   ContainsISOLang(clsISOLang.German_Formal)
        End Get
    End Property
End Class
