' Lets the user edit a collection of spaced-repetition systems, either learning systems or tutor
' systems. Each system has between 1 and 16 boxes, and each box holds a target box and a delay for
' right answers and for wrong answers; a tutor box also names a learning system. CallShow picks
' the collection, and RefreshForm lists it. Selecting a row copies that system into the working
' copy mCurSys, which every control and mouse drag edits. cmdTakeOver copies the working copy back
' into the collection, cmdOK saves the whole collection and cmdCancel reloads it from storage.
' picBoxSum draws the boxes and their arrows from geometry it recomputes on each paint, and the
' mouse handlers and the delay text boxes reuse that geometry; mblnChanging keeps event handlers
' quiet while the code itself changes controls.
Option Explicit On

Imports VB = Microsoft.VisualBasic

''' <summary>
''' The state has three parts: a working copy (mCurSys) that the controls edit; the list position
''' and the 1-based system index that tie that copy back to mCurSystems; and the pixel layout of
''' picBoxSum, which its Paint handler fills and which the mouse handlers and MoveTxtDelay read
''' afterwards.
''' </summary>
Friend Class frmSys

    Inherits System.Windows.Forms.Form


    Private Const meintForm As genuForm = genuForm.Sys

    ''' <summary>
    ''' Starts out False. The constructor first sets it from EarlyInitializeDone() and then sets it
    ''' to True as its last step. Every TextChanged, SelectedIndexChanged and ValueChanged handler
    ''' exits while it is False, so filling controls during construction never counts as a user
    ''' edit.
    ''' </summary>
    Private mblnInitializeDone As Boolean

    ''' <summary>
    ''' The Learn and Tut delay wrappers share the same two text boxes but get different numeric
    ''' settings (for example 3 and step 1 versus 0.5 and step 0.1). Each delay handler picks its
    ''' pair by meintCurSysType. The box wrappers get their limits rewritten from the current box in
    ''' their KeyDown and Validating handlers.
    ''' </summary>
    Private mTxtBoxRight, mTxtBoxWrong, _
            mTxtDelayRightLearn, mTxtDelayRightTut, _
            mTxtDelayWrongLearn, mTxtDelayWrongTut As clsTxtNum

    ''' <summary>
    ''' Wraps nudNBox. Its range of 1 to 16 matches nudNBox.Maximum, the check in
    ''' nudNBox_ValueChanged and the clamp in CheckIntegrity.
    ''' </summary>
    Private mNudNBox As clsTxtNum

    Private mTextRenderer As clsTextRenderer = New clsTextRenderer(1, 1)

    ''' <summary>
    ''' There is one graph layout per system type. ShowSys recalculates both whenever the box count
    ''' differs from either of them, and picBox_Paint picks one by meintCurSysType.
    ''' </summary>
    Private mGraphDataLearn, mGraphDataTut As clsGraphData
    Private mGraphState As New clsGraphState

    ''' <summary>
    ''' Set in CallShow to gLearnSystems or gTutSystems. Every load, add, delete, save and reset
    ''' goes through this reference.
    ''' </summary>
    Private mCurSystems As clsSystems
    ''' <summary>
    ''' The editing copy. It is filled by CopyFrom when a row is selected and written back only by
    ''' cmdTakeOver_Click, so edits stay out of the collection until they are taken over.
    ''' </summary>
    Private mCurSys As New clsSys
    Private meintCurSysType As clsSystems.menuType
    ''' <summary>
    ''' A 1-based index into mCurSystems.mSys (the loops run from 1 to Count). It differs from the
    ''' list position because separator rows are mixed into the list.
    ''' </summary>
    Private mintCurSysIndex As Integer

    ''' <summary>
    ''' Set to True around changes the code makes to controls. While it is True the selection, text
    ''' and value handlers return at once and SetChanged does not show the take-over button. It must
    ''' be reset afterwards, or all editing goes silent.
    ''' </summary>
    Private mblnChanging As Boolean
    ''' <summary>
    ''' The list row whose system is loaded in mCurSys. Setting it to -1, as cmdDelete_Click does,
    ''' turns SysHasChanged and cmdTakeOver_Click into no-ops for the system just deleted.
    ''' </summary>
    Private mintLastIndex As Integer

    ''' <summary>
    ''' The selected box, 1-based. Each load clamps it to 1..mintNBox, so it can never point to the
    ''' supply column or the final column.
    ''' </summary>
    Private mintCurBox As Integer

    ''' <summary>
    ''' Pixel layout of picBoxSum. Only picBoxSum_Paint writes these fields; the mouse handlers and
    ''' MoveTxtDelay read the values from the most recent paint.
    ''' </summary>
    Private mintPicW_Px As Integer
    Private mintPicH_Px As Integer
    Private mintBrdR_Px As Integer '------------------------------- rechter Bildrand in Pixel
    Private mintBrdL_Px As Integer '------------------------------- linker Bildrand in Pixel
    Private mintBrdT_Px As Integer '------------------------------- oberer Bildrand in Pixel
    Private mintBrdB_Px As Integer '------------------------------- unterer Bildrand in Pixel
    Private mintCanvasH_Px As Integer
    Private mintCanvasW_Px As Integer
    Private mintCanvasHHalf_Px As Integer
    Private mintBoxAndGapW_Px As Integer
    Private mintBoxH_Px As Integer
    Private mintBoxW_Px As Integer
    Private mintGapW_Px As Integer
    Private mintBoxHHalf_Px As Integer
    Private mintNumH_Px As Integer
    Private mintGapH_Px As Integer
    Private mintNumW_Px As Integer


    ''' <summary>
    ''' Drag state. MouseDown sets the right or wrong flag from where the press lands vertically,
    ''' and MouseMove stores the cursor position. mblnMouseMove is True while a dragged arrow should
    ''' follow the mouse, and ShowSys clears it whenever it redraws the box panel.
    ''' </summary>
    Private mblnMouseDrawRight, _
            mblnMouseDrawWrong As Boolean
    Private mintMouseX_Px, _
            mintMouseY_Px As Integer
    Private mblnMouseMove As Boolean

    ''' <summary>
    ''' Scratch copy that SysHasChanged fills from the stored system, so the comparison never
    ''' touches the collection entry.
    ''' </summary>
    Private mSys2 As New clsSys


    ''' <summary>
    ''' Delay bounds indexed by the numeric value of meintCurSysType. Row 0 has a minimum of 3 and
    ''' row 1 a minimum of 0.5; both have a maximum of 1000. AddBox and CheckIntegrity clamp delays
    ''' with them. Being Shared, they are rewritten by every constructor call.
    ''' </summary>
    Private Shared msngBoxDelayMin(1) As Single
    Private Shared msngBoxDelayMax(1) As Single


    ''' <summary>
    ''' The order matters: the wrappers exist before EarlyInitializeDone, the graph data needs the
    ''' colours, and the initial layout is calculated for 3 boxes on the current picBox size.
    ''' Setting mblnInitializeDone to True last lets the user-edit handlers react only after
    ''' construction.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        InitializeComponent()
        clsMonoProblem.InitializeComponent2(Me)

        mTxtBoxRight = New clsTxtNum(txtBoxRight, True, False, False, -1, -1, 1, 1, -1, "", "", False, -1, False)
        mTxtBoxWrong = New clsTxtNum(txtBoxWrong, True, False, False, 1, -1, 1, 1, -1, "", "", False, -1, False)
        mTxtDelayRightLearn = New clsTxtNum(txtDelayRight, True, False, False, 3, 1000, 1, 10, 10, "", "", False, -1, False)
        mTxtDelayRightTut = New clsTxtNum(txtDelayRight, True, False, False, 0.5, 1000, 0.1, 1, 3, "", "", False, -1, False)
        mTxtDelayWrongLearn = New clsTxtNum(txtDelayWrong, True, False, False, 3, 1000, 1, 10, 10, "", "", False, -1, False)
        mTxtDelayWrongTut = New clsTxtNum(txtDelayWrong, True, False, False, 0.5, 1000, 0.1, 1, 3, "", "", False, -1, False)
        mNudNBox = New clsTxtNum(nudNBox, True, True, True, 1, 16, 1, 2, 3, "", "", False, -1, False)
        ' Keeps the control's own maximum in step with the 16-box limit enforced in
        ' nudNBox_ValueChanged and CheckIntegrity.
        nudNBox.Maximum = 16

        mblnInitializeDone = EarlyInitializeDone()

        msngBoxDelayMin(0) = 3
        msngBoxDelayMax(0) = 1000
        msngBoxDelayMin(1) = 0.5
        msngBoxDelayMax(1) = 1000

        mGraphDataLearn = New clsGraphData(gColors(clsColors.menuType.SystemHighlight))
        mGraphDataTut = New clsGraphData(gColors(clsColors.menuType.SystemHighlight))

        Ty(Me, ToolTip1, genuForm.Sys, Ty("Systeme bearbeiten§03327§"), clsUserInterface.menuResolveMode.FirstTime)
        gColors.NewColors(Me, genuForm.Sys, clsColors.menuResolveMode.FirstTime)

        ' Pre-computes the graph layout for 3 boxes. ShowSys repeats the calculation with the real
        ' box count as soon as a system with a different count is shown.
        mGraphDataLearn.Calc(gGraphStyleLearn, 3, False, False, _
                picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, _
                picBox.BackColor, 3)
        mGraphDataTut.Calc(gGraphStyleTut, 3, False, False, _
                picBox.ClientRectangle.Width, picBox.ClientRectangle.Height, _
                picBox.BackColor, 3)

        mblnInitializeDone = True

    End Sub

    ''' <summary>
    ''' Must run before the form is shown. It binds the form to one collection, sets the title, list
    ''' caption, help text and tooltip for that type, and then calls RefreshForm, which selects the
    ''' first row and so loads its system into mCurSys.
    ''' </summary>
    Friend Sub CallShow(ByVal vblnFromFrame As Boolean, _
                        ByVal veintType As clsSystems.menuType)

        meintCurSysType = veintType

        Dim strMsg As String
        If meintCurSysType = clsSystems.menuType.Learn Then
            mCurSystems = gLearnSystems
            SetFrmTitle(Me, genuForm.Sys, Ty("Lernsysteme bearbeiten§03338§"))
            lblSysList.Text = Ty("&Verfügbare Lernsysteme:§03339§")
            strMsg = Ty("Die Pfeile und Zahlen über den Flächen geben an, auf welche Fläche ein richtig beantworteter V+eintrag springt und nach wie vielen Abfragen sie wiederholt wird.§03340§") & " "
            strMsg = strMsg & Ty("Die Pfeile und Zahlen unter den Flächen gelten für falsch beantwortete V+einträge.§03341§") & _
                    vbCrLf & vbCrLf
        Else 'meintCurSysType = menuType.Tut
            mCurSystems = gTutSystems
            SetFrmTitle(Me, genuForm.Sys, Ty("Tutorsysteme bearbeiten§03342§"))
            lblSysList.Text = Ty("&Verfügbare Tutorsysteme:§03343§")
            strMsg = Ty("Die Pfeile und Zahlen über den Flächen geben an, auf welche Fläche ein gut beherrschter V+eintrag springt und nach wie vielen (Tutoriums-)Lerntagen er wiederholt wird.§03344§") & " "
            strMsg = strMsg & Ty("Die Pfeile und Zahlen unter den Flächen gelten für schlecht beherrschte V+einträge.§03345§") & _
                    vbCrLf & vbCrLf
        End If
        ToolTip1.SetToolTip( _
                    picBox, _
                    mGraphState.ToolTipText( _
                                meintCurSysType, _
                                IIfSng(meintCurSysType = clsSystems.menuType.Learn, _
                                        25, _
                                        25), _
                                24))

        strMsg = strMsg & Ty("Klicken Sie auf eine Fläche, um die Wiederholungs-Werte per Tastatur zu verändern (Navigation mit Strg + Pfeiltasten); die Pfeile können Sie mit der Maus zu verschiedenen Flächen ziehen.§03346§")
        lblInfo.Text = strMsg

        ' Only tutor systems assign a learning system to each box, so the label and combo box stay
        ' hidden for learning systems.
        lblLearnSys.Visible = (meintCurSysType = clsSystems.menuType.Tut)
        cboLearnSys.Visible = (meintCurSysType = clsSystems.menuType.Tut)


        ' Rebuilding the list here means the selection handler has already loaded a system before
        ' the frame shows the form.
        RefreshForm()

        gfrmFrame.ShowWithCmdGen(Me, genuForm.Sys)

    End Sub

    ''' <summary>
    ''' Passes each new size to SetAutoScaleModeOfSize before applying it, together with whether
    ''' construction has finished.
    ''' </summary>
    Public Shadows Property Size() As System.Drawing.Size
        Get
            Size = MyBase.Size
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, genuForm.Sys, False)
            MyBase.Size = Value
        End Set
    End Property

    ''' <summary>
    ''' Same as Size, but for the client area, through SetAutoScaleModeOfClientSize.
    ''' </summary>
    Public Shadows Property ClientSize() As System.Drawing.Size
        Get
            ClientSize = MyBase.ClientSize
        End Get
        Set(ByVal Value As System.Drawing.Size)
            Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, genuForm.Sys, False)
            MyBase.ClientSize = Value
        End Set
    End Property

    Private Sub Form_Activated(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles MyBase.Activated

        Call BTFActivated(Me, genuForm.Sys)

    End Sub

    ''' <summary>
    ''' Resets the mouse pointer and help topic and then puts focus on the system list, so the arrow
    ''' keys at once move between systems.
    ''' </summary>
    Private Sub Form_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown

        Call BTFShown(Me, genuForm.Sys)

        MousePointerDefault()

        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)

        SecureSetFocus(lstSys)

    End Sub

    ''' <summary>
    ''' When the user closes the window, the close goes through cmdCancel_Click, which reloads the
    ''' collection and hides and closes the form itself. This event is cancelled, so a window close
    ''' discards edits just as Cancel does.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, _
                                 ByVal e As System.Windows.Forms.FormClosingEventArgs) _
            Handles MyBase.FormClosing

        If UserIsClosing(Me, e) Then

            cmdCancel_Click(cmdCancel, New System.EventArgs())
            e.Cancel = True

        End If

    End Sub

    ''' <summary>
    ''' Cancelling the event stops the caption help button from entering its click-for-help mode; a
    ''' hint is shown instead.
    ''' </summary>
    Private Sub Form_HelpButtonClicked(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles MyBase.HelpButtonClicked
        gHelp.ShowHint(False, gWinOpt)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Only marks the system as changed. The chosen learning system is written into mCurSys by the
    ''' SelectedIndexChanged handler.
    ''' </summary>
    Private Sub cboLearnSys_TextChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
            Handles cboLearnSys.TextChanged

        If Not mblnInitializeDone Then Exit Sub

        Call SetChanged()

    End Sub

    ''' <summary>
    ''' When a separator row is picked, the selection moves down one row. mblnChanging makes the
    ''' nested event exit, and this call then reads the corrected SelectedIndex. The system number
    ''' of that row is stored for the current box.
    ''' </summary>
    Private Sub cboLearnSys_SelectedIndexChanged(ByVal sender As System.Object, _
                                                 ByVal e As System.EventArgs) _
            Handles cboLearnSys.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub

        Dim intSelectedIndex As Integer = cboLearnSys.SelectedIndex

        If clsSysList.ListIndexIsSep(clsSystems.menuType.Learn, intSelectedIndex) Then

            mblnChanging = True
            SetCbo(cboLearnSys, intSelectedIndex + 1)
            mblnChanging = False

        End If
        mCurSys.mintLearnSys(mintCurBox) = clsSysList.SysOfListIndex(clsSystems.menuType.Learn, cboLearnSys.SelectedIndex)

        Call SetChanged()

    End Sub

    ''' <summary>
    ''' Stops if gAccess refuses another system for this type and count. Otherwise it passes the
    ''' working copy mCurSys and a default name to mCurSystems.Add, appends the name to the list and
    ''' selects it. The selection handler then offers to take over edits of the previous system and
    ''' loads the new one.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
            Handles cmdAdd.Click

        If Not gAccess.AllowsNewSys(mCurSystems.meintType, mCurSystems.Count, Text, True) Then
            Exit Sub
        End If

        Dim strNameUntranslatedDefault As String
        strNameUntranslatedDefault = IIfStr( _
                meintCurSysType = clsSystems.menuType.Learn, _
                Ty("Neues Lernsystem§03328§"), _
                Ty("Neues Tutorsystem§03329§"))

        mCurSystems.Add(mCurSys, strNameUntranslatedDefault)
        lstSys.Items.Add(strNameUntranslatedDefault)
        SetLst(lstSys, lstSys.Items.Count - 1)

    End Sub

    ''' <summary>
    ''' ValidateControls runs any pending Validating handlers first. Reloading from storage then
    ''' discards every edit since the last save, including ones already taken over. The list is
    ''' cleared under mblnChanging so no selection handler runs while the form closes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdCancel.Click

        ValidateControls(Me)

        mCurSystems.Load(gInstallInfo, True, gUser)

        mGraphState.mblnVisible = False

        mblnChanging = True
        lstSys.Items.Clear()
        mblnChanging = False

        FormHide(Me, genuForm.Sys)
        FormClose(Me)

    End Sub

    ''' <summary>
    ''' Deletion is possible only for rows past the first mintNFixedSys + 2 positions, which is the
    ''' same test that enables the button. For example, with mintNFixedSys = 5 only rows 7 and up
    ''' can be deleted. The dialog makes Cancel the default button, and any answer except Yes leaves
    ''' everything unchanged.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdDelete.Click

        If lstSys.SelectedIndex > mCurSystems.mintNFixedSys + 3 - 1 And _
                lstSys.SelectedIndex < lstSys.Items.Count Then

            Dim msg As String

            msg = IIfStr( _
                    meintCurSysType = clsSystems.menuType.Learn, _
                    Ty("Sind Sie sicher, dass Sie das Lernsystem '~1' löschen möchten?§03330§"), _
                    Ty("Sind Sie sicher, dass Sie das Tutorsystem '~1' löschen möchten?§03331§"))

            '--------------------------------------------------------------------------------
            ' Warnung an User

            If MsgBoxNormal( _
                    Tx(msg, _
                            lstSys.Text), _
                    MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, _
                    Ty("Löschen§03332§")) <> MsgBoxResult.Yes _
                    Then
                Exit Sub
            End If

            '--------------------------------------------------------------------------------
            ' System löschen

            mblnChanging = True

            ' The list row goes first and then system mintCurSysIndex, which is the system loaded
            ' when this row was selected. mblnChanging suppresses the selection event that the
            ' removal can raise.
            lstSys.Items.RemoveAt(lstSys.SelectedIndex)
            mCurSystems.Delete(mintCurSysIndex)
            mblnChanging = False

            ' mintLastIndex is set to -1 so the reselection below finds no changes to offer for
            ' the deleted system. The old position, which now shows the following row, is
            ' selected, and the handler is also called directly so that system is loaded.
            Dim intLastIndex As Integer
            intLastIndex = mintLastIndex
            mintLastIndex = -1
            SetLst(lstSys, intLastIndex)
            lstSys_SelectedIndexChanged(lstSys, New System.EventArgs())

        End If

    End Sub

    ''' <summary>
    ''' ValidateControls comes first so pending name and info edits reach mCurSys before
    ''' TakeOverCheck compares it with the stored system. Only after the user answers that question
    ''' is the collection saved to the personal location.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdOK.Click

        ValidateControls(Me)

        TakeOverCheck()

        mCurSystems.Save(gInstallInfo, clsFile.menuLocation.Personal, gUser)

        mGraphState.mblnVisible = False

        mblnChanging = True
        lstSys.Items.Clear()
        mblnChanging = False

        FormHide(Me, genuForm.Sys)
        FormClose(Me)

    End Sub

    ''' <summary>
    ''' Asks for confirmation; the number of systems shown in the message depends on the type. After
    ''' ResetGivenSystems, RefreshForm rebuilds the list and reloads mCurSys from the collection, so
    ''' unsaved edits in the working copy are lost.
    ''' </summary>
    Private Sub cmdPrefs_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) Handles cmdPrefs.Click

        Dim strMsg As String
        If meintCurSysType = clsSystems.menuType.Learn Then
            strMsg = Tx(Ty("Diese Funktion setzt die ersten ~1 Lernsysteme auf ihren Grundzustand zurück.§03333§"), _
                    CultStr(10, True)) & " "
        Else 'meintCurSysType = menuType.Tut
            strMsg = Tx(Ty("Diese Funktion setzt die ersten ~1 Tutorsysteme auf ihren Grundzustand zurück.§03334§"), _
                    CultStr(13, True)) & " "
        End If
        strMsg = strMsg & Ty("Alle evtl. Änderungen an diesen Systemen gehen dabei verloren.§03335§") & " "
        strMsg = strMsg & Ty("Möchten Sie die Funktion wirklich ausführen?§03336§")
        If MsgBoxNormal( _
                strMsg, _
                MsgBoxStyle.YesNoCancel Or MsgBoxStyle.DefaultButton3, _
                Ty("Warnung§03337§")) <> MsgBoxResult.Yes _
                Then
            Exit Sub
        End If

        mCurSystems.ResetGivenSystems(gInstallInfo)

        RefreshForm()

    End Sub

    Private Sub cmdSimulation_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles cmdSimulation.Click

    End Sub

    ''' <summary>
    ''' Does nothing when no system is loaded. When the name field still matches the stored
    ''' translated name, the stored untranslated name is kept. CheckIntegrity clamps all values
    ''' before they are copied into the collection, and the list row is renamed under mblnChanging
    ''' so no selection event reloads the system.
    ''' </summary>
    Private Sub cmdTakeOver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
            Handles cmdTakeOver.Click

        If mintLastIndex < 0 Then Exit Sub

        mblnChanging = True

        If mCurSystems.mSys(mintCurSysIndex).NameTranslated = mCurSys.NameUntranslated Then
            'NameUntranslated wurde nicht geändert, sondern hat nur Platzhalter (<...>)
            mCurSys.NameUntranslated = mCurSystems.mSys(mintCurSysIndex).NameUntranslated
        End If

        CheckIntegrity()

        mCurSystems.mSys(mintCurSysIndex).CopyFrom(mCurSys)

        lstSys.Items(mintLastIndex) = mCurSys.NameUntranslated

        mblnChanging = False

        lstSys.Refresh()
        cmdTakeOver.Visible = False

    End Sub

    ''' <summary>
    ''' Separator rows are skipped by moving one row down. TakeOverCheck must run before
    ''' mintLastIndex, mintCurSysIndex and mCurSys are overwritten, because it compares and copies
    ''' the previously selected system. Reversing the order would compare the wrong systems.
    ''' </summary>
    Private Sub lstSys_SelectedIndexChanged(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
            Handles lstSys.SelectedIndexChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub

        If clsSysList.ListIndexIsSep(meintCurSysType, lstSys.SelectedIndex) Then
            mblnChanging = True
            SetLst(lstSys, lstSys.SelectedIndex + 1)
            mblnChanging = False
        End If

        TakeOverCheck()

        cmdTakeOver.Visible = False

        mintLastIndex = lstSys.SelectedIndex
        mintCurSysIndex = clsSysList.SysOfListIndex(meintCurSysType, lstSys.SelectedIndex)
        mCurSys.CopyFrom(mCurSystems.mSys(mintCurSysIndex))
        ' Keeps the selected box number when moving to a system with at least as many boxes.
        ' Otherwise the number is clamped: box 7 becomes box 4 in a 4-box system.
        mintCurBox = MinMaxInt(mintCurBox, 1, mCurSys.mintNBox)

        cmdDelete.Enabled = (lstSys.SelectedIndex > mCurSystems.mintNFixedSys + 3 - 1 And _
                lstSys.SelectedIndex < lstSys.Items.Count)

        ShowSys(True, True, False, True)

    End Sub

    ''' <summary>
    ''' Rebuilds the list under mblnChanging and adds a dash row after each system that clsSysList
    ''' marks. For tutor systems it also fills the learning-system combo box the same way. Clear
    ''' leaves SelectedIndex at -1, so mintLastIndex becomes -1. The closing SetLst to row 0 then
    ''' runs the selection handler with no previous system to check, and it loads the first system.
    ''' </summary>
    Private Sub RefreshForm()

        Dim intSys As Integer
        Dim strDash As String = New String("-"c, 80)

        mblnChanging = True

        lstSys.Items.Clear()
        For intSys = 1 To mCurSystems.Count
            lstSys.Items.Add(mCurSystems.mSys(intSys).NameTranslated)
            If clsSysList.SysIsFollowedBySep(meintCurSysType, intSys) Then
                lstSys.Items.Add(strDash)
            End If
        Next intSys

        If meintCurSysType = clsSystems.menuType.Tut Then
            cboLearnSys.Items.Clear()
            For intSys = 1 To gLearnSystems.Count
                cboLearnSys.Items.Add(gLearnSystems.mSys(intSys).NameTranslated)
                If clsSysList.SysIsFollowedBySep(clsSystems.menuType.Learn, intSys) Then
                    cboLearnSys.Items.Add(strDash)
                End If
            Next intSys
        End If

        mintLastIndex = lstSys.SelectedIndex
        mintCurSysIndex = clsSysList.SysOfListIndex(meintCurSysType, lstSys.SelectedIndex)

        mCurSys.CopyFrom(mCurSystems.mSys(mintCurSysIndex))

        mblnChanging = False

        SetLst(lstSys, MaxInt(mintLastIndex, 0))

    End Sub

    ''' <summary>
    ''' The flags choose what to refresh: the text controls, the large graph (the full and partial
    ''' flags take the same path here) and the box panel. Handlers that react to typing pass False
    ''' for the text flag, so the field being edited is not overwritten.
    ''' </summary>
    Private Sub ShowSys( _
            ByVal vblnRefreshText As Boolean, _
            ByVal vblnRefreshGraphFull As Boolean, _
            ByVal vblnRefreshGraphPart As Boolean, _
            ByVal vblnRefreshBoxSum As Boolean)

        MousePointerHourglass()

        ' All control writes below happen under mblnChanging, so their TextChanged, ValueChanged
        ' and SelectedIndexChanged handlers do not store the values back or mark the system as
        ' changed.
        mblnChanging = True
        Dim intVocCount As Integer
        If vblnRefreshText Then
            '------------------------------- Dies nur bei Erstanzeige, nicht während die Info-Felder selbst editiert werden

            txtName.Text = mCurSys.NameUntranslated
            txtInfo.Text = mCurSys.mstrInfo

            mNudNBox.FromInt(mCurSys.mintNBox, True)
            mintCurBox = MinMaxInt(mintCurBox, 1, mCurSys.mintNBox)

            mTxtBoxRight.FromInt(mCurSys.mintRBox(mintCurBox), True)
            mTxtBoxWrong.FromInt(mCurSys.mintWBox(mintCurBox), True)

            ' A delay means nothing when the target is past the last box, so the field becomes
            ' read-only and shows "---". For example, with mintNBox = 5 and a right target of 6,
            ' the right delay field is blocked.
            txtDelayRight.ReadOnly = (mCurSys.mintRBox(mintCurBox) > mCurSys.mintNBox)
            txtDelayRight.Text = IIfStr( _
                    mCurSys.mintRBox(mintCurBox) > mCurSys.mintNBox, _
                    "---", _
                    FormatNumberDelay(mCurSys.msngRDelay(mintCurBox)))
            txtDelayWrong.ReadOnly = (mCurSys.mintWBox(mintCurBox) > mCurSys.mintNBox)
            txtDelayWrong.Text = IIfStr( _
                    mCurSys.mintWBox(mintCurBox) > mCurSys.mintNBox, _
                    "---", _
                    FormatNumberDelay(mCurSys.msngWDelay(mintCurBox)))

            If meintCurSysType = clsSystems.menuType.Tut Then
                ' nur bei Tutorsystemen
                SetCbo(cboLearnSys, clsSysList.ListIndexOfSys( _
                                clsSystems.menuType.Learn, _
                                mCurSys.mintLearnSys(mintCurBox)))

                lblLearnSys.Text = Tx(Ty("Fläche ~1: Lernsystem für die Tutoriumslektion:§03347§"), _
                                    CultStr(mintCurBox))

            End If
        End If

        If vblnRefreshGraphFull Or vblnRefreshGraphPart Then
            '------------------------------- Das gesamte Feld neu zeichnen
            '                                oder den im Editiermodus veränderten Text

            '--------------------------------
            ' CalcGraph-Daten neu ermitteln

            If mCurSys.mintNBox <> mGraphDataLearn.mintNBox Or _
                    mCurSys.mintNBox <> mGraphDataTut.mintNBox Then
                mGraphDataLearn.Calc(gGraphStyleLearn, _
                        mCurSys.mintNBox, _
                        False, _
                        False, _
                        picBox.ClientRectangle.Width, _
                        picBox.ClientRectangle.Height, _
                        picBox.BackColor, _
                        3)
                mGraphDataTut.Calc(gGraphStyleTut, _
                        mCurSys.mintNBox, _
                        False, _
                        False, _
                        picBox.ClientRectangle.Width, _
                        picBox.ClientRectangle.Height, _
                        picBox.BackColor, _
                        3)
            End If

            '--------------------------------
            ' Graph zeichnen

            mGraphState.Estimate( _
                    mCurSys, meintCurSysType, False, False, _
                    IIfSng(meintCurSysType = clsSystems.menuType.Learn, _
                        25, 25), 24, _
                    intVocCount)

            ' Clears any highlight and jump state left from an earlier display before picBox is
            ' repainted with the newly estimated state.
            With mGraphState
                .mintHighlightBox = -1
                .DisposeJump()
                .mblnVisible = True
            End With
            picBox.Invalidate()

        End If

        ' Clearing mblnMouseMove makes the next paint draw the stored arrows instead of a dragged
        ' arrow that follows the mouse.
        If vblnRefreshBoxSum Then
            mblnMouseMove = False
            picBoxSum.Invalidate()
        End If

        ' The delay fields follow the current box, which may have changed. Their positions come
        ' from the geometry of the last paint.
        If vblnRefreshText Or vblnRefreshBoxSum Then
            MoveTxtDelay()
        End If

        mblnChanging = False
        MousePointerDefault()

    End Sub

    ''' <summary>
    ''' Up and Down move by system number and not by list row, so separator rows are stepped over.
    ''' At the first or last system the key is left unhandled and the list box's default handling
    ''' applies.
    ''' </summary>
    Private Sub lstSys_KeyDown(ByVal sender As System.Object, _
                                     ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles lstSys.KeyDown

        Dim intSelectedSys As Integer

        Select Case e.KeyCode

            Case Keys.Up
                intSelectedSys = clsSysList.SysOfListIndex(meintCurSysType, lstSys.SelectedIndex)
                If intSelectedSys > 1 Then
                    SetLst(lstSys, clsSysList.ListIndexOfSys(meintCurSysType, intSelectedSys - 1))
                    e.Handled = True
                End If

            Case Keys.Down
                intSelectedSys = clsSysList.SysOfListIndex(meintCurSysType, lstSys.SelectedIndex)
                If intSelectedSys < mCurSystems.Count Then
                    SetLst(lstSys, clsSysList.ListIndexOfSys(meintCurSysType, intSelectedSys + 1))
                    e.Handled = True
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The column is found as floor((x - left border + gap/2) / (box + gap)). For example, with a
    ''' border of 5, boxes 60 wide and gaps 20 wide, x = 100 gives (100 - 5 + 10) / 80 = 1.31, so
    ''' column 1. Column 0 is the supply and column mintNBox + 1 is the final area; neither can be
    ''' selected, so the error sound plays. Clicks beyond these columns are ignored.
    ''' </summary>
    Private Sub picBoxSum_MouseDown(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles picBoxSum.MouseDown

        Dim i As Integer

        i = CInt(Int((e.X - mintBrdL_Px + mintGapW_Px / 2) / mintBoxAndGapW_Px))

        If i >= 0 And i <= mCurSys.mintNBox + 1 Then

            If i = 0 Or i = mCurSys.mintNBox + 1 Then
                clsAudio.PlayErrorSound()
            Else
                mintCurBox = i
                ShowSys(True, False, False, True)
                ' This is the y of the box's top edge. A press above the right-delay number starts
                ' dragging the right-answer arrow, and a press below the wrong-delay number starts
                ' dragging the wrong-answer arrow. A press in between focuses the delay field
                ' nearer to it, split at the middle of the box.
                Dim intMid As Integer = mintBrdT_Px + mintCanvasHHalf_Px - mintBoxHHalf_Px
                mblnMouseDrawRight = (e.Y < intMid - mintGapH_Px - mintNumH_Px)
                mblnMouseDrawWrong = e.Y > intMid + mintBoxH_Px + mintGapH_Px + mintNumH_Px

                If Not (mblnMouseDrawRight Or _
                        mblnMouseDrawWrong) Then
                    If e.Y < intMid + mintBoxHHalf_Px Then
                        SecureSetFocus(txtDelayRight)
                    Else
                        SecureSetFocus(txtDelayWrong)
                    End If
                End If
            End If

        End If

    End Sub

    ''' <summary>
    ''' Stores the cursor only while the left button is held during a drag, and repaints so the
    ''' dragged arrow follows it. Otherwise the X value is set to 0, which MouseUp reads as "no drag
    ''' movement".
    ''' </summary>
    Private Sub picBoxSum_MouseMove(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles picBoxSum.MouseMove

        If e.Button = Windows.Forms.MouseButtons.Left And _
                (mblnMouseDrawRight Or mblnMouseDrawWrong) Then
            mintMouseX_Px = e.X
            mintMouseY_Px = e.Y
            mblnMouseMove = True
            picBoxSum.Invalidate()
        Else
            mintMouseX_Px = 0
            mintMouseY_Px = 0
        End If

    End Sub

    ''' <summary>
    ''' A retarget happens only after a real drag, using the same column formula as MouseDown. A
    ''' right arrow must land on a column after the current box, up to the final area. A wrong arrow
    ''' may land on any column from 1 to mintNBox + 1, including the box itself. For example, with
    ''' current box 2 and 4 boxes, dropping a right arrow on column 5 sends right answers to the
    ''' final area, while dropping it on column 1 plays the error sound.
    ''' </summary>
    Private Sub picBoxSum_MouseUp(ByVal sender As System.Object, _
                                  ByVal e As System.Windows.Forms.MouseEventArgs) _
            Handles picBoxSum.MouseUp

        If (mblnMouseDrawRight Or mblnMouseDrawWrong) _
                And mintMouseX_Px <> 0 Then

            Dim blnError As Boolean
            blnError = True

            Dim i As Integer
            i = CInt(Int((e.X - mintBrdL_Px + mintGapW_Px / 2) / mintBoxAndGapW_Px))

            If i >= 0 And i <= mCurSys.mintNBox + 1 Then

                If mblnMouseDrawRight And i > mintCurBox Then

                    mCurSys.mintRBox(mintCurBox) = i
                    Call SetChanged()
                    blnError = False

                ElseIf mblnMouseDrawWrong And i <> 0 Then

                    mCurSys.mintWBox(mintCurBox) = i
                    Call SetChanged()
                    blnError = False

                End If
            End If

            If blnError Then
                clsAudio.PlayErrorSound()
            End If

        End If

        ' Both drag flags are always cleared and the panel redrawn, so a refused drop leaves no
        ' dragged arrow behind.
        mblnMouseDrawRight = False
        mblnMouseDrawWrong = False

        ShowSys(True, False, True, True)

    End Sub
    ''' <summary>
    ''' Accepts only a right target from the next box up to mintNBox + 1, so a right answer always
    ''' moves a card forward. Any other text is left in the field without changing mCurSys. The
    ''' refresh skips the text controls so the typing is not disturbed.
    ''' </summary>
    Private Sub txtBoxRight_TextChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles txtBoxRight.TextChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub

        Dim i As Integer
        i = mTxtBoxRight.ToSho()

        If i >= mintCurBox + 1 And i <= mCurSys.mintNBox + 1 Then

            mCurSys.mintRBox(mintCurBox) = i
            ShowSys(False, False, True, True)
            Call SetChanged()

        End If

    End Sub

    ''' <summary>
    ''' Accepts a wrong target from 1 to mintNBox + 1. Targets may lie before, on or after the
    ''' current box.
    ''' </summary>
    Private Sub txtBoxWrong_TextChanged(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) Handles txtBoxWrong.TextChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub

        Dim i As Integer
        i = mTxtBoxWrong.ToSho()
        If i >= 1 And i <= mCurSys.mintNBox + 1 Then

            mCurSys.mintWBox(mintCurBox) = i
            ShowSys(False, False, True, True)
            Call SetChanged()

        End If

    End Sub

    Private Sub txtBoxRight_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txtBoxRight.KeyDown

        ' Wenn mintCurBox durch mTextBox.OnKeyDown eingestellt wird,
        ' kann mTxtBoxWrong.msngMaxValue gleich 0 gesetzt werden
        ' und muß dementsprechend vorher verändert werden.
        ' Dies nun bei txtBoxRight.

        With mTxtBoxRight
            ' For example, with current box 3 of 5, the allowed range becomes 4 to 6.
            .msngMinValue = mintCurBox + 1
            .msngMaxValue = mCurSys.mintNBox + 1
            .msngErrorValue = mintCurBox + 1
        End With
        mTxtBoxRight.KeyDown(sender, e)

    End Sub

    Private Sub txtBoxWrong_KeyDown(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txtBoxWrong.KeyDown

        ' mTxtBoxWrong.msngMaxValue muß größer 0 sein, auch wenn mintCurBox = 0

        mTxtBoxWrong.msngMaxValue = mCurSys.mintNBox + 1
        ' The error value is the previous box, but at least 1. Box 4 gives 3, and boxes 1 and 2
        ' both give 1.
        mTxtBoxWrong.msngErrorValue = MaxSng(mintCurBox - 1, 1)
        mTxtBoxWrong.KeyDown(sender, e)

    End Sub

    ''' <summary>
    ''' Applies the same limits as the KeyDown handler, so validation checks against the box that is
    ''' current at the moment focus leaves the field.
    ''' </summary>
    Private Sub txtBoxRight_Validating(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtBoxRight.Validating

        With mTxtBoxRight
            .msngMinValue = mintCurBox + 1
            .msngMaxValue = mCurSys.mintNBox + 1
            .msngErrorValue = mintCurBox + 1
        End With
        mTxtBoxRight.Validating(sender, e)

    End Sub

    ''' <summary>
    ''' Same limits as txtBoxWrong_KeyDown, recomputed for the current box before validating.
    ''' </summary>
    Private Sub txtBoxWrong_Validating(ByVal sender As Object, _
                                       ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtBoxWrong.Validating

        mTxtBoxWrong.msngMaxValue = mCurSys.mintNBox + 1
        mTxtBoxWrong.msngErrorValue = MaxSng(mintCurBox - 1, 1)
        mTxtBoxWrong.Validating(sender, e)

    End Sub

    ''' <summary>
    ''' Read-only means the field shows "---" for a move to the final area, so there is nothing to
    ''' parse. The error value is set to 0 before parsing, and the parsed value is stored unclamped;
    ''' CheckIntegrity clamps it on take-over. The refresh leaves the box panel alone, so the field
    ''' is not moved while the user types.
    ''' </summary>
    Private Sub txtDelayRight_TextChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles txtDelayRight.TextChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Or txtDelayRight.ReadOnly Then Exit Sub

        Dim sngDelay As Single
        If meintCurSysType = clsSystems.menuType.Learn Then
            mTxtDelayRightLearn.msngErrorValue = 0
            sngDelay = mTxtDelayRightLearn.ToSng()
        Else 'meintCurSysType = menuType.Tut
            mTxtDelayRightTut.msngErrorValue = 0
            sngDelay = mTxtDelayRightTut.ToSng()
        End If
        mCurSys.msngRDelay(mintCurBox) = sngDelay

        ShowSys(False, False, True, False)
        Call SetChanged()

    End Sub

    ''' <summary>
    ''' Mirrors the right-delay handler for the wrong-answer delay of the current box.
    ''' </summary>
    Private Sub txtDelayWrong_TextChanged(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) Handles txtDelayWrong.TextChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Or txtDelayWrong.ReadOnly Then Exit Sub

        Dim sngDelay As Single
        If meintCurSysType = clsSystems.menuType.Learn Then
            mTxtDelayWrongLearn.msngErrorValue = 0
            sngDelay = mTxtDelayWrongLearn.ToSng()
        Else 'meintCurSysType = menuType.Tut
            mTxtDelayWrongTut.msngErrorValue = 0
            sngDelay = mTxtDelayWrongTut.ToSng()
        End If
        mCurSys.msngWDelay(mintCurBox) = sngDelay

        ShowSys(False, False, True, False)
        Call SetChanged()

    End Sub

    ''' <summary>
    ''' Ctrl+Left and Ctrl+Right move the current box within 1..mintNBox and reload the fields for
    ''' the new box. Ctrl+Up and Ctrl+Down switch between the right and wrong delay fields. Setting
    ''' Handled tells the callers not to pass the key on to the numeric wrapper.
    ''' </summary>
    Private Sub TxtDelayKeyDown(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.Control Then

            Select Case e.KeyCode

                Case Keys.Left
                    If mintCurBox > 1 Then
                        mintCurBox -= 1
                        Call ShowSys(True, False, True, True)
                        e.Handled = True
                    End If

                Case Keys.Right
                    If mintCurBox < mCurSys.mintNBox Then
                        mintCurBox += 1
                        Call ShowSys(True, False, True, True)
                        e.Handled = True
                    End If

                Case Keys.Up
                    SecureSetFocus(txtDelayRight)
                    e.Handled = True

                Case Keys.Down
                    SecureSetFocus(txtDelayWrong)
                    e.Handled = True

            End Select

        End If

    End Sub

    ''' <summary>
    ''' The key goes to the type's numeric wrapper only when it was not a Ctrl navigation key and
    ''' the field is editable.
    ''' </summary>
    Private Sub txtDelayRight_KeyDown(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txtDelayRight.KeyDown

        TxtDelayKeyDown(sender, e)
        If Not e.Handled And Not txtDelayRight.ReadOnly Then
            If meintCurSysType = clsSystems.menuType.Learn Then
                mTxtDelayRightLearn.KeyDown(sender, e)
            Else 'meintCurSysType = menuType.Tut
                mTxtDelayRightTut.KeyDown(sender, e)
            End If
        End If

    End Sub

    Private Sub txtDelayWrong_KeyDown(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.KeyEventArgs) _
            Handles txtDelayWrong.KeyDown

        TxtDelayKeyDown(sender, e)
        If Not e.Handled And Not txtDelayWrong.ReadOnly Then
            If meintCurSysType = clsSystems.menuType.Learn Then
                mTxtDelayWrongLearn.KeyDown(sender, e)
            Else 'meintCurSysType = menuType.Tut
                mTxtDelayWrongTut.KeyDown(sender, e)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Validation is skipped when the right target lies past the last box, since the field then
    ''' shows "---". The range check on mintCurBox guards the array read.
    ''' </summary>
    Private Sub txtDelayRight_Validating(ByVal sender As Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtDelayRight.Validating

        If Not (mCurSys Is Nothing) Then
            If mintCurBox > 0 And mintCurBox <= mCurSys.mintNBox Then
                If mCurSys.mintRBox(mintCurBox) > mCurSys.mintNBox Then Exit Sub
            End If
        End If
        If meintCurSysType = clsSystems.menuType.Learn Then
            mTxtDelayRightLearn.Validating(sender, e)
        Else 'meintCurSysType = menuType.Tut
            mTxtDelayRightTut.Validating(sender, e)
        End If

    End Sub

    Private Sub txtDelayWrong_Validating(ByVal sender As Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtDelayWrong.Validating

        If meintCurSysType = clsSystems.menuType.Learn Then
            mTxtDelayWrongLearn.Validating(sender, e)
        Else 'meintCurSysType = menuType.Tut
            mTxtDelayWrongTut.Validating(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Only marks the system as changed. The text reaches mCurSys in the Validating handler, which
    ''' is why OK and Cancel call ValidateControls first.
    ''' </summary>
    Private Sub txtInfo_TextChanged(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles txtInfo.TextChanged

        If Not mblnInitializeDone Then Exit Sub

        Call SetChanged()

    End Sub

    Private Sub txtInfo_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtInfo.Enter
        TxtEnter(sender, e)
    End Sub

    ''' <summary>
    ''' Stores the text unconditionally. SysHasChanged later accepts both the raw and the translated
    ''' info as unchanged.
    ''' </summary>
    Private Sub txtInfo_Validating(ByVal sender As System.Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtInfo.Validating
        mCurSys.mstrInfo = txtInfo.Text
    End Sub

    ''' <summary>
    ''' As with the info field, typing only marks the system as changed; txtName_Validating stores
    ''' the name.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles txtName.TextChanged

        If Not mblnInitializeDone Then Exit Sub

        Call SetChanged()

    End Sub

    Private Sub txtName_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles txtName.Enter
        TxtEnter(sender, e)
    End Sub

    ''' <summary>
    ''' TakeOverCheck and cmdTakeOver_Click compare this stored name with the stored system's names.
    ''' </summary>
    Private Sub txtName_Validating(ByVal sender As System.Object, _
                                   ByVal e As System.ComponentModel.CancelEventArgs) _
            Handles txtName.Validating

        mCurSys.NameUntranslated = txtName.Text

    End Sub

    ''' <summary>
    ''' Compares mCurSys with a fresh copy of the stored system and stops at the first difference.
    ''' The name and the info count as changed only when they differ from both the raw and the
    ''' translated stored value, so text that merely shows a translation is not an edit. The per-box
    ''' loop runs only when the box counts are equal, and it compares learning systems only for
    ''' tutor systems. It returns False when no system is loaded.
    ''' </summary>
    Private Function SysHasChanged() As Boolean
        SysHasChanged = False

        Dim intVoc As Integer

        If mintLastIndex >= 0 Then
            mSys2.CopyFrom(mCurSystems.mSys(mintCurSysIndex))
            If mCurSys.NameUntranslated <> mSys2.NameUntranslated And _
                    mCurSys.NameUntranslated <> mSys2.NameTranslated Then
                SysHasChanged = True
            ElseIf mCurSys.mstrInfo <> mSys2.mstrInfo And _
                    mCurSys.mstrInfo <> gUserInterface.Translate(mSys2.mstrInfo, _
                        clsUserInterface.menuTranslationType.clsSys_mstrInfo) Then
                SysHasChanged = True
            ElseIf mCurSys.mintNBox <> mSys2.mintNBox Then
                SysHasChanged = True
            ElseIf mCurSys.msngMinNewQuot <> mSys2.msngMinNewQuot Then
                SysHasChanged = True
            Else
                For intVoc = 1 To mCurSys.mintNBox
                    If mCurSys.msngRDelay(intVoc) <> mSys2.msngRDelay(intVoc) Then
                        SysHasChanged = True
                    ElseIf mCurSys.msngWDelay(intVoc) <> mSys2.msngWDelay(intVoc) Then
                        SysHasChanged = True
                    ElseIf Int(mCurSys.mintRBox(intVoc)) <> Int(mSys2.mintRBox(intVoc)) Then
                        SysHasChanged = True
                    ElseIf Int(mCurSys.mintWBox(intVoc)) <> Int(mSys2.mintWBox(intVoc)) Then
                        SysHasChanged = True
                    ElseIf mCurSys.mintLearnSys(intVoc) <> mSys2.mintLearnSys(intVoc) And _
                            meintCurSysType = clsSystems.menuType.Tut Then
                        SysHasChanged = True
                    End If
                    If SysHasChanged Then Exit For
                Next intVoc
            End If
        End If

    End Function

    ''' <summary>
    ''' The take-over button is the only visible sign of pending edits. TakeOverCheck does not rely
    ''' on it; it compares content through SysHasChanged.
    ''' </summary>
    Private Sub SetChanged()

        If mblnChanging Then Exit Sub

        cmdTakeOver.Visible = True

    End Sub

    ''' <summary>
    ''' Grows mCurSys by one box. Delay defaults are filled in only where a delay is still 0, so
    ''' values kept from an earlier, larger count return.
    ''' </summary>
    Private Sub AddBox()

        ' Jede neue Abfragefläche erhält Default-Einstellungen

        Dim blnDone As Boolean
        Dim i As Integer
        i = mCurSys.mintNBox

        '------------------------------- mintRDelay

        If mCurSys.msngRDelay(i) = 0 Then
            blnDone = False
            If i > 2 Then
                If mCurSys.msngRDelay(i - 1) > mCurSys.msngRDelay(i - 2) And _
                        mCurSys.msngRDelay(i - 2) > 0 Then
                    mCurSys.msngRDelay(i) = mCurSys.msngRDelay(i - 1) * _
                            (mCurSys.msngRDelay(i - 1) / mCurSys.msngRDelay(i - 2))
                    blnDone = True
                End If
            End If
            If Not blnDone Then
                If i > 1 Then
                    If mCurSys.msngRDelay(i - 1) > 0 Then
                        mCurSys.msngRDelay(i) = mCurSys.msngRDelay(i - 1) * 2
                        blnDone = True
                    End If
                End If
            End If
            If Not blnDone Then
                ' Anm.: Letzter Fall zugleich Default für Box 1
                mCurSys.msngRDelay(i) = mCurSys.msngWDelay(i) * 2
            End If
            mCurSys.msngRDelay(i) = MinMaxSng( _
                    Int(mCurSys.msngRDelay(i) + 0.5), _
                    msngBoxDelayMin(meintCurSysType), msngBoxDelayMax(meintCurSysType))
        End If

        mCurSys.mintNBox = mCurSys.mintNBox + 1
        i = mCurSys.mintNBox

        '------------------------------- mintWDelay

        If mCurSys.msngWDelay(i) = 0 Then
            If i > 2 Then
                mCurSys.msngWDelay(i) = mCurSys.msngRDelay(i - 2)
            Else
                mCurSys.msngWDelay(i) = mCurSys.msngWDelay(i - 1) * 2
            End If
            mCurSys.msngWDelay(i) = MinMaxSng( _
                    mCurSys.msngWDelay(i), _
                    msngBoxDelayMin(meintCurSysType), msngBoxDelayMax(meintCurSysType))
        End If

        '------------------------------- mintRBox, mintWBox, mintLernSys

        mCurSys.mintRBox(i) = i + 1
        mCurSys.mintWBox(i) = MaxInt(i - 1, 1)
        mCurSys.mintLearnSys(i) = mCurSys.mintLearnSys(i - 1)

        CheckIntegrity()

    End Sub

    ''' <summary>
    ''' Fills a triangle row by row. The vertices are sorted by y into a top vertex, a middle vertex
    ''' and a low vertex. Each edge is written as x = m*y + n, so a row's bounds come straight from
    ''' y. The top-to-low edge gives one bound; the other comes from top-to-middle above the middle
    ''' row and middle-to-low below it.
    ''' </summary>
    Private Sub DrawTriangle(ByVal g As Graphics, _
                             ByVal vintTriAx As Integer, ByVal vintTriAy As Integer, _
                             ByVal vintTriBx As Integer, ByVal vintTriBy As Integer, _
                             ByVal vintTriCx As Integer, ByVal vintTriCy As Integer, _
                             ByVal vcolTriangle As Color)
        ' Gefülltes Dreieck zeilenweise zeichnen

        Dim intTopX, intTopY As Integer
        Dim intX1, intY1, intX2, intY2 As Integer
        Dim intLowX, intLowY, intMidX, intMidY As Integer
        Dim intY As Integer
        Dim intLeft, intRight As Integer
        Dim myPen As New Pen(vcolTriangle)

        ' Oberste Ecke bestimmen
        If vintTriAy <= vintTriBy And vintTriAy <= vintTriCy Then
            intTopX = vintTriAx : intTopY = vintTriAy
            intX1 = vintTriBx : intY1 = vintTriBy : intX2 = vintTriCx : intY2 = vintTriCy
        ElseIf vintTriBy <= vintTriCy And vintTriBy <= vintTriAy Then
            intTopX = vintTriBx : intTopY = vintTriBy
            intX1 = vintTriAx : intY1 = vintTriAy : intX2 = vintTriCx : intY2 = vintTriCy
        Else
            intTopX = vintTriCx : intTopY = vintTriCy
            intX1 = vintTriAx : intY1 = vintTriAy : intX2 = vintTriBx : intY2 = vintTriBy
        End If

        ' Unterste und mittlere Ecke bestimmen
        If intY1 > intY2 Then
            intLowX = intX1 : intLowY = intY1 : intMidX = intX2 : intMidY = intY2
        Else
            intLowX = intX2 : intLowY = intY2 : intMidX = intX1 : intMidY = intY1
        End If

        Dim sngM1, sngN1, sngM2, sngN2, sngM3, sngN3 As Single
        ' If all three vertices share one y, the triangle collapses into a single row from the
        ' smallest x to the largest.
        If intTopY = intLowY Then
            ' Dreieck ist eine waagrechte Linie
            intLeft = IIfInt(intTopX < intLowX, intTopX, intLowX)
            intLeft = IIfInt(intMidX < intLeft, intMidX, intLeft)
            intRight = IIfInt(intTopX > intLowX, intTopX, intLowX)
            intRight = IIfInt(intMidX > intRight, intMidX, intRight)
            g.DrawLine(myPen, intLeft, intTopY, intRight, intTopY)
        Else
            ' Geraden x = m*y + n der drei Seiten
            sngM1 = (intLowX - intTopX) / (intLowY - intTopY)
            sngN1 = intTopX - sngM1 * intTopY
            ' These two slopes are computed only when their edge has height, which avoids division
            ' by zero. The row loop never reads a slope that was not computed: when top and middle
            ' share a y, no row lies above the middle row, and when middle and low share a y, no
            ' row lies below it.
            If intTopY <> intMidY Then
                sngM2 = (intMidX - intTopX) / (intMidY - intTopY)
                sngN2 = intTopX - sngM2 * intTopY
            End If
            If intMidY <> intLowY Then
                sngM3 = (intLowX - intMidX) / (intLowY - intMidY)
                sngN3 = intMidX - sngM3 * intMidY
            End If

            ' For example, with A(0,0), B(10,10) and C(0,10), C becomes the low vertex and B the
            ' middle one, so m1 = 0 and m2 = 1. Row 5 spans x = 0 to 5 and is drawn one pixel
            ' wider at its right end. Exact vertex x values on the top, middle and low rows avoid
            ' rounding gaps at the corners.
            For intY = intTopY To intLowY
                Select Case intY
                    Case intTopY
                        intLeft = intTopX
                    Case intLowY
                        intLeft = intLowX
                    Case Else
                        intLeft = CInt(sngM1 * intY + sngN1)
                End Select
                Select Case intY
                    Case Is < intMidY
                        intRight = CInt(sngM2 * intY + sngN2)
                    Case Is > intMidY
                        intRight = CInt(sngM3 * intY + sngN3)
                    Case intMidY
                        intRight = intMidX
                End Select
                ' intLeft und intRight sind die beiden Grenzen der Zeile

                If intLeft < intRight Then
                    g.DrawLine(myPen, intLeft, intY, intRight + 1, intY)
                Else
                    g.DrawLine(myPen, intRight, intY, intLeft + 1, intY)
                End If

            Next intY
        End If

        myPen.Dispose()

    End Sub

    ''' <summary>
    ''' Fits y = a*x^2 + b*x + c through P and Q with slope t at P. With s = (Qy - Py) / (Qx - Px),
    ''' this gives a = (t - s) / (Px - Qx), b = t - 2*a*Px and c from P. Px must differ from Qx,
    ''' which every caller checks. For example, P(0,0), Q(10,0) and t = -1 give a = 0.1 and b = -1,
    ''' and y = -2.5 at x = 5; since screen y grows downward, the arc bulges upward.
    ''' </summary>
    Private Sub DrawCurve(ByVal g As Graphics, _
                          ByVal vintPx As Integer, ByVal vintPy As Integer, _
                          ByVal vintQx As Integer, ByVal vintQy As Integer, _
                          ByVal vsngTanAlpha As Single, ByVal vintDrawWidth As Integer, _
                          ByVal vcolCurve As Color)
        ' Parabel y = a*x^2 + b*x + c durch P und Q mit dem Anstieg vsngTanAlpha in P;
        ' am Ende Q wird eine Pfeilspitze gezeichnet.

        Dim i, j As Integer
        Dim intPointAx, intPointAy As Integer
        Dim sngAx2, sngAx, sngAc As Single
        Dim sngAlpha1, sngAlpha2 As Single
        Dim myPen As New Pen(vcolCurve, CSng(vintDrawWidth))

        sngAx2 = CSng((vsngTanAlpha - (vintQy - vintPy) / (vintQx - vintPx)) _
                / (2 * vintPx - (vintQx * vintQx - vintPx * vintPx) / (vintQx - vintPx)))

        sngAx = vsngTanAlpha - 2 * sngAx2 * vintPx
        sngAc = vintPy - sngAx2 * vintPx * vintPx - sngAx * vintPx

        intPointAx = vintPx
        intPointAy = vintPy

        ' Steps x one pixel at a time from P towards Q and joins each point to the one before it,
        ' so steep parts of the curve leave no gaps.
        For i = vintPx To vintQx Step IIfInt(vintPx < vintQx, 1, -1)

            j = CInt(sngAx2 * i * i + sngAx * i + sngAc)

            g.DrawLine(myPen, intPointAx, intPointAy, i, j)

            intPointAx = i
            intPointAy = j

        Next i

        ' Richtung der Tangente in Q
        sngAlpha1 = CSng(Math.Atan(2 * sngAx2 * vintQx + sngAx))
        sngAlpha1 += IIfSng((vintPx < vintQx), CSng(Math.PI), 0)
        ' halber Öffnungswinkel der Pfeilspitze
        sngAlpha2 = CSng(20 / 360 * 2 * Math.PI)

        DrawTriangle(g, vintQx, vintQy, _
            vintQx + CInt(10 * Math.Cos(sngAlpha1 + sngAlpha2)), _
            vintQy + CInt(10 * Math.Sin(sngAlpha1 + sngAlpha2)), _
            vintQx + CInt(10 * Math.Cos(sngAlpha1 - sngAlpha2)), _
            vintQy + CInt(10 * Math.Sin(sngAlpha1 - sngAlpha2)), _
            vcolCurve)

        myPen.Dispose()

    End Sub

    ''' <summary>
    ''' Asks only when the content really differs, with No as the default button, and then takes
    ''' over through the button handler. It runs before another system is loaded and before saving.
    ''' </summary>
    Private Sub TakeOverCheck()
        If SysHasChanged() Then
            If MsgBoxWithProgramTitle( _
                    Tx(IIfStr(meintCurSysType = clsSystems.menuType.Learn, _
                        Ty("Möchten Sie die Änderungen am Lernsystem '~1' übernehmen?§03348§"), _
                        Ty("Möchten Sie die Änderungen am Tutorsystem '~1' übernehmen?§03349§")), _
                        txtName.Text), _
                    MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2) = _
                    MsgBoxResult.Yes Then
                cmdTakeOver_Click(cmdTakeOver, New System.EventArgs())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clamps the box count to 1..16. Each right target is clamped into box+1..mintNBox+1, so a
    ''' right answer never moves a card backward or keeps it in place; with 3 boxes, box 3's right
    ''' target of 2 becomes 4. Each wrong target is clamped into 1..mintNBox+1. Delays are clamped
    ''' to the type's bounds only when their target is a real box; delays for moves to the final
    ''' area are left as they are.
    ''' </summary>
    Private Sub CheckIntegrity()
        '------------------------------- Integrität prüfen

        Dim intVoc As Integer

        With mCurSys
            .mintNBox = MinMaxInt(.mintNBox, 1, 16)
            For intVoc = 1 To .mintNBox
                '------------------- für jede Abfragefläche
                .mintRBox(intVoc) = _
                        MinMaxInt(.mintRBox(intVoc), intVoc + 1, .mintNBox + 1)
                .mintWBox(intVoc) = _
                        MinMaxInt(.mintWBox(intVoc), 1, .mintNBox + 1)
                If .mintRBox(intVoc) <= .mintNBox Then
                    'nur bei Fahrt zu Abfrage-Flächen einsetzen
                    .msngRDelay(intVoc) = MinMaxSng( _
                            .msngRDelay(intVoc), _
                            msngBoxDelayMin(meintCurSysType), _
                            msngBoxDelayMax(meintCurSysType))
                End If
                If .mintWBox(intVoc) <= .mintNBox Then
                    'nur bei Fahrt zu Abfrage-Flächen einsetzen
                    .msngWDelay(intVoc) = MinMaxSng( _
                            .msngWDelay(intVoc), _
                            msngBoxDelayMin(meintCurSysType), _
                            msngBoxDelayMax(meintCurSysType))
                End If
            Next intVoc
        End With

    End Sub

    ''' <summary>
    ''' Rounds half up. For learning systems 7.6 gives 8. For tutor systems 1.26 becomes Int(12.6 +
    ''' 0.5) / 10 = 1.3.
    ''' </summary>
    Private Function FormatNumberDelay(ByVal vsngIDelay As Single) As String

        ' Lernsysteme: ganze Abfragen; Tutorsysteme: Lerntage auf eine Nachkommastelle

        If meintCurSysType = clsSystems.menuType.Learn Then
            Return CultStr(Int(vsngIDelay + 0.5))
        Else
            Return CultStr((Int(vsngIDelay * 10 + 0.5)) / 10)
        End If

    End Function

    ''' <summary>
    ''' The large graph is drawn entirely by mGraphState, with the layout and style of the current
    ''' system type and the working copy, so edits show before they are taken over.
    ''' </summary>
    Private Sub picBox_Paint(ByVal sender As System.Object, _
                             ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles picBox.Paint

        Select Case meintCurSysType
            Case clsSystems.menuType.Learn
                mGraphState.Paint(e.Graphics, _
                        mGraphDataLearn, gGraphStyleLearn, _
                        mCurSys, True, False)
            Case clsSystems.menuType.Tut
                mGraphState.Paint(e.Graphics, _
                        mGraphDataTut, gGraphStyleTut, _
                        mCurSys, True, False)
        End Select

    End Sub

    ''' <summary>
    ''' Recomputes the layout on every paint and stores it in the fields for the mouse handlers and
    ''' MoveTxtDelay. The border is 1% on each side. The columns are mintNBox boxes plus the supply
    ''' and the final area, separated by gaps one third of a box wide. For example, a canvas 800
    ''' wide with 4 boxes gives 800 / (6 + 5/3), so boxes 104 wide, gaps 35 wide and a pitch of 139.
    ''' Boxes are square.
    ''' </summary>
    Private Sub picBoxSum_Paint(ByVal sender As System.Object, _
                                ByVal e As System.Windows.Forms.PaintEventArgs) _
            Handles picBoxSum.Paint

        Dim colBase As Color
        Dim colText As Color
        Dim fntText As Font

        ' Allgemeine Daten der PictureBox

        mintPicW_Px = picBoxSum.ClientRectangle.Width
        mintPicH_Px = picBoxSum.ClientRectangle.Height

        ' Rand in Pixel
        mintBrdL_Px = CInt(mintPicW_Px / 100)
        mintBrdR_Px = mintBrdL_Px
        mintBrdT_Px = CInt(mintPicH_Px / 100)
        mintBrdB_Px = mintBrdT_Px

        mintCanvasW_Px = mintPicW_Px - mintBrdL_Px - mintBrdR_Px
        mintCanvasH_Px = mintPicH_Px - mintBrdT_Px - mintBrdB_Px
        mintCanvasHHalf_Px = CInt(mintCanvasH_Px / 2)

        ' Flächen und Lücken in Pixel (Lücke = 1/3 Fläche)
        Dim i As Integer
        With mCurSys
            i = .mintNBox
            mintBoxW_Px = CInt(mintCanvasW_Px / ((i + 2) + (i + 2 - 1) / 3.0F))
            mintGapW_Px = CInt(mintBoxW_Px / 3.0F)
            mintBoxAndGapW_Px = mintBoxW_Px + mintGapW_Px
            mintBoxH_Px = CInt(mintBoxW_Px / 1.0F)
            mintBoxHHalf_Px = CInt(mintBoxH_Px / 2)
        End With

        ' Textfelder positionieren

        MoveTxtDelay()

        ' Graphik initialisieren

        Dim g As Graphics
        g = e.Graphics
        g.Clear(gColors(clsColors.menuType.SystemHighlight)) ' Hintergrund löschen

        ' With no boxes only the background is drawn, and the delay fonts and arrow rows keep
        ' their old values.
        If mCurSys.mintNBox = 0 Then Exit Sub

        ' Schrift initialisieren
        txtDelayRight.Font = NewSecureFont( _
                                            txtDelayRight.Font.Name, _
                                            IIfSng(mCurSys.mintNBox >= 10, 8, 9), _
                                            txtDelayRight.Font.Style, _
                                            GraphicsUnit.Point, _
                                            txtDelayRight.Font.GdiCharSet)
        txtDelayWrong.Font = txtDelayRight.Font

        Dim mintMidNum As Integer
        Dim intBoxLX_Px As Integer
        Dim intBoxCY_Px As Integer
        Dim intArrowRightY_Px, intArrowWrongY_Px As Integer
        Dim intMouseBox, intTargetBox As Integer
        Dim intQ1, intQ2 As Integer
        Dim sngSrcPart, sngDstPart, sngTan As Single
        Dim strText As String
        Dim intTextW_Px, intTextH_Px As Integer

        For mintMidNum = 0 To mCurSys.mintNBox + 1

            ' x-Position der linken oberen Ecke der Box
            intBoxLX_Px = mintBrdL_Px + mintMidNum * mintBoxAndGapW_Px
            ' y-Position der linken oberen Ecke der Box
            intBoxCY_Px = mintBrdT_Px + mintCanvasHHalf_Px - mintBoxHHalf_Px

            ' Farbe der Box
            Select Case mintMidNum
                Case 0, mCurSys.mintNBox + 1
                    ' Vorrat und Ziel
                    colBase = CurGraphStyle()(clsGraphStyle.menuCardPos.Boxes)
                Case mintCurBox
                    ' aktuelle Box
                    colBase = CurGraphStyle().ColBaseTop(clsGraphStyle.menuCardPos.Boxes)
                Case Else
                    colBase = CurGraphStyle().ColBaseSide(clsGraphStyle.menuCardPos.Boxes)
            End Select
            Using brBase As New SolidBrush(colBase)
                g.FillRectangle(brBase _
                                        , _
                                        intBoxLX_Px, intBoxCY_Px, mintBoxW_Px, mintBoxH_Px)
            End Using

            ' Schrift laden
            fntText = NewSecureFont( _
                            "Arial", _
                            IIfSng(mCurSys.mintNBox >= 10, 12, 16), _
                            FontStyle.Regular)
            mTextRenderer.Font = fntText
            colText = CurGraphStyle().ColTextOnBase

            ' Text
            Select Case mintMidNum
                Case 0
                    ' "Vorrat" in Box 0
                    strText = Ty("Vorrat§03350§")
                    ' When the label is wider than 90% of the box, a shorter form is used.
                    If mTextRenderer.Width(strText) > 0.9 * mintBoxW_Px Then
                        strText = Ty("V{{orrat}}§03351§")
                    End If
                Case mCurSys.mintNBox + 1
                    If meintCurSysType = clsSystems.menuType.Learn Then
                        ' "Trainiert" bei Lernsystem in Box nBox+1
                        strText = Ty("Trainiert§08831§")
                        If mTextRenderer.Width(strText) > 0.9 * mintBoxW_Px Then
                            strText = Ty("T{{rainiert}}§08832§")
                        End If
                    Else
                        ' "Gelernt" bei Tutorsystem in Box nBox+1
                        strText = Ty("Gelernt§03352§")
                        If mTextRenderer.Width(strText) > 0.9 * mintBoxW_Px Then
                            strText = Ty("G{{elernt}}§03353§")
                        End If
                    End If
                Case Else
                    ' Nummer der Box
                    strText = CultStr(mintMidNum)
            End Select
            ' Text in der Box zentrieren
            intTextW_Px = mTextRenderer.Width(strText)
            intTextH_Px = mTextRenderer.Height()

            mTextRenderer.DrawText(g, _
                        intBoxLX_Px + (mintBoxW_Px - intTextW_Px) / 2, _
                        intBoxCY_Px + (mintBoxH_Px - intTextH_Px) / 2, _
                        colText)
            fntText.Dispose()

            ' RDelay und WDelay einzeichnen
            If mintMidNum >= 1 And mintMidNum <= mCurSys.mintNBox Then
                ' Schrift in der Größe der Textfelder laden
                fntText = NewSecureFont( _
                        "Arial", txtDelayRight.Font.SizeInPoints, _
                        txtDelayRight.Font.Style)
                mTextRenderer.Font = fntText
                colText = CurGraphStyle().ColTextVocCount

                ' RDelay
                strText = IIfStr( _
                        mCurSys.mintRBox(mintMidNum) <= mCurSys.mintNBox, _
                         FormatNumberDelay(mCurSys.msngRDelay(mintMidNum)) _
                        , _
                                "---")
                mintNumW_Px = mTextRenderer.Width(strText)
                mintNumH_Px = mTextRenderer.Height()
                mintGapH_Px = CInt(0.2F * mintNumH_Px)
                mTextRenderer.DrawText( _
                        g, _
                        intBoxLX_Px + (mintBoxW_Px - mintNumW_Px) / 2, _
                        intBoxCY_Px - mintGapH_Px - mintNumH_Px, _
                        colText)

                ' All boxes share one y, so measuring at box 1 sets the base rows for every arrow:
                ' right arrows start one more gap above the right delay number, and wrong arrows
                ' start one more gap below the wrong delay number.
                If mintMidNum = 1 Then
                    intArrowRightY_Px = intBoxCY_Px - 2 * mintGapH_Px - mintNumH_Px
                End If

                ' WDelay
                strText = IIfStr( _
                        mCurSys.mintWBox(mintMidNum) <= mCurSys.mintNBox, _
                         FormatNumberDelay(mCurSys.msngWDelay(mintMidNum)) _
                        , _
                                "---")
                mintNumW_Px = mTextRenderer.Width(strText)
                mTextRenderer.DrawText( _
                        g, _
                        intBoxLX_Px + (mintBoxW_Px - mintNumW_Px) / 2, _
                        intBoxCY_Px + mintBoxH_Px + mintGapH_Px, _
                         colText)

                If mintMidNum = 1 Then
                    intArrowWrongY_Px = intBoxCY_Px + mintBoxH_Px + 2 * mintGapH_Px + mintNumH_Px
                End If
                fntText.Dispose()

            End If

        Next

        '------------------------------- Pfeile einzeichnen

        ' Box unter der Maus beim Ziehen
        If mblnMouseMove And (mblnMouseDrawRight Or mblnMouseDrawWrong) Then
            ' Uses the same column formula as the mouse handlers. It is set only during a drag,
            ' and only the drag branches below read it.
            intMouseBox = CInt(Int((mintMouseX_Px - mintBrdL_Px + mintGapW_Px / 2) _
                    / mintBoxAndGapW_Px))
        End If

        colText = CurGraphStyle().ColTextVocCount

        ' Pfeil von Vorrat zu Fläche 1
        intQ1 = mintBrdL_Px + CInt(0.6F * mintBoxW_Px)
        intQ2 = mintBrdL_Px + mintBoxAndGapW_Px + CInt(0.1F * mintBoxW_Px)

        If intQ1 <> intQ2 Then

            DrawCurve(g, intQ1, intArrowRightY_Px, intQ2, intArrowRightY_Px, _
                        -1, 1, colText)

        End If

        For mintMidNum = 1 To mCurSys.mintNBox

            '------------------------------- Pfeil für richtig beantwortete Einträge

            colText = CurGraphStyle().ColArrow

            ' While the right arrow of the current box is dragged, it follows the cursor instead
            ' of its stored target. It is coloured as invalid when the cursor column is not after
            ' the current box or lies past the final area. The sign of the tangent makes the arc
            ' bulge upward in either direction.
            If mblnMouseMove And mblnMouseDrawRight _
                    And mintMidNum = mintCurBox Then

                ' Pfeil zur Mausposition
                intQ1 = CInt(mintBrdL_Px + mintMidNum * mintBoxAndGapW_Px _
                        + 0.6F * mintBoxW_Px)

                If intQ1 <> mintMouseX_Px Then
                    If intMouseBox <= mintMidNum Or _
                            intMouseBox > mCurSys.mintNBox + 1 Then
                        colText = CurGraphStyle().ColWrongArrow
                    End If

                    sngTan = IIfSng(intQ1 < mintMouseX_Px, -1, 1)
                    DrawCurve(g, intQ1, intArrowRightY_Px, mintMouseX_Px, mintMouseY_Px, _
                            sngTan, 1, colText)

                End If

            Else

                ' Fläche, auf die der Pfeil zeigt
                intTargetBox = mCurSys.mintRBox(mintMidNum)

                ' Anfang
                intQ1 = mintBrdL_Px + mintMidNum * mintBoxAndGapW_Px _
                        + CInt(0.6F * mintBoxW_Px)

                ' Ende
                intQ2 = mintBrdL_Px + intTargetBox * mintBoxAndGapW_Px _
                        + CInt(0.1F * mintBoxW_Px)

                If intQ1 <> intQ2 Then

                    DrawCurve(g, intQ1, intArrowRightY_Px, intQ2, intArrowRightY_Px, _
                            -1, 1, colText)

                End If

            End If

            '------------------------------- Pfeil für falsch beantwortete Einträge

            colText = CurGraphStyle().ColArrow
            ' The dragged wrong arrow starts at the middle of the box and bulges downward. It is
            ' coloured as invalid when the cursor column is the supply or lies past the final
            ' area.
            If mblnMouseMove And mblnMouseDrawWrong _
                    And mintMidNum = mintCurBox Then

                ' Pfeil zur Mausposition
                intQ1 = mintBrdL_Px + mintMidNum * mintBoxAndGapW_Px _
                        + mintBoxW_Px \ 2

                If intQ1 <> mintMouseX_Px Then
                    If intMouseBox < 1 Or intMouseBox > mCurSys.mintNBox + 1 Then
                        colText = CurGraphStyle().ColWrongArrow
                    End If

                    sngTan = IIfSng(intQ1 < mintMouseX_Px, 1, -1)
                    DrawCurve(g, intQ1, intArrowWrongY_Px, mintMouseX_Px, mintMouseY_Px, _
                            sngTan, 1, colText)

                End If

            Else

                ' Fläche, auf die der Pfeil zeigt
                intTargetBox = mCurSys.mintWBox(mintMidNum)

                ' Stored wrong arrows bulge downward. Leftward arrows run from 40% of the source
                ' to 90% of the target, rightward ones from 60% to 10%. A self-target runs from
                ' 70% to 30% of the same box with a tangent of -2.5, which gives a tight loop
                ' under the box.
                Select Case intTargetBox
                    Case Is < mintMidNum
                        ' nach links
                        sngSrcPart = 0.4
                        sngDstPart = 0.9
                        sngTan = -1
                    Case Is > mintMidNum
                        ' nach rechts
                        sngSrcPart = 0.6
                        sngDstPart = 0.1
                        sngTan = 1
                    Case mintMidNum
                        ' auf dieselbe Fläche
                        sngSrcPart = 0.7
                        sngDstPart = 0.3
                        sngTan = -2.5
                End Select

                ' Anfang
                intQ1 = mintBrdL_Px + mintMidNum * mintBoxAndGapW_Px _
                        + CInt(sngSrcPart * mintBoxW_Px)

                ' Ende
                intQ2 = mintBrdL_Px + intTargetBox * mintBoxAndGapW_Px _
                        + CInt(sngDstPart * mintBoxW_Px)

                If intQ1 <> intQ2 Then

                    DrawCurve(g, intQ1, intArrowWrongY_Px, intQ2, intArrowWrongY_Px, _
                            sngTan, 1, colText)

                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Only counts from 1 to 16 are accepted. Growing calls AddBox once per new box, because each
    ''' default is built from the boxes before it. Shrinking just lowers the count; CheckIntegrity
    ''' then pulls targets back into range. For example, going from 5 to 3 boxes turns a right
    ''' target of 5 into 4.
    ''' </summary>
    Private Sub nudNBox_ValueChanged( _
                ByVal eventSender As System.Object, _
                ByVal eventArgs As System.EventArgs) Handles nudNBox.ValueChanged

        If Not mblnInitializeDone Then Exit Sub
        If mblnChanging Then Exit Sub

        Dim i As Integer
        i = mNudNBox.ToInt()

        If i >= 1 And i <= 16 Then

            While i > mCurSys.mintNBox
                AddBox()
            End While

            mCurSys.mintNBox = i
            CheckIntegrity()
            ShowSys(True, True, False, True)
            Call SetChanged()

        End If

    End Sub

    ''' <summary>
    ''' Centres both delay fields horizontally on the current box, in the panel's parent
    ''' coordinates. The right field's bottom edge sits one gap above the box, and the wrong field's
    ''' top edge one gap below it. The positions depend on the geometry of the last paint of
    ''' picBoxSum.
    ''' </summary>
    Private Sub MoveTxtDelay()
        'setzt die Textfelder über und unter die aktuelle Fläche
        Dim intLeft, intTop As Integer

        intLeft = (picBoxSum.Left + mintBrdL_Px + mintCurBox * mintBoxAndGapW_Px _
                + mintBoxW_Px \ 2) - txtDelayRight.Width \ 2
        intTop = (picBoxSum.Top + mintBrdT_Px + mintCanvasHHalf_Px - mintBoxHHalf_Px _
                - mintGapH_Px) - txtDelayRight.Height
        SetBoundsLocation(txtDelayRight, intLeft, intTop)
        txtDelayRight.BringToFront()

        intTop = (picBoxSum.Top + mintBrdT_Px + mintCanvasHHalf_Px + mintBoxHHalf_Px _
                + mintGapH_Px)
        SetBoundsLocation(txtDelayWrong, intLeft, intTop)
        txtDelayWrong.BringToFront()

    End Sub

    ''' <summary>
    ''' Returns the same style that picBox_Paint chooses for this type, so the box panel and the
    ''' large graph share colours.
    ''' </summary>
    Private Function CurGraphStyle() As clsGraphStyle
        Select Case meintCurSysType
            Case clsSystems.menuType.Learn
                CurGraphStyle = gGraphStyleLearn
            Case clsSystems.menuType.Tut
                CurGraphStyle = gGraphStyleTut
            Case Else
                Call UnexpectedCase("")
        End Select
    End Function
End Class
