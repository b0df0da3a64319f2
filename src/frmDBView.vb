' Lets the user choose which fields are shown as table columns and in what order, using two list
' boxes of captions. CallShow stores the action and its mVF object, then fills the lists from
' brace-delimited token strings. The move, up and down buttons only rearrange captions.
' cmdOK_Click turns the visible captions back into tokens and writes them to both mAct.mOpt and
' mVF, so CallShow must run before OK. Every close path ends in FormHide, and the next CallShow
' clears and refills both lists.
Option Strict On
Option Explicit On 

Imports System.Windows.Forms

Friend Class frmDBView
    Inherits System.Windows.Forms.Form
    Private Const meintForm As genuForm = genuForm.DBView
    ''' <summary>
    ''' Passed to the Size and ClientSize setters; it holds the EarlyInitializeDone result while the
    ''' constructor runs the Ty and color setup, and only becomes True afterwards.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' mAct and mVF are set only in CallShow; cmdOK_Click and CallShowCalcFieldCapt read them, so
    ''' CallShow must come first.
    ''' </summary>
    Private mAct As clsAct
    Private mVF As clsVF

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Initialisiert Kompatibilität mit Mono
        Call clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        Ty(Me, ToolTip1, genuForm.DBView, Ty("Tabellenansicht§00898§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.DBView, clsColors.menuResolveMode.FirstTime)

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Only fields that appear in both the saved order (mstrSetEditVoc) and the allowed set
    ''' (mstrAllowEditVoc) become visible, in saved order; the rest of the allowed set becomes
    ''' invisible. Example: allowed "{A}{B}{C}" and saved "{C}{A}" give visible C, A and invisible
    ''' B.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct)

        Dim intPosOpen As Integer
        Dim intPosClose As Integer
        Dim intPos As Integer
        Dim strFCInvisib As String
        Dim strField As String
        Dim strFieldCap As String
        Dim strFCVisib As String

        mAct = vAct
        mVF = vAct.mVF

        'Optionspointer bereitstellen
        Call OptionsSet()

        ' This local copy of the allowed tokens is reduced as fields are placed, so the second
        ' loop sees only the fields not yet shown.
        strFCInvisib = mVF.mstrAllowEditVoc
        strFCVisib = mAct.mOpt.mstrSetEditVoc
        'Durchgehen der Setzung und einfügen der Felder
        lstVisib.Items.Clear()
        Do
            ' A string with no "{", or a "{" with no later "}", ends the loop, and any text after
            ' it is ignored.
            intPosOpen = InStr(strFCVisib, "{")
            If intPosOpen = 0 Then Exit Do
            intPosClose = InStr(intPosOpen, strFCVisib, "}")
            If intPosClose = 0 Then Exit Do
            ' The token keeps its braces so that it can be matched literally against strFCInvisib.
            strField = Mid(strFCVisib, intPosOpen, intPosClose - intPosOpen + 1)
            strFieldCap = CallShowCalcFieldCapt(strField)
            'Nur Aktiviert anzeigen, was in mstrAllowEditVoc vorhanden ist
            intPos = InStr(strFCInvisib, strField)
            If intPos > 0 Then
                lstVisib.Items.Add(strFieldCap)
                ' The span passed, intPos through intPos + Len(strField) - 1, covers exactly the
                ' matched token.
                strFCInvisib = StrWithoutMid(strFCInvisib, intPos, intPos + Len(strField) - 1)
            End If
            ' Continues with the text after this token's closing brace.
            strFCVisib = Mid(strFCVisib, intPosClose + Len("}"))
        Loop While intPosOpen <> 0 'Bis keine weiteren Felder vorhanden

        'Zum Schluss noch die nicht sichtbaren Spalte gemäss strFCInvisib befüllen
        lstInvisib.Items.Clear()
        Do
            intPosOpen = InStr(strFCInvisib, "{")
            If intPosOpen = 0 Then Exit Do
            intPosClose = InStr(intPosOpen, strFCInvisib, "}")
            If intPosClose = 0 Then Exit Do
            strField = Mid(strFCInvisib, intPosOpen, intPosClose - intPosOpen + 1)
            strFieldCap = CallShowCalcFieldCapt(strField)
            Select Case strFieldCap
                ' Captions "Filter" and "Edited" are left out of the invisible list only; the
                ' first loop can still show them if the saved order contains them.
                Case "Filter", "Edited" 'Diese Felder werden nicht angeboten
                Case Else
                    lstInvisib.Items.Add(strFieldCap)
            End Select
            strFCInvisib = Mid(strFCInvisib, intPosClose + Len("}"))
        Loop While intPosOpen <> 0 'Bis keine weiteren Felder vorhanden

        SetChk(chkAdaptColWidth, mAct.mOpt.mblnAdaptColWidth)

        gfrmFrame.ShowWithCmdGen(Me, genuForm.DBView)

    End Sub

    Public Overloads Property Size As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set
            ' The new size is passed to SetAutoScaleModeOfSize before the base property is set;
            ' the False argument is the same in both setters.
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.DBView, False)
            MyBase.Size = Value
        End Set
    End Property
    Public Overloads Property ClientSize As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.DBView, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps a braced token to a display caption. It takes the text between the first "[" and the
    ''' next "]" of mVF.FieldNameReal's result, so "Voc.[Word]" gives "Word". It then replaces the
    ''' date fields with their view captions. cmdOK_Click reverses only those two replacements.
    ''' </summary>
    Private Function CallShowCalcFieldCapt(ByVal vstrIField As String) As String

        Dim strField As String
        Dim intPos1 As Integer
        Dim intPos2 As Integer

        strField = mVF.FieldNameReal(vstrIField)

        'Eventuelle Alias aus den Feldnamen entfernen
        intPos1 = InStr(strField, "[")
        intPos2 = InStr(intPos1 + 1, strField, "]")
        ' With no "[", intPos1 is 0 and the "]" search starts at position 1, so both positions
        ' must be checked. The name is then used unchanged.
        If intPos1 > 0 And intPos2 > 0 Then
            strField = Mid(strField, intPos1 + 1, intPos2 - intPos1 - 1)
        End If

        Select Case strField
            Case "DateCreated"
                'Auf Erstelldatum umstellen
                Return gstrViewDateCreatedCapt
            Case "DateChanged"
                'Auf Änderungsdatum umstellen
                Return gstrViewDateChangedCapt
            Case Else
                Return strField
        End Select

    End Function

    ''' <summary>
    ''' Saves nothing. List edits stay in the lists until the next CallShow clears them.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Call MousePointerHourglass()
        'Kein move_save: zurücksetzen der Kontrollelemente kann dauern!
        Call FormHide(Me, genuForm.DBView)
    End Sub

    Private Sub cmdDown_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDown.Click
        Call LstMoveItemDown(lstVisib)
    End Sub

    Private Sub cmdInvisib_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdInvisib.Click
        Dim lngIndex As Integer
        lngIndex = lstVisib.SelectedIndex
        If lngIndex < 0 Then Exit Sub
        ' The caption is added at the end of the invisible list.
        lstInvisib.Items.Add(ObjStr(lstVisib.Items(lngIndex), "", ""))
        lstVisib.Items.RemoveAt(lngIndex)
        ' Selection stays at the same index, limited to the new last item. Example: removing index
        ' 2 of 3 items selects index 1. An emptied list gives -1.
        If lngIndex >= lstVisib.Items.Count Then
            lngIndex = lstVisib.Items.Count - 1
        End If
        Call SetLst(lstVisib, lngIndex)
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click

        Dim intI As Integer
        Dim strFImport As String
        Dim strFCat As String
        Dim strFName As String
        Dim strPart As String
        Dim strFVoc As String = ""

        ' Runs before the visible-list check, so gWinOpt reads the form even when the column
        ' strings are not saved.
        Call OptionsGet()

        Call MousePointerHourglass()

        'Gibt es sichtbare Spalten?
        strFImport = ""
        strFCat = ""
        If lstVisib.Items.Count > 0 Then

            For intI = 0 To lstVisib.Items.Count - 1

                strFName = ObjStr(lstVisib.Items(intI), "", "")
                Select Case strFName
                    ' Reverses the caption mapping from CallShowCalcFieldCapt so that the token is
                    ' built from the real field name.
                    Case gstrViewDateCreatedCapt
                        'Auf Erstelldatum umstellen
                        strFName = "DateCreated"
                    Case gstrViewDateChangedCapt
                        'Auf Änderungsdatum umstellen
                        strFName = "DateChanged"
                End Select

                ' A field with a vocabulary column gets the literal prefix "Voc"; any other field
                ' uses its own name as the prefix. Either way, the alias goes in brackets.
                strPart = "{" & IIfStr(mVF.VocColumnExists(strFName), "Voc", strFName) & ".[" & mVF.FieldNameAlias(strFName) & "]}"
                strFVoc = strFVoc & strPart

                ' The add and category strings keep only the visible tokens that their allowed
                ' lists contain, in visible order, so they are always subsets of strFVoc.
                If InStr(mVF.mstrAllowEditAdd, strPart) > 0 Then
                    strFImport = strFImport & strPart
                End If

                If InStr(mVF.mstrAllowEditCat, strPart) > 0 Then
                    strFCat = strFCat & strPart
                End If
            Next

            ' The same three strings go to the option object and to mVF, so both hold the new
            ' column order.
            With mAct.mOpt
                .mstrSetEditVoc = strFVoc
                .mstrSetEditAdd = strFImport
                .mstrSetEditCat = strFCat
            End With
            mVF.mstrSetEditVoc = strFVoc
            mVF.mstrSetEditAdd = strFImport
            mVF.mstrSetEditCat = strFCat

        Else
            ' No column string is overwritten in this case, but the width option below is still
            ' saved and the form still hides.
            Call MsgBoxWithProgramTitle(Ty("Mindestens eine Spalte muss sichtbar sein!§00899§"), MsgBoxStyle.OkOnly)
        End If

        mAct.mOpt.mblnAdaptColWidth = BlnOfChk(chkAdaptColWidth)

        Call FormHide(Me, genuForm.DBView)

    End Sub

    Private Sub cmdUp_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdUp.Click
        Call LstMoveItemUp(lstVisib)
    End Sub

    Private Sub cmdVisib_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVisib.Click
        Dim lngIndex As Integer
        lngIndex = lstInvisib.SelectedIndex
        If lngIndex < 0 Then Exit Sub
        lstVisib.Items.Add(ObjStr(lstInvisib.Items(lngIndex), "", ""))
        ' The moved caption becomes the last visible column and is selected.
        Call SetLst(lstVisib, lstVisib.Items.Count - 1)
        lstInvisib.Items.RemoveAt(lngIndex)
        If lngIndex >= lstInvisib.Items.Count Then
            lngIndex = lstInvisib.Items.Count - 1
        End If
        Call SetLst(lstInvisib, lngIndex)
    End Sub

    Private Sub Form_Activated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Activated
        Call BTFActivated(Me, genuForm.DBView)
    End Sub
    Private Sub Form_Shown(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Shown
        Call BTFShown(Me, genuForm.DBView)
        ' Resets the hourglass set by cmdOK_Click or cmdCancel_Click on an earlier use of the
        ' form.
        Call MousePointerDefault()
        Call gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
    End Sub


    Private Sub frmDBView_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case eventArgs.KeyChar
            Case Chr(System.Windows.Forms.Keys.Escape)
                'Escape -> alle Änderungen verwerfen
                cmdCancel_Click(cmdCancel, New System.EventArgs())
                eventArgs.Handled = True
        End Select
    End Sub

    Private Sub frmDBView_FormClosing(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If UserIsClosing(Me, eventArgs) Then
            ' A user close is treated as OK. The close is then cancelled, so the form is only
            ' hidden by cmdOK_Click and can be shown again.
            cmdOK_Click(cmdOK, New System.EventArgs())
            eventArgs.Cancel = True
        End If
    End Sub

    Private Sub Form_HelpButtonClicked(ByVal eventSender As System.Object, ByVal eventArgs As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Call gHelp.ShowHint(False, gWinOpt)
        ' Setting Cancel keeps the standard help mode from starting after the hint is shown.
        eventArgs.Cancel = True
    End Sub

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub
    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub

    Private Sub cmdResultsAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResultsAll.Click
        Call SetChkResults(True)
    End Sub

    Private Sub cmdResultsNone_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdResultsNone.Click
        Call SetChkResults(False)
    End Sub

    ''' <summary>
    ''' Sets all seven result checkboxes to the same value for the all and none buttons.
    ''' </summary>
    Private Sub SetChkResults(ByVal vblnValue As Boolean)
        SetChk(chkResultsValue, vblnValue)
        SetChk(chkResultsFirstLearned, vblnValue)
        SetChk(chkResultsLastLearned, vblnValue)
        SetChk(chkResultsAge, vblnValue)
        SetChk(chkResultsUnits, vblnValue)
        SetChk(chkResultsTutBox, vblnValue)
        SetChk(chkResultsBook, vblnValue)
    End Sub

End Class
