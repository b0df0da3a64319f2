' Hosts the output, print, export and import child forms inside one frame form, with a task list
' on the left, a row of command symbols at the bottom and a panel for choosing which entries the
' command applies to. CallShow stores the entries, options, starting task and the free and unit
' selections. Form_Shown then opens the child form for that task. ShowWithCmdGen lays out the
' symbols and the selection panel for whichever child form is being shown. The symbol and menu
' handlers build the current selection with CurSelection and pass it to the active child form. The
' active child form is always the first control in pnlClient, and nearly every handler branches on
' it.
Option Strict On
Option Explicit On

Friend Class frmOutputFrame

  ''' <summary>
  ''' Identifies this form to the shared helpers that size, show, hide, title and colour it.
  ''' </summary>
  Const meintForm As modForms.genuForm = modForms.genuForm.OutputFrame

  ''' <summary>
  ''' Construction first sets this to the result of EarlyInitializeDone and then forces it to True
  ''' at the end. The Size setters and the radio-button and scrollbar handlers read it, so events
  ''' raised while the designer builds controls are ignored.
  ''' </summary>
  Private mblnInitializeDone As Boolean

  Friend Const mintTASK_Y_TOP_px As Integer = 24
  Friend Const mintTASK_FIRST_TASK_px As Integer = 28
  Friend Const mintTASK_NEXT_TASK_px As Integer = 24
  Friend Const mintTASK_NEXT_GROUP_px As Integer = 40

  ''' <summary>
  ''' Holds the entries and options for the current output session. CallShow sets it, and every
  ''' child form and every selection count reads it.
  ''' </summary>
  Friend mAct As clsAct
  ''' <summary>
  ''' Holds the unit options passed to CallShow. It can be Nothing; TaskInit checks for that before
  ''' reading the train type.
  ''' </summary>
  Private mUnitOpt As clsUnitOpt

  ''' <summary>
  ''' Holds the task requested by CallShow. TaskInit compares this field, not its argument, with
  ''' ImportTextFile, so a session opened for import keeps the other tasks locked even after the
  ''' user clicks a task.
  ''' </summary>
  Friend meintCall_Task As clsTaskOutput.menuType
  ''' <summary>
  ''' Holds the free selection. cmdChangeSelection_Click replaces it with the result of the filter
  ''' dialog.
  ''' </summary>
  Private mCall_SelectionFree As clsSelection
  ''' <summary>
  ''' Holds the unit selection given by the caller. It is used only when optSelectionUnit is
  ''' checked.
  ''' </summary>
  Private mCall_SelectionUnit As clsSelection

  'The sequence of these menu items is relevant
  Private Enum menuGen As Integer
    ''' <summary>
    ''' The values 1 to 12 are the indexes into cmdGen. GenKeyPress scans them in ascending order,
    ''' so this order sets which visible command Return triggers.
    ''' </summary>
    Back = 1
    Preview
    Print
    Save
    RichClipExport
    ClipExport
    RichTextExport
    TextExport
    RichClipImport
    ClipImport
    RichTextImport
    TextImport
  End Enum


  ''' <summary>
  ''' Upper bound of cmdGen. The array therefore holds indexes 0 to 12, and index 0 stays empty
  ''' because menuGen starts at 1.
  ''' </summary>
  Const mintN_CMD_GEN As Short = 12
  Private mSymbols As clsFrameSymbols
  ''' <summary>
  ''' Maps each menuGen value to its button, so GenKeyPress can find visible commands by index.
  ''' </summary>
  Private cmdGen(mintN_CMD_GEN) As Button

  ''' <summary>
  ''' Caches the selection of all entries, which CurSelection builds lazily. Form_Shown resets it so
  ''' that a new session does not reuse entries from an earlier one.
  ''' </summary>
  Friend mSelectionAll As clsSelection
  ''' <summary>
  ''' Connects the settings list and its three buttons. TaskInit reinitialises it for each task.
  ''' </summary>
  Friend mFileList As clsFileList


  ''' <summary>
  ''' Owns the task list drawn on picTask. TaskInit, TaskClicked and the picTask mouse and paint
  ''' handlers all go through it.
  ''' </summary>
  Friend mTasks As clsTasks

  'frmOutput displays all entries in 'mAct' using the right-side frame of
  'the application; necessary interdependent initialization between
  'objects is done here

  Public Sub New()
    ' The designer controls must exist before the following steps, because the task list, the
    ' symbols and the file list are all built on them.
    MyBase.New()

    'This call is required by the Windows Form Designer
    InitializeComponent()
    Call clsMonoProblem.InitializeComponent2(Me)

    'Add any initialization after the InitializeComponent() call

    mTasks = New clsTasks(clsTasks.menuType.Output, picTask, vsbTask, clsTasks.menuSide.Left)

    Dim blnUseStyle As Boolean
    Dim oTaskGroup As clsTaskGroup

    ' Builds three groups of tasks: print, export and import. Each task's menuType is what
    ' TaskInit, TaskClicked and Form_Shown later switch on.
    oTaskGroup = mTasks.NewGroup(clsTaskGroup.menuTypeOutput.Print, Ty("Drucken§02677§"))
    With oTaskGroup
      .AddTaskOutput(clsTaskOutput.menuType.PrintCard, Nothing, Ty("Kärtchen§02678§"))
      .AddTaskOutput(clsTaskOutput.menuType.PrintList, Nothing, Ty("Liste / Test§02679§"))
      .AddTaskOutput(clsTaskOutput.menuType.PrintCross, Nothing, Ty("Kreuzworträtsel§02680§"))
      .AddTaskOutput(clsTaskOutput.menuType.PrintSearch, Nothing, Ty("Suchrätsel§02681§"))
      .AddTaskOutput(clsTaskOutput.menuType.PrintDoc_Results, Nothing, Ty("Lernergebnisse§09176§"))
    End With

    oTaskGroup = mTasks.NewGroup(clsTaskGroup.menuTypeOutput.Export, Ty("Exportieren§02682§"))
    With oTaskGroup
      .AddTaskOutput(clsTaskOutput.menuType.SmartAudio, Nothing, Ty("Smart Audio§02699§"))
      .AddTaskOutput(clsTaskOutput.menuType.SmartMobile, Nothing, Ty("Smart Mobile§08653§"))
      .AddTaskOutput(clsTaskOutput.menuType.ExportDB, Nothing, Ty("In V+datei§02683§"))
      .AddTaskOutput(clsTaskOutput.menuType.ExportTextFile, Nothing, Ty("In Textdatei§02684§"))
      .AddTaskOutput(clsTaskOutput.menuType.CompileMedia, Nothing, Ty("Media-Sammlung§02696§"))
      .AddTaskOutput(clsTaskOutput.menuType.ExportSwap, Nothing, Ty("Varianten§08535§"))
    End With

    oTaskGroup = mTasks.NewGroup(clsTaskGroup.menuTypeOutput.Import, Ty("Importieren§02698§"))
    With oTaskGroup
      .AddTaskOutput(clsTaskOutput.menuType.ImportTextFile, Nothing, Ty("Aus Textdatei {{importieren}}§02697§"))
    End With
    ' When styled text is allowed for import or export, gaps separate the symbol pairs, because
    ' ShowWithCmdGen may then show the rich variants beside the plain ones.
    blnUseStyle = gAccess.ImportTextFileSty Or gAccess.ExportTextFileSty

    'initialize the frame navigation symbols
    mSymbols = New clsFrameSymbols(pnlBottom, HorizontalAlignment.Center, gfrmFrame.imlGen, 0)
    ' Registers all twelve command symbols, each with its button, menu item, tooltip and image.
    ' All start hidden; ShowWithCmdGen and the ShowCmdGen helpers decide which ones appear.
    With mSymbols
      Call .Add(clsImageButton.menuType.OutputBack, cmdBack, mmuSymbolBack, ToolTip1, "Back.bmp", False)
      Call .Add(clsImageButton.menuType.OutputPreview, cmdPreview, mmuSymbolPreview, ToolTip1, "Preview.bmp", False)
      Call .Add(clsImageButton.menuType.OutputPrint, cmdPrint, mmuSymbolPrint, ToolTip1, "Print.bmp", False)
      Call .Add(clsImageButton.menuType.OutputSave, cmdSave, mmuSymbolSave, ToolTip1, "Save.bmp", False)
      If blnUseStyle Then
        Call .AddGap()
      End If
      Call .Add(clsImageButton.menuType.OutputRichClipExport, cmdRichClipExport, mmuSymbolRichClipExport, ToolTip1, "RichClipExport.bmp", False)
      Call .Add(clsImageButton.menuType.OutputClipExport, cmdClipExport, mmuSymbolClipExport, ToolTip1, "ClipExport.bmp", False)
      If blnUseStyle Then
        Call .AddGap()
      End If
      Call .Add(clsImageButton.menuType.OutputRichTextExport, cmdRichTextExport, mmuSymbolRichTextExport, ToolTip1, "RichTextExport.bmp", False)
      Call .Add(clsImageButton.menuType.OutputTextExport, cmdTextExport, mmuSymbolTextExport, ToolTip1, "TextExport.bmp", False)
      If blnUseStyle Then
        Call .AddGap()
      End If
      Call .Add(clsImageButton.menuType.OutputRichClipImport, cmdRichClipImport, mmuSymbolRichClipImport, ToolTip1, "RichClipImport.bmp", False)
      Call .Add(clsImageButton.menuType.OutputClipImport, cmdClipImport, mmuSymbolClipImport, ToolTip1, "ClipImport.bmp", False)
      If blnUseStyle Then
        Call .AddGap()
      End If
      Call .Add(clsImageButton.menuType.OutputRichTextImport, cmdRichTextImport, mmuSymbolRichTextImport, ToolTip1, "RichTextImport.bmp", False)
      Call .Add(clsImageButton.menuType.OutputTextImport, cmdTextImport, mmuSymbolTextImport, ToolTip1, "TextImport.bmp", False)
    End With

    'Beziehungen zwischen Steuerelementen aufbauen
    cmdGen(menuGen.Back) = cmdBack
    ' These assignments follow the menuGen numbering. A button stored under the wrong index would
    ' change which command Return fires in GenKeyPress.
    cmdGen(menuGen.Preview) = cmdPreview
    cmdGen(menuGen.Print) = cmdPrint
    cmdGen(menuGen.Save) = cmdSave
    cmdGen(menuGen.RichClipExport) = cmdRichClipExport
    cmdGen(menuGen.ClipExport) = cmdClipExport
    cmdGen(menuGen.RichTextExport) = cmdRichTextExport
    cmdGen(menuGen.TextExport) = cmdTextExport
    cmdGen(menuGen.RichClipImport) = cmdRichClipImport
    cmdGen(menuGen.ClipImport) = cmdClipImport
    cmdGen(menuGen.RichTextImport) = cmdRichTextImport
    cmdGen(menuGen.TextImport) = cmdTextImport

    ' The two Nothing arguments leave those parts of the file list unset for this form.
    mFileList = New clsFileList(ToolTip1, lstSettings, cmdSettingsStandard, cmdLoadSettings, cmdSaveSettings, Nothing, Nothing)

    ' A provisional value used for the rest of construction, so size changes and control events
    ' during this phase follow EarlyInitializeDone.
    mblnInitializeDone = EarlyInitializeDone()

    ' Registers this instance as the shared output frame the first time one is constructed. A
    ' later instance leaves the existing reference in place.
    If gfrmOutputFrame Is Nothing Then
      gfrmOutputFrame = Me
    ElseIf gfrmOutputFrame Is Me Then
      'do nothing
    End If
    ' Applies the user-interface texts and the window title with the FirstTime mode.
    Call Ty(Me, ToolTip1, meintForm, Ty("V+einträge drucken / exportieren§02708§"), clsUserInterface.menuResolveMode.FirstTime)

    ' Colours and level are applied once here with the FirstTime mode. The same methods repaint
    ' the task list whenever they run.
    Call ColorsChanged(clsColors.menuResolveMode.FirstTime)
    Call LevelChanged()

    ' Takes the icon of the main frame, and loads the eight border images from the installation by
    ' their compass position.
    Me.Icon = gfrmFrame.Icon

    Me.picFrameNW.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameNW, "", "")
    Me.picFrameN.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameN, "", "")
    Me.picFrameNE.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameNE, "", "")
    Me.picFrameW.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameW, "", "")
    Me.picFrameE.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameE, "", "")
    Me.picFrameSW.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameSW, "", "")
    Me.picFrameS.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameS, "", "")
    Me.picFrameSE.BackgroundImage = gInstallInfo.LoadImage(clsFile.menuType.FrameSE, "", "")

    ' From here on, the guarded handlers react to user changes.
    mblnInitializeDone = True

  End Sub

  ''' <summary>
  ''' Both size properties hand the new size, the initialization flag and the form id to the
  ''' auto-scale helper before they change the base property.
  ''' </summary>
  Public Overloads Property Size() As Size
    Get
      Return MyBase.Size
    End Get
    Set(ByVal Value As Size)
      Call SetAutoScaleModeOfSize(Me, Value, mblnInitializeDone, meintForm, False)
      MyBase.Size = Value
    End Set
  End Property

  Public Overloads Property ClientSize() As Size
    Get
      Return MyBase.ClientSize
    End Get
    Set(ByVal Value As Size)
      Call SetAutoScaleModeOfClientSize(Me, Value, mblnInitializeDone, meintForm, False)
      MyBase.ClientSize = Value
    End Set
  End Property

  ''' <summary>
  ''' Entry point for showing the frame. It stores the session context, so it must be called before
  ''' the form is shown, because Form_Shown reads these fields.
  ''' </summary>
  Friend Sub CallShow(ByVal vAct As clsAct, ByVal vUnitOpt As clsUnitOpt, ByVal veintTask As clsTaskOutput.menuType, ByVal vSelectionFree As clsSelection, ByVal vSelectionUnit As clsSelection)

    mAct = vAct
    mUnitOpt = vUnitOpt

    meintCall_Task = veintTask
    mCall_SelectionFree = vSelectionFree
    mCall_SelectionUnit = vSelectionUnit

    ' Reads IsEmpty on the unit selection, so callers must pass a non-Nothing unit selection here.
    ' The Unit option can only be chosen when that selection holds entries.
    optSelectionUnit.Enabled = Not mCall_SelectionUnit.IsEmpty
    ' All five settings controls share one visibility switch taken from gShow.
    Dim blnShowSettings As Boolean = gShow.OutputFrame_Settings
    lblSettings.Visible = blnShowSettings
    lstSettings.Visible = blnShowSettings
    cmdSettingsStandard.Visible = blnShowSettings
    cmdLoadSettings.Visible = blnShowSettings
    cmdSaveSettings.Visible = blnShowSettings

    ' The main frame shows this form. Form_Shown then runs the starting task.
    gfrmFrame.ShowWithCmdGen(Me, meintForm)

  End Sub


  ''' <summary>
  ''' Applies the colour scheme to the form, then gives the selection panel and its labels and
  ''' options the task-frame background and normal text colour, so they match the task list.
  ''' </summary>
  Private Sub ColorsChanged(ByVal veintMode As clsColors.menuResolveMode)

    ' picTask is drawn by mTasks.Paint, so it has to be invalidated to pick up the new colours.
    Call gColors.NewColors(Me, meintForm, veintMode)
    picTask.Invalidate()

    With gColors
      Call SetCtrBackAndForeColor(pnlSelection, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(lblSelected, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(optSelectionAll, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(optSelectionFree, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(optSelectionUnit, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(lblSortTitle, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(lblSortCapt, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
      Call SetCtrBackAndForeColor(lblSettings, .Item(clsColors.menuType.FrameTask), .Item(clsColors.menuType.FrameTaskTextNorm))
    End With

  End Sub

  ''' <summary>
  ''' Only the task list depends on the level here, so a repaint is enough.
  ''' </summary>
  Private Sub LevelChanged()

    Call picTask.Invalidate()

  End Sub

  ''' <summary>
  ''' Activation and showing are reported to shared helpers with this form's id.
  ''' </summary>
  Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
    Call BTFActivated(Me, meintForm)
  End Sub

  Private Sub Form_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

    Call BTFShown(Me, meintForm)

    'Invalidate the Frameptr now, because otherwise there might be
    'erroneous highlighting
    If ActiveChildForm() = modForms.genuForm.None Then
      Me.Refresh()
    End If

    'Make sure that mSelectionAll isn't an old value
    mSelectionAll = Nothing
    ' TaskInit must run before the child form opens, because it enables the tasks, selects the
    ' current one and loads the settings file list for it.
    Call TaskInit(meintCall_Task)

    ' Opens the child form for the requested task. PrintSearch also uses frmPrintCross, with
    ' mUnitOpt. ImportTextFile and ExportTextFile both open frmTextFile with the same arguments.
    Select Case meintCall_Task
      Case clsTaskOutput.menuType.PrintCard
        Call frmPrintCard.CallShow(mAct)
      Case clsTaskOutput.menuType.PrintList
        Call frmPrintList.CallShow(mAct)
      Case clsTaskOutput.menuType.PrintCross
        Call frmPrintCross.CallShow(mAct, mUnitOpt)
      Case clsTaskOutput.menuType.PrintSearch
        Call frmPrintCross.CallShow(mAct, mUnitOpt)
      Case clsTaskOutput.menuType.PrintDoc_Results
        Call frmPrintDoc.CallShow(uctPrintDoc.menuType.Results, mAct)
      Case clsTaskOutput.menuType.SmartAudio
        Call frmSmartAudio.CallShow(mAct)
      Case clsTaskOutput.menuType.SmartMobile
        Call frmSmartMobile.CallShow(mAct)
      Case clsTaskOutput.menuType.ExportDB
        Call frmExportDB.CallShow(mAct)
      Case clsTaskOutput.menuType.ExportTextFile
        Call frmTextFile.CallShow(mAct, True)
      Case clsTaskOutput.menuType.ImportTextFile
        Call frmTextFile.CallShow(mAct, True)
      Case clsTaskOutput.menuType.CompileMedia
        Call frmCompileMedia.CallShow(mAct)
      Case clsTaskOutput.menuType.ExportSwap
        Call frmExportSwap.CallShow(mAct)
    End Select

  End Sub


  ''' <summary>
  ''' The first control in pnlClient is taken as the hosted child form, and its control name is
  ''' mapped back to a form id.
  ''' </summary>
  Private Function ActiveChildForm() As modForms.genuForm

    Try
      If pnlClient.Controls.Count = 0 Then
        ActiveChildForm = modForms.genuForm.None
      Else
        ' Any exception during the lookup yields None, so callers see the frame as having no child
        ' form.
        ActiveChildForm = modForms.FormOfName(pnlClient.Controls(0).Name, False, False)
      End If
    Catch ex As Exception
      ActiveChildForm = modForms.genuForm.None
    End Try

  End Function

  ''' <summary>
  ''' Returns the hosted child control itself, or Nothing when pnlClient is empty. ShowWithCmdGen
  ''' uses it to choose the help topic.
  ''' </summary>
  Friend Function ActiveChildControl() As System.Windows.Forms.Control

    Try
      If pnlClient.Controls.Count = 0 Then
        ActiveChildControl = Nothing
      Else
        ActiveChildControl = pnlClient.Controls(0)
      End If
    Catch ex As Exception
      ActiveChildControl = Nothing
    End Try

  End Function

  ''' <summary>
  ''' Width left inside the side borders. For example, a client width of 600 with both 10-pixel side
  ''' images visible gives 600 - 10 - 10 - 4 = 576.
  ''' </summary>
  Private Function ClientWidth() As Integer

    ClientWidth = Me.ClientRectangle.Width

    If picFrameW.Visible Then
      ClientWidth = ClientWidth - picFrameW.Width
    End If
    If picFrameE.Visible Then
      ClientWidth = ClientWidth - picFrameE.Width
    End If

    ' A fixed 4-pixel margin is subtracted after the visible borders.
    ClientWidth = ClientWidth - 4

  End Function

  ''' <summary>
  ''' Height left after the selection panel and the top and bottom border images, when each is
  ''' visible, minus the same 4-pixel margin.
  ''' </summary>
  Private Function ClientHeight() As Integer

    ClientHeight = Me.ClientRectangle.Height

    If pnlSelection.Visible Then
      ClientHeight = ClientHeight - pnlSelection.Height
    End If

    If picFrameN.Visible Then
      ClientHeight = ClientHeight - picFrameN.Height
    End If

    If picFrameS.Visible Then
      ClientHeight = ClientHeight - picFrameS.Height
    End If

    ClientHeight = ClientHeight - 4

  End Function

  ''' <summary>
  ''' Closes every visible output child form except the one about to be shown. For example,
  ''' switching to ExportDB while PrintList is visible closes PrintList and leaves ExportDB open.
  ''' Passing None closes all ten, because no form id equals None.
  ''' </summary>
  Private Shared Sub CloseForms(ByVal veintNewForm As modForms.genuForm)

    ' The non-short-circuit And also calls FormIsVisible for the form being kept, and only its
    ' result is ignored.
    If modForms.FormIsVisible(modForms.genuForm.PrintCard) And (veintNewForm <> modForms.genuForm.PrintCard) Then
      frmPrintCard.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.PrintList) And (veintNewForm <> modForms.genuForm.PrintList) Then
      frmPrintList.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.PrintCross) And (veintNewForm <> modForms.genuForm.PrintCross) Then
      frmPrintCross.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.PrintDoc) And (veintNewForm <> modForms.genuForm.PrintDoc) Then
      frmPrintDoc.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.SmartAudio) And (veintNewForm <> modForms.genuForm.SmartAudio) Then
      frmSmartAudio.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.SmartMobile) And (veintNewForm <> modForms.genuForm.SmartMobile) Then
      frmSmartMobile.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.ExportDB) And (veintNewForm <> modForms.genuForm.ExportDB) Then
      frmExportDB.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.TextFile) And (veintNewForm <> modForms.genuForm.TextFile) Then
      frmTextFile.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.CompileMedia) And (veintNewForm <> modForms.genuForm.CompileMedia) Then
      frmCompileMedia.CloseForm()
    End If
    If modForms.FormIsVisible(modForms.genuForm.ExportSwap) And (veintNewForm <> modForms.genuForm.ExportSwap) Then
      frmExportSwap.CloseForm()
    End If

  End Sub

  ''' <summary>
  ''' Called when a child form is shown inside the frame. It sets up the command symbols, the
  ''' selection panel and the sort caption for that form, then shows it and sets the help topic.
  ''' Passing None raises UnexpectedCase.
  ''' </summary>
  Friend Sub ShowWithCmdGen(ByVal vfrm As ContainerControl, ByVal veintForm As modForms.genuForm)

    If veintForm = modForms.genuForm.None Then UnexpectedCase("")
    ' Modal forms are shown on top of the current child form, so they neither close it nor change
    ' its symbols. Only non-modal forms replace the child form and rebuild the symbol row.
    Dim blnIsModal As Boolean = (modForms.FormType(veintForm) = modForms.genuFormType.Modal)
    If Not blnIsModal Then
      Call CloseForms(veintForm)
    End If

    Dim blnShowCmdGen As Boolean
    Dim strNewTextFileCaption As String
    Dim blnShowSelectionBox As Boolean
    Dim blnShowSelection As Boolean
    Dim blnShowSortCapt As Boolean
    ' For non-modal forms all symbols are hidden first, so each case below only has to show the
    ' ones it needs.
    If blnIsModal Then
      blnShowCmdGen = False
    Else
      Call mSymbols.HideAll()
      blnShowCmdGen = True
      strNewTextFileCaption = ""
    End If
    ' By default the selection panel, the selection options and the sort caption are shown. The
    ' cases below switch off what a form does not use.
    blnShowSelectionBox = True
    blnShowSelection = True
    blnShowSortCapt = True

    With mSymbols

      ' The many empty cases leave the defaults in place. Only forms without a case fall to Case
      ' Else.
      Select Case veintForm

        Case modForms.genuForm.CompileMedia
          With mSymbols
            .Show(clsImageButton.menuType.OutputBack, False)
            .Show(clsImageButton.menuType.OutputSave, False)
          End With
          blnShowSortCapt = False
        Case modForms.genuForm.CompileMediaInfo
          'nothing to do

        Case modForms.genuForm.ExportDB
          With mSymbols
            .Show(clsImageButton.menuType.OutputBack, False)
            .Show(clsImageButton.menuType.OutputSave, False)
          End With
        Case modForms.genuForm.ExportDBInfo
          'nothing to do

        Case modForms.genuForm.OutSimple
        ' Preview keeps the panel in its current state, and the sort caption follows the panel.
        Case modForms.genuForm.Preview
          blnShowSelectionBox = pnlSelection.Visible
          blnShowSortCapt = blnShowSelectionBox

        Case modForms.genuForm.PrintCard
          .ShowOutputBackPreviewPrint()
        Case modForms.genuForm.PrintCardHeader
        Case modForms.genuForm.PrintCardInfo
        Case modForms.genuForm.PrintCross
          .ShowOutputBackPreviewPrint()
          ' PrintCross is accepted only for the Cross or Search train type; any other type is
          ' reported through UnexpectedCase. The panel stays visible, but its selection options
          ' and the sort caption are turned off.
          Select Case mUnitOpt.meintTrainType
            Case genuTT.Cross
            Case genuTT.Search
            Case Else
              UnexpectedCase("")
          End Select
          blnShowSelectionBox = True
          blnShowSelection = False
          blnShowSortCapt = False
        Case modForms.genuForm.PrintCrossInfo
          blnShowSelectionBox = True
          blnShowSelection = False
          blnShowSortCapt = False

        Case modForms.genuForm.PrintDoc
          .ShowOutputBackPreviewPrint()
          blnShowSelectionBox = True
          blnShowSelection = True
          blnShowSortCapt = False
        Case modForms.genuForm.PrintList
          .ShowOutputBackPreviewPrint()
        Case modForms.genuForm.PrintListInfo

        Case modForms.genuForm.SmartAudio
          With mSymbols
            .Show(clsImageButton.menuType.OutputBack, False)
            .Show(clsImageButton.menuType.OutputSave, False)
          End With
        Case modForms.genuForm.SmartAudioSeq
        Case modForms.genuForm.SmartAudioInfo
        Case modForms.genuForm.SmartAudioPreview

        Case modForms.genuForm.SmartMobile
          With mSymbols
            .Show(clsImageButton.menuType.OutputBack, False)
            .Show(clsImageButton.menuType.OutputPreview, False)
            .Show(clsImageButton.menuType.OutputSave, False)
          End With
        Case modForms.genuForm.SmartMobileInfo
        Case modForms.genuForm.SmartMobilePreview

        Case modForms.genuForm.TextFile
          ' Text file forms show import or export symbols depending on
          ' gNotify.TextFile_mblnImport. The rich variants appear only when the matching
          ' styled-text access flag is set.
          If gNotify.TextFile_mblnImport Then
            With mSymbols
              .Show(clsImageButton.menuType.OutputBack, False)
              .Show(clsImageButton.menuType.OutputClipImport, False)
              .Show(clsImageButton.menuType.OutputTextImport, False)
            End With
            If gAccess.ImportTextFileSty Then
              With mSymbols
                .Show(clsImageButton.menuType.OutputRichClipImport, False)
                .Show(clsImageButton.menuType.OutputRichTextImport, False)
              End With
            End If
          Else
            With mSymbols
              .Show(clsImageButton.menuType.OutputBack, False)
              .Show(clsImageButton.menuType.OutputPreview, False)
              .Show(clsImageButton.menuType.OutputClipExport, False)
              .Show(clsImageButton.menuType.OutputTextExport, False)
            End With
            If gAccess.ExportTextFileSty Then
              With mSymbols
                .Show(clsImageButton.menuType.OutputRichClipExport, False)
                .Show(clsImageButton.menuType.OutputRichTextExport, False)
              End With
            End If
          End If

        Case modForms.genuForm.ExportSwap
          With mSymbols
            .Show(clsImageButton.menuType.OutputBack, False)
            .Show(clsImageButton.menuType.OutputSave, False)
          End With

        ' These forms keep the defaults and add no symbols.
        Case modForms.genuForm.Connect
        Case modForms.genuForm.ConvertVT1
        Case modForms.genuForm.ConvertVT2
        Case modForms.genuForm.ConvertVT3
        Case modForms.genuForm.ConvertVT4
        Case modForms.genuForm.Credits
        Case modForms.genuForm.Crossword
        Case modForms.genuForm.CrosswordCreate
        Case modForms.genuForm.DBCat
        Case modForms.genuForm.DBEdit
        Case modForms.genuForm.DBEditOpt
        Case modForms.genuForm.DBTable
        Case modForms.genuForm.DBTables
        Case modForms.genuForm.DBTwins
        Case modForms.genuForm.DBView
        Case modForms.genuForm.Dict
        Case modForms.genuForm.DictOpt
        Case modForms.genuForm.Empty
        Case modForms.genuForm.Evaluate
        Case modForms.genuForm.ExamResult
        Case modForms.genuForm.Extract
        Case modForms.genuForm.Filter_MdiChild
        Case modForms.genuForm.Filter_Modal
        Case modForms.genuForm.FilterOpt
        Case modForms.genuForm.Frame
        Case modForms.genuForm.FullVersion
        Case modForms.genuForm.GrammarInfo
        Case modForms.genuForm.HallOfFame
        Case modForms.genuForm.Hint
        Case modForms.genuForm.ImportWeb
        Case modForms.genuForm.InfoFolders
        Case modForms.genuForm.InfoUser
        Case modForms.genuForm.Internet
        Case modForms.genuForm.Login
        Case modForms.genuForm.Media
        Case modForms.genuForm.MediaCompose
        Case modForms.genuForm.MediaEdit
        Case modForms.genuForm.MediaOpt
        Case modForms.genuForm.MediaSelect
        Case modForms.genuForm.MedNotFound
        Case modForms.genuForm.MedShow
        Case modForms.genuForm.Memo
        Case modForms.genuForm.MemoImages
        Case modForms.genuForm.NetLicence
        Case modForms.genuForm.NewShortcut
        Case modForms.genuForm.NewUser
        Case modForms.genuForm.Options
        Case modForms.genuForm.Output
        Case modForms.genuForm.OutputFrame
        Case modForms.genuForm.Pause
        Case modForms.genuForm.PicStyle
        Case modForms.genuForm.PrgInfo
        Case modForms.genuForm.Printer
        Case modForms.genuForm.ResourceForm
        Case modForms.genuForm.SaveSettings
        Case modForms.genuForm.Sort
        Case modForms.genuForm.SplashScreen
        Case modForms.genuForm.Style
        Case modForms.genuForm.SubmitStat
        Case modForms.genuForm.Sys
        Case modForms.genuForm.Template
        Case Else
          strNewTextFileCaption = "<no change>"
      End Select

    End With

    ' Lays out the symbols that were just shown. Modal forms skip this and keep the row as it was.
    If blnShowCmdGen Then
      Call ShowCmdGen()
    End If

    ' The TextFile form leaves the panel as it is. For other forms the panel is changed only when
    ' its visibility differs, and it is brought to the front when shown so that it lies above the
    ' client area.
    If veintForm <> modForms.genuForm.TextFile Then
      If pnlSelection.Visible <> blnShowSelectionBox Then
        pnlSelection.Visible = blnShowSelectionBox
        If blnShowSelectionBox Then
          pnlSelection.BringToFront()
        End If
      End If
    End If

    ' The sort button stays visible with the caption but can only be clicked when selection is
    ' allowed. For example, PrintDoc keeps selection enabled while hiding the caption and the sort
    ' button.
    optSelectionAll.Enabled = blnShowSelection
    optSelectionFree.Enabled = blnShowSelection
    cmdChangeSelection.Enabled = blnShowSelection
    lblSortTitle.Visible = blnShowSortCapt
    lblSortCapt.Visible = blnShowSortCapt
    cmdSort.Visible = blnShowSortCapt
    cmdSort.Enabled = blnShowSelection

    ' Only the ten main output child forms refresh the sort caption and the selection counts.
    ' Info, preview and other sub-forms leave them as they are.
    Select Case veintForm
      Case modForms.genuForm.PrintCard, modForms.genuForm.PrintList, modForms.genuForm.PrintCross, modForms.genuForm.PrintDoc, modForms.genuForm.SmartAudio, _
           modForms.genuForm.SmartMobile, modForms.genuForm.ExportDB, modForms.genuForm.TextFile, modForms.genuForm.CompileMedia, modForms.genuForm.ExportSwap
        Call RefreshSortCapt()
        Call RefreshStatus()
    End Select

    ' For a modal form the help topic follows the hosted child control, or the frame itself when
    ' pnlClient is empty.
    If blnIsModal Then

      Call FormShow(vfrm, veintForm)

      If Me.ActiveChildControl Is Nothing Then
        gHelp.SetTopic(Me, gUser, gWinOpt, Nothing, genuVersion.V1, clsSystems.menuType.Learn)
      Else
        gHelp.SetTopic(Me.ActiveChildControl, gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
      End If

      Select Case veintForm
        Case modForms.genuForm.TextFile

      End Select

    Else

      ' MedShow is shown without suspending layout or changing the help topic. Other non-modal
      ' forms are shown with layout suspended, so the frame redraws once.
      Select Case veintForm
        Case modForms.genuForm.MedShow
          Call FormShow(vfrm, veintForm)
        Case Else
          Call Me.SuspendLayout()
          Call FormShow(vfrm, veintForm)
          Call gHelp.SetTopic(vfrm, gUser, gWinOpt, mUnitOpt, genuVersion.V1, clsSystems.menuType.Learn)
          Call Me.ResumeLayout()
      End Select

    End If

    ' ExportSwap and PrintDoc always start on the selection of all entries. Because the frame is
    ' then visible and initialised, SetOpt's change can reach optMISCELLANEOUS_CheckedChanged and
    ' SelectionChanged.
    Select Case veintForm
      Case modForms.genuForm.ExportSwap, modForms.genuForm.PrintDoc
        Call SetOpt(optSelectionAll, True)
    End Select

  End Sub

  ''' <summary>
  ''' Child forms call these helpers to rebuild the symbol row later: Back always, Save only when
  ''' allowed, and for SmartMobile also Preview.
  ''' </summary>
  Friend Sub ShowCmdGenExportDB(ByVal vblnAllowSave As Boolean)
    With mSymbols
      Call .HideAll()
      Call .Show(clsImageButton.menuType.OutputBack, False)
      If vblnAllowSave Then
        Call .Show(clsImageButton.menuType.OutputSave, False)
      End If
    End With
    Call ShowCmdGen()
  End Sub

  Friend Sub ShowCmdGenSmartAudio(ByVal vblnAllowSave As Boolean)
    With mSymbols
      Call .HideAll()
      Call .Show(clsImageButton.menuType.OutputBack, False)
      If vblnAllowSave Then
        Call .Show(clsImageButton.menuType.OutputSave, False)
      End If
    End With
    Call ShowCmdGen()
  End Sub

  Friend Sub ShowCmdGenSmartMobile(ByVal vblnAllowSave As Boolean)
    With mSymbols
      Call .HideAll()
      Call .Show(clsImageButton.menuType.OutputBack, False)
      Call .Show(clsImageButton.menuType.OutputPreview, False)
      If vblnAllowSave Then
        Call .Show(clsImageButton.menuType.OutputSave, False)
      End If
    End With
    Call ShowCmdGen()
  End Sub


  ''' <summary>
  ''' While page calculation is in progress only Back is offered; otherwise the back, preview and
  ''' print set is shown.
  ''' </summary>
  Friend Sub ShowCmdGenPrintList(ByVal vblnCalcPageInProgress As Boolean)

    With mSymbols
      Call .HideAll()
      If vblnCalcPageInProgress Then
        Call .Show(clsImageButton.menuType.OutputBack, False)
      Else
        Call .ShowOutputBackPreviewPrint()
      End If
    End With

    Call ShowCmdGen()

  End Sub

  ''' <summary>
  ''' The symbols are laid out across the full client width, not across ClientWidth.
  ''' </summary>
  Private Sub ShowCmdGen()
    Call mSymbols.Refresh(Me.ClientRectangle.Width) 'Width available for frame symbols
  End Sub


  ''' <summary>
  ''' Enables the tasks for the session, selects the given task and reloads the settings list for
  ''' it.
  ''' </summary>
  Private Sub TaskInit(ByVal veintTask As clsTaskOutput.menuType)

    ' In an import session only ImportTextFile can be clicked. Otherwise every task is enabled
    ' first, and then some are narrowed down below.
    If meintCall_Task = clsTaskOutput.menuType.ImportTextFile Then
      Call mTasks.EnableAll(False)
      mTasks(clsTaskOutput.menuType.ImportTextFile).mblnEnabled = True
    Else
      Call mTasks.EnableAll(True)
      ' PrintCross and PrintSearch need the menu step to equal 5 and unit options with the
      ' matching train type. And and AndAlso share precedence and evaluate left to right, so the
      ' train type is read only after mUnitOpt has been checked for Nothing.
      With mTasks(clsTaskOutput.menuType.PrintCross)
        .mblnEnabled = gfrmFrame.mshoMenuStep = 5 And mUnitOpt IsNot Nothing AndAlso mUnitOpt.meintTrainType = genuTT.Cross
      End With
      With mTasks(clsTaskOutput.menuType.PrintSearch)
        .mblnEnabled = gfrmFrame.mshoMenuStep = 5 And mUnitOpt IsNot Nothing AndAlso mUnitOpt.meintTrainType = genuTT.Search
      End With
      ' CompileMedia is available only outside menu step 5.
      mTasks(clsTaskOutput.menuType.CompileMedia).mblnEnabled = gfrmFrame.mshoMenuStep <> 5
      ' Outside an import session the import task is always locked. TaskClicked then tells the
      ' user to start it from the menu instead.
      mTasks(clsTaskOutput.menuType.ImportTextFile).mblnEnabled = False
    End If
    Call mTasks.SelectTask(mTasks(veintTask))

    ' The list is cleared and the file and description are reset before Initialize, so no entries
    ' from the previous task remain.
    Call lstSettings.Items.Clear()
    Call mFileList.ClearFileAndDescription()

    Call mFileList.Initialize(FileListTypeOfTask(veintTask), gUser, gWinOpt)

  End Sub

  ''' <summary>
  ''' Maps each output task to the kind of saved settings file it uses. A task not listed here falls
  ''' through and returns the enum's default value.
  ''' </summary>
  Private Function FileListTypeOfTask(ByVal veintTask As clsTaskOutput.menuType) As clsFileList.menuType

    Select Case veintTask
      Case clsTaskOutput.menuType.CompileMedia : Return clsFileList.menuType.ExportMedia
      Case clsTaskOutput.menuType.ExportDB : Return clsFileList.menuType.ExportVoc
      Case clsTaskOutput.menuType.ExportTextFile : Return clsFileList.menuType.ExportText
      Case clsTaskOutput.menuType.ExportSwap : Return clsFileList.menuType.ExportSwap
      Case clsTaskOutput.menuType.SmartAudio : Return clsFileList.menuType.ExportAudio
      Case clsTaskOutput.menuType.SmartMobile : Return clsFileList.menuType.ExportPic
      Case clsTaskOutput.menuType.ImportTextFile : Return clsFileList.menuType.ImportText
      Case clsTaskOutput.menuType.PrintCard : Return clsFileList.menuType.PrintCard
      Case clsTaskOutput.menuType.PrintCross : Return clsFileList.menuType.PrintCross
      Case clsTaskOutput.menuType.PrintList : Return clsFileList.menuType.PrintList
      Case clsTaskOutput.menuType.PrintSearch : Return clsFileList.menuType.PrintSearch
      Case clsTaskOutput.menuType.PrintDoc_Results : Return clsFileList.menuType.PrintDoc_Results
      Case clsTaskOutput.menuType.None : Return clsFileList.menuType.Unknown
    End Select

  End Function


  ''' <summary>
  ''' Handles a click on the task list. A disabled task only explains itself and exits; an enabled
  ''' one becomes the current task and opens its child form.
  ''' </summary>
  Private Sub TaskClicked(ByVal vTask As clsTaskOutput)

    ' A click outside every task yields Nothing and is ignored.
    If vTask Is Nothing Then Exit Sub

    If Not vTask.mblnEnabled Then
      Dim Msg As String
      Msg = Ty("Diese Funktion steht im Moment nicht zur Verfügung.§02709§")
      Dim eintTT As genuTT
      ' PrintCross and PrintSearch get an extra hint naming the train type. ImportTextFile and
      ' CompileMedia get a hint about the menu path instead. Other tasks get only the general
      ' message.
      Select Case vTask.meintType
        Case clsTaskOutput.menuType.PrintCross : eintTT = genuTT.Cross
        Case clsTaskOutput.menuType.PrintSearch : eintTT = genuTT.Search
        Case clsTaskOutput.menuType.ImportTextFile
          Msg = Msg & vbNewLine & vbNewLine & Ty("Bitte rufen Sie diese Funktion mit dem Menü 'V+datei / Importieren / Textdatei einlesen' auf!§02710§")
          eintTT = genuTT.None
        Case clsTaskOutput.menuType.CompileMedia
          Msg = Msg & vbNewLine & vbNewLine & Ty("Bitte rufen Sie diese Funktion mit dem Menü 'V+datei / Exportieren / Textdatei herstellen' auf!§02711§")
          eintTT = genuTT.None
        Case Else
          eintTT = genuTT.None
      End Select
      If eintTT <> genuTT.None Then
        Msg = Msg & vbNewLine & vbNewLine & Tx(Ty("Bitte starten Sie zunächst eine Lektion mit dem Trainingstyp '~1' und klicken Sie dann auf das Drucker-Symbol in der Symbolleiste!§02712§"), gfrmFrame.NameOfTrainType(eintTT))
      End If
      ' The message box uses the task's own text as its title.
      Call MsgBoxNormal(Msg, MsgBoxStyle.OkOnly, vTask.mstrText)
      Exit Sub
    End If

    'Task selektieren
    Call mTasks.SelectTask(vTask)
    'Zu der neuen Task verzweigen
    Call TaskInit(vTask.meintType)
    ' Opens the same child forms as Form_Shown. ShowWithCmdGen, called from each of them, closes
    ' the previous child form.
    Select Case vTask.meintType
      Case clsTaskOutput.menuType.PrintCard
        Call frmPrintCard.CallShow(mAct)
      Case clsTaskOutput.menuType.PrintList
        Call frmPrintList.CallShow(mAct)
      Case clsTaskOutput.menuType.PrintCross
        Call frmPrintCross.CallShow(mAct, mUnitOpt)
      Case clsTaskOutput.menuType.PrintSearch
        Call frmPrintCross.CallShow(mAct, mUnitOpt)
      Case clsTaskOutput.menuType.PrintDoc_Results
        Call frmPrintDoc.CallShow(uctPrintDoc.menuType.Results, mAct)
      Case clsTaskOutput.menuType.SmartAudio
        Call frmSmartAudio.CallShow(mAct)
      Case clsTaskOutput.menuType.SmartMobile
        Call frmSmartMobile.CallShow(mAct)
      Case clsTaskOutput.menuType.ExportDB
        Call frmExportDB.CallShow(mAct)
      Case clsTaskOutput.menuType.ExportTextFile
        Call frmTextFile.CallShow(mAct, True)
      Case clsTaskOutput.menuType.ImportTextFile
        Call frmTextFile.CallShow(mAct, True)
      Case clsTaskOutput.menuType.CompileMedia
        Call frmCompileMedia.CallShow(mAct)
      Case clsTaskOutput.menuType.ExportSwap
        Call frmExportSwap.CallShow(mAct)
    End Select

  End Sub

  ''' <summary>
  ''' Each menu symbol handler acts only when IsClickable allows its button, and then runs the
  ''' button's handler.
  ''' </summary>
  Private Sub mmuSymbolBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolBack.Click
    If IsClickable(cmdBack) Then
      Call cmdBack_Click(sender, e)
    End If
  End Sub

  ''' <summary>
  ''' Back does the same as the Close menu: it closes all child forms and hides the frame.
  ''' </summary>
  Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
    Call mmuClose_Click(sender, e)
  End Sub


  ''' <summary>
  ''' Handles keys for the frame. Return triggers the first visible command other than Back and
  ''' Preview, unless only Escape is wanted; Escape acts as Back when Back is visible.
  ''' </summary>
  Friend Sub GenKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs, ByVal vblnOnlyEsc As Boolean)

    Dim intI As Integer

    With e
      Select Case .KeyChar
        ' Example: for a text export with styled text allowed, Print and Save are hidden and
        ' RichClipExport (index 5) is visible, so Return sends cmdRichClipExport and the export
        ' goes to the clipboard as rich text. Without styled text, ClipExport (index 6) comes
        ' first instead.
        Case Chr(Keys.Return)
          If Not vblnOnlyEsc Then
            'Search for the next visible cmd-button
            For intI = 1 To mintN_CMD_GEN
              ' Skipping Back and Preview means Return never leaves the frame or opens a preview.
              Select Case CType(intI, menuGen)
                Case menuGen.Back, menuGen.Preview
                Case Else
                  ' The button itself is passed as sender, because cmdPRINT_OR_SAVE_Click picks
                  ' clipboard or file and plain or rich text by comparing sender with the buttons.
                  If cmdGen(intI).Visible Then
                    Call cmdPRINT_OR_SAVE_Click(cmdGen(intI), Nothing)
                    .Handled = True
                    Exit For
                  End If
              End Select
            Next intI
          End If
        Case Chr(Keys.Escape)
          ' Index 1 is menuGen.Back.
          If cmdGen(1).Visible Then
            Call cmdBack_Click(Nothing, Nothing)
            .Handled = True
          End If
        Case Else
          'do nothing
      End Select
    End With

  End Sub
  ''END PROCEDURE GenKeyPress

  Private Sub mmuSymbolPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolPreview.Click
    If IsClickable(cmdPreview) Then
      Call cmdPreview_Click(sender, e)
    End If
  End Sub

  ''' <summary>
  ''' Preview works on the current selection, and warns when it is empty. PrintCross previews
  ''' without a selection. Child forms not listed here raise UnexpectedCase.
  ''' </summary>
  Private Sub cmdPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPreview.Click

    Dim oSelection As clsSelection = CurSelection(True)

    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard
        Call frmPrintCard.ShowPreview(oSelection)

      Case modForms.genuForm.PrintList
        Call frmPrintList.ShowPreview(oSelection)

      Case modForms.genuForm.PrintCross
        Call frmPrintCross.ShowPreview()

      Case modForms.genuForm.PrintDoc
        Call frmPrintDoc.ShowPreview(oSelection)

      Case modForms.genuForm.SmartAudio
        Call frmSmartAudio.PlayPreview(oSelection)

      Case modForms.genuForm.SmartMobile
        Call frmSmartMobile.ShowPreview(oSelection)

      Case modForms.genuForm.TextFile
        Call frmTextFile.TextExport(oSelection, clsTextExport.menuExportDest.Preview, True, False)

      Case Else
        UnexpectedCase("")
    End Select

  End Sub

  ''' <summary>
  ''' The menu symbol handlers pass the button, not the menu item, as sender, so the identity checks
  ''' in cmdPRINT_OR_SAVE_Click treat menu and button clicks the same way.
  ''' </summary>
  Private Sub mmuSymbolPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolPrint.Click
    If IsClickable(cmdPrint) Then
      Call cmdPRINT_OR_SAVE_Click(cmdPrint, e)
    End If
  End Sub

  Private Sub mmuSymbolSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolSave.Click
    If IsClickable(cmdSave) Then
      Call cmdPRINT_OR_SAVE_Click(cmdSave, e)
    End If
  End Sub

  Private Sub mmuSymbolRichClipImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolRichClipImport.Click
    If IsClickable(cmdRichClipImport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdRichClipImport, e)
    End If
  End Sub

  Private Sub mmuSymbolClipImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolClipImport.Click
    If IsClickable(cmdClipImport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdClipImport, e)
    End If
  End Sub

  Private Sub mmuSymbolRichTextImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolRichTextImport.Click
    If IsClickable(cmdRichTextImport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdRichTextImport, e)
    End If
  End Sub

  Private Sub mmuSymbolTextImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolTextImport.Click
    If IsClickable(cmdTextImport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdTextImport, e)
    End If
  End Sub

  Private Sub mmuSymbolRichClipExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolRichClipExport.Click
    If IsClickable(cmdRichClipExport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdRichClipExport, e)
    End If
  End Sub

  Private Sub mmuSymbolClipExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolClipExport.Click
    If IsClickable(cmdClipExport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdClipExport, e)
    End If
  End Sub

  Private Sub mmuSymbolRichTextExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolRichTextExport.Click
    If IsClickable(cmdRichTextExport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdRichTextExport, e)
    End If
  End Sub

  Private Sub mmuSymbolTextExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuSymbolTextExport.Click
    If IsClickable(cmdTextExport) Then
      Call cmdPRINT_OR_SAVE_Click(cmdTextExport, e)
    End If
  End Sub

  ''' <summary>
  ''' Runs the main command of the active child form (print, start export, compile or import) with
  ''' the current selection. For text files the sender decides the destination and the format.
  ''' </summary>
  Friend Sub cmdPRINT_OR_SAVE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClipImport.Click, cmdSave.Click, cmdTextImport.Click, cmdTextExport.Click _
                                                                                               , cmdRichTextExport.Click, cmdRichClipExport.Click, cmdClipExport.Click, cmdRichClipImport.Click, cmdRichTextImport.Click, cmdPrint.Click

    Dim oSelection As clsSelection
    ' During a text file import an empty selection raises no warning. Every other command warns
    ' through CurSelection(True).
    If ActiveChildForm() = modForms.genuForm.TextFile And gNotify.TextFile_mblnImport Then
      oSelection = CurSelection(False)
    Else
      oSelection = CurSelection(True)
    End If
    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard
        Call frmPrintCard.Print(oSelection)

      Case modForms.genuForm.PrintList
        Call frmPrintList.Print(oSelection)

      Case modForms.genuForm.PrintCross
        Call frmPrintCross.Print()

      Case modForms.genuForm.PrintDoc
        Call frmPrintDoc.Print(oSelection)

      Case modForms.genuForm.SmartAudio
        Call frmSmartAudio.StartExport(oSelection)

      Case modForms.genuForm.SmartMobile
        Call frmSmartMobile.StartExport(oSelection)

      Case modForms.genuForm.ExportDB
        Call frmExportDB.StartExport(oSelection)

      Case modForms.genuForm.TextFile
        If gNotify.TextFile_mblnImport Then
          ' Import from RichClipImport is clipboard and rich; from ClipImport, clipboard and
          ' plain; from RichTextImport, file and rich; from TextImport, file and plain.
          Dim blnClipBoard As Boolean = (sender Is cmdRichClipImport) Or (sender Is cmdClipImport)
          Dim blnPlainText As Boolean = (sender Is cmdClipImport) Or (sender Is cmdTextImport)
          Call frmTextFile.TextImport(oSelection, blnClipBoard, blnPlainText)
        Else
          Dim blnPlainText As Boolean = (sender Is cmdClipExport) Or (sender Is cmdTextExport)
          ' Export from either clipboard button goes to the clipboard. Every other sender,
          ' including cmdSave or cmdPrint, goes to a file.
          If (sender Is cmdRichClipExport) Or (sender Is cmdClipExport) Then
            Call frmTextFile.TextExport(oSelection, clsTextExport.menuExportDest.Clipboard, blnPlainText, False)
          Else
            Call frmTextFile.TextExport(oSelection, clsTextExport.menuExportDest.File, blnPlainText, False)
          End If
        End If

      Case modForms.genuForm.CompileMedia
        Call frmCompileMedia.Start(oSelection)

      Case modForms.genuForm.ExportSwap
        Call frmExportSwap.StartExport(oSelection)

      Case Else
        UnexpectedCase("")
    End Select

  End Sub

  ''' <summary>
  ''' Counts the entries of whichever option is checked. The all option uses the entry count of
  ''' mAct.mVF directly, without building mSelectionAll, and a Nothing free or unit selection counts
  ''' as 0.
  ''' </summary>
  Friend Function SelectionCount() As Integer

    If BlnOfOpt(optSelectionAll) Then
      Return mAct.mVF.mintNVoc
    ElseIf BlnOfOpt(optSelectionFree) Then
      If mCall_SelectionFree Is Nothing Then
        Return 0
      Else
        Return mCall_SelectionFree.Count
      End If
    Else
      If mCall_SelectionUnit Is Nothing Then
        Return 0
      Else
        Return mCall_SelectionUnit.Count
      End If
    End If

  End Function

  ''' <summary>
  ''' Shared by the three selection options. It acts only on the option that became checked, and
  ''' only after initialization while the frame is visible, so that setting options during setup or
  ''' while hidden does not notify the child forms.
  ''' </summary>
  Private Sub optMISCELLANEOUS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelectionAll.CheckedChanged, optSelectionUnit.CheckedChanged, optSelectionFree.CheckedChanged

    If Not mblnInitializeDone Then Exit Sub
    If Not Me.Visible Then Exit Sub
    With CType(sender, RadioButton)
      If .Checked Then
        Call SelectionChanged()
      End If
    End With

  End Sub

  ''' <summary>
  ''' The sort dialog returns the new sort setting, which is stored in the options. CurSelection
  ''' applies it on its next call; only PrintList has to recalculate its pages now.
  ''' </summary>
  Private Sub cmdSort_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSort.Click

    mAct.mOpt.mstrSetSort = frmSort.CallShow(mAct, mAct.mOpt.mstrSetSort, mAct.mVF.mstrSetSort, mAct.mVF.mstrAllowSort, lblSortCapt, True)

    ' Every listed output form accepts the new sort without further action. Any other child form
    ' raises UnexpectedCase.
    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard
        'nothing to do
      Case modForms.genuForm.PrintList
        Call frmPrintList.ShowCalcPages()
      Case modForms.genuForm.PrintCross, modForms.genuForm.PrintDoc, modForms.genuForm.ExportDB, modForms.genuForm.SmartAudio, modForms.genuForm.SmartMobile, modForms.genuForm.TextFile, modForms.genuForm.CompileMedia, modForms.genuForm.ExportSwap
      Case Else
        UnexpectedCase("")
    End Select

  End Sub

  ''' <summary>
  ''' Updates the labels of the selection options with the three counts. A Nothing unit selection is
  ''' shown as 0.
  ''' </summary>
  Friend Sub RefreshStatus()

    If mCall_SelectionUnit Is Nothing Then
      clsStatus.ShowSelectionLabel(Nothing, optSelectionAll, optSelectionFree, optSelectionUnit, mAct.mVF.mintNVoc, mCall_SelectionFree.Count, 0)
    Else
      clsStatus.ShowSelectionLabel(Nothing, optSelectionAll, optSelectionFree, optSelectionUnit, mAct.mVF.mintNVoc, mCall_SelectionFree.Count, mCall_SelectionUnit.Count)
    End If

  End Sub


  ''' <summary>
  ''' Rebuilds the sort caption from the stored sort setting and mAct.mVF.
  ''' </summary>
  Private Sub RefreshSortCapt()

    lblSortCapt.Text = clsSortFields.Caption(True, mAct.mOpt.mstrSetSort, mAct.mVF)

  End Sub

  ''' <summary>
  ''' When the user closes the window, the active child form is told first, then all child forms are
  ''' closed and the frame is hidden. The close is cancelled so that the frame instance survives and
  ''' can be shown again.
  ''' </summary>
  Private Sub frmOutputFrame_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If UserIsClosing(Me, e) Then
      Dim eintForm As modForms.genuForm = ActiveChildForm()
      Select Case eintForm
        Case modForms.genuForm.PrintCard : Call frmPrintCard.FormClosing()
        Case modForms.genuForm.PrintList : Call frmPrintList.FormClosing()
        Case modForms.genuForm.PrintCross : Call frmPrintCross.FormClosing()
        Case modForms.genuForm.PrintDoc : Call frmPrintDoc.FormClosing()
        Case modForms.genuForm.SmartAudio : Call frmSmartAudio.FormClosing()
        Case modForms.genuForm.SmartMobile : Call frmSmartMobile.FormClosing()
        Case modForms.genuForm.ExportDB : Call frmExportDB.FormClosing()
        Case modForms.genuForm.TextFile : Call frmTextFile.FormClosing()
        Case modForms.genuForm.CompileMedia : Call frmCompileMedia.FormClosing()
        Case modForms.genuForm.ExportSwap : Call frmExportSwap.FormClosing()
        Case modForms.genuForm.None
        Case Else : UnexpectedCase("")
      End Select
      Call mmuClose_Click(Nothing, Nothing)
      e.Cancel = True
    End If
  End Sub
  ''' <summary>
  ''' The help button shows a hint instead of entering the standard help mode, which is why the
  ''' event is cancelled.
  ''' </summary>
  Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
    Call gHelp.ShowHint(False, gWinOpt)
    e.Cancel = True
  End Sub

  ''' <summary>
  ''' Key events are forwarded to the active child form. With no child form, or one not listed,
  ''' UnexpectedCase is raised.
  ''' </summary>
  Private Sub frmOutputFrame_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard : Call frmPrintCard.Form_KeyDown(sender, e)
      Case modForms.genuForm.PrintList : Call frmPrintList.Form_KeyDown(sender, e)
      Case modForms.genuForm.PrintCross : Call frmPrintCross.Form_KeyDown(sender, e)
      Case modForms.genuForm.PrintDoc : Call frmPrintDoc.Form_KeyDown(sender, e)
      Case modForms.genuForm.SmartAudio : Call frmSmartAudio.Form_KeyDown(sender, e)
      Case modForms.genuForm.SmartMobile : Call frmSmartMobile.Form_KeyDown(sender, e)
      Case modForms.genuForm.ExportDB : Call frmExportDB.Form_KeyDown(sender, e)
      Case modForms.genuForm.TextFile : Call frmTextFile.Form_KeyDown(sender, e)
      Case modForms.genuForm.CompileMedia : Call frmCompileMedia.Form_KeyDown(sender, e)
      Case modForms.genuForm.ExportSwap : Call frmExportSwap.Form_KeyDown(sender, e)
      Case Else : UnexpectedCase("")
    End Select
  End Sub

  Private Sub frmOutputFrame_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard : Call frmPrintCard.Form_KeyPress(sender, e)
      Case modForms.genuForm.PrintList : Call frmPrintList.Form_KeyPress(sender, e)
      Case modForms.genuForm.PrintCross : Call frmPrintCross.Form_KeyPress(sender, e)
      Case modForms.genuForm.PrintDoc : Call frmPrintDoc.Form_KeyPress(sender, e)
      Case modForms.genuForm.SmartAudio : Call frmSmartAudio.Form_KeyPress(sender, e)
      Case modForms.genuForm.SmartMobile : Call frmSmartMobile.Form_KeyPress(sender, e)
      Case modForms.genuForm.ExportDB : Call frmExportDB.Form_KeyPress(sender, e)
      Case modForms.genuForm.TextFile : Call frmTextFile.Form_KeyPress(sender, e)
      Case modForms.genuForm.CompileMedia : Call frmCompileMedia.Form_KeyPress(sender, e)
      Case modForms.genuForm.ExportSwap : Call frmExportSwap.Form_KeyPress(sender, e)
      Case Else : UnexpectedCase("")
    End Select
  End Sub

  Private Sub frmOutputFrame_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard : Call frmPrintCard.Form_KeyUp(sender, e)
      Case modForms.genuForm.PrintList : Call frmPrintList.Form_KeyUp(sender, e)
      Case modForms.genuForm.PrintCross : Call frmPrintCross.Form_KeyUp(sender, e)
      Case modForms.genuForm.PrintDoc : Call frmPrintDoc.Form_KeyUp(sender, e)
      Case modForms.genuForm.SmartAudio : Call frmSmartAudio.Form_KeyUp(sender, e)
      Case modForms.genuForm.SmartMobile : Call frmSmartMobile.Form_KeyUp(sender, e)
      Case modForms.genuForm.ExportDB : Call frmExportDB.Form_KeyUp(sender, e)
      Case modForms.genuForm.TextFile : Call frmTextFile.Form_KeyUp(sender, e)
      Case modForms.genuForm.CompileMedia : Call frmCompileMedia.Form_KeyUp(sender, e)
      Case modForms.genuForm.ExportSwap : Call frmExportSwap.Form_KeyUp(sender, e)
      Case Else : UnexpectedCase("")
    End Select
  End Sub

  ''' <summary>
  ''' CloseForms with None closes every visible output child form before the frame itself is hidden.
  ''' </summary>
  Friend Sub mmuClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mmuClose.Click

    Call CloseForms(modForms.genuForm.None)
    Call FormHide(Me, meintForm)

  End Sub

  ''' <summary>
  ''' Returns the selection for the checked option, sorted by the current sort setting. It never
  ''' returns Nothing: a missing selection becomes a new, empty one. With the flag set, a missing or
  ''' empty selection also shows a warning, but the selection is still returned.
  ''' </summary>
  Friend Function CurSelection(ByVal vblnShowErrorIfEmpty As Boolean) As clsSelection

    ' The all selection is built once from mAct.mVF and reused. Its caption uses the singular text
    ' for exactly 1 entry and the counted text otherwise, for example 3 entries give the plural
    ' caption with 3 inserted.
    If BlnOfOpt(optSelectionAll) Then
      If mSelectionAll Is Nothing Then
        mSelectionAll = New clsSelection
        mSelectionAll.GetFromVF(mAct.mVF, Nothing, 0)
        If mAct.mVF.mintNVoc = 1 Then
          mSelectionAll.mstrCaption = Ty("1 V+eintrag§09313§")
        Else
          mSelectionAll.mstrCaption = Tx(Ty("Alle ~1 V+einträge§09314§"), CultStr(mAct.mVF.mintNVoc, True))
        End If
      End If
      CurSelection = mSelectionAll
    ElseIf BlnOfOpt(optSelectionFree) Then
      CurSelection = mCall_SelectionFree
    Else
      CurSelection = mCall_SelectionUnit
    End If

    ' The warning does not stop the caller; the child form still receives the selection, possibly
    ' empty.
    If vblnShowErrorIfEmpty And (CurSelection Is Nothing OrElse CurSelection.IsEmpty) Then
      Call MsgBoxWithProgramTitle(Ty("Es sind keine V+einträge geladen oder ausgewählt!§02717§"), MsgBoxStyle.OkOnly)
    End If

    If CurSelection Is Nothing Then
      CurSelection = New clsSelection
    Else
      ' Sorting is done on the stored selection object itself on every call, so after
      ' cmdSort_Click it follows the new sort setting.
      Call CurSelection.Sort(mAct.mVF, mAct, gUser.mTrainResults, mAct.mOpt.mstrSetSort, False)
    End If

  End Function

  ''' <summary>
  ''' Opens the filter dialog, and on confirmation replaces the free selection with the filtered
  ''' entries and makes it the checked option.
  ''' </summary>
  Private Sub cmdChangeSelection_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdChangeSelection.Click

    Dim strNewCaption As String = ""
    ' Cancel leaves the previous free selection and option unchanged.
    If frmFilterModal(True).CallShow(mAct, uctFilter.menuClient.OutputFrame, False, clsChapDirs.menuPreSelect.LastOpenLastSelected, strNewCaption) = Windows.Forms.DialogResult.Cancel Then
      Exit Sub
    End If

    ' The old free selection is disposed before it is replaced.
    If mCall_SelectionFree IsNot Nothing Then
      Call mCall_SelectionFree.Dispose()
    End If

    mCall_SelectionFree = New clsSelection
    Call mCall_SelectionFree.GetFromFilter(mAct.mVF, mAct, False)
    mCall_SelectionFree.mstrCaption = strNewCaption
    ' SelectionChanged is also called directly, because the option may already have been checked,
    ' in which case setting it raises no CheckedChanged.
    Call SetOpt(optSelectionFree, True)
    Call SelectionChanged()

  End Sub

  ''' <summary>
  ''' Refreshes the counts and tells the active child form that the selection changed. Forms listed
  ''' without a call need no update; any other form raises UnexpectedCase.
  ''' </summary>
  Private Sub SelectionChanged()

    Call RefreshStatus()
    Select Case ActiveChildForm()
      Case modForms.genuForm.PrintCard
        Call frmPrintCard.RefreshArgs()
      Case modForms.genuForm.PrintList
        Call frmPrintList.ShowCalcPages()
      Case modForms.genuForm.PrintCross, modForms.genuForm.PrintDoc

      Case modForms.genuForm.ExportDB
      Case modForms.genuForm.SmartAudio
        Call frmSmartAudio.SelectionCountChanged()
      Case modForms.genuForm.SmartMobile
        Call frmSmartMobile.SelectionCountChanged()
      Case modForms.genuForm.TextFile, modForms.genuForm.CompileMedia, modForms.genuForm.ExportSwap

      Case Else
        UnexpectedCase("")
    End Select

  End Sub


  ''' <summary>
  ''' The frame title is the base text, with " - " and the child form's title appended while a child
  ''' form is hosted.
  ''' </summary>
  Friend Sub RefreshTitle()

    Dim strTitle As String
    Dim eintForm As modForms.genuForm

    strTitle = Ty("V+einträge drucken / exportieren§07121§")
    eintForm = ActiveChildForm()
    If eintForm <> modForms.genuForm.None Then
      strTitle = strTitle & " - " & modForms.FormInfo(eintForm).Title
    End If

    Call SetFrmTitle(Me, modForms.genuForm.OutputFrame, strTitle)

  End Sub

  ''' <summary>
  ''' Hover and tooltip handling for the task list is left to mTasks.
  ''' </summary>
  Private Sub picTask_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picTask.MouseLeave
    Call mTasks.MouseLeave(ToolTip1)
  End Sub

  Private Sub picTask_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTask.MouseMove
    Call mTasks.MouseMove(e.X, e.Y, ToolTip1)
  End Sub

  ''' <summary>
  ''' The task under the pointer, or Nothing, is handed to TaskClicked.
  ''' </summary>
  Private Sub picTask_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picTask.MouseDown
    Call TaskClicked(mTasks.TaskOutputOfMousePos(e.X, e.Y))
  End Sub

  ''' <summary>
  ''' The task list is drawn entirely by mTasks on each paint of picTask.
  ''' </summary>
  Private Sub picTask_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picTask.Paint
    Call mTasks.Paint(e.Graphics)
  End Sub

  Private Sub mnsMain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles mnsMain.Paint
    Call gfrmFrame.PaintMnsMain(e.Graphics, mnsMain)
  End Sub

  ''' <summary>
  ''' Scrolling redraws the task list once initialization has finished.
  ''' </summary>
  Private Sub vsbTask_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsbTask.ValueChanged
    If Not mblnInitializeDone Then Exit Sub
    Call picTask.Invalidate()
  End Sub

End Class
