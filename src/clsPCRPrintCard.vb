' Describes and resolves the header and footer lines printed on a card's front and reverse. Each
' clsPrintCardHeaderElement is either literal text or a bracketed placeholder such as "[type]" or
' "[type:argument]". ToDataStr writes an element to that form and the string constructor parses it
' back. Caption gives an element's label for display, and Value resolves it against one data row
' plus optional training and tutor results. clsPrintCardHeaders owns six front and six reverse
' clsPrintCardHeader slots and maps them onto the clsOpt base arrays for storage. It also answers
' whether a side has any header or footer.
Option Explicit On

''' <summary>
''' One header element: a type plus one type-dependent payload, which is mstrText for Text, mintLang
''' for VocCapt, or mstrTable for RefCont and the Sel types.
''' </summary>
Friend Class clsPrintCardHeaderElement
    Friend Const mstrBR1 As String = "["
    Friend Const mstrBR2 As String = "]"
    Friend Const mstrCOLON As String = ":"

    ''' <summary>
    ''' Members carry the implicit values 0 to 19 (Text is 0, VocCapt is 14, SelAttr is 19), and
    ''' that number is what gets stored inside the brackets, so inserting or reordering members
    ''' would change how already saved strings are parsed.
    ''' </summary>
    Friend Enum menuType
        Text
        '(hier Doppelpunkte-Separator voraussetzen, also alle Zeichen ohne Doppelpunkt sind erlaubt)
        Today
        VocID
        DateCreated
        DateChanged
        Num

        Book
        Value
        Age
        Units
        FirstLearned
        LastLearned

        TutNextDate
        TutBox

        VocCapt
        RefCont

        SelRef
        SelNum
        SelText
        SelAttr
    End Enum

    ''' <summary>
    ''' Decides which payload field is meaningful and which branch every Select Case below takes.
    ''' </summary>
    Friend meintType As menuType

    Friend mstrText As String
    Friend mintLang As Int32
    Friend mstrTable As String

    '---------------------------------------------------------------
    'type-abhängig: mstrText, mintLang, mstrTable
    '---------------------------------------------------------------

    Friend Sub New(ByVal vModel As clsPrintCardHeaderElement)
        meintType = vModel.meintType
        mstrText = vModel.mstrText
        mintLang = vModel.mintLang
        mstrTable = vModel.mstrTable
    End Sub

    ''' <summary>
    ''' For types without payload; all three payload fields stay at their defaults.
    ''' </summary>
    Friend Sub New(ByVal veintType As menuType)
        meintType = veintType
    End Sub

    ''' <summary>
    ''' Only VocCapt takes a language index; any other type is reported through UnexpectedCase and
    ''' is then still assigned as given.
    ''' </summary>
    Friend Sub New(ByVal veintType As menuType, ByVal vintLang As Int32)
        If veintType <> menuType.VocCapt Then UnexpectedCase()
        meintType = veintType
        mintLang = vintLang
    End Sub

    ''' <summary>
    ''' Text stores the string as literal text; every other type stores it as a table name, which
    ''' ToDataStr ignores for the payload-free types.
    ''' </summary>
    Friend Sub New(ByVal veintType As menuType, ByVal vstrTableOrText As String)
        meintType = veintType
        If meintType = menuType.Text Then
            mstrText = vstrTableOrText
        Else
            mstrTable = vstrTableOrText
        End If
    End Sub

    ''' <summary>
    ''' Parses the form written by ToDataStr; anything that cannot be read as a placeholder becomes
    ''' a Text element holding the whole input, so no header content is dropped.
    ''' </summary>
    Friend Sub New(ByVal vstrDataStr As String)
        Dim llngPos As Int32, lstr As String
        Dim lstr1 As String

        ' Both bracket checks must pass; a string missing either the leading "[" or the trailing
        ' "]" is taken verbatim as literal text.
        If Not (StrBeginsWith(vstrDataStr, mstrBR1, True) And StrEndsWith(vstrDataStr, mstrBR2, True)) Then
            'Klammerung fehlerhaft: alles ist Titel-Text
            meintType = menuType.Text
            mstrText = vstrDataStr
            Exit Sub
        End If

        'Klammerung akzeptiert:
        Try
            'innere Datenstruktur untersuchen:

            lstr = Mid(vstrDataStr, Len(mstrBR1) + 1, Len(vstrDataStr) - Len(mstrBR1) - Len(mstrBR2))
            ' Only the first colon separates type from payload, so a table name that itself
            ' contains colons stays whole in lstr1.
            llngPos = InStr(lstr, mstrCOLON)

            If llngPos = 0 Then
                'ohne Doppelpunkt: type ist nur Zahl
                meintType = DataInt(lstr)
                lstr1 = ""
            Else
                'mit Doppelpunkt: type vor Doppelpunkt, Text nach Doppelpunkt
                meintType = DataInt(Left(lstr, llngPos - 1))
                ' For "14:2" the colon is at position 3, so the type comes from "14" and the
                ' payload is "2".
                lstr1 = Mid(lstr, llngPos + Len(mstrCOLON))
            End If

            ' A bracketed type 0 is kept as literal text, including its brackets, exactly like the
            ' other fallbacks.
            Select Case meintType
                Case menuType.Text
                    'kann niemals auftreten
                    UnexpectedCase()
                    mstrText = vstrDataStr
                Case menuType.Today, menuType.VocID, menuType.DateCreated, menuType.DateChanged, _
                     menuType.Num, menuType.Book, menuType.Value, menuType.Age, menuType.Units, _
                     menuType.FirstLearned, menuType.LastLearned, menuType.TutNextDate, menuType.TutBox
                    'ohne zusätzlichen Text
                Case menuType.VocCapt
                    'Sprache
                    mintLang = DataInt(lstr1)
                ' The payload after the colon is taken as a table name unchanged, including an
                ' empty one from "[15:]".
                Case menuType.RefCont, menuType.SelRef, menuType.SelNum, menuType.SelText, menuType.SelAttr
                    'Tabelle (als Text)
                    mstrTable = lstr1
                ' Type numbers outside the enum are kept as literal text so the saved string still
                ' shows up verbatim.
                Case Else
                    UnexpectedCase()
                    meintType = menuType.Text
                    mstrText = vstrDataStr
            End Select

        Catch ex As Exception
            'alles ist falsch? dann eben Titel-Text
            meintType = menuType.Text
            mstrText = vstrDataStr
        End Try
    End Sub

    ''' <summary>
    ''' Inverse of the parsing constructor. Literal text is written without brackets, so a text that
    ''' begins with "[" and ends with "]" is read back as a placeholder when parsed again.
    ''' </summary>
    Friend ReadOnly Property ToDataStr() As String
        Get
            Select Case meintType
                Case menuType.Text
                    ToDataStr = mstrText
                Case menuType.Today, menuType.VocID, menuType.DateCreated, menuType.DateChanged, _
                     menuType.Num, menuType.Book, menuType.Value, menuType.Age, menuType.Units, _
                     menuType.FirstLearned, menuType.LastLearned, menuType.TutNextDate, menuType.TutBox
                    ToDataStr = mstrBR1 & DataStr(meintType) & mstrBR2
                Case menuType.VocCapt
                    ' VocCapt is the only type whose payload is numeric; it is written after the
                    ' colon through DataStr.
                    ToDataStr = mstrBR1 & DataStr(meintType) & mstrCOLON & DataStr(mintLang) & mstrBR2
                Case menuType.RefCont, menuType.SelRef, menuType.SelNum, menuType.SelText, menuType.SelAttr
                    ToDataStr = mstrBR1 & DataStr(meintType) & mstrCOLON & mstrTable & mstrBR2
                ' An unknown type serializes to an empty string, which the parser then reads back
                ' as empty literal text.
                Case Else
                    UnexpectedCase()
                    ToDataStr = ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Label shown for the element rather than its printed value: placeholders appear in brackets
    ''' with a localized name. vVF is only read for VocCapt, where the language caption is passed to
    ''' Tx together with the template.
    ''' </summary>
    Friend Function Caption(ByVal vVF As clsVF) As String
        Select Case meintType
            Case menuType.Text
                Caption = mstrText
            Case menuType.Today
                Caption = mstrBR1 & Ty("Druckdatum§09606§") & mstrBR2
            Case menuType.VocID
                Caption = mstrBR1 & Ty("Nr§09607§") & mstrBR2
            Case menuType.DateCreated
                Caption = mstrBR1 & Ty("Erstellt am§09608§") & mstrBR2
            Case menuType.DateChanged
                Caption = mstrBR1 & Ty("Geändert am§09609§") & mstrBR2
            Case menuType.Num
                Caption = mstrBR1 & Ty("Fortlaufende Nummer§09610§") & mstrBR2
            Case menuType.Value
                Caption = mstrBR1 & Ty("Trainings-Bewertung§09611§") & mstrBR2
            Case menuType.Age
                Caption = mstrBR1 & Ty("Alter in Tagen§09612§") & mstrBR2
            Case menuType.Units
                Caption = mstrBR1 & Ty("Lektionen§09613§") & mstrBR2
            Case menuType.FirstLearned
                Caption = mstrBR1 & Ty("Erstes Lerndatum§09614§") & mstrBR2
            Case menuType.LastLearned
                Caption = mstrBR1 & Ty("Letztes Lerndatum§09615§") & mstrBR2
            Case menuType.TutNextDate
                Caption = mstrBR1 & Ty("Nächstes Lerndatum§09616§") & mstrBR2
            Case menuType.TutBox
                Caption = mstrBR1 & Ty("Tutor-Fläche§09617§") & mstrBR2
            Case menuType.Book
                Caption = mstrBR1 & Ty("Lesezeichen§09618§") & mstrBR2
            Case menuType.VocCapt
                Caption = mstrBR1 & Tx(Ty("~1-Stichwörter§09619§"), vVF.Lang(mintLang).Caption) & mstrBR2
            Case menuType.RefCont
                ' RefCont, SelNum, SelText and SelAttr show only the bracketed table or column
                ' name; SelRef puts the name into a localized template.
                Caption = mstrBR1 & mstrTable & mstrBR2
            Case menuType.SelRef
                Caption = mstrBR1 & Tx(Ty("~1-Nr§09620§"), mstrTable) & mstrBR2
            Case menuType.SelNum
                Caption = mstrBR1 & mstrTable & mstrBR2
            Case menuType.SelText
                Caption = mstrBR1 & mstrTable & mstrBR2
            Case menuType.SelAttr
                Caption = mstrBR1 & mstrTable & mstrBR2
            Case Else
                UnexpectedCase()
                Caption = ""
        End Select
    End Function

    ''' <summary>
    ''' True exactly for the six types whose Value branch reads the training result; for all other
    ''' types that argument of Value is never touched.
    ''' </summary>
    Friend ReadOnly Property UsesTrainResults() As Boolean
        Get
            Select Case meintType
                Case menuType.Book, menuType.Value, menuType.Age, menuType.Units, _
                            menuType.FirstLearned, menuType.LastLearned
                    UsesTrainResults = True
                Case Else
                    UsesTrainResults = False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' True only for the two types whose Value branch reads the tutor result.
    ''' </summary>
    Friend ReadOnly Property UsesTutResults() As Boolean
        Get
            Select Case meintType
                Case menuType.TutNextDate, menuType.TutBox
                    UsesTutResults = True
                Case Else
                    UsesTutResults = False
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Maps a field-table kind onto the matching Sel element type; other kinds are reported and
    ''' fall back to Text.
    ''' </summary>
    Friend Shared Function TypeOfTableType(ByVal veintTableType As modMain.genuFT) As menuType
        Select Case veintTableType
            Case genuFT.SelRef : TypeOfTableType = menuType.SelRef
            Case genuFT.SelNum : TypeOfTableType = menuType.SelNum
            Case genuFT.SelText : TypeOfTableType = menuType.SelText
            Case genuFT.SelAttr : TypeOfTableType = menuType.SelAttr
            Case Else
                UnexpectedCase()
                TypeOfTableType = menuType.Text
        End Select
    End Function

    ''' <summary>
    ''' Text printed for this element on one card, taken from the row vdrow, the options in vAct,
    ''' the dataset in vVF and the optional results. A missing table, column or row yields "??",
    ''' while any exception inside yields "???", so the two cases can be told apart on the printout.
    ''' </summary>
    Friend Function Value( _
            ByVal vdrow As DataRow, _
            ByVal vAct As clsAct, ByVal vVF As clsVF, _
            ByVal lTrainResult As clsTrainResult, ByVal lTutResult As clsTutResult, _
            ByVal vintNumAdd As Int32) As String
        Dim ldtm As Date, lint As Int32
        Dim ldtbTable As DataTable, lstrRowField As String, lrow As DataRow
        Dim lintID As Int32
        Dim lstrField As String

        Try

            Select Case meintType
                Case menuType.Text
                    Value = mstrText
                Case menuType.Today
                    Value = CultStr(Now.Date)
                Case menuType.VocID
                    Value = CultStr(clsVF.VocID(vdrow))
                Case menuType.DateCreated
                    ' A missing date comes back as the default Date, which equals Nothing, and
                    ' prints as the placeholder "--.--.--".
                    ldtm = ObjDtm(vdrow("DateCreated"))
                    If ldtm = Nothing Then
                        Value = "--.--.--"
                    Else
                        Value = CultStr(ldtm)
                    End If
                Case menuType.DateChanged
                    ldtm = ObjDtm(vdrow("DateChanged"))
                    If ldtm = Nothing Then
                        Value = "--.--.--"
                    Else
                        Value = CultStr(ldtm)
                    End If

                Case menuType.VocCapt
                    Value = vVF.VCaption(mintLang, vdrow)

                Case menuType.Num
                    ' Numbering starts at the configured header number, or at 1 without options,
                    ' and vintNumAdd counts from 1: with a start of 5 and vintNumAdd 3, the card
                    ' shows 7.
                    If Not vAct.mOpt Is Nothing Then
                        lint = vAct.mOpt.mintPrintCardHeaderNum
                    Else
                        lint = 1
                    End If
                    Value = CultStr(lint + vintNumAdd - 1)

                Case menuType.Value
                    ' Each training field falls back to the class-wide default caption when no
                    ' result exists for the row.
                    If lTrainResult Is Nothing Then
                        Value = clsTrainResult.ValueDefaultCaption
                    Else
                        Value = lTrainResult.ValueCaption
                    End If

                Case menuType.Age
                    If lTrainResult Is Nothing Then
                        Value = clsTrainResult.AgeDefaultCaption
                    Else
                        Value = lTrainResult.AgeCaption
                    End If

                Case menuType.Units
                    If lTrainResult Is Nothing Then
                        Value = clsTrainResult.UnitsDefaultCaption
                    Else
                        Value = lTrainResult.UnitsCaption
                    End If

                Case menuType.FirstLearned
                    If lTrainResult Is Nothing Then
                        Value = clsTrainResult.FirstLearnedDefaultCaption
                    Else
                        Value = lTrainResult.FirstLearnedCaption
                    End If

                Case menuType.LastLearned
                    If lTrainResult Is Nothing Then
                        Value = clsTrainResult.LastLearnedDefaultCaption
                    Else
                        Value = lTrainResult.LastLearnedCaption
                    End If

                Case menuType.Book
                    If lTrainResult Is Nothing Then
                        ' The Boolean bookmark flag prints as "X" when set and "-" when not.
                        Value = IIfStr(clsTrainResult.BookDefault, "X", "-")
                    Else
                        Value = IIfStr(lTrainResult.Book, "X", "-")
                    End If

                Case menuType.TutNextDate
                    ' The next date is held as an OLE Automation date number; zero or below means
                    ' unscheduled and prints the date placeholder.
                    If lTutResult Is Nothing OrElse lTutResult.TutNextDate <= 0 Then
                        Value = "--.--.--"
                    Else
                        Value = CultStr(Date.FromOADate(lTutResult.TutNextDate))
                    End If

                Case menuType.TutBox
                    If lTutResult Is Nothing Then
                        Value = clsTutResult.TutBoxDefaultCaption
                    Else
                        ' The box caption depends on the global tutor graph style, so the same
                        ' result can print differently when that style changes.
                        Value = lTutResult.TutBoxCaption(gGraphStyleTut)
                    End If

                ' Lookup value: the ID is read from the row's reference column, the row with that
                ' key is found in the dataset table named mstrTable, and that row's column of the
                ' same name is printed.
                Case menuType.RefCont
                    lstrRowField = clsVF.IDRefColumn(mstrTable)

                    ldtbTable = vVF.mdset.Tables(mstrTable)
                    If ldtbTable Is Nothing Then
                        Value = "??"
                    ElseIf Not vdrow.Table.Columns.Contains(lstrRowField) Then
                        Value = "??"
                    Else
                        ' A null ID becomes 0, which usually finds no row and prints "??".
                        lintID = ObjInt(vdrow(lstrRowField), 0)

                        ' Rows.Find needs a primary key on the lookup table; without one it
                        ' throws, and the outer Catch turns this into "???".
                        lrow = ldtbTable.Rows.Find(lintID)
                        If lrow Is Nothing Then
                            Value = "??"
                        Else
                            Value = ObjStr(lrow(mstrTable))
                        End If
                    End If

                ' Prints the referenced ID number itself rather than the looked-up text that
                ' RefCont prints.
                Case menuType.SelRef
                    lstrField = clsVF.IDRefColumn(mstrTable)

                    If vdrow.Table.Columns.Contains(lstrField) Then
                        Value = CultStr(ObjInt(vdrow(lstrField), 0))
                    Else
                        Value = "??"
                    End If

                Case menuType.SelNum
                    If vdrow.Table.Columns.Contains(mstrTable) Then
                        ' The number is read as Single with 0 for null and formatted through
                        ' DataStr rather than CultStr.
                        Value = DataStr(ObjSng(vdrow(mstrTable), 0))
                    Else
                        Value = "??"
                    End If

                Case menuType.SelText, menuType.SelAttr
                    If vdrow.Table.Columns.Contains(mstrTable) Then
                        Value = ObjStr(vdrow(mstrTable))
                    Else
                        Value = "??"
                    End If

                Case Else
                    UnexpectedCase()
                    Value = ""
            End Select

        Catch ex As Exception
            Value = "???"
        End Try
    End Function

End Class

''' <summary>
''' Settings for all card headers: six positions per side, plus a separator-line flag and a distance
''' in centimetres, stored through the clsOpt arrays.
''' </summary>
Friend Class clsPrintCardHeaders
    Inherits clsOpt

    Friend mHeaderFront() As clsPrintCardHeader
    Friend mHeaderReverse() As clsPrintCardHeader
    ''' <summary>
    ''' The array offsets in ReadFromArrays and WriteToArrays use the literal 6, so changing this
    ''' count also requires changing every offset there.
    ''' </summary>
    Friend Const mintN_POSITION As Int32 = 6

    Friend mblnLine As Boolean
    Friend msngDist_cm As Single

    '----------------------------------------------------------------------------------
    '   Standard-Deklaration der öffentlichen Daten
    '----------------------------------------------------------------------------------

    Friend Sub New()
        ' Each slot receives a reference to this object, its side and its position index.
        MyBase.New(3, 1, 0, 0, 24, 12, 0, 1, 0, 0, 0, 0, 12, 12)

        Dim lintIndex As Int32

        ReDim mHeaderFront(mintN_POSITION - 1)
        ReDim mHeaderReverse(mintN_POSITION - 1)
        For lintIndex = 0 To mintN_POSITION - 1
            mHeaderFront(lintIndex) = New clsPrintCardHeader(Me, clsPrintCardHeader.menuSide.Front, lintIndex)
            mHeaderReverse(lintIndex) = New clsPrintCardHeader(Me, clsPrintCardHeader.menuSide.Reverse, lintIndex)
        Next
    End Sub

    ''' <summary>
    ''' Copies into the header objects that already exist, so each array keeps its own instances and
    ''' the back-references set in the constructor.
    ''' </summary>
    Friend Sub CopyFrom(ByVal vSource As clsPrintCardHeaders)
        Dim lintIndex As Int32

        '   pro index 

        For lintIndex = 0 To mintN_POSITION - 1
            mHeaderFront(lintIndex).CopyFrom(vSource.mHeaderFront(lintIndex))
            mHeaderReverse(lintIndex).CopyFrom(vSource.mHeaderReverse(lintIndex))
        Next

        mblnLine = vSource.mblnLine
        msngDist_cm = vSource.msngDist_cm
    End Sub

    ''' <summary>
    ''' Storage layout: mint 1–6 hold the front MultiLine values, 7–12 the front MinWidth, 13–18 the
    ''' reverse MultiLine and 19–24 the reverse MinWidth. mcol, mfnt and mstr use 1–6 for the front
    ''' and 7–12 for the reverse. For example, reverse index 2 uses mint(15), mint(21), mcol(9),
    ''' mfnt(9) and mstr(9).
    ''' </summary>
    Protected Overloads Overrides Sub ReadFromArrays(ByVal veintVersion As modMain.genuVersion)
        Dim lintIndex As Int32

        '   pro index 

        For lintIndex = 0 To mintN_POSITION - 1
            With mHeaderFront(lintIndex)
                .mintMultiLine = mint(1 + lintIndex)
                .mintMinWidth = mint(1 + 6 + lintIndex)
                .mcolColor = mcol(1 + lintIndex)
                .mfntFont = mfnt(1 + lintIndex)
                ' Elements are kept as one data string per slot and parsed in the header class.
                .ElementsDataStr = mstr(1 + lintIndex)
            End With
            With mHeaderReverse(lintIndex)
                .mintMultiLine = mint(1 + 6 + 6 + lintIndex)
                .mintMinWidth = mint(1 + 6 + 6 + 6 + lintIndex)
                .mcolColor = mcol(1 + 6 + lintIndex)
                .mfntFont = mfnt(1 + 6 + lintIndex)
                .ElementsDataStr = mstr(1 + 6 + lintIndex)
            End With
        Next

        mblnLine = mbln(1)
        msngDist_cm = msng(1)
    End Sub

    ''' <summary>
    ''' Exact mirror of ReadFromArrays; both index layouts must be changed together or saved
    ''' settings land in the wrong slots.
    ''' </summary>
    Protected Overloads Overrides Sub WriteToArrays()
        Dim lHeader As clsPrintCardHeader
        Dim lintIndex As Int32

        '   pro index 

        For lintIndex = 0 To mintN_POSITION - 1
            lHeader = mHeaderFront(lintIndex)
            mint(1 + lintIndex) = lHeader.mintMultiLine
            mint(1 + 6 + lintIndex) = lHeader.mintMinWidth
            mcol(1 + lintIndex) = lHeader.mcolColor
            mfnt(1 + lintIndex) = lHeader.mfntFont
            mstr(1 + lintIndex) = lHeader.ElementsDataStr

            lHeader = mHeaderReverse(lintIndex)
            mint(1 + 6 + 6 + lintIndex) = lHeader.mintMultiLine
            mint(1 + 6 + 6 + 6 + lintIndex) = lHeader.mintMinWidth
            mcol(1 + 6 + lintIndex) = lHeader.mcolColor
            mfnt(1 + 6 + lintIndex) = lHeader.mfntFont
            mstr(1 + 6 + lintIndex) = lHeader.ElementsDataStr
        Next

        mbln(1) = mblnLine
        msng(1) = msngDist_cm
    End Sub

    Friend Overloads Sub SetPrefs()
        Dim lintIndex As Int32

        '   pro index 

        For lintIndex = 0 To mintN_POSITION - 1
            mHeaderFront(lintIndex).SetPrefs()
            mHeaderReverse(lintIndex).SetPrefs()
        Next

        ' Defaults: a separator line is drawn and the header distance is 0.2 cm.
        mblnLine = True
        msngDist_cm = 0.2
    End Sub

    Friend Overloads Function ToStringV() As String
        ToStringV = MyBase.ToStringV
    End Function

    Friend Overloads Function FromStringV(ByVal veintVersion As modMain.genuVersion, ByVal vstrGS As String) As Int32
        Dim lint As Int32

        ' Clearing and then applying defaults first means values absent from the string keep their
        ' preferences.
        Clear()
        SetPrefs()
        lint = MyBase.FromStringV(veintVersion, vstrGS, False)
        ' On success the function leaves without assigning a result and so returns 0; on failure,
        ' defaults are restored and -1 is returned.
        If lint >= 0 Then Exit Function

        SetPrefs()
        FromStringV = -1
    End Function

    '--------------------------------------------------------------------------
    '   fast-handling-funktionen
    '--------------------------------------------------------------------------

    '   vfnt --> mfntFont (alle 12)
    Friend Sub SetAllFonts(ByVal vfntFont As Font)
        Dim lintIndex As Int32

        For lintIndex = 0 To mintN_POSITION - 1
            mHeaderFront(lintIndex).mfntFont = vfntFont
            mHeaderReverse(lintIndex).mfntFont = vfntFont
        Next
    End Sub

    '   vcol --> mcolColor (alle 12)
    Friend Sub SetAllColors(ByVal vcolColor As System.Drawing.Color)
        Dim lintIndex As Int32

        For lintIndex = 0 To mintN_POSITION - 1
            mHeaderFront(lintIndex).mcolColor = vcolColor
            mHeaderReverse(lintIndex).mcolColor = vcolColor
        Next
    End Sub

    ''' <summary>
    ''' Pushes every slot into the control first, then the shared line checkbox and distance
    ''' textbox.
    ''' </summary>
    Friend Overloads Sub SetToFrm(ByVal frm As uctPrintCard, ByVal vVF As clsVF)
        Dim lintIndex As Int32

        For lintIndex = 0 To mintN_POSITION - 1
            mHeaderFront(lintIndex).SetToFrm(frm, vVF)
            mHeaderReverse(lintIndex).SetToFrm(frm, vVF)
        Next
        SetChk(frm.chkHeaderLine, mblnLine)
        frm.mTxtHeaderDist.FromSng(msngDist_cm, True)
    End Sub

    ''' <summary>
    ''' Only the line flag and the distance are read back here; the twelve header slots are not
    ''' touched by this method.
    ''' </summary>
    Friend Overloads Sub GetFromFrm(ByVal frm As uctPrintCard)
        mblnLine = BlnOfChk(frm.chkHeaderLine)
        msngDist_cm = frm.mTxtHeaderDist.ToSng
    End Sub

    '-------------------------------------------------------------------------
    '   index-zugriff
    '-------------------------------------------------------------------------

    Friend Function Header(ByVal veintSide As clsPrintCardHeader.menuSide, ByVal veintPosition As clsPrintCardHeader.menuPosition) As clsPrintCardHeader
        Select Case veintSide
            ' The position enum value is used directly as the array index, so menuPosition must
            ' cover exactly 0 to 5.
            Case clsPrintCardHeader.menuSide.Front : Header = mHeaderFront(veintPosition)
            Case clsPrintCardHeader.menuSide.Reverse : Header = mHeaderReverse(veintPosition)
            Case Else
                UnexpectedCase()
                Header = Nothing
        End Select
    End Function

    '-------------------------------------------------------------------------
    '   zusammenhängende Daten
    '-------------------------------------------------------------------------

    Friend ReadOnly Property HasHeader(ByVal veintSide As clsPrintCardHeader.menuSide) As Boolean
        Get
            'angegeben, ob mindestens eine der Header vorhanden ist
            Dim lintIndex As Int32
            Dim lintPosition As clsPrintCardHeader.menuPosition

            HasHeader = False
            For lintIndex = 0 To mintN_POSITION - 1
                ' Each loop index is cast to a position so the top and bottom rows can be told
                ' apart.
                lintPosition = lintIndex
                Select Case lintPosition
                    Case clsPrintCardHeader.menuPosition.TopLeft, clsPrintCardHeader.menuPosition.TopCentre, clsPrintCardHeader.menuPosition.TopRight
                        ' Only the three top positions count as headers; the loop stops at the
                        ' first one that is not empty.
                        If Not Header(veintSide, lintPosition).IsEmpty Then HasHeader = True : Exit For
                    Case clsPrintCardHeader.menuPosition.BottomLeft, clsPrintCardHeader.menuPosition.BottomCentre, clsPrintCardHeader.menuPosition.BottomRight
                    Case Else
                        UnexpectedCase()
                End Select
            Next
        End Get
    End Property

    Friend ReadOnly Property HasFooter(ByVal veintSide As clsPrintCardHeader.menuSide) As Boolean
        Get
            'angegeben, ob mindestens eine der Footer vorhanden ist
            Dim lintIndex As Int32
            Dim lintPosition As clsPrintCardHeader.menuPosition

            HasFooter = False
            For lintIndex = 0 To mintN_POSITION - 1
                lintPosition = lintIndex
                Select Case lintPosition
                    Case clsPrintCardHeader.menuPosition.TopLeft, clsPrintCardHeader.menuPosition.TopCentre, clsPrintCardHeader.menuPosition.TopRight
                    Case clsPrintCardHeader.menuPosition.BottomLeft, clsPrintCardHeader.menuPosition.BottomCentre, clsPrintCardHeader.menuPosition.BottomRight
                        ' Only the three bottom positions count as footers.
                        If Not Header(veintSide, lintPosition).IsEmpty Then HasFooter = True : Exit For
                    Case Else
                        UnexpectedCase()
                End Select
            Next
        End Get
    End Property

    ''' <summary>
    ''' True only when all six slots on the given side are empty, whether top or bottom.
    ''' </summary>
    Friend ReadOnly Property IsEmpty(ByVal veintSide As clsPrintCardHeader.menuSide) As Boolean
        Get
            'angegeben, ob mindestens eine der Header/Footer vorhanden ist
            Dim lintIndex As Int32
            Dim lintPosition As clsPrintCardHeader.menuPosition

            IsEmpty = True
            For lintIndex = 0 To mintN_POSITION - 1
                lintPosition = lintIndex
                If Not Header(veintSide, lintPosition).IsEmpty Then IsEmpty = False : Exit For
            Next
        End Get
    End Property

End Class
