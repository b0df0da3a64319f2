' Builds and shows the Smart Mobile panel, a user control hosted in the output frame. The
' constructor copies designer controls into indexed arrays and wraps numeric fields in clsTxtNum
' objects. It also fills the fixed combo boxes and creates the options object mOpt. CallShow then
' fills the lists that depend on mVF, applies stored or standard options and hands the control to
' the output frame. mOpt links settings files and controls: SetToFrm pushes values into the
' controls and GetFromFrm reads them back before saving. mblnInitializeDone records whether
' construction has finished and is passed on whenever Size or ClientSize is set.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class uctSmartMobile
    Inherits System.Windows.Forms.UserControl
    '================================================================================
    'String constants for some folder name tags; other tags are found in modFilter
    '================================================================================
    '================================================================================
    'Numeric text boxes
    Friend WithEvents mTxtSimplePicSizeX As clsTxtNum
    ''' <summary>
    ''' These fields are declared WithEvents so that their events can be handled in this class; the
    ''' arrays below are plain fields, so their elements cannot be wired with Handles.
    ''' </summary>
    Friend WithEvents mTxtSimplePicSizeY As clsTxtNum
    Friend WithEvents mTxtPicSizeX As clsTxtNum '(Width)
    Friend WithEvents mTxtPicSizeY As clsTxtNum '(Height)
    Friend WithEvents mTxtFolderNum As clsTxtNum
    Friend WithEvents mTxtFolderSize As clsTxtNum '(Width)
    Friend WithEvents mTxtVideoDuration_min As clsTxtNum
    Friend WithEvents mDudExpMin As clsTxtFontSize
    Friend WithEvents mDudExpMax As clsTxtFontSize
    ''' <summary>
    ''' Five slots, indexes 0 to 4; the constructor fills only 1 to 4, one per output line, and
    ''' index 0 stays Nothing.
    ''' </summary>
    Friend mTxtDuration() As clsTxtNum = New clsTxtNum(4) {}
    Friend WithEvents mTxtDurationPause As clsTxtNum
    ''' <summary>
    ''' Slots 1 and 2 are filled, one per language of mVF; index 0 is never assigned in this code.
    ''' </summary>
    Friend mTxtAddDurationPerChar() As clsTxtNum = New clsTxtNum(2) {}
    Friend WithEvents mTxtVideoFrameRate As clsTxtNum
    Friend WithEvents mTxtBackgroundMusicVolume As clsTxtNum
    '================================================================================
    'Sub-Objects for output frame
    Friend chkPic(4) As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Like chkPic, each of these arrays has slots 0 to 4, and the constructor fills only 1 to 4
    ''' from the designer controls with the matching _1 to _4 suffix.
    ''' </summary>
    Friend cboCont(4) As System.Windows.Forms.ComboBox
    Private lblOutSimpleCapt(4) As System.Windows.Forms.Label
    Friend lblOutSimple(4) As System.Windows.Forms.Label
    Private cmdOutSimple(4) As System.Windows.Forms.Button
    Private lblDurationCapt(4) As System.Windows.Forms.Label
    Private txtDuration(4) As System.Windows.Forms.TextBox
    Private lblDurationUnit(4) As System.Windows.Forms.Label
    'Audio:
    Private lblAddDurationPerChar(2) As System.Windows.Forms.Label
    ''' <summary>
    ''' Audio arrays have slots 0 to 2; only 1 and 2 are filled, and CallShow labels them with the
    ''' captions of mVF.Lang(1) and mVF.Lang(2).
    ''' </summary>
    Private lblAudioTitle(2) As System.Windows.Forms.Label
    Friend chkAudioWrd(2) As System.Windows.Forms.CheckBox
    Friend chkAudioPhr(2) As System.Windows.Forms.CheckBox
    Friend chkAudioForm(2) As System.Windows.Forms.CheckBox
    Friend chkAudioComment(2) As System.Windows.Forms.CheckBox
#Region "Initialize Form incl. mOpt, XML, Types, Resources; uses clsUctInfo"
    ''' <summary>
    ''' Holds every option of this panel and moves them between settings files and the controls
    ''' through SetToFrm, GetFromFrm, Load and Save.
    ''' </summary>
    Friend mOpt As clsSmartMobileOpt
    Private mGraphData As clsGraphData
    ''' <summary>
    ''' mGraphState is created with the control, while mGraphData is created in the constructor from
    ''' the system highlight color.
    ''' </summary>
    Private mGraphState As New clsGraphState
    '================================================================================
    Friend mUctInfo As clsUctInfo
    '================================================================================
    '================================================================================
    Friend Sub New()
        '================================================================================
        Dim lngLang As Integer
        '================================================================================
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        '================================================================================
        clsMonoProblem.InitializeComponent2(Me)
        '================================================================================
        'Add any initialization after the InitializeComponent() call.
        '================================================================================
        'These head variables must be assigned immediately after the call of InitializeComponent() because they are
        'required by InitializeComponent2() and others procedures.
        '================================================================================
        'Controls that exist only one time are neither defined as Members nor declared with WithEvents.
        '================================================================================
        chkPic(1) = chkPic_1
        chkPic(2) = chkPic_2
        chkPic(3) = chkPic_3
        chkPic(4) = chkPic_4
        cboCont(1) = cboCont_1
        cboCont(2) = cboCont_2
        cboCont(3) = cboCont_3
        cboCont(4) = cboCont_4
        'Capt parts of "Ausgabe in _ Clip"
        lblOutSimpleCapt(1) = lblOutSimpleCapt_1
        lblOutSimpleCapt(2) = lblOutSimpleCapt_2
        lblOutSimpleCapt(3) = lblOutSimpleCapt_3
        lblOutSimpleCapt(4) = lblOutSimpleCapt_4
        lblOutSimple(1) = lblOutSimple_1
        lblOutSimple(2) = lblOutSimple_2
        lblOutSimple(3) = lblOutSimple_3
        lblOutSimple(4) = lblOutSimple_4
        cmdOutSimple(1) = cmdOutSimple_1
        cmdOutSimple(2) = cmdOutSimple_2
        cmdOutSimple(3) = cmdOutSimple_3
        cmdOutSimple(4) = cmdOutSimple_4
        lblDurationCapt(1) = lblDurationCapt_1
        lblDurationCapt(2) = lblDurationCapt_2
        lblDurationCapt(3) = lblDurationCapt_3
        lblDurationCapt(4) = lblDurationCapt_4
        txtDuration(1) = txtDuration_1
        txtDuration(2) = txtDuration_2
        txtDuration(3) = txtDuration_3
        txtDuration(4) = txtDuration_4
        lblDurationUnit(1) = lblDurationUnit_1
        lblDurationUnit(2) = lblDurationUnit_2
        lblDurationUnit(3) = lblDurationUnit_3
        lblDurationUnit(4) = lblDurationUnit_4
        'Audio parts of "Ausgabe in _ Clip"
        lblAddDurationPerChar(1) = lblAddDurationPerChar_1
        lblAddDurationPerChar(2) = lblAddDurationPerChar_2
        lblAudioTitle(1) = lblAudioTitle_1
        lblAudioTitle(2) = lblAudioTitle_2
        chkAudioWrd(1) = chkAudioWrd_1
        chkAudioWrd(2) = chkAudioWrd_2
        chkAudioPhr(1) = chkAudioPhr_1
        chkAudioPhr(2) = chkAudioPhr_2
        chkAudioForm(1) = chkAudioForm_1
        chkAudioForm(2) = chkAudioForm_2
        chkAudioComment(1) = chkAudioComment_1
        chkAudioComment(2) = chkAudioComment_2
        '================================================================================
        'Definitions of Numeric Textboxes
        'WithEvents is necessary to allow numeric validation.
        '================================================================================
        mTxtSimplePicSizeX = New clsTxtNum(txtSimplePicSizeX, True, True, True, 40, 1600, 10, 100, 320, "", "", False, -1, False)
        mTxtSimplePicSizeY = New clsTxtNum(txtSimplePicSizeY, True, True, True, 30, 1200, 10, 100, 240, "", "", False, -1, False)
        mTxtPicSizeX = New clsTxtNum(txtPicSizeX, True, True, True, 40, 1600, 10, 100, 320, "", "", False, -1, False)
        mTxtPicSizeY = New clsTxtNum(txtPicSizeY, True, True, True, 30, 1200, 10, 100, 240, "", "", False, -1, False)
        mTxtFolderNum = New clsTxtNum(txtFolderNum, True, True, True, 0, 1000000000, 1, 10, 1, "", "", False, -1, False)
        mTxtFolderSize = New clsTxtNum(txtFolderSize, True, True, True, 10, 100000, 10, 100, 250, "", "", False, -1, False)
        mTxtVideoDuration_min = New clsTxtNum(txtVideoDuration, True, True, True, 1, 120, 1, 10, 60, "", "", False, -1, False)
        ' Both font-size boxes take their range from gFontSizes.SizeMin and SizeMax, and the same
        ' gFontSizes object fills these two controls a few steps later.
        mDudExpMin = New clsTxtFontSize(dudExpMin, False, True, True, modMain.gFontSizes.SizeMin, modMain.gFontSizes.SizeMax, 1, 3, 9)
        mDudExpMax = New clsTxtFontSize(dudExpMax, False, True, True, modMain.gFontSizes.SizeMin, modMain.gFontSizes.SizeMax, 1, 3, msngPREF_EXP_MAX)
        For lngLang = 1 To 4
            ' This reads txtDuration(lngLang), so the array assignments above must run first;
            ' otherwise Nothing would be passed for the wrapped text box.
            mTxtDuration(lngLang) = New clsTxtNum(txtDuration(lngLang), True, True, True, 0.2, 300, 1, 10, 4, "", "", False, 1, False)
        Next lngLang
        mTxtDurationPause = New clsTxtNum(txtDurationPause, True, True, True, 0, 60, 1, 10, 1, "", "", False, 1, False)
        mTxtAddDurationPerChar(1) = New clsTxtNum(txtAddDurationPerChar_1, True, True, True, 0, 100, 0.1, 1, 5, "", "", False, 1, False)
        mTxtAddDurationPerChar(2) = New clsTxtNum(txtAddDurationPerChar_2, True, True, True, 0, 100, 0.1, 1, 3, "", "", False, 1, False)
        mTxtVideoFrameRate = New clsTxtNum(txtVideoFrameRate, True, True, True, 0.2, 50, 0.1, 1, 2, "", "", False, 1, False)
        mTxtBackgroundMusicVolume = New clsTxtNum(txtBackgroundMusicVolume, True, True, True, 0, 50, 1, 10, 20, "", "", False, -1, False)
        '================================================================================
        modCommonControl.CboFill(Me.cboXAlign, modMain.Ty("Linksbündig#Rechtsbündig#Zentriert§08705§"), 2)
        modCommonControl.CboFill(Me.cboYAlign, modMain.Ty("Oben#Unten#Zentriert§08706§"), 2)
        modCommonControl.CboFill(Me.cboPicLayout, modMain.Ty("Ein Textfeld#Zwei Textfelder untereinander#Zwei Textfelder nebeneinander§09364§"), 0)
        ' Both format combos are filled before SetCbo tries to select mstrRECOMMENDED_FORMAT in
        ' them, since the selection needs the items to exist.
        Call FormatsToCbo(cboSimpleFormat)
        Call FormatsToCbo(cboFormat)
        modCommonControl.SetCbo(cboSimpleFormat, mstrRECOMMENDED_FORMAT, True)
        modCommonControl.SetCbo(Me.cboFormat, mstrRECOMMENDED_FORMAT, True)
        ''
        modMain.gFontSizes.FillDud(dudExpMin)
        modMain.gFontSizes.FillDud(dudExpMax)
        '  
        mOpt = New clsSmartMobileOpt(Me)
        mGraphData = New clsGraphData(modMain.gColors(clsColors.menuType.SystemHighlight))
        ' Until the last line of the constructor this flag holds whatever EarlyInitializeDone
        ' returns, and the Size and ClientSize setters pass it on while the control is still being
        ' built.
        mblnInitializeDone = modMain.EarlyInitializeDone()
        mUctInfo = New clsUctInfo(Me, modForms.genuForm.SmartMobile, _
            clsUctInfo.menuParentForm.OutputFrame, modMain.Ty("Smart Mobile§08707§"), Nothing)
        '  
        'These statements may be required by forms that initialize their help XML files while loading.
        'As with FormInitialize and FormClosing, the call of such procedures should be IMMEDIATE and COMPLETE (cannot be interrupted).
        '  
        modMain.Ty(Me, ToolTip1, modForms.genuForm.SmartMobile, clsUserInterface.menuResolveMode.FirstTime)
        modMain.gColors.NewColors(Me, modForms.genuForm.SmartMobile, clsColors.menuResolveMode.FirstTime)
        '  
        'Initialize String constants for folder name.
        '  
        mstrFOLDER_NAME_TAG_HEADER = modMain.Ty("(Platzhalter einfügen:)§08708§")
        ' The separator is 25 hyphens and is added three times to cboFolderElement, so that list
        ' contains duplicate entries.
        mstrFOLDER_NAME_TAG_SEP = New String("-"c, 25)
        mstrFOLDER_NAME_TAG_NUM = modMain.Ty("<fortlaufende Nummer>§08709§")
        mstrFOLDER_NAME_TAG_DATE = modMain.Ty("<Datum>§08710§")
        mstrFOLDER_NAME_TAG_TIME = modMain.Ty("<Uhrzeit>§08711§")
        mstrFOLDER_NAME_TAG_VF_FOLDER = modMain.Ty("<S+ordner>§08712§")
        mstrFOLDER_NAME_TAG_VF_NAME = modMain.Ty("<V+datei>§08713§")
        mstrFOLDER_NAME_TAG_VF_SHORT = modMain.Ty("<V+datei-Kürzel>§08714§")
        mstrFOLDER_NAME_TAG_TUT_UNIT = modMain.Ty("<Tutoriumslektion>§08715§")
        ''
        With Me.cboFolderElement.Items
            .Clear()
            .Add(mstrFOLDER_NAME_TAG_HEADER)
            .Add(mstrFOLDER_NAME_TAG_NUM)
            .Add(mstrFOLDER_NAME_TAG_SEP)
            .Add(mstrFOLDER_NAME_TAG_DATE)
            .Add(mstrFOLDER_NAME_TAG_TIME)
            .Add(mstrFOLDER_NAME_TAG_SEP)
            .Add(mstrFOLDER_NAME_TAG_VF_FOLDER)
            .Add(mstrFOLDER_NAME_TAG_VF_NAME)
            .Add(mstrFOLDER_NAME_TAG_VF_SHORT)
            .Add(mstrFOLDER_NAME_TAG_SEP)
            .Add(mstrFOLDER_NAME_TAG_TUT_UNIT)
        End With
        ' Index 0 is the header entry, so the combo opens showing the header text rather than a
        ' usable tag.
        Me.cboFolderElement.SelectedIndex = 0
        '  
        Me.lblFolderElementInfo.Text = _
            modMain.Ty("Damit Sie nicht jede Lektion einzeln benennen müssen, können Sie ein Schema eingeben, nach dem die Lektionsnamen erstellt werden, d.h. eine beliebige Kombination aus Text und Platzhaltern.§08716§") & _
            " " & _
            modMain.Ty("Der+V+trainer löst die Platzhalter automatisch auf:§08717§")
        '  
        Me.lblFolderNumInfo.Text = Tx(modMain.Ty("Hinweis: Verwenden Sie einen Backslash \ um die Dateien in Unterordner speichern zu lassen, z.B. '~1\~2'.§08718§"), mstrFOLDER_NAME_TAG_VF_SHORT, mstrFOLDER_NAME_TAG_NUM) & _
            " " & _
            modMain.Ty("Verwenden Sie den Platzhalter <fortlaufende Nummer>, damit die Lektionen in der richtigen Reihenfolge bleiben.§08719§") & _
            " " & _
            modMain.Ty("Die fortlaufende Nummer wird bei jedem Speichervorgang automatisch erhöht.§08720§")
        '  
        'This info concerns two sub-trainers at once and thus cannot be displayed beneath the combobox but
        'must be displayed separately.
        '  
        Me.lblSortInfo.Text = _
            modMain.Ty("Klicken Sie am rechten Bildrand auf 'Sortierung ändern', um die Reihenfolge festzulegen, in der die ausgewählten V+einträge angezeigt werden.§08721§")
        '  
        Me.lblLearnSysInfo.Text = modMain.Ty("Hinweis: Das Lernsystem sorgt dafür, dass die V+einträge - ähnlich wie beim Trainingstyp Superlearning - innerhalb einer Lektion mehrfach angezeigt und dadurch besser behalten werden.§08722§")
        '  
        For lngLang = 1 To 4
            mOpt.mOutSimple(lngLang).SetPrefs(clsOutSimpleOpt.menuType.SmartMobile)
        Next lngLang
        '  
        Me.lblPicLayout.Visible = modMain.gAccess.SmartMobilePicLayout
        Me.cboPicLayout.Visible = modMain.gAccess.SmartMobilePicLayout
        ' When the flag is set, the panel top becomes lblPicLayout.Top + Pix(28) - lblExpMin.Top,
        ' otherwise lblPicLayout.Top + Pix(0) - lblExpMin.Top, so hiding the layout row moves the
        ' panel up by the difference.
        Me.pnlLayout.Top = Me.lblPicLayout.Top + IIfInt(modMain.gAccess.SmartMobilePicLayout, modCommonControl.Pix(28), modCommonControl.Pix(0)) - Me.lblExpMin.Top
        ' Set last, so the Size and ClientSize setters see True only after every step above has
        ' run.
        mblnInitializeDone = True
    End Sub
#End Region
#Region "Show Form"
    Friend Sub CallShow(ByVal vAct As clsAct)
        '================================================================================
        Dim strDocPath As String
        '================================================================================
        mAct = vAct
        mVF = vAct.mVF
        '================================================================================
        Call FillCboContMaster(Me.cboContMaster)
        Call FillCboContMaster(Me.cboSimpleContMaster)
        '================================================================================
        With Me.cboAudioFormatAsStream.Items
            .Clear()
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_44100_16))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_22050_16))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_11025_16))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_11025_8))
        End With
        With Me.cboAudioFormatAsFile.Items
            .Clear()
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.MP3))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_44100_16))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_22050_16))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_11025_16))
            .Add(New clsSmartMobileAudioFormat(clsSmartMobileAudioFormat.menuType.PCM_11025_8))
        End With
        '================================================================================
        For lngLang As Integer = 1 To 2
            lblAddDurationPerChar(lngLang).Text = Tx(modMain.Ty("Zusätzliche Lesezeit ~1:§09365§"), mVF.Lang(lngLang).Caption)
            lblAudioTitle(lngLang).Text = Tx(modMain.Ty("In ~1 vorsprechen:§09366§"), mVF.Lang(lngLang).Caption)
        Next lngLang
        '================================================================================
        If (modMain.gShow.SmartMobileComplex) Then
            With Me.tabSmartMobile.TabPages
                .Clear()
                .Add(Me.tpgContent)
                .Add(Me.tpgSys)
                .Add(Me.tpgFormat)
                .Add(Me.tpgFolder)
            End With
        Else
            With Me.tabSmartMobile.TabPages
                .Clear()
                .Add(Me.tpgSimple)
            End With
        End If
        '================================================================================
        For lngOutputLine As Integer = 1 To 4
            With Me.cboCont(lngOutputLine).Items
                .Clear()
                .Add(mVF.Lang(1).Caption)
                .Add(mVF.Lang(2).Caption)
            End With
            Me.lblOutSimple(lngOutputLine).Text = mOpt.mOutSimple(lngOutputLine).Caption
        Next lngOutputLine
        Call modMain.gLearnSystems.ToCbo(Me.cboLearnSys, Nothing) 'We have filled cboLearnSys through the cbo returned by designer and not through control array cboLearnSys().
        ' Preferences are applied only when mOpt has not been initialized yet, so options already
        ' set or loaded are not overwritten.
        Call OptionsSet()
        If (Not mOpt.mblnInitialized) Then
            Call mOpt.SetPrefs()
        End If
        '================================================================================
        'User may override default setting by selecting a different section which triggers event SelectionChangeCommitted.
        '================================================================================
        If (modMain.gNotify.SmartMobile_mblnLoadStandard) Then
            modMain.gNotify.SmartMobile_mblnLoadStandard = False
            Call StandardLoadOrSet()
        Else
            Call mOpt.SetToFrm(Me) 'This is being done to visualize new options in test phase.
        End If
        '================================================================================
        If (String.IsNullOrEmpty(Me.txtFolderName.Text)) Then
            Me.txtFolderName.Text = Me.mstrFOLDER_NAME_TAG_VF_SHORT & _
                DirSep() & _
                Me.mstrFOLDER_NAME_TAG_NUM
        End If
        '================================================================================
        strDocPath = _
            Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If (String.IsNullOrEmpty(strDocPath)) Then
            strDocPath = _
                Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        End If
        '================================================================================
        If (String.IsNullOrEmpty(Me.txtPathPIC.Text)) Then
            Me.txtPathPIC.Text = strDocPath
        End If
        '================================================================================
        If (String.IsNullOrEmpty(Me.txtPathVID.Text)) Then
            Me.txtPathVID.Text = strDocPath
        End If
        '================================================================================
        Call ShowControls()
        If (modMain.gShow.SmartMobileComplex) Then
            Call SetTab(Me.tabSmartMobile, Me.tpgContent)
        End If
        ' Shown through the output frame, which hosts this control under genuForm.SmartMobile.
        modForms.gfrmOutputFrame.ShowWithCmdGen(Me, modForms.genuForm.SmartMobile)
        '================================================================================
    End Sub
    '================================================================================
    Private Sub FillCboContMaster(ByVal vcbo As System.Windows.Forms.ComboBox)
        '========================================================================
        Dim strLang1 As String
        Dim strLang2 As String
        '========================================================================
        strLang1 = mVF.Lang(1).Caption
        strLang2 = mVF.Lang(2).Caption
        '========================================================================
        With vcbo.Items
            .Clear()
            ' Only cboContMaster gets the leading placeholder entry with block and direction None,
            ' so in cboSimpleContMaster index 0 is already a real choice.
            If (vcbo Is Me.cboContMaster) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.None, frmUnit.menuDirecSel.None, _
                modMain.Ty("(Bitte wählen Sie hier eine Grundeinstellung:)§08723§"), False))
            End If
            If (mVF.AllowsWrdTranslation(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Wrd, frmUnit.menuDirecSel.None, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("V+n{{keywords}}§08724§"), strLang1, strLang2), False))
            End If
            If (mVF.AllowsWrdTranslation(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Wrd, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("V+n{{keywords}}§08725§"), strLang2, strLang1), False))
            End If
            If (mVF.AllowsPhrTranslation(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Phr, frmUnit.menuDirecSel.None, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("Sätze§08726§"), strLang1, strLang2), False))
            End If
            If (mVF.AllowsPhrTranslation(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Phr, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("Sätze§08727§"), strLang2, strLang1), False))
            End If
            ' Combined entries need both word and phrase translation for the same language. For
            ' example, if only language 1 allows both, the list is placeholder, Wrd 1->2, Phr
            ' 1->2, WrdAndPhr 1->2 and the words-then-phrases entry, five items in the master
            ' combo and four in the simple one.
            If (mVF.AllowsWrdTranslation(1) And mVF.AllowsPhrTranslation(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.WrdAndPhr, frmUnit.menuDirecSel.None, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("V+n{{keywords}} + Sätze§08728§"), strLang1, strLang2), False))
            End If
            If (mVF.AllowsWrdTranslation(2) And mVF.AllowsPhrTranslation(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.WrdAndPhr, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("V+n{{keywords}} + Sätze§08729§"), strLang2, strLang1), False))
            End If
            ' This entry has the same block and direction as the plain word entry above; only the
            ' final True flag separates the two.
            If (mVF.AllowsWrdTranslation(1) And mVF.AllowsPhrTranslation(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Wrd, frmUnit.menuDirecSel.None, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("Erst V+n{{keywords}}, dann Sätze§09367§"), strLang1, strLang2), True))
            End If
            If (mVF.AllowsWrdTranslation(2) And mVF.AllowsPhrTranslation(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Wrd, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx("~1 ~2 -> ~3", modMain.Ty("Erst V+n{{keywords}}, dann Sätze§09368§"), strLang2, strLang1), True))
            End If
            ' Forms and gaps entries name only one language, since they are not translations.
            If (mVF.AllowsWrdForms(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Form, frmUnit.menuDirecSel.None, _
                    Tx(modMain.Ty("Formen in ~1§08730§"), strLang1), False))
            End If
            If (mVF.AllowsWrdForms(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Form, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx(modMain.Ty("Formen in ~1§08731§"), strLang2), False))
            End If
            If (mVF.AllowsPhrGaps(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Gap, frmUnit.menuDirecSel.None, _
                    Tx(modMain.Ty("Lücken in ~1§08732§"), strLang1), False))
            End If
            If (mVF.AllowsPhrGaps(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Gap, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx(modMain.Ty("Lücken in ~1§08733§"), strLang2), False))
            End If
            If (mVF.AllowsWrdForms(1) And mVF.AllowsPhrGaps(1)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.FormAndGap, frmUnit.menuDirecSel.None, _
                    Tx(modMain.Ty("Formen + Lücken in ~1§08734§"), strLang1), False))
            End If
            If (mVF.AllowsWrdForms(2) And mVF.AllowsPhrGaps(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.FormAndGap, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx(modMain.Ty("Formen + Lücken in ~1§08735§"), strLang2), False))
            End If
            If (mVF.AllowsWrdForms(1) And mVF.AllowsPhrGaps(1)) Then
                ' As above, the True flag is all that separates this entry from the plain forms
                ' entry, which also uses Form with the same direction.
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Form, frmUnit.menuDirecSel.None, _
                    Tx(modMain.Ty("Erst Formen, dann Lücken in ~1§09369§"), strLang1), True))
            End If
            If (mVF.AllowsWrdForms(2) And mVF.AllowsPhrGaps(2)) Then
                .Add(New clsSmartMobileCont(frmUnit.menuContBlock.Form, frmUnit.menuDirecSel.Lang2ToLang1, _
                    Tx(modMain.Ty("Erst Formen, dann Lücken in ~1§09370§"), strLang2), True))
            End If
        End With
        ' Selects index 0: the placeholder in cboContMaster, the first allowed content in
        ' cboSimpleContMaster.
        modCommonControl.SetCbo(vcbo, 0)
        '========================================================================
    End Sub
#End Region
#Region "Forms Cover (Set height according to DesignMode)"
    ''' <summary>
    ''' Shadows hides the base property only for callers typed as uctSmartMobile; through a
    ''' UserControl reference the base Size is used and the scaling call is skipped.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal value As System.Drawing.Size)
            ' The scaling mode is adjusted before the base size changes, and it receives
            ' mblnInitializeDone so it can tell construction-time sizing from later sizing.
            Call modForms.SetAutoScaleModeOfSize(Me, value, mblnInitializeDone, modForms.genuForm.SmartMobile)
            MyBase.Size = value
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as Size, applied to the client area.
    ''' </summary>
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal value As System.Drawing.Size)
            Call modForms.SetAutoScaleModeOfClientSize(Me, value, mblnInitializeDone, modForms.genuForm.SmartMobile)
            MyBase.ClientSize = value
        End Set
    End Property
    ''' <summary>
    ''' Finishes showing: output frame bookkeeping, default mouse pointer, then the help topic for
    ''' this form.
    ''' </summary>
    Friend Sub FormShown()
        Call modForms.BTFShown(Me, modForms.genuForm.SmartMobile)
        Call modCommonControl.MousePointerDefault()
        With modMain.gHelp
            Call .SetTopic(Me, modMain.gUser, modMain.gWinOpt, Nothing, modMain.genuVersion.V1, clsSystems.menuType.Learn)
        End With
    End Sub
    ''' <summary>
    ''' Key presses are forwarded to the output frame, which handles them for all of its hosted
    ''' controls.
    ''' </summary>
    Friend Sub Form_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        modForms.gfrmOutputFrame.GenKeyPress(e, False)
    End Sub
    Friend Sub Form_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
    End Sub
    Friend Sub Form_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
    End Sub
    ''' <summary>
    ''' Pending edits are validated before hiding, so the values typed last are committed first.
    ''' </summary>
    Friend Sub FormClosing()
        Call ValidateControls(Me)
        Call CloseForm()
    End Sub
    Private Sub HideForm()
        Call modForms.FormHide(Me, modForms.genuForm.SmartMobile)
    End Sub
    ''' <summary>
    ''' Closing only hides the control, so it and its options stay alive for the next CallShow.
    ''' </summary>
    Friend Sub CloseForm()
        '================================================================================
        Call HideForm()
        '================================================================================
    End Sub
    ''' <summary>
    ''' Tries the file list's standard settings first; when there is no file list or the load does
    ''' not return OK, it falls back to mOpt's preferences and pushes them to the controls.
    ''' </summary>
    Private Sub StandardLoadOrSet()
        '========================================================================
        If (Not modForms.gfrmOutputFrame.mFileList Is Nothing AndAlso _
        modForms.gfrmOutputFrame.mFileList.LoadStandard() = clsFileList.menuWarning.OK) Then
            Exit Sub
        End If
        '========================================================================
        Call mOpt.SetPrefs()
        Call mOpt.SetToFrm(Me)
        '========================================================================
    End Sub
    ''' <summary>
    ''' V1 and V2 files are routed to UnexpectedCase; any other version is loaded into mOpt, its
    ''' description is handed back through rstrSettingsDescription and the controls are refreshed.
    ''' </summary>
    Friend Function LoadSettings(ByVal veintVersion As genuVersion, ByVal vstrPathFile As String, _
     ByRef rstrSettingsDescription As String) As Integer
        '========================================================================
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                Call UnexpectedCase("")
            Case Else
                Call mOpt.Load(veintVersion, vstrPathFile)
                rstrSettingsDescription = mOpt.mstrFileDescription
                Call mOpt.SetToFrm(Me)
        End Select
        '========================================================================
    End Function
    ''' <summary>
    ''' Reads the current control values into mOpt before writing, so the file matches what is on
    ''' screen; the result of mOpt.Save is returned.
    ''' </summary>
    Friend Function SaveSettings(ByVal vstrPathFile As String) As Integer
        '========================================================================
        Call mOpt.GetFromFrm(Me)
        Return mOpt.Save(vstrPathFile)
        '========================================================================
    End Function
#End Region
End Class
