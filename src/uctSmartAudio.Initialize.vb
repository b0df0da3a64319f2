' Sets up the Smart Audio user control: it declares its labels, combo boxes, option and graph
' objects, and the wrappers for its numeric text boxes. The constructor first runs the designer
' setup and the extra component setup. It then wraps five text boxes in clsTxtNum helpers and
' fills the choice lists. Next it creates the option, graph and info objects, applies tooltips and
' colours, and sets the help label texts. Last it builds the list of file-name placeholders, and
' only then marks initialisation as done.
Partial Friend Class uctSmartAudio
    Inherits System.Windows.Forms.UserControl

    Public WithEvents lblSortInfo As System.Windows.Forms.Label
    Public WithEvents lblFileElementInfo As System.Windows.Forms.Label
    Public WithEvents lblSplitToFiles As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents cboSimpleDirec As System.Windows.Forms.ComboBox
    Public WithEvents chkSimpleUseSys As System.Windows.Forms.CheckBox
    Public WithEvents cboSimpleContBlock As System.Windows.Forms.ComboBox
    Public WithEvents lblSimpleFormat As System.Windows.Forms.Label
    Public WithEvents cmdSimpleOpenFolder As System.Windows.Forms.Button
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblSimpleRepeat As System.Windows.Forms.Label
    Public WithEvents lblTextPartTitle As System.Windows.Forms.Label
    Public WithEvents lblBackgroundTalkVolumeUnit As System.Windows.Forms.Label
    Public WithEvents lblBackgroundMusicVolumeUnit As System.Windows.Forms.Label
    Public WithEvents lblBackgroundTitle As System.Windows.Forms.Label
    Public WithEvents lblBackgroundTalkLangs As System.Windows.Forms.Label
    Public WithEvents lblBackgroundTalkCount As System.Windows.Forms.Label
    Public WithEvents cmdPathLRC As System.Windows.Forms.Button

#Region "Declarations"


#Region "Menu-specific variables"

    Friend mOpt As clsSmartAudioOpt
    ''' <summary>
    ''' Created where it is declared, so it exists before the constructor body runs. mGraphData is
    ''' created in New instead, because it needs the system highlight colour from modMain.gColors.
    ''' </summary>
    Private mGraphState As New clsGraphState
    Private mGraphData As clsGraphData
    Friend mUctInfo As clsUctInfo

    ''' <summary>
    ''' Each of these wraps one text box and is assigned in New. The wrapper for txtFileDuration
    ''' takes 0.5F, 1000.0F, 0.1F, 1.0F and 5.0F, while the one for txtFileNum takes 0.0F,
    ''' 1000000000.0F, 1.0F, 10.0F and 1.0F.
    ''' </summary>
    Friend mTxtFileDuration As clsTxtNum
    Friend mTxtFileNum As clsTxtNum

    Friend mTxtBackgroundMusicVolume As clsTxtNum
    Friend mTxtBackgroundTalkVolume As clsTxtNum
    Friend mTxtBackgroundTalkCount As clsTxtNum
#End Region

#End Region

    ''' <summary>
    ''' The order matters. The designer controls must exist before they are wrapped or filled, and
    ''' lists and wrappers are in place before mOpt receives the control. mblnInitializeDone is
    ''' forced to True only after the placeholder combo has been filled and its selection set.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Runs straight after InitializeComponent, before any other step reads or changes a
        ' control.
        clsMonoProblem.InitializeComponent2(Me)

        ' Across the five wrappers, only the wrapped text box and the five numeric arguments
        ' differ. The flags, the strings and the -1 are the same in every call.
        mTxtFileDuration = New clsTxtNum(txtFileDuration, True, True, True, 0.5F, 1000.0F, 0.1F, 1.0F, 5.0F, "", "", False, -1, False)
        mTxtFileNum = New clsTxtNum(txtFileNum, True, True, True, 0.0F, 1000000000.0F, 1.0F, 10.0F, 1.0F, "", "", False, -1, False)
        mTxtBackgroundMusicVolume = New clsTxtNum(txtBackgroundMusicVolume, True, True, True, 0.0F, 50.0F, 1.0F, 10.0F, 20.0F, "", "", False, -1, False)
        mTxtBackgroundTalkVolume = New clsTxtNum(txtBackgroundTalkVolume, True, True, True, 0.0F, 50.0F, 1.0F, 10.0F, 20.0F, "", "", False, -1, False)
        mTxtBackgroundTalkCount = New clsTxtNum(txtBackgroundTalkCount, True, True, True, 1.0F, 10.0F, 1.0F, 2.0F, 3.0F, "", "", False, -1, False)

        ' In each of these calls the last argument is 0, the first entry of the list. The entries
        ' are separated by '#' inside the text passed to modMain.Ty.
        modCommonControl.CboFill(cboSimpleContBlock, modMain.Ty("V+n{{keywords}}#Sätze#V+n{{keywords}} + Sätze§08391§"), 0)
        modCommonControl.CboFill(cboWrdMax, modMain.Ty("Alle Stichwörter eines Eintrags vorsprechen#Pro Eintrag maximal 1 Stichwort vorsprechen#Pro Eintrag maximal 2 Stichwörter vorsprechen#Pro Eintrag maximal 3 Stichwörter vorsprechen#Pro Eintrag maximal 4 Stichwörter vorsprechen#Pro Eintrag maximal 5 Stichwörter vorsprechen#Pro Eintrag maximal 6 Stichwörter vorsprechen#Pro Eintrag maximal 7 Stichwörter vorsprechen#Pro Eintrag maximal 8 Stichwörter vorsprechen#Pro Eintrag maximal 9 Stichwörter vorsprechen#Pro Eintrag maximal 10 Stichwörter vorsprechen§03087§"), 0)
        modCommonControl.CboFill(cboPhrMax, modMain.Ty("Alle Sätze eines Eintrags vorsprechen#Pro Eintrag maximal 1 Satz vorsprechen#Pro Eintrag maximal 2 Sätze vorsprechen#Pro Eintrag maximal 3 Sätze vorsprechen#Pro Eintrag maximal 4 Sätze vorsprechen#Pro Eintrag maximal 5 Sätze vorsprechen#Pro Eintrag maximal 6 Sätze vorsprechen#Pro Eintrag maximal 7 Sätze vorsprechen#Pro Eintrag maximal 8 Sätze vorsprechen#Pro Eintrag maximal 9 Sätze vorsprechen#Pro Eintrag maximal 10 Sätze vorsprechen§03088§"), 0)
        modCommonControl.CboFill(cboSpell, modMain.Ty("Nur verwechselbare Buchstaben#Alle Buchstaben§09927§"), 0)

        ' Built after the number wrappers and the first four lists exist, and given this control
        ' as Me.
        mOpt = New clsSmartAudioOpt(Me)
        mGraphData = New clsGraphData(modMain.gColors(clsColors.menuType.SystemHighlight))
        ' Until the end of New, the flag holds whatever modMain.EarlyInitializeDone returns, not
        ' True.
        mblnInitializeDone = modMain.EarlyInitializeDone()
        mUctInfo = New clsUctInfo(Me, modForms.genuForm.SmartAudio, clsUctInfo.menuParentForm.OutputFrame, modMain.Ty("Smart Audio§07125§"), Nothing)
        ' Both calls name the SmartAudio form and the FirstTime resolve mode, which is the mode
        ' used during construction.
        modMain.Ty(Me, ToolTip1, modForms.genuForm.SmartAudio, clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.SmartAudio, clsColors.menuResolveMode.FirstTime)

        modCommonControl.CboFill(cboMP3EncodingType, modMain.Ty("Variable Bit Rate (empfohlen)#Average Bit Rate#Constant Bit Rate§03089§"), 0)
        ' The 2 matches the zero-based index of the third entry, the 96 kBit/s rate marked as
        ' recommended. The encoding list above starts at 0, its recommended Variable Bit Rate
        ' entry.
        modCommonControl.CboFill(cboMP3BitRate, modMain.Ty("32 kBit / Sekunde#64 kBit / Sekunde#96 kBit / Sekunde (empfohlen)#112 kBit / Sekunde#128 kBit / Sekunde#144 kBit / Sekunde#160 kBit / Sekunde#192 kBit / Sekunde#224 kBit / Sekunde#256 kBit / Sekunde#320 kBit / Sekunde§03090§"), 2)

        With lblFileNumInfo
            ' Joins three separate texts into one label, with a single space between each.
            .Text = modMain.Ty("Hinweis: Einige MP3-Player sortieren Dateien nur anhand der ersten 8 Zeichen des Dateinamens.§03091§") & " " & modMain.Ty("Beginnen Sie den Dateinamen ggf. mit dem Platzhalter <fortlaufende Nummer>, damit die Dateien später in der richtigen Reihenfolge abgespielt werden!§03092§") & " " & modMain.Ty("Die fortlaufende Nummer wird automatisch erhöht.§03093§")
        End With

        lblSortInfo.Text = modMain.Ty("Klicken Sie am rechten Bildrand auf 'Sortierung ändern', um die Reihenfolge festzulegen, in der die ausgewählten V+einträge vorgesprochen werden.§03094§")
        lblFileElementInfo.Text = modMain.Ty("Damit Sie nicht jede Ausgabedatei einzeln benennen müssen, können Sie ein Schema eingeben, nach dem die Dateinamen erstellt werden, d.h. eine beliebige Kombination aus Text und Platzhaltern.§03095§") & " " & modMain.Ty("Der+V+trainer löst die Platzhalter automatisch auf:§03096§")
        lblLearnSysInfo.Text = modMain.Ty("Hinweis: Das Lernsystem sorgt dafür, dass die V+einträge - ähnlich wie beim Trainingstyp Superlearning - innerhalb einer Lektion mehrfach vorgesprochen und dadurch besser behalten werden.§03097§")
        lblBackgroundInfo.Text = modMain.Ty("Hinweis: Das Aktivieren von Hintergrundgesprächen ermöglicht Ihnen, Hörverstehen unter erschwerten Bedingungen zu trainieren. Konzentrieren Sie sich dabei auf eine(n) Sprecher(in), während im Hintergrund das Gespräch weiterer Personen simuliert wird.§09324§")

        mstrFILE_NAME_TAG_HEADER = modMain.Ty("(Platzhalter einfügen:)§03098§")
        ' The separator is a run of 25 hyphens. It is the one item not passed through modMain.Ty.
        mstrFILE_NAME_TAG_SEP = New String("-"c, 25)
        mstrFILE_NAME_TAG_NUM = modMain.Ty("<fortlaufende Nummer>§03099§")
        mstrFILE_NAME_TAG_DATE = modMain.Ty("<Datum>§03100§")
        mstrFILE_NAME_TAG_TIME = modMain.Ty("<Uhrzeit>§03101§")
        mstrFILE_NAME_TAG_VF_FOLDER = modMain.Ty("<S+ordner>§03102§")
        mstrFILE_NAME_TAG_VF_NAME = modMain.Ty("<V+datei>§03103§")
        mstrFILE_NAME_TAG_VF_SHORT = modMain.Ty("<V+datei-Kürzel>§03104§")
        mstrFILE_NAME_TAG_TUT_UNIT = modMain.Ty("<Tutoriumslektion>§03105§")

        ' Builds 11 entries. The same separator string appears at indexes 2, 5 and 9, grouping the
        ' number entry (1), date and time (3, 4), the three file entries (6–8) and the tutorial
        ' unit (10). Code that matches an item by text will find separator duplicates and the
        ' header entry too.
        With cboFileElement.Items
            .Clear()
            .Add(mstrFILE_NAME_TAG_HEADER)
            .Add(mstrFILE_NAME_TAG_NUM)
            .Add(mstrFILE_NAME_TAG_SEP)
            .Add(mstrFILE_NAME_TAG_DATE)
            .Add(mstrFILE_NAME_TAG_TIME)
            .Add(mstrFILE_NAME_TAG_SEP)
            .Add(mstrFILE_NAME_TAG_VF_FOLDER)
            .Add(mstrFILE_NAME_TAG_VF_NAME)
            .Add(mstrFILE_NAME_TAG_VF_SHORT)
            .Add(mstrFILE_NAME_TAG_SEP)
            .Add(mstrFILE_NAME_TAG_TUT_UNIT)
        End With
        ' Index 0 is the header entry, so no placeholder is selected. Setting SelectedIndex raises
        ' SelectedIndexChanged while mblnInitializeDone still holds the value from
        ' EarlyInitializeDone.
        cboFileElement.SelectedIndex = 0

        ' Set only now, after every list, wrapper and label text above is in place.
        mblnInitializeDone = True
    End Sub

End Class
