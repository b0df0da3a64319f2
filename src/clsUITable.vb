Friend Class clsUITable

  ' haelt alle Spalten
  Friend mCols As clsUICols
  ' haelt alle Zeilen
  Friend mRow(0) As clsUIRow
  ' additive Konstante fuer die IDs zur Indizierung mRow(i) (ab 1)
  '  -  i = ID
  Friend mintNRow As Integer

  Private mblnValid As Boolean

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' Name:   clsUITable.New
  ' Date:   2008
  ' Task:   Konstruktor
  ' In:     vstrTitle:s. UITable.ini
  '         vLog: Log
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Sub New( _
    ByVal vstrTitleRow As String, _
    ByVal vLog As clsToolsLog _
    )

    ' Spaltenkoepfe bereit stellen
    Me.mCols = New clsUICols(vstrTitleRow, vLog)
    Me.mblnValid = Me.mCols.Valid
    ' Invalid column headers stop here, but mRow still holds one empty slot from its declaration
    ' and mintNRow stays 0, so a later CheckIfComplete logs nothing.
    If Me.mblnValid = False Then Exit Sub

    ' Array mRow() vorbereiten
    ReDim Me.mRow(0)
    Me.mintNRow = 0 ' Null-basierter Index 

  End Sub

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' Name:   clsUITable.Add
  ' Date:   2008
  ' Task:   Neue Zeile hinzufuegen
  ' In:     vstrRow: Zeile (-inhalt)
  '         vintRow: Zeilenindex (#)
  '         vLog: Log
  '         vLogMissing: Log fuer fehlende Werte
  ' Out:    Referenz auf Datenzeilenobjekt, wenn valid; sonst NULL
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Function Add( _
    ByVal vstrRow As String, _
    ByVal vintRow As Integer, _
    ByVal vLog As clsToolsLog, _
    ByVal vLogMissing As clsToolsLog _
    ) As clsUIRow

    ' The row is parsed against the column headers; an invalid row returns Nothing before the
    ' table is touched.
    Dim vRow As New clsUIRow(vstrRow, vintRow, Me.mCols, vLog, vLogMissing)
    Dim i As Integer

    ' Zeilenkonstruktor nicht erfolgreich ?
    If vRow.IsValid = False Then Return Nothing

    ' pruefen, ob Loesungen fuer die Vokabel schon vorhanden 
    i = vRow.mintID

    ' Array mRow() verlaengern?
    If i >= Me.mRow.Length Then _
      ReDim Preserve Me.mRow(CInt(i * 1.5))

    ' ist diese ID schon vorhanden ? 
    If (Not Me.mRow(i) Is Nothing) Then
      ' The first row with this ID is kept; the later one is rejected and logged under its source
      ' line vintRow.
      vLog.AppendLineUI( _
        clsToolsLog.menuType.Err, vintRow, "ID", _
        Tx(Ty("Der Eintrag ~1 ist doppelt vorhanden; " & _
          "die Einträge in dieser Spalte müssen aber eindeutig sein!§06034§"), _
          clsUIRow.StringID(i)), False)
      Return Nothing
    End If

    ' neue Zeile in mRow hinzufuegen: (Null-basierter Index)
    Me.mRow(i) = vRow

    ' groesste ID merken:
    Me.mintNRow = MaxInt(Me.mintNRow, i)

    Return vRow

  End Function
  Friend ReadOnly Property IDMax As Integer
    Get
      ' Largest ID accepted so far, 0 if none.
      Return Me.mintNRow
    End Get
  End Property

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' Date:   2008-07-02
  ' In:     clsISOLang: Referenz auf Sprachobjekt
  ' Out:    True, wenn eindeutig enthalten
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Function ContainsISOLang(ByVal vISOLang As clsISOLang) As Boolean
    Return Me.mCols.ContainsISOLang(vISOLang)
  End Function

  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  ' Name:   clsUITable.CheckIfComplete
  ' Date:   2008
  ' Task:   Sicherstellen, dass die Datentabele lueckenlos ist
  ' In:     -
  ' Out:    optional Fehlermeldung
  '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
  Friend Sub CheckIfComplete(ByVal vLog As clsToolsLog)

    Dim i As Integer
    ' Slot 0 is never checked, so IDs are expected from 1 up to the largest ID. For IDs 1, 2 and
    ' 5, the entries 3 and 4 are reported.
    For i = 1 To Me.mintNRow ' diesmal Index ab 1

      ' Row 0 is passed because a missing ID has no source line.
      If Me.mRow(i) Is Nothing Then _
        vLog.AppendLineUI(clsToolsLog.menuType.Err, 0, "ID", _
        Tx(Ty("Der Eintrag '~1' fehlt!§06036§"), clsUIRow.StringID(i)), False)

    Next
  End Sub

End Class
