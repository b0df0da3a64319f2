''' <summary>
''' Describes one grid column over vocabulary rows and moves each cell's value between the grid and
''' the data behind it. The field type in meintFT chooses the data source for every member. Book,
''' Filter and Sort use the filter/sort records in vAct, and TutBox uses the tutorial results in
''' vAct. Units, Value, FirstLearned, LastLearned and Age use training results found through the
''' row's hash, and all other types use the vocabulary DataRow's own columns. EditValue keeps a
''' typed edit value, which ClearEditValue resets to the caption an empty cell shows. IsReadOnly and
''' DisplayReadOnlyErrorMsg tell the caller which cells may be edited and explain why the number
''' column may not.
''' </summary>
Friend Class clsVirtualDgvVocColumn
    Friend mstrName As String
    ''' <summary>
    ''' Field type of the column; every Select Case in the class branches on it, so adding a type
    ''' means adding it to each of those Select Case blocks.
    ''' </summary>
    Friend meintFT As modMain.genuFT
    Friend Enum menuValueType
        TypeString = 0
        TypeInteger = 1
        TypeBoolean = 2
    End Enum
    ''' <summary>
    ''' Set only in the constructor from meintFT; EditValue uses it to pick which of the three edit
    ''' buffers it reads and writes.
    ''' </summary>
    Friend meintValueType As menuValueType
    Friend mintDisplayIndex As Integer
    Friend mblnRightAlign As Boolean

    Friend Sub New(vstrName As String, veintFT As modMain.genuFT, vblnRightAlign As Boolean)
        mstrName = vstrName
        meintFT = veintFT
        mblnRightAlign = vblnRightAlign

        'Wenn FT geändert wird, bitte auch die Klasse clsVirtualDgv (Konstruktor) ändern:
        Select Case meintFT
            ' RefCont is Integer because the Value getter returns ObjInt for it. Book and Filter
            ' are Boolean because their records hold Booleans (the setter assigns ObjBln). Sort
            ' and all other types fall to String, since their getters return captions or formatted
            ' text.
            Case modMain.genuFT.RefCont : meintValueType = menuValueType.TypeInteger
            Case modMain.genuFT.Book, modMain.genuFT.Filter : meintValueType = menuValueType.TypeBoolean
            Case Else : meintValueType = menuValueType.TypeString
        End Select
    End Sub

    'in der nachequeuten Auswertung der "EditingControlShowing"-Events:
    Private mstrEditValue As String
    ''' <summary>
    ''' One buffer per value type; only the buffer matching meintValueType is ever returned by
    ''' EditValue, the other two keep whatever was last assigned or cleared.
    ''' </summary>
    Private mintEditValue As Integer
    Private mblnEditValue As Boolean


    ''' <summary>
    ''' Zeroes all three buffers first, then for FirstLearned, LastLearned, Age and TutBox preloads
    ''' the same default caption the Value getter returns when no result record exists, so a cleared
    ''' edit value matches what an empty cell displays.
    ''' </summary>
    Friend Sub ClearEditValue(vGraphStyleTut As clsGraphStyle)
        mstrEditValue = ""
        mintEditValue = 0
        mblnEditValue = False

        Select Case meintFT
            Case modMain.genuFT.FirstLearned : mstrEditValue = clsTrainResult.FirstLearnedDefaultCaption
            Case modMain.genuFT.LastLearned : mstrEditValue = clsTrainResult.LastLearnedDefaultCaption
            Case modMain.genuFT.Age : mstrEditValue = clsTrainResult.AgeDefaultCaption

            Case modMain.genuFT.TutBox : mstrEditValue = clsTutResult.TutBoxDefaultCaption
        End Select
    End Sub

    ''' <summary>
    ''' Getter returns the buffer selected by meintValueType. The setter converts with ObjStr, CInt
    ''' or CBool. CInt and CBool raise an exception for text they cannot convert, and that exception
    ''' is not caught here; e.g. setting "12" on an Integer column stores 12.
    ''' </summary>
    Friend Property EditValue As Object
        Get
            Select Case meintValueType
                Case menuValueType.TypeString : Return mstrEditValue
                Case menuValueType.TypeInteger : Return mintEditValue
                Case menuValueType.TypeBoolean : Return mblnEditValue
                Case Else
                    UnexpectedCase("")
                    Return Nothing
            End Select
        End Get
        Set(value As Object)
            Select Case meintValueType
                Case menuValueType.TypeString : mstrEditValue = ObjStr(value)
                Case menuValueType.TypeInteger : mintEditValue = CInt(value)
                Case menuValueType.TypeBoolean : mblnEditValue = CBool(value)
                Case Else : UnexpectedCase("")
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Default indexer that resolves one cell: vintVocID picks the record, and vAct, vTrainResults
    ''' and vVF supply the stores. vGraphStyleTut is passed only to the TutBox caption.
    ''' </summary>
    Default Friend Property Value(vVF As clsVF, vAct As clsAct, vTrainResults As clsHashItems(Of clsTrainResult), vintVocID As Integer, vGraphStyleTut As clsGraphStyle) As Object
        Get
            Try
                Select Case meintFT
                    Case modMain.genuFT.Book, modMain.genuFT.Filter, modMain.genuFT.Sort
                        ' Looked up with False. A Nothing result means no record for this ID, and
                        ' each type then returns its class default (FilterDefault,
                        ' SortDefaultCaption, BookmarkDefault).
                        Dim lFilterSort As clsFilterSort = vAct.mFilterSorts.ItemOfVocID(vintVocID, False)
                        Select Case meintFT
                            Case modMain.genuFT.Filter : If lFilterSort Is Nothing Then Return clsFilterSort.FilterDefault Else Return lFilterSort.Filter
                            Case modMain.genuFT.Sort : If lFilterSort Is Nothing Then Return clsFilterSort.SortDefaultCaption Else Return lFilterSort.SortCaption
                            Case modMain.genuFT.Book : If lFilterSort Is Nothing Then Return clsFilterSort.BookmarkDefault Else Return lFilterSort.Bookmark
                            Case Else : UnexpectedCase("") : Return Nothing
                        End Select

                    Case modMain.genuFT.TutBox
                        Dim lTutResult As clsTutResult = Nothing
                        ' mTutResults may be Nothing; then lTutResult stays Nothing and the
                        ' default TutBox caption is returned.
                        If vAct.mTutResults IsNot Nothing Then lTutResult = vAct.mTutResults.ItemOfVocID(vintVocID, False)

                        Select Case meintFT
                            Case genuFT.TutBox : If lTutResult Is Nothing Then Return clsTutResult.TutBoxDefaultCaption Else Return lTutResult.TutBoxCaption(vGraphStyleTut)
                            Case Else : UnexpectedCase("") : Return Nothing
                        End Select

                    Case Else
                        ' DataRowCollection.Find needs a primary key on mdtabVoc, otherwise it
                        ' throws, and the Catch below turns that into Nothing. An unknown ID also
                        ' yields Nothing, so the cell shows empty.
                        Dim rowVoc As DataRow = vVF.mdtabVoc.Rows.Find(vintVocID)
                        If rowVoc Is Nothing Then Return Nothing

                        Select Case meintFT
                            Case genuFT.Units, genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
                                ' Training results are keyed by clsVF.Hash of the row, not by
                                ' vintVocID; a missing result returns the matching default
                                ' caption.
                                Dim lTrainResult As clsTrainResult = vTrainResults.ItemOfHash(clsVF.Hash(rowVoc), False)

                                Select Case meintFT
                                    Case modMain.genuFT.Value : If lTrainResult Is Nothing Then Return clsTrainResult.ValueDefaultCaption Else Return lTrainResult.ValueCaption
                                    Case modMain.genuFT.FirstLearned : If lTrainResult Is Nothing Then Return clsTrainResult.FirstLearnedDefaultCaption Else Return lTrainResult.FirstLearnedCaption
                                    Case modMain.genuFT.LastLearned : If lTrainResult Is Nothing Then Return clsTrainResult.LastLearnedDefaultCaption Else Return lTrainResult.LastLearnedCaption
                                    Case modMain.genuFT.Age : If lTrainResult Is Nothing Then Return clsTrainResult.AgeDefaultCaption Else Return lTrainResult.AgeCaption
                                    Case modMain.genuFT.Units : If lTrainResult Is Nothing Then Return clsTrainResult.UnitsDefaultCaption Else Return lTrainResult.UnitsCaption
                                    Case Else : UnexpectedCase("") : Return Nothing
                                End Select

                            Case Else
                                Select Case meintFT
                                    ' Number column "Nr" is read as Integer and returned as
                                    ' culture-formatted text, so the grid receives a String as the
                                    ' TypeString buffer expects.
                                    Case modMain.genuFT.VocID : Return CultStr(ObjInt(rowVoc("Nr")))
                                    Case modMain.genuFT.VocCapt : Return ObjStr(rowVoc.Item(Me.mstrName))
                                    ' Dates are turned into text with CultStr and False; the
                                    ' setter parses the edited text back with CultDtm.
                                    Case modMain.genuFT.DateCreated : Return CultStr(ObjDtm(rowVoc("DateCreated")), False)
                                    Case modMain.genuFT.DateChanged : Return CultStr(ObjDtm(rowVoc("DateChanged")), False)

                                    Case modMain.genuFT.SelText, modMain.genuFT.SelAttr : Return ObjStr(rowVoc.Item(Me.mstrName))
                                    ' Read as Integer and shown as text; the setter writes these
                                    ' columns back through CultSng with 0 as second argument.
                                    Case modMain.genuFT.SelRef, modMain.genuFT.SelNum : Return CultStr(ObjInt(rowVoc.Item(Me.mstrName)))

                                    ' RefCont does not read the column named mstrName but the one
                                    ' returned by clsVF.IDRefColumn(mstrName), and returns a raw
                                    ' Integer to match TypeInteger.
                                    Case modMain.genuFT.RefCont : Return ObjInt(rowVoc.Item(clsVF.IDRefColumn(Me.mstrName)))
                                    Case Else : UnexpectedCase("") : Return Nothing
                                End Select
                        End Select
                End Select
            Catch ex As Exception
                ' Any failure while reading, e.g. a missing column or a failed conversion, yields
                ' Nothing instead of an error.
                Return Nothing
            End Try
        End Get
        Set(value As Object)
            ' Mirrors the getter's branches. Any exception ends the assignment silently, so a
            ' failed write leaves the stores as they were at that point and shows no message.
            Try
                Select Case meintFT
                    Case modMain.genuFT.Book, modMain.genuFT.Filter, modMain.genuFT.Sort
                        ' Looked up with True, and the result is used without a Nothing check,
                        ' unlike the getter.
                        Dim lFilterSort As clsFilterSort = vAct.mFilterSorts.ItemOfVocID(vintVocID, True)
                        Select Case meintFT
                            Case modMain.genuFT.Filter : lFilterSort.Filter = ObjBln(value)
                            Case modMain.genuFT.Sort : lFilterSort.SortCaption = ObjStr(value)
                            Case modMain.genuFT.Book : lFilterSort.Bookmark = ObjBln(value)
                            Case Else : UnexpectedCase("")
                        End Select

                    Case modMain.genuFT.TutBox
                        Dim lTutResult As clsTutResult = Nothing
                        ' If mTutResults is Nothing, lTutResult stays Nothing and the edit is
                        ' dropped by the check below.
                        If vAct.mTutResults IsNot Nothing Then lTutResult = vAct.mTutResults.ItemOfVocID(vintVocID, True)

                        Select Case meintFT
                            Case modMain.genuFT.TutBox : If lTutResult IsNot Nothing Then lTutResult.TutBoxCaption(vGraphStyleTut) = ObjStr(value)
                            Case Else : UnexpectedCase("")
                        End Select

                    Case Else
                        Dim rowVoc As DataRow = vVF.mdtabVoc.Rows.Find(vintVocID)
                        ' Edits for an ID with no row are ignored.
                        If rowVoc Is Nothing Then Exit Property

                        Select Case meintFT
                            Case genuFT.Units, genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age
                                Dim lTrainResult As clsTrainResult = vTrainResults.ItemOfHash(clsVF.Hash(rowVoc), True)

                                Select Case meintFT
                                    Case modMain.genuFT.Value : lTrainResult.ValueCaption = ObjStr(value)
                                    Case modMain.genuFT.FirstLearned : lTrainResult.FirstLearnedCaption = ObjStr(value)
                                    Case modMain.genuFT.LastLearned : lTrainResult.LastLearnedCaption = ObjStr(value)
                                    Case modMain.genuFT.Age : lTrainResult.AgeCaption = ObjStr(value)
                                    Case modMain.genuFT.Units : lTrainResult.UnitsCaption = ObjStr(value)
                                    Case Else : UnexpectedCase("")
                                End Select

                            Case Else
                                Select Case meintFT
                                    Case modMain.genuFT.VocID       'rowVoc("Nr") ist System-Primärschlüssel. Muss unverändert bleiben!
                                    Case modMain.genuFT.VocCapt
                                        ' Picks the language slot: 1 when this column's name
                                        ' equals the caption of language 1, otherwise 2. E.g. with
                                        ' languages captioned "Deutsch" and "English", a column
                                        ' named "English" gets 2.
                                        Dim lintL As Integer = IIfInt(Me.mstrName = vVF.Lang(1).Caption, 1, 2)
                                        ' Stored entry for that language, taken before any write.
                                        ' This branch only ever writes VEntry, never
                                        ' rowVoc(mstrName) itself.
                                        Dim lstrOldVEOfNeu As String = vVF.VEntry(lintL, rowVoc)
                                        Dim lstrOldVC As String = ObjStr(rowVoc.Item(Me.mstrName))

                                        'Ist eine vollständige Kopie der aktuellen Prozedur "vpDgvVoc_CellValueChanged"
                                        Dim lblnDelOld As Boolean
                                        ' With no stored entry, nothing can be lost, so the new
                                        ' text is converted and written.
                                        If String.IsNullOrEmpty(lstrOldVEOfNeu) Then
                                            'Auch keine Fehlermeldung anzeigen, wenn die (einspaltige) V+liste keine Englisch-Spalte hat.
                                            lblnDelOld = False
                                        Else
                                            ' An unchanged caption skips the write, so re-entering
                                            ' the same text never rebuilds the entry from its
                                            ' visible caption.
                                            If lstrOldVC = ObjStr(value) Then
                                                lblnDelOld = True
                                            Else
                                                ' Round-trip test: rebuild an entry from the old
                                                ' visible caption with the language's default style.
                                                ' If it equals the stored entry, the caption holds
                                                ' all the entry's information and overwriting it
                                                ' loses nothing.
                                                Dim lstrVC2VEOfOld As String = vVF.StysCommon.VocEntryOfVocCapt(lstrOldVC, vVF.mintDefStyWrd(lintL))

                                                If lstrVC2VEOfOld = vVF.VEntry(lintL, rowVoc) Then
                                                    'In dem eingegebenen Text (value, vor Bearbeitung) mit Standardstilen konnten sämtliche
                                                    'Stilinformationen (inkl. Synonyme, Beispielsätze, Media-Verweise, Zusatzinformationen)
                                                    'wieder hergestellt werden. Die Hidden-Tags waren also zumindest formal korrekt
                                                    '--> lblnDelOld = False
                                                    lblnDelOld = False
                                                Else
                                                    'Die hidden tags im (ursprünglich bzw. nachher gleich) Text enthalten für den
                                                    'Nutzer nicht sichtbare Informationen.
                                                    'Bei komplexen Texten (mit Stilen, Beispielsätzen usw.) kann das zum Verlust von
                                                    'Informationen führen, wenn diese in der Tabellenansicht überschrieben werden.
                                                    'Um dieses zu verhindern, wird bei Wortschatzteilen, die in diesem Sinne zu komplex
                                                    'sind, um über die Tabellenansicht bearbeitet zu werden, die jeweilige Zelle nicht geändert.
                                                    Dim lstrMsg As String = Ty("Der Text dieses Eintrags kann in der Tabelle nicht bearbeitet werden, weil dadurch Informationen verlorengehen würden, die an dieser Stelle nicht angezeigt werden (Beispielsätze, Schriftstile, Zusatzinformationen, Media-Verweise, Tabellen usw.).§05811§")
                                                    lstrMsg &= vbNewLine & vbNewLine & Ty("In der Tabellenansicht können nur sehr einfach aufgebaute V+einträge eingegeben oder verändert werden.§05812§")
                                                    lstrMsg &= " " & Ty("Bitte verwenden Sie zum Bearbeiten dieses V+eintrags die Registerkarte 'Eingabe'!§05813§")
                                                    ' After the message, lblnDelOld = True leaves the
                                                    ' stored entry untouched, so the edit is discarded.
                                                    MsgBoxWithProgramTitle(lstrMsg, MsgBoxStyle.OkOnly)
                                                    lblnDelOld = True
                                                End If
                                            End If
                                        End If

                                        ' Reached only when the entry was empty or passed the
                                        ' round-trip test; the typed text becomes the new entry
                                        ' using the language's default style.
                                        If lblnDelOld = False Then
                                            'Kopie des aktuellen Wertes in die (einspaltige) V+liste schreiben:
                                            Dim lstrVEOfNeu As String = vVF.StysCommon.VocEntryOfVocCapt(ObjStr(value), vVF.mintDefStyWrd(lintL))
                                            vVF.VEntry(lintL, rowVoc) = lstrVEOfNeu
                                        End If
                                    ' The current stored date is passed as the second argument, in
                                    ' the same position where CultInt and CultSng below receive 0.
                                    Case modMain.genuFT.DateCreated : rowVoc("DateCreated") = CultDtm(ObjStr(value), ObjDtm(rowVoc("DateCreated")))
                                    Case modMain.genuFT.DateChanged : rowVoc("DateChanged") = CultDtm(ObjStr(value), ObjDtm(rowVoc("DateChanged")))

                                    Case modMain.genuFT.SelText, modMain.genuFT.SelAttr : rowVoc.Item(Me.mstrName) = ObjStr(value)
                                    ' Written as a Single through CultSng with 0 as second
                                    ' argument, while the getter reads these columns as Integer.
                                    Case modMain.genuFT.SelRef, modMain.genuFT.SelNum : rowVoc.Item(Me.mstrName) = CultSng(ObjStr(value), 0)

                                    ' Written to the same IDRefColumn the getter reads, parsed by
                                    ' CultInt with 0 as second argument.
                                    Case modMain.genuFT.RefCont : rowVoc(clsVF.IDRefColumn(Me.mstrName)) = CultInt(ObjStr(value), 0)
                                    Case Else : UnexpectedCase("")
                                End Select
                        End Select
                End Select
            Catch ex As Exception
            End Try

        End Set
    End Property

    ''' <summary>
    ''' Read-only are VocID, TutNextDate, TutPos, VocEntry, Filter and Sort; any unlisted type
    ''' reports UnexpectedCase and is also treated as read-only.
    ''' </summary>
    Friend ReadOnly Property IsReadOnly As Boolean
        Get
            Select Case meintFT
                Case genuFT.VocID : Return True
                Case genuFT.VocCapt : Return False
                Case genuFT.Units : Return False
                Case genuFT.TutBox : Return False
                Case genuFT.Book : Return False
                Case genuFT.Value, genuFT.LastLearned, genuFT.FirstLearned, genuFT.Age : Return False
                Case genuFT.RefCont : Return False
                Case genuFT.SelRef, genuFT.SelNum, genuFT.SelText, genuFT.SelAttr : Return False
                Case genuFT.DateCreated, genuFT.DateChanged : Return False
                Case genuFT.TutNextDate, genuFT.TutPos, genuFT.VocEntry, genuFT.Filter, genuFT.Sort : Return True
                Case Else
                    UnexpectedCase("")
                    Return True
            End Select
        End Get
    End Property


    ''' <summary>
    ''' Shows a message only for VocID; the other read-only types return without any message.
    ''' </summary>
    Friend Sub DisplayReadOnlyErrorMsg()
        Select Case Me.meintFT
            Case genuFT.VocID
                Dim lstrError As String = Ty("Die fortlaufende Nummerierung in dieser Spalte wird automatisch erzeugt und kann nicht von Hand eingegeben werden.§05814§")
                lstrError &= " " & Ty("Die diese Nummer verwendet wird, um die (separat gespeicherten) Lernergebnisse verschiedener Anwender mit diesem V+eintrag zu verknüpfen, kann eine einmal vergebene Nummer auch nicht mehr verändert werden.§05815§")
                lstrError &= " " & Ty("Wenn Sie die Reihenfolge der hier angezeigten V+einträge ändern möchten, verwenden Sie dazu bitte die Schaltfläche 'Sortierung' bzw. erstellen Sie Zusatzkategorien, nach denen Sie die V+einträge ordnen können.§05816§")
                lstrError &= " " & Ty("Um eine V+liste 'physisch' umzusortieren, können Sie die Funktion 'V+datei - Exportieren - In andere V+datei' verwenden.§05817§")
                MsgBoxWithProgramTitle(lstrError, MsgBoxStyle.OkOnly)
        End Select
    End Sub
End Class
