' Lets the user publish the open vocabulary file (V+datei) as a new wiki page, or push changes to
' a file that already comes from a wiki. CallShow picks one of two modes from mCall_VF.IsWikiFile.
' Update mode shows only the upload tab and one wiki entry. Publish mode adds a settings tab where
' target language, folder and file name are combined into the wiki page name. The upload itself
' runs on a BackgroundWorker whose DoWork handler lives in clsWikiUpload. Its progress and
' completion handlers update the status label and re-enable the controls, and a timer shows the
' elapsed time and a patience note. Two flags, mblnInitializeDone and mblnAllowEvents, keep the
' event handlers idle while the constructor and CallShow fill the controls.
Option Explicit On

Imports System.ComponentModel

Friend Class frmWikiUpload

    ' in dieses Formular dürfen keine Befehle eingegeben werden, die zu einer anderen Form passen würden!
    Private Const meintForm As genuForm = genuForm.WikiUpload
    ''' <summary>
    ''' Starts as the result of EarlyInitializeDone and becomes True only at the end of the
    ''' constructor. It is passed to the size setters and checked by the handlers, so events raised
    ''' while controls are configured are ignored.
    ''' </summary>
    Private mblnInitializeDone As Boolean
    ''' <summary>
    ''' False while CallShow loads combos and the checkbox, so their change events do not run
    ''' RefreshFileName or ShowControls on half-filled data.
    ''' </summary>
    Private mblnAllowEvents As Boolean
    '
    Private Const mstrFILE_NAME_BIT_UNKNOWN As String = "???"
    '
    Private mCall_Act As clsAct
    Private mCall_VF As clsVF
    ''' <summary>
    ''' Fixed for one CallShow call and selects the mode: True means update an existing wiki page,
    ''' False means publish a new one.
    ''' </summary>
    Friend mblnVFIsWikiFile As Boolean
    ''' <summary>
    ''' Only forwarded to the upload arguments in update mode; publish mode passes the form instead.
    ''' </summary>
    Private mblnKeepWriteAccess As Boolean
    ''' <summary>
    ''' Interface language for which the two language combos were last filled; CallShow refills them
    ''' only when this differs from the current one.
    ''' </summary>
    Private mLastISOLang As clsISOLang
    ''' <summary>
    ''' Wraps the four chapter combos; in publish mode CallShow calls Refresh with the file before
    ''' SetContent applies the file's chapter setting.
    ''' </summary>
    Friend mChapDirCbos As clsChapDirCbos
    ''' <summary>
    ''' True in update mode from the start. Cleared when a finished upload reports
    ''' mblNoCancelWarning, so cancelling after a successful transfer no longer asks.
    ''' </summary>
    Private mblnShowCancelWarning As Boolean 'falls beim Schließen der Form gefragt werden soll, ob die Funktion wirklich beendet werden soll

    ''' <summary>
    ''' Set when an upload starts; the timer shows the elapsed time only once this is later than
    ''' DtmMinValue.
    ''' </summary>
    Private mdtmUploadStart As Date
    ''' <summary>
    ''' Updated by every progress event and by EnableControls; the timer measures the silence since
    ''' then to decide on the patience note.
    ''' </summary>
    Private mdtmLastProgressChanged As Date

    ''' <summary>
    ''' Seconds without progress before the patience label appears; with 15, a silence of 16 seconds
    ''' shows it and 14 seconds keeps it hidden.
    ''' </summary>
    Private Const mintSHOW_LBL_PATIENCE_AFTER_sec As Integer = 15
    ''' <summary>
    ''' Default hint built in CallShow; TestFileName restores it in normal colors when no rule
    ''' matches.
    ''' </summary>
    Private mstrFileNameHintNormal As String

    'wird benötigt, um ggf. die Ausführung des Background-Prozesses abzubrechen
    Private mbgwUpload As System.ComponentModel.BackgroundWorker


    Private Enum menuFileNameHint
        Normal = -1
        Forbidden_PrefixUnit = 0
        Forbidden_Keyword = 1
    End Enum


    ''' <summary>
    ''' The order matters: the chapter combos are wrapped before texts and colors are applied, and
    ''' mblnInitializeDone is switched on only afterwards.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mblnInitializeDone = EarlyInitializeDone()

        mChapDirCbos = New clsChapDirCbos(cboChapter_0, cboChapter_1, cboChapter_2, cboChapter_3)

        ' mblnInitializeDone muss gleich richtig gesetzt sein, da die Textbox-Breite automatisch neu berechnet wird
        Ty(Me, ToolTip1, genuForm.WikiUpload, Me.Text)

        gColors.NewColors(Me, genuForm.WikiUpload)

        lblWikiPageLink.ForeColor = gColors.Item(clsColors.menuType.URL)

        ' From here on, size changes and control events are treated as user-driven rather than
        ' part of construction.
        mblnInitializeDone = True
    End Sub 'New

    ''' <summary>
    ''' The scaling helper runs before the base size is set and receives mblnInitializeDone, so it
    ''' can treat designer-time sizing differently from later changes.
    ''' </summary>
    Public Overloads Property Size() As System.Drawing.Size
        Get
            Return MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.WikiUpload, False)
            MyBase.Size = Value
        End Set
    End Property 'Size

    ''' <summary>
    ''' Same pattern as Size: the helper sees the requested client size and the init flag before the
    ''' base property changes.
    ''' </summary>
    Public Overloads Property ClientSize() As System.Drawing.Size
        Get
            Return MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.WikiUpload, False)
            MyBase.ClientSize = Value
        End Set
    End Property 'ClientSize

    ''' <summary>
    ''' Prepares the hidden, reused form for one upload session and then shows it. Every control
    ''' that could hold state from an earlier session is reset here, including the tabs, the license
    ''' checkbox, the status label, the link label and the worker reference.
    ''' </summary>
    Friend Sub CallShow(ByVal vAct As clsAct, ByVal vblnKeepWriteAccess As Boolean)

        ' Switched back on only after the combos are filled, so loading items does not fire
        ' selection handlers.
        mblnAllowEvents = False

        'ob die Funktion ausgeführt werden darf, wird teilweise schon im clsMain.FilePack geprüft, 
        'daher genügt hier die Kontrolle ohne Message Box, um Programmierfehler zu vermeiden
        If Not gShow.WikiUpload(vAct) Then UnexpectedCase()

        mCall_Act = vAct
        mCall_VF = vAct.mVF

        ' Decides the mode for the whole session; later handlers such as RefreshFileName and
        ' cboWiki_SelectedIndexChanged return early when this is True.
        mblnVFIsWikiFile = mCall_VF.IsWikiFile()
        mblnKeepWriteAccess = vblnKeepWriteAccess

        mstrFileNameHintNormal = Ty("WICHTIGER HINWEIS: Bitte wählen Sie einen aussagekräftigen Dateinamen, der anderen Anwendern den Inhalt der Datei verständlich macht. Gute Beispiele: 'Wirtschaft'; 'Technik'; 'Harry Potter 3'; 'Shakespeare - Hamlet'. Verwenden Sie KEINE unverständlichen Abkürzungen, KEINE Datumsangaben und schreiben Sie NICHT 'Lektion{{unit}} 1', ohne das Buch zu nennen (besser ist z.B. 'Kursbuch 3 - Lektion{{unit}} 1').§09683§")
        ' The hint starts in normal colors; TestFileName switches it to warning colors when a rule
        ' is hit.
        ShowFileNameHint(mstrFileNameHintNormal, False)

        Dim strTitle As String
        ' In update mode the user already has local changes that are not yet online, so cancelling
        ' is guarded by a warning; a first publish has nothing to lose.
        If mblnVFIsWikiFile Then
            strTitle = Tx(Ty("V+datei '~1 - ~2' im Internet aktualisieren§08912§"), mCall_Act.mstrFolder, mCall_Act.Name(True))
            lblInfo.Text = Ty("Bitte übertragen Sie Ihre Änderungen an der V+datei auf die Wiki-Seite im Internet, damit sie allen Anwendern und Internetnutzern zur Verwendung und Weiterbearbeitung zugänglich sind. Die geänderte V+datei ist nach dem Hochladen sofort verfügbar.§08913§")
            lblWiki.Text = Ty("V+datei aktualisieren auf:§08914§")
            mblnShowCancelWarning = True
        Else
            strTitle = Tx(Ty("V+datei '~1 - ~2' im Internet veröffentlichen§08915§"), mCall_Act.mstrFolder, mCall_Act.Name(True))
            lblInfo.Text = Ty("Mit dieser Funktion können Sie die geöffnete V+datei in eine Wiki-Seite umwandeln und im Internet veröffentlichen, um sie anderen Anwendern und Internetnutzern zur Verwendung und Weiterbearbeitung zugänglich zu machen. Ihre V+datei ist nach dem Hochladen sofort verfügbar.§08916§")
            lblWiki.Text = Ty("V+datei veröffentlichen auf:§08917§")
            mblnShowCancelWarning = False
        End If

        SetFrmTitle(Me, genuForm.WikiUpload, strTitle)

        lblTitle.Text = strTitle

        lblStatus.Text = ""
        lblStatus.BackColor = gColors.Item(clsColors.menuType.SystemHighlight)
        rtfInfo.BackColor = gColors.Item(clsColors.menuType.SystemWindow)
        rtfInfo.ForeColor = gColors.Item(clsColors.menuType.SystemWindowText)
        lblCopyright.BackColor = gColors.Item(clsColors.menuType.SystemWindow)
        lblCopyright.ForeColor = gColors.Item(clsColors.menuType.SystemWindowText)
        rtfLicence.BackColor = gColors.Item(clsColors.menuType.SystemWindow)
        rtfLicence.ForeColor = gColors.Item(clsColors.menuType.SystemWindowText)
        lblWikiPageLink.Visible = False
        lblUploadTime.Visible = False
        ' Tabs are rebuilt on each call: the settings tab exists only in publish mode, because an
        ' existing wiki page already has its name.
        tabWikiUpload.TabPages.Clear()
        If Not mblnVFIsWikiFile Then tabWikiUpload.TabPages.Add(tpgSettings)
        tabWikiUpload.TabPages.Add(tpgUpload)


        ' in die Combobox werden normalerweise alle in übergeordneten Verzeichnissen enthaltenen Wiki-Seiten als Dienst
        ' geladen, sofern der Anwender nicht alle geladenen Wiki-Seiten erhalten will
        ' Wenn die V+datei bereits im Wiki liegt, wird diese nicht als Dienst geladen, muss aber trotzdem bearbeitet
        ' werden können. Hier wird geprüft, ob die V+datei bereits in WikiReferences enthalten ist. wenn nicht, wird sie zu
        ' mWikiReferencesVF hinzugefügt
        If mblnVFIsWikiFile Then
            Dim vWikiRef As clsWikiRef = gWikiRefs.RefOfURL(mCall_VF.mstrWikiBaseURL, False)
            If vWikiRef Is Nothing Then
                Dim strName As String = ""
                ' keine Referenz auf eine geladene Seite gefunden
                strName = mCall_Act.Name(False)
                ' Uses the part of the file name after the first "@" as the caption of the wiki
                ' reference, e.g. "Vocab @ MyWiki" gives "MyWiki". Without "@" the whole name is
                ' kept.
                Dim p As Integer = InStr(strName, "@")
                If p > 0 Then
                    strName = Trim(Mid(strName, p + "@".Length))
                End If
                vWikiRef = New clsWikiRef(gWikiRefs, mCall_VF.mstrWikiBaseURL, strName)
            End If
            ' Update mode offers exactly one entry, the page's own wiki, so the upload cannot be
            ' redirected to another wiki.
            cboWiki.Items.Clear()
            cboWiki.Items.Add(vWikiRef)
            SetCbo(cboWiki, 0)
        Else
            ' Publish mode lists all known wiki references, with an extra own-reference entry when
            ' gShow.WikiAddOwnWikiRef allows it.
            gWikiRefs.ToCbo(cboWiki, gShow.WikiAddOwnWikiRef)
        End If

        ' The agreement is reset on every show, so the upload button stays disabled until the user
        ' confirms the licence again.
        SetChk(chkLicenceAgree, False)
        cmdUpload.Enabled = False
        lblPatience.Visible = False
        EnableControls(True)
        ' Forgetting the previous worker makes its late events fail the sender check in the
        ' progress and completion handlers.
        mbgwUpload = Nothing

        ' The hourglass stays on until Form_Shown; the hash tables are created on first use and
        ' re-read on every call.
        MousePointerHourglass()
        If gVFHashTables Is Nothing Then gVFHashTables = New clsVFHashTables
        gVFHashTables.Read(gInstallInfo, gUser)

        lblBorder1.SendToBack()
        lblBorder2.SendToBack()

        ' Enabled before the text fields are filled, so setting txtFileName below already runs
        ' RefreshFileName and TestFileName and shows the matching hint.
        mblnAllowEvents = True

        If mblnVFIsWikiFile Then
            txtContents.Text = mCall_VF.mstrContents
            txtComment.Text = mCall_VF.mstrComment
            txtReferences.Text = mCall_VF.mstrCopyright
        Else

            ' Refilling is skipped when the interface language is unchanged, which keeps the
            ' combos' items and avoids rebuilding them on every show.
            If mLastISOLang Is Nothing OrElse Not mLastISOLang.IsEqual(gUserInterface.CurISOLang(), True) Then
                gLangInfos.LangNamesToCbo(cboStandardFolder, clsLangInfo.menuDisplayLang.Current, False, False, False)
                gLangInfos.LangNamesToCbo(cboTargetGroup, clsLangInfo.menuDisplayLang.Current, True, True, False)
                mLastISOLang = gUserInterface.CurISOLang
            End If

            clsISOLangCbo.SetCurrentItem(cboStandardFolder, mCall_VF.Folder.Caption)
            clsISOLangCbo.SetCurrentItem(cboTargetGroup, mCall_VF.TargetGroup.Caption)
            txtFileName.Text = mCall_Act.Name(False)


            ' Trailing line breaks are removed. The default contents text of a personal vocabulary
            ' file is blanked so it is not published as a description.
            Dim strContents As String = RemoveStrEnd(Trim(mCall_VF.mstrContents), vbCrLf)
            If strContents = Ty("Persönlicher Wortschatz§08918§") Then strContents = ""
            txtContents.Text = strContents

            txtComment.Text = RemoveStrEnd(Trim(mCall_VF.mstrComment), vbCrLf)

            'etwas mehr Aufwand, um aus dem Copyright-Text den Namen des Verfassers herauszuziehen
            Dim strReferences As String = mCall_VF.mstrCopyright
            strReferences = SReplace(strReferences, "(c)", " ")
            strReferences = SReplace(strReferences, "©", " ")
            strReferences = Trim(strReferences)
            If strReferences = gUser.mstrName Then strReferences = ""
            txtReferences.Text = strReferences


            ' Called explicitly because the language and folder combos were set programmatically
            ' above.
            RefreshFileName()

            mChapDirCbos.Refresh(mCall_VF)

            mChapDirCbos.SetContent(mCall_VF.mstrSetChapDir, mCall_VF, gWinOpt)
        End If

        ' Restores the stored window options; OptionsGet writes them back only in cmdCancel_Click.
        OptionsSet()

        ShowControls(True)

        gfrmFrame.ShowWithCmdGen(Me, genuForm.WikiUpload)

    End Sub 'CallShow

    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        BTFActivated(Me, genuForm.WikiUpload)
    End Sub 'Form_Activated

    Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        BTFShown(Me, genuForm.WikiUpload)

        ' Focus is lost if a message box was displayed!!!
        MousePointerDefault()

        ' Resets the hourglass left by CallShow here, after the form is actually visible.
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        ' In update mode only the upload tab exists, so focus goes to the licence checkbox, the
        ' only required input.
        If mblnVFIsWikiFile Then
            SecureSetFocus(chkLicenceAgree)
        End If

    End Sub 'Form_Shown

    Private Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Escape acts like the cancel button, but only while that button is usable, which excludes
        ' a running upload because EnableControls disables it.
        If e.KeyChar = Chr(27) And cmdCancel.Visible And cmdCancel.Enabled Then
            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Handled = True
        End If

    End Sub 'Form_KeyPress

    ''' <summary>
    ''' A user close never closes the form; it is cancelled and the form hidden for reuse. When
    ''' cancel is available it goes through cmdCancel_Click and its warning; otherwise a running
    ''' upload gets a cancellation request before hiding.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' das Closing kommt an dieser Stelle zu spät, da die Wörter bereits geladen sind!!!!
        If UserIsClosing(Me, e) Then
            If cmdCancel.Visible And cmdCancel.Enabled Then
                cmdCancel_Click(cmdCancel, New System.EventArgs())
            Else
                If mbgwUpload IsNot Nothing AndAlso mbgwUpload.IsBusy Then mbgwUpload.CancelAsync()
                HideForm()
            End If
            e.Cancel = True
        End If

    End Sub 'Form_Closing

    Private Sub Form_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub 'Form_HelpButtonClicked

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The warning appears only in update mode until an upload has succeeded; any answer other
        ' than Yes keeps the form open.
        If mblnShowCancelWarning Then
            Dim strMsg As String
            strMsg = Ty("Warnung: Die Änderungen, die Sie an der V+datei vorgenommen haben, wurden nicht ins Internet übertragen. Falls die Wiki-Seite im Internet durch einen anderen Anwender weiterbearbeitet wird, gehen Ihre Änderungen bei der nächsten Aktualisierung der V+datei verloren.§08919§")
            strMsg &= vbCrLf & vbCrLf & Ty("Sind Sie sicher, dass Sie die Funktion beenden wollen?§08920§")
            If MsgBoxNormal(strMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.AbortRetryIgnore Or MsgBoxStyle.DefaultButton3, Ty("Warnung§08921§")) <> MsgBoxResult.Yes Then Exit Sub
        End If
        ' Window options are saved before hiding, so the next CallShow restores them through
        ' OptionsSet.
        OptionsGet()
        HideForm()
    End Sub 'cmdCancel_Click

    ''' <summary>
    ''' Validates the name in publish mode, builds the worker arguments and starts the background
    ''' upload. If nothing can be started, the controls are re-enabled at once.
    ''' </summary>
    Private Sub cmdUpload_Click(sender As System.Object, e As System.EventArgs) Handles cmdUpload.Click

        Dim vVFUp As clsVF = Nothing

        If mblnVFIsWikiFile Then

        Else

            ' die folgende Prüfung ist deswegen wichtig, da der Dateiname als Wiki-Titel verwendet wird,
            ' der wiederum nicht zur Kopfzeile der V+datei werden darf
            If Not TestFileName() Then
                SetTab(tabWikiUpload, tpgSettings)
                SecureSetFocus(txtFileName)
                MsgBox(lblFileNameHint.Text)
                Exit Sub
            End If

        End If

        ' Disabling the controls also resets the last-progress time and starts the elapsed-time
        ' timer.
        EnableControls(False)
        lblWikiPageLink.Visible = False
        mdtmUploadStart = Now()

        Dim vUploadArgs As clsWikiUploadBgwArgs = Nothing
        Dim vWikiRef As clsWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)
        If mblnVFIsWikiFile Then
            ' Update mode uploads the open file object itself and passes the keep-write-access
            ' flag.
            vUploadArgs = New clsWikiUploadBgwArgs(vWikiRef, mCall_VF, mCall_Act, mCall_VF, mblnKeepWriteAccess)
        Else
            ' Publish mode loads a separate clsVF from the file's path and hands over both it and
            ' mCall_VF. If loading reports any error, no arguments are built and the copy is
            ' disposed below.
            vVFUp = New clsVF
            If vVFUp.LoadFile(mCall_Act.PathFile, True, False, gUser) = genuVFOpenError.None Then
                vUploadArgs = New clsWikiUploadBgwArgs(vWikiRef, vVFUp, mCall_Act, mCall_VF, Me)
            End If
        End If

        If vUploadArgs IsNot Nothing Then
            ' A new worker is created for each upload and stored in mbgwUpload; the handlers
            ' compare their sender with it to ignore older workers.
            mbgwUpload = New System.ComponentModel.BackgroundWorker
            mbgwUpload.WorkerReportsProgress = True
            mbgwUpload.WorkerSupportsCancellation = True

            ' Start the upload
            AddHandler mbgwUpload.DoWork, AddressOf clsWikiUpload.bgwUpload_DoWork
            AddHandler mbgwUpload.ProgressChanged, AddressOf bgwUpload_ProgressChanged
            AddHandler mbgwUpload.RunWorkerCompleted, AddressOf bgwUpload_RunWorkerCompleted
            mbgwUpload.RunWorkerAsync(vUploadArgs)
        Else
            ' Nothing was started, so the state set above is undone; without this the form would
            ' stay disabled with the timer running.
            EnableControls(True)
            If vVFUp IsNot Nothing Then vVFUp.Dispose()
        End If

    End Sub 'cmdUpload_Click

    ''' <summary>
    ''' Clears the worker reference so a still-running upload's events are dropped, and stops the
    ''' timer before hiding.
    ''' </summary>
    Private Sub HideForm()
        mbgwUpload = Nothing
        timUploadTime.Enabled = False
        FormHide(Me, genuForm.WikiUpload)
    End Sub 'HideForm

    Private Sub OptionsSet()
        gWinOpt.SetToFrm(Me)
    End Sub 'OptionsSet

    Private Sub OptionsGet()
        gWinOpt.GetFromFrm(Me)
    End Sub 'OptionsGet

    Private Sub cboWiki_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboWiki.SelectedIndexChanged

        ' Ignored during construction and while CallShow fills the combo.
        If Not mblnInitializeDone Or Not mblnAllowEvents Then Exit Sub

        If cboWiki.SelectedIndex < 0 Then
            ShowControls(True)
            Exit Sub
        End If

        If mblnVFIsWikiFile Then Exit Sub

        Dim vWikiRef As clsWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)
        ' The CreateNew entry is not a real target: it opens the reference editor, reloads the
        ' list if the editor confirms, and then always selects the first entry.
        If vWikiRef.meintType = clsWikiRef.menuType.CreateNew Then
            If frmWikiRef.CallShow(vWikiRef) Then
                gWikiRefs.LoadOrRefreshUserRefs()
                gWikiRefs.ToCbo(cboWiki, gShow.WikiAddOwnWikiRef)
            End If

            SetCbo(cboWiki, 0)
        End If

        ShowControls(True)
    End Sub 'cboWiki_SelectedIndexChanged

    Private Sub cmdWikiRef_Click(sender As System.Object, e As System.EventArgs) Handles cmdWikiRef.Click

        If cboWiki.SelectedIndex < 0 Then Exit Sub

        Dim vWikiRef As clsWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)

        ' After editing, the list is rebuilt and the previous selection is restored by base URL,
        ' because the edited entry is a new item in the refilled combo.
        If frmWikiRef.CallShow(vWikiRef) Then
            Dim strAktBaseURL As String = ""
            ' die Wiki-Liste kann sich geändert haben, nachdem eine Seite editiert wurde
            If cboWiki.SelectedItem IsNot Nothing Then strAktBaseURL = CType(cboWiki.SelectedItem, clsWikiRef).mstrBaseURL
            gWikiRefs.LoadOrRefreshUserRefs()
            gWikiRefs.ToCbo(cboWiki, gShow.WikiAddOwnWikiRef)
            ' If no entry matches the old base URL, the selection left by ToCbo stays.
            If Not String.IsNullOrEmpty(strAktBaseURL) Then
                For i As Integer = 0 To cboWiki.Items.Count - 1
                    If CType(cboWiki.Items(i), clsWikiRef).BaseURLMatches(strAktBaseURL, True) Then
                        ' in der Listbox ist eine Übereinstimmung mit dem alten gewählten Wert vorhanden
                        SetCbo(cboWiki, i)
                        Exit For
                    End If
                Next i
            End If

        End If

    End Sub 'cmdWikiRef_Click

    Private Sub lblCopyright_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblCopyright.LinkClicked
        Dim vWikiRef As clsWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)
        If vWikiRef.meintType <> clsWikiRef.menuType.CreateNew Then
            clsURL.Show(vWikiRef.mstrCopyrightLink)
        End If
    End Sub 'lblCopyright_LinkClicked

    Private Sub chkLicenceAgree_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkLicenceAgree.CheckedChanged
        If Not mblnInitializeDone Or Not mblnAllowEvents Then Exit Sub

        ShowControls(False)
    End Sub 'chkLicenceAgree_CheckedChanged

    Private Sub ShowControls(ByVal vblnRefreshCopyrightText As Boolean)

        Dim vWikiRef As clsWikiRef

        cmdUpload.Enabled = BlnOfChk(chkLicenceAgree)

        ' No selection or the CreateNew entry hides the tabs, so no licence or info text from a
        ' previous wiki stays visible.
        If cboWiki.SelectedItem Is Nothing Then
            tabWikiUpload.Visible = False
        Else
            vWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)
            If vWikiRef.meintType = clsWikiRef.menuType.CreateNew Then
                tabWikiUpload.Visible = False
            Else
                If vblnRefreshCopyrightText Then
                    lblCopyright.Text = gUserInterface.Translate(vWikiRef.mstrCopyrightText, clsUserInterface.menuTranslationType.clsWikiRef)
                    ' Texts starting with an RTF header are loaded as formatted RTF; other texts
                    ' go through the interface translation first.
                    If StrBeginsWith(vWikiRef.mstrLicenceText, "{\rtf", True) Then
                        clsMonoProblem.RTF_Rtf_set(rtfLicence, vWikiRef.mstrLicenceText)
                    Else
                        rtfLicence.Text = gUserInterface.Translate(vWikiRef.mstrLicenceText, clsUserInterface.menuTranslationType.clsWikiRef)
                    End If
                    If StrBeginsWith(vWikiRef.mstrInfoText, "{\rtf", True) Then
                        clsMonoProblem.RTF_Rtf_set(rtfInfo, vWikiRef.mstrInfoText)
                    Else
                        rtfInfo.Text = gUserInterface.Translate(vWikiRef.mstrInfoText, clsUserInterface.menuTranslationType.clsWikiRef)
                    End If
                    tabWikiUpload.Visible = True
                End If
            End If
        End If
    End Sub 'ShowControls

    Private Sub cboStandardFolder_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboStandardFolder.SelectedIndexChanged
        RefreshFileName()
    End Sub 'cboStandardFolder_SelectedIndexChanged

    Private Sub cboTargetGroup_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTargetGroup.SelectedIndexChanged
        RefreshFileName()
    End Sub 'cboTargetGroup_SelectedIndexChanged

    ''' <summary>
    ''' Recomputes the page name and re-runs the name rules on every keystroke, so the hint updates
    ''' as the user types; the result of TestFileName is not needed here.
    ''' </summary>
    Private Sub txtFileName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFileName.TextChanged
        RefreshFileName()
        TestFileName()
    End Sub 'txtFileName_TextChanged


    ' aus den verschiedenen Angaben zum Dateinamen den Wikinamen der V+datei generieren
    Private Sub RefreshFileName()

        ' Builds the preview of the wiki page name from target language code, folder and file
        ' name. Any missing or unknown part becomes the "???" placeholder and disables the test
        ' button.
        If Not mblnInitializeDone Or Not mblnAllowEvents Then Exit Sub

        ' bei einer wiki-VF passt die Datei bereits zum Dateinamen
        If mblnVFIsWikiFile Then Exit Sub

        Dim blnOK As Boolean = True

        Dim strIsoLang_Target As String
        ' A chosen list item gives its ISO code directly; typed text is looked up as a language,
        ' and text that matches none becomes the placeholder.
        If cboTargetGroup.SelectedItem IsNot Nothing Then
            Dim vItem As clsISOLangCboItem = CType(cboTargetGroup.SelectedItem, clsISOLangCboItem)
            strIsoLang_Target = vItem.ISOLang.Code(False)
        ElseIf String.IsNullOrEmpty(cboTargetGroup.Text) Then
            strIsoLang_Target = mstrFILE_NAME_BIT_UNKNOWN
            blnOK = False
        Else
            Dim vLangInfo As clsISOLang = gLangInfos.ISOLang(Trim(cboTargetGroup.Text))
            If vLangInfo IsNot Nothing Then
                strIsoLang_Target = vLangInfo.Code(False)
            Else
                strIsoLang_Target = mstrFILE_NAME_BIT_UNKNOWN
                blnOK = False
            End If
        End If

        Dim strFolder As String
        If String.IsNullOrEmpty(cboStandardFolder.Text) Then
            strFolder = mstrFILE_NAME_BIT_UNKNOWN
            blnOK = False
        Else
            strFolder = cboStandardFolder.Text
        End If

        Dim strFileName As String
        If String.IsNullOrEmpty(txtFileName.Text) Then
            strFileName = mstrFILE_NAME_BIT_UNKNOWN
            blnOK = False
        Else
            strFileName = txtFileName.Text
        End If

        ' clsWikiPageNames combines the three parts; writing the result also hides the old page
        ' link through txtWikiPageName_TextChanged.
        Dim vWikiPgNms As New clsWikiPageNames(strIsoLang_Target, strFolder, strFileName)

        txtWikiPageName.Text = vWikiPgNms.mstrPageNameVF

        cmdTestWikiPageName.Enabled = blnOK

    End Sub 'RefreshFileName

    ''' <summary>
    ''' Asks the wiki synchronously whether the previewed page name is free, then reports one of
    ''' three outcomes: the check failed, the page is free, or the name is taken.
    ''' </summary>
    Private Sub cmdTestWikiPageName_Click(sender As System.Object, e As System.EventArgs) Handles cmdTestWikiPageName.Click

        ' sollte nicht vorkommen, da cmdTestWikiPageName nur aktiviert wird, wenn die anderen Eingaben fehlerfrei sind
        If cboWiki.SelectedItem Is Nothing Then
            UnexpectedCase("")
            Exit Sub
        End If

        If mblnVFIsWikiFile Then
            UnexpectedCase("")
            Exit Sub
        End If

        Dim vWikiRef As clsWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)
        If vWikiRef.meintType = clsWikiRef.menuType.CreateNew Then
            UnexpectedCase("")
            Exit Sub
        End If

        Dim strWikiPageName As String = txtWikiPageName.Text

        Dim intWikiRequests As Integer

        ' The check runs on the UI thread, so the form is unresponsive until the wiki answers.
        Dim vWiki As New clsWikiApi(vWikiRef.mstrBaseURL)

        Dim vException As Exception = Nothing
        Dim vPageInfo As clsWikiApiPageInfo = vWiki.PageInfo(strWikiPageName, True, False, vException, False, intWikiRequests)

        ' A Nothing result means the page could not be queried and is reported as a transfer
        ' error.
        If vPageInfo Is Nothing Then
            MsgBoxWithProgramTitle(Tx(Ty("Übertragungsfehler! Die Verfügbarkeit der Seite '~1' im Wiki '~2' konnte nicht geprüft werden.§08922§"), strWikiPageName, vWikiRef.mstrCaption), MsgBoxStyle.OkOnly)

        ElseIf vPageInfo.mblnMissing Then
            MsgBoxWithProgramTitle(Tx(Ty("Die Seite '~1' ist im Wiki '~2' noch frei.§08923§"), strWikiPageName, vWikiRef.mstrCaption), MsgBoxStyle.OkOnly)

        Else
            ' Focus goes back to the file name, because that is the only part the user usually
            ' changes to obtain a free page name.
            MsgBoxWithProgramTitle(Tx(Ty("Die Seite '~1' ist im Wiki '~2' bereits vergeben. Bitte verwenden Sie einen anderen Namen für die Seite!§08924§"), strWikiPageName, vWikiRef.mstrCaption), MsgBoxStyle.OkOnly)
            SecureSetFocus(txtFileName)
        End If

    End Sub 'cmdTestWikiPageName_Click

    Private Sub rtfMISC_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkClickedEventArgs) Handles rtfLicence.LinkClicked, rtfInfo.LinkClicked
        clsURL.Show(e.LinkText)
    End Sub 'rtfMISC_LinkClicked

    ''' <summary>
    ''' Switches between the idle state (True) and the uploading state (False). The upload button
    ''' needs both the value and the licence checkbox, and enabling recomputes the page name, which
    ''' decides the test button.
    ''' </summary>
    Private Sub EnableControls(ByVal vblnValue As Boolean)

        ' Resets the silence counter so the patience note does not appear right at the start of an
        ' upload.
        mdtmLastProgressChanged = Now()

        cboWiki.Enabled = vblnValue
        cmdWikiRef.Enabled = vblnValue
        cmdCancel.Enabled = vblnValue

        chkLicenceAgree.Enabled = vblnValue

        cmdUpload.Enabled = vblnValue And BlnOfChk(chkLicenceAgree)

        If vblnValue Then
            RefreshFileName()
        Else
            cmdTestWikiPageName.Enabled = vblnValue
        End If

        ' The status label is only ever made visible here, so it stays visible after the first
        ' upload for the rest of the session.
        If Not vblnValue Then lblStatus.Visible = True
        lblUploadTime.Visible = Not vblnValue
        timUploadTime.Enabled = Not vblnValue
    End Sub 'EnableControls

    Private Sub bgwUpload_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        ' Events from a hidden form or from a replaced worker are ignored.
        If Not Visible Or sender IsNot mbgwUpload Then Exit Sub
        Dim vStatus As clsWikiUploadBgwUserState = CType(e.UserState, clsWikiUploadBgwUserState)

        mdtmLastProgressChanged = Now()

        ' Normal statuses restore the highlight color and are prefixed with mintStatusCount; error
        ' and success statuses only change the color and show the text as it is.
        Select Case vStatus.meintStatusColor
            Case clsWikiUploadBgwUserState.menuStatusColor.Normal
                ' für den Fall, dass der User vorher einen roten Status eingestellt hat
                lblStatus.BackColor = gColors.Item(clsColors.menuType.SystemHighlight)
                If String.IsNullOrEmpty(vStatus.mstrText) Then
                    lblStatus.Text = ""
                Else
                    lblStatus.Text = Tx("~1. ~2", CultStr(vStatus.mintStatusCount), vStatus.mstrText)
                End If
                ' Once the worker reports the page URL, it becomes a clickable link.
                If Not String.IsNullOrEmpty(vStatus.mstrWikiPageURL) Then
                    lblWikiPageLink.Text = vStatus.mstrWikiPageURL
                    lblWikiPageLink.Visible = True
                End If

            Case clsWikiUploadBgwUserState.menuStatusColor.RedError
                lblStatus.BackColor = gColors.Item(clsColors.menuType.TutUnitRed)
                lblStatus.Text = vStatus.mstrText

            Case clsWikiUploadBgwUserState.menuStatusColor.GreenSuccess
                lblStatus.BackColor = gColors.Item(clsColors.menuType.TutUnitGreen)
                lblStatus.Text = vStatus.mstrText

            Case Else
                UnexpectedCase()
        End Select

    End Sub 'bgwUpload_ProgressChanged

    ''' <summary>
    ''' Applies the worker's result: it sets focus where the result asks, may reset the licence
    ''' agreement, re-enables the controls and may auto-close the form.
    ''' </summary>
    Private Sub bgwUpload_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        If Not Visible Or sender IsNot mbgwUpload Then Exit Sub
        Dim vResult As clsWikiUploadBgwResult = CType(e.Result, clsWikiUploadBgwResult)

        Select Case vResult.meintFocus
            Case clsWikiUploadBgwResult.menuFocus.None

            Case clsWikiUploadBgwResult.menuFocus.TxtFileName
                ' The settings tab is put in front, since the file name box lies on it.
                SetTab(tabWikiUpload, 0)
                SecureSetFocus(txtFileName)

            Case clsWikiUploadBgwResult.menuFocus.CmdWikiRef
                SecureSetFocus(cmdWikiRef)

        End Select

        If vResult.mblnDeactivateLicenceAgree Then
            SetChk(chkLicenceAgree, False)
        End If

        ' Re-enabling also recomputes the page name and stops the timer.
        EnableControls(True)

        ' Set after EnableControls so a cancellation message replaces the last progress text.
        If e.Cancelled Then lblStatus.Text = Ty("Vorgang abgebrochen.§08925§")

        ' Close the entire dialog box if information about 
        ' everything was uploaded successfully
        If vResult.mblNoCancelWarning Then
            ' The warning flag is cleared before cmdCancel_Click runs, so auto-close saves the
            ' options and hides without asking. Auto-close needs both the result's permission and
            ' the user's checkbox.
            mblnShowCancelWarning = False
            If vResult.mblnAutoCloseAllowed And BlnOfChk(chkAutoClose) Then
                cmdCancel_Click(Nothing, Nothing)
                Exit Sub
            End If
        End If

        ' Reached only when the form stayed open, so a hint from the result is not shown over a
        ' closing form.
        If Not String.IsNullOrEmpty(vResult.mstrHint) Then MsgBoxNormal(vResult.mstrHint, MsgBoxStyle.OkOnly, Text)

    End Sub 'bgwUpload_RunWorkerCompleted

    Private Sub lblWikiPageLink_Click(sender As System.Object, e As System.EventArgs) Handles lblWikiPageLink.Click
        clsURL.Show(lblWikiPageLink.Text)
    End Sub 'lblWikiPageLink_Click

    Private Sub lblWikiPageLink_MouseEnter(sender As System.Object, e As System.EventArgs) Handles lblWikiPageLink.MouseEnter
        lblWikiPageLink.ForeColor = gColors.Item(clsColors.menuType.URLMouseOver)
    End Sub 'lblWikiPageLink_MouseEnter

    Private Sub lblWikiPageLink_MouseLeave(sender As System.Object, e As System.EventArgs) Handles lblWikiPageLink.MouseLeave
        lblWikiPageLink.ForeColor = gColors.Item(clsColors.menuType.URL)
    End Sub 'lblWikiPageLink_MouseLeave

    Private Sub txtWikiPageName_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtWikiPageName.TextChanged
        ' The link belongs to the previous page name and would point to the wrong page.
        lblWikiPageLink.Visible = False
    End Sub 'txtWikiPageName_TextChanged

    Private Sub timUploadTime_Tick(sender As System.Object, e As System.EventArgs) Handles timUploadTime.Tick
        Dim dblDelay As Double
        Dim vWikiRef As clsWikiRef
        Dim strMsg As String

        ' Shows the elapsed time since mdtmUploadStart in seconds, formatted as a duration.
        If mdtmUploadStart > DtmMinValue() Then lblUploadTime.Text = CultDuration(CType(Now.Subtract(mdtmUploadStart).TotalSeconds, Single))

        ' After more than the set silence, the patience note explains the wiki's request limit. It
        ' adds the expected wait when clsWikiRefs.NextPostRequestDelay returns more than zero
        ' seconds for the selected wiki.
        If Now.Subtract(mdtmLastProgressChanged).TotalSeconds > mintSHOW_LBL_PATIENCE_AFTER_sec Then
            If Not lblPatience.Visible Then
                lblPatience.Visible = True
                lblPatience.BringToFront()
            End If
            dblDelay = 0
            strMsg = Ty("Die V+datei und die zugehörigen Index-Seiten werden hochgeladen. Bitte haben Sie etwas Geduld: Zum Schutz vor SPAM-Angriffen beschränkt das Wiki die Zahl der Zugriffe eines Anwenders auf wenige Uploads pro Minute.§08926§")
            If cboWiki.SelectedItem IsNot Nothing Then
                vWikiRef = CType(cboWiki.SelectedItem, clsWikiRef)
                dblDelay = clsWikiRefs.NextPostRequestDelay(vWikiRef)
                If dblDelay > 0 Then
                    strMsg &= vbCrLf & Tx(Ty("Der Vorgang kann voraussichtlich in ~1 fortgesetzt werden.§08927§"), CultDuration(CInt(dblDelay)))
                End If
            End If
            lblPatience.Text = strMsg
        Else
            ' Progress resumed within the limit, so the note is hidden again.
            SetCtrVisible(lblPatience, False)
        End If
    End Sub 'timUploadTime_Tick


    ' prüfen, ob bei einem Upload der angegebene Dateiname zugelassen ist
    Private Function TestFileName(Optional ByVal vblnShowHint As Boolean = True) As Boolean

        ' Rules are checked in order, and the first book-like prefix or forbidden keyword returns
        ' False. Date and abbreviation findings only warn and return True, and only when
        ' vblnShowHint is set; without it they fall through to the final Return True.
        Dim vchrLetter As Char
        Dim blnFileNameProblem As Boolean

        Dim strFileName As String

        Dim astrForbiddenBooks As String() = {"Lektion ", _
                                              "Unit ", _
                                              "Unité ", _
                                              "Lección ", _
                                              "Lezione ", _
                                              "Unidad ", _
                                              "Lekce "}

        Dim astrForbiddenFileNameKeywords As String() = {"Vokabeln", _
                                                         "vocabulary", _
                                                         "vocabulario", _
                                                         "persönlich", _
                                                         "persönliche", _
                                                         "persönlicher", _
                                                         "persönliches", _
                                                         "aktuell", _
                                                         "aktuelle", _
                                                         "aktuelles", _
                                                         "aktueller"}

        Dim strForbiddenBook As String
        Dim strForbiddenFileNameKeyword As String

        strFileName = txtFileName.Text


        ' die folgende Prüfung ist deswegen wichtig, da der Dateiname als Wiki-Titel verwendet wird,
        ' der wiederum nicht zur Kopfzeile der V+datei werden darf
        For Each strForbiddenBook In astrForbiddenBooks
            ' Prefix rule: a name starting with a lesson word such as "Unit " is rejected, because
            ' the book has to be named first.
            If StrBeginsWith(strFileName, strForbiddenBook, False) Then
                If vblnShowHint Then
                    ShowFileNameHint(Tx(Ty("Der Dateiname darf nicht mit '~1' beginnen. Bitte nennen Sie zuerst das Buch, z.B. 'Kursbuch 3 - Lektion{{unit}} 1'. Besser als das Anlegen einer eigenen Seite für jede einzelne Lektion{{unit}} ist es aber, wenn Sie alle Lektionen{{units}} in einer V+datei zusammenfassen (Menü 'V+datei / Exportieren / In andere V+datei') und diese mit Hilfe einer Zusatzkategorie nach Lektionen{{units}} strukturieren.§09684§"), strForbiddenBook), True)
                End If
                Return False
            End If
        Next

        For Each strForbiddenFileNameKeyword In astrForbiddenFileNameKeywords
            ' Both sides are upper-cased, so matching ignores case and finds the keyword anywhere,
            ' e.g. "Meine Vokabeln" contains "VOKABELN". "persönlich" already covers its longer
            ' forms.
            If InstrCount(UCase(strFileName), UCase(strForbiddenFileNameKeyword), 0, 0, True) > 0 Then
                If vblnShowHint Then
                    ShowFileNameHint(Tx(Ty("Das Wort '~1' ist im Dateinamen nicht erlaubt. Bitte wählen Sie einen aussagekräftigen Dateinamen, der anderen Anwendern den Inhalt der Datei verständlich macht.§09685§"), strForbiddenFileNameKeyword), True)
                End If
                Return False
            End If
        Next

        ' Warns when the name contains the digits of the current or previous year.
        If InStr(strFileName, DataStr(Now.Year)) > 0 Or InStr(strFileName, DataStr(Now.Year - 1)) > 0 Then
            If vblnShowHint Then
                ShowFileNameHint(Ty("Hinweis: Bitte verwenden Sie im Dateinamen kein Datum. Da die V+datei unter demselben Dateinamen nachbearbeitet und erweitert werden kann, sollte der Dateiname nur den Inhalt der Datei angeben, nicht ihren Bearbeitungsstand.§09686§"), True)
                Return True
            End If
        End If

        ' die folgende Warnung soll vor unverständlichen Abkürzungen warnen
        blnFileNameProblem = True
        ' The flag stays True only if every character is a digit or an uppercase letter; a space
        ' or lowercase letter clears it, so "HP 3" passes but "HP3" warns.
        For Each vchrLetter In strFileName
            If Not (Char.IsDigit(vchrLetter) Or Char.IsUpper(vchrLetter)) Then
                blnFileNameProblem = False
                Exit For
            End If
        Next

        ' At least three characters are needed, so "HP" and an empty name never trigger the
        ' abbreviation warning.
        If blnFileNameProblem And Len(strFileName) >= 3 Then
            ' Name der V+datei besteht nur aus Grossbuchstaben, soll Kurzbezeichnung für Lektionsname sein
            If vblnShowHint Then
                ShowFileNameHint(Ty("Hinweis: Bitte verwenden Sie im Dateinamen nur Abkürzungen, die allgemein bekannt sind.§09687§"), True)
                Return True
            End If
        End If

        ' No rule matched, so the default hint returns in normal colors.
        If vblnShowHint Then ShowFileNameHint(mstrFileNameHintNormal, False)

        Return True

    End Function 'TestFileName

    ''' <summary>
    ''' Writes the hint text and chooses warning or highlight colors.
    ''' </summary>
    Private Sub ShowFileNameHint(ByVal vstrText As String, ByVal vblnWarning As Boolean)

        lblFileNameHint.Text = vstrText

        ' das dauernde Neusetzen der Hintergrundfarbe verursacht eine Endlosschleife des Timers bei der Anzeige der Objekt-Checklist,
        ' wenn die Farbe eines Label verändert wird, deswegen müssen die If-Abfragen eingefügt werden
        Dim vBackColor As Color
        Dim vForeColor As Color
        If vblnWarning Then
            vBackColor = gColors.Item(clsColors.menuType.Warning)
            vForeColor = gColors.Item(clsColors.menuType.WarningText)
        Else
            vBackColor = gColors.Item(clsColors.menuType.SystemHighlight)
            vForeColor = gColors.Item(clsColors.menuType.SystemHighlightText)
        End If

        If lblFileNameHint.BackColor <> vBackColor Then lblFileNameHint.BackColor = vBackColor
        If lblFileNameHint.ForeColor <> vForeColor Then lblFileNameHint.ForeColor = vForeColor

    End Sub 'ShowFileNameHint

    ''' <summary>
    ''' Typing in the combo does not change its selected index, so typed values are picked up when
    ''' the control is validated.
    ''' </summary>
    Private Sub cboTargetGroup_Validated(sender As System.Object, e As System.EventArgs) Handles cboTargetGroup.Validated
        RefreshFileName()
    End Sub 'cboTargetGroup_Validated

    Private Sub cboStandardFolder_Validated(sender As System.Object, e As System.EventArgs) Handles cboStandardFolder.Validated
        RefreshFileName()
    End Sub 'cboStandardFolder_Validated

End Class 'frmWikiUpload
