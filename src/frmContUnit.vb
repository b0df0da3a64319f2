Option Strict On
Option Explicit On


Imports VB = Microsoft.VisualBasic

Friend Class frmContUnit
  Inherits System.Windows.Forms.Form

  Private Const meintForm As genuForm = genuForm.ContUnit

  Private mblnInitializeDone As Boolean
  Private mstrRetVal As String

  'Komposition von lvwCont:
  Private Const msngLVW_CONT_COL_NR_WIDTH As Single = 0.1!
  Private Const msngLVW_CONT_COL_TRAINTYPE_WIDTH As Single = 0.3!
  Private Const msngLVW_CONT_COL_PROGRESS_WIDTH As Single = 0.2!
  Private Const msngLVW_CONT_COL_DATE_WIDTH As Single = 0.4!
  ''' <summary>
  ''' This must match the four columns added in New. The four width fractions add up to 1.0.
  ''' </summary>
  Friend Const mintLVW_CONT_COLUMN_COUNT As Integer = 4

  'Route der zu erledigenden Fragenmatrix:
  Private mstrPath As String
  'Suchstring für die Liste:
  Private mstrFileSearch As String
  'Die eigentliche Liste:
  Private mFile() As clsContUnitFile
  Private mintNFile As Integer
  Private mintMFile As Integer

  'Die momentan angezeigte Datei:
  Private mCurFile As clsContUnitFile
  'Listenindex der momentan angezeigten Frage:
  Private mintCurFileInd As Integer

  '=========================================================================
  ' Methode: New
  ' Macht: - Gibt dem Formular nach dem Laden die im Designer festgelegten Eigenschaften.
  '=========================================================================
  Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Die ProblemDialog-Steuerelementgruppe initialisieren:
        clsMonoProblem.InitializeComponent2(Me)

        'Fertig, jetzt können die Unterobjekte die Grunddaten anfordern:
        mblnInitializeDone = EarlyInitializeDone()

        'Texte der Controls ändern:
        Ty(Me, ToolTip1, genuForm.ContUnit, Ty("Unterbrochene Lektion fortsetzen§00239§"), clsUserInterface.menuResolveMode.FirstTime)

        'Farben der Controls ändern:
        gColors.NewColors(Me, genuForm.ContUnit, clsColors.menuResolveMode.FirstTime)

        'Dialogaufbau initialisieren:
        With lvwCont.Columns
            .Add(Ty("Nr.§09442§"))
            .Add(Ty("Trainingstyp§09443§"))
            .Add(Ty("bearbeitet§09444§"))
            .Add(Ty("Datum§09445§"))
        End With
        ' The Layout handler exits while fewer than four columns exist, so the widths are applied
        ' here once the columns have been added.
        lvwCont_Layout(Nothing, Nothing)

        'Fertig, Initialisierung jetzt vollständig.
        'WICHTIG: Erst HIER auf TRUE setzen.
        mblnInitializeDone = True
    End Sub

#Region "Eigener Code"

  '=========================================================================
  ' Function: CallShow
  ' Macht: Zeigt Dialog als Modal Dialog an und gibt den Dateinamen
  '  der gewählten Lektion zurück.
  '   Eingabe-Par.: vstrPath, String, Pfad der Lektionsdateien
  '                 vstrFileSearch, String, Suchmuster der Lektionsdateien
  '   Rückgabe: String, Dateiname der gewählten Lektion oder ""
  '=========================================================================
  Friend Function CallShow(ByVal vstrPath As String, ByVal vstrFileSearch As String) As String
    'Parameter merken:
    mstrPath = vstrPath
    mstrFileSearch = vstrFileSearch
    'Vorläufig Standardrückgabetext festlegen:
    mstrRetVal = ""
    gfrmFrame.ShowWithCmdGen(Me, genuForm.ContUnit)
    ' cmdOK or cmdCancel sets this before the form is hidden. Any other way out leaves it "".
    Return mstrRetVal
  End Function

#End Region

  '=========================================================================
  ' Property: Size
  ' Macht: - Setzt vor dem Ändern der Größe AutoScaleMode um.
  '=========================================================================
  Public Shadows Property Size() As Drawing.Size
    Get
      Size = MyBase.Size
    End Get
    Set(ByVal Value As Drawing.Size)
      'Eigenschaft AutoScaleMode von Me umsetzen:
      SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.ContUnit, False)

      'Dann normal ausführen:
      MyBase.Size = Value
    End Set
  End Property

  '=========================================================================
  ' Property: ClientSize
  ' Macht: - Setzt vor dem Ändern der Größe AutoScaleMode um.
  '=========================================================================
  Public Shadows Property ClientSize() As Drawing.Size
    Get
      ClientSize = MyBase.ClientSize
    End Get
    Set(ByVal Value As Drawing.Size)
      'Eigenschaft AutoScaleMode von Me umsetzen:
      SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.ContUnit, False)

      'Dann normal ausführen:
      MyBase.ClientSize = Value
    End Set
  End Property

  '=========================================================================
  ' Sub: Form_Activated
  ' Macht: - Setzt gfrmTrans.
  '=========================================================================
  Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
          Handles MyBase.Activated
    BTFActivated(Me, genuForm.ContUnit)
  End Sub

  '=========================================================================
  ' Sub: Form_Shown
  ' Macht: Zusätzliche Initialisierungen vornehmen.
  '=========================================================================
  Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
    'Shownflag setzen:
    BTFShown(Me, genuForm.ContUnit)

    'Mauspointer zurücksetzen:
    MousePointerDefault()

    Call ContListCreate(0)

    'Hilfe zurücksetzen
    gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

    'Bei mehreren Lektionen die Liste, sonst cmdOK focussieren:
    If mintNFile > 1 Then
      SecureSetFocus(lvwCont)
    Else
      SecureSetFocus(cmdOK)
    End If
  End Sub

  '=========================================================================
  ' Sub: cmdcancel_Click
  ' Macht: - Verstecken und damit wirksam beenden.
  '=========================================================================
  Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
    'Standardrückgabetext festlegen:
    mstrRetVal = ""
    FormHide(Me, genuForm.ContUnit)
  End Sub

  '=========================================================================
  ' Sub: cmdDelete_Click
  ' Macht: Löscht eine Lektion
  '=========================================================================
  Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
    Dim i As Integer
    i = LvwSelectedIndex(lvwCont)
    If i < 0 Then
      'Auf Listenindex i wurde nicht geklickt:
      Exit Sub
    End If
    ' The file is deleted first and the list is then rebuilt from disk, keeping the selection near
    ' the old position.
    If Not mCurFile Is Nothing Then
      ' A lesson without a file name cannot be deleted, so nothing happens.
      If String.IsNullOrEmpty(mCurFile.mstrFileName) Then Exit Sub
      Call SecureKill(PathAndFile(mstrPath, mCurFile.mstrFileName))
      Call ContListCreate(i)
    End If
  End Sub

  '=========================================================================
  ' Sub: cmdOK_Click
  ' Macht: - Formular verstecken; die aktuelle Sessiondatei ist dann Sieger.
  '=========================================================================
  Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
    If Not mCurFile Is Nothing Then
      ' The file name of the current lesson is returned. It is empty when nothing has been
      ' selected since the last rebuild.
      mstrRetVal = mCurFile.mstrFileName
    Else
      mstrRetVal = ""
    End If
    FormHide(Me, genuForm.ContUnit)
  End Sub

  '================================================================================
  ' Sub: frmContUnit_KeyPress
  ' Macht: Vers. 5.0.5.7: Controlles bei Escape schließen, sonst schließt sich nur Dialog, nicht aber
  '  von mir gezeigtes Control.
  '================================================================================
  Private Sub frmContUnit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    'Escape drücken, falls erlaubt:
    If e.KeyChar = Chr(Keys.Escape) Then
      ' KeyPreview on the form lets Escape arrive here even when a child control has the focus.
      cmdCancel_Click(cmdCancel, New System.EventArgs())
      e.Handled = True
    End If
  End Sub

  '=========================================================================
  ' Sub: frmContUnit_FormClosing
  ' Macht: Benutzer darf Dialog NIE mit X beenden, muss schon auf OK oder Abbrechen klicken,
  '  sonst bleiben Dateien stehen!
  '=========================================================================
  Private Sub frmContUnit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
    ' Routing the close through cmdCancel_Click sets the return value to "" before the form is
    ' hidden.
    If UserIsClosing(Me, e) Then
      cmdCancel_Click(cmdCancel, New System.EventArgs())
      e.Cancel = True
    End If
  End Sub

  '=========================================================================
  ' Sub: lvwCont_SelectedIndexChanged
  ' Macht: - zeigt nach Veränderung des Listen-SelectedItems die Infos
  '          der gewählten Datei an und setzt den Tooltip der Liste.
  '=========================================================================
  Private Sub lvwCont_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCont.SelectedIndexChanged
    Dim i As Integer, x As Integer
    Dim j As Integer
    Dim objToolTip As System.Text.StringBuilder
    ' Selection events raised while the constructor fills the list are ignored, so no file counts
    ' as chosen until initialisation has finished.
    If Not mblnInitializeDone Then
      'Sonst wird ERstes drin auch schon angeklickt!
      Exit Sub
    End If
    x = LvwSelectedIndex(lvwCont)
    If x < 0 Or mintNFile <= 0 Then
      Exit Sub
    End If
    ToolTip1.SetToolTip(lvwCont, "")
    ' Items are matched by their stored list index rather than by array position, so the ListView
    ' order may differ from the order in mFile.
    For i = 1 To mintNFile
      If mFile(i).mintCurListIndex = x Then
        'Entsprechende Erklärung gefunden:
        mintCurFileInd = i
        mCurFile = mFile(mintCurFileInd)
        Call ShowCurContFile()
        objToolTip = New System.Text.StringBuilder
        For j = 0 To lvwCont.Columns.Count - 1
          ' Every item needs a subitem for each column, or this indexing fails.
          objToolTip.AppendLine(Tx("~1: ~2", lvwCont.Columns(j).Text, lvwCont.Items(x).SubItems(j).Text))
        Next
        ToolTip1.SetToolTip(lvwCont, objToolTip.ToString)
        Exit For
      End If
    Next i
    'Bedingtes:
    cmdDelete.Visible = (LvwSelectedIndex(lvwCont) >= 0)
  End Sub

  '=========================================================================
  ' Sub: ShowCurContFile
  ' Macht: Zeigt in der rechten Leiste die Infos des gewählten Files an:
  '=========================================================================
  Private Sub ShowCurContFile()
    Dim strTut As String
    Dim dtmNow As Date
    Dim dtmDif As TimeSpan
    Dim dblDay As Double
    Dim strRet As String
    If mCurFile Is Nothing Then
      Exit Sub
    End If
    If mCurFile.mblnThisIsTutUnit Then
      strTut = Ty("Tutorium:§00240§") & " "
    Else
      strTut = ""
    End If

    lblTrainType.Text = " " & strTut & gfrmFrame.NameOfTrainType(mCurFile.meintTrainType)
    lblnAbfStart.Text = " " & CultStr(mCurFile.mintNAbfStart, True)

    dtmNow = Now()
    ' Whole calendar days are compared, not elapsed time. A start at 23:50 yesterday viewed at
    ' 00:10 today gives 1, which shows as "Gestern". Future dates and dates three or more days
    ' back show the full date.
    dtmDif = dtmNow.Date.Subtract(mCurFile.mdtmBeginDateTime.Date)
    dblDay = dtmDif.TotalDays
    If dblDay = 0 Then
      strRet = Tx(Ty("Heute, ~1 Uhr§00241§"), mCurFile.BeginTime)
    ElseIf dblDay = 1 Then
      strRet = Tx(Ty("Gestern, ~1 Uhr§00242§"), mCurFile.BeginTime)
    ElseIf dblDay = 2 Then
      strRet = Tx(Ty("Vorgestern, ~1 Uhr§00243§"), mCurFile.BeginTime)
    Else
      strRet = Tx(Ty("~1, ~2 Uhr§00244§"), mCurFile.BeginDate, mCurFile.BeginTime)
    End If
    lblBegin.Text = " " & strRet

    dtmNow = Now()
    ' The same calendar-day rule applies to the interruption time.
    dtmDif = dtmNow.Date.Subtract(mCurFile.mdtmCancelDateTime.Date)
    dblDay = dtmDif.TotalDays
    If dblDay = 0 Then
      strRet = Tx(Ty("Heute, ~1 Uhr§00245§"), mCurFile.CancelTime)
    ElseIf dblDay = 1 Then
      strRet = Tx(Ty("Gestern, ~1 Uhr§00246§"), mCurFile.CancelTime)
    ElseIf dblDay = 2 Then
      strRet = Tx(Ty("Vorgestern, ~1 Uhr§00247§"), mCurFile.CancelTime)
    Else
      strRet = Tx(Ty("~1, ~2 Uhr§00248§"), mCurFile.CancelDate, mCurFile.CancelTime)
    End If
    lblCancel.Text = " " & strRet

    lblTimeSum.Text = " " & mCurFile.TimeSum
    ' Progress is shown with one decimal place and a percent sign.
    lblProgress.Text = " " & CultStr(mCurFile.msngProgress, 1, False) & "%"

    txtTopic.Text = " " & mCurFile.mstrTopic
    ToolTip1.SetToolTip(txtTopic, mCurFile.mstrTopic)
  End Sub

  '=========================================================================
  ' Sub: ContListCreate
  ' Macht: - Baut die Liste der angezeigten Dateien (wird immer weiter ergänzt)
  '          in der Ansicht neu auf.
  '        - Resettet die selektierte Antwort/Frage.
  '=========================================================================
  Private Sub ContListCreate(ByRef rintSetToListIndex As Integer)
    Dim strFile As String
    Dim strFiles() As String
    Dim objFile As clsContUnitFile
    Try
      'Listenansicht rücksetzen
      lvwCont.Items.Clear()
      ToolTip1.SetToolTip(lvwCont, "")
      mintNFile = 0
      strFiles = SecureGetFiles(mstrPath, mstrFileSearch)
      If Not strFiles Is Nothing Then
        For Each strFile In strFiles
          objFile = clsUnitOpt.LoadContUnitFile(genuVersion.V5, strFile)
          If Not objFile Is Nothing Then
            'Anzahl erhöhen
            mintNFile = mintNFile + 1
            ' The array grows in steps of five beyond the current count. For example, with
            ' capacity 0 the first file sets the capacity to 6, so mFile holds indexes 0 to 6.
            ' Index 0 is never used.
            If mintNFile > mintMFile Then
              'neu:
              mintMFile = mintNFile + 5
              ReDim Preserve mFile(mintMFile)
            End If '(mintNFile > mintMFile)
            'Liste realisieren
            objFile.ToLvw(lvwCont)
            ' Entries beyond mintNFile can be left over from an earlier rebuild. Only indexes 1 to
            ' mintNFile are valid.
            mFile(mintNFile) = objFile
          End If
        Next
      End If

      'Allgemeinen Test durchführen, ob anklickbare Dateien überhaupt da sind:
      Select Case mintNFile
        ' With no loadable lesson left, the dialog closes as if cancelled and returns "". This
        ' also happens after the last lesson is deleted.
        Case 0
          cmdCancel_Click(cmdCancel, New System.EventArgs())
        Case 1
          lblInfo.Text = Ty("Wenn Sie die zuletzt unterbrochene Lektion jetzt fortsetzen möchten, klicken Sie bitte auf 'Lektion fortsetzen'!§00249§")
        Case Else
          lblInfo.Text = Ty("Wenn Sie eine der unterbrochenen Lektionen jetzt fortsetzen möchten, wählen Sie sie bitte aus der Liste aus und klicken Sie auf 'Lektion fortsetzen'!§00250§")
      End Select

      'Aktuelle Datei zurücksetzen:
      mintCurFileInd = 0
      ' This is cleared before reselecting so that a file from before the rebuild cannot be
      ' returned by cmdOK.
      mCurFile = Nothing

      ' After a deletion, the old position is clamped to the new end. For example, deleting item 2
      ' of 3 (zero-based) leaves 2 items, so selection moves to index 1. An empty list yields -1,
      ' which SetLvw never receives.
      If rintSetToListIndex >= lvwCont.Items.Count Then
        rintSetToListIndex = lvwCont.Items.Count - 1
      End If
      If lvwCont.Items.Count > 0 Then
        SetLvw(lvwCont, rintSetToListIndex)
      End If


    Catch X As Exception
      'Nichts machen.
    End Try
  End Sub

#Region "Hilfe"

  '=========================================================================
  ' Methode: Form_HelpButtonClicked
  ' Macht: - Hilfe anzeigen und WICHTIG, Ereignis canceln!
  '=========================================================================
  Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
    'Hilfe
    gHelp.ShowHint(False, gWinOpt)
    'WICHTIG: Help wird auch NACH diesem Ereignis als Click ausgeführt!
    e.Cancel = True
  End Sub

#End Region

  '=========================================================================
  ' Sub: lvwCont_Layout
  ' Macht: - Setzt wie lvwDisplayed_Layout die Spaltengrößen neu fest.
  '=========================================================================
  Private Sub lvwCont_Layout(ByVal sender As Object, ByVal e As System.Windows.Forms.LayoutEventArgs) Handles lvwCont.Layout
    Dim intMax As Integer

    If lvwCont.Columns.Count < mintLVW_CONT_COLUMN_COUNT Then
      Exit Sub
    End If

    ' This is the usable width less 2 pixels, with a minimum of 8. For example, with 327 the
    ' columns get 33, 98, 65 and 131, which adds up to 327.
    intMax = MaxInt(lvwCont.ClientSize.Width - Pix(2), 8)

    lvwCont.Columns(0).Width = CInt(msngLVW_CONT_COL_NR_WIDTH * intMax)
    lvwCont.Columns(0).TextAlign = HorizontalAlignment.Right

    lvwCont.Columns(1).Width = CInt(msngLVW_CONT_COL_TRAINTYPE_WIDTH * intMax)

    lvwCont.Columns(2).Width = CInt(msngLVW_CONT_COL_PROGRESS_WIDTH * intMax)
    lvwCont.Columns(2).TextAlign = HorizontalAlignment.Right

    lvwCont.Columns(3).Width = CInt(msngLVW_CONT_COL_DATE_WIDTH * intMax)
  End Sub
End Class
