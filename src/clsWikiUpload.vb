' Runs a wiki upload of a vocabulary file on a BackgroundWorker thread. It checks permissions and
' the wiki state, signs in and checks the target page. It then uploads the exported page and saves
' the local file with the new revision data. After that it downloads, merges and re-uploads three
' index pages in the order 3, 2, 1, because each higher index stores totals read from the index
' just below it. All control in bgwUpload_DoWork runs through one Do...Loop While False, where
' Exit Do is the common way out to the final API disposal; one Result object and one edit token
' are shared by every step.
Option Strict On
Option Explicit On

''' <summary>
''' Holds only Shared members: bgwUpload_DoWork has the DoWork signature of a BackgroundWorker, and
''' the private functions below cover login, posting, downloading and the edit summaries it sends
''' with each page.
''' </summary>
Friend Class clsWikiUpload

    ''' <summary>
    ''' Expects sender to be the BackgroundWorker and e.Argument a clsWikiUploadBgwArgs; both casts
    ''' throw if the types differ. Progress goes out through ReportProgress with
    ''' clsWikiUploadBgwUserState objects, where a False flag marks a failed or stopped upload and
    ''' True marks success. The outcome for the caller goes back in the Result object. Cancellation
    ''' is polled between network steps, and every poll that fires logs out before leaving.
    ''' </summary>
    Friend Shared Sub bgwUpload_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        ' The worker is needed for ReportProgress, for CancellationPending, and to pass on to
        ' UploadLogin and UploadPage, which report their own progress through it.
        Dim bgw As System.ComponentModel.BackgroundWorker = CType(sender, System.ComponentModel.BackgroundWorker)

        ' Tracks whether a login has happened yet, so the early cancel and error branches only
        ' call Logout when there is a session.
        Dim blnSessionLoggedIn As Boolean
        Dim blnIndex1ItemIsNew As Boolean
        Dim blnIndex2ItemIsNew As Boolean
        Dim blnIndex3ItemIsNew As Boolean
        ' Holds DtmMinValue() when the page's first revision time is unknown; the index 3 entry
        ' then falls back to the current time.
        Dim dtmFirstRevisionTimeStamp As Date
        Dim API As clsWikiApi
        Dim BgwArgs As clsWikiUploadBgwArgs
        Dim ex As Exception
        Dim ExportOpt As clsWikiExportOpt
        Dim Index1 As clsWikiIndex1
        Dim Index1Item As clsWikiIndex1Item
        Dim Index2 As clsWikiIndex2
        Dim Index2Item As clsWikiIndex2Item
        Dim i3Item As clsWebDirFile
        Dim Index3 As clsWikiIndex3
        Dim LastRevision As clsWikiApiRevisionInfo
        Dim objThisArticleInfo As clsWikiApiPageInfo
        Dim objNewArticleInfo As clsWikiApiPageInfo
        Dim objIndex1 As clsWikiApiPageInfo
        Dim objIndex2 As clsWikiApiPageInfo
        Dim objIndex3 As clsWikiApiPageInfo
        Dim objOrPgInfo As clsWikiApiPageInfo
        Dim PageNames As clsWikiPageNames
        ' Created before any check, so every exit path, including the Exit Sub branches inside the
        ' upload retry loop, hands back a result object.
        Dim Result As New clsWikiUploadBgwResult
        Dim strCaption As String
        Dim strContent As String
        Dim strDetails As String
        Dim strDoNotEditMessage As String
        Dim strMsg As String
        Dim strNewEditToken As String
        Dim strNewFileBase As String
        Dim strNewFolderName As String
        Dim strNewTrainFile As String
        Dim strStatusBase As String
        Dim strTargetGroupISOCode As String
        Dim strTargetGroupNativeCaption As String
        Dim strWTPageText As String
        Dim strTitle As String
        Dim VF As clsVF
        Dim WikiRef As clsWikiRef

        ' Passed to clsWiki.Export and read afterwards as the count of protected entries that were
        ' left out. It drives both the refusal ratio test and the closing hint.
        Dim lngNVoc As Integer
        ' Passed ByRef to UploadLogin, UploadPage and every status object, so the step counter
        ' shown in progress keeps counting across all helpers.
        Dim intNewStatusCount As Integer

        BgwArgs = CType(e.Argument, clsWikiUploadBgwArgs)
        WikiRef = BgwArgs.mWikiRef
        VF = BgwArgs.mVF
        ' e.Result holds the same reference as Result, so fields set later (focus, hint, warning
        ' and auto-close flags) reach RunWorkerCompleted without being assigned again.
        e.Result = Result

        ' Called once before any check; VF.mintNVoc is read later by the protected-entry ratio
        ' test, the index 3 entry and the upload summaries.
        VF.CalcNVoc()

        ' A single pass: Exit Do jumps to the API disposal after the loop. The retry-loop failures
        ' leave with Exit Sub instead and so call API.Dispose themselves first.
        Do
            ' Cleared at the start of the pass so an exception message shown later can only come
            ' from a call made in this pass.
            ex = Nothing

            ' Zunächst noch grundlegende Voraussetzungen prüfen
            ' -------------------------------------------------

            If WikiRef.meintType = clsWikiRef.menuType.Official Then
                ' Official wikis are gated by WikiUpload_AllowOfficial; every other wiki type is
                ' gated by WikiUpload_AllowOwn. A refusal only reports the problem and leaves,
                ' before any connection is made.
                If Not gAccess.WikiUpload_AllowOfficial Then
                    bgw.ReportProgress(0, New clsWikiUploadBgwUserState(Ty("Upload nicht erlaubt.§09019§"), False))
                    MsgBoxWithProgramTitle(WikiRef.MsgUploadNotAllowed, MsgBoxStyle.OkOnly)
                    Exit Do
                End If
            ElseIf Not gAccess.WikiUpload_AllowOwn Then
                bgw.ReportProgress(0, New clsWikiUploadBgwUserState(Ty("Upload nicht erlaubt.§09020§"), False))
                MsgBoxWithProgramTitle(WikiRef.MsgUploadNotAllowed, MsgBoxStyle.OkOnly)
                Exit Do
            End If

            ' A wiki whose mintReqVersionUpload is greater than 40050 is refused here, and the
            ' user is told an update is needed.
            If WikiRef.mintReqVersionUpload > 40050 Then
                bgw.ReportProgress(0, New clsWikiUploadBgwUserState(Ty("Software-Update erforderlich!§09021§"), False))
                MsgBoxWithProgramTitle(WikiRef.MsgUpdateRequiredForUpload, MsgBoxStyle.OkOnly)
                Exit Do
            End If

            If WikiRef.mblnIsDown Then
                strMsg = WikiRef.MsgIsDown
                ' The status line replaces each vbCrLf with two spaces so it fits on one line,
                ' while the message box keeps the original line breaks.
                bgw.ReportProgress(0, New clsWikiUploadBgwUserState(SReplace(strMsg, vbCrLf, "  ", False), False))
                MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
                Exit Do
            End If


            ' For a file that already belongs to the wiki, the folder and file base come from the
            ' stored page name, so the page is updated where it already is.
            If BgwArgs.mblnVFIsWikiFile Then
                ' VF ist bereits eine Wiki-Datei und wird an ihrem bestehenden Platz aktualisiert
                ' ------------------------------------------------------------------------------

                PageNames = New clsWikiPageNames(VF.mstrWikiPageName)
                strNewFolderName = PageNames.mstrVFFolder
                strNewFileBase = PageNames.mstrVFFileBase

            Else
                ' VF wird neu im Wiki angelegt
                ' ----------------------------

                Dim TargetGroupISOLang As clsISOLang

                ' For a new page, the target language, folder and file base come from the upload
                ' dialog through BgwArgs.
                TargetGroupISOLang = BgwArgs.mTargetGroupISOLang
                strTargetGroupISOCode = TargetGroupISOLang(False)

                strNewFolderName = BgwArgs.mstrNewFolder
                strNewFileBase = BgwArgs.mstrNewFileBase

                ' PageNames aus Zielgruppe, Ordner und Dateiname berechnen:
                PageNames = New clsWikiPageNames(TargetGroupISOLang, strNewFolderName, strNewFileBase)

                ' VF mit den Angaben im Upload Edit Dialog füllen:
                VF.Folder = New clsLanguage(strNewFolderName, gLangInfos)
                ' VF's folder and target group are overwritten with the dialog values, so the
                ' export and the later recalculation of PageNames both use them.
                VF.TargetGroup = New clsLanguage(TargetGroupISOLang, gLangInfos, clsLangInfo.menuDisplayLang.Native, True)

                ' The dialog's chapter setting, contents, comment and references are copied into
                ' VF and end up in the exported page and in the index 3 entry.
                VF.mstrSetChapDir = BgwArgs.mstrSetChapDir
                VF.mstrContents = BgwArgs.mstrNewContents
                VF.mstrComment = BgwArgs.mstrNewComment
                VF.mstrCopyright = BgwArgs.mstrNewReferences

            End If

            ' Only a new page gets a fresh train file name, built from the folder, the file base
            ' and the current time; an existing wiki file keeps its own.
            If Not BgwArgs.mblnVFIsWikiFile Then
                ' Neuen eindeutigen Vtrainer-Dateinamen erzeugen:
                strNewTrainFile = clsVF.NewTrainFileName(VF.Folder, strNewFileBase, Now)

                ' ...und in VF übernehmen:
                VF.mstrTrainFile = strNewTrainFile
            End If

            ' Wiki verbinden:
            API = New clsWikiApi(WikiRef.mstrBaseURL)

            '#############################################
            ' Login, Edit- und NewPage-Token beschaffen
            '#############################################

            blnSessionLoggedIn = False

            ' Only an existing page logs in here. A new page logs in after the availability check,
            ' so a name that is already taken is reported without opening a session.
            If BgwArgs.mblnVFIsWikiFile Then
                ' Anmelden (nur wenn VF an bestehendem Platz gespeichert wird)
                '-------------------------------------------------------------

                If Not UploadLogin(bgw, WikiRef, API, Result, intNewStatusCount) Then Exit Do
                blnSessionLoggedIn = True
            End If

            ' Cancellation pattern used throughout: log out only if a session exists, then leave
            ' through Exit Do so the API is still disposed.
            If bgw.CancellationPending Then

                If blnSessionLoggedIn Then
                    API.Logout()
                End If

                ' Main:
                Exit Do

            End If

            '----------------
            strDetails = ""
            ' An empty token means no edit token has been found yet; EditTokenIsValid below then
            ' falls back to fetching one through the wiki's main page.
            strNewEditToken = ""
            ' DtmMinValue() is the marker for "first revision time unknown", tested when the index
            ' 3 entry is filled.
            dtmFirstRevisionTimeStamp = DtmMinValue()


            ' Zugriffs-Verfügbarkeit der neuen Seite prüfen
            ' ---------------------------------------------

            bgw.ReportProgress(0, New clsWikiUploadBgwUserState(intNewStatusCount, _
                                  Tx(Ty("Verfügbarkeit der Seite '~1' prüfen§09022§"), _
                                     New String() {PageNames.mstrPageNameVF}), ""))
            ' The third argument is True only for an existing page, which is the only case where
            ' this result's mstrEditToken is taken as the edit token.
            objThisArticleInfo = API.PageInfo(PageNames.mstrPageNameVF, _
                                              False, BgwArgs.mblnVFIsWikiFile, ex, False, -1)


            ' Four outcomes: Nothing means the transfer failed; a new page that already exists
            ' means the name is taken; an existing page whose revision differs means an edit
            ' conflict; anything else goes on to the upload.
            If objThisArticleInfo Is Nothing Then
                ' Fehler, und Rückgabe von Nothing

                If blnSessionLoggedIn Then
                    API.Logout()
                End If

                If Not ex Is Nothing Then
                    ' ex is filled by PageInfo; when it is set, its message is added to the box
                    ' after a blank line.
                    strDetails = vbCrLf & vbCrLf & ex.Message
                End If

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(Ty("Übertragungsfehler§09023§"), False))
                MsgBoxWithProgramTitle(Tx(Ty("Übertragungsfehler! Die Verfügbarkeit der Seite '~1' " & _
                                      "im Wiki '~2' konnte nicht geprüft werden.§09024§"), _
                                        New String() {PageNames.mstrPageNameVF, WikiRef.mstrCaption}) & _
                                      strDetails, MsgBoxStyle.OkOnly)
                Exit Do


            ElseIf Not BgwArgs.mblnVFIsWikiFile And Not objThisArticleInfo.mblnMissing Then
                ' Die neue VF existiert bereits auf dem Server (and ist nicht die abzugleichende Vorversion, sondern eine "andere").
                ' Pech -> Upload nicht möglich; Anwender muss den VF einen "anderen" Namen geben

                If blnSessionLoggedIn Then
                    API.Logout()
                End If

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(Ty("Seite bereits vorhanden§09025§"), False))
                MsgBoxWithProgramTitle(Tx(Ty("Die Seite '~1' ist im Wiki '~2' bereits vergeben. Bitte verwenden " & _
                                             "Sie einen anderen Namen für die Seite!§09026§"), _
                                          New String() {PageNames.mstrPageNameVF, WikiRef.mstrCaption}), _
                                       MsgBoxStyle.OkOnly)
                ' Sends the dialog focus back to the file name box, since a different name is the
                ' only way forward.
                Result.meintFocus = clsWikiUploadBgwResult.menuFocus.TxtFileName
                Exit Do


            ElseIf BgwArgs.mblnVFIsWikiFile And objThisArticleInfo.mstrLastRevID <> BgwArgs.mCall_VF.mstrWikiRevisionID Then
                ' Fehler, da bereits nicht übereinstimmend

                If blnSessionLoggedIn Then
                    API.Logout()
                End If

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(Ty("Bearbeitungskonflikt§09027§"), False))
                strMsg = Tx(Ty("Bearbeitungskonflikt! Die Wiki-Seite '~1' ist in der Zwischenzeit von einem " & _
                               "anderen Anwender aktualisiert worden (Zeitstempel: ~2). Ihre Änderungen konnten " & _
                               "daher leider nicht hochgeladen werden.§09028§"), _
                             New String() {PageNames.mstrPageNameVF, objThisArticleInfo.CultStrOfTouched})
                strMsg &= vbCrLf & vbCrLf & Ty("Möchten Sie Ihre Änderungen in einer Wiki-unabhängigen " & _
                                               "V+datei speichern, damit sie beim nächsten Aktualisieren der " & _
                                               "V+datei nicht verloren gehen?§09029§")
                ' On Yes, the local edits are kept in a separate file with a numbered name instead
                ' of being lost at the next refresh from the wiki.
                If MsgBoxNormal(strMsg, MsgBoxStyle.YesNo, Ty("Bearbeitungskonflikt!§09030§")) = MsgBoxResult.Yes Then
                    Dim strNewFile As String
                    Dim strNewPath As String
                    Dim intTry As Integer

                    strNewFile = ""
                    strNewPath = BgwArgs.mCall_Act.Path
                    intTry = 0
                    ' Tries "<base> (1)", "<base> (2)" and so on with the V5 suffix, stopping at
                    ' the first name not present in the caller's folder. For example, if "Verbs
                    ' (1)" exists, the result is "Verbs (2)".
                    Do
                        intTry += 1
                        strNewFile = WithSuffix(Tx("~1 (~2)", New String() {strNewFileBase, DataStr(intTry)}), _
                                                gstrSUFFIX_VT(genuVersion.V5))
                    Loop While FileExists(strNewPath, strNewFile)

                    Dim strPathFile As String
                    strPathFile = PathAndFile(strNewPath, strNewFile)
                    ' Write access is opened for the save and closed again afterwards, in the same
                    ' order as the other saves in this method.
                    BgwArgs.mCall_VF.SetWriteAccess(BgwArgs.mCall_Act.meintLocation, strPathFile, False)
                    BgwArgs.mCall_VF.SaveFile(BgwArgs.mCall_Act.meintLocation, strPathFile, gUser, False, True)
                    BgwArgs.mCall_VF.SetReadAccess()
                    MsgBoxWithProgramTitle(Tx(Ty("Die Änderungen wurden in der Datei '~1' gespeichert.§09031§"), _
                                             New String() {strNewFile}), MsgBoxStyle.OkOnly)
                End If

                ' Set on the conflict path and after a successful page upload, but not on the
                ' other failure exits.
                Result.mblNoCancelWarning = True
                Exit Do


            Else
                ' sowohl existente als auch nicht-existente Seite kann angelegt bzw. aktualisiert werden

                If BgwArgs.mblnVFIsWikiFile Then
                    ' Edit Token der existenten Seite:
                    If String.IsNullOrEmpty(objThisArticleInfo.mstrEditToken) Then
                        ' Only reported. Execution goes on with an empty token, which the
                        ' EditTokenIsValid check below replaces with one fetched through the main
                        ' page.
                        UnexpectedCase("")
                    Else
                        strNewEditToken = objThisArticleInfo.mstrEditToken
                    End If

                    ' ...und Zeitpunkt der ersten Revision abrufen:
                    LastRevision = API.FirstRevisionInfo(PageNames.mstrPageNameVF, ex)
                    If Not LastRevision Is Nothing Then
                        dtmFirstRevisionTimeStamp = clsWiki.DtmOfTimeStamp(LastRevision.mstrTimeStamp, DtmMinValue())
                    End If

                End If


                If bgw.CancellationPending Then

                    If blnSessionLoggedIn Then
                        API.Logout()
                    End If

                    ' Main:
                    Exit Do

                End If

                ' A new page logs in here, after the name is known to be free. From this point
                ' both branches have a session, which is why the calls below run Logout without
                ' checking.
                If Not BgwArgs.mblnVFIsWikiFile Then
                    ' Anmelden (nur wenn VF hochgeladen wird und dazu noch nicht angemeldet)
                    ' ----------------------------------------------------------------------

                    If Not UploadLogin(bgw, WikiRef, API, Result, intNewStatusCount) Then Exit Do
                    blnSessionLoggedIn = True

                End If


                If bgw.CancellationPending Then

                    If blnSessionLoggedIn Then
                        API.Logout()
                    End If

                    ' Main:
                    Exit Do

                End If


                ' Reached for a new page, and for an existing page whose info returned no usable
                ' token. The token is then taken from the page info of the wiki's main page.
                If Not clsWikiApiPageInfo.EditTokenIsValid(strNewEditToken) Then
                    ' Kein gültiges Edit Token vorhanden:
                    ' Token über die Hauptseite des Wikis beschaffen

                    Dim objSiteInfo As clsWikiApiSiteInfo


                    ' Information über die Wikiseite abrufen:
                    bgw.ReportProgress(0, _
                                       New clsWikiUploadBgwUserState(intNewStatusCount, _
                                                                     Tx(Ty("Informationen über '~1' abrufen§09032§"), New String() {WikiRef.mstrCaption}), ""))
                    ' The site info is fetched only to learn the main page's name. A missing
                    ' result or an empty name ends the upload.
                    objSiteInfo = API.SiteInfo(ex)

                    If objSiteInfo Is Nothing OrElse String.IsNullOrEmpty(objSiteInfo.mstrMainPage) Then
                        API.Logout()
                        strTitle = Ty("Fehler{{error}} beim Abrufen der Wiki-Informationen.§09033§")
                        bgw.ReportProgress(0, _
                                           New clsWikiUploadBgwUserState(strTitle, False))

                        ' Without an exception only the status line shows the failure; the message
                        ' box appears only when ex carries details.
                        If Not ex Is Nothing Then
                            MsgBoxWithProgramTitle(strTitle & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.OkOnly)
                        End If

                        Exit Do
                    End If


                    ' Abbruch wegen Anwenderbefehl?
                    ' -----------------------------
                    If bgw.CancellationPending Then
                        API.Logout()

                        ' Main:
                        Exit Do

                    End If

                    bgw.ReportProgress(0, _
                                       New clsWikiUploadBgwUserState(intNewStatusCount, _
                                                                     Tx(Ty("Bearbeitungsnummer anfordern§09034§"), New String() {WikiRef.mstrCaption}), ""))
                    ' Requests the main page with the same flags used for an existing upload
                    ' target, so that its mstrEditToken comes back filled.
                    objOrPgInfo = API.PageInfo(objSiteInfo.mstrMainPage, False, True, ex, False, -1)

                    If objOrPgInfo Is Nothing OrElse String.IsNullOrEmpty(objOrPgInfo.mstrEditToken) Then

                        API.Logout()
                        strTitle = Ty("Fehler{{error}} beim Anfordern einer Bearbeitungsnummer.§09035§")
                        bgw.ReportProgress(0, _
                                           New clsWikiUploadBgwUserState(strTitle, False))

                        If Not ex Is Nothing Then
                            strDetails = vbCrLf & vbCrLf & ex.Message
                        End If
                        MsgBoxWithProgramTitle(strTitle & vbCrLf & vbCrLf & _
                                              Ty("Die V+datei konnte nicht hochgeladen werden.§09036§") & _
                                              strDetails, MsgBoxStyle.OkOnly)
                        Exit Do

                    Else
                        ' This single token is used for the page upload and for all three index
                        ' uploads.
                        strNewEditToken = objOrPgInfo.mstrEditToken
                    End If

                End If


                ' Abbruch wegen Anwenderbefehl?
                ' -----------------------------

                If bgw.CancellationPending Then
                    API.Logout()

                    ' Main:
                    Exit Do

                End If


                ' Exportoptionen für die Erstellung der Seite berechnen
                ' -----------------------------------------------------

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, _
                                                        Tx(Ty("Export-Einstellungen berechnen§09037§"), New String() {WikiRef.mstrCaption}), ""))
                ' Built with default settings and passed only to the export of the vocabulary
                ' page.
                Dim WikiOptTemp As New clsWikiOpt(False, False, Nothing)

                ' Exportoptionen aus den Einstellungen der V+datei übernehmen:
                ExportOpt = New clsWikiExportOpt
                ' The export options are taken from VF's own preferences, so the page looks as the
                ' file is set up.
                ExportOpt.SetPrefs(VF)

                ' Recomputed from VF.TargetGroup instead of the raw dialog language, so the index
                ' page names match the target group stored in VF.
                If Not BgwArgs.mblnVFIsWikiFile Then
                    ' PageNames mit klar definierten Zielgruppen neu berechnen:
                    PageNames = New clsWikiPageNames(VF.TargetGroup.ISOLang, _
                                                     strNewFolderName, strNewFileBase)
                End If

                ' Nach Möglichkeit den Caption der Zielgruppe in deren eigener Sprache holen:

                strTargetGroupNativeCaption = ""
                ' Sprachinfo ohne Fallback holen.
                Dim LI As clsLangInfo
                ' True asks for no fallback. An unknown language leaves the native caption empty,
                ' to be filled later from Index2.
                LI = gLangInfos.LangInfo(VF.TargetGroup.ISOLang, True)
                If Not LI Is Nothing Then
                    strTargetGroupNativeCaption = LI(clsLangInfo.menuDisplayLang.Native, True)
                End If


                '###################################################
                ' Neue/geänderte Vokabelblätter als Seite hochladen
                '###################################################

                objNewArticleInfo = Nothing
                ' Kept as the base text for the status updates UploadPage reports during the post.
                strStatusBase = Tx(Ty("V+datei hochladen§09038§"), New String() {WikiRef.mstrCaption})
                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, strStatusBase, ""))



                ' V+datei exportieren
                ' --------------------

                strWTPageText = clsWiki.Export(BgwArgs.mCall_Act, strNewFileBase, VF, _
                                               WikiOptTemp, ExportOpt, WikiRef.mblnAllowExternalLink, _
                                               PageNames, lngNVoc)

                ' An existing page is expected to have a last revision by now; if it has none,
                ' this is only reported and the upload goes on.
                If BgwArgs.mblnVFIsWikiFile AndAlso objThisArticleInfo.mLastRevision Is Nothing Then
                    ' Unerwartet
                    UnexpectedCase("")
                End If

                ' Refuses the page when more than half of the entries are protected. For example,
                ' 30 protected out of 50 gives 0.6 and is refused, while 25 out of 50 gives 0.5
                ' and is allowed. The mintNVoc > 0 guard keeps an empty file out of the division.
                If VF.mintNVoc > 0 AndAlso _
                        CDbl(lngNVoc) / CDbl(VF.mintNVoc) > 0.5 Then

                    ' Fehler, wenn VF überwiegend (also zu mehr als der Hälfte) aus rechtlich geschützten V+einträgen
                    ' besteht und daher nicht in's Wiki überführt werden kann.

                    API.Logout()

                    strTitle = Tx(Ty("Die V+einträge der V+datei '~1' sind rechtlich geschützt!§09153§"), New String() {BgwArgs.mCall_Act(True)})
                    bgw.ReportProgress(0, _
                                       New clsWikiUploadBgwUserState(strTitle, False))

                    MsgBoxWithProgramTitle(Ty("Diese V+datei besteht ganz oder überwiegend aus rechtlich " & _
                                             "geschützten V+einträgen. Sie kann daher nicht hochgeladen werden.§09154§"), MsgBoxStyle.OkOnly)
                    Exit Do

                End If

                ' V+datei hochladen, auf Wunsch wiederholt:

                Do
                    ' Main:

                    objNewArticleInfo = UploadPage(bgw, API, PageNames.mstrPageNameVF, strWTPageText, _
                                                   UploadSummaryVF(VF, False, BgwArgs.mblnVFIsWikiFile), _
                                                   strNewEditToken, objThisArticleInfo.mLastRevision, True, _
                                                   intNewStatusCount, strStatusBase)

                    ' Nothing, or a result without a last revision, means the post failed. Exit
                    ' Sub skips the disposal after the loop, so Dispose is called here.
                    If objNewArticleInfo Is Nothing OrElse objNewArticleInfo.mLastRevision Is Nothing Then
                        ' Don't leave session idle:

                        API.Logout()
                        strTitle = Tx(Ty("Fehler{{error}} beim Upload der V+datei '~1'!§09039§"), New String() {PageNames.mstrPageNameVF})
                        bgw.ReportProgress(0, _
                                           New clsWikiUploadBgwUserState(strTitle, False))
                        API.Dispose()
                        Exit Sub

                    End If


                    ' Checked right after each post. When cancelled, the page may already be
                    ' uploaded, but the indexes are not touched.
                    If bgw.CancellationPending Then

                        API.Logout()

                        ' Main:
                        API.Dispose()
                        Exit Sub

                    ElseIf BgwArgs.mblnVFIsWikiFile AndAlso _
                        objNewArticleInfo.mstrLastRevID = BgwArgs.mCall_VF.mstrWikiRevisionID Then
                        ' Neue Revision wurde vom Wiki nicht übernommen

                        If _
                            MsgBoxNormal(Tx(Ty("Die hochgeladene V+datei '~1' " & _
                                                "wurde vom Wiki nicht übernommen. Noch einmal " & _
                                                "versuchen?§09040§"), New String() {PageNames.mstrPageNameVF}), _
                                          MsgBoxStyle.YesNoCancel, Ty("Upload wiederholen?§09041§")) _
                            <> MsgBoxResult.Yes Then

                            API.Logout()
                            strTitle = Tx(Ty("Fehler{{error}} beim Upload: V+datei '~1' wurde nicht ins " & _
                                                "Wiki übernommen.§09042§"), New String() {PageNames.mstrPageNameVF})
                            bgw.ReportProgress(0, _
                                               New clsWikiUploadBgwUserState(strTitle, False))
                            API.Dispose()
                            Exit Sub

                        End If

                    Else
                        ' Upload erfolgreich
                        Exit Do
                    End If
                Loop


                ' Abbruch wegen Anwenderbefehl?
                ' -----------------------------

                If bgw.CancellationPending Then
                    API.Logout()

                    ' Main:
                    Exit Do

                End If

                ' Lokale V+datei mit dem Wikistand speichern
                ' -------------------------------------------

                strNewTrainFile = ""
                ' The same WikiRef lookup is stored below as the page URL of the new file, and is
                ' shown as the caption in the save status.
                strCaption = WikiRef(PageNames.mstrPageNameVF)
                If BgwArgs.mblnVFIsWikiFile Then

                    bgw.ReportProgress(0, _
                                       New clsWikiUploadBgwUserState(intNewStatusCount, _
                                        Tx(Ty("V+datei '~1' speichern§09043§"), New String() {BgwArgs.mCall_Act(False)}), strCaption))
                    ' The new revision ID and timestamp are written back, so the next upload's
                    ' conflict check compares against the revision just created.
                    With BgwArgs.mCall_VF
                        .mstrWikiRevisionID = objNewArticleInfo.mstrLastRevID
                        .mstrWikiTimeStamp = objNewArticleInfo.mstrTouched
                        .mdtmWikiLastRefresh = Now
                    End With

                    clsWiki.SetVFDatesToYesterday(BgwArgs.mCall_VF)

                    ' The file is saved at its own path and location. Write access is closed
                    ' afterwards only when the caller did not ask to keep it.
                    BgwArgs.mCall_VF.SetWriteAccess( _
                        BgwArgs.mCall_Act.meintLocation, _
                        BgwArgs.mCall_Act.PathFile, False)
                    BgwArgs.mCall_VF.SaveFile( _
                    BgwArgs.mCall_Act.meintLocation, _
                    BgwArgs.mCall_Act.PathFile, gUser, False, False)
                    If Not BgwArgs.mblnKeepWriteAccess Then
                        BgwArgs.mCall_VF.SetReadAccess()
                    End If
                Else

                    ' Neue VF aus dem hochgeladenen Wikitext einlesen
                    ' ------------------------------------------------

                    Dim VFNeu As New clsVF

                    ' Starts as the dialog's file base and passes through the import and
                    ' VFFileBaseWithWikiRef before naming the new local file.
                    strNewTrainFile = strNewFileBase

                    ' The new local file is built from the uploaded wikitext itself, so its
                    ' contents match what is now on the wiki, protected entries aside.
                    strContent = clsWiki.Import(VFNeu, strWTPageText, strNewTrainFile, gLangInfos, gUser, _
                                                Now, WikiRef(PageNames.mstrPageNameVF), BgwArgs.mCall_Act)

                    strNewTrainFile = clsWiki.VFFileBaseWithWikiRef(strNewTrainFile, WikiRef)

                    bgw.ReportProgress(0, _
                                       New clsWikiUploadBgwUserState(intNewStatusCount, _
                                            Tx(Ty("V+datei '~1' speichern§09044§"), New String() {strNewTrainFile}), strCaption))
                    ' These fields tie the new file to its wiki page; the revision ID is what the
                    ' next conflict check compares.
                    With VFNeu
                        .mstrWikiBaseURL = WikiRef.mstrBaseURL
                        .mstrWikiPageName = PageNames.mstrPageNameVF
                        .mstrWikiPageURL = WikiRef(PageNames.mstrPageNameVF)
                        .mstrWikiRevisionID = objNewArticleInfo.mstrLastRevID
                        .mstrWikiTimeStamp = objNewArticleInfo.mstrTouched
                        .mdtmWikiLastRefresh = Now
                    End With

                    Dim strNewPathFile As String

                    ' The new file goes into the same folder as the calling file, with the V5
                    ' suffix added to the wiki-based file base.
                    strNewPathFile = PathAndFile(PathOf(BgwArgs.mCall_Act.PathFile), _
                                                 WithSuffix(strNewTrainFile, gstrSUFFIX_VT(genuVersion.V5)))

                    VFNeu.SetWriteAccess(BgwArgs.mCall_Act.meintLocation, strNewPathFile, False)
                    VFNeu.SaveFile(BgwArgs.mCall_Act.meintLocation, strNewPathFile, gUser, False, False)
                    VFNeu.SetReadAccess()
                    VFNeu.Dispose()


                    ' A new file has appeared on disk, so the file list is marked for refresh.
                    gfrmFrame.InvalidateFileList()

                    ' Set DoNotEditMessage in existing VF and save it:
                    strDoNotEditMessage = Tx(Ty("WICHTIGER HINWEIS: Diese V+datei wurde im Wiki '~1' " & _
                                                "veröffentlicht (URL: ~2) und kann dort von allen V+trainer-Anwendern " & _
                                                "bearbeitet und erweitert werden.§09045§"), _
                                             New String() {WikiRef.mstrCaption, WikiRef(PageNames.mstrPageNameVF)})
                    strDoNotEditMessage &= vbCrLf & vbCrLf & _
                           Tx(Ty("An dieser V+datei sollten daher KEINE Änderungen mehr durchgeführt " & _
                                 "werden; bitte bearbeiten Sie stattdessen die V+datei '~1', damit Ihre " & _
                                 "Änderungen allen Anwendern zugute kommen.§09046§"), _
                              New String() {strNewTrainFile})
                    ' The notice goes in front of any existing edit message, and the old text is
                    ' kept after a blank line.
                    If String.IsNullOrEmpty(BgwArgs.mCall_VF.mstrEditMessage) Then
                        BgwArgs.mCall_VF.mstrEditMessage = strDoNotEditMessage
                    Else
                        BgwArgs.mCall_VF.mstrEditMessage = strDoNotEditMessage & vbCrLf & vbCrLf & _
                                                             BgwArgs.mCall_VF.mstrEditMessage
                    End If
                    ' The original file is kept but saved again with the notice; SaveVF on the
                    ' caller does the writing between opening and closing write access.
                    BgwArgs.mCall_VF.SetWriteAccess(BgwArgs.mCall_Act.meintLocation, BgwArgs.mCall_Act.PathFile, False)
                    BgwArgs.mCall_Act.SaveVF(False)
                    BgwArgs.mCall_VF.SetReadAccess()
                End If
                ' Once the page is uploaded and the local file saved, the result allows
                ' auto-closing even if an index step fails later.
                Result.mblNoCancelWarning = True
                Result.mblnAutoCloseAllowed = True


                If bgw.CancellationPending Then
                    ' Main:
                    API.Logout()
                    Exit Do
                End If


                ' #########################################
                ' Index 3 aktualisieren/neu anlegen
                ' #########################################

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, _
                                                        Tx(Ty("Datei-Index '~1' aktualisieren: Download§09047§"), _
                                                      New String() {PageNames.mstrPageNameIndex(3)}), ""))
                ' Index 3 lists the files of one folder for one target group. A missing page is
                ' not an error: mblnMissing leads to an empty index that is then created.
                objIndex3 = DownloadPage(API, PageNames.mstrPageNameIndex(3))
                If objIndex3 Is Nothing Then
                    ' Don't leave session idle:
                    API.Logout()
                    strTitle = Tx(Ty("Fehler{{error}} beim Download des Datei-Index '~1'!§09048§"), _
                                  New String() {PageNames.mstrPageNameIndex(3)})
                    bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                    Exit Do

                Else
                    ' Starts empty for the target group and folder; the downloaded wikitext is
                    ' imported only when the page exists.
                    Index3 = New clsWikiIndex3(VF.TargetGroup, strNewFolderName)

                    If Not objIndex3.mblnMissing Then
                        clsWiki.Import(Index3, objIndex3.mLastRevision.mstrWTContent, gLangInfos)

                        ' When the imported index can't be written back safely, the upload stops
                        ' here, and the page and local file stay as they are.
                        If Not Index3.mblnAllowWrite Then
                            ' Don't leave session idle:
                            API.Logout()
                            strTitle = Tx(Ty("Aufbaufehler im Datei-Index '~1'! Der Index konnte nicht aktualisiert werden.§09049§"), _
                                           New String() {PageNames.mstrPageNameIndex(3)})
                            bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                            Exit Do

                        End If
                    End If

                    If bgw.CancellationPending Then
                        ' Don't leave session idle:
                        API.Logout()

                        Exit Do

                    End If

                    ' Gets the entry keyed by the vocabulary page name, creating it if needed, so
                    ' uploading the same page again updates its entry instead of adding a second
                    ' one.
                    i3Item = Index3.Item(PageNames.mstrPageNameVF, blnIndex3ItemIsNew)
                End If

                With i3Item
                    ' The old value is saved before Clear wipes the entry, because CpM needs it
                    ' for the new figure.
                    Dim sngPrevDpM As Single = .msngDpM
                    .Clear()

                    ' Angaben des neuen Satzes in den Index 3 übernehmen:
                    .mstrURLDownload = PageNames.mstrPageNameVF
                    .mstrURLPreview = PageNames.mstrPageNameVF
                    .mstrGroup = ""
                    .mstrFolder = VF.Folder.Caption
                    .mTargetGroup = VF.TargetGroup
                    .mstrFile = strNewFileBase
                    .mLang(1) = VF.Lang(1)
                    .mLang(2) = VF.Lang(2)
                    .mstrReferences = VF.mstrCopyright
                    .mstrContents = VF.mstrContents
                    .mintNVoc = VF.mintNVoc
                    ' With a known first revision: created is that time, changed is the later of
                    ' VF's change time and that time, and the figure is computed from the page
                    ' counter. Otherwise all dates are now and the figure is 0.
                    If BgwArgs.mblnVFIsWikiFile AndAlso _
                        dtmFirstRevisionTimeStamp > DtmMinValue() Then
                        .mdtmDateCreated = dtmFirstRevisionTimeStamp
                        .mdtmDateChanged = MaxDtm(VF.mdtmDateTimeChanged, dtmFirstRevisionTimeStamp)
                        .msngDpM = clsWikiIndex3.CpM(objNewArticleInfo.mintCounter, dtmFirstRevisionTimeStamp, WikiRef, sngPrevDpM)
                    Else
                        .mdtmDateCreated = Now
                        .mdtmDateChanged = Now
                        .msngDpM = 0
                    End If
                    ' The uncompressed size comes from the local file and the compressed size from
                    ' the length of the uploaded page.
                    .mlngSizeExtr = SecureFileSize(BgwArgs.mCall_Act.PathFile)
                    .mlngSizeCompr = objNewArticleInfo.mintLength
                    .meintAudience = clsWebDir.menuAudience.LKGAndTheo
                End With

                ' Export
                ' -------
                strStatusBase = Tx(Ty("Datei-Index '~1' aktualisieren§09050§"), _
                                   New String() {PageNames.mstrPageNameIndex(3)})
                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, strStatusBase, ""))

                ' The whole merged index is exported and posted with the same edit token as the
                ' vocabulary page.
                strWTPageText = clsWiki.Export(Index3, PageNames, WikiRef.mblnAllowExternalLink)

                ' Upload Index3
                ' ---------------

                objIndex3 = UploadPage(bgw, API, PageNames.mstrPageNameIndex(3), strWTPageText, _
                                       UploadSummaryIndex3(VF, strNewFileBase, BgwArgs.mblnVFIsWikiFile), _
                                       strNewEditToken, objIndex3.mLastRevision, True, intNewStatusCount, strStatusBase)

                ' Don't leave session idle:

                If bgw.CancellationPending Then

                    ' Cancelling here leaves indexes 2 and 1 unchanged.
                    API.Logout()

                    Exit Do

                ElseIf objIndex3 Is Nothing OrElse objIndex3.mLastRevision Is Nothing Then

                    ' A failed index 3 post is only shown; the method still goes on to update
                    ' index 2 from the merged Index3 held in memory.
                    MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Upload des Datei-Index '~1'!§09051§"), _
                                              New String() {PageNames.mstrPageNameIndex(3)}), MsgBoxStyle.OkOnly)
                End If


                ' #########################################
                ' Index 2 aktualisieren/neu anlegen
                ' #########################################

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, _
                                                    Tx(Ty("Fremdsprachen-Index '~1' aktualisieren: Download§09052§"), _
                                                  New String() {PageNames.mstrPageNameIndex(2)}), ""))
                ' Index 2 lists the folders of one target group, each linking to its index 3 page.
                objIndex2 = DownloadPage(API, PageNames.mstrPageNameIndex(2))

                If objIndex2 Is Nothing Then
                    ' Don't leave session idle:
                    API.Logout()
                    strTitle = Tx(Ty("Fehler{{error}} beim Download des Fremdsprachen-Index '~1'!§09053§"), _
                                  New String() {PageNames.mstrPageNameIndex(2)})
                    bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                    Exit Do

                ElseIf bgw.CancellationPending Then
                    ' Don't leave session idle:
                    API.Logout()

                    Exit Do

                Else
                    ' Created for the target group before the import, so its
                    ' TargetGroupNativeCaption is available even when the page does not exist yet.
                    Index2 = New clsWikiIndex2(VF.TargetGroup)

                    ' Make sure that the native name of the Foreign language is included if possible.
                    If String.IsNullOrEmpty(strTargetGroupNativeCaption) Then
                        ' Fills the native caption only when the no-fallback lookup above found
                        ' nothing.
                        strTargetGroupNativeCaption = Index2.TargetGroupNativeCaption
                    End If

                    If Not objIndex2.mblnMissing Then
                        clsWiki.Import(Index2, objIndex2.mLastRevision.mstrWTContent)
                        If Not Index2.mblnAllowWrite Then
                            ' Don't leave session idle:
                            API.Logout()
                            strTitle = Tx(Ty("Aufbaufehler im Fremdsprachen-Index '~1'! Der Index konnte nicht aktualisiert werden.§09054§"), _
                                          New String() {PageNames.mstrPageNameIndex(2)})
                            bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                            Exit Do

                        ElseIf bgw.CancellationPending Then
                            ' Don't leave session idle:
                            API.Logout()

                            Exit Do

                        End If
                    End If
                    ' Keyed by the index 3 page name, so each folder has one entry that is updated
                    ' in place.
                    Index2Item = Index2.Item(PageNames.mstrPageNameIndex(3), blnIndex2ItemIsNew)
                End If

                ' Angaben des neuen Satzes in den Index 2 übernehmen:

                With Index2Item
                    .mstrFolder = strNewFolderName
                    .mstrNativeCaption = strTargetGroupNativeCaption
                    .mstrIndex3Link = PageNames.mstrPageNameIndex(3)
                    ' The counts, last update time and (when mintStatMinDays is not negative) the
                    ' CpM total are copied from the in-memory Index3, not from the wiki.
                    .mintPageCount = Index3.ItemCount
                    .mintEntryCount = Index3.EntrySum
                    .mdtmLastUpdated = Index3.LastUpdated
                    If WikiRef.mintStatMinDays >= 0 Then
                        .msngCpM = Index3.CpMSum
                    End If
                End With


                ' Export Index 2
                ' ---------------

                strStatusBase = Tx(Ty("Fremdsprachen-Index '~1' aktualisieren§09055§"), _
                                   New String() {PageNames.mstrPageNameIndex(2)})
                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, strStatusBase, ""))

                ' Exported from the merged Index2 and posted with the shared token.
                strWTPageText = clsWiki.Export(Index2, PageNames, WikiRef.mblnAllowExternalLink)

                ' Upload Index2
                ' ---------------

                objIndex2 = UploadPage(bgw, API, PageNames.mstrPageNameIndex(2), strWTPageText, _
                                       UploadSummaryIndex2(Index2Item, blnIndex2ItemIsNew), _
                                       strNewEditToken, objIndex2.mLastRevision, True, intNewStatusCount, strStatusBase)

                ' Don't leave session idle:

                If bgw.CancellationPending Then

                    API.Logout()

                    Exit Do

                ElseIf objIndex2 Is Nothing OrElse objIndex2.mLastRevision Is Nothing Then
                    ' As with index 3, a failed post is only shown and index 1 is still updated.
                    MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Upload des Fremdsprachen-Index '~1'!§09056§"), _
                                              New String() {PageNames.mstrPageNameIndex(2)}), MsgBoxStyle.OkOnly)

                End If


                ' #########################################
                ' Index 1 aktualisieren/neu anlegen
                ' #########################################

                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, _
                                                  Tx(Ty("Muttersprachen-Index '~1' aktualisieren: Download§09057§"), _
                                                New String() {PageNames.mstrPageNameIndex(1)}), ""))

                ' Index 1 is the top level, with one entry per target language linking to its
                ' index 2 page.
                objIndex1 = DownloadPage(API, PageNames.mstrPageNameIndex(1))

                If objIndex1 Is Nothing Then
                    ' Don't leave session idle:
                    API.Logout()
                    strTitle = Tx(Ty("Fehler{{error}} beim Download des Muttersprachen-Index '~1'!§09058§"), _
                                   New String() {PageNames.mstrPageNameIndex(1)})
                    bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                    Exit Do

                ElseIf bgw.CancellationPending Then
                    ' Don't leave session idle:
                    API.Logout()

                    Exit Do

                Else
                    ' Created without a target group, since this one index spans all foreign
                    ' languages.
                    Index1 = New clsWikiIndex1

                    If Not objIndex1.mblnMissing Then
                        clsWiki.Import(Index1, objIndex1.mLastRevision.mstrWTContent)
                        If Not Index1.mblnAllowWrite Then
                            ' Don't leave session idle:
                            API.Logout()
                            strTitle = Tx(Ty("Aufbaufehler im Muttersprachen-Index '~1'! Der Index konnte nicht aktualisiert werden.§09059§"), _
                                           New String() {PageNames.mstrPageNameIndex(1)})
                            bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                            Exit Do

                        End If
                    End If

                    ' Keyed by the index 2 page name, so each target language has one entry.
                    Index1Item = Index1.Item(PageNames.mstrPageNameIndex(2), blnIndex1ItemIsNew)
                End If

                With Index1Item
                    ' mintNForeign takes Index2.ItemCount, the number of folders; the page and
                    ' entry totals are summed up from Index2.
                    .mintNForeign = Index2.ItemCount
                    .mstrNativeCaption = strTargetGroupNativeCaption
                    .mstrIndex2Link = PageNames.mstrPageNameIndex(2)
                    .mintPageCount = Index2.PageSum
                    .mintEntryCount = Index2.EntrySum
                    .mdtmLastUpdated = Index2.LastUpdated
                    If WikiRef.mintStatMinDays >= 0 Then
                        .msngCpM = Index2.CpMSum
                    End If
                End With


                ' Export Index 1
                ' ---------------

                strStatusBase = Tx(Ty("Muttersprachen-Index '~1' aktualisieren§09060§"), _
                                   New String() {PageNames.mstrPageNameIndex(1)})
                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(intNewStatusCount, strStatusBase, ""))

                ' Last upload of the run; the same edit token is used here as for the three
                ' earlier posts.
                strWTPageText = clsWiki.Export(Index1, PageNames, WikiRef.mblnAllowExternalLink)

                ' Upload Index1
                ' ---------------

                objIndex1 = UploadPage(bgw, API, PageNames.mstrPageNameIndex(1), strWTPageText, _
                                       UploadSummaryIndex1(Index1Item, blnIndex1ItemIsNew), _
                                       strNewEditToken, objIndex1.mLastRevision, True, intNewStatusCount, strStatusBase)

                If bgw.CancellationPending Then

                    ' Don't leave session idle:
                    API.Logout()

                    ' MAIN:
                    Exit Do

                ElseIf objIndex1 Is Nothing OrElse objIndex1.mLastRevision Is Nothing Then

                    MsgBoxWithProgramTitle(Tx(Ty("Fehler{{error}} beim Upload des Muttersprachen-Index '~1'!§09061§"), _
                                              New String() {PageNames.mstrPageNameIndex(1)}), MsgBoxStyle.OkOnly)

                End If


                ' Reached after all three index steps, whether or not their posts succeeded; only
                ' failed downloads, bad structure or cancellation leave earlier.
                API.Logout()

                ' Set only on this path, where the vocabulary page was uploaded and all index
                ' steps were at least tried.
                Result.mblnDeactivateLicenceAgree = True

                strDetails = ""
                ' 0 protected entries adds no detail, 1 uses the singular text, and more than 1
                ' uses the plural with the count formatted.
                If lngNVoc > 1 Then
                    strDetails = Tx(Ty("~1 V+einträge konnten nicht hochgeladen werden, da sie rechtlich " & _
                                       "geschützt sind.§09155§"), New String() {CultStr(lngNVoc, True)})
                ElseIf lngNVoc = 1 Then
                    strDetails = Ty("1 V+eintrag konnte nicht hochgeladen werden, da er rechtlich " & _
                                    "geschützt ist.§09156§")
                End If

                ' An updated page gets a hint only when protected entries were left out; a new
                ' page always gets the full explanation about the new local file.
                If BgwArgs.mblnVFIsWikiFile Then
                    strTitle = Tx(Ty("Die Wiki-Seite '~1' wurde erfolgreich aktualisiert.§09062§"), _
                       New String() {PageNames.mstrPageNameVF})
                    If Not String.IsNullOrEmpty(strDetails) Then
                        Result.mstrHint = strTitle & vbCrLf & vbCrLf & strDetails
                    End If
                Else
                    strTitle = Tx(Ty("Die Wiki-Seite '~1' wurde erfolgreich erstellt.§09063§"), _
                       New String() {PageNames.mstrPageNameVF})

                    strMsg = Tx(Ty("Die Wiki-Seite '~1' wurde erfolgreich im Wiki '~2' erstellt und kann " & _
                                   "jetzt von anderen V+trainer-Anwendern geladen, weiterbearbeitet " & _
                                   "und ergänzt werden.§09157§"), New String() {PageNames.mstrPageNameVF, WikiRef.mstrCaption})
                    If Not String.IsNullOrEmpty(strDetails) Then
                        strMsg &= vbCrLf & vbCrLf & strDetails
                    End If
                    strMsg &= vbCrLf & vbCrLf & Tx(Ty("Ihre ursprüngliche V+datei '~1' wurde unverändert beibehalten.§09158§"), _
                                                  New String() {BgwArgs.mCall_Act(False)}) _
                                            & " " & _
                                            Tx(Ty("Änderungen und Ergänzungen sollten Sie in Zukunft jedoch " & _
                                                  "nicht mehr an der alten V+datei durchführen, sondern an der " & _
                                                  "neu erstellten V+datei '~1'.§09159§"), New String() {strNewTrainFile}) & vbCrLf & vbCrLf & _
                                            Tx(Ty("Die V+datei '~1' wird ständig mit der Wiki-Seite im Internet abgeglichen. " & _
                                                  "So kommen auch Ihre zukünftigen Änderungen allen Anwendern zugute, und Sie profitieren " & _
                                                  "von den Ergänzungen anderer.§09160§"), New String() {strNewTrainFile})
                    Result.mstrHint = strMsg
                End If
                ' The True flag marks the final status as a success.
                bgw.ReportProgress(0, _
                                   New clsWikiUploadBgwUserState(strTitle, True))

            End If

        Loop While False

        ' API stays Nothing when the checks exit before connecting, so it is only disposed when it
        ' exists.
        If Not API Is Nothing Then
            API.Dispose()
        End If

    End Sub


    ''' <summary>
    ''' Wraps PostArticleUsingSubmit with an empty fourth argument and passes the worker, counter
    ''' and status base through for progress. The exception is a local that is never read, so
    ''' callers see failure only as Nothing or a missing mLastRevision.
    ''' </summary>
    Private Shared Function UploadPage(ByVal bgw As System.ComponentModel.BackgroundWorker, _
                                       ByVal vAPI As clsWikiApi, ByVal vstrPageName As String, _
                                       ByVal vstrWTPageText As String, ByVal vstrSummary As String, _
                                       ByVal vstrEditToken As String, Optional ByVal vLastRevision As clsWikiApiRevisionInfo = Nothing, _
                                       Optional ByVal vblnReturnPageInfo As Boolean = True, _
                                       Optional ByRef rintStatusCount As Integer = 0, _
                                       Optional ByVal vstrStatusBase As String = "") As clsWikiApiPageInfo
        Dim ex As Exception = Nothing
        Dim objThisArticleInfo As clsWikiApiPageInfo

        ' The last revision is passed on with the post; the calls in this file send the target
        ' page's own last revision as it was last read.
        objThisArticleInfo = vAPI.PostArticleUsingSubmit(vstrPageName, vstrWTPageText, _
                                                   vstrSummary, "", vstrEditToken, _
                                                   vLastRevision, ex, _
                                                   vblnReturnPageInfo, bgw, rintStatusCount, vstrStatusBase)
        Return objThisArticleInfo

    End Function


    ''' <summary>
    ''' Returns False after telling the user when no account is stored or the login does not end in
    ''' Success; on True the session is open and the caller must log out later.
    ''' </summary>
    Private Shared Function UploadLogin(ByVal bgw As System.ComponentModel.BackgroundWorker, _
                                        ByVal vWikiRef As clsWikiRef, _
                                        ByVal vAPI As clsWikiApi, ByVal vResult As clsWikiUploadBgwResult, _
                                        ByRef rintStatusCount As Integer) As Boolean

        Dim ex As Exception = Nothing
        Dim objApiLogin As clsWikiApiLogin
        Dim strDetails As String = ""
        Dim strTitle As String
        Dim UserAccount As clsWikiAccount

        UserAccount = gUser.WikiAccount(vWikiRef)

        ' A missing account, an empty user name or an empty password all count as "no account".
        ' OrElse keeps the name checks from running when UserAccount is Nothing.
        If UserAccount Is Nothing OrElse _
            (String.IsNullOrEmpty(UserAccount.mstrUserName) Or String.IsNullOrEmpty(UserAccount.mstrPassword)) Then
            bgw.ReportProgress(0, New clsWikiUploadBgwUserState(Ty("Noch kein Benutzerkonto§09064§"), False))
            MsgBoxWithProgramTitle( _
                Tx(Ty("Um eine V+datei hochzuladen, müssen Sie zunächst ein Benutzerkonto für das Wiki '~1' einrichten. " & _
                 "Klicken Sie dazu oben auf die Schaltfläche 'Einstellungen und Benutzerkonto'.§09065§"), New String() {vWikiRef.mstrCaption}), MsgBoxStyle.OkOnly)
            ' Moves focus to the wiki settings button, where the account is set up.
            vResult.meintFocus = clsWikiUploadBgwResult.menuFocus.CmdWikiRef
            Return False

        Else

            ' Anmelden:
            ' -----------
            bgw.ReportProgress(0, _
                               New clsWikiUploadBgwUserState(rintStatusCount, _
                                                      Tx(Ty("Anwender '~1' anmelden§09066§"), _
                                                       New String() {UserAccount.mstrUserName}), ""))

            objApiLogin = vAPI.Login(UserAccount.mstrUserName, UserAccount.mstrPassword, ex)

            ' Any result other than Success counts as failure; the exception message is added only
            ' when Login filled ex.
            If objApiLogin.meintResult <> clsWikiApiLogin.menuResult.Success Then
                strTitle = Ty("Fehler{{error}} beim Anmelden des Benutzers.§09067§")
                bgw.ReportProgress(0, New clsWikiUploadBgwUserState(strTitle, False))

                If Not ex Is Nothing Then
                    strDetails = vbCrLf & vbCrLf & ex.Message
                End If
                MsgBoxWithProgramTitle(strTitle & vbCrLf & vbCrLf & _
                                      Ty("Bitte überprüfen Sie die Daten Ihres Benutzerkontos.§09068§") & _
                                      strDetails, MsgBoxStyle.OkOnly)

                Return False

            End If
            Return True
        End If

    End Function


    ''' <summary>
    ''' For an existing page, counts entries as new or edited since the day of the last refresh and
    ''' adds the total; for a new page, states the count, both languages and the contents.
    ''' vblnForIndex only changes the new-page wording. The text goes through clsWiki.WikiText
    ''' before being returned.
    ''' </summary>
    Private Shared Function UploadSummaryVF(ByVal vVF As clsVF, ByVal vblnForIndex As Boolean, _
                                            ByVal vblnVFIsWikiFile As Boolean) As String
        Dim strSummary As String = ""

        If vblnVFIsWikiFile Then
            Dim row As DataRow
            Dim dtmWikiLastRefresh As Date
            Dim intNEdit As Integer
            Dim intNNew As Integer

            intNNew = 0
            intNEdit = 0
            ' The cutoff is midnight at the start of the refresh day. For example, a refresh at
            ' 15:00 on a day counts an entry changed at 09:00 that same day.
            dtmWikiLastRefresh = vVF.mdtmWikiLastRefresh.Date
            For Each row In vVF.mdtabVoc.Rows
                ' An entry created on or after the cutoff counts only as new, even if it was also
                ' changed later.
                If ObjDtm(row("DateCreated")) >= dtmWikiLastRefresh Then
                    intNNew += 1
                ElseIf ObjDtm(row("DateChanged")) >= dtmWikiLastRefresh Then
                    intNEdit += 1
                End If
            Next row

            Dim strNewEntries As String
            Dim strEditedEntries As String

            strNewEntries = ""
            strEditedEntries = ""

            ' Neue Einträge

            Select Case intNNew
                ' 0 falls into the plural case, but a zero count is never used in the summary.
                Case 1
                    strNewEntries = Ty("1 Eintrag ergänzt§09069§")
                Case Else
                    strNewEntries = Tx(Ty("~1 Einträge ergänzt§09070§"), New String() {CultStr(intNNew, True)})
            End Select

            ' Bearbeitete Einträge

            Select Case intNEdit
                Case 1
                    strEditedEntries = Ty("1 Eintrag bearbeitet§09071§")
                Case Else
                    strEditedEntries = Tx(Ty("~1 Einträge bearbeitet§09072§"), New String() {CultStr(intNEdit, True)})
            End Select

            ' Summary = Anzahl neuer und geänderter Einträge, dazu die Gesamtzahl
            ' --------------------------------------------------------------------

            If intNNew > 0 And intNEdit > 0 Then
                strSummary = Tx("~1, ~2.", _
                                            New String() {strNewEntries, strEditedEntries})
            ElseIf intNNew > 0 Then
                strSummary = Tx("~1.", New String() {strNewEntries})
            ElseIf intNEdit > 0 Then
                strSummary = Tx("~1.", New String() {strEditedEntries})
            Else
                strSummary = ""
            End If

            Select Case vVF.mintNVoc
                Case 1
                    strSummary &= " " & Ty("Insgesamt 1 Eintrag.§09073§")
                Case Else
                    strSummary &= " " & Tx(Ty("Insgesamt ~1 Einträge.§09074§"), New String() {CultStr(vVF.mintNVoc, True)})
            End Select
        Else
            Dim strNumber As String

            If vVF.mintNVoc = 1 Then
                strNumber = Ty("1 Eintrag§09075§")
            Else
                strNumber = Tx(Ty("~1 Einträge§09076§"), New String() {CultStr(vVF.mintNVoc, True)})
            End If

            ' The index form leaves out the "newly created" prefix, since UploadSummaryIndex3 adds
            ' its own prefix.
            If vblnForIndex Then
                strSummary = Tx("~1 ~2 - ~3. ~4", New String() {strNumber, vVF.Lang(1).Caption, vVF.Lang(2).Caption, clsURL.NoHttp(vVF.mstrContents)})
            Else
                strSummary = Ty("Die Seite wurde neu angelegt:§09078§") & " " & _
                          Tx("~1 ~2 - ~3. ~4", New String() {strNumber, vVF.Lang(1).Caption, vVF.Lang(2).Caption, clsURL.NoHttp(vVF.mstrContents)})
            End If

        End If

        Return clsWiki.WikiText(strSummary, False, True)
    End Function

    Private Shared Function UploadSummaryIndex3(ByVal vVF As clsVF, ByVal vstrNewFileBase As String, _
                                            ByVal vblnVFIsWikiFile As Boolean) As String
        Dim strSummary As String

        ' "Updated" versus "added" depends on whether the file was already on the wiki, not on
        ' whether the index 3 entry was new.
        If vblnVFIsWikiFile Then
            strSummary = Tx(Ty("Verweis auf '~1' aktualisiert:§09079§"), _
                New String() {vstrNewFileBase}) & " " & UploadSummaryVF(vVF, True, vblnVFIsWikiFile)

        Else
            strSummary = Tx(Ty("Verweis auf '~1' ergänzt:§09080§"), _
                New String() {vstrNewFileBase}) & " " & UploadSummaryVF(vVF, True, vblnVFIsWikiFile)
        End If

        Return clsWiki.WikiText(strSummary, False, True)
    End Function

    ''' <summary>
    ''' Builds a summary with singular/plural page and entry counts; the prefix says "added" for a
    ''' new index 2 entry and "updated" otherwise, naming the folder.
    ''' </summary>
    Private Shared Function UploadSummaryIndex2(ByVal vIndex2Item As clsWikiIndex2Item, _
                                     ByVal vblnIndex2ItemIsNew As Boolean) As String
        Dim strNPages As String
        Dim strNEntries As String
        Dim strSummary As String

        If vIndex2Item.mintPageCount = 1 Then
            strNPages = Ty("1 Seite§09081§")
        Else
            strNPages = Tx(Ty("~1 Seiten§09082§"), New String() {CultStr(vIndex2Item.mintPageCount)})
        End If

        If vIndex2Item.mintEntryCount = 1 Then
            strNEntries = Ty("1 Eintrag§09083§")
        Else
            strNEntries = Tx(Ty("~1 Einträge§09084§"), New String() {CultStr(vIndex2Item.mintEntryCount)})
        End If

        If vblnIndex2ItemIsNew Then
            strSummary = _
                Tx(Ty("Verweis auf '~1' ergänzt:§09085§"), New String() {vIndex2Item.mstrFolder}) _
                        & " " & Tx("~1, ~2", New String() {strNPages, strNEntries})
        Else
            strSummary = _
                Tx(Ty("Verweis auf '~1' aktualisiert:§09086§"), New String() {vIndex2Item.mstrFolder}) _
                        & " " & Tx("~1, ~2", New String() {strNPages, strNEntries})
        End If

        Return clsWiki.WikiText(strSummary, False, True)
    End Function

    ''' <summary>
    ''' Same pattern as index 2, with a foreign language count in front and the native caption as
    ''' the entry's name.
    ''' </summary>
    Private Shared Function UploadSummaryIndex1(ByVal vIndex1Item As clsWikiIndex1Item, _
                                     ByVal vblnIndex1ItemIsNew As Boolean) As String

        Dim strNFgn As String
        Dim strNPages As String
        Dim strNEntries As String
        Dim strSummary As String

        If vIndex1Item.mintNForeign = 1 Then
            strNFgn = Ty("1 Fremdsprache§09087§")
        Else
            strNFgn = Tx(Ty("~1 Fremdsprachen§09088§"), New String() {CultStr(vIndex1Item.mintNForeign)})
        End If

        If vIndex1Item.mintPageCount = 1 Then
            strNPages = Ty("1 Seite§09089§")
        Else
            strNPages = Tx(Ty("~1 Seiten§09090§"), New String() {CultStr(vIndex1Item.mintPageCount)})
        End If

        If vIndex1Item.mintEntryCount = 1 Then
            strNEntries = Ty("1 Eintrag§09091§")
        Else
            strNEntries = Tx(Ty("~1 Einträge§09092§"), New String() {CultStr(vIndex1Item.mintEntryCount)})
        End If

        If vblnIndex1ItemIsNew Then
            strSummary = _
                Tx(Ty("Verweis auf '~1' ergänzt:§09093§"), New String() {vIndex1Item.mstrNativeCaption}) _
                        & " " & Tx("~1, ~2, ~3", New String() {strNFgn, strNPages, strNEntries})
        Else
            strSummary = _
                Tx(Ty("Verweis auf '~1' aktualisiert:§09094§"), New String() {vIndex1Item.mstrNativeCaption}) _
                        & " " & Tx("~1, ~2, ~3", New String() {strNFgn, strNPages, strNEntries})
        End If


        Return clsWiki.WikiText(strSummary, False, True)
    End Function

    ''' <summary>
    ''' Passes Nothing for the exception, so failure shows only as a Nothing result; callers then
    ''' use mblnMissing to tell a new index from an existing one.
    ''' </summary>
    Private Shared Function DownloadPage(ByVal vAPI As clsWikiApi, ByVal vstrPageName As String) As clsWikiApiPageInfo

        Return vAPI.PageInfo(vstrPageName, False, False, Nothing, True, -1)

    End Function

End Class
