' Registers the class's named entries in two passes through overloaded Init calls. The first pass
' makes one three-argument call per menuCategory, with a label and a Boolean. The second pass
' makes one five-argument call per menuType, passing its owning category, a string key, its own
' label and its own Boolean. Every label literal goes through Ty before Init receives it. The only
' argument that depends on runtime state is the Title category's Boolean, which is chosen from
' gAccess.Publisher. After the last registration, the method stores gUserInterface.CurISOLang in
' mISOLang and only then sets mblnNamesInitialized.
Option Explicit On

Partial Friend Class clsColors

    ''' <summary>
    ''' Private, so only other members of the partial class clsColors can run it. It reads no
    ''' parameters. Its inputs are gAccess.Publisher and gUserInterface.CurISOLang, and its outputs
    ''' are whatever the Init overloads record, plus the two fields set at the end. It does no check
    ''' of mblnNamesInitialized before it starts, so running it again repeats every Init call with
    ''' the same arguments. Only the stored language can differ on a second run.
    ''' </summary>
    Private Sub InitializeName()
        ' Feeds only the Title category call below; every other call passes a literal True or
        ' False. As a local Boolean it starts as False, so any path through the Select Case that
        ' does not assign it leaves it False.
        Dim blnGoEasy As Boolean

        ' Gives the Title category's final Boolean from the publisher value, which is read once
        ' here. The result feeds only the category-level Title call. The two per-type Title
        ' entries further down pass True for every publisher.
        Select Case gAccess.Publisher
            ' For LKG the Title category is registered with False. The assignment states
            ' explicitly the value the variable would already have had.
            Case genuPublisher.LKG : blnGoEasy = False
            ' BrVR and VR share one branch, so both give True for the Title category. For example,
            ' with Publisher = VR, the Title call below becomes Init(menuCategory.Title, Ty(...),
            ' True), the same flag every other category gets.
            Case genuPublisher.BrVR, genuPublisher.VR : blnGoEasy = True
            ' Any other publisher value reaches UnexpectedCase with an empty string. If that call
            ' returns normally, blnGoEasy keeps its initial False, so the Title category behaves
            ' as it does for LKG and the rest of the method runs unchanged.
            Case Else : UnexpectedCase("")
        End Select

        ' First pass: 29 category-level calls in this block, from Frame down to Info, each made
        ' before any per-type call. Each has the shape Init(category, Ty(label), Boolean). Apart
        ' from Title, every one passes True, so the only category whose flag can vary is Title.
        Call Init(menuCategory.Frame, Ty("Rahmenfenster§06532§"), True)
        ' The sole use of blnGoEasy. Changing the publisher mapping above changes only this call's
        ' last argument. The per-type Title entries are not affected.
        Call Init(menuCategory.Title, Ty("Titelbild§06533§"), blnGoEasy)
        ' The System category label covers both normal windows and tabs. That matches the per-type
        ' block below, where the tab entries (SystemHighlight and its siblings) are filed under
        ' System rather than under a category of their own.
        Call Init(menuCategory.System, Ty("Normales Fenster und Registerkarten§06534§"), True)
        ' Registered here with True. Its 18 per-type entries further down also all pass True,
        ' including the five Result_ grades that sit under this category.
        Call Init(menuCategory.ChapDir, Ty("Kapitelauswahl§06535§"), True)
        ' The category itself gets True. Five of its seven per-type entries pass False; only the
        ' two OnImages text entries pass True.
        Call Init(menuCategory.FileDir, Ty("Sprach- und Dateiwahl§06536§"), True)
        Call Init(menuCategory.VEntry, Ty("V+einträge§06537§"), True)
        Call Init(menuCategory.Style, Ty("Schriftstile§06538§"), True)
        ' Train and Result are separate categories. The per-type entries are sorted by the first
        ' argument, so moving an entry between these two means changing its menuCategory value,
        ' not just its place in the list.
        Call Init(menuCategory.Train, Ty("V+training: Steuerelemente§06539§"), True)
        Call Init(menuCategory.Result, Ty("V+training: Bewertung§06540§"), True)
        ' The HAPI member name is used as it stands. The label passed for it names speech
        ' recognition; the per-type block for this category follows further down.
        Call Init(menuCategory.HAPI, Ty("Spracherkennung§06541§"), True)
        Call Init(menuCategory.Wav, Ty("Audio-Aufnahme§06542§"), True)
        Call Init(menuCategory.Connect, Ty("Trainingstyp Zuordnen§06543§"), True)
        Call Init(menuCategory.MChoice, Ty("Trainingstyp Multiple Choice§06544§"), True)
        Call Init(menuCategory.Cross, Ty("Trainingstyp Kreuzworträtsel§06545§"), True)
        Call Init(menuCategory.Memo, Ty("Trainingstyp Memo§06546§"), True)
        ' LearnSys and TutSys, registered next to each other here, have per-type blocks with the
        ' same shape: six card entries, nine base entries indexed _0 to _2, one highlight, six
        ' text entries and two arrows each.
        Call Init(menuCategory.LearnSys, Ty("Lernsystem§06547§"), True)
        Call Init(menuCategory.TutSys, Ty("Tutorsystem§06548§"), True)
        Call Init(menuCategory.Exam, Ty("Prüfung§06549§"), True)
        Call Init(menuCategory.Dia, Ty("Auswertung§06550§"), True)
        Call Init(menuCategory.TutCalendar, Ty("Tutorium: Kalender§06551§"), True)
        Call Init(menuCategory.TutUnit, Ty("Tutorium: Lektion§06552§"), True)
        ' The three print categories (PrintCardDraft, PrintListDraft, PrintListRow) are registered
        ' in that order. Preview follows as a separate category with a single per-type entry.
        Call Init(menuCategory.PrintCardDraft, Ty("Kärtchen drucken: Layout-Vorschau§06553§"), True)
        Call Init(menuCategory.PrintListDraft, Ty("Liste drucken: Layout-Vorschau§06554§"), True)
        Call Init(menuCategory.PrintListRow, Ty("Liste drucken: Musterzeile§06555§"), True)
        Call Init(menuCategory.Preview, Ty("Druckvorschau§06556§"), True)
        Call Init(menuCategory.Dict, Ty("Wörterbuch§06557§"), True)
        ' The label literal contains text in double braces. It is passed to Ty exactly as written,
        ' like every other literal in this method. The same braced form appears in the four Edit
        ' per-type labels.
        Call Init(menuCategory.Edit, Ty("V+n{{vocabulary}} eingeben§06558§"), True)
        Call Init(menuCategory.IPAExamples, Ty("Lautschrift-Tabelle§06559§"), True)
        ' Last of the category-level calls. menuCategory.None is not registered in this pass,
        ' although the final per-type call below uses it as its category.
        Call Init(menuCategory.Info, Ty("Info§06560§"), True)

        'Farben für Rahmenfenster
        Call Init(menuCategory.Frame, menuType.FramePicFile, "FramePicFile", Ty("Rahmenfenster: Dateiwahl-Leiste§06561§"), False)
        ' Second pass, Frame block: 28 calls. The string key is spelled exactly like the menuType
        ' member, a pattern held by every per-type call except the last one in the method. The
        ' Boolean is False for the 16 entries FramePicFile to FrameLine and for FrameMenuTitle,
        ' and True for the other 11.
        Call Init(menuCategory.Frame, menuType.FramePicTrain, "FramePicTrain", Ty("Rahmenfenster: Trainingstyp-Leiste§06562§"), False)
        Call Init(menuCategory.Frame, menuType.FramePicSymbol, "FramePicSymbol", Ty("Rahmenfenster: Symbol-Leiste§06563§"), False)
        ' FrameText entries come in four states (Norm, Move, Sel, Inactive). The FrameSymbol
        ' entries use the same states, plus Down for a mouse click and the two colour variants
        ' Blue and Yellow.
        Call Init(menuCategory.Frame, menuType.FrameTextNorm, "FrameTextNorm", Ty("Rahmenfenster: Text: Nicht gewählt§06564§"), False)
        Call Init(menuCategory.Frame, menuType.FrameTextMove, "FrameTextMove", Ty("Rahmenfenster: Text: Mausbewegung§06565§"), False)
        Call Init(menuCategory.Frame, menuType.FrameTextSel, "FrameTextSel", Ty("Rahmenfenster: Text: Ausgewählt§06566§"), False)
        Call Init(menuCategory.Frame, menuType.FrameTextInactive, "FrameTextInactive", Ty("Rahmenfenster: Text: Deaktiviert§06567§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolNorm, "FrameSymbolNorm", Ty("Rahmenfenster: Symbol-Schaltflächen: Normalzustand§06568§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolMove, "FrameSymbolMove", Ty("Rahmenfenster: Symbol-Schaltflächen: Mausbewegung§06569§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolDown, "FrameSymbolDown", Ty("Rahmenfenster: Symbol-Schaltflächen: Mausklick§06570§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolSel, "FrameSymbolSel", Ty("Rahmenfenster: Symbol-Schaltflächen: Ausgewählt§06571§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolInactive, "FrameSymbolInactive", Ty("Rahmenfenster: Symbol-Schaltflächen: Deaktiviert§06572§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolBlue, "FrameSymbolBlue", Ty("Rahmenfenster: Symbol-Schaltflächen: blaue Symbole§06573§"), False)
        Call Init(menuCategory.Frame, menuType.FrameSymbolYellow, "FrameSymbolYellow", Ty("Rahmenfenster: Symbol-Schaltflächen: gelbe Symbole§06574§"), False)
        ' FrameDot and FrameLine close the run of sixteen False entries. Everything from FrameMenu
        ' onwards passes True, with FrameMenuTitle as the one exception.
        Call Init(menuCategory.Frame, menuType.FrameDot, "FrameDot", Ty("Rahmenfenster: Markierungspunkt für Trainingstyp§06575§"), False)
        Call Init(menuCategory.Frame, menuType.FrameLine, "FrameLine", Ty("Rahmenfenster: Linienfarbe§06576§"), False)
        ' The three menu-bar entries pass True, although the entries before them in this block
        ' pass False. The label numbers in the Ty strings also jump at this point; the later Frame
        ' entries carry numbers from a separate range.
        Call Init(menuCategory.Frame, menuType.FrameMenu, "FrameMenu", Ty("Rahmenfenster: Menüzeile: Hintergrund§07706§"), True)
        Call Init(menuCategory.Frame, menuType.FrameMenuText, "FrameMenuText", Ty("Rahmenfenster: Menüzeile: Text§07707§"), True)
        Call Init(menuCategory.Frame, menuType.FrameMenuLine, "FrameMenuLine", Ty("Rahmenfenster: Menüzeile: Linien§07708§"), True)
        ' The one False inside the run of True menu and task-bar entries. Flipping it makes every
        ' Frame entry from FrameMenu to FrameStatus pass True.
        Call Init(menuCategory.Frame, menuType.FrameMenuTitle, "FrameMenuTitle", Ty("Rahmenfenster: Menüzeile: Programmtitel§07709§"), False)
        Call Init(menuCategory.Frame, menuType.FrameFileDir, "FrameFileDir", Ty("Rahmenfenster: Sprach- und Dateiwahl-Leiste: Hintergrund§07710§"), True)
        Call Init(menuCategory.Frame, menuType.FrameTask, "FrameTask", Ty("Rahmenfenster: Trainingstyp-Leiste: Hintergrund§07711§"), True)
        Call Init(menuCategory.Frame, menuType.FrameTaskGroupText, "FrameTaskGroupText", Ty("Rahmenfenster: Trainingstyp-Leiste: Gruppen: Text§07712§"), True)
        Call Init(menuCategory.Frame, menuType.FrameTaskTextNorm, "FrameTaskTextNorm", Ty("Rahmenfenster: Trainingstyp-Leiste: Text: Nicht gewählt§07713§"), True)
        Call Init(menuCategory.Frame, menuType.FrameTaskTextMove, "FrameTaskTextMove", Ty("Rahmenfenster: Trainingstyp-Leiste: Text: Mausbewegung§07714§"), True)
        Call Init(menuCategory.Frame, menuType.FrameTaskTextSel, "FrameTaskTextSel", Ty("Rahmenfenster: Trainingstyp-Leiste: Text: Ausgewählt§07715§"), True)
        ' The label reads "Schaltflächen: Text: Deaktiviert" instead of the "Trainingstyp-Leiste"
        ' prefix its neighbours use. Its menuType and key are still FrameTaskTextInactive, so only
        ' the label differs from the pattern.
        Call Init(menuCategory.Frame, menuType.FrameTaskTextInactive, "FrameTaskTextInactive", Ty("Rahmenfenster: Schaltflächen: Text: Deaktiviert§07716§"), True)
        ' FrameStatus is the last Frame entry and passes True like the other task-bar and menu
        ' entries before it.
        Call Init(menuCategory.Frame, menuType.FrameStatus, "FrameStatus", Ty("Rahmenfenster: Statuszeile: Hintergrund§07717§"), True)
        
        'Farben für Titelbild
        Call Init(menuCategory.Title, menuType.TitleText, "TitleText", Ty("Titelbild: Schriftzug§06577§"), True)
        ' Both Title per-type entries pass a literal True. The publisher-dependent flag set above
        ' affects only the category-level Title call, never these two.
        Call Init(menuCategory.Title, menuType.TitleShadow, "TitleShadow", Ty("Titelbild: Schatten§06578§"), True)

        'Farben für normale Musterfenster
        'Hinweis: Registerkarten und Kapitelauswahl nach oben verschoben, da wichtiger
        Call Init(menuCategory.System, menuType.SystemControl, "SystemControl", Ty("Normales Fenster: Hintergrund§06579§"), True)
        ' System block: 15 entries, all True. The first seven are window and button colours.
        ' SystemHighlight to SystemHighlightTextCmd carry tab labels, SystemWindow and
        ' SystemWindowText carry input-field labels, and Warning and WarningText carry warning
        ' labels, all under the same System category.
        Call Init(menuCategory.System, menuType.SystemControlText, "SystemControlText", Ty("Normales Fenster: Textfarbe§06580§"), True)
        Call Init(menuCategory.System, menuType.SystemControlCmd, "SystemControlCmd", Ty("Normales Fenster: Schaltflächen: Hintergrund§06581§"), True)
        Call Init(menuCategory.System, menuType.SystemControlTextCmd, "SystemControlTextCmd", Ty("Normales Fenster: Schaltflächen: Textfarbe§06582§"), True)
        Call Init(menuCategory.System, menuType.SystemControlCmdHighlight, "SystemControlCmdHighlight", Ty("Normales Fenster: Schaltflächen: Hintergrund: hervorgehoben§06583§"), True)
        ' SystemControlDark and SystemControlDarkDark are labelled as the normal and the darker
        ' button shadow. They are separate entries with their own keys.
        Call Init(menuCategory.System, menuType.SystemControlDark, "SystemControlDark", Ty("Normales Fenster: Schaltflächen: Schatten§06584§"), True)
        Call Init(menuCategory.System, menuType.SystemControlDarkDark, "SystemControlDarkDark", Ty("Normales Fenster: Schaltflächen: dunkler Schatten§06585§"), True)
        Call Init(menuCategory.System, menuType.SystemHighlight, "SystemHighlight", Ty("Registerkarten: Hintergrund§06586§"), True)
        Call Init(menuCategory.System, menuType.SystemHighlightText, "SystemHighlightText", Ty("Registerkarten: Textfarbe§06587§"), True)
        Call Init(menuCategory.System, menuType.SystemHighlightCmd, "SystemHighlightCmd", Ty("Registerkarten: Schaltfläche: Hintergrund§06588§"), True)
        Call Init(menuCategory.System, menuType.SystemHighlightTextCmd, "SystemHighlightTextCmd", Ty("Registerkarten: Schaltflächen: Textfarbe§06589§"), True)
        Call Init(menuCategory.System, menuType.SystemWindow, "SystemWindow", Ty("Eingabefelder: Hintergrund§06590§"), True)
        Call Init(menuCategory.System, menuType.SystemWindowText, "SystemWindowText", Ty("Eingabefelder: Textfarbe§06591§"), True)
        ' Warning and WarningText are filed under System, so any grouping that goes by the first
        ' argument lists them with the window colours, not as a group of their own.
        Call Init(menuCategory.System, menuType.Warning, "Warning", Ty("Warnungen: Hintergrund§06592§"), True)
        Call Init(menuCategory.System, menuType.WarningText, "WarningText", Ty("Warnungen: Textfarbe§06593§"), True)

        'Farben für Kapitelauswahl
        Call Init(menuCategory.ChapDir, menuType.ChapDir, "ChapDir", Ty("Kapitelauswahl: Hintergrund§06594§"), True)
        ' ChapDir block: 18 entries, all True. Background, folder levels, selection, text, lines
        ' and entry colours come first. Then come the five grade entries Result_1 to Result_5 and
        ' the scale entry ResultSkal.
        Call Init(menuCategory.ChapDir, menuType.ChapDirFolderHigh, "ChapDirFolderHigh", Ty("Kapitelauswahl: oberste Kapitelebene: Hintergrund§06595§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirFolderLow, "ChapDirFolderLow", Ty("Kapitelauswahl: niedrigste Kapitelebene: Hintergrund§06596§"), True)
        ' Two selection colours are kept apart: ChapDirFolderSel is labelled as the chapter
        ' highlighter and ChapDirFolderSelPart as a partial marking.
        Call Init(menuCategory.ChapDir, menuType.ChapDirFolderSel, "ChapDirFolderSel", Ty("Kapitelauswahl: Kapitel: Textmarker§06597§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirFolderSelPart, "ChapDirFolderSelPart", Ty("Kapitelauswahl: Kapitel: Teil-Markierung§06598§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirText, "ChapDirText", Ty("Kapitelauswahl: Textfarbe§06599§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirTextSel, "ChapDirTextSel", Ty("Kapitelauswahl: Textfarbe: bei Markierung§06600§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirTextStat, "ChapDirTextStat", Ty("Kapitelauswahl: Textfarbe: Statistik§06601§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirTableLines, "ChapDirTableLines", Ty("Kapitelauswahl: Linien§06602§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirMouseLine, "ChapDirMouseLine", Ty("Kapitelauswahl: Mauslinie§06603§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirEntry, "ChapDirEntry", Ty("Kapitelauswahl: V+einträge: Hintergrund§06604§"), True)
        Call Init(menuCategory.ChapDir, menuType.ChapDirEntrySel, "ChapDirEntrySel", Ty("Kapitelauswahl: V+einträge: Markierung§06605§"), True)
        ' Result_1 to Result_5 belong to ChapDir, not to the Result category. Their labels run
        ' from very good to poor, one label per index. The key suffix equals the index, e.g.
        ' Result_3 has the key "Result_3".
        Call Init(menuCategory.ChapDir, menuType.Result_1, "Result_1", Ty("Kapitelauswahl: sehr gut gelernt§06606§"), True)
        Call Init(menuCategory.ChapDir, menuType.Result_2, "Result_2", Ty("Kapitelauswahl: gut gelernt§06607§"), True)
        Call Init(menuCategory.ChapDir, menuType.Result_3, "Result_3", Ty("Kapitelauswahl: befriedigend gelernt§06608§"), True)
        Call Init(menuCategory.ChapDir, menuType.Result_4, "Result_4", Ty("Kapitelauswahl: ausreichend gelernt§06609§"), True)
        Call Init(menuCategory.ChapDir, menuType.Result_5, "Result_5", Ty("Kapitelauswahl: mangelhaft gelernt§06610§"), True)
        ' ResultSkal closes the ChapDir block. The next category's calls begin after a German
        ' comment whose spelling is left as it stands.
        Call Init(menuCategory.ChapDir, menuType.ResultSkal, "ResultSkal", Ty("Kapitelauswahl: Skalenstriche§06611§"), True)

        'Fabren für Sprach- und Dateiauswahl
        Call Init(menuCategory.FileDir, menuType.FileDir, "FileDir", Ty("Sprach- und Dateiwahl: Hintergrund§06612§"), False)
        ' FileDir block: seven entries. The first five (background, selection, two text colours
        ' and mouse line) pass False, matching the False entries at the top of the Frame block.
        Call Init(menuCategory.FileDir, menuType.FileDirSel, "FileDirSel", Ty("Sprach- und Dateiwahl: Markierung§06613§"), False)
        Call Init(menuCategory.FileDir, menuType.FileDirText, "FileDirText", Ty("Sprach- und Dateiwahl: Textfarbe§06614§"), False)
        Call Init(menuCategory.FileDir, menuType.FileDirTextSel, "FileDirTextSel", Ty("Sprach- und Dateiwahl: Textfarbe: bei Markierung§06615§"), False)
        Call Init(menuCategory.FileDir, menuType.FileDirMouseLine, "FileDirMouseLine", Ty("Sprach- und Dateiwahl: Mauslinie§06616§"), False)
        ' FileDirTextOnImages and FileDirTextSelOnImages pass True, unlike the five FileDir
        ' entries before them. Their label numbers come from the same later range as the Frame
        ' menu entries.
        Call Init(menuCategory.FileDir, menuType.FileDirTextOnImages, "FileDirTextOnImages", Ty("Sprach- und Dateiwahl: Textfarbe 1§07718§"), True)
        Call Init(menuCategory.FileDir, menuType.FileDirTextSelOnImages, "FileDirTextSelOnImages", Ty("Sprach- und Dateiwahl: Textfarbe 2§07719§"), True)

        'Farben für V+einträge
        Call Init(menuCategory.VEntry, menuType.TableCell, "TableCell", Ty("V+einträge: Tabellen-Hintergrund: Zellen§06617§"), True)
        ' VEntry block: 12 entries, all True, covering table cells, three gap states, text
        ' markers, the correction colour and picture colours.
        Call Init(menuCategory.VEntry, menuType.TableCellFix, "TableCellFix", Ty("V+einträge: Tabellen-Hintergrund: Titel§06618§"), True)
        Call Init(menuCategory.VEntry, menuType.GapInactive, "GapInactive", Ty("V+einträge: Lücken-Hintergrund: Inaktive Lücke§06619§"), True)
        ' The three gap entries are labelled as inactive, active and current gap. GapCurRTF has
        ' its own label for the input field's background, so it is a fourth, separate entry.
        Call Init(menuCategory.VEntry, menuType.GapActive, "GapActive", Ty("V+einträge: Lücken-Hintergrund: Aktive Lücke§06620§"), True)
        Call Init(menuCategory.VEntry, menuType.GapCur, "GapCur", Ty("V+einträge: Lücken-Hintergrund: Aktuelle Lücke§06621§"), True)
        Call Init(menuCategory.VEntry, menuType.GapCurRTF, "GapCurRTF", Ty("V+einträge: Eingabefeld: Hintergrund§06622§"), True)
        Call Init(menuCategory.VEntry, menuType.TextMark, "TextMark", Ty("V+einträge: Textmarker§06623§"), True)
        Call Init(menuCategory.VEntry, menuType.TextMarkMedia, "TextMarkMedia", Ty("V+einträge: Media-Marker§06624§"), True)
        Call Init(menuCategory.VEntry, menuType.TextMarkMediaGap, "TextMarkMediaGap", Ty("V+einträge: Media-Marker: auf Lücken§06625§"), True)
        ' Its label has no "V+einträge:" prefix, unlike its neighbours, but it is still registered
        ' under menuCategory.VEntry.
        Call Init(menuCategory.VEntry, menuType.TextWrong, "TextWrong", Ty("Korrekturfarbe für Text§06626§"), True)
        Call Init(menuCategory.VEntry, menuType.PicCanvas, "PicCanvas", Ty("V+einträge: Bilder: Hintergrund§06627§"), True)
        Call Init(menuCategory.VEntry, menuType.PicBorder, "PicBorder", Ty("V+einträge: Bilder: Rahmen§06628§"), True)

        'Farben für Schriftstile
        Call Init(menuCategory.Style, menuType.StyTextNormal, "StyTextNormal", Ty("Schriftstile: Standardfarbe: Text normal§06629§"), True)
        ' Style block: 28 entries, all True. There are four plain text styles, three grammar
        ' styles, ten coloured text styles (five normal, five dark) and eleven StyAdd entries, one
        ' per text kind in the labels.
        Call Init(menuCategory.Style, menuType.StyTextBold, "StyTextBold", Ty("Schriftstile: Standardfarbe: Text fett§06630§"), True)
        Call Init(menuCategory.Style, menuType.StyTextItalic, "StyTextItalic", Ty("Schriftstile: Standardfarbe: Text kursiv§06631§"), True)
        Call Init(menuCategory.Style, menuType.StyTextUnderline, "StyTextUnderline", Ty("Schriftstile: Standardfarbe: Text unterstrichen§06632§"), True)
        Call Init(menuCategory.Style, menuType.StyGrammarNormal, "StyGrammarNormal", Ty("Schriftstile: Standardfarbe: Grammatik normal§06633§"), True)
        Call Init(menuCategory.Style, menuType.StyGrammarBold, "StyGrammarBold", Ty("Schriftstile: Standardfarbe: Grammatik fett§06634§"), True)
        Call Init(menuCategory.Style, menuType.StyGrammarUnderline, "StyGrammarUnderline", Ty("Schriftstile: Standardfarbe: Grammatik unterstrichen§06635§"), True)
        ' The colour entries come in pairs, e.g. StyTextRed and StyTextDarkRed. Each member has
        ' its own key and label, so adding a colour takes two calls.
        Call Init(menuCategory.Style, menuType.StyTextRed, "StyTextRed", Ty("Schriftstile: Standardfarbe: Text rot§06636§"), True)
        Call Init(menuCategory.Style, menuType.StyTextOrange, "StyTextOrange", Ty("Schriftstile: Standardfarbe: Text orange§06637§"), True)
        Call Init(menuCategory.Style, menuType.StyTextYellow, "StyTextYellow", Ty("Schriftstile: Standardfarbe: Text gelb§06638§"), True)
        Call Init(menuCategory.Style, menuType.StyTextGreen, "StyTextGreen", Ty("Schriftstile: Standardfarbe: Text grün§06639§"), True)
        Call Init(menuCategory.Style, menuType.StyTextBlue, "StyTextBlue", Ty("Schriftstile: Standardfarbe: Text blau§06640§"), True)
        Call Init(menuCategory.Style, menuType.StyTextDarkRed, "StyTextDarkRed", Ty("Schriftstile: Standardfarbe: Text dunkelrot§06641§"), True)
        Call Init(menuCategory.Style, menuType.StyTextDarkOrange, "StyTextDarkOrange", Ty("Schriftstile: Standardfarbe: Text dunkelorange§06642§"), True)
        Call Init(menuCategory.Style, menuType.StyTextDarkYellow, "StyTextDarkYellow", Ty("Schriftstile: Standardfarbe: Text dunkelgelb§06643§"), True)
        Call Init(menuCategory.Style, menuType.StyTextDarkGreen, "StyTextDarkGreen", Ty("Schriftstile: Standardfarbe: Text dunkelgrün§06644§"), True)
        Call Init(menuCategory.Style, menuType.StyTextDarkBlue, "StyTextDarkBlue", Ty("Schriftstile: Standardfarbe: Text dunkelblau§06645§"), True)
        ' The StyAdd keys use three-letter abbreviations, taken as they stand from the menuType
        ' names. This label contains braced text in the same form as the Edit labels.
        Call Init(menuCategory.Style, menuType.StyAddWrd, "StyAddWrd", Ty("Schriftstile: Standardfarbe: Textart: V+{{keyword}}§06646§"), True)
        Call Init(menuCategory.Style, menuType.StyAddPhr, "StyAddPhr", Ty("Schriftstile: Standardfarbe: Textart: Satz§06647§"), True)
        Call Init(menuCategory.Style, menuType.StyAddGap, "StyAddGap", Ty("Schriftstile: Standardfarbe: Textart: Lücke§06648§"), True)
        Call Init(menuCategory.Style, menuType.StyAddGiv, "StyAddGiv", Ty("Schriftstile: Standardfarbe: Textart: Vorgegeben§06649§"), True)
        Call Init(menuCategory.Style, menuType.StyAddRig, "StyAddRig", Ty("Schriftstile: Standardfarbe: Textart: Richtig§06650§"), True)
        Call Init(menuCategory.Style, menuType.StyAddWro, "StyAddWro", Ty("Schriftstile: Standardfarbe: Textart: Falsch§06651§"), True)
        Call Init(menuCategory.Style, menuType.StyAddInf, "StyAddInf", Ty("Schriftstile: Standardfarbe: Textart: Lernhilfe§06652§"), True)
        Call Init(menuCategory.Style, menuType.StyAddPuz, "StyAddPuz", Ty("Schriftstile: Standardfarbe: Textart: Rätsel§06653§"), True)
        Call Init(menuCategory.Style, menuType.StyAddSep, "StyAddSep", Ty("Schriftstile: Standardfarbe: Textart: Trenntext§06654§"), True)
        Call Init(menuCategory.Style, menuType.StyAddMed, "StyAddMed", Ty("Schriftstile: Standardfarbe: Textart: Media-Pfad§06655§"), True)
        Call Init(menuCategory.Style, menuType.StyAddIpa, "StyAddIpa", Ty("Schriftstile: Standardfarbe: Textart: Lautschrift§06656§"), True)

        'Farben für Steuerelemente im Training
        Call Init(menuCategory.Train, menuType.TrainTextQU, "TrainTextQU", Ty("V+training: Fragefeld: Hintergrund§06657§"), True)
        ' Train block: eight entries, all True: question, answer, input and choice field
        ' backgrounds, the card graphic, and three statistics colours.
        Call Init(menuCategory.Train, menuType.TrainTextAN, "TrainTextAN", Ty("V+training: Antwortfeld: Hintergrund§06658§"), True)
        Call Init(menuCategory.Train, menuType.TrainRtfInput, "TrainRtfInput", Ty("V+training: Eingabefeld: Hintergrund§06659§"), True)
        Call Init(menuCategory.Train, menuType.TrainTextMC, "TrainTextMC", Ty("V+training: Auswahlfeld: Hintergrund§06660§"), True)
        Call Init(menuCategory.Train, menuType.TrainPicSys, "TrainPicSys", Ty("V+training: Kärtchen-Grafik: Hintergrund§06661§"), True)
        Call Init(menuCategory.Train, menuType.TrainStat, "TrainStat", Ty("V+training: Statistik: Hintergrund§06662§"), True)
        Call Init(menuCategory.Train, menuType.TrainStatLine, "TrainStatLine", Ty("V+training: Statistik: Linien§06663§"), True)
        ' TrainStatTimeOutText ends the Train category. TrainStatActionRight and
        ' TrainStatActionWrong share the TrainStat prefix but are registered under Result further
        ' down.
        Call Init(menuCategory.Train, menuType.TrainStatTimeOutText, "TrainStatTimeOutText", Ty("V+training: Statistik: Zeit abgelaufen: Textfarbe§06664§"), True)

        'Farben für Bewertung im Training
        Call Init(menuCategory.Result, menuType.ResultPerfect, "ResultPerfect", Ty("V+training: Bewertung: Genau richtig§06665§"), True)
        ' Result block: eight entries, all True. Four grade levels from perfect to wrong come
        ' first, then two border colours whose labels carry numbers from another range. The group
        ' is separated by a blank line from the two TrainStatAction entries.
        Call Init(menuCategory.Result, menuType.ResultGood, "ResultGood", Ty("V+training: Bewertung: Richtig§06666§"), True)
        Call Init(menuCategory.Result, menuType.ResultMedium, "ResultMedium", Ty("V+training: Bewertung: Teilweise richtig§06667§"), True)
        Call Init(menuCategory.Result, menuType.ResultBad, "ResultBad", Ty("V+training: Bewertung: Falsch§06668§"), True)
        ' ResultBorderRight and ResultBorderWrong have two states only, right and wrong. The four
        ' ResultPerfect to ResultBad entries above have four.
        Call Init(menuCategory.Result, menuType.ResultBorderRight, "ResultBorderRight", Ty("V+training: Bewertungsrahmen: Richtig§08321§"), True)
        Call Init(menuCategory.Result, menuType.ResultBorderWrong, "ResultBorderWrong", Ty("V+training: Bewertungsrahmen: Falsch§08322§"), True)

        ' Filed under menuCategory.Result despite the TrainStat prefix of the member name. The
        ' category argument, not the name, decides where the entry is grouped.
        Call Init(menuCategory.Result, menuType.TrainStatActionRight, "TrainStatActionRight", Ty("V+training: Bewertung: Angenommen§06669§"), True)
        Call Init(menuCategory.Result, menuType.TrainStatActionWrong, "TrainStatActionWrong", Ty("V+training: Bewertung: Abgelehnt§06670§"), True)

        'Farben für HAPI-Spracherkennung
        Call Init(menuCategory.HAPI, menuType.HAPI, "HAPI", Ty("Spracherkennung: Hintergrund§06671§"), True)
        ' HAPI block: nine entries, all True. There are background, curve, text and error colours,
        ' then five rating entries HAPIRate_1 to HAPIRate_5.
        Call Init(menuCategory.HAPI, menuType.HAPIGraph, "HAPIGraph", Ty("Spracherkennung: Schwingungskurve§06672§"), True)
        Call Init(menuCategory.HAPI, menuType.HAPIText, "HAPIText", Ty("Spracherkennung: Phoneme§06673§"), True)
        Call Init(menuCategory.HAPI, menuType.HAPITextErr, "HAPITextErr", Ty("Spracherkennung: fehlgeschlagen§06674§"), True)
        ' The five HAPIRate entries mirror the Result_ entries under ChapDir: same index range 1
        ' to 5, separate keys and separate labels.
        Call Init(menuCategory.HAPI, menuType.HAPIRate_1, "HAPIRate_1", Ty("Spracherkennung: Bewertung sehr gut§06675§"), True)
        Call Init(menuCategory.HAPI, menuType.HAPIRate_2, "HAPIRate_2", Ty("Spracherkennung: Bewertung gut§06676§"), True)
        Call Init(menuCategory.HAPI, menuType.HAPIRate_3, "HAPIRate_3", Ty("Spracherkennung: Bewertung befriedigend§06677§"), True)
        Call Init(menuCategory.HAPI, menuType.HAPIRate_4, "HAPIRate_4", Ty("Spracherkennung: Bewertung ausreichend§06678§"), True)
        Call Init(menuCategory.HAPI, menuType.HAPIRate_5, "HAPIRate_5", Ty("Spracherkennung: Bewertung ungenügend§06679§"), True)

        'Farben für die Aufnahme
        Call Init(menuCategory.Wav, menuType.WavDesk, "WavDesk", Ty("Audio-Aufnahme: Hintergrund§06680§"), True)
        ' Wav block: eight entries, all True. Four are for the recording view (background, curve,
        ' inverted curve, text). Four WavPeak entries are for the amplitude distribution
        ' (background, curve, extremes, axes).
        Call Init(menuCategory.Wav, menuType.WavCurve, "WavCurve", Ty("Audio-Aufnahme: Graph§06681§"), True)
        Call Init(menuCategory.Wav, menuType.WavCurveInvert, "WavCurveInvert", Ty("Audio-Aufnahme: invertierter Graph§06682§"), True)
        Call Init(menuCategory.Wav, menuType.WavText, "WavText", Ty("Audio-Aufnahme: Textfarbe§06683§"), True)
        Call Init(menuCategory.Wav, menuType.WavPeakDesk, "WavPeakDesk", Ty("Audio-Aufnahme: Amplitudenverteilung: Hintergrund§06684§"), True)
        Call Init(menuCategory.Wav, menuType.WavPeakCurve, "WavPeakCurve", Ty("Audio-Aufnahme: Amplitudenverteilung: Graph§06685§"), True)
        Call Init(menuCategory.Wav, menuType.WavPeakMinMax, "WavPeakMinMax", Ty("Audio-Aufnahme: Amplitudenverteilung: Extreme§06686§"), True)
        Call Init(menuCategory.Wav, menuType.WavPeakSkal, "WavPeakSkal", Ty("Audio-Aufnahme: Amplitudenverteilung: Koordinaten§06687§"), True)

        'Farben für den Typ Zuordnen
        Call Init(menuCategory.Connect, menuType.ConnectLin_1, "ConnectLin_1", Ty("Zuordnen: Linienfarbe 1§06688§"), True)
        ' Connect block: eleven entries, all True. Eight numbered line colours are followed by one
        ' colour while dragging and two text-field markings.
        Call Init(menuCategory.Connect, menuType.ConnectLin_2, "ConnectLin_2", Ty("Zuordnen: Linienfarbe 2§06689§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectLin_3, "ConnectLin_3", Ty("Zuordnen: Linienfarbe 3§06690§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectLin_4, "ConnectLin_4", Ty("Zuordnen: Linienfarbe 4§06691§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectLin_5, "ConnectLin_5", Ty("Zuordnen: Linienfarbe 5§06692§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectLin_6, "ConnectLin_6", Ty("Zuordnen: Linienfarbe 6§06693§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectLin_7, "ConnectLin_7", Ty("Zuordnen: Linienfarbe 7§06694§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectLin_8, "ConnectLin_8", Ty("Zuordnen: Linienfarbe 8§06695§"), True)
        ' ConnectLinMove comes after the eight numbered line colours and is not part of the _1 to
        ' _8 index sequence.
        Call Init(menuCategory.Connect, menuType.ConnectLinMove, "ConnectLinMove", Ty("Zuordnen: Linienfarbe beim Ziehen§06696§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectDotMove, "ConnectDotMove", Ty("Zuordnen: Textfeld-Markierung 1§06697§"), True)
        Call Init(menuCategory.Connect, menuType.ConnectDotDown, "ConnectDotDown", Ty("Zuordnen: Textfeld-Markierung 2§06698§"), True)

        'Farben Multiple Choice
        Call Init(menuCategory.MChoice, menuType.MChoiceSelected, "MChoiceSelected", Ty("Multiple Choice: ausgewählte Antwort: Rahmen§06699§"), True)
        ' MChoice block: four entries, all True, one border colour each for the selected, right,
        ' wrong and corrected answer.
        Call Init(menuCategory.MChoice, menuType.MChoiceRight, "MChoiceRight", Ty("Multiple Choice: richtige Antwort: Rahmen§06700§"), True)
        Call Init(menuCategory.MChoice, menuType.MChoiceWrong, "MChoiceWrong", Ty("Multiple Choice: falsche Antwort: Rahmen§06701§"), True)
        Call Init(menuCategory.MChoice, menuType.MChoiceCorrected, "MChoiceCorrected", Ty("Multiple Choice: vorgesagte Antwort: Rahmen§06702§"), True)

        'Farben für Kreuzworträtsel
        Call Init(menuCategory.Cross, menuType.CrossDesk_4, "CrossDesk_4", Ty("Kreuzworträtsel: quadratisch: Hintergrund§06703§"), True)
        ' Cross block: 16 entries in three groups separated by blank lines: desks and input
        ' fields, blocks, then walls and gaps.
        Call Init(menuCategory.Cross, menuType.CrossDesk_6, "CrossDesk_6", Ty("Kreuzworträtsel: sechseckig: Hintergrund§06704§"), True)
        ' The desk entries are indexed by 4, 6 and 8, with labels for square, hexagonal and
        ' octagonal grids. There is no other index, so each grid shape uses one of exactly these
        ' three keys.
        Call Init(menuCategory.Cross, menuType.CrossDesk_8, "CrossDesk_8", Ty("Kreuzworträtsel: achteckig: Hintergrund§06705§"), True)
        Call Init(menuCategory.Cross, menuType.CrossField, "CrossField", Ty("Kreuzworträtsel: Eingabefelder: Hintergrund§06706§"), True)
        Call Init(menuCategory.Cross, menuType.CrossFieldCursor, "CrossFieldCursor", Ty("Kreuzworträtsel: Eingabefelder: Cursor§06707§"), True)
        Call Init(menuCategory.Cross, menuType.CrossFieldHighlight, "CrossFieldHighlight", Ty("Kreuzworträtsel: Eingabefelder: Markierung§06708§"), True)
        Call Init(menuCategory.Cross, menuType.CrossFieldText, "CrossFieldText", Ty("Kreuzworträtsel: Eingabefelder: Textfarbe§06709§"), True)
        Call Init(menuCategory.Cross, menuType.CrossFieldTextMis, "CrossFieldTextMis", Ty("Kreuzworträtsel: Eingabefelder: Korrekturfarbe§06710§"), True)

        ' Block group: the plain block colour, its cursor, and the light and dark shadows, each a
        ' separate key.
        Call Init(menuCategory.Cross, menuType.CrossBlock, "CrossBlock", Ty("Kreuzworträtsel: Blöcke§06711§"), True)
        Call Init(menuCategory.Cross, menuType.CrossBlockCursor, "CrossBlockCursor", Ty("Kreuzworträtsel: Blöcke: Cursor§06712§"), True)
        Call Init(menuCategory.Cross, menuType.CrossBlockShadowL, "CrossBlockShadowL", Ty("Kreuzworträtsel: Blöcke: heller Schatten§06713§"), True)
        Call Init(menuCategory.Cross, menuType.CrossBlockShadowD, "CrossBlockShadowD", Ty("Kreuzworträtsel: Blöcke: dunkler Schatten§06714§"), True)

        ' CrossWallPrint has its own entry, labelled for printer output, separate from the
        ' on-screen CrossWall.
        Call Init(menuCategory.Cross, menuType.CrossWall, "CrossWall", Ty("Kreuzworträtsel: Trennwand§06715§"), True)
        Call Init(menuCategory.Cross, menuType.CrossWallPrint, "CrossWallPrint", Ty("Kreuzworträtsel: Trennwand: bei Druckerausgabe§06716§"), True)
        ' The labels run opposite to the names here: CrossGapEmpty is labelled "Verbindung" and
        ' CrossGapFull "keine Verbindung". The keys are the member names, so only the label text
        ' carries this pairing.
        Call Init(menuCategory.Cross, menuType.CrossGapEmpty, "CrossGapEmpty", Ty("Kreuzworträtsel: Verbindung§06717§"), True)
        Call Init(menuCategory.Cross, menuType.CrossGapFull, "CrossGapFull", Ty("Kreuzworträtsel: keine Verbindung§06718§"), True)

        'Farben für Memo
        Call Init(menuCategory.Memo, menuType.MemoDesk, "MemoDesk", Ty("Memo: Hintergrund§06719§"), True)
        ' Memo block: six entries, all True. After the desk come two card backgrounds, border,
        ' hatching and the colour for a card revealed as right.
        Call Init(menuCategory.Memo, menuType.MemoCard1, "MemoCard1", Ty("Memo-Karten: Hintergrund 1§06720§"), True)
        Call Init(menuCategory.Memo, menuType.MemoCard2, "MemoCard2", Ty("Memo-Karten: Hintergrund 2§06721§"), True)
        Call Init(menuCategory.Memo, menuType.MemoCardBorder, "MemoCardBorder", Ty("Memo-Karten: Rahmen§06722§"), True)
        Call Init(menuCategory.Memo, menuType.MemoCardHatch, "MemoCardHatch", Ty("Memo-Karten: Schraffur§06723§"), True)
        Call Init(menuCategory.Memo, menuType.MemoCardRight, "MemoCardRight", Ty("Memo-Karten: richtig aufgedeckt§06724§"), True)

        'Farben für den Typ Lernsystem
        Call Init(menuCategory.LearnSys, menuType.LearnCardNormalTop, "LearnCardNormalTop", Ty("Lernsystem: Kärtchen: Oberseite§06725§"), True)
        ' LearnSys block: 24 entries, all True. Each card or base surface has three faces (Top,
        ' Side, Front). This gives six card entries for normal and marked cards and nine base
        ' entries.
        Call Init(menuCategory.LearnSys, menuType.LearnCardNormalSide, "LearnCardNormalSide", Ty("Lernsystem: Kärtchen: Linker Rand§06726§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnCardNormalFront, "LearnCardNormalFront", Ty("Lernsystem: Kärtchen: Vorderer Rand§06727§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnCardMarkTop, "LearnCardMarkTop", Ty("Lernsystem: markierte Kärtchen: Oberseite§06728§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnCardMarkSide, "LearnCardMarkSide", Ty("Lernsystem: markierte Kärtchen: Linker Rand§06729§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnCardMarkFront, "LearnCardMarkFront", Ty("Lernsystem: markierte Kärtchen: Vorderer Rand§06730§"), True)
        ' The base suffix is a stage index 0 to 2, labelled stock, area and trained. Each stage
        ' has Top, Side and Front keys, e.g. LearnBaseSide_1 for the area's left edge.
        Call Init(menuCategory.LearnSys, menuType.LearnBaseTop_0, "LearnBaseTop_0", Ty("Lernsystem: Vorrat: Oberseite§06731§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseSide_0, "LearnBaseSide_0", Ty("Lernsystem: Vorrat: Linker Rand§06732§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseFront_0, "LearnBaseFront_0", Ty("Lernsystem: Vorrat: Vorderer Rand§06733§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseTop_1, "LearnBaseTop_1", Ty("Lernsystem: Fläche: Oberseite§06734§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseSide_1, "LearnBaseSide_1", Ty("Lernsystem: Fläche: Linker Rand§06735§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseFront_1, "LearnBaseFront_1", Ty("Lernsystem: Fläche: Vorderer Rand§06736§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseTop_2, "LearnBaseTop_2", Ty("Lernsystem: Trainiert: Oberseite§06737§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseSide_2, "LearnBaseSide_2", Ty("Lernsystem: Trainiert: Linker Rand§06738§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseFront_2, "LearnBaseFront_2", Ty("Lernsystem: Trainiert: Vorderer Rand§06739§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnBaseLight, "LearnBaseLight", Ty("Lernsystem: Fläche: Hervorhebung§06740§"), True)
        ' The six LearnText entries cover counts in normal and marked state, plus numbers below
        ' and on a base, each with a selected variant.
        Call Init(menuCategory.LearnSys, menuType.LearnTextVocCount, "LearnTextVocCount", Ty("Lernsystem: Text: Normal§06741§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnTextVocMarkCount, "LearnTextVocMarkCount", Ty("Lernsystem: Text: Markiert§06742§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnTextBelowBase, "LearnTextBelowBase", Ty("Lernsystem: Zahl unter Fläche: Textfarbe§06743§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnTextBelowBaseSelected, "LearnTextBelowBaseSelected", Ty("Lernsystem: Zahl unter Fläche: hervorgehoben: Textfarbe§06744§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnTextOnBase, "LearnTextOnBase", Ty("Lernsystem: Zahl auf Fläche: Textfarbe§06745§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnTextOnBaseSelected, "LearnTextOnBaseSelected", Ty("Lernsystem: Zahl auf Fläche: hervorgehoben: Textfarbe§06746§"), True)
        ' LearnArrow and LearnWrongArrow are labelled as the allowed and the forbidden arrow. They
        ' close the LearnSys block.
        Call Init(menuCategory.LearnSys, menuType.LearnArrow, "LearnArrow", Ty("Lernsystem: Pfeil: erlaubt§06747§"), True)
        Call Init(menuCategory.LearnSys, menuType.LearnWrongArrow, "LearnWrongArrow", Ty("Lernsystem: Pfeil: verboten§06748§"), True)

        'Farben für den Typ Tutorsystem
        Call Init(menuCategory.TutSys, menuType.TutCardNormalTop, "TutCardNormalTop", Ty("Tutorsystem: Kärtchen: Oberseite§06749§"), True)
        ' TutSys block: 24 entries, all True, member for member parallel to LearnSys with the Tut
        ' prefix. A change to one block's structure is not carried into the other.
        Call Init(menuCategory.TutSys, menuType.TutCardNormalSide, "TutCardNormalSide", Ty("Tutorsystem: Kärtchen: Linker Rand§06750§"), True)
        Call Init(menuCategory.TutSys, menuType.TutCardNormalFront, "TutCardNormalFront", Ty("Tutorsystem: Kärtchen: Vorderer Rand§06751§"), True)
        Call Init(menuCategory.TutSys, menuType.TutCardMarkTop, "TutCardMarkTop", Ty("Tutorsystem: markierte Kärtchen: Oberseite§06752§"), True)
        Call Init(menuCategory.TutSys, menuType.TutCardMarkSide, "TutCardMarkSide", Ty("Tutorsystem: markierte Kärtchen: Linker Rand§06753§"), True)
        Call Init(menuCategory.TutSys, menuType.TutCardMarkFront, "TutCardMarkFront", Ty("Tutorsystem: markierte Kärtchen: Vorderer Rand§06754§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseTop_0, "TutBaseTop_0", Ty("Tutorsystem: Vorrat: Oberseite§06755§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseSide_0, "TutBaseSide_0", Ty("Tutorsystem: Vorrat: Linker Rand§06756§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseFront_0, "TutBaseFront_0", Ty("Tutorsystem: Vorrat: Vorderer Rand§06757§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseTop_1, "TutBaseTop_1", Ty("Tutorsystem: Fläche: Oberseite§06758§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseSide_1, "TutBaseSide_1", Ty("Tutorsystem: Fläche: Linker Rand§06759§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseFront_1, "TutBaseFront_1", Ty("Tutorsystem: Fläche: Vorderer Rand§06760§"), True)
        ' Unlike LearnBaseTop_2, whose label says trained, the _2 stage here is labelled learned.
        ' The index and key pattern are otherwise identical.
        Call Init(menuCategory.TutSys, menuType.TutBaseTop_2, "TutBaseTop_2", Ty("Tutorsystem: Gelernt: Oberseite§06761§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseSide_2, "TutBaseSide_2", Ty("Tutorsystem: Gelernt: Linker Rand§06762§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseFront_2, "TutBaseFront_2", Ty("Tutorsystem: Gelernt: Vorderer Rand§06763§"), True)
        Call Init(menuCategory.TutSys, menuType.TutBaseLight, "TutBaseLight", Ty("Tutorsystem: Fläche: Hervorhebung§06764§"), True)
        Call Init(menuCategory.TutSys, menuType.TutTextVocCount, "TutTextVocCount", Ty("Tutorsystem: Text: Normal§06765§"), True)
        Call Init(menuCategory.TutSys, menuType.TutTextVocMarkCount, "TutTextVocMarkCount", Ty("Tutorsystem: Text: Markiert§06766§"), True)
        Call Init(menuCategory.TutSys, menuType.TutTextBelowBase, "TutTextBelowBase", Ty("Tutorsystem: Zahl unter Fläche: Textfarbe§06767§"), True)
        Call Init(menuCategory.TutSys, menuType.TutTextBelowBaseSelected, "TutTextBelowBaseSelected", Ty("Tutorsystem: Zahl unter Fläche: hervorgehoben: Textfarbe§06768§"), True)
        Call Init(menuCategory.TutSys, menuType.TutTextOnBase, "TutTextOnBase", Ty("Tutorsystem: Zahl auf Fläche: Textfarbe§06769§"), True)
        Call Init(menuCategory.TutSys, menuType.TutTextOnBaseSelected, "TutTextOnBaseSelected", Ty("Tutorsystem: Zahl auf Fläche: hervorgehoben: Textfarbe§06770§"), True)
        Call Init(menuCategory.TutSys, menuType.TutArrow, "TutArrow", Ty("Tutorsystem: Pfeil: erlaubt§06771§"), True)
        Call Init(menuCategory.TutSys, menuType.TutWrongArrow, "TutWrongArrow", Ty("Tutorsystem: Pfeil: verboten§06772§"), True)

        'Farben für die Prüfung
        Call Init(menuCategory.Exam, menuType.ExamDesk, "ExamDesk", Ty("Prüfung: Arbeitsfläche§06773§"), True)
        ' Exam block: nine entries, all True: desk, paper and paper border, then four task states
        ' (current, new, started, done) and two task border colours.
        Call Init(menuCategory.Exam, menuType.ExamPaper, "ExamPaper", Ty("Prüfung: Papier§06774§"), True)
        Call Init(menuCategory.Exam, menuType.ExamPaperBorder, "ExamPaperBorder", Ty("Prüfung: Papierrahmen§06775§"), True)
        Call Init(menuCategory.Exam, menuType.ExamTaskCur, "ExamTaskCur", Ty("Prüfung: Aktuelle Aufgabe§06776§"), True)
        Call Init(menuCategory.Exam, menuType.ExamTaskNew, "ExamTaskNew", Ty("Prüfung: Aufgabe unbearbeitet§06777§"), True)
        Call Init(menuCategory.Exam, menuType.ExamTaskStarted, "ExamTaskStarted", Ty("Prüfung: Aufgabe begonnen§06778§"), True)
        Call Init(menuCategory.Exam, menuType.ExamTaskDone, "ExamTaskDone", Ty("Prüfung: Aufgabe bearbeitet§06779§"), True)
        Call Init(menuCategory.Exam, menuType.ExamTaskBorder, "ExamTaskBorder", Ty("Prüfung: Rahmen um Aufgabe§06780§"), True)
        Call Init(menuCategory.Exam, menuType.ExamTaskBorderCur, "ExamTaskBorderCur", Ty("Prüfung: Rahmen um aktuelle Aufgabe§06781§"), True)

        'Farben für die Auswertung
        Call Init(menuCategory.Dia, menuType.DiaBg, "DiaBg", Ty("Auswertung: Hintergrund§06782§"), True)
        ' Dia block: six entries, all True: background, axes, text, average line and two bar
        ' colours.
        Call Init(menuCategory.Dia, menuType.DiaCoor, "DiaCoor", Ty("Auswertung: Koordinaten§06783§"), True)
        Call Init(menuCategory.Dia, menuType.DiaText, "DiaText", Ty("Auswertung: Text§06784§"), True)
        Call Init(menuCategory.Dia, menuType.DiaLineAvg, "DiaLineAvg", Ty("Auswertung: Mittelwert-Linie§06785§"), True)
        Call Init(menuCategory.Dia, menuType.DiaGraphEval, "DiaGraphEval", Ty("Auswertung: Balken§06786§"), True)
        ' Registered under Dia, though its label starts with "Lernstatistik" rather than
        ' "Auswertung", so it is grouped with the other Dia entries.
        Call Init(menuCategory.Dia, menuType.DiaGraphUser, "DiaGraphUser", Ty("Lernstatistik: Balken§06787§"), True)

        'Farben für den Tutorkalender
        Call Init(menuCategory.TutCalendar, menuType.TutCalendar, "TutCalendar", Ty("Tutorium: Kalender: Hintergrund§06788§"), True)
        ' TutCalendar block: eight entries, all True. Plain cells and header cells each get
        ' background and text colours in a normal and a selected state.
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarText, "TutCalendarText", Ty("Tutorium: Kalender: Textfarbe§06789§"), True)
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarSel, "TutCalendarSel", Ty("Tutorium: Kalender: Markierung: Hintergrund§06790§"), True)
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarSelText, "TutCalendarSelText", Ty("Tutorium: Kalender: Markierung: Textfarbe§06791§"), True)
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarHeader, "TutCalendarHeader", Ty("Tutorium: Kalender: feste Zellen: Hintergrund§06792§"), True)
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarHeaderText, "TutCalendarHeaderText", Ty("Tutorium: Kalender: feste Zellen: Textfarbe§06793§"), True)
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarHeaderSel, "TutCalendarHeaderSel", Ty("Tutorium: Kalender: feste Zellen: Markierung: Hintergrund§06794§"), True)
        Call Init(menuCategory.TutCalendar, menuType.TutCalendarHeaderSelText, "TutCalendarHeaderSelText", Ty("Tutorium: Kalender: feste Zellen: Markierung: Textfarbe§06795§"), True)

        'Farben für die Fortschrittsanzeige im Tutorkalender
        Call Init(menuCategory.TutUnit, menuType.TutUnitGreen, "TutUnitGreen", Ty("Tutorium: Zeitplan erfüllt§06796§"), True)
        ' TutUnit block: seven entries, all True: three schedule states named green, yellow and
        ' red, then four progress-display colours.
        Call Init(menuCategory.TutUnit, menuType.TutUnitYellow, "TutUnitYellow", Ty("Tutorium: Zeitplan fast erfüllt§06797§"), True)
        Call Init(menuCategory.TutUnit, menuType.TutUnitRed, "TutUnitRed", Ty("Tutorium: Zeitplan nicht erfüllt§06798§"), True)
        Call Init(menuCategory.TutUnit, menuType.TutUnitProgressDesk, "TutUnitProgressDesk", Ty("Tutorium: Fortschrittsanzeige: Hintergrund§06799§"), True)
        Call Init(menuCategory.TutUnit, menuType.TutUnitProgressBar, "TutUnitProgressBar", Ty("Tutorium: Fortschrittsanzeige: Balken§06800§"), True)
        Call Init(menuCategory.TutUnit, menuType.TutUnitProgressLine, "TutUnitProgressLine", Ty("Tutorium: Fortschrittsanzeige: Linien§06801§"), True)
        ' TutUnitProgressLineCur is labelled as the target mark, a separate key from the plain
        ' TutUnitProgressLine.
        Call Init(menuCategory.TutUnit, menuType.TutUnitProgressLineCur, "TutUnitProgressLineCur", Ty("Tutorium: Fortschrittsanzeige: Sollstrich§06802§"), True)

        'Farben für das Druckfenster
        'Kärtchen drucken
        Call Init(menuCategory.PrintCardDraft, menuType.PrintCardDraftPaper, "PrintCardDraftPaper", Ty("Kärtchen drucken: Layout-Vorschau: Hintergrund§06803§"), True)
        ' PrintCardDraft block: four entries, all True: paper, card, text and lines of the layout
        ' preview.
        Call Init(menuCategory.PrintCardDraft, menuType.PrintCardDraftCard, "PrintCardDraftCard", Ty("Kärtchen drucken: Layout-Vorschau: Kärtchen§06804§"), True)
        Call Init(menuCategory.PrintCardDraft, menuType.PrintCardDraftText, "PrintCardDraftText", Ty("Kärtchen drucken: Layout-Vorschau: Text§06805§"), True)
        Call Init(menuCategory.PrintCardDraft, menuType.PrintCardDraftLines, "PrintCardDraftLines", Ty("Kärtchen drucken: Layout-Vorschau: Linien§06806§"), True)

        'Liste drucken
        Call Init(menuCategory.PrintListDraft, menuType.PrintListDraftBorder, "PrintListDraftBorder", Ty("Liste drucken: Layout-Vorschau: Rahmen§06807§"), True)
        ' PrintListDraft block: five entries, all True. The order differs from the card block: the
        ' border comes first, and there is an extra entry for text labelled as too narrow.
        Call Init(menuCategory.PrintListDraft, menuType.PrintListDraftPaper, "PrintListDraftPaper", Ty("Liste drucken: Layout-Vorschau: Hintergrund§06808§"), True)
        Call Init(menuCategory.PrintListDraft, menuType.PrintListDraftText, "PrintListDraftText", Ty("Liste drucken: Layout-Vorschau: Text§06809§"), True)
        Call Init(menuCategory.PrintListDraft, menuType.PrintListDraftTextTooSmall, "PrintListDraftTextTooSmall", Ty("Liste drucken: Layout-Vorschau: Text zu schmal§06810§"), True)
        Call Init(menuCategory.PrintListDraft, menuType.PrintListDraftLines, "PrintListDraftLines", Ty("Liste drucken: Layout-Vorschau: Trennlinie§06811§"), True)

        'Farben für die Musterspalten-Wahl
        Call Init(menuCategory.PrintListRow, menuType.PrintListRow, "PrintListRow", Ty("Liste drucken: Musterzeile: Hintergrund§06812§"), True)
        ' PrintListRow block: six entries, all True. Row background, element and text, the
        ' selected element and text, and lines are each separate keys.
        Call Init(menuCategory.PrintListRow, menuType.PrintListRowElem, "PrintListRowElem", Ty("Liste drucken: Musterzeile: Element§06813§"), True)
        Call Init(menuCategory.PrintListRow, menuType.PrintListRowElemText, "PrintListRowElemText", Ty("Liste drucken: Musterzeile: Text§06814§"), True)
        Call Init(menuCategory.PrintListRow, menuType.PrintListRowSelElem, "PrintListRowSelElem", Ty("Liste drucken: Musterzeile: ausgewähltes Element§06815§"), True)
        Call Init(menuCategory.PrintListRow, menuType.PrintListRowSelElemText, "PrintListRowSelElemText", Ty("Liste drucken: Musterzeile: ausgewählter Text§06816§"), True)
        Call Init(menuCategory.PrintListRow, menuType.PrintListRowLine, "PrintListRowLine", Ty("Liste drucken: Musterzeile: Linien§06817§"), True)

        'Farben für die Druckvorschau
        Call Init(menuCategory.Preview, menuType.PreviewBg, "PreviewBg", Ty("Druckvorschau: Hintergrund§06818§"), True)

        'Farben für das Wörterbuch
        Call Init(menuCategory.Dict, menuType.DictEntryFound, "DictEntryFound", Ty("Wörterbuch: Textquelle: Wort eingetragen: Textfarbe§06819§"), True)

        'Farben für den Eingabebildschirm
        Call Init(menuCategory.Edit, menuType.EditDesk, "EditDesk", Ty("V+n{{vocabulary}} eingeben: Hintergrund§06820§"), True)
        ' The Preview and Dict categories above each have a single entry, PreviewBg and
        ' DictEntryFound. The Edit block here has four, all True, for the desk and the left frame,
        ' each with background and text.
        Call Init(menuCategory.Edit, menuType.EditDeskText, "EditDeskText", Ty("V+n{{vocabulary}} eingeben: Textfarbe§06821§"), True)
        Call Init(menuCategory.Edit, menuType.EditFrame, "EditFrame", Ty("V+n{{vocabulary}} eingeben: Linker Rand: Hintergrund§06822§"), True)
        Call Init(menuCategory.Edit, menuType.EditFrameText, "EditFrameText", Ty("V+n{{vocabulary}} eingeben: Linker Rand: Textfarbe§06823§"), True)

        'Farben für die IPA-Beispiele
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesDesk, "IPAExamplesDesk", Ty("Lautschrift: Hintergrund§06824§"), True)
        ' IPAExamples block: eight entries, all True: desk, three marking states (not used, used,
        ' current), three text styles and lines.
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesNormal, "IPAExamplesNormal", Ty("Lautschrift: Markierung: Nicht verwendet§06825§"), True)
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesUsed, "IPAExamplesUsed", Ty("Lautschrift: Markierung: Verwendet§06826§"), True)
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesCur, "IPAExamplesCur", Ty("Lautschrift: Markierung: Aktuell§06827§"), True)
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesTextPhon, "IPAExamplesTextPhon", Ty("Lautschrift: Text: Lautschrift-Zeichen§06828§"), True)
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesTextNormal, "IPAExamplesTextNormal", Ty("Lautschrift: Text: Beispiel§06829§"), True)
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesTextBold, "IPAExamplesTextBold", Ty("Lautschrift: Text: Beispiel hervorgehoben§06830§"), True)
        Call Init(menuCategory.IPAExamples, menuType.IPAExamplesLine, "IPAExamplesLine", Ty("Lautschrift: Linien§06831§"), True)

        'Farben für das Information-Geschwindigkeitstesst
        Call Init(menuCategory.Info, menuType.InfoSierpinski_1, "InfoSierpinski_1", Ty("Info: Sierpinski-Dreieck 1§06832§"), True)
        ' Info block: eleven entries, all True. Five are Sierpinski colours, three numbered plus
        ' black and shadow. Four are Menger colours, three numbered plus black. Two are link
        ' colours.
        Call Init(menuCategory.Info, menuType.InfoSierpinski_2, "InfoSierpinski_2", Ty("Info: Sierpinski-Dreieck 2§06833§"), True)
        Call Init(menuCategory.Info, menuType.InfoSierpinski_3, "InfoSierpinski_3", Ty("Info: Sierpinski-Dreieck 3§06834§"), True)
        Call Init(menuCategory.Info, menuType.InfoSierpinskiBlack, "InfoSierpinskiBlack", Ty("Info: Sierpinski-Dreieck: Schwarz§06835§"), True)
        Call Init(menuCategory.Info, menuType.InfoSierpinskiShadow, "InfoSierpinskiShadow", Ty("Info: Sierpinski-Dreieck: Schatten§06836§"), True)
        Call Init(menuCategory.Info, menuType.InfoMenger_1, "InfoMenger_1", Ty("Info: Menger-Schwamm 1§06837§"), True)
        Call Init(menuCategory.Info, menuType.InfoMenger_2, "InfoMenger_2", Ty("Info: Menger-Schwamm 2§06838§"), True)
        Call Init(menuCategory.Info, menuType.InfoMenger_3, "InfoMenger_3", Ty("Info: Menger-Schwamm 3§06839§"), True)
        Call Init(menuCategory.Info, menuType.InfoMengerBlack, "InfoMengerBlack", Ty("Info: Menger-Schwamm: Schwarz§06840§"), True)
        ' URL and URLMouseOver are two states of the link colour. Both are filed under
        ' menuCategory.Info like the figure colours before them.
        Call Init(menuCategory.Info, menuType.URL, "URL", Ty("Info: Link ins Internet§06841§"), True)
        Call Init(menuCategory.Info, menuType.URLMouseOver, "URLMouseOver", Ty("Info: Link bei Mausbewegung§06842§"), True)

        ' Differs from every other per-type call in two ways. Its category is menuCategory.None,
        ' which got no category-level call in the first pass. Its key is "SmartMobileLogos", not
        ' the member name SmartMobileTitleBg.
        Call Init(menuCategory.None, menuType.SmartMobileTitleBg, "SmartMobileLogos", Ty("Smart Mobile: Logo-Leiste: Hintergrund§09392§"), True)

        ' Runs only after every Init call has returned. mISOLang therefore holds the CurISOLang
        ' value in effect when this run's Ty calls were made, not one read before them.
        mISOLang = gUserInterface.CurISOLang

        ' Set as the very last step. If any Ty or Init call above raises an error, execution never
        ' reaches this line and the flag keeps its previous value.
        mblnNamesInitialized = True
    End Sub

End Class
