Option Explicit On
Option Infer Off

Imports System.Windows.Forms
Imports VB = Microsoft.VisualBasic

''' <summary>
''' Holds the media collections found in the media folders and the distinct languages they contain.
''' mItem is 1-based, and slot 0 is never used.
''' </summary>
Friend Class clsMediaCollList
  Private meintVersion As genuVersion

  Private mItem() As clsMediaCollInfo
  Private mintNItem As Integer
  Private mintMItem As Integer

  Private msoaLang As clsSortedArray(Of String, clsLanguage)

  Friend Sub Dispose()
    Me.mItem = Nothing
    Me.msoaLang.Dispose()
  End Sub

  ''' <summary>
  ''' Scans a single folder. AddPath must run before CreateLangList, because the language list is
  ''' built from mItem.
  ''' </summary>
  Friend Sub New(ByVal vLangInfos As clsLangInfos, _
                 ByVal veintLocation As clsFile.menuLocation, _
                 ByVal vstrPath As String, _
                 ByVal veintVersion As genuVersion, _
                 Optional ByVal vlblStatus As Label = Nothing)

    Me.meintVersion = veintVersion
    Me.mintNItem = 0
    Me.AddPath(veintLocation, vstrPath, vlblStatus)
    Me.CreateLangList(vLangInfos)
  End Sub

'Create list from files in
' - Installation directory (e.g. bin)
' - "Common" User Data directory & subdirectories
' - "Personal" User Data directory & subdirectories     
  Friend Sub New(ByVal vInstallInfo As clsInstallInfo, _
                 ByVal vLangInfos As clsLangInfos, _
                 ByVal vUser As clsUser, _
                 ByVal veintVersion As genuVersion, _
                 Optional ByVal vlblStatus As Label = Nothing, _
                 Optional ByVal vblnAllowInstalled As Boolean = True)

  'Es wird keine Liste der Media-Sammlungen, sondern eine Liste der Sprachen aufgebaut.
  ' Ist eine Sprache mehrfach vorhanden, weil sie als Medium in verschiedenen Sprachkursen vorkommt,
  ' so wird die Sprache nur 1x aufgenommen.
    Dim eintLoc As clsFile.menuLocation
    Dim strPath As String

    Me.meintVersion = veintVersion
    Me.mintNItem = 0
    ' Folders are scanned in the order Installed, Common, Personal. This fixes the order of mItem
    ' and so the order of the filtered lists below. With vblnAllowInstalled False the installed
    ' folder is not read at all.
    For intILoc As Integer = 1 To 3
      Select Case intILoc
      Case 1
        eintLoc = clsFile.menuLocation.Installed
        If Not vblnAllowInstalled Then Continue For
      Case 2
        eintLoc = clsFile.menuLocation.Common
      Case 3
        eintLoc = clsFile.menuLocation.Personal
      Case Else
        Call UnexpectedCase("")
      End Select

      strPath = gInstallInfo.Path(eintLoc, clsFile.menuFolder.Media, vUser)
      Me.AddPath(eintLoc, strPath, vlblStatus)
    Next intILoc

    Me.CreateLangList(vLangInfos)
  End Sub

  ''' <summary>
  ''' Builds one language entry per collection. Adding with vblnEvenIfSortValueExists False keeps the
  ''' first entry when several collections carry the same language, so each language is listed once.
  ''' </summary>
  Private Sub CreateLangList(ByVal vLangInfos As clsLangInfos)
    Dim strISOLang As String
    Dim ISOLang As clsISOLang
    Dim LangInfo As clsLangInfo

    Me.msoaLang = New clsSortedArray(Of String, clsLanguage)(clsSortedArrayComparer.StrText)
    With Me
      For intItem As Integer = 1 To .mintNItem
        strISOLang = .mItem(intItem).mstrISOLang
        ISOLang = New clsISOLang(strISOLang)
        LangInfo = vLangInfos.LangInfo(ISOLang, True)
        If LangInfo IsNot Nothing Then
          Me.msoaLang.Add(New clsLanguage(LangInfo(clsLangInfo.menuDisplayLang.Current, False), ISOLang), False)
        Else
          ' A language without LangInfo is shown by its upper-case ISO code instead of a display
          ' name.
          Me.msoaLang.Add(New clsLanguage(ISOLang.CodeUCase(True), ISOLang), False)
        End If
      Next
    End With
  End Sub

    Private Sub AddPath(ByVal veintLocation As clsFile.menuLocation, _
                        ByVal vstrPath As String, _
                        Optional ByVal vlblStatus As Label = Nothing)

    Dim strMediaColl As String
    Dim ColINames() As String

    'Get a list of all Media collections
    '===================================
    ColINames = SecureGetFiles(vstrPath, "*" & gstrSUFFIX_MI(Me.meintVersion), IO.SearchOption.TopDirectoryOnly)
    ' No matching files, whether Nothing or an empty array, leaves the list unchanged.
    If ColINames Is Nothing Then Exit Sub
    If ColINames.Length = 0 Then Exit Sub

    'Langs dazunehmen
    '================
    For Each strMediaColl In ColINames
      ' An exception from one file ends only that file's step, and the loop goes on with the next
      ' file.
      Try
        Me.mintNItem += 1
        ' Capacity grows by half. CInt rounds halves to even, so a count of 1 gives 2, 3 gives 4
        ' (from 4.5), and 5 gives 8 (from 7.5).
        If Me.mintNItem > Me.mintMItem Then
          Me.mintMItem = CInt(Me.mintNItem * 1.5)
          ReDim Preserve Me.mItem(0 To Me.mintMItem)
        End If
        ' The collection is named by its file name without the MI suffix of the current version.
        Me.mItem(Me.mintNItem) = New clsMediaCollInfo(Me.meintVersion, vstrPath, NoSuffix(FileOf(strMediaColl), gstrSUFFIX_MI(Me.meintVersion), False), veintLocation)
        If vlblStatus IsNot Nothing Then
          vlblStatus.Text = Tx(Ty("Media-Sammlungen einlesen: ~1 {{Statusanzeige}}§07643§"), _
                                Me.mItem(Me.mintNItem).ToString)
          ' Refresh repaints the label at once, since the scan runs on the UI thread and does not
          ' yield.
          vlblStatus.Refresh()
        End If
      Catch ex As Exception
        If Me.mItem Is Nothing OrElse Me.mintNItem > Me.mItem.GetUpperBound(0) _
        OrElse Me.mItem(Me.mintNItem) Is Nothing Then
          Me.mintNItem -= 1
        End If
      End Try
    Next
  End Sub

  Friend Sub FillCboLang(ByVal vcboLang As ComboBox)
    Me.msoaLang.ToCbo(vcboLang, True)
  End Sub


  Friend Sub FillCboLangISO(ByVal vcboLang As ComboBox)
  'In clsISOLangCboItems speichern
    vcboLang.Items.Clear()
    With Me
      ' ItemAtPosSorted keeps the combo in sorted language order.
      For intItem As Integer = 1 To .msoaLang.ItemCount
        vcboLang.Items.Add(New clsISOLangCboItem(.msoaLang.ItemAtPosSorted(intItem), clsISOLangCboItem.menuPurpose.Other))
      Next
    End With
  End Sub


  Friend Sub AppendLangsToArray(ByVal vsoaISOLangCboItem As clsSortedArray(Of String, clsISOLangCboItem))
    With Me
      ' Order does not matter here because the target array sorts. Passing False keeps any item
      ' the target already holds for the same key.
      For intILang As Integer = 1 To .msoaLang.ItemCount
        vsoaISOLangCboItem.Add(New clsISOLangCboItem(.msoaLang.ItemAtPosUnsorted(intILang), clsISOLangCboItem.menuPurpose.Other), False)
      Next
    End With
  End Sub


  Friend ReadOnly Property Summary() As String
    Get
      ' The singular text is used only for exactly one collection. The language count comes from
      ' msoaLang, so a language shared by several collections counts once.
      If Me.mintNItem = 1 Then
        Return Tx(Ty("Insgesamt ~1 Sprachen in 1 Media-Sammlung§07644§"), CultStr(CInt(Me.msoaLang.ItemCount)))
      Else
        Return Tx(Ty("Insgesamt ~1 Sprachen in ~2 Media-Sammlungen§07645§"), {CultStr(CInt(Me.msoaLang.ItemCount)), _
                                                                              CultStr(Me.mintNItem)})
      End If
    End Get
  End Property

  Friend Sub RefreshLstMediaColl(ByVal vlstMediaColl As CheckedListBox, _
                                 ByVal veintMedType As genuMT, _
                                 ByVal vcboLang As ComboBox, _
                                 Optional ByVal vblnAllowInstalled As Boolean = True, _
                                 Optional ByVal vblnOnlyUserGenerated As Boolean = False, _
                                 Optional ByVal vblnKeepCheckedEntries As Boolean = False)

  'Die Inhalte von User-Meden sind nicht als Verlinkung vorgesehen.
  '1. Es gibt nur reine Audio-und bei LektorAudio / UnterstützerBild nur Bild-Sammlung.
  ' Wenn Benutzer sein eigenes Dibel einträgt, ist das eigenen Medien-Sammlung (LektorBild / UnterstützerBild).
  '2. Die Audio-Datei einer VokAussprache  kann theoretisch vom "Mediendatenbank-Autor" in den Ordner
  ' der eigenen LektorAudio-Sammlung kopiert werden und löst dann eine gänzlich andere Vok-Aussprache aus.
  ' VORTEIL: Vok- und Konjugationstabelle, in der eigenen LektorAudio-Sammlung die Audio-Datei kopieren => nur eine LektorAudio-Sammlung
  ' NACHTEIL: keine Verlinkung, d.h.
  ' - geht Vok verloren kann eigene Lekt-Audio umbenannt und kopiert, aber keine VokAussprache mehr zugeordnet werden
  ' - möchte Gast eigene Vok-Aussprache erfassen, muss er Audio-Datei suchen, mit VLC abspielen, passende suchen
  '===> Audio-Dateien von Gastkurse sollen nicht verlinkt werden
  '===> vlnkMedium wird auch aktualisiert. Das Überschreiben eigener Audio-Dateien bleibt vom Benutzer zu verantworten,
  ' wie bei Bild.  => USER DÜRFEN NICHT IN STD-MDB EINTRAGEN!

  '3. User-Audio können als MP3-Dateien abgelegt werden.

    Dim strSelected As String

    ' Without a selected language or without collections, the list is emptied.
    If vcboLang.SelectedItem Is Nothing _
    Or Me.mintNItem = 0 Then
      vlstMediaColl.Items.Clear()
      Exit Sub
    End If

    strSelected = ""
    ' Checked entries are remembered by their text and checked again after the refill. An entry
    ' that no longer passes the filters simply drops out.
    If vblnKeepCheckedEntries Then strSelected = StrOfLst(vlstMediaColl, strSelected)

    ' The cast selects the ListBox overload. The selected combo item must be a clsISOLangCboItem,
    ' otherwise DirectCast throws.
    Me.RefreshLstMediaColl(DirectCast(vlstMediaColl, ListBox), veintMedType, DirectCast(vcboLang.SelectedItem, clsISOLangCboItem).ISOLang, _
                           vblnAllowInstalled, vblnOnlyUserGenerated)

    If vblnKeepCheckedEntries Then SetLst(vlstMediaColl, strSelected)
  End Sub

  ''' <summary>
  ''' Refills the list with the collections that pass every filter. genuMT.Unknown matches any media
  ''' type, and a Nothing vISOLang matches any language.
  ''' </summary>
  Friend Sub RefreshLstMediaColl(ByVal vlstMediaColl As ListBox, _
                                 ByVal veintMedType As genuMT, _
                                 ByVal vISOLang As clsISOLang, _
                                 Optional ByVal vblnAllowInstalled As Boolean = True, _
                                 Optional ByVal vblnOnlyUserGenerated As Boolean = False)
    With Me
      vlstMediaColl.Items.Clear()
      For intMedColl As Integer = 1 To .mintNItem
        With .mItem(intMedColl)
          If veintMedType = genuMT.Unknown _
          OrElse .meintMedType = veintMedType Then

            If vISOLang IsNot Nothing Then
              If Not .HasLang(vISOLang) Then Continue For
            End If

            If .meintLocation = clsFile.menuLocation.Installed _
            And Not vblnAllowInstalled Then
              Continue For
            End If

            ' With vblnOnlyUserGenerated set, only collections whose source is User pass.
            If Not vblnOnlyUserGenerated _
            OrElse .meintSource = clsMediaCollInfo.menuSource.User Then
              vlstMediaColl.Items.Add(Me.mItem(intMedColl))
            End If
          End If
        End With
      Next intMedColl
    End With
  End Sub

'Es werden nur die Media-Sammlungen mit dem ausgewählten MedienTyp aufgenommen!
  Friend Sub RefreshCboMediaColl(ByVal vcboMediaColl As ComboBox, _
                                 ByVal veintMedType As genuMT, _
                                 ByVal vcboLang As ComboBox, _
                                 Optional ByVal vblnAllowInstalled As Boolean = True, _
                                 Optional ByVal vblnOnlyUserGenerated As Boolean = False, _
                                 Optional ByVal vblnKeepSelection As Boolean = False)


  'Die Inhalte von User-Meden sind nicht als Verlinkung vorgesehen.
  '1. Es gibt nur reine Audio-und bei LektorAudio / UnterstützerBild nur Bild-Sammlung.
  ' Wenn Benutzer sein eigenes Dibel einträgt, ist das eigenen Medien-Sammlung (LektorBild / UnterstützerBild).
  '2. Die Audio-Datei einer VokAussprache  kann theoretisch vom "Mediendatenbank-Autor" in den Ordner
  ' der eigenen LektorAudio-Sammlung kopiert werden und löst dann eine gänzlich andere Vok-Aussprache aus.
  ' VORTEIL: Vok- und Konjugationstabelle, in der eigenen LektorAudio-Sammlung die Audio-Datei kopieren => nur eine LektorAudio-Sammlung
  ' NACHTEIL: keine Verlinkung, d.h.
  ' - geht Vok verloren kann eigene Lekt-Audio umbenannt und kopiert, aber keine VokAussprache mehr zugeordnet werden
  ' - möchte Gast eigene Vok-Aussprache erfassen, muss er Audio-Datei suchen, mit VLC abspielen, passende suchen
  '===> Audio-Dateien von Gastkurse sollen nicht verlinkt werden
  '===> vlnkMedium wird auch aktualisiert. Das Überschreiben eigener Audio-Dateien bleibt vom Benutzer zu verantworten,
  ' wie bei Bild.  => USER DÜRFEN NICHT IN STD-MDB EINTRAGEN!

  '3. User-Audio können als MP3-Dateien abgelegt werden.


    Dim intItem As Integer
    Dim strSelectedText As String
    Dim MedColl As clsMediaCollInfo

    strSelectedText = ""
    If vblnKeepSelection Then
      strSelectedText = StrOfCbo(vcboMediaColl)
    End If
    ' The combo is cleared before the early exit, so it ends up empty when no language is
    ' selected.
    vcboMediaColl.Items.Clear()

    If vcboLang.SelectedItem Is Nothing _
    Or Me.mintNItem = 0 Then Exit Sub

    With Me
      With vcboMediaColl
        For intItem = 1 To Me.mintNItem
          MedColl = Me.mItem(intItem)
          ' Unlike the list overload, genuMT.Unknown here matches only collections of that exact
          ' type.
          If MedColl.meintMedType = veintMedType Then

            If Not MedColl.HasLang(DirectCast(vcboLang.SelectedItem, clsISOLangCboItem).ISOLang) Then Continue For

            If MedColl.meintLocation = clsFile.menuLocation.Installed _
            And Not vblnAllowInstalled Then
              Continue For
            End If

            If Not vblnOnlyUserGenerated _
            OrElse MedColl.meintSource = clsMediaCollInfo.menuSource.User Then
              .Items.Add(MedColl)
            End If
          End If
        Next intItem
      End With
    End With


    If vblnKeepSelection Then
      ' The earlier selection is restored by its text.
      Call SetCbo(vcboMediaColl, strSelectedText, True)
    End If
  End Sub

  ''' <summary>
  ''' Returns Nothing, not an empty array, when no item is checked or an error occurs, so callers
  ''' must test for Nothing.
  ''' </summary>
  Friend Shared Function GetSelectedItems(ByVal vlstMediaColl As CheckedListBox) As clsMediaCollInfo()
    Try
      If vlstMediaColl.CheckedItems.Count = 0 Then Return Nothing

      Dim aselColls(vlstMediaColl.CheckedItems.Count - 1) As clsMediaCollInfo
      For intItem As Integer = 0 To vlstMediaColl.CheckedItems.Count - 1
        aselColls(intItem) = DirectCast(vlstMediaColl.CheckedItems(intItem), clsMediaCollInfo)
      Next intItem

      Return aselColls

    Catch ex As Exception
      ErrorMsg(genuErrorLevel.Medium, ex, "", "")
      Return Nothing
    End Try
  End Function


End Class
