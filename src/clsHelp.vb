''' <summary>
''' One instance tracks the help topic of the screen last passed to SetTopic. From that topic it
''' derives the help page (Site) and the hint text (Hint), and it keeps each user's automatic-hint
''' and showing counters in the per-user strings of clsWinOpt.
''' </summary>
Friend Class clsHelp

    ''' <summary>
    ''' Starts as Unknown. Until the first successful SetTopic, ShowCurTopic opens the Main page and
    ''' ShowHint finds no hint.
    ''' </summary>
    Private meintCurTopic As menuTopic = menuTopic.Unknown
    ''' <summary>
    ''' Fixed at construction. It decides whether help is local, which help file is used, and
    ''' whether the introduction-only page table applies.
    ''' </summary>
    Private meintVersion As genuVersion               'Version, für die die Hilfe angezeigt wird

    ''' <summary>
    ''' Friend constant with the value 169. That is the same number as MediaOpt, the largest value
    ''' in menuTopic, and so the greatest length either per-user counter string can reach.
    ''' </summary>
    Friend Const mintM_HELP As Integer = 169

    ''' <summary>
    ''' The version passed here is kept for the whole lifetime of the instance. Every later choice
    ''' is made from it: local or online help, the help file path, and the introduction-only or the
    ''' full page table in Site. A second version therefore needs a second instance. The current
    ''' topic stays Unknown until SetTopic or ShowHintForFirstLogin stores one.
    ''' </summary>
    Friend Sub New(ByVal veintVersion As genuVersion)
        meintVersion = veintVersion
    End Sub

    ''' <summary>Liefert die Hilfe-Seite, die zum Hilfe-Thema angezeigt werden soll</summary>
    ''' <param name="veintTopic">Hilfe-Thema</param>
    Private Function Site(ByVal veintTopic As menuTopic) As String
        ' There are two separate tables. The introduction-only help has few pages, so most topics
        ' share an overview page. The full help has roughly one page per topic. A topic added to
        ' menuTopic belongs in both tables. Otherwise it reaches Case Else, which reports it and
        ' returns "".
        If gInstallInfo.HelpIsIntroductionOnly(meintVersion) Then
            'Reduzierte Einführung
            Select Case veintTopic
                ' In the introduction-only table, index.htm is the catch-all page. Main and every
                ' topic up to the Hint case below open it, including Convert and all five
                ' ConvertVT topics. Example: with this help, F1 on frmConvertVT3 has index.htm
                ' registered as its keyword, while the full table gives ConvertVT3.htm.
                Case menuTopic.Main
                    Site = "index.htm"
                Case menuTopic.Convert                              'Datenübertragung: Start
                    Site = "index.htm"
                Case menuTopic.ConvertVT1, menuTopic.ConvertVT2, menuTopic.ConvertVT3, menuTopic.ConvertVT4, menuTopic.ConvertVT5 'Datenübertragung: Import
                    Site = "index.htm"
                ' Text import and export, media compilation and the old text-file topic all share
                ' the start page here. In the full table each of them has a page of its own, such
                ' as TextImport.htm.
                Case menuTopic.CompileMedia, menuTopic.CompileMediaInfo _
                                    , menuTopic.TextFile_OLD, menuTopic.TextExport, menuTopic.TextImport  'Export in Textdatei
                    Site = "index.htm"
                Case menuTopic.Export, menuTopic.ExportInfo, menuTopic.ExportSwap 'Dateifunktionen
                    Site = "index.htm"
                ' Sort, SaveAs, Adopt, Colors, VFileCopy and Extract share index.htm here. In the
                ' full table VFileCopy and Extract have an empty page name, so SetTopic registers
                ' an empty keyword for them there, while here it registers index.htm.
                Case menuTopic.Sort _
                                    , menuTopic.SaveAs, menuTopic.Adopt, menuTopic.Colors, menuTopic.VFileCopy, menuTopic.Extract  'Dateifunktionen
                    Site = "index.htm"

                ' The account, statistics, licence, software information, credits, folder and
                ' glossary topics have no page of their own in this table. ShowGlossary therefore
                ' opens index.htm when only the introduction is installed, and Glossary.htm with
                ' the full help.
                Case menuTopic.SubmitStat, menuTopic.InfoUser, menuTopic.HallOfFame, menuTopic.NetLicence, menuTopic.Account _
                                    , menuTopic.InfoSoftware, menuTopic.Credits _
                                    , menuTopic.InfoFolders, menuTopic.Glossary
                    Site = "index.htm"
                Case menuTopic.UpdateCheck, menuTopic.UpdateHistory 'Hilfe
                    Site = "index.htm"
                ' Hint shares HelpOnHelp.htm here, and the full table gives it Hint.htm. Hint is
                ' the topic of frmHint. It is also the value HelpTopic returns when a train type
                ' falls through one of its inner Selects, so in those cases F1 opens the page
                ' about the help itself.
                Case menuTopic.Hint, menuTopic.HelpOnHelp 'Hilfe - Kurzinfo
                    Site = "HelpOnHelp.htm"

                'Grundbedienung
                Case menuTopic.FirstSteps, menuTopic.UserLevel 'Hilfe - Neu
                    Site = "FirstSteps.htm"
                ' The main window, user creation, login, title, directory, unit and V-file
                ' selection all open the training chapter of the introduction. VFileSelect has a
                ' page here but an empty name in the full table, so its F1 keyword depends on
                ' which table applies.
                Case menuTopic.FirstSteps_Training _
                                , menuTopic.Frame, menuTopic.NewUser, menuTopic.NewShortcut _
                                , menuTopic.Login, menuTopic.Title _
                                , menuTopic.Directory, menuTopic.Directory2_OLD _
                                , menuTopic.Unit, menuTopic.VFileSelect  'Kapitel-Auswahl
                    Site = "FirstSteps_Training.htm"
                ' Every training type, game, media display, break, evaluation and learning-system
                ' topic is folded into the training chapter. Systems and Systems_Training are
                ' listed here, while Systems_Tutorial goes to the tutorial chapter in the next
                ' Case. The page therefore follows the type frmSys was opened for.
                Case menuTopic.Type, menuTopic.TypeSettings, menuTopic.Training_Overview_OLD, _
                                    menuTopic.Superlearning, menuTopic.Training, menuTopic.Dictation _
                                , menuTopic.Connect_Overview_OLD, _
                                    menuTopic.View, menuTopic.Connect, menuTopic.MultipleChoice, _
                                menuTopic.Crossword_Overview_OLD, menuTopic.SearchPuzzle, _
                                    menuTopic.SearchPuzzleCreate, menuTopic.Crossword, _
                                    menuTopic.CrosswordCreate, _
                                menuTopic.Memo, menuTopic.MemoImages, _
                                menuTopic.MedNotFound, menuTopic.MedShow, menuTopic.Avi_OLD, _
                                menuTopic.Break, _
                                menuTopic.Evaluate, menuTopic.ContUnit, menuTopic.ExamResult, menuTopic.Speak _
                                , menuTopic.Systems, menuTopic.Systems_Training
                    Site = "FirstSteps_Training.htm"
                ' The tutorial topics, including TutModel and the old calendar topic, open the
                ' tutorial chapter. In the full table TutModel has an empty page name, so with
                ' full help ShowCurTopic sends it to Main instead.
                Case menuTopic.FirstSteps_Tutorial, menuTopic.TutStart, _
                                    menuTopic.Calendar_OLD, _
                                    menuTopic.TutRemark, menuTopic.TutUnit, menuTopic.TutEnd, _
                                    menuTopic.TutUnitSettings, _
                                    menuTopic.TutProgress, menuTopic.Systems_Tutorial, menuTopic.TutModel _
                                    , menuTopic.TutStartSimple
                    Site = "FirstSteps_Tutorial.htm"
                ' All printing and output topics share one chapter here. This includes the two
                ' NOT_USED topics and PrintCardHeader, which has an empty page name in the full
                ' table.
                Case menuTopic.FirstSteps_Printing _
                                , menuTopic.OutputFrame, menuTopic.PrintCard, menuTopic.PrintCardInfo, _
                                menuTopic.PrintList, menuTopic.PrintListInfo, _
                                menuTopic.OutputStyle, menuTopic.PrintPreview, _
                                menuTopic.PrintCross, menuTopic.PrintSearch, _
                                    menuTopic.PrintCrossInfo, _
                                    menuTopic.Printer, _
                                    menuTopic.Output_NOT_USED, _
                                    menuTopic.Template_NOT_USED, _
                                    menuTopic.PrintDoc, _
                                    menuTopic.PrintCardHeader
                    Site = "FirstSteps_Printing.htm"

                ' Smart Audio and Smart Mobile, together with their info and preview screens,
                ' share one chapter page in this table. The full table gives each of the six its
                ' own page.
                Case menuTopic.SmartAudio, menuTopic.SmartAudioSeq, menuTopic.SmartAudioInfo, menuTopic.SmartMobile, menuTopic.SmartMobileInfo, menuTopic.SmartMobilePreview
                    Site = "FirstSteps_SmartAudio.htm"

                ' Filter and its settings have their own chapter here. In the full table they map
                ' to Filter.htm and FilterSettings.htm.
                Case menuTopic.Filter, menuTopic.FilterSettings
                    Site = "FirstSteps_Filter.htm"

                ' FirstSteps_Dictionary and Dictionary are both listed, so both names resolve to
                ' the same dictionary chapter.
                Case menuTopic.FirstSteps_Dictionary _
                                , menuTopic.Dictionary
                    Site = "FirstSteps_Dictionary.htm"

                ' Editing is spread over three Case lines: file settings and styles, the audio
                ' tools, and the table, entry and media editors. All three lead to
                ' FirstSteps_Editing.htm, so a topic can be moved between them without changing
                ' the result.
                Case menuTopic.FirstSteps_Editing, menuTopic.FileSettings_Overview_OLD, menuTopic.FileSettings, _
                                    menuTopic.FileNew, menuTopic.Styles, _
                                    menuTopic.Edit_Overview_OLD
                    Site = "FirstSteps_Editing.htm"
                ' The audio tools have no chapter of their own in this table. In the full table
                ' AudioDatabase has an empty page name, while the other audio topics have pages.
                Case menuTopic.AudioMain, menuTopic.AudioList, menuTopic.AudioPrint, menuTopic.AudioCut, _
                        menuTopic.AudioCutInfo, menuTopic.AudioCutOpt, menuTopic.AudioConvert, menuTopic.AudioConvertOpt, _
                        menuTopic.AudioDatabase
                    Site = "FirstSteps_Editing.htm"
                ' EditTable and Edit_Table are both listed. They are separate topics with separate
                ' numbers, and in the full table they open Edit_Tables.htm and Edit_Table.htm
                ' respectively.
                Case menuTopic.Edit_Table, menuTopic.Edit_Entry, menuTopic.EditSettings, _
                                    menuTopic.EditView, _
                                menuTopic.EditCategories, menuTopic.EditCategory, _
                                menuTopic.Media, menuTopic.Media_Audio, menuTopic.Media_Picture, _
                                menuTopic.Media_Video, menuTopic.Media_Text, menuTopic.Media_Phonetic, menuTopic.FontHelp_OLD, menuTopic.EditTwins _
                                    , menuTopic.Styles_Pic _
                                    , menuTopic.MediaEdit, menuTopic.MediaCompose, menuTopic.MediaSelect _
                                    , menuTopic.EditTable _
                                    , menuTopic.MediaOpt
                    Site = "FirstSteps_Editing.htm"

                ' Options and its six tab topics all open the settings chapter, as does
                ' FirstSteps_Settings itself.
                Case menuTopic.FirstSteps_Settings, menuTopic.Options, menuTopic.Options_Layout, menuTopic.Options_Controls, menuTopic.Options_View _
                    , menuTopic.Options_Functions, menuTopic.Options_Music, menuTopic.Options_Media
                    Site = "FirstSteps_Settings.htm"

                ' Download, the internet topic and all five wiki topics open the download chapter.
                ' HelpTopic chooses between the two wiki reference topics, and between the two
                ' upload topics, from flags on default form instances. In this table that choice
                ' does not change the page.
                Case menuTopic.FirstSteps_Download, menuTopic.Download, menuTopic.Internet, menuTopic.WikiUpload_New, menuTopic.WikiUpload_Refresh, menuTopic.WikiRef_New, menuTopic.WikiRef_Settings, menuTopic.WikiDownload
                    Site = "FirstSteps_Download.htm"

                ' Functions_Main and Functions_All map to the same pages in both tables.
                Case menuTopic.Functions_Main
                    Site = "Functions_Main.htm"
                Case menuTopic.Functions_All
                    Site = "Functions_All.htm"

                ' Unknown is not listed and lands here. ShowCurTopic tests for Unknown before
                ' calling Site for that reason.
                Case Else
                    UnexpectedCase("")
                    ' An empty page name makes ShowCurTopic open Main instead. SetTopic passes it
                    ' on unchanged as the help keyword.
                    Site = ""

            End Select
        Else
            'Vollständige Hilfe
            Select Case veintTopic
                ' In this table each topic has its own Case, and the page name is usually the
                ' member name with .htm added. There are exceptions: UserLevel opens UserMode.htm,
                ' Unit opens StartUnit.htm, MedShow opens MediaDisplay.htm, Evaluate opens
                ' Evaluation.htm and ContUnit opens ContinueUnit.htm. A page name for a new topic
                ' therefore has to be checked against the help files, not derived from the enum.
                Case menuTopic.Main                                 'Hilfethema nach Funktionen
                    Site = "index.htm"
                Case menuTopic.HelpOnHelp                           'Kurzinfo
                    Site = "HelpOnHelp.htm"
                Case menuTopic.FirstSteps                           'Erste Schritte>>Übersicht
                    Site = "FirstSteps.htm"
                Case menuTopic.FirstSteps_Training
                    Site = "FirstSteps_Training.htm"
                Case menuTopic.FirstSteps_Tutorial
                    Site = "FirstSteps_Tutorial.htm"
                Case menuTopic.FirstSteps_Printing
                    Site = "FirstSteps_Printing.htm"
                Case menuTopic.FirstSteps_Dictionary
                    Site = "FirstSteps_Dictionary.htm"
                Case menuTopic.FirstSteps_Editing
                    Site = "FirstSteps_Editing.htm"
                Case menuTopic.FirstSteps_Settings
                    Site = "FirstSteps_Settings.htm"
                Case menuTopic.FirstSteps_Download
                    Site = "FirstSteps_Download.htm"
                Case menuTopic.Functions_Main
                    Site = "Functions_Main.htm"
                Case menuTopic.Functions_All
                    Site = "Functions_All.htm"
                'Grundbedienung
                Case menuTopic.Frame
                    Site = "Frame.htm"
                Case menuTopic.NewUser
                    Site = "NewUser.htm"
                Case menuTopic.UserLevel
                    Site = "UserMode.htm"
                Case menuTopic.NewShortcut
                    Site = "NewShortcut.htm"
                ' Convert has its own page here. ConvertVT4 and ConvertVT5 below are the two
                ' topics frmConvertVT4 can produce, and each has a separate page.
                Case menuTopic.Convert
                    Site = "Convert.htm"
                Case menuTopic.ConvertVT1
                    Site = "ConvertVT1.htm"
                Case menuTopic.ConvertVT2
                    Site = "ConvertVT2.htm"
                Case menuTopic.ConvertVT3
                    Site = "ConvertVT3.htm"
                Case menuTopic.ConvertVT4
                    Site = "ConvertVT4.htm"
                Case menuTopic.ConvertVT5
                    Site = "ConvertVT5.htm"
                Case menuTopic.Login
                    Site = "Login.htm"
                Case menuTopic.Title
                    Site = "Title.htm"
                Case menuTopic.Directory
                    Site = "Directory.htm"
                ' The old second directory topic keeps its page, Directory2.htm. HelpTopic maps
                ' uctTitle only to Directory or Title, depending on the frame's menu step.
                Case menuTopic.Directory2_OLD
                    Site = "Directory2.htm"
                Case menuTopic.VFileSelect
                    ' An empty page name marks a topic without a page of its own. ShowCurTopic
                    ' opens the Main page for it instead.
                    Site = ""
                Case menuTopic.Filter
                    Site = "Filter.htm"
                Case menuTopic.FilterSettings
                    Site = "FilterSettings.htm"
                Case menuTopic.Unit
                    Site = "StartUnit.htm"
                ' HelpTopic returns Training_Overview_OLD, Crossword_Overview_OLD and
                ' Edit_Overview_OLD as fallbacks, for an unlisted train type or an edit tab index
                ' above 1. Those three topics therefore need their pages here.
                Case menuTopic.Training_Overview_OLD
                    Site = "Training_Overview.htm"
                Case menuTopic.Superlearning
                    Site = "Superlearning.htm"
                Case menuTopic.Type
                    Site = "Type.htm"
                Case menuTopic.TypeSettings
                    Site = "TypeSettings.htm"
                Case menuTopic.Training
                    Site = "Training.htm"
                Case menuTopic.Dictation
                    Site = "Dictation.htm"
                Case menuTopic.Connect_Overview_OLD
                    Site = "Connect_Overview.htm"
                Case menuTopic.View
                    Site = "View.htm"
                Case menuTopic.Connect
                    Site = "Connect.htm"
                Case menuTopic.MultipleChoice
                    Site = "MultipleChoice.htm"
                ' Speak has its own page. Its number, 61, sits next to the Smart Audio numbers in
                ' menuTopic, which shows that numbers and chapters are independent.
                Case menuTopic.Speak
                    Site = "Speak.htm"
                Case menuTopic.Crossword_Overview_OLD
                    Site = "Crossword_Overview.htm"
                Case menuTopic.SearchPuzzleCreate
                    Site = "SearchPuzzleCreate.htm"
                Case menuTopic.SearchPuzzle
                    Site = "SearchPuzzle.htm"
                Case menuTopic.CrosswordCreate
                    Site = "CrosswordCreate.htm"
                Case menuTopic.Crossword
                    Site = "Crossword.htm"
                Case menuTopic.Memo
                    Site = "Memo.htm"
                Case menuTopic.MemoImages
                    Site = "MemoImages.htm"
                ' MedNotFound has a page but an empty hint. F1 works on that screen, while its
                ' automatic hint is skipped.
                Case menuTopic.MedNotFound
                    Site = "MedNotFound.htm"
                Case menuTopic.MedShow
                    Site = "MediaDisplay.htm"
                Case menuTopic.Avi_OLD
                    Site = "Video.htm"
                Case menuTopic.Break
                    Site = "Break.htm"
                Case menuTopic.Evaluate
                    Site = "Evaluation.htm"
                Case menuTopic.ContUnit
                    Site = "ContinueUnit.htm"
                Case menuTopic.ExamResult
                    Site = "ExamResult.htm"
                'Tutorium
                Case menuTopic.TutModel
                    Site = ""
                Case menuTopic.TutStartSimple
                    Site = "TutStartSimple.htm"
                Case menuTopic.TutStart
                    Site = "TutStart.htm"
                Case menuTopic.Calendar_OLD
                    Site = "TutCalendar.htm"
                Case menuTopic.TutRemark
                    Site = "TutRemark.htm"
                Case menuTopic.TutUnit
                    Site = "TutUnit.htm"
                Case menuTopic.TutUnitSettings
                    Site = "TutUnitSettings.htm"
                Case menuTopic.TutProgress
                    Site = "TutProgress.htm"
                Case menuTopic.TutEnd
                    Site = "TutEnd.htm"
                'Drucken
                Case menuTopic.OutputFrame
                    Site = "OutputFrame.htm"
                Case menuTopic.PrintCard
                    Site = "PrintCard.htm"
                ' PrintCardHeader has neither a page nor a hint. For frmPrintCardHeader, SetTopic
                ' registers an empty keyword, ShowCurTopic opens Main, and a manual hint request
                ' shows the message that no short information exists.
                Case menuTopic.PrintCardHeader
                    Site = ""
                Case menuTopic.PrintCardInfo
                    Site = "PrintCardInfo.htm"
                Case menuTopic.PrintList
                    Site = "PrintList.htm"
                Case menuTopic.PrintListInfo
                    Site = "PrintListInfo.htm"
                Case menuTopic.PrintCross, menuTopic.PrintCrossInfo
                    Site = "PrintCrossword.htm"
                Case menuTopic.PrintSearch
                    ' Crossword and search-puzzle printing share one page.
                    Site = "PrintCrossword.htm"
                ' PrintDoc has a page of its own but an empty hint, so uctPrintDoc never shows an
                ' automatic hint.
                Case menuTopic.PrintDoc
                    Site = "PrintDoc.htm"
                Case menuTopic.OutputStyle
                    Site = "OutputStyle.htm"
                Case menuTopic.PrintPreview
                    Site = "PrintPreview.htm"
                Case menuTopic.SmartAudio
                    Site = "SmartAudio.htm"
                Case menuTopic.SmartAudioSeq
                    Site = "SmartAudioSeq.htm"
                Case menuTopic.SmartAudioInfo
                    Site = "SmartAudioInfo.htm"
                Case menuTopic.SmartMobile
                    Site = "SmartMobile.htm"
                Case menuTopic.SmartMobileInfo
                    Site = "SmartMobileInfo.htm"
                Case menuTopic.SmartMobilePreview
                    Site = "SmartMobilePreview.htm"
                'Dateifunktionen
                Case menuTopic.TextFile_OLD
                    Site = "TextFile.htm"
                Case menuTopic.TextExport
                    Site = "TextExport.htm"
                Case menuTopic.TextImport
                    Site = "TextImport.htm"
                Case menuTopic.Export
                    Site = "Export.htm"
                Case menuTopic.ExportInfo
                    Site = "ExportInfo.htm"
                Case menuTopic.CompileMedia
                    Site = "CompileMedia.htm"
                Case menuTopic.CompileMediaInfo
                    Site = "CompileMediaInfo.htm"
                Case menuTopic.Download
                    Site = "Download.htm"
                Case menuTopic.Sort
                    Site = "Sort.htm"
                Case menuTopic.SaveAs
                    Site = "SaveAs.htm"
                Case menuTopic.Adopt
                    Site = "Adopt.htm"
                ' VFileCopy, Extract and ExportSwap have empty page names and empty hints in the
                ' full help, so both F1 and the hint fall back for these screens. ShowCurTopic
                ' opens Main, and a manual hint request reports that no short information exists.
                Case menuTopic.VFileCopy
                    Site = ""
                Case menuTopic.Extract
                    Site = ""
                Case menuTopic.ExportSwap
                    Site = ""
                'Bearbeiten
                Case menuTopic.FileSettings_Overview_OLD
                    Site = "FileInfo.htm"
                Case menuTopic.FileSettings
                    Site = "FileSettings.htm"
                Case menuTopic.FileNew
                    Site = "FileNew.htm"
                Case menuTopic.Styles
                    Site = "Styles.htm"
                ' Edit.htm is the page for uctDBEdit whenever the selected tab of frmDBEdit is
                ' neither 0 nor 1.
                Case menuTopic.Edit_Overview_OLD
                    Site = "Edit.htm"
                Case menuTopic.Edit_Table
                    Site = "Edit_Table.htm"
                Case menuTopic.Edit_Entry
                    Site = "Edit_Entry.htm"
                Case menuTopic.EditSettings
                    Site = "EditSettings.htm"
                Case menuTopic.EditView
                    Site = "EditView.htm"
                Case menuTopic.EditCategories
                    Site = "EditCategories.htm"
                Case menuTopic.EditCategory
                    Site = "EditCategory.htm"
                Case menuTopic.EditTwins
                    Site = "EditTwins.htm"
                ' EditTable (number 154, from frmDBTable) opens Edit_Tables.htm. Edit_Table
                ' (number 93, tab 0 of the edit form) opens Edit_Table.htm. The two names differ
                ' only by the underscore.
                Case menuTopic.EditTable
                    Site = "Edit_Tables.htm"
                ' Media has both a page and a hint. frmMedia and frmMediaOpt both resolve to it in
                ' HelpTopic.
                Case menuTopic.Media
                    Site = "Media.htm"
                Case menuTopic.Media_Audio
                    Site = "Media_Audio.htm"
                Case menuTopic.Media_Picture
                    Site = "Media_Picture.htm"
                Case menuTopic.Media_Video
                    Site = "Media_Video.htm"
                Case menuTopic.Media_Text
                    Site = "Media_Text.htm"
                Case menuTopic.Media_Phonetic
                    Site = "Media_Phonetic.htm"
                Case menuTopic.MediaOpt
                    ' MediaOpt shows the same page as Media.
                    Site = "Media.htm"
                Case menuTopic.MediaCompose
                    Site = "MediaCompose.htm"
                Case menuTopic.MediaEdit
                    Site = "MediaEdit.htm"
                Case menuTopic.MediaSelect
                    Site = "MediaSelect.htm"
                Case menuTopic.FontHelp_OLD
                    Site = "FontHelp.htm"
                Case menuTopic.Styles_Pic
                    Site = "Styles_Pic.htm"
                'Einstellungen
                Case menuTopic.Options
                    Site = "Options.htm"
                Case menuTopic.Options_Layout
                    Site = "Options_Layout.htm"
                Case menuTopic.Options_View
                    Site = "Options_View.htm"
                Case menuTopic.Options_Controls
                    Site = "Options_Controls.htm"
                Case menuTopic.Options_Media
                    Site = "Options_Media.htm"
                Case menuTopic.Options_Functions
                    Site = "Options_Functions.htm"
                Case menuTopic.Options_Music
                    Site = "Options_Music.htm"
                ' Systems, Systems_Training and Systems_Tutorial are the three results HelpTopic
                ' can give for frmSys. The choice depends on the learning-system type SetTopic
                ' receives.
                Case menuTopic.Systems
                    Site = "Systems.htm"
                Case menuTopic.Systems_Training
                    Site = "Systems_Training.htm"
                Case menuTopic.Systems_Tutorial
                    Site = "Systems_Tutorial.htm"
                Case menuTopic.Printer
                    Site = "Printer.htm"
                Case menuTopic.Output_NOT_USED
                    Site = "Output.htm"
                Case menuTopic.Template_NOT_USED
                    Site = "Template.htm"
                Case menuTopic.Colors
                    Site = "Colors.htm"
                'Hilfe
                Case menuTopic.InfoUser
                    Site = "Statistics.htm"
                Case menuTopic.SubmitStat
                    Site = "SubmitStats.htm"
                Case menuTopic.HallOfFame
                    Site = "HallOfFame.htm"
                Case menuTopic.Account
                    Site = "UserAccount.htm"
                Case menuTopic.InfoFolders
                    Site = "Info_Folders.htm"
                Case menuTopic.NetLicence
                    Site = "NetworkLicence.htm"
                Case menuTopic.Dictionary
                    Site = "Dictionary.htm"
                Case menuTopic.UpdateCheck
                    Site = "UpdateCheck.htm"
                Case menuTopic.UpdateHistory
                    Site = "UpdateHistory.htm"
                Case menuTopic.Internet
                    Site = "Internet.htm"
                Case menuTopic.WikiUpload_New
                    Site = "WikiUpload_New.htm"
                Case menuTopic.WikiUpload_Refresh
                    Site = "WikiUpload_Refresh.htm"
                Case menuTopic.WikiRef_New
                    Site = "WikiRef_New.htm"
                Case menuTopic.WikiRef_Settings
                    Site = "WikiRef_Settings.htm"
                Case menuTopic.WikiDownload
                    Site = "WikiDownload.htm"
                Case menuTopic.InfoSoftware
                    Site = "InfoSoftware.htm"
                Case menuTopic.Credits
                    Site = "Credits.htm"
                Case menuTopic.Glossary
                    Site = "Glossary.htm"
                'Audio
                Case menuTopic.AudioMain
                    Site = "AudioMain.htm"
                Case menuTopic.AudioList
                    Site = "AudioList.htm"
                Case menuTopic.AudioPrint
                    Site = "AudioPrint.htm"
                Case menuTopic.AudioCut
                    Site = "AudioCut.htm"
                Case menuTopic.AudioCutInfo
                    Site = "AudioCutInfo.htm"
                Case menuTopic.AudioCutOpt
                    Site = "AudioCutOpt.htm"
                Case menuTopic.AudioConvert
                    Site = "AudioConvert.htm"
                Case menuTopic.AudioConvertOpt
                    Site = "AudioConvertOpt.htm"
                Case menuTopic.AudioDatabase
                    Site = ""
                ' Hint, number 0, gets Hint.htm. Because 0 is also the default value of menuTopic,
                ' a form whose train type falls out of HelpTopic without a Return ends up on this
                ' page too.
                Case menuTopic.Hint
                    Site = "Hint.htm"
                ' Unknown is not listed and lands here, like every other topic missing from the
                ' list above.
                Case Else
                    UnexpectedCase("")
                    Site = ""
            End Select
        End If
    End Function

    ''' <summary>Setzt Hilfetext aufgrund gegebener Informationen fest</summary>
    ''' <param name="frm">Form, dessen Help</param>
    ''' <param name="vUser">User oder Nothing, wenn nur ShowHint aufgerufen wird.</param>
    ''' <param name="vWinOpt">Winopt oder Nothing, wenn nur ShowHint aufgerufen wird.</param>
    ''' <param name="vUnitOpt">Unitopt oder Nothing, wenn nicht TrainForm</param>
    ''' <param name="veintConvertVSource">Version, von der konvertiert wird (nur für frmConvertVT4 relevant: ConvertVT4/ConvertVT5)</param>
    ''' <param name="veintSysType">Art des Lernsystems (nur für frmSys relevant)</param>
    Friend Sub SetTopic(ByVal frm As Control, vUser As clsUser, vWinOpt As clsWinOpt,
                        Optional ByVal vUnitOpt As clsUnitOpt = Nothing,
                        Optional ByVal veintConvertVSource As genuVersion = genuVersion.V1,
                        Optional ByVal veintSysType As clsSystems.menuType = clsSystems.menuType.Learn)

        'meintCurTopic festsetzen
        If frm Is Nothing Then Exit Sub
        ' The topic is found from the control's Name alone. Renaming a form or user control
        ' therefore changes its help topic, and a name HelpTopic does not list gives Unknown, so
        ' this method does nothing for it.
        Dim intNewTopic As menuTopic = HelpTopic(frm.Name, vUnitOpt, veintConvertVSource, veintSysType)
        ' MedShow leaves the current topic, the help keyword and the counters exactly as they
        ' were. The media display window does not take the help topic over from the screen it is
        ' shown with.
        Select Case intNewTopic
            Case menuTopic.MedShow 'Help-Stichwort für diese Form wird nicht geändert
                Exit Sub
            ' Unknown also leaves before anything changes, so the previous topic stays current for
            ' F1, ShowCurTopic and ShowHint.
            Case menuTopic.Unknown
                Exit Sub
            Case Else
                ' The new topic must be stored before the help setup and the hint handling below,
                ' because both read meintCurTopic rather than intNewTopic.
                meintCurTopic = intNewTopic
                ' frmHint is told of a change only when a topic is stored. The MedShow and Unknown
                ' exits above leave without telling it.
                frmHint.TopicChanged()
        End Select

        ' With local help, the page name is registered as the help keyword for this one control.
        ' F1 in frm then opens that page of the help file. Online, the full page address becomes
        ' the provider's namespace and no keyword is set.
        If gInstallInfo.HelpIsLocal(meintVersion) Then
            With gfrmFrame.hlpHTML
                Dim blnIsChm As Boolean
                ' HelpNamespace belongs to the whole help provider and not to frm. It is therefore
                ' set again on every call, before the keyword for frm.
                .HelpNamespace = gInstallInfo.HelpPathFile(meintVersion, blnIsChm)
                ' Site is called with the stored topic, so the table chosen by meintVersion
                ' applies. Example: with the full help, frmVFileSelect gets an empty keyword; with
                ' introduction-only help, the same form gets FirstSteps_Training.htm.
                .SetHelpKeyword(frm, Site(meintCurTopic))
                ' HelpNavigator.Topic makes the provider treat the keyword as a page inside the
                ' file named by HelpNamespace.
                .SetHelpNavigator(frm, HelpNavigator.Topic)
            End With
        Else
            With gfrmFrame.hlpHTML
                ' The online address is always built on the V5 base, whatever meintVersion is.
                ' Only the page name changes with the topic.
                .HelpNamespace = clsURL.HelpBase(genuVersion.V5) & Site(meintCurTopic)
                ' No keyword is set here, so online the page reached by F1 comes only from the
                ' namespace address built above. Example: when the full table applies, topic
                ' Filter gives the V5 base address followed by Filter.htm.
                .SetHelpNavigator(frm, HelpNavigator.TableOfContents)
            End With
        End If

        'Funktionsnutzung zählen
        Select Case meintCurTopic
            ' These four topics are neither counted through FuncUseEvent nor given an automatic
            ' hint from here. This also means Login and NewUser, which ShowHint always shows,
            ' never reach ShowHint through this path.
            Case menuTopic.NewUser, _
                    menuTopic.Convert, menuTopic.UpdateCheck, menuTopic.Login
                'starten Verarbeitung, zählen im Konstruktor oder Automatisch angezeigt
            Case Else
                ' With no user, the usage count is skipped but the automatic hint below is still
                ' tried.
                If vUser IsNot Nothing Then
                    'Manuell aus Menü heraus wird angezeigt
                    vUser.FuncUseEvent(CInt(meintCurTopic))
                End If
                ' Passing True makes the block setting and the automatic counters apply. A manual
                ' request from the menu goes through ShowHint with False instead.
                ShowHint(True, vWinOpt)   'Show Autohint
        End Select
    End Sub

    ''' <summary>
    ''' Compares with FirstSteps only, so FirstSteps_Training and the other FirstSteps_ chapter
    ''' topics give False. ShowHintForFirstLogin is the other place besides SetTopic that stores
    ''' FirstSteps.
    ''' </summary>
    Friend Function CurTopicIsFirstSteps() As Boolean
        CurTopicIsFirstSteps = (meintCurTopic = menuTopic.FirstSteps)
    End Function

    ''' <summary>
    ''' Unknown is checked first because Site reports Unknown as an unexpected case. Any topic whose
    ''' page name is empty falls back to the Main page.
    ''' </summary>
    Friend Sub ShowCurTopic()

        If meintCurTopic = menuTopic.Unknown Then
            ShowTopic(menuTopic.Main)
        ElseIf CurTopicIsFirstSteps() Then
            ShowTopic(menuTopic.FirstSteps)
        ElseIf String.IsNullOrEmpty(Site(meintCurTopic)) Then
            ShowTopic(menuTopic.Main)
        Else
            ShowTopic(meintCurTopic)
        End If
    End Sub

    ''' <summary>
    ''' Without local help there is no table of contents to open, so the Main page is shown instead.
    ''' ShowIndex does the same.
    ''' </summary>
    Friend Sub ShowTableOfContents()
        ' Both the local-help test and the file path come from gInstallInfo for the fixed
        ' meintVersion. The current topic plays no part in this method.
        If gInstallInfo.HelpIsLocal(meintVersion) Then
            ' The path is logged before Help.ShowHelp is called, so the log shows the file that
            ' was attempted even if opening it fails.
            LogLine("Help.ShowHelp (TOC): " & gInstallInfo.HelpPathFile(meintVersion, False), False)
            ' Opens the table of contents of the whole file. No page or keyword is involved, so
            ' meintCurTopic has no effect on what is shown.
            Help.ShowHelp(gfrmFrame, gInstallInfo.HelpPathFile(meintVersion, False), _
                        HelpNavigator.TableOfContents)
        Else
            ShowTopic(menuTopic.Main)
        End If
    End Sub

    ''' <summary>
    ''' Works like ShowTableOfContents, but passes HelpNavigator.Index, so the help viewer opens on
    ''' its keyword index. The current topic does not affect the result.
    ''' </summary>
    Friend Sub ShowIndex()
        If gInstallInfo.HelpIsLocal(meintVersion) Then
            ' As in ShowTableOfContents, the file path is logged before the call.
            LogLine("Help.ShowHelp (Index): " & gInstallInfo.HelpPathFile(meintVersion, False), False)
            Help.ShowHelp(gfrmFrame, gInstallInfo.HelpPathFile(meintVersion, False), _
                        HelpNavigator.Index)
        Else
            ShowTopic(menuTopic.Main)
        End If
    End Sub

    ''' <summary>
    ''' Ignores the current topic and leaves meintCurTopic unchanged. With introduction-only help
    ''' the glossary has no page of its own, so this opens index.htm; with the full help it opens
    ''' Glossary.htm.
    ''' </summary>
    Friend Sub ShowGlossary()
        ShowTopic(menuTopic.Glossary)
    End Sub

    ''' <summary>
    ''' The local help file is tried first, so HelpCHMProblem only matters when help is online. In
    ''' that case the page opens in the browser; otherwise Help.ShowHelp gets the online address.
    ''' </summary>
    Private Sub ShowTopic(ByVal veintTopic As menuTopic)
        ' Every branch turns veintTopic into a page name through Site, so Unknown, which Site
        ' reports as unexpected, must not reach this method. The callers in this class pass only
        ' Main, FirstSteps, Glossary, or a current topic that ShowCurTopic has already tested for
        ' Unknown.
        If gInstallInfo.HelpIsLocal(meintVersion) Then
            ' The help file path is passed as the file and the page name as the topic parameter.
            ' The call goes through clsMonoProblem rather than directly to Help.ShowHelp.
            clsMonoProblem.Help_ShowHelp_Topic(gfrmFrame, gInstallInfo.HelpPathFile(meintVersion, False), HelpNavigator.Topic, Site(veintTopic))
        ElseIf clsMonoProblem.HelpCHMProblem() Then
            ' Under mono, Help.ShowHelp does not work with HTML help. Opening in the Browser for a workaround.
            clsURL.Show(clsURL.HelpBase(genuVersion.V5) & Site(veintTopic))
        Else
            ' Uses the same V5 base address as SetTopic.
            Help.ShowHelp(gfrmFrame, clsURL.HelpBase(genuVersion.V5) & Site(veintTopic))
        End If
    End Sub

    ''' <summary>Ermittelt das Hilfe-Thema zu einer Form bzw. einem Steuerelement</summary>
    ''' <param name="vstrFormName">Name der Form bzw. des Steuerelements</param>
    Private Function HelpTopic(ByVal vstrFormName As String, ByVal vUnitOpt As clsUnitOpt,
                               ByVal veintConvertVSource As genuVersion,
                               ByVal veintSysType As clsSystems.menuType) As menuTopic
        ' The name must match a case label exactly. Several forms, and the empty name, return
        ' Unknown on purpose and without a report, so SetTopic ignores them. Any other unlisted
        ' name is reported and also gives Unknown.
        Select Case vstrFormName
            Case ""
                Return menuTopic.Unknown
            ' frmAccount and frmAccountConfirm share Account, so the confirmation window shows the
            ' same page and hint and uses counter position 129.
            Case "frmAccount"
                Return menuTopic.Account
            Case "frmAccountConfirm"
                Return menuTopic.Account
            ' frmAskConvert resolves to Convert, number 17, the same number AskConvertTopic hands
            ' out. Convert is one of the topics SetTopic neither counts nor passes to ShowHint.
            Case "frmAskConvert"
                Return menuTopic.Convert
            ' frmBackgroundWorker returns Unknown without a report, so showing it never replaces
            ' the current help topic.
            Case "frmBackgroundWorker"
                Return menuTopic.Unknown
            ' frmBreak resolves to Break, with its own page and hint, while frmPause further down
            ' returns Unknown silently.
            Case "frmBreak"
                Return menuTopic.Break
            Case "frmColors"
                Return menuTopic.Colors
            ' uctCompileMedia and frmCompileMediaInfo map to two separate topics. Both have pages
            ' in the full table but empty hints, so neither shows an automatic hint.
            Case "uctCompileMedia"
                Return menuTopic.CompileMedia
            Case "frmCompileMediaInfo"
                Return menuTopic.CompileMediaInfo
            Case "uctConnect"
                ' Without vUnitOpt the train type cannot be read. The case is reported, and View
                ' is returned as the fallback.
                If vUnitOpt Is Nothing Then
                    UnexpectedCase("")
                    Return menuTopic.View
                End If
                ' A train type not listed in this Select leaves it without a Return. The function
                ' then ends and returns the default value of menuTopic, which is 0,
                ' menuTopic.Hint.
                Select Case vUnitOpt.meintTrainType
                    ' Example: a unit options object with train type MChoice gives MultipleChoice,
                    ' number 42. Its hint text and counter position 42 are then used by ShowHint.
                    Case genuTT.View
                        Return menuTopic.View
                    Case genuTT.Connect
                        Return menuTopic.Connect
                    Case genuTT.MChoice
                        Return menuTopic.MultipleChoice
                End Select
            Case "frmContUnit"
                Return menuTopic.ContUnit
            ' frmConvertVT1 to frmConvertVT3 each have one fixed topic. Only frmConvertVT4 needs
            ' the source-version argument.
            Case "frmConvertVT1"
                Return menuTopic.ConvertVT1
            Case "frmConvertVT2"
                Return menuTopic.ConvertVT2
            Case "frmConvertVT3"
                Return menuTopic.ConvertVT3
            Case "frmConvertVT4"
                ' frmConvertVT4 serves both source versions, and the caller has to pass V4 or V5.
                ' SetTopic's default for this parameter is V1, which ends here as Unknown with a
                ' report.
                Select Case veintConvertVSource
                    Case genuVersion.V4
                        Return menuTopic.ConvertVT4
                    Case genuVersion.V5
                        Return menuTopic.ConvertVT5
                    Case Else
                        UnexpectedCase("")
                        Return menuTopic.Unknown
                End Select
            Case "frmCredits"
                Return menuTopic.Credits
            Case "uctCrossword"
                ' Without vUnitOpt the case is reported, and Crossword rather than the search
                ' puzzle is returned as the fallback.
                If vUnitOpt Is Nothing Then
                    UnexpectedCase("")
                    Return menuTopic.Crossword
                End If
                ' Every train type other than Search and Cross maps to the old overview topic.
                Select Case vUnitOpt.meintTrainType
                    Case genuTT.Search
                        Return menuTopic.SearchPuzzle
                    Case genuTT.Cross
                        Return menuTopic.Crossword
                    Case Else
                        Return menuTopic.Crossword_Overview_OLD
                End Select
            Case "frmCrosswordCreate"
                ' The creation form follows the same pattern: without vUnitOpt it reports the case
                ' and falls back to CrosswordCreate.
                If vUnitOpt Is Nothing Then
                    UnexpectedCase("")
                    Return menuTopic.CrosswordCreate
                End If
                ' As for uctConnect: a train type other than Search or Cross leaves the Select
                ' without a Return, and the function returns 0, menuTopic.Hint.
                Select Case vUnitOpt.meintTrainType
                    Case genuTT.Search
                        Return menuTopic.SearchPuzzleCreate
                    Case genuTT.Cross
                        Return menuTopic.CrosswordCreate
                End Select
            ' frmDBCat gives EditCategory (singular), and frmDBTables below gives EditCategories
            ' (plural). The form names and topic names cross over, so each pair has to be kept
            ' exactly as written.
            Case "frmDBCat"
                Return menuTopic.EditCategory
            Case "uctDBEdit"
                ' Reads the selected tab of the default instance frmDBEdit, not of the control
                ' passed to SetTopic. Tabs 0 and 1 have their own topics; every other index gives the
                ' old overview topic.
                Select Case frmDBEdit.tabEdit.SelectedIndex
                    ' Example: with tab 1 selected, Edit_Entry (number 94) is stored. Edit_Entry
                    ' is the one topic whose automatic hint can still appear when automatic hints
                    ' are blocked and the user level is low.
                    Case 0
                        Return menuTopic.Edit_Table
                    Case 1
                        Return menuTopic.Edit_Entry
                    Case Else
                        Return menuTopic.Edit_Overview_OLD
                End Select
            Case "frmDBEditOpt"
                Return menuTopic.EditSettings
            ' frmDBTable gives EditTable (number 154), not the tab topic Edit_Table (number 93).
            Case "frmDBTable"
                Return menuTopic.EditTable
            Case "frmDBTables"
                Return menuTopic.EditCategories
            Case "frmDBTwins"
                Return menuTopic.EditTwins
            Case "frmDBView"
                Return menuTopic.EditView
            ' frmDict and frmDictOpt share Dictionary, so the options window shows the same page
            ' and hint and uses the same counter position, 125.
            Case "frmDict"
                Return menuTopic.Dictionary
            Case "frmDictOpt"
                Return menuTopic.Dictionary
            Case "frmEvaluate"
                Return menuTopic.Evaluate
            Case "frmExamResult"
                Return menuTopic.ExamResult
            Case "uctExportDB"
                Return menuTopic.Export
            Case "frmExportDBInfo"
                Return menuTopic.ExportInfo
            Case "uctExportSwap"
                Return menuTopic.ExportSwap
            Case "frmExtract"
                Return menuTopic.Extract
            Case "frmFileInfo"
                ' The mode is read from the default instance frmFileInfo. Creating a new file and
                ' creating a copy share FileNew, and every other mode maps to FileSettings.
                Select Case frmFileInfo.meintMode
                    Case frmFileInfo.menuMode.NewFile, frmFileInfo.menuMode.NewFileCopy
                        Return menuTopic.FileNew
                    Case Else
                        Return menuTopic.FileSettings
                End Select
            Case "uctFilter"
                Return menuTopic.Filter
            Case "frmFilterOpt"
                Return menuTopic.FilterSettings
            Case "frmFrame"
                Return menuTopic.Frame
            ' frmFullVersion and frmGrammarInfo return Unknown without a report, as
            ' frmBackgroundWorker does.
            Case "frmFullVersion"
                Return menuTopic.Unknown
            Case "frmGrammarInfo"
                Return menuTopic.Unknown
            Case "frmHallOfFame"
                Return menuTopic.HallOfFame
            ' frmHint resolves to Hint, number 0. SetTopic stores it and, when a user is given,
            ' counts usage under 0. ShowHint then stops at its test for numbers of 0 or less, so
            ' the hint window never gets an automatic hint for itself.
            Case "frmHint"
                Return menuTopic.Hint
            ' frmImportWeb resolves to Download, so it uses Download's page, hint and counter
            ' position 80.
            Case "frmImportWeb"
                Return menuTopic.Download
            Case "frmInfoFolders"
                Return menuTopic.InfoFolders
            Case "frmInfoUser"
                Return menuTopic.InfoUser
            Case "frmInternet"
                Return menuTopic.Internet
            Case "frmLogin"
                Return menuTopic.Login
            Case "frmMedia"
                Return menuTopic.Media
            ' frmMediaOpt resolves to Media, not to MediaOpt, so it shares Media's page, hint and
            ' counter position 99.
            Case "frmMediaOpt"
                Return menuTopic.Media
            Case "frmMediaCompose"
                Return menuTopic.MediaCompose
            Case "frmMediaEdit"
                Return menuTopic.MediaEdit
            Case "frmMediaSelect"
                Return menuTopic.MediaSelect
            Case "frmMedNotFound"
                Return menuTopic.MedNotFound
            Case "frmMedShow"
                Return menuTopic.MedShow
            Case "uctMemo"
                Return menuTopic.Memo
            Case "frmMemoImages"
                Return menuTopic.MemoImages
            Case "frmNetLicence"
                Return menuTopic.NetLicence
            Case "frmNewShortcut"
                Return menuTopic.NewShortcut
            Case "frmNewUser"
                Return menuTopic.NewUser
            Case "frmOptions"
                ' Every tab of frmOptions maps to the single Options topic.
                Dim intTabIndex As Integer = frmOptions.tabOpt.SelectedIndex
                Return menuTopic.Options
            Case "frmOutput"
                Return menuTopic.Output_NOT_USED
            Case "frmOutputFrame"
                Return menuTopic.OutputFrame
            Case "frmOutSimple"
                Return menuTopic.OutputStyle
            ' frmPause returns Unknown silently, so the help topic of the screen behind it stays
            ' current.
            Case "frmPause"
                Return menuTopic.Unknown
            Case "frmPicStyle"
                Return menuTopic.Styles_Pic
            Case "frmPreview"
                Return menuTopic.PrintPreview
            ' frmPrgInfo resolves to InfoSoftware, whose page is InfoSoftware.htm in the full
            ' table.
            Case "frmPrgInfo"
                Return menuTopic.InfoSoftware
            Case "uctPrintCard"
                Return menuTopic.PrintCard
            Case "frmPrintCardHeader"
                Return menuTopic.PrintCardHeader
            Case "frmPrintCardInfo"
                Return menuTopic.PrintCardInfo
            Case "uctPrintCross"
                ' Without vUnitOpt the case is reported, and crossword printing is assumed.
                If vUnitOpt Is Nothing Then
                    UnexpectedCase("")
                    Return menuTopic.PrintCross
                End If
                ' Any train type other than Cross is treated as a search puzzle for printing.
                Select Case vUnitOpt.meintTrainType
                    Case genuTT.Cross
                        Return menuTopic.PrintCross
                    Case Else
                        Return menuTopic.PrintSearch
                End Select
            Case "frmPrintCrossInfo"
                Return menuTopic.PrintCrossInfo
            Case "uctPrintDoc"
                Return menuTopic.PrintDoc
            Case "frmPrinter"
                Return menuTopic.Printer
            Case "uctPrintList"
                Return menuTopic.PrintList
            Case "frmPrintListInfo"
                Return menuTopic.PrintListInfo
            Case "frmSaveAs"
                Return menuTopic.SaveAs
            Case "frmSaveSettings"
                ' frmSaveSettings shares the OutputFrame topic.
                Return menuTopic.OutputFrame
            Case "uctSmartAudio"
                Return menuTopic.SmartAudio
            Case "frmSmartAudioSeq"
                Return menuTopic.SmartAudioSeq
            Case "frmSmartAudioInfo"
                Return menuTopic.SmartAudioInfo
            Case "uctSmartMobile"
                Return menuTopic.SmartMobile
            Case "frmSmartMobileInfo"
                Return menuTopic.SmartMobileInfo
            Case "frmSmartMobilePreview"
                Return menuTopic.SmartMobilePreview
            Case "frmSort"
                Return menuTopic.Sort
            Case "frmStyle"
                Return menuTopic.Styles
            Case "frmSubmitStat"
                Return menuTopic.SubmitStat
            Case "frmSys"
                ' SetTopic's default for veintSysType is Learn, so frmSys maps to Systems_Training
                ' unless Tut or another type is passed.
                Select Case veintSysType
                    Case clsSystems.menuType.Learn
                        Return menuTopic.Systems_Training
                    Case clsSystems.menuType.Tut
                        Return menuTopic.Systems_Tutorial
                    Case Else
                        Return menuTopic.Systems
                End Select
            Case "frmTemplate"
                Return menuTopic.Template_NOT_USED
            Case "uctTextFile"
                ' This depends on the global flag gNotify.TextFile_mblnImport, which must already
                ' hold the right value when SetTopic runs for uctTextFile.
                If gNotify.TextFile_mblnImport Then
                    Return menuTopic.TextImport
                Else
                    Return menuTopic.TextExport
                End If
            Case "uctTitle"
                ' Menu steps 0 to 2 of the frame count as the directory screen, and every later
                ' step as the title screen.
                Select Case gfrmFrame.mshoMenuStep
                    Case 0, 1, 2
                        Return menuTopic.Directory
                    Case Else
                        Return menuTopic.Title
                End Select
            Case "uctTraining"
                If vUnitOpt Is Nothing Then
                    UnexpectedCase("")
                    Return menuTopic.Training
                End If
                Select Case vUnitOpt.meintTrainType
                    Case genuTT.Super
                        Return menuTopic.Superlearning
                    Case genuTT.Train
                        Return menuTopic.Training
                    Case genuTT.Dictation
                        Return menuTopic.Dictation
                    Case genuTT.Speak
                        Return menuTopic.Speak
                    Case Else
                        Return menuTopic.Training_Overview_OLD
                End Select
            ' Each tutorial form maps to one topic. Of these topics only TutEnd and TutModel have
            ' empty hints, and TutModel also has no page in the full help.
            Case "frmTutEnd"
                Return menuTopic.TutEnd
            Case "frmTutModel"
                Return menuTopic.TutModel
            Case "frmTutProgress"
                Return menuTopic.TutProgress
            Case "frmTutRemark"
                Return menuTopic.TutRemark
            Case "frmTutStart"
                Return menuTopic.TutStart
            Case "frmTutStartSimple"
                Return menuTopic.TutStartSimple
            Case "uctTutUnit"
                Return menuTopic.TutUnit
            ' frmTutUnitOpt resolves to TutUnitSettings, number 67. The form name and the topic
            ' name differ.
            Case "frmTutUnitOpt"
                Return menuTopic.TutUnitSettings
            Case "frmType"
                Return menuTopic.Type
            Case "frmTypeSettings"
                Return menuTopic.TypeSettings
            Case "frmUnit"
                Return menuTopic.Unit
            ' frmUpdateCheck resolves to UpdateCheck, one of the four topics SetTopic does not
            ' count. frmUpdateLoad resolves to UpdateHistory, which is counted normally.
            Case "frmUpdateCheck"
                Return menuTopic.UpdateCheck
            Case "frmUpdateLoad"
                Return menuTopic.UpdateHistory
            ' frmUserLevel resolves to UserLevel. Its hint is empty, so with a user only the usage
            ' count changes.
            Case "frmUserLevel"
                Return menuTopic.UserLevel
            Case "frmVFileCopy"
                Return menuTopic.VFileCopy
            Case "frmVFileSelect"
                Return menuTopic.VFileSelect
            Case "frmWikiDownload"
                Return menuTopic.WikiDownload
            Case "frmWikiRef"
                ' Read from the default instance frmWikiRef, not from the control passed in.
                If frmWikiRef.ForNewWiki Then
                    Return menuTopic.WikiRef_New
                Else
                    Return menuTopic.WikiRef_Settings
                End If
            Case "frmWikiUpload"
                ' Read from the default instance frmWikiUpload. A V-file that already is a wiki
                ' file gets the refresh topic.
                If frmWikiUpload.mblnVFIsWikiFile Then
                    Return menuTopic.WikiUpload_Refresh
                Else
                    Return menuTopic.WikiUpload_New
                End If
            ' Each audio form maps one to one onto an Audio topic. All of these topics have empty
            ' hints, so with a user, entering them only counts usage.
            Case "frmAudioConvert"
                Return menuTopic.AudioConvert
            Case "frmAudioConvertOpt"
                Return menuTopic.AudioConvertOpt
            Case "frmAudioCut"
                Return menuTopic.AudioCut
            Case "frmAudioCutInfo"
                Return menuTopic.AudioCutInfo
            Case "frmAudioCutOpt"
                Return menuTopic.AudioCutOpt
            Case "frmAudioDatabase"
                Return menuTopic.AudioDatabase
            Case "frmAudioList"
                Return menuTopic.AudioList
            Case "frmAudioMain"
                Return menuTopic.AudioMain
            Case "frmAudioPrint"
                Return menuTopic.AudioPrint
            ' These forms return Unknown without a report, so opening them never changes the help
            ' topic.
            Case "frmZAudioList"
                Return menuTopic.Unknown
            Case "frmZWavClicks"
                Return menuTopic.Unknown
            Case "frmZCreateHelp"
                Return menuTopic.Unknown
            Case "frmZEText"
                Return menuTopic.Unknown
            Case "frmZHapiStat"
                Return menuTopic.Unknown
            Case "frmZDalrarel"
                Return menuTopic.Unknown
            Case "frmZURLConfig"
                Return menuTopic.Unknown
            ' Reported as unexpected, then handled like the silent cases above: SetTopic keeps the
            ' previous topic.
            Case Else
                UnexpectedCase("")
                Return menuTopic.Unknown
        End Select
    End Function

#Region "Hints"
    ''' <summary>
    ''' These numbers are stored data. Each one is the character position of its topic in the
    ''' per-user strings mstrHintAuto and mstrHintSeen. They also leave the class as plain integers
    ''' through FuncUseEvent, CurTopic and AskConvertTopic. Changing or reusing a value hands a
    ''' user's saved counters to a different topic, so a new topic needs a number not used before.
    ''' The values are neither in numeric order nor gap-free. The largest is 169, so neither counter
    ''' string grows beyond 169 characters.
    ''' </summary>
    Private Enum menuTopic As Integer
        ''' <summary>
        ''' The value is negative, so it can never be a character position in the counter strings.
        ''' ShowHint turns it away with its test for numbers of 0 or less.
        ''' </summary>
        Unknown = -1
        ''' <summary>
        ''' Main is 1, the first character of both counter strings. ShowTableOfContents, ShowIndex
        ''' and ShowCurTopic fall back to it.
        ''' </summary>
        Main = 1
        HelpOnHelp = 2
        FirstSteps = 3
        FirstSteps_Training = 4
        FirstSteps_Tutorial = 5
        FirstSteps_Printing = 6
        FirstSteps_Dictionary = 7
        FirstSteps_Editing = 8
        FirstSteps_Settings = 9
        FirstSteps_Download = 10
        Functions_Main = 11
        Functions_All = 12
        'Grundbedienung
        Frame = 15
        NewUser = 16
        ''' <summary>
        ''' Numbers are not grouped by chapter. UserLevel (150) sits here among topics numbered 15
        ''' to 31.
        ''' </summary>
        UserLevel = 150
        NewShortcut = 19
        ''' <summary>
        ''' Convert is 17, and AskConvertTopic passes this number out of the class.
        ''' </summary>
        Convert = 17
        ConvertVT1 = 18
        ConvertVT2 = 20
        ConvertVT3 = 147
        ConvertVT4 = 157
        ''' <summary>
        ''' ConvertVT5 (167) is the largest number with a non-empty hint. Example: suppose its hint
        ''' is shown automatically while both counter strings are empty. Then mstrHintAuto is padded
        ''' with 167 Chr(1) characters and its slot 167 becomes 0. mstrHintSeen gets 167 Chr(0)
        ''' characters and its slot 167 becomes 1.
        ''' </summary>
        ConvertVT5 = 167
        Login = 25
        Title = 26
        Directory = 27
        Directory2_OLD = 28
        VFileSelect = 152
        Filter = 29
        FilterSettings = 31
        '---
        Unit = 30
        Training_Overview_OLD = 35
        Superlearning = 36
        Type = 32
        TypeSettings = 33
        Training = 37
        Dictation = 38
        Connect_Overview_OLD = 39
        View = 40
        Connect = 41
        MultipleChoice = 42
        Speak = 61
        Crossword_Overview_OLD = 43
        SearchPuzzleCreate = 44
        SearchPuzzle = 45
        CrosswordCreate = 46
        Crossword = 47
        Memo = 48
        MemoImages = 49
        MedNotFound = 51
        MedShow = 52
        Avi_OLD = 53
        Break = 54
        Evaluate = 55
        ContUnit = 56
        ExamResult = 57
        'Tutorium
        TutStart = 62
        Calendar_OLD = 63
        TutRemark = 64
        TutUnit = 65
        TutUnitSettings = 67
        TutProgress = 68
        TutEnd = 66
        TutModel = 133
        TutStartSimple = 155

        OutputFrame = 69
        PrintCard = 70
        PrintCardHeader = 168
        PrintCardInfo = 71
        PrintList = 72
        PrintListInfo = 73
        PrintCross = 84
        PrintSearch = 85
        PrintCrossInfo = 86
        PrintDoc = 166
        OutputStyle = 74
        PrintPreview = 75

        SmartAudio = 58
        SmartAudioSeq = 59
        SmartAudioInfo = 60

        'Smart Mobile
        SmartMobile = 158
        SmartMobileInfo = 159
        SmartMobilePreview = 160

        'Textdateien und Export
        TextFile_OLD = 76
        TextExport = 77
        TextImport = 78
        Export = 79

        ExportInfo = 87

        CompileMedia = 23
        CompileMediaInfo = 24

        Download = 80
        Sort = 81
        SaveAs = 82
        Adopt = 83
        VFileCopy = 146                 'Kopieren/Kürzen von V-Einträgen auf andere Datei
        Extract = 153                   'Extrahieren von V-Einträgen
        'Produce
        FileSettings_Overview_OLD = 88
        FileSettings = 89
        FileNew = 90
        Styles = 91
        Styles_Pic = 108

        Edit_Overview_OLD = 92
        Edit_Table = 93
        Edit_Entry = 94
        EditSettings = 95
        EditView = 96
        EditCategories = 97
        EditCategory = 98
        EditTwins = 107
        EditTable = 154

        Media = 99
        Media_Audio = 100
        Media_Picture = 101
        Media_Video = 102
        Media_Text = 103
        Media_Phonetic = 104
        MediaOpt = 169
        MediaCompose = 149
        MediaEdit = 142
        MediaSelect = 151

        FontHelp_OLD = 106
        'Setup
        WikiUpload_New = 161
        WikiUpload_Refresh = 162
        WikiRef_New = 163
        WikiRef_Settings = 164
        WikiDownload = 165
        Options = 110
        Options_Layout = 111
        Options_View = 113
        Options_Controls = 112
        Options_Media = 123
        Options_Functions = 114
        Options_Music = 115

        Systems = 117
        Systems_Training = 118
        Systems_Tutorial = 119
        Printer = 120
        Output_NOT_USED = 121
        Template_NOT_USED = 122
        Colors = 145
        'Help
        InfoUser = 126
        SubmitStat = 124
        HallOfFame = 127
        Account = 129
        InfoFolders = 134
        NetLicence = 128
        Dictionary = 125
        UpdateCheck = 21
        UpdateHistory = 22
        Internet = 130
        InfoSoftware = 131
        Credits = 132
        Glossary = 135

        AudioMain = 136
        AudioList = 137
        AudioPrint = 138
        AudioCut = 139
        AudioCutInfo = 140
        AudioCutOpt = 141
        AudioConvert = 143
        AudioConvertOpt = 144
        AudioDatabase = 148

        ExportSwap = 156            'Tausch von Vokabel und Fremdsprache

        ''' <summary>
        ''' 0 is the default value of menuTopic, which is why a HelpTopic branch without a Return
        ''' yields Hint. Mid cannot start at position 0, so ShowHint never reads a counter for Hint.
        ''' </summary>
        Hint = 0                    'Wenn keine Hilfe zur Verfügung steht

    End Enum

    ''' <summary>Zeigt die Kurzinformation an und aktualisiert die Anzeige-Zähler im Winopt</summary>
    ''' <param name="vblnIsAuto">True, wenn die Kurzinformation automatisch angezeigt wird</param>
    ''' <param name="vWinOpt">Winopt mit den Anzeige-Zählern</param>
    Friend Sub ShowHint(ByVal vblnIsAuto As Boolean, ByVal vWinOpt As clsWinOpt)
        ' With vblnIsAuto False, a manual request from the menu, the hint is shown whenever text
        ' exists, and only the showing count changes. With True, the block setting and the
        ' remaining automatic showings decide as well.
        Dim strHintSeen As String
        ' blnShowHint passes through three decisions: whether a hint text exists, whether an
        ' automatic showing is left, and finally whether the hint is shown.
        Dim blnShowHint As Boolean
        ' intAnzSeen holds the remaining automatic showings read from mstrHintAuto. intAnz holds
        ' the showing count read from mstrHintSeen. Both are stored as character codes.
        Dim intAnzSeen As Integer, intAnz As Integer

        'Atext auf Verwendung festlegen
        Select Case meintCurTopic
            ' These three topics skip the block setting, the empty-text check and both counters.
            ' frmHint is shown on every call, even when the topic's hint text is empty, as
            ' NewUser's is.
            Case menuTopic.Login, menuTopic.NewUser, menuTopic.FirstSteps
                'Auto-Hint Immer anzeigen
                MousePointerDefault()
                ' This branch never reads vWinOpt, so a caller may pass Nothing for Login, NewUser
                ' and FirstSteps. The mouse pointer is reset before the window is shown.
                frmHint.CallShow()
            ' And evaluates both operands, so vWinOpt.mblnBlockAutoHints is read even when
            ' vblnIsAuto is False. For every topic outside the three above, vWinOpt must not be
            ' Nothing.
            Case Else
                ' When automatic hints are blocked, the method ends before either counter is read
                ' or changed. The remaining automatic showings are therefore still there if the
                ' block is lifted later.
                If vblnIsAuto And vWinOpt.mblnBlockAutoHints Then
                    'automatische Hints nicht gewünscht
                    Dim blnShowHintParam As Boolean = True
                    ' This is the one exception to the block. When HighestAvailableUserLevel(3)
                    ' returns 1 or less, the Edit_Entry hint is still shown automatically. Every
                    ' other topic keeps blnShowHintParam at True and leaves the method.
                    If gAccess.HighestAvailableUserLevel(3) <= 1 Then
                        ' Example: automatic hints are blocked and the user-level call returns 1.
                        ' For topic Edit_Entry, blnShowHintParam becomes False, the method goes
                        ' on, and the counters decide as usual. For Edit_Table it stays True and
                        ' the method leaves.
                        Select Case meintCurTopic
                            Case menuTopic.Edit_Entry 'Ausnahme bei jungen Usern: Wichtig
                                'Immer anzeigen, weil Grundfunktion
                                blnShowHintParam = False
                        End Select
                    End If
                    If blnShowHintParam Then Exit Sub
                End If

                'Kurzinfo aktivieren, wenn Text vorhanden ist
                blnShowHint = True
                ' Unknown (-1) and Hint (0) have no counter position. Mid needs a start position
                ' of 1 or more, so these two topics must be turned away here, before either
                ' counter string is indexed.
                If CInt(meintCurTopic) <= 0 Then
                    ' Example: a manual call before any SetTopic still has Unknown (-1) here, so
                    ' blnShowHint stays False and the no-information message is shown.
                    blnShowHint = False
                Else
                    ' Only topics with text go on to the counters, so topics without a hint never
                    ' get a counter position written.
                    blnShowHint = (Hint(meintCurTopic) <> "")
                End If
                If blnShowHint Then
                    'Kontext-Info im Nicht-Auto-Modus immer anzeigen
                    'wenn die Kontext-Information noch nicht oder nicht mehr automatisch angezeigt wird,
                    'dekrementieren
                    If vblnIsAuto Then

                        'Anzahl AutoHints
                        strHintSeen = vWinOpt.mstrHintAuto
                        ' mstrHintAuto holds one character per topic. The character sits at the
                        ' position equal to the topic's number, and its code is how many automatic
                        ' showings are left. If the topic's position lies past the end of the
                        ' string, that topic has never been counted. The string is then padded
                        ' with Chr(1) up to that position, so a new topic gets exactly one
                        ' automatic showing. Example: the string is 10 long and the topic is
                        ' Connect (41). Then 31 characters of Chr(1) are appended, and position 41
                        ' reads 1.
                        If CInt(meintCurTopic) > Len(strHintSeen) Then
                            strHintSeen &= New String(Chr(1), CInt(meintCurTopic) - Len(strHintSeen))
                        End If
                        ' Reads how many automatic showings are left for this topic. The second
                        ' argument, 1, is the same value the padding above writes.
                        intAnzSeen = SecureAscW(Mid(strHintSeen, CInt(meintCurTopic), 1), 1)
                        ' A slot at 0 suppresses the hint and is not decremented again, so the
                        ' count never drops below zero.
                        blnShowHint = (intAnzSeen > 0)
                        If intAnzSeen > 0 Then
                            intAnzSeen -= 1
                            ' Mid used as a statement overwrites one character in place and keeps
                            ' the string length. Every other topic therefore stays at its
                            ' position. Example: a slot holding 1 becomes ChrW(0), and the next
                            ' automatic call for the same topic shows nothing.
                            Mid(strHintSeen, CInt(meintCurTopic), 1) = CStr(ChrW(intAnzSeen))
                        End If
                        ' The string is written back even when nothing was decremented, so the
                        ' padding added above is kept in the user's options.
                        vWinOpt.mstrHintAuto = strHintSeen
                    Else
                        ' A manual showing does not touch mstrHintAuto, so it does not use up one
                        ' of the topic's automatic showings.
                        blnShowHint = True
                    End If
                    ' Manual showings and permitted automatic ones both continue here, so
                    ' mstrHintSeen counts every showing.
                    If blnShowHint Then
                        'Anzahl Anzeigen dieser Info hier aktualisieren
                        strHintSeen = vWinOpt.mstrHintSeen
                        ' mstrHintSeen has the same layout as mstrHintAuto but counts showings
                        ' upwards. New positions are therefore padded with Chr(0), meaning never
                        ' shown, not with Chr(1).
                        If CInt(meintCurTopic) > Len(vWinOpt.mstrHintSeen) Then
                            ' The length is tested on vWinOpt.mstrHintSeen, while the padding uses
                            ' strHintSeen, which holds the same string at this point. Example: an
                            ' empty string and topic Filter (29) give 29 Chr(0) characters; slot
                            ' 29 reads 0 and is written back as 1.
                            strHintSeen &= New String(Chr(0), CInt(meintCurTopic) - Len(strHintSeen))
                        End If
                        intAnz = SecureAscW(Mid(strHintSeen, CInt(meintCurTopic), 1), 0)
                        ' The showing count stops at 250. Example: 249 becomes 250, and a slot
                        ' already at 250 keeps 250 however often the hint is shown again.
                        If intAnz < 250 Then 'Anzeige erfolgt nur, wenn Atext existiert !!!
                            ' Example: after two automatic showings, a manual request moves the
                            ' slot from 2 to 3.
                            intAnz += 1
                            Mid(strHintSeen, CInt(meintCurTopic), 1) = CStr(ChrW(intAnz))
                        End If
                        ' Written back on every showing, including the ones where the count has
                        ' already stopped at 250.
                        vWinOpt.mstrHintSeen = strHintSeen
                        ' The window is shown only after both counters have been written back into
                        ' vWinOpt.
                        MousePointerDefault()
                        frmHint.CallShow()
                    End If
                ElseIf Not vblnIsAuto Then
                    ' Only a manual request reports a missing hint. An automatic call stays
                    ' silent.
                    MsgBoxWithProgramTitle(Ty("Zu diesem Thema ist leider keine Kurzinformation vorhanden!§04574§"), MsgBoxStyle.OkOnly)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Sets FirstSteps directly without SetTopic. No help keyword is registered, no usage is
    ''' counted, and the block setting and counters do not apply.
    ''' </summary>
    Friend Sub ShowHintForFirstLogin()
        ' The pointer is reset first. The topic is stored before TopicChanged and CallShow, in the
        ' same order SetTopic and ShowHint follow, so frmHint is told of FirstSteps before it is
        ' shown.
        MousePointerDefault()
        meintCurTopic = menuTopic.FirstSteps
        frmHint.TopicChanged()
        frmHint.CallShow()
    End Sub

    ''' <summary>
    ''' Returns -1 while no topic has been set.
    ''' </summary>
    Friend ReadOnly Property CurTopic As Integer
        Get
            ' The number is the enum value itself, the same one used as counter position and as
            ' the FuncUseEvent argument. Example: while Filter is current, this returns 29.
            Return CInt(meintCurTopic)
        End Get
    End Property

    ''' <summary>
    ''' Hint is Shared and takes the topic as a parameter, so CurHint only supplies the stored one.
    ''' For Unknown or Hint it returns an empty string.
    ''' </summary>
    Friend ReadOnly Property CurHint As String
        Get
            ' Recomputed on every read, so the text follows the current global state.
            Return Hint(meintCurTopic)
        End Get
    End Property

    ''' <summary>
    ''' The text is built afresh on every call from global state (gShow, gfrmFrame, frmTraining,
    ''' gWikiRefs, gAccess), so two calls for the same topic can return different text. An empty
    ''' result means the topic has no hint. ShowHint then skips the automatic showing and, on a
    ''' manual request, shows the message that no short information exists.
    ''' </summary>
    Private Shared Function Hint(ByVal veintTopic As menuTopic) As String
        ' Built once before the Select and appended only by some topics. It is built on every
        ' call, including for topics that never use it.
        Dim strHintSave As String = "" 'Für mehrfach verwendete HintText-Inhalt

        ' strHintSave is appended only to the output and export topics: card, list and puzzle
        ' printing, Smart Audio, Smart Mobile, text export and import, and export. When
        ' gShow.OutputFrame_Settings is off it stays "", and appending it changes nothing.
        If gShow.OutputFrame_Settings Then
            ' The two sentences are joined with a space, and the second has no trailing separator.
            ' Every topic that uses strHintSave therefore appends it as the very last part.
            strHintSave = Ty("Hinweis: Am rechten Rand des Fensters können Sie die Einstellungen, " & _
                    "die Sie in diesem Menü gemacht haben, abspeichern bzw. früher " & _
                     "gespeicherte Einstellungen laden.§04575§") & " "
            strHintSave &= Ty("So können Sie unterschiedliche häufig benötigte Einstellungen " & _
                    "mit einem Mausklick wiederherstellen.§04576§")
        End If
        ' Each Case assigns to the function name and then appends with &=. A topic whose Case only
        ' assigns "" has no hint: ShowHint skips its automatic showing and writes no counter for
        ' it.
        Select Case veintTopic
            Case menuTopic.Frame
                Hint = ""
            ' The Login text is built from four parts. As in the other hints, the '#' in the first
            ' part separates the title from the body.
            Case menuTopic.Login
                Hint = Ty("Login#Der+V+trainer kann von beliebig vielen unterschiedlichen Anwendern genutzt werden.§04577§") & " "
                Hint &= Ty("Alle Lernergebnisse und Einstellungen werden dabei individuell gespeichert.§04578§") & " "
                Hint &= Ty("Geben Sie daher am Anfang einer V+trainer-Sitzung bitte Ihr Anwender-Kürzel ein, um dem V+trainer mitzuteilen, welche Lernergebnisse und Einstellungen verwendet werden sollen.§04579§") & _
                        vbCrLf & vbCrLf
                Hint &= Ty("Falls Sie noch kein eigenes Anwender-Kürzel angelegt haben, klicken Sie bitte auf 'Neue Anwender...'!§04580§")
            Case menuTopic.NewUser
                Hint = ""
            Case menuTopic.UserLevel
                Hint = ""
            ' FirstSteps is one of the three topics ShowHint shows without checking text or
            ' counters, and ShowHintForFirstLogin stores it directly.
            Case menuTopic.FirstSteps
                Hint = Ty("Kurzinformationen und Hilfetext#Wenn Sie einen kurzen Überblick über eine Funktion des+V+trainers benötigen, klicken Sie einfach auf das Info-Symbol (i) unten links in der Symbolleiste bzw. bei kleineren Fenstern auf das ?-Symbol oben rechts in der Titelzeile.§07735§") & " "
                Hint &= Ty("Sie können diese Kurzinformationen auch automatisch anzeigen lassen, wenn Sie eine Funktion des+V+trainers das erste Mal aufrufen; aktivieren Sie dazu unten die Option 'Kurzinformationen zu neuen Funktionen automatisch anzeigen'.§07736§") & vbCrLf & vbCrLf
                Hint &= Ty("Ausführliche, kontextbezogene Hilfe erhalten Sie mit der Funktionstaste F1 und mit dem ?-Menü!§04583§") & " "
                ' The sentence about the program's many functions is added only when
                ' HighestAvailableUserLevel(3) returns more than 1. The same call, with the
                ' opposite condition, decides the Edit_Entry exception in ShowHint.
                If gAccess.HighestAvailableUserLevel(3) > 1 Then
                    Hint &= Ty("Der+V+trainer ist ein sehr umfangreiches und leistungsfähiges Programm; bitte nehmen Sie sich daher etwas Zeit, die vielfältigen Funktionen und Einstellungsmöglichkeiten kennenzulernen.§04584§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Wenn Sie jetzt einen Einführungstext lesen möchten, der Sie in wenigen Schritten mit den wichtigsten Funktionen des Programms vertraut macht, klicken Sie bitte unten auf 'Einführung ins Programm anzeigen'.§04585§")

            Case menuTopic.Convert
                ' The Convert hint always names V4 as the version to transfer from.
                Dim eintVersion As genuVersion = genuVersion.V4
                Hint = Tx(Ty("Daten aus Version ~1 übertragen#Bitte klicken Sie auf 'Daten übertragen', wenn Sie eine Version ~1.x des+V+trainers auf Ihrem Computer installiert haben.§08185§"), _
                        clsInstallInfo.MainVersionString(eintVersion)) & " "
                Hint &= Ty("Daten, die Sie übertragen, werden in die neue Version des+V+trainers kopiert, d.h. die alte Version bleibt unverändert lauffähig.§04587§")
            ' ConvertVT1 to ConvertVT3 each fix their own version for MainVersionString.
            ' ConvertVT1's second sentence is passed without the version, while ConvertVT2 to
            ' ConvertVT5 pass the version a second time.
            Case menuTopic.ConvertVT1
                Dim eintVersion As genuVersion = genuVersion.V1
                Hint = Tx(Ty("Datenimport aus Version ~1#Bitte stellen Sie zuerst den Dateiordner der alten Version des+V+trainers ein; markieren Sie dann die V+dateien, die Sie übertragen möchten, und klicken Sie auf 'Übertragung beginnen'.§04588§"), _
                        clsInstallInfo.MainVersionString(eintVersion)) & vbCrLf & vbCrLf
                Hint &= Ty("Die Optionen, die an der rechten Seite erscheinen, sind - wie alle Optionen im+V+trainer - für die meisten V+dateien bereits sinnvoll eingestellt.§04589§")
            Case menuTopic.ConvertVT2
                Dim eintVersion As genuVersion = genuVersion.V2
                Hint = Tx(Ty("Datenimport aus Version ~1#Bitte stellen Sie zuerst den Dateiordner der alten Version des+V+trainers ein; markieren Sie dann die V+dateien, die Sie übertragen möchten, und klicken Sie auf 'Übertragung beginnen'.§04590§"), _
                        clsInstallInfo.MainVersionString(eintVersion)) & vbCrLf & vbCrLf
                Hint &= Tx(Ty("Die Registerkarte 'Alle Daten übertragen' sollte in der Regel nur ganz am Beginn Ihrer Arbeit mit der neuen V+trainer-Version verwendet werden, um alle öffentlichen und persönlichen Daten aus Version ~1 zu importieren.§04591§"), _
                            clsInstallInfo.MainVersionString(eintVersion))
            Case menuTopic.ConvertVT3
                Dim eintVersion As genuVersion = genuVersion.V3
                Hint = Tx(Ty("Datenimport aus Version ~1#Bitte stellen Sie zuerst den Dateiordner der alten Version des+V+trainers ein; markieren Sie dann die V+dateien, die Sie übertragen möchten, und klicken Sie auf 'Übertragung beginnen'.§07244§"), _
                        clsInstallInfo.MainVersionString(eintVersion)) & vbCrLf & vbCrLf
                Hint &= Tx(Ty("Die Registerkarte 'Alle Daten übertragen' sollte in der Regel nur ganz am Beginn Ihrer Arbeit mit der neuen V+trainer-Version verwendet werden, um alle öffentlichen und persönlichen Daten aus Version ~1 zu importieren.§07245§"), _
                            clsInstallInfo.MainVersionString(eintVersion))
            Case menuTopic.ConvertVT4, menuTopic.ConvertVT5
                Dim eintVersion As genuVersion
                ' The source version comes from the topic itself, because menuTopic keeps
                ' ConvertVT4 and ConvertVT5 apart even though one form serves both.
                Select Case veintTopic
                    Case menuTopic.ConvertVT4
                        eintVersion = genuVersion.V4
                    Case menuTopic.ConvertVT5
                        eintVersion = genuVersion.V5
                    Case Else
                        UnexpectedCase("")
                End Select
                Hint = Tx(Ty("Datenimport aus Version ~1#Bitte stellen Sie zuerst den Dateiordner der alten Version des+V+trainers ein; markieren Sie dann die V+dateien, die Sie übertragen möchten, und klicken Sie auf 'Übertragung beginnen'.§08793§"), _
                        clsInstallInfo.MainVersionString(eintVersion)) & vbCrLf & vbCrLf
                Hint &= Tx(Ty("Die Registerkarte 'Alle Daten übertragen' sollte in der Regel nur ganz am Beginn Ihrer Arbeit mit der neuen V+trainer-Version verwendet werden, um alle öffentlichen und persönlichen Daten aus Version ~1 zu importieren.§08794§"), _
                            clsInstallInfo.MainVersionString(eintVersion))
            Case menuTopic.NewShortcut
                Hint = ""
            Case menuTopic.Title
                Hint = ""
            Case menuTopic.Directory
                Dim blnExamineVF As Boolean
                ' There are three states. With no language folders at all, the text explains how
                ' to add learning content. With languages but no chosen folder (FileListFolder is
                ' ""), it asks for a language. With a folder open, it asks for a V-file. Only the
                ' last two get the note about personal files.
                If gfrmFrame.mFileDir.FolderLangCount() = 0 Then
                    'Eigene Dateien oder Installation ohne eigenen Dateiordner
                    Hint = Ty("Lerninhalte hinzufügen#Am linken Rand des Fensters sehen Sie den Abschnitt 'Lerninhalte hinzufügen'.§08186§") & " "
                    Hint &= Ty("Damit können Sie jederzeit neue Lerninhalte in den+V+trainer aufnehmen.§08187§") & " "
                    Hint &= Ty("Klicken Sie auf 'Download', um fertige V+dateien aus dem Internet zu laden und gleich mit dem Training zu beginnen.§08188§") & vbCrLf & vbCrLf
                    Hint &= Ty("Wenn Sie eigene Lerninhalte eingeben möchten, klicken Sie zuerst auf 'Neuer S+ordner', um einen S+ordner zu erstellen (z.B. 'Englisch').§08189§") & " "
                    Hint &= Ty("Klicken Sie dann auf 'Neue V+datei'.§08190§")
                    ' blnExamineVF is False only in the first state. A frame without language
                    ' folders therefore gets neither the note about personal files nor the
                    ' context-menu sentence.
                    blnExamineVF = False
                ElseIf gfrmFrame.FileListFolder = "" Then
                    'Noch ohne Unterordner
                    Hint = Ty("Sprach- und Dateiwahl#Am linken Rand des Fensters sehen Sie die verfügbaren Sprachen.§04594§") & " "
                    Hint &= Ty("Bitte klicken Sie mit der linken Maustaste auf eine Sprache, um V+dateien in dieser Sprache zu öffnen und damit zu arbeiten!§04595§")
                    blnExamineVF = True
                Else
                    'Immer
                    Hint = Ty("Sprach- und Dateiwahl#Am linken Rand des Fensters sehen Sie die verfügbaren Sprachen und V+dateien.§04596§") & " "
                    Hint &= Ty("Bitte klicken Sie auf eine V+datei, um sie zu öffnen und damit zu arbeiten!§04597§")
                    blnExamineVF = True
                End If
                If blnExamineVF Then
                    Hint &= vbCrLf & vbCrLf
                    Hint &= Ty("Hinweis: V+dateien, die mit einem leeren Quadrat gekennzeichnet sind, sind 'persönliche' Dateien, die außer Ihnen keinem anderen Anwender zugänglich sind.§04598§")
                    Hint &= vbCrLf & vbCrLf
                    'CmuVFile
                    If gShow.Frame_CmuVFile Or gShow.Frame_CmuVPath Then
                        Hint &= Ty("Anmerkung: Wenn Sie mit der rechten Maustaste auf eine Sprache oder eine V+datei klicken, können Sie diese umbenennen, löschen, verschieben usw.§04599§")
                    End If
                End If
            Case menuTopic.VFileSelect
                Hint = ""
            Case menuTopic.Filter
                ' AndAlso stops at the first Nothing. With no active file, or no V-file, the
                ' chapter-selection text is used instead of the empty-file text. Example: an open
                ' V-file with mintNVoc = 0 gets the text about adding content.
                If gfrmFrame.mAct IsNot Nothing AndAlso gfrmFrame.mAct.mVF IsNot Nothing AndAlso
                    gfrmFrame.mAct.mVF.mintNVoc = 0 Then 'Leere Datei
                    Hint = Ty("Lerninhalte hinzufügen#Sie haben eine leere V+datei erstellt und geöffnet.§08191§") & " "
                    Hint &= Ty("Im Abschnitt 'Lerninhalte hinzufügen' sehen Sie verschiedene Möglichkeiten, um Ihre V+datei mit Inhalt zu füllen:§08192§")
                    If gShow.Dict Then
                        Hint &= vbCrLf & vbCrLf
                        Hint &= Ty("Klicken Sie auf 'Nachschlagen', um bestehende V+einträge (aus e-Wörterbüchern, Download-V+dateien etc.) in Ihre eigene V+datei zu übernehmen.§08193§") & " "
                        Hint &= Ty("So können Sie mit wenigen Klicks individuelle Lerneinheiten zusammenstellen.§08194§")
                    End If
                    If gShow.ImportTextFile Then
                        Hint &= vbCrLf & vbCrLf
                        Hint &= Ty("Mit der Funktion 'Textdatei einlesen' können Sie V+einträge importieren, die Sie z.B. in ein Word- oder Excel-Dokument eingegeben haben oder die Sie aus anderen Programmen in eine Textdatei exportiert haben.§08195§")
                    End If
                    If gShow.DBEdit Then
                        Hint &= vbCrLf & vbCrLf
                        Hint &= Ty("Klicken Sie auf 'Eintippen', um eigene V+einträge neu einzugeben oder zu bearbeiten.§08196§")
                    End If
                Else
                    ' AnyPrintVF only chooses between two wordings of the first sentence.
                    ' Everything after it is the same in both cases.
                    If gShow.AnyPrintVF Then
                        Hint = Ty("Kapitelauswahl#Bitte klicken Sie auf ein oder mehrere Kapitel, um die darin enthaltenen V+einträge fürs V+training, zum Drucken etc. auszuwählen.§04600§") & " "
                    Else
                        Hint = Ty("Kapitelauswahl#Bitte klicken Sie auf ein oder mehrere Kapitel, um die darin enthaltenen V+einträge fürs V+training auszuwählen.§09662§") & " "
                    End If
                    Hint &= Ty("Mit Hilfe der Buchsymbole können Sie Unterkapitel anzeigen lassen, die Textblatt-Symbolen blenden die V+einträge eines (Unter-)Kapitels ein und aus.§04601§") & vbCrLf & vbCrLf
                    ' With exactly one training type, the text names that type. Otherwise it
                    ' refers to the list of training types.
                    If gShow.TrainTypeCount = 1 Then
                        Hint &= Tx(Ty("Zum Trainieren sollten Sie etwa 20-50 V+einträge auswählen und anschließend am rechten Rand des Fensters auf '~1' klicken.§09663§"), gShow.TrainTypeName) & " "
                    Else
                        Hint &= Ty("Zum Trainieren sollten Sie etwa 20-50 V+einträge auswählen und anschließend auf einen der Trainingstypen am rechten Rand des Fensters klicken.§04602§") & " "
                    End If
                    ' The three optional sentences depend on separate gShow flags. Example: with
                    ' Filter_Limit, Filter_Chapter and Filter_Filter all off, the text ends after
                    ' the training sentence and its trailing space.
                    If gShow.Filter_Limit Then
                        Hint &= Ty("Wenn ein Kapitel zu viele V+einträge enthält, können Sie unten die V+auswahl begrenzen (z.B. 'Aktuelle Auswahl: 80 Einträge' - 'Davon verwenden: die ersten 25 Einträge').§04603§") & vbCrLf & vbCrLf
                    End If
                    If gShow.Filter_Chapter Then
                        Hint &= Ty("Hinweis: Ändern Sie die Einstellungen in der Zeile 'Ebenen', um die Kapitel und Unterkapitel anders zu strukturieren.§04604§") & " "
                    End If
                    If gShow.Filter_Filter Then
                        Hint &= Ty("Wenn Sie bereits einige V+einträge trainiert haben, können Sie den 'Filter' aktivieren, um die Auswahl auf selten oder häufig, gut oder schlecht gelernte V+einträge zu beschränken.§04605§")
                    End If
                End If
            Case menuTopic.FilterSettings
                Hint = Ty("Optionen für die Kapitelauswahl#In diesem Menü können Sie einstellen, welche Statistikspalten bei der Kapitelauswahl sichtbar sein sollen und in welcher Form die Informationen angezeigt werden sollen (z.B. als Zahlenwert mit farbigem Hintergrund).§04606§") & vbCrLf & vbCrLf
                Hint &= Ty("Verwenden Sie die Einstellung 'Filter für Lektionszahl, Wertung und Alter', um zwischen groben und genauen Filterfunktionen zu wählen.§04607§") & vbCrLf & vbCrLf
            ' TrainTypeCount picks the wording. Example: a count of 0 takes the Else wording and
            ' skips both sentences that need a count above 1, so the text ends after the note
            ' about the settings shown in this window.
            Case menuTopic.Unit
                If gShow.TrainTypeCount = 1 Then
                    Hint = Ty("Einstellungen zum Trainingstyp#In diesem Fenster können Sie genaue Einstellungen zum V+training vornehmen (z.B. ob Sie einzelne V+n{{keywords}} oder ganze Sätze trainieren möchten und in welcher Sprachrichtung).§09664§") & vbCrLf & vbCrLf
                Else
                    Hint = Ty("Einstellungen zum Trainingstyp#In diesem Fenster können Sie genaue Einstellungen zu dem Trainingstyp vornehmen, den Sie gewählt haben (z.B. ob Sie einzelne V+n{{keywords}} oder ganze Sätze trainieren möchten und in welcher Sprachrichtung).§04608§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Wenn eine Einstellung nicht sofort verständlich ist, müssen Sie sie nicht beachten oder verändern, da stets sinnvolle Voreinstellungen gesetzt sind.§04609§") & " "
                If gShow.TrainTypeCount > 1 Then
                    Hint &= Ty("Sobald Sie die verschiedenen Trainingstypen etwas kennen gelernt{{-}} haben, sind die meisten Einstellungen von alleine oder durch Ausprobieren verständlich.§04610§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Hinweis: Der+V+trainer blendet in diesem Fenster immer nur die Einstellungsmöglichkeiten ein, die gerade verwendet werden können.§04611§") & " "
                If gShow.TrainTypeCount > 1 Then
                    Hint &= Ty("Daher kann dieses Fenster je nach Trainingstyp und je nach Art der ausgewählten V+einträge recht unterschiedlich aussehen.§04612§")
                End If
            ' Only the statistics-symbol sentence depends on gShow. The rest of the Superlearning
            ' text is the same on every call.
            Case menuTopic.Superlearning
                Hint = Ty("Superlearning#Die für diese Lektion ausgewählten V+einträge werden Ihnen nun automatisch vorgespielt.§04613§") & " "
                Hint &= Ty("Sie müssen bis zum Ende der Lektion keine weiteren Eingaben machen - versuchen Sie, sich nur auf die V+n{{vocabulary}} zu konzentrieren.§04614§") & " "
                Hint &= Ty("Damit Sie sich den Lernstoff besser einprägen können, werden die V+einträge mehrfach wiederholt.§04615§") & vbCrLf & vbCrLf
                If gShow.SymbolStat Then
                    Hint &= Ty("Mit dem Statistik-Symbol in der Symbolleiste können Sie die Anzeige zum Lernfortschritt ein- und ausschalten.§04616§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Mit den Schaltflächen 'Zurück' und 'Trainiert' können Sie bei Bedarf in den Ablauf der Lektion eingreifen; solange Sie das nicht tun, ist automatisch 'Vor' eingestellt.§04617§") & vbCrLf & vbCrLf
            Case menuTopic.Type
                Hint = ""
            Case menuTopic.TypeSettings
                Hint = ""
            Case menuTopic.Training
                Hint = Ty("Trainieren#Der+V+trainer fragt Sie nun - in automatisch bestimmter Abfolge{{-}} - jeweils einen V+eintrag ab.§04618§") & " "
                ' Read from the default instance frmTraining. The microphone is mentioned only
                ' when UsingHAPI is True.
                If frmTraining.UsingHAPI Then
                    Hint &= Ty("Antworten Sie, indem Sie die Lösung eintippen (das Tastatur-Symbol in der Symbolleiste schaltet die Eingabezeile an und aus), ins Mikrofon einsprechen (klicken Sie zum Beginn der Aufnahme auf das Mikrofon-Symbol) oder indem Sie sich die Lösung einfach im Kopf vorstellen, sie mit der Schaltfläche 'Lösung' anzeigen lassen und dem Programm mitteilen, ob Ihre Antwort 'Richtig' oder 'Falsch' war (diese Schaltflächen können Sie auch mit den Pfeiltasten bedienen).§04619§") & vbCrLf & vbCrLf
                Else
                    Hint &= Ty("Antworten Sie, indem Sie die Lösung eintippen (das Tastatur-Symbol in der Symbolleiste schaltet die Eingabezeile an und aus) oder indem Sie sich die Lösung einfach im Kopf vorstellen, sie mit der Schaltfläche 'Lösung' anzeigen lassen und dem Programm mitteilen, ob Ihre Antwort 'Richtig' oder 'Falsch' war (diese Schaltflächen können Sie auch mit den Pfeiltasten bedienen).§09665§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Hinweis: Mit den Glühbirnen- und Bleistift-Symbolen können Sie zusätzliche Informationen und Beispielsätze zur V+{{keyword}} anzeigen lassen, sofern es welche gibt.§04620§")
            Case menuTopic.Dictation
                Hint = Ty("Diktat#Der+V+trainer diktiert Ihnen die für diese Lektion ausgewählten V+einträge (mit dem Lautsprecher-Symbol können Sie die Sprachausgabe wiederholen lassen).§04621§") & vbCrLf & vbCrLf
                Hint &= Ty("Schreiben Sie den diktierten Text in die Eingabezeile und drücken Sie anschließend die Eingabetaste. Der+V+trainer wertet Ihre Eingabe nun aus, Fehler{{mistakes}} werden rot markiert.§04622§") & vbCrLf & vbCrLf
                Hint &= Ty("Hinweis: Wenn Sie zu einem V+eintrag mehrere Textzeilen eingeben müssen, springen Sie mit der Tabulator-Taste zur nächsten Zeile.§04623§")
            ' View reads no global state, so its text is identical on every call.
            Case menuTopic.View
                Hint = Ty("V+n{{vocabulary}} ansehen#Mit diesem Trainingstyp können Sie sich den ausgewählten Lernstoff in Ruhe ansehen.§04624§") & " "
                Hint &= Ty("Die fremdsprachige und die deutsche Hälfte eines V+eintrags stehen links und rechts nebeneinander.§04625§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit den Balken-Schaltflächen können Sie beide Hälften auf- und zudecken.§04626§") & " "
                Hint &= Ty("Wenn eine Hälfte zugedeckt ist, bewegen Sie den Mauszeiger darüber, um einzelne Felder sichtbar zu machen (sie können mit der linken Maustaste 'fixiert' werden).§04627§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie auf Lautsprecher-Symbole und vertonte Textteile klicken, wird der gewählte Text vorgesprochen.§04628§")
            ' Connect and MultipleChoice add the same kind of tip when gShow.SymbolText is set.
            ' For Connect a final keyboard note always follows it; for MultipleChoice the tip is
            ' the last sentence.
            Case menuTopic.Connect
                Hint = Ty("V+einträge zuordnen#Verbinden Sie zusammengehörige Hälften von V+einträgen, indem Sie den Mauszeiger in der Bildschirmmitte bewegen, neben einer Hälfte die linke Maustaste drücken und bei gedrückter Maustaste eine Linie zur passenden Hälfte auf der anderen Seite ziehen!§04629§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie alle Hälften richtig zugeordnet haben, klicken Sie auf 'Korrektur', um Ihre Eingabe korrigieren zu lassen, und auf 'Lösung', um die richtigen Zuordnungen anzusehen!§04630§") & " "
                Hint &= Ty("Klicken Sie anschließend auf OK, um die nächste Aufgabe zu erhalten.§04631§") & vbCrLf & vbCrLf
                If gShow.SymbolText Then
                    Hint &= Ty("Tipp: Interessante Übungsvarianten ergeben sich, wenn Sie mit Hilfe der 'T'-Schaltflächen in der Symbolleiste alle vertonten Textteile ausblenden, um die Übung ohne Text, also mit reinem Hörverstehen durchzuführen.§04632§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Hinweis: Sie können die Hälften auch mit der Tastatur verbinden, indem Sie die angegebenen Ziffern bzw. Buchstaben drücken.§04633§")
            Case menuTopic.MultipleChoice
                Hint = Ty("Multiple Choice#Geben Sie an, welches Feld zum oberen Feld gehört, indem Sie mit der linken Maustaste darauf klicken oder die richtige Ziffer auf der Tastatur drücken.§04634§") & " "
                Hint &= Ty("Wenn Ihre Eingabe richtig war, erscheint ein grüner Rahmen; war sie falsch, so erscheint ein roter Rahmen, und die richtige Lösung wird mit einem grünen Rahmen markiert.§04635§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie erneut auf das Feld (oder auf OK), um die nächste Aufgabe anzeigen zu lassen.§04636§") & vbCrLf & vbCrLf
                If gShow.SymbolText Then
                    Hint &= Ty("Tipp: Interessante Übungsvarianten ergeben sich, wenn Sie mit Hilfe der 'T'-Schaltflächen in der Symbolleiste alle vertonten Textteile ausblenden, um die Übung ohne Text, also mit reinem Hörverstehen durchzuführen.§04637§")
                End If
            Case menuTopic.Speak
                Hint = Ty("Hören & Sprechen#In diesem Trainingstyp können Sie sich ganz auf die Aussprache der V+n{{keywords}} und Sätze konzentrieren.§08934§") & " "
                Hint &= Ty("Dazu spricht Ihnen der+V+trainer zunächst den aktuellen V+eintrag vor. Klicken Sie anschließend auf das Mikrofonsymbol, um denselben Text ins Mikrofon nachzusprechen.§08935§") & vbCrLf & vbCrLf
                Hint &= Ty("Anschließend können Sie beide Aufnahmen - die des Muttersprachlers und Ihre eigene - vergleichen, indem Sie sie mit dem Lautsprecher- bzw. Kopfhörer-Symbol erneut abspielen lassen.§08936§") & vbCrLf & vbCrLf
                Hint &= Ty("In der grafischen Darstellung der beiden Aufnahmen sehen Sie außerdem eine Kurve, die den Verlauf der Stimmhöhe angibt.§08937§") & " "
                Hint &= Ty("Versuchen Sie - insbesondere beim Trainieren von Sätzen - die Stimme an denselben Stellen zu heben und zu senken wie der Muttersprachler, um die 'Satzmelodie' der Fremdsprache einzuüben.§08938§")
                ' The sentence about speech recognition is added only under the same UsingHAPI
                ' condition as in Training.
                If frmTraining.UsingHAPI Then
                    Hint &= vbCrLf & vbCrLf
                    Hint &= Ty("Die Spracherkennung zerlegt Ihre Aufnahme in einzelne Laute (Phoneme) und bewertet sie.§08939§")
                End If
            Case menuTopic.SearchPuzzleCreate
                ' The other hints carry the '#' inside a single text. Here the title and the body
                ' come from separate texts, so the '#' is added explicitly to give the result the
                ' same shape.
                Hint = Ty("Suchrätsel erstellen§07246§") & "#"
                Hint &= Ty("Das Programm versucht nun, ein möglichst kompaktes Rätsel zu berechnen (und sucht dafür so lange nach immer besseren Kombinationen, bis Sie die Berechnung abbrechen).§04640§") & " "
                Hint &= Ty("Warten Sie daher mindestens zwei oder drei Berechnungsversuche ab und klicken Sie dann auf 'Rätsel anzeigen'.§04641§")
            ' The search-puzzle text reads no global state and is always built from the same five
            ' sentences.
            Case menuTopic.SearchPuzzle
                Hint = Ty("Suchrätsel lösen#In der Liste unter 'Gesucht' finden Sie alle Wörter, deren Übersetzungen in dem Buchstabenfeld versteckt sind.§04642§") & " "
                Hint &= Ty("Wenn Sie eine Übersetzung im Buchstabenfeld gefunden haben, markieren Sie sie (linke Maustaste gedrückt halten oder Shift + Cursortasten; unbedingt beim ersten Buchstaben des Wortes starten, nicht beim letzten!) und klicken Sie anschließend auf das passende Wort in der 'Gesucht'-Liste.§04643§") & " "
                Hint &= Ty("Der Computer trägt es nun unter 'Gefunden' ein.§04644§") & vbCrLf & vbCrLf
                Hint &= Ty("Sollten Sie sich bei einem Wort geirrt haben, so wählen Sie es nochmals unter 'Gefunden' an und klicken Sie auf 'Zurück'.§04645§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie ein Wort gar nicht finden, können Sie es in der 'Gesucht'-Liste anwählen und auf 'Vorsagen' klicken!§04646§")
            Case menuTopic.CrosswordCreate
                Hint = Ty("Kreuzworträtsel erstellen§07247§") & "#"
                Hint &= Ty("Das Programm versucht nun, ein möglichst kompaktes Rätsel zu berechnen (und sucht dafür so lange nach immer besseren Kombinationen, bis Sie die Berechnung abbrechen).§04649§") & " "
                Hint &= Ty("Warten Sie daher mindestens zwei oder drei Berechnungsversuche ab und klicken Sie dann auf 'Rätsel anzeigen'.§04650§")
            ' Crossword adds two optional sentences. The tip sentence appears when SymbolTipp or
            ' SymbolTipps is set, and the mistakes sentence under Crossword_ShowMistakes. The
            ' final note about spaces and brackets is always added.
            Case menuTopic.Crossword
                Hint = Ty("Kreuzworträtsel lösen#Wenn Sie mit den Pfeiltasten ein Feld im Kreuzworträtsel ansteuern oder mit der Maus darauf klicken, erscheinen am Bildrand die Fragen zu diesem Feld.§04651§") & " "
                Hint &= Ty("Geben Sie mit der Tastatur die Lösungsworte in das Kreuzworträtsel ein (Leertaste = Zeichen wieder löschen).§04652§") & vbCrLf & vbCrLf
                Hint &= Ty("Das umrandete Fragefeld gibt die aktuelle Schreibrichtung (waagerecht, senkrecht etc.) an.§04653§") & " "
                Hint &= Ty("Sie können die Schreibrichtung wechseln, indem Sie auf ein anderes Fragefeld klicken oder auf die Funktionstasten F2 und F3 drücken.§04654§") & " "
                Hint &= Ty("Durch wiederholtes Drücken auf die Funktionstasten können Sie alle Fragen zu einer Schreibrichtung durchblättern.§04655§") & vbCrLf & vbCrLf
                If gShow.SymbolTipp Or gShow.SymbolTipps Then
                    Hint &= Ty("Mit dem ?-Symbol unten in der Symbolleiste können Sie sich einen Buchstaben (bzw. mit dem ??-Symbol ein ganzes Wort) vorsagen lassen.§09666§") & vbCrLf & vbCrLf
                End If
                If gShow.Crossword_ShowMistakes Then
                    Hint &= Ty("Aktivieren Sie das Menü 'Fehler / Anzeigen', um alle falschen Eintragungen rot markieren zu lassen.§09667§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Hinweis: Leerzeichen und Klammern werden als eigene Felder eingegeben, z.B. 'denken (an)'; zusätzliche Lösungen werden durch Schrägstriche abgetrennt, z.B. 'setzen/stellen/legen'.§04657§")
            ' Like Crossword, the Memo text adds its tip sentence when either SymbolTipp or
            ' SymbolTipps is set.
            Case menuTopic.Memo
                Hint = Ty("Memo - Spielregeln#Das Spiel kann mit ein bis vier Spielern gespielt werden. Wer am Zug ist, darf zwei Memo-Karten aufdecken (linke Maustaste).§04658§") & " "
                Hint &= Ty("Wenn die Karten zusammenpassen, werden sie entfernt, der Spieler erhält Punkte{{points}} und darf noch einmal ziehen.§04659§") & " "
                Hint &= Ty("Passen die Karten nicht, so ist der nächste Spieler an der Reihe (rechte Maustaste). Spieler 2-4 können auch mitten im Spiel anfangen oder aufhören ('Exit') zu spielen.§04660§") & vbCrLf & vbCrLf
                If gShow.SymbolTipp Or gShow.SymbolTipps Then
                    Hint &= Ty("Klicken Sie auf das ?-Symbol unten in der Symbolleiste, um sich die passende Karte vorsagen zu lassen.§04661§")
                End If
            ' Only the ordering sentence depends on gShow.MemoImages_Order. The closing OK
            ' sentence is always appended.
            Case menuTopic.MemoImages
                Hint = Ty("Memo - Bilder auswählen#Anstelle der Schraffur können Sie auf der Rückseite der Memo-Karten auch Bilder anzeigen lassen.§04662§") & " "
                Hint &= Ty("Markieren Sie dazu ein Bild in der Liste und klicken Sie auf 'Bild hinzufügen'!§04663§")
                If gShow.MemoImages_Order Then
                    Hint &= Ty("Außerdem können Sie bestimmen, ob die Bilder zufällig angeordnet werden sollen oder blockweise, um das Wiederfinden von Karten zu erleichtern.§04664§")
                End If
                Hint &= Ty("Klicken Sie anschließend auf OK.§04665§")

            Case menuTopic.MedNotFound
                Hint = ""
            ' MedShow has hint text, but SetTopic leaves before storing MedShow, so this text is
            ' not reached through SetTopic.
            Case menuTopic.MedShow
                Hint = Ty("Media-Anzeige#Dieses Fenster zeigt Ihnen während des V+trainings zusätzliche Texte, Bilder und Videos zu den V+n{{vocabulary}} an, außerdem Informationen zu V+dateien usw.§04666§") & vbCrLf & vbCrLf
                Hint &= Ty("Sie können die Größe des Fensters ändern, indem Sie die Maus über den Rand (oder eine Ecke) des Fensters bewegen und ihn mit der linken Maustaste 'ziehen'.§04667§")
            Case menuTopic.Avi_OLD
                Hint = ""
            ' The sentence pointing to the options menu is added only when gShow.Options is set.
            Case menuTopic.Break
                Hint = Ty("Entspannungspause#Entspannungspausen sollen Ihnen die Gelegenheit geben, sich kurz zu erholen und den bisherigen Lernstoff etwas 'absinken' zu lassen.§04668§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie eine Entspannungspause vorzeitig beenden möchten, klicken Sie auf 'Abbrechen'.§04669§") & vbCrLf & vbCrLf
                If gShow.Options Then
                    Hint &= Ty("Hinweis: Im Menü 'Einstellungen / Optionen', Registerkarte 'Funktionen' können Sie die Häufigkeit und Dauer von Entspannungspausen verändern.§04670§")
                End If
            ' Evaluate has two independent optional sentences, one under Eval_Detailed and one
            ' under Eval_Settings.
            Case menuTopic.Evaluate
                Hint = Ty("Auswertung des V+trainings#Am Ende jeder Trainingslektion zeigt der+V+trainer eine statistische Auswertung der Lektion an.§04671§") & " "
                Hint &= Ty("Je nach Trainingstyp wird der Fehlerquotient angezeigt (d.h. wie viele V+einträge Sie wie gut gewusst haben) und die Beantwortungszeit (d.h. für wie viele V+einträge Sie wie lange überlegen mussten, um die richtige Antwort zu geben).§04672§") & vbCrLf & vbCrLf
                If gShow.Eval_Detailed Then
                    Hint &= Ty("In der Registerkarte 'Einzelauswertung' können Sie sehen, wie gut die einzelnen V+einträge bewertet wurden.§04673§") & " "
                End If
                If gShow.Eval_Settings Then
                    Hint &= Ty("Verwenden Sie die Schieberegler unten im Fenster u.a. um zu bestimmen, mit welchem Gewicht diese Lektion in die Gesamtbewertung der trainierten V+einträge eingeht.§04674§")
                End If
            Case menuTopic.ContUnit
                Hint = Ty("Unterbrochene Lektion fortsetzen#Bitte wählen Sie aus der Liste die Lektion aus, die Sie fortsetzen möchten, und klicken Sie anschließend auf 'Lektion fortsetzen'.§04675§") & vbCrLf & vbCrLf
                Hint &= Ty("Rechts sehen Sie nähere Informationen zur jeweils ausgewählten Lektion; um eine Lektion zu löschen, wählen Sie sie in der Liste aus und klicken Sie auf 'Lektion löschen'.§04676§")
            Case menuTopic.ExamResult
                Hint = Ty("Prüfungsergebnis#Dieses Fenster zeigt Ihnen das Gesamtergebnis Ihrer Prüfung an. Bewegen Sie die Maus über die Gesamtnote, um einen Notenschlüssel angezeigt zu bekommen.§04677§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie auf OK; anschließend können Sie noch einmal den ganzen geprüften Stoff durchgehen und Ihre vom+V+trainer korrigierten Eingaben mit den Lösungen vergleichen.§04678§")
                Hint &= Ty("Klicken Sie danach in der Symbolleiste auf 'Abbrechen'.§04679§")
            Case menuTopic.TutModel
                Hint = ""
            ' TutStart's text is fixed. TutStartSimple below has a shorter text of its own.
            Case menuTopic.TutStart
                Hint = Ty("Tutorium beginnen#In einem Tutorium übernimmt der+V+trainer die V+auswahl automatisch für Sie, indem er den Lernstoff auf einen Zeitraum von mehreren Wochen oder Monaten verteilt und auch für Wiederholungen sorgt.§04680§") & " "
                Hint &= Ty("Starten Sie daher ein Tutorium mit einer V+auswahl von mehreren hundert oder tausend V+einträgen.§04681§") & vbCrLf & vbCrLf
                Hint &= Ty("Für ein Tutorium mit automatischer Zeitplanung stellen Sie ein, bis zu welchem Datum Sie den ausgewählten Lernstoff beherrschen möchten (z.B. bis zu einer Prüfung{{-}}).§04682§") & vbCrLf & vbCrLf
                Hint &= Ty("Im Terminkalender können Sie dann eintragen, an welchen Wochentagen Sie wie viel Zeit zum Lernen haben, indem Sie Tage im Terminkalender markieren und dann auf eine der Schaltflächen klicken. (Sie können diesen Zeitplan nachträglich ändern.)§04683§") & vbCrLf & vbCrLf
                Hint &= Ty("Stellen Sie in der Registerkarte 'Einstellungen' ein, wie gründlich Sie die V+n{{vocabulary}} durchnehmen möchten.§04684§") & " "
                Hint &= Ty("Bei aktivierter Zeitplanung berechnet der+V+trainer dabei automatisch, welches durchschnittliche Tagespensum sich aus Ihren Einstellungen ergibt.§04685§") & vbCrLf & vbCrLf
                Hint &= Ty("In der Registerkarte 'Tutor' können Sie Ihrem Tutor ein Gesicht und einen Charakter geben.§04686§")
            Case menuTopic.TutRemark
                Hint = Ty("Ihr Tutor#Ihr Tutor begleitet und kommentiert Ihren Lernfortschritt während des Tutoriums.§04687§") & " "
                Hint &= Ty("Wenn Ihnen Ihr Tutor nicht mehr gefällt, können Sie das Tutorium jedoch auch von einem anderen Tutor weiterführen lassen.§04688§") & " "
                Hint &= Ty("Klicken Sie dazu auf die Schaltfläche 'Tutor und Zeitplan ändern' und geben Sie Ihrem Tutor dann in der Registerkarte 'Tutor' ein anderes Gesicht und einen anderen Charakter!§04689§")
            ' Like Filter and Unit, TutUnit names the single training type when TrainTypeCount is
            ' 1. It adds the chapter-selection note only under gShow.FilterNormal.
            Case menuTopic.TutUnit
                Hint = Ty("Tutoriums-Lektion#Ihr Tutor wählt für Sie den Lernstoff für jeden Tag aus und sorgt automatisch für die Wiederholung insbesondere von schwierigen V+einträgen.§04690§") & vbCrLf & vbCrLf
                Hint &= Ty("Lernen Sie jeden Tag so lange, bis die Anzeige 'Bisher bearbeitet' grün wird - dann ist Ihr Soll für den Tag erfüllt, und Sie werden pünktlich zum gewünschten Zeitpunkt den gesamten Lernstoff durchgelernt haben!§04691§") & vbCrLf & vbCrLf
                Hint &= Ty("Falls Sie Ihr Tagespensum auf mehrere kleine Lektionen verteilen möchten, können Sie die V+auswahl für die nächste Tutoriums-Lektion abändern.§04692§") & " "
                If gShow.TrainTypeCount = 1 Then
                    Hint &= Tx(Ty("Starten Sie die Tutoriums-Lektion, indem Sie am rechten Rand auf '~1' klicken!§09668§"), gShow.TrainTypeName) & vbCrLf & vbCrLf
                Else
                    Hint &= Ty("Starten Sie die Tutoriums-Lektion, indem Sie am rechten Rand einen Trainingstyp auswählen!§04693§") & vbCrLf & vbCrLf
                End If
                If gShow.FilterNormal Then
                    Hint &= Ty("Hinweis: Nur wenn Sie zwischendurch einmal selbst die V+auswahl bestimmen möchten, klicken Sie auf 'Kapitelauswahl'.§04694§")
                End If
            Case menuTopic.TutUnitSettings
                Hint = Ty("Optionen für die Tutoriumslektion#Mit diesem Menü können Sie verschiedene Elemente in der Anzeige der nächsten Tutoriumslektion ein- oder ausblenden.§04695§") & vbCrLf & vbCrLf
                Hint &= Ty("Falls Sie eine eigene V+datei erstellen und diese (z.B. kursbegleitend) laufend um neue V+einträge erweitern, sollte die Option 'Neu eingegebene V+einträge in laufende Tutorien aufnehmen' aktiviert sein.§04696§")
            Case menuTopic.TutProgress
                Hint = Ty("Tutorium - Lernfortschritt#Diese Grafik zeigt Ihnen an, wie weit Sie in Ihrem Tutorium schon gekommen sind:§04697§") & " "
                Hint &= Ty("Zu Beginn des Tutoriums liegen alle V+kärtchen auf der Vorrats-Fläche; das Tutorium ist beendet, sobald alle die 'Gelernt'-Fläche erreicht haben.§04698§") & vbCrLf & vbCrLf
                Hint &= Ty("Jedes Mal, wenn ein V+eintrag in einer Tutoriums-Lektion erfolgreich gelernt wurde, rückt das Kärtchen eine Fläche nach rechts; einige V+einträge werden jedoch (je nach Strenge des Tutors) auch nach links zurückgestuft, wenn sie häufigere Wiederholung benötigen.§04699§") & " "

            Case menuTopic.TutEnd
                Hint = ""

            Case menuTopic.TutStartSimple
                Hint = Ty("Tutorium beginnen#In einem Tutorium übernimmt der+V+trainer die V+auswahl automatisch für Sie, indem er den Lernstoff auf einen Zeitraum von mehreren Wochen oder Monaten verteilt und auch für Wiederholungen sorgt.§09688§") & " "
                Hint &= Ty("Wählen Sie zum Starten des Tutoriums daher eine große Anzahl von V+einträgen (bzw. alle V+einträge) aus.§09689§") & vbCrLf & vbCrLf
                Hint &= Ty("Bestimmen Sie anschließend, ob Sie die ausgewählten V+einträge bis zu einem festen Zieldatum (z.B. einem Prüfungstermin), mit einem festen Tagespensum oder mit festen Abfrageintervallen lernen möchten.§09690§") & vbCrLf & vbCrLf

            Case menuTopic.OutputFrame
                Hint = ""

            ' strHintSave is appended after the preview sentence. With OutputFrame_Settings off,
            ' the text ends with two line breaks.
            Case menuTopic.PrintCard
                Hint = Ty("V+kärtchen drucken#Diese Funktion druckt die zuvor ausgewählten V+einträge so auf die Vorder- und Rückseite Ihres Druckerpapiers, dass die Blätter zu Karteikarten zerschnitten werden können.§04700§") & vbCrLf & vbCrLf
                Hint &= Ty("Geben Sie unter 'Layout' an, wie viele Kärtchen Sie aus einem Blatt herstellen möchten, und bestimmen Sie die Schriftgröße.§04701§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie in der Symbolleiste auf das 'Vorschau'-Symbol, um eine Druckvorschau auf dem Bildschirm zu sehen; klicken Sie auf das Druckersymbol, um mit dem Drucken zu beginnen.§04702§") & vbCrLf & vbCrLf
                Hint &= strHintSave

            Case menuTopic.PrintCardHeader
                Hint = ""

            Case menuTopic.PrintCardInfo
                Hint = Ty("V+kärtchen drucken#Da die Blätter auf der Vorder- und Rückseite bedruckt werden müssen, drucken Sie zunächst die Vorderseite und legen Sie das Papier wieder in den Drucker ein, um die Rückseite bedrucken zu lassen.§04703§")

            ' gUserInterface.LangNameNative is passed with the first text. TextExport, TextImport,
            ' SmartAudio, SmartMobile and EditView pass it the same way.
            Case menuTopic.PrintList
                Hint = Tx(Ty("V+liste drucken#Stellen Sie hier ein, wie eine Zeile Ihrer V+liste aufgebaut sein soll (z.B. eine Liste aus den vier Elementen 'Nummer' - 'Fremdsprache' - '~1' - 'Wortart'; oder ein V+test aus den zwei Elementen 'Fremdsprache' - 'Unterstrich').§04704§"), _
                    gUserInterface.LangNameNative) & " "
                Hint &= Ty("Klicken Sie auf ein Element in der Zeile, um es genauer zu bearbeiten (z.B. um die Ausrichtung auf 'rechtsbündig' zu stellen).§04705§") & vbCrLf & vbCrLf
                Hint &= Ty("Verwenden Sie das 'Vorschau'-Symbol in der Symbolleiste, um sich die Wirkung der verschiedenen Einstellungen auf dem Bildschirm anzeigen zu lassen.§04706§") & " "
                Hint &= Ty("Wenn Sie mit den Einstellungen zufrieden sind, klicken Sie auf das Drucker-Symbol, um mit dem Drucken zu beginnen.§04707§") & vbCrLf & vbCrLf
                Hint &= strHintSave

            Case menuTopic.PrintListInfo

                Hint = Ty("V+liste drucken#Stellen Sie den Seitenbereich ein, den Sie mit den eben vorgenommenen Einstellungen drucken möchten, und klicken Sie auf 'Drucken'!§04708§")

            Case menuTopic.PrintCross
                Hint = Ty("Kreuzworträtsel drucken#Stellen Sie hier ein, wie Sie das Kreuzworträtsel-Feld und die zugehörigen 'Fragen' drucken möchten und klicken Sie anschließend auf das Drucker-Symbol in der Symbolleiste.§04709§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit der Einstellung 'Textfelder' können Sie bestimmen, ob Sie das unausgefüllte Rätsel, den aktuellen Bearbeitungsstand oder die vollständig ausgefüllte Lösung{{-}} drucken möchten.§04710§") & vbCrLf & vbCrLf
                Hint &= strHintSave
            Case menuTopic.PrintCrossInfo
                Hint = ""
            Case menuTopic.PrintSearch
                Hint = Ty("Suchrätsel drucken#Stellen Sie hier ein, wie Sie das Suchrätsel-Feld und die zugehörigen 'Fragen' drucken möchten und klicken Sie anschließend auf das Drucker-Symbol in der Symbolleiste.§04711§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit der Einstellung 'Markierungen' können Sie bestimmen, ob Sie das unausgefüllte Rätsel, den aktuellen Bearbeitungsstand oder die vollständig ausgefüllte Lösung{{-}} drucken möchten.§04712§") & vbCrLf & vbCrLf
                Hint &= strHintSave

            Case menuTopic.PrintDoc
                Hint = ""

            Case menuTopic.OutputStyle
                Hint = Ty("Ausgabeformat einstellen#Mit diesem Fenster können Sie genauer einstellen, wie der fremdsprachige bzw. deutsche Teil der V+einträge gedruckt werden soll (z.B. nur Stichwörter ohne Beispielsätze usw.).§04713§")

            Case menuTopic.PrintPreview
                Hint = Ty("Druck-Vorschau#Stellen Sie die Seite ein, zu der Sie eine Vorschau sehen möchten, und bestimmen Sie die Vergrößerung (Zoom).§04714§") & " "
                Hint &= Ty("Sie können das Vorschau-Fenster auf jede beliebige Größe bringen.§04715§")

            ' The three Smart Audio sentences about the tabs need gShow.SmartAudioComplex. The
            ' save sentence and strHintSave follow either way.
            Case menuTopic.SmartAudio
                Hint = Ty("Smart Audio#Mit der Smart-Audio-Funktion können Sie aus den ausgewählten V+einträgen eine 'Hörlektion' erstellen und im WAV- oder MP3-Format speichern.§04716§") & " "
                Hint &= Ty("Diese so erstellten Dateien lassen sich anschließend auf eine (Audio-)CD brennen oder auf einen MP3-Player, einen iPod oder ein MP3-fähiges Handy überspielen.§04717§") & vbCrLf & vbCrLf
                If gShow.SmartAudioComplex Then
                    Hint &= Tx(Ty("In der Registerkarte 'Inhalt' stellen Sie zunächst ein, in welcher Abfolge die ausgewählten V+n{{keywords}} bzw. Sätze vorgesprochen werden sollen (z.B. 'Fremdsprache' -> '~1').§04718§"), _
                                gUserInterface.LangNameNative) & " "
                    Hint &= Ty("Klicken Sie auf 'Einstellungen', um die gewählte(n) Abfolge(n) genau einzustellen (z.B. die Länge der Pausen zum Nachsprechen, die Lautstärke zum Mitsprechen etc.).§04719§") & vbCrLf & vbCrLf
                    Hint &= Ty("In der Registerkarte 'Wiederholungen' können Sie festlegen, wie häufig (d.h. nach welchem Lernsystem) die V+einträge innerhalb der Hörlektion wiederholt werden sollen.§04720§") & _
                            vbCrLf & vbCrLf
                End If
                Hint &= Ty("Wenn Sie alle Einstellungen vorgenommen haben, klicken Sie auf das Disketten-Symbol in der Symbolleiste!§04721§") & vbCrLf & vbCrLf
                Hint &= strHintSave

            Case menuTopic.SmartAudioSeq
                Hint = Ty("Smart Audio - Sprech-Abfolge#Dieses Menü ermöglicht Ihnen, die gewählte Sprech-Abfolge genau Ihren Vorstellungen anzupassen.§04722§") & vbCrLf & vbCrLf
                Hint &= Ty("Vor und nach dem Sprechen einer V+{{keyword}} können Sie Sprechpausen aktivieren, deren Länge entweder einheitlich festgelegt ist (z.B. immer 1 Sekunde), oder von der Länge der gesprochenen V+{{keyword}} abhängt, z.B. eine Pause zum Nachsprechen, die genauso lang ist wie die eben vorgesprochene V+{{keyword}} (1x Sprechdauer) oder auch doppelt so lang (2x Sprechdauer) etc.§04723§") & " "
                Hint &= Ty("Bitte aktivieren Sie die gewünschten Pausentypen und stellen Sie deren Dauer mit den Tasten + und - ein.§04724§") & vbCrLf & vbCrLf
                Hint &= Ty("Sie können auch die Lautstärke eines Elements reduzieren, um es beim Anhören gleichzeitig mitsprechen zu können.§04725§")


            Case menuTopic.SmartAudioInfo
                Hint = ""

            ' Smart Mobile mirrors Smart Audio: the tab sentences need gShow.SmartMobileComplex,
            ' and the save sentence and strHintSave always follow.
            Case menuTopic.SmartMobile
                Hint = Ty("Smart Mobile#Mit der Smart-Mobile-Funktion können Sie aus den ausgewählten V+einträgen eine 'Bildfolge' erstellen und die Bilder z.B. im PNG- oder JPG-Format speichern.§08940§") & " "
                Hint &= Ty("Die so erstellten Dateien können Sie anschließend z.B. auf Ihr Handy oder ein anderes Mobilgerät übertragen, um die V+einträge unterwegs anzusehen und zu lernen.§08941§") & vbCrLf & vbCrLf
                If gShow.SmartMobileComplex Then
                    Hint &= Tx(Ty("In der Registerkarte 'Inhalt' stellen Sie ein, was auf den Bildern angezeigt werden soll (z.B. V+n{{keywords}} oder Sätze) und in welcher Sprachrichtung (z.B. 'Fremdsprache' -> '~1').§08942§"), _
                                gUserInterface.LangNameNative) & " "
                    Hint &= Ty("In der Registerkarte 'Wiederholungen' können Sie festlegen, wie häufig (d.h. nach welchem Lernsystem) die V+einträge innerhalb der Bildfolge wiederholt werden sollen.§08943§") & _
                            vbCrLf & vbCrLf
                    Hint &= Ty("Die Registerkarte 'Ausgabeformat' ermöglicht genaue Einstellungen zum Grafikformat und zur Bildgröße. Bitte entnehmen Sie der Bedienungsanleitung Ihres Handys bzw. Mobilgeräts, welche Formate und Größen auf dem jeweiligen Gerät dargestellt werden können.§08944§") & _
                            vbCrLf & vbCrLf
                End If
                Hint &= Ty("Wenn Sie alle Einstellungen vorgenommen haben, klicken Sie auf das Disketten-Symbol in der Symbolleiste!§08945§") & vbCrLf & vbCrLf
                Hint &= strHintSave

            Case menuTopic.SmartMobileInfo
                Hint = ""

            Case menuTopic.SmartMobilePreview
                Hint = Ty("Smart Mobile - Vorschau#In diesem Fenster können Sie an einigen Beispielen sehen, wie die Bildfolge mit den aktuellen Einstellungen aussehen wird.§08946§") & " "
                Hint &= Ty("Verwenden Sie die Schaltflächen unten im Fenster, um zum ersten, vorigen, nächsten oder letzten Bild zu springen.§08947§") & " "

            ' TextFile_ExportFirstLast picks one of two first sentences. TextFile_ExportSettings
            ' adds the settings sentence just before strHintSave.
            Case menuTopic.TextExport
                If gShow.TextFile_ExportFirstLast Then
                    Hint = Tx(Ty("Textdatei speichern#Klicken Sie in der Registerkarte 'Aufbau' auf das Feld 'Hauptteil' und stellen Sie mit Hilfe der Liste 'Element einfügen' " & _
                                "eine Reihe von Elementen zusammen - z.B. [Fremdsprache: Stichwörter]<TAB>[~1: Stichwörter]<ENTER>.§04726§"), _
                                    gUserInterface.LangNameNative) & vbCrLf & vbCrLf
                Else
                    Hint = Tx(Ty("Textdatei speichern#Stellen Sie in der Registerkarte 'Aufbau' mit Hilfe der Liste 'Element einfügen' " & _
                                "eine Reihe von Elementen zusammen - z.B. [Fremdsprache: Stichwörter]<TAB>[~1: Stichwörter]<ENTER>.§09669§"), _
                                    gUserInterface.LangNameNative) & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Sie können der Textdatei so genau den Aufbau geben, den Sie benötigen.§04727§") & " "
                Hint &= Ty("Am unteren Rand können Sie die Sortier-Reihenfolge ändern, in der die ausgewählten V+einträge in die Textdatei geschrieben werden.§04728§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie auf das Disketten-Symbol in der Symbolleiste, um den Namen der Textdatei einzugeben und die Textdatei erstellen zu lassen.§04729§") & vbCrLf & vbCrLf
                If gShow.TextFile_ExportSettings Then
                    Hint &= Ty("In der Registerkarte 'Einstellungen' finden Sie weitere Optionen, die die Einzelheiten des Textexports regeln.§04730§") & vbCrLf & vbCrLf
                End If
                Hint &= strHintSave

            ' TextFile_ImportFirstLast picks the second sentence, and TextFile_ImportSettings adds
            ' two settings sentences before strHintSave.
            Case menuTopic.TextImport
                Hint = Ty("Textdatei importieren#Damit der+V+trainer V+einträge aus einer Textdatei einlesen kann, müssen Sie ihm den Aufbau dieser Textdatei mitteilen.§04731§") & " "
                If gShow.TextFile_ImportFirstLast Then
                    Hint &= Ty("Klicken Sie dazu in der Registerkarte 'Aufbau' auf das Feld 'Hauptteil' und geben Sie mit Hilfe der Liste 'Element einfügen' den Aufbau an.§04732§") & vbCrLf & vbCrLf
                Else
                    Hint &= Ty("Geben Sie dazu in der Registerkarte 'Aufbau' mit Hilfe der Liste 'Element einfügen' den Aufbau an.§09670§") & vbCrLf & vbCrLf
                End If
                Hint &= Tx(Ty("Ein typischer Aufbau ist:  [Fremdsprache: Stichwörter]<TAB>[~1: Stichwörter]<ENTER>§04733§"), _
                                    gUserInterface.LangNameNative) & vbCrLf & vbCrLf
                If gShow.TextFile_ImportSettings Then
                    Hint &= Ty("Hinweis: In der Registerkarte 'Einstellungen' finden Sie weitere Optionen, die die Einzelheiten des Textimports regeln.§04734§") & " "
                    Hint &= Ty("Dort lässt sich auch die Codierung bestimmen, in der die Textdatei gespeichert ist (z.B. Unicode).§04735§") & vbCrLf & vbCrLf
                End If
                Hint &= strHintSave

            ' Export's text is fixed apart from strHintSave at the end.
            Case menuTopic.Export
                Hint = Ty("V+einträge exportieren#Mit dieser Funktion können Sie aus den V+einträgen, die Sie in der aktuell geöffneten V+datei ausgewählt haben, eine neue V+datei erstellen bzw. die V+einträge einer bestehenden Datei hinzufügen.§04736§") & vbCrLf & vbCrLf
                Hint &= Ty("Geben Sie dazu ein oder mehrere Zieldateien an und klicken Sie auf 'V+einträge exportieren'.§04737§") & vbCrLf & vbCrLf
                Hint &= strHintSave

            Case menuTopic.ExportInfo
                Hint = ""

            Case menuTopic.CompileMedia
                Hint = ""

            Case menuTopic.CompileMediaInfo
                Hint = ""

            ' The sorting and filtering sentence needs either ImportWeb_Filter or ImportWeb_Sort.
            Case menuTopic.Download
                Hint = Ty("V+dateien aus dem Internet laden#Diese Funktion bietet Ihnen eine komfortable Möglichkeit, den+V+trainer mit zusätzlichen V+dateien in verschiedenen Sprachen zu erweitern.§04738§") & vbCrLf & vbCrLf
                Hint &= Ty("Diese Erweiterungsdateien wurden von anderen Anwendern erstellt und stehen im Internet allen Anwendern des+V+trainers zur Verfügung.§04739§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie auf die (Sprach-)Kategorien, für die Sie sich interessieren, und markieren Sie in der Tabelle eine oder mehrere V+dateien, die Sie laden möchten.§04740§") & " "
                Hint &= Ty("(Dateien, die Sie früher bereits geladen haben, sind in der rechten Spalte mit einem Häkchen markiert.)§04741§") & " "
                Hint &= Ty("Klicken Sie anschließend auf das Download-Symbol, um die Dateien aus dem Internet in den+V+trainer zu importieren.§04742§") & vbCrLf & vbCrLf
                If gShow.ImportWeb_Filter Or gShow.ImportWeb_Sort Then
                    Hint &= Ty("Da das Angebot im Internet ständig erweitert wird, haben Sie die Möglichkeit, die Liste der verfügbaren Dateien zu sortieren und zu filtern, um schnell herauszufinden, ob in der Zwischenzeit neue V+dateien hinzugekommen sind, die Sie interessieren.§04743§")
                End If

            Case menuTopic.Sort
                Hint = Ty("Sortierung einstellen#Mit diesem Fenster, das Sie von verschiedenen Stellen des+V+trainers aus aufrufen können, geben Sie an, in welcher Reihenfolge die V+einträge gedruckt, exportiert oder angezeigt werden sollen.§04744§") & vbCrLf & vbCrLf
                Hint &= Ty("Geben Sie z.B. 'Sortieren nach Kapitel_Nr, dann nach Deutsch' ein, um die V+einträge nach Kapiteln und innerhalb der Kapitel alphabetisch nach dem deutschen Stichwort zu sortieren.§04745§") & vbCrLf & vbCrLf
                Hint &= Ty("Sie können die V+einträge auch nach ihren persönlichen Lernergebnissen sortieren (z.B. Wertung, Erstes / Letztes Lerndatum, Anzahl der Lektionen usw.).§04746§") & vbCrLf & vbCrLf
                Hint &= Ty("Hinweis: Bitte beachten Sie den Unterschied zwischen 'Kapitel_Nr' (das die vorgegebene Kapitelreihenfolge herstellt) und 'Kapitel' (das alphabetisch nach den Kapitelnamen sortiert)!§04747§")

            Case menuTopic.SaveAs
                Hint = ""
            Case menuTopic.Adopt
                Hint = ""

            Case menuTopic.VFileCopy
                Hint = ""

            Case menuTopic.Extract
                Hint = ""
            Case menuTopic.FileSettings_Overview_OLD
                Hint = ""
            Case menuTopic.FileSettings
                Hint = Ty("Einstellungen zur V+datei#Dieses Menü zeigt verschiedene Einstellungen zur aktuell geöffneten V+datei an: die beiden Sprachen (z.B. Englisch / Deutsch); die Media-Pfade, unter denen z.B. Vertonungen zu den V+n{{vocabulary}} gespeichert sind; die Trainingstypen, die man mit den V+n{{vocabulary}} dieser Datei verwenden kann; Angaben zum Autor, Copyright und Inhalt der Datei; eine Statistik zum Umfang der Datei usw.§04748§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie Einstellungen ändern möchten, klicken Sie anschließend auf OK, um die Änderungen wirksam werden zu lassen.§04749§")

            ' The category sentence is added only under gShow.FileInfo_Cat, and the closing OK
            ' sentence follows in every case.
            Case menuTopic.FileNew
                Hint = Ty("Neue V+datei#Um eine neue V+datei zu erstellen, geben Sie hier deren Namen ein und die beiden Sprachen der Datei (z.B. Englisch / Deutsch).§04750§") & " "
                If gShow.FileInfo_Cat Then
                    Hint &= Ty("Verwenden Sie die Registerkarte 'Zusatzkategorien', wenn Sie Ihre V+datei nach Kapiteln, Wortarten, Stichwörtern oder anderen Kriterien strukturieren möchten.§04751§") & vbCrLf & vbCrLf
                End If
                Hint &= Ty("Klicken Sie dann auf OK. Sie können alle Einstellungen dieses Menüs auch nachträglich noch verändern.§04752§")

            Case menuTopic.Styles
                Hint = Ty("Schriftstile bearbeiten#Ein Schriftstil fasst mehrere Informationen zusammen: eine Schriftart (z.B. Arial), eine Schriftgröße (z.B. 12 Punkt), Stilmerkmale (z.B. fett, kursiv) und eine Schriftfarbe.§04753§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit diesem Menü bestimmen Sie die Schriftstile, die in der geöffneten V+datei verwendet werden.§04754§") & " "
                Hint &= Ty("Klicken Sie auf 'Hinzufügen', um einen neuen Schriftstil zu erstellen, zu benennen und seine Merkmale festzulegen.§04755§") & " "
                Hint &= Ty("Der Schriftstil kann dann bei der V+eingabe verwendet werden.§04756§")

            ' Edit_Table has two optional closing sentences, one under Edit_View and one under
            ' Edit_CatCreate.
            Case menuTopic.Edit_Table
                Hint = Ty("V+tabelle und Zusatzkategorien#Diese Ansicht zeigt Ihnen die V+einträge der geöffneten V+datei in einer Tabelle.§04757§") & " "
                Hint &= Ty("Außerdem können Sie mit den Auswahlfeldern oben im Bild zusätzliche Tabellen anzeigen lassen (z.B. eine Liste der 'Kapitel' oder der 'Wortarten').§04758§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie auf die letzte Zeile der oberen Tabellen, um neue Einträge einzugeben (z.B. den Namen eines neuen Kapitels).§04759§") & " "
                Hint &= Ty("In der V+tabelle unten können Sie dann einzelne V+einträge mit diesen Einträgen verknüpfen, indem Sie z.B. die Kapitel_Nr des neuen Kapitels eingeben.§04760§") & vbCrLf & vbCrLf
                If gShow.Edit_View Then
                    Hint &= Ty("Klicken Sie auf 'Ansicht', um zu bestimmen, welche Spalten in der V+tabelle angezeigt werden sollen.§04761§") & " "
                End If
                If gShow.Edit_CatCreate Then
                    Hint &= Ty("Mit dem Menü 'Zusatzkategorien' erstellen Sie weitere Spalten und Tabellen.§04762§")
                End If

            ' Edit_Entry and the old overview topic share one text. Edit_Entry is also the topic
            ' ShowHint still shows automatically for low user levels when automatic hints are
            ' blocked.
            Case menuTopic.Edit_Overview_OLD, menuTopic.Edit_Entry
                Hint = Ty("V+einträge eingeben#Mit diesem Editor können Sie eigene V+einträge eingeben, mit denen Sie alle Funktionen des+V+trainers nutzen können.§04763§") & " "
                Hint &= Ty("Bitte lesen Sie hierzu den ausführlichen Hilfe-Text!§04764§") & vbCrLf & vbCrLf
                Hint &= Ty("Am linken Rand finden Sie Schaltflächen, mit denen Sie z.B. V+einträge löschen und erstellen können, sowie Optionen, um verschiedene Eingabefelder für V+n{{vocabulary}}, Zusatzinformationen, Media-Verweise usw. sichtbar zu machen.§04765§") & " "
                If gShow.Dict Then
                    Hint &= Ty("Klicken Sie auf 'Wörterbuch', um V+einträge aus e-Wörterbüchern oder aus anderen V+dateien zu übernehmen.§08197§")
                End If

            Case menuTopic.EditSettings
                Hint = Ty("Einstellungen zur V+eingabe#Hier finden Sie einige Einstellungen, die die Eingabe von V+n{{vocabulary}} steuern.§04767§") & " "
                Hint &= Ty("Im Abschnitt 'Vorschau' legen Sie fest, welche Teile des aktuellen V+eintrags in der Vorschau (Registerkarte 'Eingabe') angezeigt werden sollen.§04768§")
            Case menuTopic.EditView
                Hint = Tx(Ty("Ansicht#Mit diesem Fenster steuern Sie, welche Spalten der V+tabelle (z.B. Fremdsprache, ~1, V+eintrag-Nr., Kapitelnummer) sichtbar und welche verborgen sind.§04769§"), _
                                    gUserInterface.LangNameNative)
            Case menuTopic.EditCategories
                Hint = Ty("Zusatzkategorien erstellen / löschen#Verwenden Sie dieses Fenster, um Zusatzkategorien zu erstellen, nach denen Sie Ihre V+einträge strukturieren können.§04770§") & vbCrLf & vbCrLf
                Hint &= Ty("Geben Sie z.B. als Name 'Kapitel' ein, als Typ 'Eindeutige Zuordnung' und klicken Sie auf 'Hinzufügen'.§04771§") & " "
                Hint &= Ty("Sie können dann eine Liste von Kapitelnamen eingeben und jeden V+eintrag einem Kapitel zuordnen.§04772§")
            Case menuTopic.EditCategory
                Hint = Ty("Zusatzkategorien bearbeiten#Mit dieser Funktion können Sie die Zusatzkategorien Ihrer V+datei (z.B. die Kapitelnamen) bearbeiten.§04773§") & " "
                Hint &= Ty("Markieren Sie dazu ein oder mehrere Zeilen in der Tabelle und klicken Sie auf eine der Schaltflächen auf der rechten Seite, um die ausgewählten Einträge zu verschieben, zu löschen, zu kopieren, aufzuteilen etc.§04774§") & vbCrLf & vbCrLf
                Hint &= Ty("Ihre Änderungen werden erst dann in die V+datei übernommen, wenn Sie auf 'Übernehmen' klicken.§04775§") & " "
                Hint &= Ty("Klicken Sie dagegen auf 'Verwerfen', um alle Änderungen rückgängig zu machen.§04776§")
            Case menuTopic.EditTwins
                Hint = Ty("Doppelte V+einträge suchen#Mit dieser Funktion können Sie überprüfen, ob Ihre V+datei z.B. mehrere V+einträge mit denselben deutschen V+n{{keywords}} enthält.§04777§") & " "
                Hint &= Ty("Geben Sie hier ein, in welchen Feldern die V+einträge übereinstimmen sollen.§04778§") & " "
                Hint &= Ty("Klicken Sie anschließend auf OK; in der V+tabelle werden dann nur V+einträge angezeigt, die in allen gewählten Feldern doppelt oder mehrfach vorkommen.§04779§")
            Case menuTopic.EditTable
                Hint = ""
            Case menuTopic.Media
                Hint = Ty("Media-Verweis erstellen#Mit diesem Fenster laden oder erstellen Sie eine Media-Datei (eine Vertonung, ein Bild, ein Video, einen Text) und verknüpfen sie mit einer V+{{keyword}} oder einem Satz.§04780§") & " "
                Hint &= Ty("Klicken Sie z.B. in der Registerkarte 'Audio' auf das Mikrofon und sprechen Sie das Wort 'Katze' ein, um die V+{{keyword}} 'Katze' zu vertonen.§04781§") & " "
                Hint &= Ty("Beim V+training wird diese Vertonung dann für den Anwender abgespielt.§04782§")
            Case menuTopic.Media_Audio
                Hint = ""
            Case menuTopic.Media_Picture
                Hint = ""
            Case menuTopic.Media_Video
                Hint = ""
            Case menuTopic.Media_Text
                Hint = ""
            Case menuTopic.Media_Phonetic
                Hint = ""
            Case menuTopic.MediaOpt
                Hint = ""
            Case menuTopic.MediaCompose
                Hint = ""
            Case menuTopic.MediaEdit
                Hint = ""
            Case menuTopic.MediaSelect
                Hint = ""
            Case menuTopic.FontHelp_OLD
                Hint = Ty("Eingabehilfen#Diese Aufstellung zeigt Ihnen, wie Sie mit dem+V+trainer Sonderzeichen eingeben können.§04783§")
            Case menuTopic.Styles_Pic
                Hint = Ty("Darstellung von Bildern#Wenn die V+einträge der geöffneten V+datei mit Bilddateien verknüpft sind, können Sie in diesem Fenster bestimmen, wie diese Bilder dargestellt werden sollen.§06856§") & " "
                Hint &= Ty("Aktivieren Sie die oberste Option, um die Bilder direkt in den V+{{vocabulary}}-Anzeigefeldern darstellen zu lassen (statt extern im Fenster 'Media-Anzeige' etc.).§06857§") & vbCrLf & vbCrLf
                Hint &= Ty("Im Abschnitt 'Bildgröße' legen Sie fest, in welchen Grenzen die Bilder vergrößert oder verkleinert werden sollen, damit sie (auch bei unterschiedlichen Anzeigefeld-Größen) stets optimal angezeigt bzw. gedruckt werden.§06858§") & vbCrLf & vbCrLf
                Hint &= Ty("Im Abschnitt 'Farben' können Sie Hintergrund- und Rahmenfarbe für die Bilder festlegen.§06859§")
            ' Options has a fixed text, while all six of its tab topics below have empty hints.
            Case menuTopic.Options
                Hint = Ty("Optionen#Dieses Fenster bietet eine Fülle von Optionen, mit denen Sie das Aussehen, die Steuerung und die Funktionsweise des V+trainings beeinflussen können.§04784§") & vbCrLf & vbCrLf
                Hint &= Ty("Alle Optionen sind sinnvoll voreingestellt; Sie müssen sie also nur verändern, wenn Sie Funktionen des V+trainings in bestimmter Weise verändern möchten.§04785§") & vbCrLf & vbCrLf
                Hint &= Ty("Die Optionen beziehen sich überwiegend auf die Trainingsbereiche 'Lernen' und 'Üben' (nicht 'Spielen').§04786§")
            Case menuTopic.Options_Layout
                Hint = ""
            Case menuTopic.Options_View
                Hint = ""
            Case menuTopic.Options_Controls
                Hint = ""
            Case menuTopic.Options_Media
                Hint = ""
            Case menuTopic.Options_Functions
                Hint = ""
            Case menuTopic.Options_Music
                Hint = ""
            Case menuTopic.Systems
                Hint = ""
            ' Of the three learning-system topics, only Systems has no hint. Systems_Training and
            ' Systems_Tutorial have fixed texts.
            Case menuTopic.Systems_Training
                Hint = Ty("Lernsysteme bearbeiten#Lernsysteme steuern die Reihenfolge, in der V+einträge während einer Lektion abgefragt und wiederholt werden.§04787§") & vbCrLf & vbCrLf
                Hint &= Ty("Auf einer Reihe von Flächen befinden sich die V+einträge zunächst ganz links und wandern bei jeder richtigen Antwort eine Fläche weiter nach rechts, bei jeder falschen wieder zurück.§04788§") & " "
                Hint &= Ty("Je weiter sie gekommen sind, desto länger 'warten' sie, bevor sie wieder abgefragt werden.§04789§") & " "
                Hint &= Ty("Wenn z.B. ein V+eintrag auf Fläche 2 landet und für Fläche 2 eine 'Wartezeit' von 20 eingestellt ist, so werden zwischendurch 20 andere V+einträge abgefragt, bevor er wiederholt wird.§04790§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit dieser Funktion können Sie die vorgegebenen Lernsysteme bearbeiten (d.h. die Anzahl der Flächen und die Wartezeiten ändern) und neue Lernsysteme eingeben.§04791§") & " "
                Hint &= Ty("Klicken Sie anschließend auf 'Änderungen übernehmen', um Ihre Eingaben abzuspeichern.§04792§")
            Case menuTopic.Systems_Tutorial
                Hint = Ty("Tutorsysteme bearbeiten#Tutorsysteme steuern die Abfolge, in der V+einträge in einem Tutorium abgefragt und wiederholt werden.§04793§") & vbCrLf & vbCrLf
                Hint &= Ty("Die V+einträge bewegen sich im Laufe der Wochen oder Monate, die das Tutorium dauert, vom 'Vorrat' zur Fläche 'Gelernt', wobei besonders schwierige V+einträge auch zurückgestuft werden können.§04794§") & " "
                Hint &= Ty("Je weiter sie gekommen sind, desto länger 'warten' sie, bevor sie wieder abgefragt werden.§04795§") & " "
                Hint &= Ty("Wenn z.B. ein V+eintrag auf Fläche 3 landet und für Fläche 3 eine 'Wartezeit' von 14 eingestellt ist, so wird dieser V+eintrag erst nach 14 Lerntagen wieder abgefragt.§04796§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit dieser Funktion können Sie die vorgegebenen Tutorsysteme bearbeiten und neue Tutorsysteme eingeben.§04797§") & " "
                Hint &= Ty("Klicken Sie anschließend auf 'Änderungen übernehmen', um Ihre Eingaben abzuspeichern.§04798§")
            Case menuTopic.Printer
                Hint = Ty("Drucker-Einstellungen#In diesem Fenster können Sie Einstellungen zu Ihrem Drucker vornehmen.§04799§") & vbCrLf & vbCrLf
                Hint &= Ty("Die Einstellung des 'nicht bedruckbaren Bereichs' ist vor allem für das beidseitige Drucken von V+kärtchen wichtig.§04800§") & " "
                Hint &= Ty("Bitte beachten Sie, dass damit nicht der Seitenrand (z.B. 3 cm) gemeint ist, sondern nur der Rand, auf den der Drucker nicht drucken kann (oftmals etwa 0,5 cm).§04801§") & " "
                Hint &= Ty("Klicken Sie auf 'Testseite drucken', um diesen Bereich zu messen.§04802§")
            Case menuTopic.Output_NOT_USED
                Hint = ""
            Case menuTopic.Template_NOT_USED
                Hint = ""
            ' The Colors text reads no global state and is the same on every call.
            Case menuTopic.Colors
                Hint = Ty("Farben einstellen#In diesem Fenster können Sie alle Farben, die im Programm verwendet werden, verändern.§06860§") & vbCrLf & vbCrLf
                Hint &= Ty("Ein kompletter Satz{{-}} von Farbeinstellungen wird 'Farbschema' genannt.§06861§") & " "
                Hint &= Ty("Sie können neben den Voreinstellungen beliebig viele eigene Farbschemata erstellen.§06862§") & vbCrLf & vbCrLf
                Hint &= Ty("Bestimmen Sie zunächst in der Registerkarte 'Farbschema und Kategorien', von welchem Farbschema Sie ausgehen wollen, und wählen Sie ein oder mehrere Farbkategorien aus, die Sie bearbeiten möchten.§06863§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie dann in der Farbliste mit der rechten Maustaste auf eine Farbe, um ihren Farbwert zu ändern.§06864§") & " "
                Hint &= Ty("Die Beispielgrafiken zeigen Ihnen, wie die Farbe später im Zusammenhang aussehen.§06865§") & vbCrLf & vbCrLf
                Hint &= Ty("Mit der Funktion 'Import aus anderem Farbschema' können Sie ein oder mehrere Farben aus einem anderen Farbschema übertragen bzw. auf die Voreinstellungen zurücksetzen.§06866§") & vbCrLf & vbCrLf
                Hint &= Ty("Speichern Sie die Änderungen schließlich unter dem ausgewählten oder einem neuen Farbschema ab.§06867§")
            ' InfoUser's text is fixed. Its page in the full help is Statistics.htm.
            Case menuTopic.InfoUser
                Hint = Ty("Persönliche Lernstatistik#Diese Funktion wertet Ihr bisheriges Lernen statistisch aus. In der Registerkarte 'Entwicklung' können Sie Ihre Leistungen über drei Jahre zurückverfolgen.§04810§") & " "
                Hint &= Ty("Dabei zeigen die 'Tagesergebnisse' nur die Ergebnisse des jeweiligen Tages an; 'Gesamtergebnis' ist dagegen ein aufsteigender Graph, der jeden Tag um die Tagesleistung steigt.§04811§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie auf 'Namen und Passwort' ändern, wenn Sie nachträglich Ihren Namen ändern oder den Passwortschutz aktivieren oder deaktivieren möchten.§04812§")
            Case menuTopic.SubmitStat
                Hint = ""
            Case menuTopic.HallOfFame
                Hint = Ty("Bestenliste#Sofern mehrere Anwender den+V+trainer auf Ihrem Computer verwenden, können Sie sich hier anzeigen lassen, wer von diesen Anwendern am Fleißigsten gelernt hat!§04813§") & vbCrLf & vbCrLf
                Hint &= Ty("Wählen Sie aus der Auswahlliste eine 'Disziplin' aus, um sich die (maximal 10) Höchstleistungen anzeigen zu lassen.§04814§")
            Case menuTopic.Account
                Hint = Ty("Benutzerkonto exportieren und importieren#Dieses Menü ermöglicht Ihnen, das Benutzerkonto mit Ihren persönlichen V+dateien, Lernergebnissen etc. von diesem Computer (aktives Benutzerkonto) auf einen anderen zu übertragen, indem Sie es z.B. auf einen USB-Stick (Kopie) exportieren und dann vom anderen Computer aus wieder importieren.§04817§")
            Case menuTopic.InfoFolders
                Hint = Ty("Vom Programm verwendete Dateiordner#Dieses Fenster zeigt Ihnen, an welcher Stelle auf der Festplatte bzw. im Netwerk die mitgelieferten oder von Anwendern erstellten V+trainer-Dateien gespeichert sind.§04833§") & vbCrLf & vbCrLf
                Hint &= Ty("Hinweis: Die Dateien in diesen Ordnern werden vom+V+trainer verwaltet und sollten nicht verändert werden.§04834§") & " "
                ' Chooses between the Finder and the Windows Explorer wording for the Open button.
                If clsMonoProblem.IsMac() Then
                    Hint &= Ty("Diese Informationen sind daher nur für fortgeschrittene Anwender gedacht. Klicken Sie auf 'Öffnen', um einen der Ordner im {{Apple-Macintosh-}}Finder zu öffnen.§09691§")
                Else
                    Hint &= Ty("Diese Informationen sind daher nur für fortgeschrittene Anwender gedacht. Klicken Sie auf 'Öffnen', um einen der Ordner im Windows-Explorer zu öffnen.§04835§")
                End If
            Case menuTopic.NetLicence
                Hint = Ty("Netzwerk-Lizenz#Mit diesem Menü können Sie die gleichzeitige Nutzung des Programms durch mehrere Netzwerk-Teilnehmer freischalten.§04815§") & " "
                Hint &= Ty("Bitte wenden Sie sich an den Hersteller, wenn Sie ein Passwort für die Freischaltung weiterer Lizenzen erwerben möchten.§04816§") & " "
            Case menuTopic.Dictionary
                Hint = Ty("Wörterbuch#Um ein Wort im Wörterbuch nachzuschlagen, geben Sie es als 'Suchbegriff' ein und drücken Sie die Eingabetaste.§04803§") & " "
                Hint &= Ty("Klicken Sie anschließend auf einen Eintrag in der Liste der Suchergebnisse, um ihn anzeigen zu lassen.§04804§") & " "
                Hint &= Ty("Mit der Liste am rechten Rand können Sie nun bei Bedarf einige Einträge vor- und zurückzublättern.§04805§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie die Option 'Eintrag in eine V+datei speichern' aktivieren, können Sie Wörterbucheinträge in Ihre eigene V+datei übernehmen und trainieren.§08198§") & " "
                Hint &= Ty("Kreuzen Sie dazu diejenigen Stichwörter und Phrasen des Eintrags an, die Sie übernehmen möchten, und klicken Sie auf 'Eintrag speichern'.§08199§") & " "
                Hint &= Ty("Mit Hilfe der Optionen können Sie diese Auswahl automatisch steuern.§04808§") & vbCrLf & vbCrLf
                Hint &= Ty("Hinweis: Sie können in der Registerkarte 'Wörterbücher' die Reihenfolge der Wörterbücher ändern; Wörterbücher, die weiter oben stehen, werden beim Anzeigen von Suchergebnissen bevorzugt.§04809§")
            ' UpdateCheck has a hint, but SetTopic does not pass UpdateCheck to ShowHint, so this
            ' text is not shown automatically through SetTopic.
            Case menuTopic.UpdateCheck
                Hint = Ty("Update suchen#Mit dieser Funktion können Sie überprüfen, ob ein neues Update zur V+trainer-Software verfügbar ist.§04818§") & vbCrLf & vbCrLf
                Hint &= Ty("Klicken Sie dazu bitte auf die Schaltfläche 'Update suchen'.§04819§") & " "
                Hint &= Ty("Das Programm überprüft dann auf der Internetseite des+V+trainers, ob neue Updates vorliegen.§04820§") & " "
                Hint &= Ty("Dabei werden keine Daten von Ihrem Computer übertragen.§04821§") & " "
            Case menuTopic.UpdateHistory
                Hint = Ty("Updates#In diesem Fenster sehen Sie die Versionsgeschichte der V+trainer-Updates.§04822§") & " "
                Hint &= Ty("Die Updates sind kostenlos und erscheinen in unregelmäßigen Abständen.§04823§") & " "
                Hint &= Ty("Sie enthalten sowohl Korrekturen von Fehlern{{errors}}, die nach der Veröffentlichung bekannt geworden sind, als auch neue Funktionen und weitere Verbesserungen.§04824§") & vbCrLf & vbCrLf
                Hint &= Ty("Wenn Sie dieses Fenster über die Funktion 'Online / Update suchen und installieren' aufgerufen haben, können Sie das aktuelle Update direkt vom Programm aus laden und die Installation des Updates starten.§04825§")
            Case menuTopic.Internet
                Hint = Ty("V+trainer im Internet#Besuchen Sie die Internetseite des+V+trainers, um Neuigkeiten zum Programm zu erfahren, Hilfe zu häufig gestellten Fragen zu erhalten oder weitere Fragen an unseren Kundenservice zu richten!§04826§") & vbCrLf & vbCrLf
                Hint &= Ty("Zusätzliche V+dateien können Sie entweder selbst aus dem Internet laden oder dazu die (bequemere) Funktion 'V+datei / Importieren / V+dateien aus dem Internet' verwenden.§04827§") & vbCrLf & vbCrLf
                Hint &= Ty("Auch V+trainer-Updates können Sie entweder über die Internetseite oder über die Funktion 'Online / Update suchen und installieren' laden.§04828§") & vbCrLf & vbCrLf
                Hint &= Ty("Bitte schreiben Sie uns Ihre Meinung, Wünsche, Kritik und Fragen zum+V+trainer!§04829§")

            ' Both WikiUpload_New and WikiRef_New use the caption returned by
            ' clsWikiRefs.FirstOfficialWikiCaption with their text.
            Case menuTopic.WikiUpload_New
                Hint = Ty("V+datei im Internet veröffentlichen#Mit dieser Funktion können Sie die geöffnete V+datei in eine Wiki-Seite umwandeln und im Internet veröffentlichen.§08948§") & " "
                Hint &= Ty("Ihre V+datei ist nach dem Hochladen sofort im Internet sichtbar und kann von anderen Anwendern und Internetnutzern verwendet und - über den+V+trainer oder über einen Internetbrowser - weiterbearbeitet werden.§08949§") & _
                    vbCrLf & vbCrLf
                Hint &= Tx(Ty("Um Ihre V+datei zu veröffentlichen, wählen Sie bitte zunächst aus, in welches Wiki (d.h. auf welche Internetseite) die V+datei hochgeladen werden soll; neben dem vorgegebenen Wiki '~1' sind auch eigene Wikis möglich.§08950§"), _
                                    clsWikiRefs.FirstOfficialWikiCaption()) & " "
                Hint &= Ty("Außerdem benötigen Sie zum Upload ein Benutzerkonto in diesem Wiki, das Sie mit Hilfe der Schaltfläche 'Einstellungen und Benutzerkonto' erstellen können.§08951§") & _
                    vbCrLf & vbCrLf
                Hint &= Ty("Überprüfen Sie anschließend in der Registerkarte 'Einstellungen' den Namen und die Grundinformationen zu Ihrer V+datei. Danach können Sie in der Registerkarte 'Upload' das Hochladen starten.§08952§") & _
                    vbCrLf & vbCrLf
                Hint &= Ty("WICHTIG: Sie können einen einmal erfolgten Upload nicht rückgängig machen. Bitte beachten Sie daher die Bedingungen für den Upload, die in der Registerkarte 'Upload' angezeigt werden.§08953§") & " "
                Hint &= Ty("Sie dürfen Ihre V+datei nur hochladen, wenn sie diesen Bedingungen entspricht und keine Urheberrechte verletzt!§08954§")
            Case menuTopic.WikiUpload_Refresh
                Hint = Ty("V+datei im Internet aktualisieren#Diese Funktion wird automatisch aufgerufen, nachdem Sie eine im Internet veröffentlichte V+datei bearbeitet oder erweitert haben.§08955§") & " "
                Hint &= Ty("Wenn Sie auf die Schaltfläche 'V+datei als Wiki-Seite hochladen' klicken, werden Ihre Änderungen ins Internet hochgeladen.§08956§") & " "
                Hint &= Ty("Die geänderte V+datei ist nach dem Hochladen sofort im Internet sichtbar und kann von anderen Anwendern und Internetnutzern verwendet und - über den+V+trainer oder über einen Internetbrowser - weiterbearbeitet werden.§08957§") & _
                    vbCrLf & vbCrLf
                Hint &= Ty("Um den Upload durchführen zu können, benötigen Sie ein Benutzerkonto in dem Wiki, in dem die V+datei veröffentlicht wurde. Dieses Benutzerkonto können Sie mit Hilfe der Schaltfläche 'Einstellungen und Benutzerkonto' erstellen.§08958§") & _
                    vbCrLf & vbCrLf
                Hint &= Ty("WICHTIG: Sie können einen einmal erfolgten Upload nicht rückgängig machen. Bitte beachten Sie daher die Bedingungen für den Upload, die in der Registerkarte 'Upload' angezeigt werden.§08959§") & " "
                Hint &= Ty("Sie dürfen die V+datei mit Ihren Änderungen nur hochladen, wenn Ihr Beitrag diesen Bedingungen entspricht und keine Urheberrechte verletzt!§08960§")
            Case menuTopic.WikiRef_New
                Dim strFreeWikiSites As String = ""
                Dim strFreeWikiSiteBaseURLExample As String = ""
                ' gWikiRefs can be Nothing. Both strings then stay "", and the sentence about free
                ' wiki sites is left out below.
                If gWikiRefs IsNot Nothing Then
                    strFreeWikiSites = gWikiRefs.mstrFreeWikiSites
                    strFreeWikiSiteBaseURLExample = gWikiRefs.mstrFreeWikiSiteBaseURLExample
                End If
                Hint = Tx(Ty("Neues Wiki ergänzen#Neben dem vorgegebenen Wiki '~1', das allen V+trainer-Anwendern zur Verfügung steht, können Sie auch eigene Wikis im Internet erstellen, V+dateien in diese Wikis hochladen und sie zusammen mit anderen Anwendern verwenden und weiterbearbeiten.§08961§"), _
                    clsWikiRefs.FirstOfficialWikiCaption()) & vbCrLf & vbCrLf
                Hint &= Ty("So können z.B. einzelne Schulklassen oder Volkshochschulkurse, Fachbereiche oder Fakultäten - oder auch ganze Schulen, Hochschulen und Unternehmen ein eigenes V+trainer-Wiki aufbauen.§08962§") & " "
                Hint &= Ty("Bitte beachten Sie jedoch, dass die meisten Internet-Wikis öffentlich sichtbar sind, dass Sie also ggf. eigene Maßnahmen ergreifen müssen, um Ihr Wiki vor dem Zugriff anderer zu schützen.§08963§") & _
                    vbCrLf & vbCrLf
                ' Only this sentence checks strFreeWikiSites for an empty value.
                If Not String.IsNullOrEmpty(strFreeWikiSites) Then
                    Hint &= Tx(Ty("Ein kostenloses eigenes Wiki lässt sich z.B. auf der Internetseite ~1 anlegen.§08964§"), _
                                strFreeWikiSites) & " "
                End If
                ' clsURL.MediaWikiURL is used on every call. Only the free-wiki sentence above
                ' depends on gWikiRefs.
                Hint &= Tx(Ty("Auf eigenen Homepages und Servern können Sie mit Hilfe der MediaWiki-Software (~1) kostenlos ein eigenes Wiki installieren.§08965§"), _
                            clsURL.MediaWikiURL) & vbCrLf & vbCrLf
                Hint &= Tx(Ty("In diesem Fenster können Sie die Grundeinstellungen Ihres Wikis eingeben, insbesondere die Basis-URL (z.B. '~1') und den Namen, den das Wiki auf Ihrem Computer erhalten soll ('Anzeigename').§08966§"), _
                           strFreeWikiSiteBaseURLExample) & vbCrLf & vbCrLf
                Hint &= Ty("Geben Sie außerdem die Anmelde-Informationen Ihres Benutzerkontos in diesem Wiki an, um neue oder veränderte V+dateien in das Wiki hochladen zu können.§08967§")
            Case menuTopic.WikiRef_Settings
                Hint = Ty("Einstellungen zum Wiki#Um V+dateien vom+V+trainer aus in ein Wiki im Internet hochladen zu können, müssen Sie in diesem Wiki zunächst online ein Benutzerkonto anlegen.§08968§") & " "
                Hint &= Ty("Klicken Sie dazu auf den Link 'Neues Benutzerkonto anlegen' und übertragen Sie Ihre Anmelde-Informationen anschließend in dieses Fenster.§08969§") & " "
                Hint &= Ty("Mit der Schaltfläche 'Anmeldung testen' können Sie überprüfen, ob die Anmeldung unter Ihrem Benutzerkonto vom+V+trainer aus möglich ist.§08970§") & " "
            Case menuTopic.WikiDownload
                Hint = Ty("V+datei aktualisieren#Da die aktuelle V+datei im Internet veröffentlicht wurde, prüft der+V+trainer, ob eine aktuellere Version der V+datei im Internet verfügbar ist.§08971§") & " "
                Hint &= Ty("Im Internet veröffentlichte V+dateien können von allen anderen V+trainer-Anwendern und Internetnutzern - über den+V+trainer oder über einen Internetbrowser - weiterbearbeitet werden.§08972§") & _
                    vbCrLf & vbCrLf
                Hint &= Ty("Das Aktualisieren der V+datei ist insbesondere dann erforderlich, wenn Sie die V+datei verändern und Ihre Änderungen anschließend wieder ins Internet hochladen möchten, da das Bearbeiten einer veralteten Version der V+datei zu einem Bearbeitungskonflikt führt und Ihre Änderungen dann nicht hochgeladen werden können.§08973§") & " "
            Case menuTopic.InfoSoftware
                Hint = Ty("Informationen zum Programm#Dieses Fenster zeigt die Copyrights des+V+trainers an und nennt eine E-Mail-Adresse für Verbesserungsvorschläge zum Programm.§04830§")

            Case menuTopic.Credits
                Hint = Ty("Danksagungen#Der+V+trainer besteht - wie der sog. 'Menger-Schwamm', der hier zu sehen ist - aus unzähligen kleinen Bausteinen, von denen wir eine große Zahl den Anregungen von Freunden, Bekannten, Anwendern und Beta-Testern verdanken.§04831§") & " "
                Hint &= Ty("Herzlichen Dank allen, die mit Ideen, Kritik, Ermunterung und praktischer Hilfe zum Entstehen des+V+trainers beigetragen haben!§04832§")
            ' Every audio topic has an empty hint, matching the one-to-one audio form mapping in
            ' HelpTopic.
            Case menuTopic.AudioMain
                Hint = ""
            Case menuTopic.AudioList
                Hint = ""
            Case menuTopic.AudioPrint
                Hint = ""
            Case menuTopic.AudioCut
                Hint = ""
            Case menuTopic.AudioCutInfo
                Hint = ""
            Case menuTopic.AudioCutOpt
                Hint = ""
            Case menuTopic.AudioConvert
                Hint = ""
            Case menuTopic.AudioConvertOpt
                Hint = ""

            Case menuTopic.AudioDatabase
                Hint = ""

            Case menuTopic.ExportSwap
                Hint = ""

            ' Hint (0) is turned away by number in ShowHint before this text would matter, so a
            ' manual request there always shows the no-information message.
            Case menuTopic.Hint
                Hint = ""

            ' Unknown and any unlisted topic give "" without a report, unlike in Site and
            ' HelpTopic.
            Case menuTopic.Unknown
                Hint = ""

            Case Else
                Hint = ""
        End Select
    End Function

    ''' <summary>
    ''' menuTopic is private. This lets code outside the class use the number of Convert (17)
    ''' without the enum.
    ''' </summary>
    Friend Shared Function AskConvertTopic() As Integer
        ' Shared, so it can be called without an instance. The number is also Convert's counter
        ' position and the value SetTopic stores for frmAskConvert.
        Return CInt(menuTopic.Convert)
    End Function

    ''' <summary>
    ''' Shared and independent of the current topic, so it can be used before any SetTopic.
    ''' </summary>
    Friend Shared Sub SetHintImg(frm As Form, pic As PictureBox)
        ' Uses the hint image of frmResourceForm.picHint, so every hint picture shows the same
        ' image.
        pic.Image = frmResourceForm.picHint.Image
    End Sub

    ''' <summary>
    ''' Shared and independent of any topic. It changes neither meintCurTopic nor either counter
    ''' string.
    ''' </summary>
    Friend Shared Sub ShowDateErrorHint()
        Dim strMsg As String
        ' The message is put together from three texts and shown in one message box with the
        ' program title.
        strMsg = Ty("Fehler{{error}}! Das eingestellte Datumsformat kann nicht gelesen werden.§04836§") & " "
        strMsg &= Ty("Bitte klicken Sie in der Windows-Leiste auf 'Start' und wählen Sie 'Einstellungen' / 'Systemsteuerung'.§04837§") & " "
        strMsg &= Ty("Doppelklicken Sie dann auf 'Ländereinstellungen', gehen Sie zur Registerkarte 'Datum' und stellen Sie als 'kurzes Datumsformat' ein Format ein, bei dem die Monate nur mit 'M' oder 'MM' (nicht aber mit 'MMMM') dargestellt werden.§04838§")
        MsgBoxWithProgramTitle(strMsg, MsgBoxStyle.OkOnly)
    End Sub
#End Region

End Class
