' Drives the filter grid of uctFilter and supplies the condition, change and range objects behind
' it. Entering a cell puts input help into lblFilterHelp, chosen by the column and by the row's
' field type. Validating an edited value cell first resets the opposing age or last-learned
' criterion, then either refreshes the match count or rereads the filter, depending on
' chkFilterCount. clsFilterCond tests a value against an optional lower and upper bound,
' clsFilterChange applies one arithmetic or text action to a value, and clsFilterRange holds
' per-field limits that start at sentinel extremes. The grid rows and meintFilterRowFT share their
' row indices with mdtabFilter.
Option Strict On
Option Explicit On

Partial Friend Class uctFilter
	Inherits System.Windows.Forms.UserControl

    'Die Tabelle, in der die auszuwertenden Felder der Vokabeltabelle
    'dargestellt werden.

    Private Sub dgvFilter_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFilter.CellEnter
        ' Builds the help line for the cell just entered. The column decides whether input or
        ' change syntax applies, and the row's entry in meintFilterRowFT picks the example set, so
        ' that array must stay index-aligned with the rows of mdtabFilter.
        Dim strText As String
        Dim strColumn As String

        ' Header cells (negative indices) and grid rows beyond mdtabFilter have no field type
        ' entry, so the help label is blanked instead of reading that array.
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Or e.RowIndex >= mdtabFilter.Rows.Count Then
            Me.lblFilterHelp.Text = ""
            Exit Sub
        End If
        strText = " "
        ' Branching is on the column name rather than its position, so reordering the columns does
        ' not change which help is shown.
        strColumn = CStr(Me.dgvFilter.Columns.Item(e.ColumnIndex).Name)
        Select Case strColumn
            Case mstrCOL_STR_VALUE
                ' Field types not listed here fall to the Case Else text help, which gives
                ' wildcard and alphabetical range examples.
                Select Case meintFilterRowFT(e.RowIndex)
                    Case genuFT.Value
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. 0 | > 50 | <= 80 | 20 - 60 | * " & _
                            "(für den gewünschten Wertungsbereich. * für alle)§01605§")
                    Case genuFT.FirstLearned, genuFT.LastLearned, _
                            genuFT.DateCreated, genuFT.DateChanged
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. 1.1.2008 - 31.12.2008 " & _
                            "| < 25.4.2009 | * (gewünschter Datumsbereich)§01606§")
                    Case genuFT.Age
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. 0 - 7 | > 30 | <= 14 | 31 - 365 | * " & _
                            "(gewünschter Bereich von Tagen seit dem letzten Lernen)§01607§")
                    Case genuFT.Book
                        strText = Ty( _
                            "Mögliche Eingaben: 1 | 0 | * " & _
                            "(gesetzt | nicht gesetzt | beliebig)§01608§")
                    Case genuFT.Units, genuFT.SelRef
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. 5 | > 10 | <= 7 | 3-17 | * " & _
                            "(für den gewünschten Zahlenbereich. * für alle)§01609§")
                    ' The box help is the only one that gets extra arguments: four captions from
                    ' clsTutResult are passed together with the text, and gGraphStyleTut selects
                    ' the supply and learned captions.
                    Case genuFT.TutBox
                        strText = Tx(Ty( _
                            "Mögliche Eingaben: z.B. ~1 | 1 | 2 - 4 | ~2 (Vorrat | Fläche 1 | " & _
                            "Fläche 2 bis 4 | Gelernt) oder ~3 | ~4 | * (neu eingegeben | ausgeschlossen " & _
                            "| beliebig). Alle Eingaben werden durch Zahlen ersetzt.§06397§"), _
                            clsTutResult.TutBoxSupplyCaption(gGraphStyleTut), _
                            clsTutResult.TutBoxLearnedCaption(gGraphStyleTut), _
                            clsTutResult.TutBoxNewCaption, clsTutResult.TutBoxOutCaption)
                    Case genuFT.VocID, genuFT.SelNum
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. 150 | > 400 | <= 40 | 100 - 199 | * " & _
                            "(für den gewünschten Zahlenbereich. * für alle)§01610§")
                    Case genuFT.VocEntry
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. *phr* (Einträge mit Beispielsätzen) | " & _
                            "*gap* (Einträge mit Lücken) | *sty x* (Einträge mit Text im Schriftstil x) " & _
                            "| *inf* (Einträge mit Lernhilfen) | *med* (Einträge mit Media-Verweisen)§01611§")
                Case Else
                    strText = Ty( _
                        "Mögliche Eingaben: z.B. b* | *ver* | > 'e' | 'f' - 'gzz' " & _
                        "(Text soll mit 'b' beginnen | 'ver' enthalten | alphabetisch hinter 'e' stehen " & _
                        "| zwischen 'f' und 'gzz' liegen)§01612§")
                End Select

            Case mstrCOL_STR_CHANGE
                ' A read-only cell wins over the field type, so a locked row shows the
                ' not-changeable notice before its type is looked at.
                If Me.dgvFilter.Rows(e.RowIndex).Cells(mstrCOL_STR_CHANGE).ReadOnly Then
                    strText = Ty("(Dieses Feld kann nicht geändert werden)§01613§")
                Else
                    Select Case meintFilterRowFT(e.RowIndex)
                        Case genuFT.Value, genuFT.SelNum
                            strText = Ty( _
                                "Mögliche Eingaben: z.B. = 20 | + 40 | - 10 | * 1.5 | / 2 | * " & _
                                "(auf 20 setzen | um 40 erhöhen | um 10 vermindern | mit 1.5 multiplizieren " & _
                                "| durch 2 teilen | nicht ändern)§01614§")
                        Case genuFT.FirstLearned, genuFT.LastLearned, _
                                genuFT.DateCreated, genuFT.DateChanged
                            strText = Ty( _
                                "Mögliche Eingaben: z.B. = 14.01.2009 | + 14 | - 30 | * " & _
                                "(auf 14.01.2009 setzen | um 14 Tage erhöhen | um 30 Tage vermindern " & _
                                "| nicht ändern)§01615§")
                        Case genuFT.Age
                            strText = Ty( _
                                "Mögliche Eingaben: z.B. = 7 | + 14 | - 30 | * 3 | / 2 | * " & _
                                "(auf 7 Tage setzen | um 14 Tage erhöhen | um 30 Tage vermindern " & _
                                "| mit 3 multiplizieren | durch 2 teilen | nicht ändern)§01616§")
                        Case genuFT.Units
                            strText = Ty( _
                                "Mögliche Eingaben: z.B. = 7 | + 2 | - 3 | * 3 | / 2 | * " & _
                                "(auf 7 Lektionen setzen | um 2 erhöhen | um 3 vermindern " & _
                                "| mit 3 multiplizieren | durch 2 teilen | nicht ändern)§01617§")
                        Case genuFT.Book
                            strText = Ty( _
                                "Mögliche Eingaben: 1 | 0 | * (setzen | löschen | nicht ändern)§01618§")
                        Case genuFT.SelRef
                            strText = Ty( _
                                "Mögliche Eingaben: z.B. = 5 | + 3 | - 1 | * 2 | / 2 | * " & _
                                "(auf 5 setzen | um 3 erhöhen | um 1 vermindern " & _
                                "| mit 2 multiplizieren | durch 2 teilen | nicht ändern)§01619§")
                        ' VocID rows get the not-changeable notice even when their change cell is
                        ' not read-only.
                        Case genuFT.VocID
                            strText = Ty("(Dieses Feld kann nicht geändert werden)§01620§")
                    Case Else
                        strText = Ty( _
                            "Mögliche Eingaben: z.B. 'Abcde' | + 'Defgh' " & _
                            "(gesamten Eintrag durch 'Abcde' ersetzen | 'Defgh' hinten anhängen)§01621§")
                    End Select
                End If

            ' Every column other than the value and change columns gets only the no-input notice.
            Case Else
                strText = Ty("(In dieser Spalte sind keine Eingaben möglich!)§01622§")

        End Select

        Me.lblFilterHelp.Text = strText
    End Sub

    ''' <summary>
    ''' Only under Mono does the end of editing rerun the validation handler; on other runtimes
    ''' CellValidated alone recounts.
    ''' </summary>
    Private Sub dgvFilter_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFilter.CellEndEdit
        ' Mono's grid raises CellValidated before it writes the edited value into mdtabFilter, so
        ' the count did not follow the criterion; its CellEndEdit comes after the write.
        If clsMonoProblem.IsRunningInMono() Then dgvFilter_CellValidated(sender, e)
    End Sub

    ''' <summary>
    ''' Reacts once a cell has been validated; only the value column is handled, so edits in other
    ''' columns trigger nothing here.
    ''' </summary>
    Private Sub dgvFilter_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFilter.CellValidated
        Dim strColumn As String
        Dim drowNew As DataRow
        Dim blnResult As Boolean
        Dim rintRelFilter As genuFT, rintRow As Integer

        ' Grid rows beyond mdtabFilter have no DataRow behind them, so they are skipped.
        If e.RowIndex < 0 Or e.RowIndex >= mdtabFilter.Rows.Count Then Exit Sub
        strColumn = CStr(Me.dgvFilter.Columns.Item(e.ColumnIndex).Name)

        Select Case strColumn
            Case mstrCOL_STR_VALUE
                drowNew = mdtabFilter.Rows(e.RowIndex)
                Try
                    'Falls ein Wert eingegeben wird, ist der zugehörige
                    'Relativfilter auf beliebig zu setzen:
                    rintRelFilter = genuFT.Unknown
                    ' Only a nonblank value triggers the reset, so clearing an Age or LastLearned
                    ' cell leaves its partner untouched. Age and LastLearned exclude each other:
                    ' for example, entering '> 30' in the Age row turns the LastLearned row's
                    ' value into '*'.
                    If Trim(ObjStr(drowNew.Item(mstrCOL_STR_VALUE), "", "")) <> "" Then
                        Select Case meintFilterRowFT(e.RowIndex)
                            Case genuFT.Age
                                rintRelFilter = genuFT.LastLearned
                            Case genuFT.LastLearned
                                rintRelFilter = genuFT.Age
                        End Select
                    End If

                    If rintRelFilter <> genuFT.Unknown Then
                        ' Only the first row with the partner field type is reset, and the new
                        ' value is written into mdtabFilter rather than into the grid cell.
                        For rintRow = 0 To (mdtabFilter.Rows.Count - 1)
                            If meintFilterRowFT(rintRow) = rintRelFilter Then
                                mdtabFilter.Rows(rintRow)(mstrCOL_STR_VALUE) = "*"
                                Exit For
                            End If
                        Next rintRow
                    End If

                    ' With automatic counting on, the count is recalculated only if the filter
                    ' changed. Otherwise the filter is just reread, and the blnResult passed to
                    ' FilterRead is not read afterwards.
                    If BlnOfChk(Me.chkFilterCount) Then
                        FilterShowCount(menuFilterCountTask.CalcIfChanged)
                    Else
                        'Nicht automatisch zählen
                        FilterRead(blnResult)

                    End If
                Catch ex As Exception
                    'Bei einem Fehler nichts machen - Zellinhalt bleibt dann unverändert.
                End Try
        End Select


    End Sub

#Region "... zu svtEnum"
    ''' <summary>
    ''' Selects the operation in the clsFilterChange ApplyTo methods. Multiply and Divide have no
    ''' effect in ApplyToString.
    ''' </summary>
    Friend Enum menuChangeAction
        SetNew = 0
        Add = 1
        Subtract = 2
        Multiply = 3
        Divide = 4
    End Enum

    Friend Enum menuClient
        Frame = 0
        OutputFrame = 1
        DBEdit = 2
        TutStart = 3
    End Enum

    ''' <summary>
    ''' Upper-bound comparison of a clsFilterCond. Its values 5 and 6 do not overlap those of
    ''' menuCompTypeMin, and only Unused = 0 is shared, so each comparison of either kind keeps a
    ''' distinct number.
    ''' </summary>
    Friend Enum menuCompTypeMax
        [Unused] = 0
        LessOrEqual = 5
        Less = 6
    End Enum

    ''' <summary>
    ''' Lower-bound comparison. For strings, Equal is a Like pattern test, and Unused skips the
    ''' lower test entirely.
    ''' </summary>
    Friend Enum menuCompTypeMin
        [Unused] = 0
        NotEqual = 1
        Equal = 2
        GreaterOrEqual = 3
        Greater = 4
    End Enum

    ''' <summary>
    ''' Tells FilterShowCount how to treat the displayed count; the validation handler here only
    ''' ever requests CalcIfChanged.
    ''' </summary>
    Friend Enum menuFilterCountTask
        Clear
        CalcIfChanged
        ForceCalc
    End Enum

    ''' <summary>
    ''' Value kind of a condition or change. Dtm shares the Single bound fields with Sng, as
    ''' IsEqualTo shows.
    ''' </summary>
    Friend Enum menuVarType
        Int
        Sng
        Str
        Dtm
    End Enum
#End Region

End Class

''' <summary>
''' One filter criterion on a table field: an optional lower bound under meintCompTypeMin and an
''' optional upper bound under meintCompTypeMax. The bounds are kept in whichever Integer, Single or
''' String fields match meintVarType. Both comparison types start as Unused (0), so a new condition
''' matches every value until they are set.
''' </summary>
Friend Class clsFilterCond
    Friend mstrTable As String
    Friend mstrField As String
    Friend meintFieldType As genuFT
    Friend meintVarType As uctFilter.menuVarType

    Friend mintIntegerMin As Integer
    Friend mintIntegerMax As Integer
    Friend mstrStrMin As String
    Friend mstrStrMax As String
    Friend msngSingleMin As Single
    Friend msngSingleMax As Single
    Friend meintCompTypeMin As uctFilter.menuCompTypeMin
    Friend meintCompTypeMax As uctFilter.menuCompTypeMax
    Friend Sub New(ByVal vstrTable As String, ByVal vstrField As String, _
                       ByVal veintFieldType As genuFT, ByVal veintVarType As uctFilter.menuVarType)
        Me.mstrTable = vstrTable
        Me.mstrField = vstrField
        Me.meintFieldType = veintFieldType
        Me.meintVarType = veintVarType
    End Sub

    'Controllt, ob der angegebene Integerwert die Bedingung erfüllt.
    Friend Function Matches(ByVal vintInteger As Integer) As Boolean
        ' The lower test runs first, and the upper test only if it passed. Example: GreaterOrEqual
        ' 20 with LessOrEqual 60 and value 70 passes 70 >= 20, then fails 70 <= 60, giving False.
        ' With both types Unused, every value gives True.
        Matches = True
        Select Case Me.meintCompTypeMin
            Case uctFilter.menuCompTypeMin.[Unused]
            Case uctFilter.menuCompTypeMin.NotEqual
                Matches = (vintInteger <> Me.mintIntegerMin)
            Case uctFilter.menuCompTypeMin.Equal
                Matches = (vintInteger = Me.mintIntegerMin)
            Case uctFilter.menuCompTypeMin.GreaterOrEqual
                Matches = (vintInteger >= Me.mintIntegerMin)
            Case uctFilter.menuCompTypeMin.Greater
                Matches = (vintInteger > Me.mintIntegerMin)
        End Select

        If Matches Then
            Select Case Me.meintCompTypeMax
                Case uctFilter.menuCompTypeMax.[Unused]
                Case uctFilter.menuCompTypeMax.LessOrEqual
                    Matches = (vintInteger <= Me.mintIntegerMax)
                Case uctFilter.menuCompTypeMax.Less
                    Matches = (vintInteger < Me.mintIntegerMax)
            End Select
        End If
    End Function

    'Controllt, ob der angegebene Singlewert die Bedingung erfüllt.
    Friend Function Matches(ByVal vsngSingle As Single) As Boolean
        ' Same two-step test as the Integer overload, using msngSingleMin and msngSingleMax; Equal
        ' and NotEqual compare the Singles exactly.
        Matches = True
        Select Case Me.meintCompTypeMin
            Case uctFilter.menuCompTypeMin.[Unused]
            Case uctFilter.menuCompTypeMin.NotEqual
                Matches = (vsngSingle <> Me.msngSingleMin)
            Case uctFilter.menuCompTypeMin.Equal
                Matches = (vsngSingle = Me.msngSingleMin)
            Case uctFilter.menuCompTypeMin.GreaterOrEqual
                Matches = (vsngSingle >= Me.msngSingleMin)
            Case uctFilter.menuCompTypeMin.Greater
                Matches = (vsngSingle > Me.msngSingleMin)
        End Select

        If Matches Then
            Select Case Me.meintCompTypeMax
                Case uctFilter.menuCompTypeMax.[Unused]
                Case uctFilter.menuCompTypeMax.LessOrEqual
                    Matches = (vsngSingle <= Me.msngSingleMax)
                Case uctFilter.menuCompTypeMax.Less
                    Matches = (vsngSingle < Me.msngSingleMax)
            End Select
        End If
    End Function

    'Controllt, ob der angegebene Stringwert die Bedingung erfüllt.
    Friend Function Matches(ByVal vstrStr As String) As Boolean
        Dim intComp As Integer

        Matches = True

        ' StrComp with CompareMethod.Text ignores case and returns -1, 0 or 1, so NotEqual and the
        ' order tests treat 'Ver' and 'ver' alike.
        intComp = StrComp(vstrStr, Me.mstrStrMin, CompareMethod.Text)
        Select Case Me.meintCompTypeMin
            Case uctFilter.menuCompTypeMin.[Unused]
            Case uctFilter.menuCompTypeMin.NotEqual
                Matches = (intComp <> 0)
            Case uctFilter.menuCompTypeMin.Equal
                ' '[' opens a character list in a Like pattern, so these four literal-bracket
                ' patterns are tested with plain searches instead of Like.
                Select Case Me.mstrStrMin
                    Case "*[*"
                        Matches = (InStr(vstrStr, "[", CompareMethod.Binary) > 0)
                    Case "*]*"
                        Matches = (InStr(vstrStr, "]", CompareMethod.Binary) > 0)
                    Case "[*"
                        Matches = StrBeginsWith(vstrStr, "[", True)
                    Case "*]"
                        Matches = StrEndsWith(vstrStr, "]", True)
                    Case Else
                        ' Any other Equal value acts as a Like pattern: 'b*' matches text starting
                        ' with b, and '*ver*' matches 'vergessen'. A value without wildcards works
                        ' as a whole-text match.
                        Matches = (vstrStr Like Me.mstrStrMin)
                End Select
            Case uctFilter.menuCompTypeMin.GreaterOrEqual
                Matches = (intComp >= 0)
            Case uctFilter.menuCompTypeMin.Greater
                Matches = (intComp > 0)
        End Select

        If Matches Then
            ' Upper bound, for example with the range 'f' - 'gzz': 'gabel' compares below 'gzz'
            ' and passes, while 'haus' compares above it and fails.
            intComp = StrComp(vstrStr, Me.mstrStrMax, CompareMethod.Text)
            Select Case Me.meintCompTypeMax
                Case uctFilter.menuCompTypeMax.[Unused]
                Case uctFilter.menuCompTypeMax.LessOrEqual
                    Matches = (intComp <= 0)
                Case uctFilter.menuCompTypeMax.Less
                    Matches = (intComp < 0)
            End Select
        End If
    End Function

    ''' <summary>
    ''' Compares table, field, both types and both comparison kinds first. It then compares only the
    ''' bound fields that belong to vNewCond's variable type, so leftover values in the other typed
    ''' fields never make two conditions differ.
    ''' </summary>
    Friend Function IsEqualTo(ByVal vNewCond As clsFilterCond) As Boolean
        'Alle Felder auf Identität prüfen
        If Me.mstrTable <> vNewCond.mstrTable Then Return False
        If Me.mstrField <> vNewCond.mstrField Then Return False
        If Me.meintFieldType <> vNewCond.meintFieldType Then Return False
        If Me.meintVarType <> vNewCond.meintVarType Then Return False
        If Me.meintCompTypeMin <> vNewCond.meintCompTypeMin Then Return False
        If Me.meintCompTypeMax <> vNewCond.meintCompTypeMax Then Return False

        Select Case vNewCond.meintVarType
            Case uctFilter.menuVarType.Int
                If Me.mintIntegerMin <> vNewCond.mintIntegerMin Then Return False
                If Me.mintIntegerMax <> vNewCond.mintIntegerMax Then Return False
            Case uctFilter.menuVarType.Sng, uctFilter.menuVarType.Dtm
                If Me.msngSingleMin <> vNewCond.msngSingleMin Then Return False
                If Me.msngSingleMax <> vNewCond.msngSingleMax Then Return False
            Case uctFilter.menuVarType.Str
                If Me.mstrStrMin <> vNewCond.mstrStrMin Then Return False
                If Me.mstrStrMax <> vNewCond.mstrStrMax Then Return False
        End Select
        Return True
    End Function
    ''' <summary>
    ''' Unlike IsEqualTo, this ignores bounds and comparison types: two conditions on the same
    ''' table, field and field type count as the same field even if their limits differ.
    ''' </summary>
    Friend Function UsesSameFieldAs(ByVal vCond As clsFilterCond) As Boolean
        Dim blnEqual As Boolean

        'Die Felder auf Übereinstimmung prüfen:
        If (Me.meintFieldType = vCond.meintFieldType) Then
            If (Me.mstrField = vCond.mstrField) Then
                If (Me.mstrTable = vCond.mstrTable) Then
                    blnEqual = True
                End If
            End If
        End If
        UsesSameFieldAs = blnEqual
    End Function
End Class

''' <summary>
''' One change from the change column: meintAction together with a value in the field that matches
''' meintVarType. SetNew is 0, so a new object replaces the value unless meintAction is assigned.
''' </summary>
Friend Class clsFilterChange
    Friend mstrField As String
    Friend meintFieldType As genuFT
    Friend meintVarType As uctFilter.menuVarType

    Friend mintValInteger As Integer
    Friend mstrValStr As String
    Friend msngValSingle As Single
    Friend meintAction As uctFilter.menuChangeAction
    Friend Sub New(ByVal vstrField As String, ByVal veintFieldType As genuFT, ByVal veintVarType As uctFilter.menuVarType)
        Me.mstrField = vstrField
        Me.meintFieldType = veintFieldType
        Me.meintVarType = veintVarType
    End Sub

    'Modifiziert den angegebenen Integer entsprechend den in diesem
    'Objekt festgelegten Vorgaben.
    Friend Sub ApplyToInteger(ByRef rintIInteger As Integer)
        Select Case Me.meintAction
            Case uctFilter.menuChangeAction.SetNew
                rintIInteger = Me.mintValInteger
            Case uctFilter.menuChangeAction.Add
                rintIInteger = rintIInteger + Me.mintValInteger
            Case uctFilter.menuChangeAction.Subtract
                rintIInteger = rintIInteger - Me.mintValInteger
            Case uctFilter.menuChangeAction.Multiply
                rintIInteger = rintIInteger * Me.mintValInteger
            Case uctFilter.menuChangeAction.Divide
                If Me.mintValInteger <> 0 Then
                    ' A divisor of zero is skipped and leaves the value as it was. Otherwise /
                    ' gives a Double, and CInt rounds halves to even: 7 / 2 = 3.5 becomes 4, while
                    ' 5 / 2 = 2.5 becomes 2.
                    rintIInteger = CInt(rintIInteger / Me.mintValInteger)
                End If
        End Select
    End Sub

    'Modifiziert den angegebenen Single entsprechend den in diesem
    'Objekt festgelegten Vorgaben.
    Friend Sub ApplyToSingle(ByRef rsngISingle As Single)
        Select Case Me.meintAction
            Case uctFilter.menuChangeAction.SetNew
                rsngISingle = Me.msngValSingle
            Case uctFilter.menuChangeAction.Add
                rsngISingle = rsngISingle + Me.msngValSingle
            Case uctFilter.menuChangeAction.Subtract
                rsngISingle = rsngISingle - Me.msngValSingle
            Case uctFilter.menuChangeAction.Multiply
                rsngISingle = rsngISingle * Me.msngValSingle
            Case uctFilter.menuChangeAction.Divide
                ' A zero divisor leaves the value unchanged here too, so the result never becomes
                ' infinite or NaN.
                If Me.msngValSingle <> 0 Then
                    rsngISingle = rsngISingle / Me.msngValSingle
                End If
        End Select
    End Sub

    'Modifiziert den angegebenen Double entsprechend den in diesem
    'Objekt festgelegten Vorgaben.
    Friend Sub ApplyToDouble(ByRef rdblIDouble As Double)
        ' Double values are changed with msngValSingle widened to Double, so the operand carries
        ' only Single precision.
        Select Case Me.meintAction
            Case uctFilter.menuChangeAction.SetNew
                rdblIDouble = Me.msngValSingle
            Case uctFilter.menuChangeAction.Add
                rdblIDouble = rdblIDouble + Me.msngValSingle
            Case uctFilter.menuChangeAction.Subtract
                rdblIDouble = rdblIDouble - Me.msngValSingle
            Case uctFilter.menuChangeAction.Multiply
                rdblIDouble = rdblIDouble * Me.msngValSingle
            Case uctFilter.menuChangeAction.Divide
                If Me.msngValSingle <> 0 Then
                    rdblIDouble = rdblIDouble / Me.msngValSingle
                End If
        End Select
    End Sub

    'Modifiziert den angegebenen String entsprechend den in diesem
    'Objekt festgelegten Vorgaben.
    Friend Sub ApplyToString(ByRef rstrIStr As String)
        ' Only SetNew, Add and Subtract act on text. Add appends ('Haus' with 'e' gives 'Hause'),
        ' Subtract removes the text through SReplace, and Multiply or Divide leave the string as
        ' it is.
        Select Case Me.meintAction
            Case uctFilter.menuChangeAction.SetNew
                rstrIStr = Me.mstrValStr
            Case uctFilter.menuChangeAction.Add
                rstrIStr = rstrIStr & Me.mstrValStr
            Case uctFilter.menuChangeAction.Subtract
                rstrIStr = SReplace(rstrIStr, Me.mstrValStr, "", False)
        End Select
    End Sub

End Class

''' <summary>
''' Holds the limits of one filter row's field in Integer, Single and String form, together with
''' that row's grid index.
''' </summary>
Friend Class clsFilterRange
    'Bei der Formularinitialisierung liegen die Bereichsgrenzen auf ihrem extremsten Wert:
    Private Const mintINTEGER_MIN_NULL As Integer = Integer.MaxValue
    Private Const mintINTEGER_MAX_NULL As Integer = Integer.MinValue
    Private Const msngSINGLE_MIN_NULL As Single = Single.MaxValue
    Private Const msngSINGLE_MAX_NULL As Single = Single.MinValue

    Friend mintRowIndex As Integer
    Friend mstrFieldName As String
    Friend meintFieldType As genuFT
    Friend meintVarType As uctFilter.menuVarType

    Friend mintIntegerMin As Integer
    Friend mintIntegerMax As Integer
    Friend msngSingleMin As Single
    Friend msngSingleMax As Single
    Friend mstrStrMin As String
    Friend mstrStrMax As String
    Friend Sub New(ByVal vintRowIndex As Integer, ByVal vstrIFieldName As String, _
                       ByVal veintIFT As genuFT, ByVal veintVarType As uctFilter.menuVarType)
        Me.mintRowIndex = vintRowIndex
        Me.mstrFieldName = vstrIFieldName
        Me.meintFieldType = veintIFT
        Me.meintVarType = veintVarType
        Me.Reset()
    End Sub

    ''' <summary>
    ''' Only the numeric bounds go back to their sentinels; the string bounds are not touched and
    ''' start as Nothing.
    ''' </summary>
    Friend Sub Reset()
        Me.mintIntegerMin = mintINTEGER_MIN_NULL
        Me.mintIntegerMax = mintINTEGER_MAX_NULL
        Me.msngSingleMin = msngSINGLE_MIN_NULL
        Me.msngSingleMax = msngSINGLE_MAX_NULL
    End Sub

    'Alle mit dem Startwert überlebende Wertgrenzen werden auf 0 gesetzt:
    Friend Sub ClearIfNull()
        ' Each bound is checked on its own, so a range in which only the maximum was set keeps
        ' that maximum and gets a minimum of 0.
        If Me.mintIntegerMin = mintINTEGER_MIN_NULL Then
            Me.mintIntegerMin = 0
        End If
        If Me.mintIntegerMax = mintINTEGER_MAX_NULL Then
            Me.mintIntegerMax = 0
        End If
        If Me.msngSingleMin = msngSINGLE_MIN_NULL Then
            Me.msngSingleMin = 0.0!
        End If
        If Me.msngSingleMax = msngSINGLE_MAX_NULL Then
            Me.msngSingleMax = 0.0!
        End If
    End Sub
End Class
