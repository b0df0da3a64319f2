' Keeps the current session state (language, file, topic, learn mode, tutorial flag, selected
' count, current chapter) and renders it into the main frame's status label and window title. The
' instance ShowSelectionLabel reads the entry and filter counts from the act, stores the chosen
' count in mintSelected, updates the option and label texts through the shared overload, and then
' calls Show so the status bar reflects the new selection. Clear resets every field before a new
' state is filled in.
Option Strict On
Option Explicit On

Imports System.Text

Friend Class clsStatus
    Friend mstrLang As String
    Friend mstrFile As String
    Friend mstrTopic As String
    Friend mstrLearnMode As String
    Friend mblnTutUnit As Boolean
    Friend mintNVoc As Integer
    ''' <summary>
    ''' Count of entries in the current selection; Show compares it with the act's total, where zero
    ''' or less means no selection count is shown.
    ''' </summary>
    Friend mintSelected As Integer 'select <optSelection...>
    Friend mstrCurChapter As String

    Friend Sub Clear()
        ' --- action: clear all

        mstrLang = ""
        mstrFile = ""
        mstrTopic = ""
        mstrLearnMode = ""
        mblnTutUnit = False
        mintNVoc = 0
        mintSelected = 0
        mstrCurChapter = ""
    End Sub

    Friend Sub Show(ByVal vAct As clsAct,
                    ByVal vUser As clsUser)
        ' --- show status in form status bar

        Dim strStat As StringBuilder, lng As Integer
        Dim strFNVoc As String, strAdd As String, strExt As String
        Dim vbln2 As Boolean, vbln As Boolean
        Dim vbln1 As Boolean
        Dim strTitle As String
        Dim strBuffer As StringBuilder

        strStat = New StringBuilder
        ' The entry-count fragment is built only when a file name is set and the act has a
        ' vocabulary with at least one entry; otherwise it stays empty.
        vbln = Not String.IsNullOrEmpty(mstrFile)
        vbln1 = Not (vAct Is Nothing) AndAlso Not (vAct.mVF Is Nothing) AndAlso vAct.mVF.mintNVoc > 0
        vbln2 = vbln And vbln1

        If vbln2 Then
            ' Singular and plural wording are chosen separately. Example: 120 entries with 40
            ' selected falls to Case Else and shows 40 of 120, while 120 selected matches the
            ' total and shows the "all" form.
            If vAct.mVF.mintNVoc <> 1 Then
                lng = mintSelected
                Select Case lng
                    Case Is <= 0
                        strFNVoc = Tx(Ty("(~1 V+einträge)§05504§"), CultStr(vAct.mVF.mintNVoc, True))
                    Case vAct.mVF.mintNVoc
                        strFNVoc = Tx(Ty("(alle ~1 V+einträge)§05505§"), CultStr(vAct.mVF.mintNVoc, True))
                    Case Else
                        strFNVoc = Tx(Ty("(~1 von ~2 V+einträgen)§05506§"), CultStr(mintSelected, True), CultStr(vAct.mVF.mintNVoc, True))
                End Select
            Else
                lng = mintSelected
                Select Case lng
                    Case Is <= 0
                        strFNVoc = Ty("(1 V+eintrag)§05507§")
                    Case vAct.mVF.mintNVoc
                        strFNVoc = Ty("(1 von 1 V+eintrag)§05508§")
                    Case Else
                        strFNVoc = Tx(Ty("(~1 von 1 V+eintrag)§05509§"), CultStr(mintSelected, True))
                End Select
            End If
        Else
            strFNVoc = ""
        End If

        If Not (vUser Is Nothing) Then
            ' The user's name is added only when the user has a non-empty Shortcut.
            If Not String.IsNullOrEmpty(vUser.Shortcut) Then
                strStat.Append("[" & vUser.mstrName & "]  ")
            End If
        End If
        ' The language is left out of the status text when the frame is in mono-language mode.
        If Not gNotify.Frame_mblnMonoLang Then strStat.Append(mstrLang)

        ' The tutorial marker needs both a learn mode and the tutorial-unit flag.
        If Not String.IsNullOrEmpty(mstrLearnMode) And mblnTutUnit Then
            strAdd = " - " & Ty("Tutorium§05510§") & " "
        Else
            strAdd = ""
        End If

        If Not String.IsNullOrEmpty(mstrFile) Then
            ' The separator is added only when something already precedes the file name.
            If strStat.Length > 0 Then strStat.Append(" / ")
            strStat.Append(mstrFile & strAdd & "  " & strFNVoc)
        End If

        If Not String.IsNullOrEmpty(mstrLearnMode) Then strStat.Append(" / " & mstrLearnMode)
        If Not String.IsNullOrEmpty(mstrTopic) Then strStat.Append(" / " & mstrTopic)

        With gfrmFrame
            .lblStatus.Text = strStat.ToString
            ' The label always gets the new text, but it is visible only while the status-bar menu
            ' item is checked.
            .lblStatus.Visible = gfrmFrame.mmuSettingsStatus.Checked
        End With

        ' For the InMind access types, the language is dropped from the title while no file is
        ' open, and " - " separates it. Other types use a space and never suppress the language by
        ' this rule.
        Select Case gAccess.Type
            Case clsAccess.menuType.InMind, clsAccess.menuType.InMindPro, _
                clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
                vbln1 = String.IsNullOrEmpty(mstrFile)
                strExt = " - "
            Case Else
                vbln1 = False
                strExt = " "
        End Select

        strTitle = gInstallInfo.ProgramTitle(False, True, gAccess)
        strBuffer = New StringBuilder
        strBuffer.Append(strTitle)
        ' This keeps the language from appearing twice when the program title already equals it.
        If strTitle <> mstrLang And Not vbln1 Then
            strBuffer.Append(strExt & mstrLang)
        End If

        If Not String.IsNullOrEmpty(mstrFile) Then strBuffer.Append(" - " & mstrFile)

        'Besserer Titel:
        strBuffer.Replace("Englisch - Business English", "Business English")

        ' An empty chapter adds nothing. A chapter longer than 128 characters is cut. For example,
        ' 200 characters becomes the first 128 followed by "...".
        If String.IsNullOrEmpty(mstrCurChapter) Then
        ElseIf mstrCurChapter.Length > 128 Then
            strBuffer.Append(": " & mstrCurChapter.Substring(0, 128) & "...")
        Else
            strBuffer.Append(": " & mstrCurChapter)
        End If

        gfrmFrame.Title = strBuffer.ToString
    End Sub

    Friend Sub ShowSelectionLabel(ByVal vAct As clsAct,
                                  ByVal vUser As clsUser,
                                  ByVal optAllVocs As RadioButton,
                                  ByVal optApplyFilter As RadioButton,
                                  ByVal lblSelected As Label)
        ' --- show selection status in status bar.
        '     needed for <_Activate> and <AdaptControlStatus>
        Dim NVoc As Integer, NFiltered As Integer

        If Not (vAct Is Nothing) AndAlso Not (vAct.mVF Is Nothing) Then NVoc = vAct.mVF.mintNVoc
        If Not (vAct Is Nothing) AndAlso Not (vAct.mOpt Is Nothing) Then NFiltered = vAct.mOpt.mintFiltered

        ' With no act, or no vocabulary or options object, both counts stay 0, so mintSelected
        ' becomes 0.
        mintSelected = IIfInt(BlnOfOpt(optAllVocs), NVoc, NFiltered)

        ' The unit option is passed as Nothing, so its text is skipped. If neither remaining
        ' option is checked, the shared method falls back to the unit count, which is 0 here.
        ShowSelectionLabel(lblSelected, optAllVocs, optApplyFilter, Nothing, NVoc, NFiltered, 0)
        ' This must run after mintSelected is assigned so the status bar uses the new count.
        Show(vAct, vUser)
    End Sub

    Friend Shared Sub ShowSelectionLabel(ByVal lblSelected As Label,
                                         ByVal optSelectionAll As RadioButton,
                                         ByVal optSelectionFree As RadioButton,
                                         ByVal optSelectionUnit As RadioButton,
                                         ByVal vintCountAll As Integer,
                                         ByVal vintCountFree As Integer,
                                         ByVal vintCountUnit As Integer)
        Dim lngCount As Integer

        ' Only exactly 1 uses the singular text; 0 and negative counts take the plural form.
        If vintCountAll = 1 Then
            optSelectionAll.Text = Ty("Alle (1 Eintrag)§05511§")
        Else
            optSelectionAll.Text = Tx(Ty("Alle ~1 Einträge§05512§"), CultStr(vintCountAll, True))
        End If

        If vintCountFree = 1 Then
            optSelectionFree.Text = Ty("Auswahl (1 Eintrag)§05513§")
        Else
            optSelectionFree.Text = Tx(Ty("Auswahl (~1 Einträge)§05514§"), CultStr(vintCountFree, True))
        End If

        If Not (optSelectionUnit Is Nothing) Then
            If vintCountUnit = 1 Then
                optSelectionUnit.Text = Ty("Aktuelle Lektion (1 Eintrag)§05515§")
            Else
                optSelectionUnit.Text = Tx(Ty("Aktuelle Lektion (~1 Einträge)§05516§"), CultStr(vintCountUnit, True))
            End If
        End If

        ' The checked option picks the count in this priority order: all first, then free
        ' selection, then unit.
        If BlnOfOpt(optSelectionAll) Then
            lngCount = vintCountAll
        ElseIf BlnOfOpt(optSelectionFree) Then
            lngCount = vintCountFree
        Else
            lngCount = vintCountUnit
        End If

        ' lblSelected may be Nothing, in which case only the option texts change.
        If Not (lblSelected Is Nothing) Then
            If lngCount = 1 Then
                lblSelected.Text = Ty("V+auswahl: 1 Eintrag§05517§")
            Else
                lblSelected.Text = Tx(Ty("V+auswahl: ~1 Einträge§05518§"), CultStr(lngCount, True))
            End If
        End If

    End Sub

End Class
