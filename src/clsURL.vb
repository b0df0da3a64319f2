''' <summary>
''' Builds the web addresses, file names and contact strings the program uses. Each result is chosen
''' from the global gAccess state (Publisher, Type, ProductGroup, TestProduct, UpdateIndexFile,
''' DaysValid) and, for most members, a genuVersion argument. The usual pattern is to select on
''' publisher and/or version, then let Tx fill a Tx template's ~1 marker with the version's DataStr
''' text. Where a folder and a file name are both needed, the name comes from a companion property
''' ending in File, so the two stay in step. Every property and method is Shared and there are no
''' fields, so results change only when gAccess or gInstallInfo change. Show opens a finished
''' address with the system handler.
''' </summary>
Friend Class clsURL

#Region " Developer "

    ''' <summary>
    ''' Home page for the current publisher. LKG gets the main site, while VR and BrVR share the
    ''' theologie subsite. Any other publisher calls UnexpectedCase and yields an empty string.
    ''' </summary>
    Friend Shared ReadOnly Property DeveloperMain() As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG : Return "http://www.learnwords.example"
                ' VR and BrVR are listed together here and in almost every publisher switch below,
                ' so the two always resolve to the same theologie addresses.
                Case genuPublisher.VR, genuPublisher.BrVR : Return "http://www.learnwords.example/theologie"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Unlike DeveloperMain, this does not look at gAccess.Publisher at all. It returns the main
    ''' site for every publisher, VR and BrVR included.
    ''' </summary>
    Friend Shared ReadOnly Property DeveloperMainFromWiki() As String
        Get
            'This is our main home page
            Return "http://www.learnwords.example"
        End Get
    End Property

    ''' <summary>
    ''' Order page on the developer site. The version's DataStr text fills the ~1 marker of the
    ''' template, so one literal serves every version. For example, LKG with the InMind product
    ''' group and V5 gives the i-prefixed folder of V5 followed by bestellung.htm.
    ''' </summary>
    Friend Shared ReadOnly Property DeveloperOrder(ByVal veintVersion As genuVersion) As String
        Get
            '- ''The VKM redirect page probably was not a brilliant idea since you have to redirect anyway if
            'title '' der Kunde irgendwo in unsere Angebote tappt: Er landet i.d.R. immer auf unserer Hauptseite,
            'title '' von dort muss er dann weiter auf die Seite zum Programm navigieren um zum Bestellformular
            'title '' zu kommen. Folgerichtig haben wir nur eine Bestellseite zur Verfügung, die immer zu allen 
            'title '' Programmversionen bestellt werden kann.''
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    '03/2005: 
                    'title '' Wir erstellen gerade den Order-Link für die Vokabeltrainer 5 (default), 3 und 4. 
                    'title '' Maschinell wird dieser Link für die jeweilige Version generiert.
                    'title '' Version 5
                    'title '' Da für alle Versionen derzeit nur die Bestellformulare der Version 5 benutzt werden, 
                    'title '' gibt es jeweils nur eine Hauptbestellseite und eine Seite OK Bestellung. 
                    'title '' Möglich wäre, dass der Kunde gefragt wird, welche Version er bestellen will. 
                    'title '' Dann kann er eine Version auswählen und landet auf einer Unterseite, 
                    'title '' die speziell für diese Version die Download-Links liefert. 
                    ' 
                    'title '' Ein direkter Link in die richtige Unterseite wäre denkbar, 
                    ' wenn der Kunde von Publishern oder Developern direkt auf die Seite geschickt wird. '
                    Select Case gAccess.ProductGroup
                        ' InMind products keep their pages under an i-prefixed version folder, and
                        ' every other product group uses the v-prefixed folder. UpdatePage,
                        ' VersionHistory and HelpBase make the same split.
                        Case clsUserInterface.menuProductGroup.InMind
                            Return modCommonVar.Tx("http://www.learnwords.example/i~1/bestellung.htm", _
                                                   DataStr(veintVersion))
                        Case Else
                            Return modCommonVar.Tx("http://www.learnwords.example/v~1/bestellung.htm", _
                                                   DataStr(veintVersion))
                    End Select
                ' For VR and BrVR the order page lives under the theologie subsite, and the
                ' product group plays no part in the choice.
                Case genuPublisher.BrVR, genuPublisher.VR
                    '02/2006: No internal order
                    Select Case veintVersion
                        ' VR and BrVR have no V1 order page, so V1 goes to UnexpectedCase and an
                        ' empty result. All later versions share one template.
                        Case genuVersion.V1 : 'String not used at VR/BrVR
                            UnexpectedCase("")
                            Return ""
                        Case Else
                            Return modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/bestellung.htm", _
                                                   DataStr(veintVersion))
                    End Select
                Case Else : UnexpectedCase("")
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Product page on the publisher's site. It is chosen first by publisher and then, for LKG, by
    ''' gAccess.Type. VR and BrVR get the theologie subsite whatever the type. PublisherOrder
    ''' returns this same page for LKG.
    ''' </summary>
    Friend Shared ReadOnly Property PublisherMain() As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Select Case gAccess.Type
                        Case clsAccess.menuType.VerbTables
                            Return "http://www.publisher-a.example/premium-verbtabellen"
                        Case clsAccess.menuType.SchoolGrammars
                            Return "http://www.publisher-a.example/premium-schulgrammatiken"
                        ' Both InMind editions and their demo types share one product page.
                        Case clsAccess.menuType.InMind, clsAccess.menuType.InMindPro, _
                             clsAccess.menuType.InMindDemo, clsAccess.menuType.InMindProDemo
                            Return "http://www.publisher-a.example/in-mind"
                        Case clsAccess.menuType.Logisch, clsAccess.menuType.LogischTest10Days
                            ' A Logisch install whose language is Polish gets the Polish page. The
                            ' gInstallInfo check stops the language lookup when no install info
                            ' exists, and in that case the general Logisch page is used.
                            If gInstallInfo IsNot Nothing AndAlso gInstallInfo.LogischLangIs(clsISOLang.Polish()) Then
                                Return "http://www.publisher-a-pl.example/strefa_nauczyciela/strefa_aktualnosci/logisch____podrecznik_z_klasa.html"
                            Else
                                Return "http://www.publisher-a.example/logisch"
                            End If
                        ' The US full type and the US ten-day test type point to two different
                        ' pages on the education site.
                        Case clsAccess.menuType.Logisch_USA
                            Return "http://www.publisher-a-education.example/portfolio-deutsch"
                        Case clsAccess.menuType.LogischUSATest10Days
                            Return "http://www.publisher-a-education.example/portfolio_deutsch_1835.html"
                        ' Each course bundle type maps to its own fixed product page. L0_PremGruWo
                        ' gets only the site root.
                        Case clsAccess.menuType.L0_Fr_Couleurs_A1
                            Return "http://www.publisher-a.example/produkt/2291_8731/Couleurs_de_France_Neu_1-Set_aus_Buch_Beiheft_Audio-CDs_und_Vokabeltrainer/978-3-468-45448-6"
                        Case clsAccess.menuType.L0_Fr_Couleurs_A2
                            Return "http://www.publisher-a.example/produkt/2292_8731/Couleurs_de_France_Neu_2-Set_aus_Buch_Audio-CDs_und_Vokabeltrainer/978-3-468-45458-5"
                        Case clsAccess.menuType.L0_Sp_EnVivo_A1
                            Return "http://www.publisher-a.example/produkt/4359_8731/El_curso_en_vivo_A1-Set_aus_Buch_Audio-CDs_und_Vokabeltrainer/978-3-468-48242-7"
                        Case clsAccess.menuType.L0_Sp_EnVivo_A2
                            Return "http://www.publisher-a.example/produkt/4796_8731/El_curso_en_vivo_A2-Set_aus_Buch_Audio-CDs_und_Vokabeltrainer/978-3-468-48250-2"
                        Case clsAccess.menuType.L0_PremGruWo
                            Return "http://www.publisher-a.example/"
                        Case Else
                            ' Any type not listed above falls back on the program title, fetched
                            ' with both flags False. If the title equals the Ty lookup result, the
                            ' wortschatztrainer page is returned; otherwise the vokabeltrainer
                            ' page is returned.
                            If gInstallInfo.ProgramTitle(False, False, gAccess) = Ty("Wortschatztrainer§05726§") Then
                                Return "http://www.publisher-a.example/wortschatztrainer"
                            Else
                                Return "http://www.publisher-a.example/vokabeltrainer"
                            End If
                    End Select
                ' The Type switch above applies to LKG only. VR and BrVR never reach it.
                Case genuPublisher.BrVR, genuPublisher.VR
                    Return "http://www.learnwords.example/theologie"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Forum address, split by publisher in the same way as DeveloperMain: the main site for LKG
    ''' and the theologie subsite for VR and BrVR.
    ''' </summary>
    Friend Shared ReadOnly Property ForumMain() As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG : Return "http://www.learnwords.example/forum/"
                Case genuPublisher.BrVR, genuPublisher.VR : Return "http://www.learnwords.example/theologie/forum/"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Where a customer orders from the publisher. For LKG this is the PublisherMain product page
    ''' whatever the version. For VR and BrVR, V2 to V4 reuse DeveloperOrder, while V5 and later use
    ''' a redirect page inside the theologie version folder.
    ''' </summary>
    Friend Shared ReadOnly Property PublisherOrder(ByVal veintVersion As genuVersion) As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Return clsURL.PublisherMain
                Case genuPublisher.BrVR, genuPublisher.VR
                    Select Case veintVersion
                        Case genuVersion.V1 : UnexpectedCase("") : Return ""
                        ' Delegating to DeveloperOrder makes the V2–V4 order link identical to the
                        ' developer order link for these two publishers.
                        Case genuVersion.V2, genuVersion.V3, genuVersion.V4 : Return clsURL.DeveloperOrder(veintVersion)
                        Case Else
                            ' Example: VR with V5 gives the theologie subsite, the v-folder of V5,
                            ' then redirect/bestellung.htm.
                            Return modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/redirect/bestellung.htm", _
                                                   DataStr(veintVersion))
                    End Select
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Version history page. For LKG the product group picks the page: the Konjugationstrainer
    ''' group has its own file in the v-folder, InMind uses the i-folder, and all others use the
    ''' plain page. VR and BrVR have history pages only from V3 on.
    ''' </summary>
    Friend Shared ReadOnly Property VersionHistory(ByVal veintVersion As genuVersion) As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Select Case gAccess.ProductGroup
                        Case clsUserInterface.menuProductGroup.Konjugationstrainer
                            Return modCommonVar.Tx("http://www.learnwords.example/v~1/versionsgeschichte-konjugationstrainer.htm", _
                                                   DataStr(veintVersion))
                        Case clsUserInterface.menuProductGroup.InMind
                            Return modCommonVar.Tx("http://www.learnwords.example/i~1/versionsgeschichte.htm", _
                                                   DataStr(veintVersion))
                        Case Else
                            Return modCommonVar.Tx("http://www.learnwords.example/v~1/versionsgeschichte.htm", _
                                                   DataStr(veintVersion))
                    End Select
                Case genuPublisher.BrVR, genuPublisher.VR
                    Select Case veintVersion
                        ' V1 and V2 have no theologie history page, so both go to UnexpectedCase
                        ' and an empty result.
                        Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                        Case Else
                            Return modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/versionsgeschichte.htm", _
                                                   DataStr(veintVersion))
                    End Select
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property
#End Region

#Region " Downloads "

    ''' <summary>
    ''' Root that the download folders are relative to. It ends in a slash, so DownloadSubFolder and
    ''' PreviewSubFolder, which have no leading slash, fit straight after it.
    ''' </summary>
    Friend Shared ReadOnly Property DownloadRoot() As String
        Get
            Return "http://www.learnwords.example/"
        End Get
    End Property

    ''' <summary>
    ''' Relative download folder. With the flag set, the result is v, then the version's DataStr,
    ''' then /download/. Without the flag, only download/ is returned. The publisher is not
    ''' consulted.
    ''' </summary>
    Friend Shared ReadOnly Property DownloadSubFolder(ByVal veintVersion As genuVersion, ByVal vblnIncludeVersionFolder As Boolean) As String
        Get
            If vblnIncludeVersionFolder Then
                Return modCommonVar.Tx("v~1/download/", DataStr(veintVersion))
            Else
                Return "download/"
            End If
        End Get
    End Property
#End Region

#Region " Premium content "

    ''' <summary>
    ''' Shop redirect for buying content. The version defaults to V5 when the caller omits it.
    ''' </summary>
    Friend Shared ReadOnly Property DownloadContent(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Get
            Return modCommonVar.Tx("http://www.learnwords.example/v~1/redirect-buy-content.htm", DataStr(veintVersion))
        End Get
    End Property

    ''' <summary>
    ''' Built the same way as DownloadContent, but for the professional edition redirect.
    ''' </summary>
    Friend Shared ReadOnly Property DownloadProfessional(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Get
            Return modCommonVar.Tx("http://www.learnwords.example/v~1/redirect-buy-professional.htm", DataStr(veintVersion))
        End Get
    End Property

    ''' <summary>
    ''' Preview folder, built exactly like DownloadSubFolder but ending in vorschau/ instead of
    ''' download/.
    ''' </summary>
    Friend Shared ReadOnly Property PreviewSubFolder(ByVal veintVersion As genuVersion, ByVal vblnIncludeVersionFolder As Boolean) As String
        Get
            If vblnIncludeVersionFolder Then
                Return modCommonVar.Tx("v~1/vorschau/", DataStr(veintVersion))
            Else
                Return "vorschau/"
            End If
        End Get
    End Property

#End Region

#Region " Index files "

    ''' <summary>
    ''' Full URL of the download index. V2 keeps its index at the site root, while V3 and later put
    ''' it inside the version folder. The file name always comes from DownloadIndexFile; for
    ''' example, V2 gives the root followed by webdir.dat.
    ''' </summary>
    Friend Shared ReadOnly Property DownloadIndex(ByVal veintVersion As genuVersion) As String
        Get
            '02/2008: New generalized file 
            '                  Lang  Wiki  IMap-Tool  -  Old IMap-Tool used different file
            Select Case veintVersion
                Case genuVersion.V1 : UnexpectedCase("") : Return ""
                Case genuVersion.V2 : Return modCommonVar.Tx("http://www.learnwords.example/~1", _
                                                             DownloadIndexFile(veintVersion))
                ' This template has two markers: ~1 takes the version's DataStr text and ~2 takes
                ' the file name.
                Case Else : Return modCommonVar.Tx("http://www.learnwords.example/v~1/~2", _
                                                   DataStr(veintVersion), DownloadIndexFile(veintVersion))
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Index file name only, without any folder. V2 uses the fixed name webdir.dat. Every later
    ''' version uses downloadindex followed by the suffix gstrSUFFIX_DT returns for it.
    ''' </summary>
    Friend Shared ReadOnly Property DownloadIndexFile(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1 : UnexpectedCase("") : Return ""
                Case genuVersion.V2 : Return "webdir.dat"
                    '11/2009: Changed default from V3 to be compliant with gstrSUFFIX_DT
                Case Else : Return "downloadindex" & gstrSUFFIX_DT(veintVersion) '.dat for Version 2,3; _dX.dat for defined version
            End Select
        End Get
    End Property
#End Region

#Region " Help "

    ''' <summary>
    ''' Base folder of the online help. V2 and V3 use help/de, while V4 and later use help/deu. From
    ''' V5 on, LKG InMind products move to the i-prefixed folder, and VR and BrVR always sit under
    ''' theologie. Each branch only assigns lstrHelpBase, so the single slash check at the end
    ''' covers every case.
    ''' </summary>
    Friend Shared ReadOnly Property HelpBase(ByVal veintVersion As genuVersion) As String
        Get
            Dim lstrHelpBase As String

            Select Case veintVersion
                Case genuVersion.V1 : UnexpectedCase("") : Return ""
                ' V2 and V3 share the older two-letter language folder.
                Case genuVersion.V2, genuVersion.V3
                    Select Case gAccess.Publisher
                        Case genuPublisher.LKG
                            lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/v~1/help/de/", _
                                                           DataStr(veintVersion))
                        Case genuPublisher.BrVR, genuPublisher.VR
                            lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/help/de/", _
                                                           DataStr(veintVersion))
                        Case Else
                            UnexpectedCase("")
                            lstrHelpBase = ""
                    End Select
                ' V4 already uses the three-letter language folder but ignores the product group,
                ' so InMind at V4 still gets the v-prefixed folder.
                Case genuVersion.V4
                    Select Case gAccess.Publisher
                        Case genuPublisher.LKG
                            lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/v~1/help/deu/", _
                                                           DataStr(veintVersion))
                        Case genuPublisher.BrVR, genuPublisher.VR
                            lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/help/deu/", _
                                                           DataStr(veintVersion))
                        Case Else
                            UnexpectedCase("")
                            lstrHelpBase = ""
                    End Select
                ' From V5 onward the LKG branch also looks at gAccess.ProductGroup.
                Case Else
                    Select Case gAccess.Publisher
                        Case genuPublisher.LKG
                            Select Case gAccess.ProductGroup
                                Case clsUserInterface.menuProductGroup.InMind
                                    lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/i~1/help/deu/", _
                                                                   DataStr(veintVersion))
                                Case Else
                                    lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/v~1/help/deu/", _
                                                                   DataStr(veintVersion))
                            End Select
                        Case genuPublisher.BrVR, genuPublisher.VR
                            lstrHelpBase = modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/help/deu/", _
                                                           DataStr(veintVersion))
                        Case Else
                            UnexpectedCase("")
                            lstrHelpBase = ""
                    End Select
            End Select

            ' Makes sure the returned base ends in a slash. Every literal above already ends with
            ' one, so the append matters only if a template is changed to drop it.
            If StrEndsWith(lstrHelpBase, "/", True) Then
                Return lstrHelpBase
            Else
                Return lstrHelpBase & "/"
            End If
        End Get
    End Property
#End Region

#Region " Submitstat "

    ''' <summary>
    ''' Address that statistics are submitted to. It is built from the publisher folder (main site
    ''' or theologie), then the version folder, then the name from SubmitStatFile. For example, LKG
    ''' with V4 gives the main site, the v-folder of V4, then submitstat plus the V4 suffix.
    ''' </summary>
    Friend Shared ReadOnly Property SubmitStat(ByVal veintVersion As genuVersion) As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Return modCommonVar.Tx("http://www.learnwords.example/v~1/~2", _
                                           DataStr(veintVersion), SubmitStatFile(veintVersion))
                Case genuPublisher.BrVR, genuPublisher.VR
                    Return modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/~2", _
                                           DataStr(veintVersion), SubmitStatFile(veintVersion))
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The statistics file name exists only from V3 on. V1 and V2 go to UnexpectedCase.
    ''' </summary>
    Friend Shared ReadOnly Property SubmitStatFile(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case Else : Return "submitstat" & gstrSUFFIX_DT(veintVersion)
            End Select
        End Get
    End Property
#End Region

#Region " Update "

    ''' <summary>
    ''' Which kind of update index the current product reads. gAccess.UpdateIndexFile holds one of
    ''' these values, and UpdateIndex maps it to the matching file name property. None (-1) means
    ''' the product has no index at all.
    ''' </summary>
    Friend Enum menuUpdateIndexFile
        None = -1
        Full = 0
        Demo = 1
        Test = 2
        VerbTables = 3
    End Enum

    ''' <summary>
    ''' Works in two steps: first the file name is chosen from gAccess.UpdateIndexFile, then the
    ''' publisher decides the folder it sits in. For example, Full with LKG and V3 gives the main
    ''' site, the v-folder of V3, then updateinfo.dat.
    ''' </summary>
    Friend Shared ReadOnly Property UpdateIndex(ByVal veintVersion As genuVersion) As String
        Get
            Dim lstrUpdateFileName As String

            Select Case gAccess.UpdateIndexFile
                Case menuUpdateIndexFile.Full
                    lstrUpdateFileName = UpdateIndexFileFull(veintVersion)

                Case menuUpdateIndexFile.Demo
                    lstrUpdateFileName = UpdateIndexFileDemo(veintVersion)

                Case menuUpdateIndexFile.Test
                    ' Test products have one index per trial length, so gAccess.DaysValid is
                    ' passed through to pick the file.
                    lstrUpdateFileName = UpdateIndexFileTest(veintVersion, gAccess.DaysValid)

                Case menuUpdateIndexFile.VerbTables
                    lstrUpdateFileName = UpdateIndexFileVerbTables(veintVersion)

                ' None returns an empty string straight away, before the publisher is examined.
                ' This is a normal result and does not go through UnexpectedCase.
                Case menuUpdateIndexFile.None
                    '04/2007: No update index exists (which is Ok)
                    Return ""
                Case Else : UnexpectedCase("") : Return ""
            End Select

            ' Only reached with a file name already in lstrUpdateFileName. Every case above either
            ' assigns it or returns.
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Return modCommonVar.Tx("http://www.learnwords.example/v~1/~2", _
                                           DataStr(veintVersion), lstrUpdateFileName)
                Case genuPublisher.BrVR, genuPublisher.VR
                    Return modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/~2", _
                                           DataStr(veintVersion), lstrUpdateFileName)
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Name of the full version's update index. V3 keeps the plain .dat name, and later versions
    ''' use the suffix from gstrSUFFIX_DT.
    ''' </summary>
    Friend Shared ReadOnly Property UpdateIndexFileFull(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3 : Return "updateinfo.dat"
                Case Else : Return "updateinfo" & gstrSUFFIX_DT(veintVersion)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same version scheme as UpdateIndexFileFull, with -demo inserted into the name.
    ''' </summary>
    Friend Shared ReadOnly Property UpdateIndexFileDemo(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3 : Return "updateinfo-demo.dat"
                Case Else : Return "updateinfo-demo" & gstrSUFFIX_DT(veintVersion)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Name of the test version's update index. V3 with 30 days gives updateinfo-test.dat. V3 with
    ''' 14 days gives updateinfo-test-, then the DataStr of 14, then .dat. V4 with 30 days still
    ''' includes the day count plus the V4 suffix, because the 30-day special case applies only to
    ''' V3.
    ''' </summary>
    Friend Shared ReadOnly Property UpdateIndexFileTest(ByVal veintVersion As genuVersion, _
                                                      ByVal vintTestVersionDays As Integer) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3
                    '08/2013: Pay attention to old naming scheme if TestVersion=30
                    Select Case vintTestVersionDays
                        Case 30 : Return "updateinfo-test.dat"
                        Case Else : Return modCommonVar.Tx("updateinfo-test-~1.dat", _
                                                           DataStr(vintTestVersionDays))
                    End Select
                ' The day count goes into the ~1 marker, and the version suffix is appended
                ' afterwards, outside the template.
                Case Else : Return modCommonVar.Tx("updateinfo-test-~1", _
                                                   DataStr(vintTestVersionDays)) & gstrSUFFIX_DT(veintVersion)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' The verb table update index exists only from V4 on. V1 to V3 go to UnexpectedCase.
    ''' </summary>
    Friend Shared ReadOnly Property UpdateIndexFileVerbTables(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3 : UnexpectedCase("") : Return ""
                Case Else : Return "updateinfo-konjugationstrainer" & gstrSUFFIX_DT(veintVersion)
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Address of the network licence deny list, which exists from V3 on. It is built from the
    ''' publisher folder, the version folder and update/netlicence/deny, then the version suffix
    ''' from gstrSUFFIX_DT.
    ''' </summary>
    Friend Shared ReadOnly Property DenyList(ByVal veintVersion As genuVersion) As String
        Get
            ' The version is checked before the publisher, so V1 or V2 returns empty even for a
            ' known publisher.
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""

                Case Else
                    Select Case gAccess.Publisher
                        Case genuPublisher.LKG
                            Return modCommonVar.Tx("http://www.learnwords.example/v~1/update/netlicence/deny", DataStr(veintVersion)) & _
                                   gstrSUFFIX_DT(veintVersion)

                        Case genuPublisher.BrVR, genuPublisher.VR
                            Return modCommonVar.Tx("http://www.learnwords.example/theologie/v~1/update/netlicence/deny", DataStr(veintVersion)) & _
                                   gstrSUFFIX_DT(veintVersion)

                        Case Else : UnexpectedCase("") : Return ""
                    End Select
            End Select
        End Get
    End Property

#End Region

#Region " Partner "
    ''' <summary>
    ''' Partner link that exists for V3 only. Every other version, earlier or later, goes to
    ''' UnexpectedCase with an empty result.
    ''' </summary>
    Friend Shared ReadOnly Property CoBiFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            '1. CoBi 6.0
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3 : Return "http://www.publisher-a.example/computerbild"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Partner download link. V3 has one fixed tracking link. V4 chooses by gAccess.TestProduct and
    ''' fills the ~1 marker with a language-specific path part. Versions after V4 are unexpected.
    ''' </summary>
    Friend Shared ReadOnly Property SoftwareLoadFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3 : Return "http://v.tracking.example/C3575/P11914/12839/A39265/6151"

                Case genuVersion.V4
                    Select Case gAccess.TestProduct
                        Case clsLimits.menuProduct.Softwareload_En
                            Return modCommonVar.Tx("http://download.softwarestore.example/Publisher-Vokabeltrainer-~1/84541/307/95679/5", _
                                                   "Englisch-4/58140")
                        Case clsLimits.menuProduct.Softwareload_Fr
                            Return modCommonVar.Tx("http://download.softwarestore.example/Publisher-Vokabeltrainer-~1/84541/307/95679/5", _
                                                   "Franzoesisch-4/58159")
                        Case clsLimits.menuProduct.Softwareload_It
                            Return modCommonVar.Tx("http://download.softwarestore.example/Publisher-Vokabeltrainer-~1/84541/307/95679/5", _
                                                   "Italienisch/58138")
                        Case clsLimits.menuProduct.Softwareload_Sp
                            Return modCommonVar.Tx("http://download.softwarestore.example/Publisher-Vokabeltrainer-~1/84541/307/95679/5", _
                                                   "Spanisch/58139")
                        ' A V4 test product outside the four listed still calls UnexpectedCase,
                        ' but then returns PublisherOrder for the version rather than an empty
                        ' string.
                        Case Else : UnexpectedCase("")
                            Return clsURL.PublisherOrder(veintVersion)
                    End Select
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Content link for the same partner: a tracking link for V3, a shop page for V4, and an empty
    ''' result for every other version.
    ''' </summary>
    Friend Shared ReadOnly Property SoftwareLoadWellerel(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3 : Return "http://v.tracking.example/C3575/P11914/12839/A39274/6151"
                Case genuVersion.V4
                    Return "http://www.softwarestore.example/publisher#/84541/307/95679/5"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Partner order link defined for V3 only. The test product chooses the id that goes into the
    ''' ~1 marker. An unlisted product returns PublisherOrder after UnexpectedCase.
    ''' </summary>
    Friend Shared ReadOnly Property COMFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3
                    '08/2009: New link
                    '07/2011: New link
                    Select Case gAccess.TestProduct
                        Case clsLimits.menuProduct.COM_En
                            Return modCommonVar.Tx("http://www.appstore.example/publisher_com/product.php?pf=windows&prod_id=~1", _
                                                   "30037")
                        Case clsLimits.menuProduct.COM_Fr
                            Return modCommonVar.Tx("http://www.appstore.example/publisher_com/product.php?pf=windows&prod_id=~1", _
                                                   "30209")
                        Case clsLimits.menuProduct.COM_It
                            Return modCommonVar.Tx("http://www.appstore.example/publisher_com/product.php?pf=windows&prod_id=~1", _
                                                   "30210")
                        Case clsLimits.menuProduct.COM_Sp
                            Return modCommonVar.Tx("http://www.appstore.example/publisher_com/product.php?pf=windows&prod_id=~1", _
                                                   "30251")
                        Case clsLimits.menuProduct.COM_Bu
                            Return modCommonVar.Tx("http://www.appstore.example/publisher_com/product.php?pf=windows&prod_id=~1", _
                                                   "30040")
                        Case Else : UnexpectedCase("") : Return clsURL.PublisherOrder(veintVersion)
                    End Select
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' V3 only, with a single listed test product. Any other product falls back to PublisherOrder.
    ''' </summary>
    Friend Shared ReadOnly Property FAZFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3
                    Select Case gAccess.TestProduct
                        Case clsLimits.menuProduct.FAZ_Bu
                            Return modCommonVar.Tx("http://campus.publisher-a.example/~1", _
                                                   "30040")
                        Case Else : UnexpectedCase("") : Return clsURL.PublisherOrder(veintVersion)
                    End Select
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' V3 and V4 use different templates on the same host. V3 lists two test products with a short
    ''' path, and V4 lists five with a product.php query. In both versions an unlisted test product
    ''' falls back to PublisherOrder.
    ''' </summary>
    Friend Shared ReadOnly Property PCWeltFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3
                    Select Case gAccess.TestProduct
                        Case clsLimits.menuProduct.PCWelt_It
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/~1", _
                                                   "30210")
                        Case clsLimits.menuProduct.PCWelt_Sp
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/~1", _
                                                   "30251")
                        Case Else : UnexpectedCase("") : Return clsURL.PublisherOrder(veintVersion)
                    End Select

                Case genuVersion.V4
                    Select Case gAccess.TestProduct
                        Case clsLimits.menuProduct.PCWelt_En
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/product.php?pf=windows&prod_id=~1", _
                                                   "30037")
                        Case clsLimits.menuProduct.PCWelt_Fr
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/product.php?pf=windows&prod_id=~1", _
                                                   "30209")
                        Case clsLimits.menuProduct.PCWelt_It
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/product.php?pf=windows&prod_id=~1", _
                                                   "30210")
                        Case clsLimits.menuProduct.PCWelt_Sp
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/product.php?pf=windows&prod_id=~1", _
                                                   "30251")
                        Case clsLimits.menuProduct.PCWelt_Bu
                            Return modCommonVar.Tx("http://magazine.publisher-a.example/product.php?pf=windows&prod_id=~1", _
                                                   "30040")
                        Case Else : UnexpectedCase("") : Return clsURL.PublisherOrder(veintVersion)
                    End Select

                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Content link for the same partner, identical for V3 and V4.
    ''' </summary>
    Friend Shared ReadOnly Property PCWeltWellerel(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2 : UnexpectedCase("") : Return ""
                Case genuVersion.V3, genuVersion.V4 : Return "http://magazine.publisher-a.example"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Available for V4 only. The template has two markers, filled with an id and a page name; for
    ''' example, Babla_En gives the dictionary host, the id, then the page name with .html.
    ''' </summary>
    Friend Shared ReadOnly Property BablaFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3 : UnexpectedCase("") : Return ""
                Case genuVersion.V4
                    Select Case gAccess.TestProduct
                        Case clsLimits.menuProduct.Babla_En
                            Return modCommonVar.Tx("http://dictionary.publisher-a.example/~1/~2.html", "30037", "Publisher_Vokabeltrainer_Englisch")
                        Case clsLimits.menuProduct.Babla_Bu
                            Return modCommonVar.Tx("http://dictionary.publisher-a.example/~1/~2.html", "30040", "Publisher_Wortschatztrainer_Business_Englisch")
                        Case Else
                            UnexpectedCase("") : Return clsURL.PublisherOrder(veintVersion)
                    End Select

                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Partner home link, V4 only.
    ''' </summary>
    Friend Shared ReadOnly Property BablaWellerel(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3 : UnexpectedCase("") : Return ""
                Case genuVersion.V4 : Return "http://dictionary.publisher-a.example"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Distributor contact page, returned for V5 alone. Unlike the partner links that follow, any
    ''' version after V5 is also treated as unexpected.
    ''' </summary>
    Friend Shared ReadOnly Property LogischFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case genuVersion.V5 : Return "http://www.publisher-a.example/kontakt/internationale_vertriebsadressen_287.html"
                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Order link for V5 and every later version, which Case Else accepts. Earlier versions return
    ''' empty.
    ''' </summary>
    Friend Shared ReadOnly Property SoldeZoFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.soldezo.example/vokabeltrainer/bestellung"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Content link matching SoldeZoFullVersion, with the same version range.
    ''' </summary>
    Friend Shared ReadOnly Property SoldeZoWellerel(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.soldezo.example/vokabeltrainer/inhalte"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same version rule as SoldeZoFullVersion: empty before V5, then a fixed order page.
    ''' </summary>
    Friend Shared ReadOnly Property LanveNexFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.lanvenex.example/vokabeltrainer/bestellung"
            End Select
        End Get
    End Property

    Friend Shared ReadOnly Property DALMEBEXFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.dalmebex.example/vokabeltrainer/bestellung"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' This partner's order page and content page both follow the V5-and-later rule.
    ''' </summary>
    Friend Shared ReadOnly Property BriteTroFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.britetro.example/vokabeltrainer/bestellung"
            End Select
        End Get
    End Property

    Friend Shared ReadOnly Property BriteTroWellerel(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.britetro.example/vokabeltrainer/inhalte"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Same V5-and-later rule, paired with WelretraWellerel for the content page.
    ''' </summary>
    Friend Shared ReadOnly Property WelretraFullVersion(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.welretra.example/vokabeltrainer/bestellung"
            End Select
        End Get
    End Property

    Friend Shared ReadOnly Property WelretraWellerel(ByVal veintVersion As genuVersion) As String
        Get
            Select Case veintVersion
                Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4 : UnexpectedCase("") : Return ""
                Case Else : Return "http://www.welretra.example/vokabeltrainer/inhalte"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Support address chosen by publisher. BrVR switches address between V4 and V5, while VR
    ''' always uses the later address. An unknown publisher still gets the general address after
    ''' UnexpectedCase rather than an empty string.
    ''' </summary>
    Friend Shared ReadOnly Property SupportEMail(ByVal veintVersion As genuVersion) As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG : Return "hotline@publisher-a.example"
                    'KISS :: VERY GROSS HACK It would be better to use separate accounts InMind/InMindPro/VR
                Case genuPublisher.BrVR
                    Select Case veintVersion
                        Case genuVersion.V1, genuVersion.V2, genuVersion.V3, genuVersion.V4
                            Return "vokabeltrainer@publisher-b.example"
                        Case Else
                            Return "vokabeltrainer@publisher-c.example"
                    End Select
                Case genuPublisher.VR : Return "vokabeltrainer@publisher-c.example"
                Case Else : UnexpectedCase("") : Return "info@learnwords.example"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Prefix that OrderEMail adds when a clickable mail link is requested.
    ''' </summary>
    Private Shared ReadOnly Property Mailto() As String
        Get
            Return "mailto:"
        End Get
    End Property

    ''' <summary>
    ''' Order address, optionally preceded by mailto:. Only the LKG LogischUSATest10Days type has an
    ''' address. For that type, True gives mailto: followed by the orders address and False gives
    ''' the bare address. Every other case returns empty after UnexpectedCase.
    ''' </summary>
    Friend Shared ReadOnly Property OrderEMail(ByVal vblnIncludeMailto As Boolean) As String
        Get
            Dim lstrMailto As String

            ' IIfStr takes the Mailto prefix when the flag is set and an empty string otherwise,
            ' so the prefix is settled before the publisher switch.
            lstrMailto = modCommonVar.IIfStr(vblnIncludeMailto, Mailto, "")

            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Select Case gAccess.Type
                        Case clsAccess.menuType.LogischUSATest10Days
                            Return lstrMailto & "orders@publisher-a-education.example"

                        Case Else : UnexpectedCase("") : Return ""
                    End Select

                Case Else
                    UnexpectedCase("")
                    Return ""
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Like OrderEMail, a phone number exists only for the LKG LogischUSATest10Days type. Every
    ''' other type or publisher returns empty after UnexpectedCase.
    ''' </summary>
    Friend Shared ReadOnly Property OrderTel() As String
        Get
            '07/2009: USA but not order options
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Select Case gAccess.Type
                        Case clsAccess.menuType.LogischUSATest10Days
                            Return "1-800-555-0100"
                        Case Else : UnexpectedCase("") : Return ""
                    End Select

                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Fax counterpart of OrderTel, supporting the same single type.
    ''' </summary>
    Friend Shared ReadOnly Property OrderFax() As String
        Get
            Select Case gAccess.Publisher
                Case genuPublisher.LKG
                    Select Case gAccess.Type
                        Case clsAccess.menuType.LogischUSATest10Days
                            Return "1-708-555-0199"
                        Case Else : UnexpectedCase("") : Return ""
                    End Select

                Case Else : UnexpectedCase("") : Return ""
            End Select
        End Get
    End Property

    Friend Shared ReadOnly Property TestResultEMail() As String
        Get
            Return "testbericht@learnwords.example"
        End Get
    End Property

    ''' <summary>
    ''' Web page that describes updates. The VerbTables and SchoolGrammars types share the
    ''' konjugationstrainer update page. Otherwise InMind products use the i-prefixed folder and all
    ''' others the v-prefixed one. The type test comes first, so it overrides the product group.
    ''' </summary>
    Friend Shared ReadOnly Property UpdatePage(ByVal veintVersion As genuVersion) As String
        Get
            If gAccess.Type = clsAccess.menuType.VerbTables Or gAccess.Type = clsAccess.menuType.SchoolGrammars Then
                Return modCommonVar.Tx("http://www.learnwords.example/v~1/update-konjugationstrainer.htm", _
                                       DataStr(veintVersion))
            Else
                Select Case gAccess.ProductGroup
                    Case clsUserInterface.menuProductGroup.InMind
                        Return modCommonVar.Tx("http://www.learnwords.example/i~1/update.htm", _
                                               DataStr(veintVersion))
                    Case Else
                        Return modCommonVar.Tx("http://www.learnwords.example/v~1/update.htm", _
                                               DataStr(veintVersion))
                End Select
            End If
        End Get
    End Property
#End Region

#Region " Credits "

    ''' <summary>
    ''' The credit links in this region are fixed strings and depend neither on gAccess nor on the
    ''' version.
    ''' </summary>
    Friend Shared ReadOnly Property MidiSource() As String
        Get
            Return "http://www.artmusic.de"
        End Get
    End Property

    ''' <summary>
    ''' URL of the wiki reference file: the version folder followed by the name from WikiRefsFile.
    ''' Both parts use the same version, which defaults to V5.
    ''' </summary>
    Friend Shared ReadOnly Property WikiRefs(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Get
            Return modCommonVar.Tx("http://www.learnwords.example/v~1/", DataStr(veintVersion)) & WikiRefsFile(veintVersion)
        End Get
    End Property

    ''' <summary>
    ''' File name only: wikirefs followed by the suffix gstrSUFFIX_DT gives for the version.
    ''' </summary>
    Friend Shared ReadOnly Property WikiRefsFile(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Get
            Return "wikirefs" & gstrSUFFIX_DT(veintVersion)
        End Get
    End Property

    Friend Shared ReadOnly Property LAMEMain() As String
        Get
            Return "http://www.mp3dev.org"
        End Get
    End Property

    Friend Shared ReadOnly Property Mpg123Main() As String
        Get
            Return "http://www.mpg123.de"
        End Get
    End Property

    Friend Shared Function NoHttp(ByVal vstrURL As String) As String
        Return modCommonFile.NoPrefix(vstrURL, "http://", False)
    End Function

    Friend Shared Function WithHttp(ByVal vstrURL As String) As String
        'Function is used to add clickability to text links provided within the program
        'This is mostly used in intensive update process
        If StrBeginsWith(vstrURL, "http://", False) Then
            Return vstrURL
        ElseIf StrBeginsWith(vstrURL, "https://", False) Then
            Return vstrURL
        Else
            Return "http://" & vstrURL
        End If
    End Function

    Friend Shared ReadOnly Property MediaWikiURL() As String
        Get
            Return "http://www.mediawiki.org"
        End Get
    End Property
#End Region

#Region " Redirect Pages "

    ''' <summary>
    ''' Redirect page inside the version's redirect folder. The base name is passed through
    ''' WithSuffix with .htm. For example, a base of wellerel_download-shop_content with V5 gives
    ''' the v-folder of V5, then redirect/, then WithSuffix's result for that name.
    ''' </summary>
    Friend Shared Function RedirectPage(ByVal vstrPageBase As String, Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return modCommonVar.Tx("http://www.learnwords.example/v~1/redirect/", DataStr(veintVersion)) & _
               modCommonFile.WithSuffix(vstrPageBase, ".htm")
    End Function

#Region " Premium Download Interface "

    ''' <summary>
    ''' Premium download shop redirect. The page base comes from
    ''' RedirectPageBase_PremiumDownloadDefault, and the caller's veintVersion decides only the
    ''' folder, through RedirectPage.
    ''' </summary>
    Friend Shared Function RedirectPage_PremiumDownloadDefault(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return clsURL.RedirectPage(clsURL.RedirectPageBase_PremiumDownloadDefault(genuVersion.V5), veintVersion)
    End Function

    ''' <summary>
    ''' Fixed page base with no folder and no .htm, in the form RedirectPage expects as its first
    ''' argument.
    ''' </summary>
    Friend Shared Function RedirectPageBase_PremiumDownloadDefault(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return "wellerel_download-shop_content"
    End Function
#End Region

#Region " Dictionary Download Interface "

    ''' <summary>
    ''' Same construction as the premium redirect, but for the dictionary shop page.
    ''' </summary>
    Friend Shared Function RedirectPage_DictDownloadDefault(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return clsURL.RedirectPage(clsURL.RedirectPageBase_DictDownloadDefault(genuVersion.V5), veintVersion)
    End Function

    ''' <summary>
    ''' Fixed page base for the dictionary shop, passed to RedirectPage by
    ''' RedirectPage_DictDownloadDefault.
    ''' </summary>
    Friend Shared Function RedirectPageBase_DictDownloadDefault(Optional ByVal veintVersion As genuVersion = genuVersion.V5) As String
        Return "wellerel_download-shop_dictionaries"
    End Function
#End Region

#End Region

    ''' <summary>
    ''' Opens a web address, file, folder or mailto link with the system's default handler.
    ''' </summary>
    Friend Shared Sub Show(ByVal vstrURL As String)
        ' Mono's shell execute opens no URL, folder, document or mailto outside Windows: xdg-open gets it directly.
        If clsMonoProblem.IsRunningInMono AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then
            ' The address is wrapped in double quotes so that xdg-open receives it as one argument
            ' even when it contains spaces.
            System.Diagnostics.Process.Start("xdg-open", """" & vstrURL & """")
        Else
            ' On Windows, and on Mono away from Unix, Process.Start is given the bare string and
            ' the shell chooses the handler from its scheme or file type.
            System.Diagnostics.Process.Start(vstrURL)
        End If
    End Sub

End Class
