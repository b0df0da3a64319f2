Friend Class clsTaskGroup
  '--- Description: Task Grouping in Menues and Task Dialogues
  '------------------------------------------------------------------------------------------------------------------ 
  'Class
  '  clsZoPnOCMS = Object Of class clsTasks. UserControl zoPnOCMS did not generate enough Tasks
  '  clsTasks    = Collection of Tasks (available Menus/Buttons in different Window Types are system defined Objects)
  'SubClasses and UserControls (Hierarchy Level, inner to outer)
  '   clsTaskGroup    = Task Grouping: Collection of Tasks which appear logically together in Menu and/or TaskDlg
  '         clsTask   = Task in a Task Group: a Task which will have a parallel in a Menu (subMenu) or in Task Dialogues
  '            clsTaskFrame = SubClass of clsTask to be Visible in frmExplorer (and related menues) and frmTaskDlgExplorer
  '            clsTaskOutput = SubClass of clsTask to be Visible in frmOutput (and related menues) and frmTaskDlgOutput
  '         other classes
  'zoPnOCMS tree
  '   Visible Group
  '       Visible Task1
  '       Visible Task2
  'Control structure
  'Form Explorer
  'Form Dlg
  '------------------------------------------------------------------------------------------------------------------ 
  'Types, Attributes and their Values of clsTasks
  'clsTasks: Collection of clsTaskGroup
  'clsTaskGroup:
  '  meintTypeFrame As clsTaskGroup.menuTypeFrame   'GroupType: 1=Learn, 2=Train, 3=Play, 4=TakeAway
  '  meintTypeOutput As clsTaskGroup.menuTypeOutput 'GroupType: 1=Print, 2=Export, 3=Import
  '  meintTypeNewCont As clsTaskGroup.menuTypeNewCont'GroupType: 1=NewCont
  '  mTask(0 To mintNTask) As clsTask        'Tasks in the Control
  '    clsTaskFrame:
  '      meintType As clsTaskFrame.menuType   'TaskType: 1=View, 2=Super, ...
  '      meintTrainType As genuTT          'TrainType: None, 1=Traz, 2=View, 3=SuperView, 4=Type, 5=Dictation,...
  '      meintLearnMode As  clsTaskFrame.menuLearnMode 'LearnMode: 0=None, 1 = LearnOrExam, 2=Traz
  '    clsTaskOutput:
  '      meintType As clsTaskOutput.menuType  'Task Type: 1=PrintCard, 2=PrintList,...
  Friend mParentTasks As clsTasks              'calling clsTasks
  Friend meintTypeFrame As menuTypeFrame       '1=Learn, 2=Train, 3=Play to one of these windows
  Friend meintTypeOutput As menuTypeOutput     '1=Print, 2=Export, 3=Import
  Friend meintTypeNewCont As menuTypeNewCont   '1=NewCont
  Friend mstrText As String                    'Group Text
  'Tasks in the Train Type
  Friend mTask() As clsTask                    'Task Array
  Friend mintNTask As Integer                  'Number of tasks
  Friend mintYMin As Integer                   'Y Coordinate in Control for topmost Table
  Friend mintYMax As Integer                   'Y Coordinate in Control for bottommost Table
  Friend Enum menuTypeFrame
    None = -1
    Learn = 1
    Train = 2
    Play = 3
    TakeAway = 4
  End Enum
  ''' <summary>
  ''' Equals the highest menuTypeFrame value. None is -1 and lies outside 1 To mintN_TYPE_FRAME.
  ''' </summary>
  Friend Const mintN_TYPE_FRAME = 4
  Friend Enum menuTypeOutput
    None = -1
    Print = 1
    [Export] = 2
    [Import] = 3
  End Enum
  Friend Const mintN_TYPE_OUTPUT = 3
  Friend Enum menuTypeNewCont
    None = -1
    NewCont = 1
  End Enum
  Friend Const mintN_TYPE_NEW_CONT = 1
  ''' <summary>
  ''' Largest of mintN_TYPE_FRAME (4), mintN_TYPE_OUTPUT (3) and mintN_TYPE_NEW_CONT (1).
  ''' </summary>
  Friend Const mintN_TYPE_MAX = 4
  ''' <summary>
  ''' Each constructor fills one group kind and sets the other two type fields to None. A new group
  ''' therefore has exactly one real type.
  ''' </summary>
  Friend Sub New(ByVal vParentTasks As clsTasks, ByVal veintTypeFrame As menuTypeFrame, ByVal vstrText As String)
    mParentTasks = vParentTasks
    meintTypeFrame = veintTypeFrame
    meintTypeOutput = menuTypeOutput.None
    meintTypeNewCont = menuTypeNewCont.None
    mstrText = vstrText
  End Sub
  Friend Sub New(ByVal vParentTasks As clsTasks, ByVal veintTypeOutput As menuTypeOutput, ByVal vstrText As String)
    mParentTasks = vParentTasks
    meintTypeFrame = menuTypeFrame.None
    meintTypeOutput = veintTypeOutput
    meintTypeNewCont = menuTypeNewCont.None
    mstrText = vstrText
  End Sub
  Friend Sub New(ByVal vParentTasks As clsTasks, ByVal veintTypeNewCont As menuTypeNewCont, ByVal vstrText As String)
    mParentTasks = vParentTasks
    meintTypeFrame = menuTypeFrame.None
    meintTypeOutput = menuTypeOutput.None
    meintTypeNewCont = veintTypeNewCont
    mstrText = vstrText
  End Sub
  Friend Sub AddTaskFrameTrain(ByVal veintType As clsTaskFrame.menuType, ByVal veintTrainType As genuTT, ByVal vmmuTask As ToolStripMenuItem, ByVal vstrText As String, Optional ByVal veintLearnMode As clsTaskFrame.menuLearnMode = clsTaskFrame.menuLearnMode.LearnOrExam)
    '--- Purpose: Add a (sub)Task, here a clsTaskFrame
    'Ex clsTask.AddTask:
    'clsTaskGroup.AddTaskFrameTrain: Dont call for Type1 = SmartMobile
    '------------------------------------------------------------------------------------------------------------------ 
    Dim lNewTask As clsTaskFrame
    'Add new (sub)Task, here a frmExplorer Task
    lNewTask = New clsTaskFrame(Me, veintType, veintTrainType, veintLearnMode, vmmuTask, vstrText)
    AddTask(lNewTask)
    ' Registers the task in the parent collection under its frame type. Traz-mode tasks later find
    ' the Traz entry through this collection.
    mParentTasks(veintType) = lNewTask
    ' Only LearnOrExam tasks are mapped by train type. A Traz-mode task with the same genuTT never
    ' takes over that mapping here.
    If veintLearnMode = clsTaskFrame.menuLearnMode.LearnOrExam Then
      mParentTasks.TaskOfTrainType(veintTrainType) = lNewTask
    End If
    '========================
  End Sub
  Friend Sub AddTaskFrameOutput(ByVal veintType As clsTaskFrame.menuType, ByVal vstrText As String)
    '--- Purpose: Add a (sub)Task, here a clsTaskFrame
    'Ex clsTask.AddTask:
    'clsTaskGroup.AddTaskFrameOutput: SmartMobile. Input from Dlg
    '------------------------------------------------------------------------------------------------------------------ 
    Dim lNewTask As clsTaskFrame
    ' Built with no train type, learn mode None and no menu item. Show then decides by meintType
    ' alone, so only the types listed in that branch are accepted.
    lNewTask = New clsTaskFrame(Me, veintType, modMain.genuTT.None, clsTaskFrame.menuLearnMode.None, Nothing, vstrText)
    ' Same steps as AddTask: the count goes up first, then the array is widened, so the new task
    ' lands at index mintNTask.
    mintNTask = mintNTask + 1
    ReDim Preserve mTask(0 To mintNTask)
    mTask(mintNTask) = lNewTask
    mParentTasks(veintType) = lNewTask
    '========================
  End Sub
  Friend Sub AddTaskOutput(ByVal veintType As clsTaskOutput.menuType, ByVal vmmuTask As ToolStripMenuItem, ByVal vstrText As String)
    '--- Purpose: Add a (sub)Task, here a clsTaskOutput
    'Ex clsTask.AddTask:
    '------------------------------------------------------------------------------------------------------------------ 
    Dim lTaskOutput As clsTaskOutput
    lTaskOutput = New clsTaskOutput(Me, veintType, vmmuTask, vstrText)
    AddTask(lTaskOutput)
    mParentTasks(veintType) = lTaskOutput
    '========================
  End Sub
  Friend Sub AddTaskNewCont(ByVal veintType As clsTaskNewCont.menuType, ByVal vmmuTask As ToolStripMenuItem, ByVal vstrText As String)
    Dim lTaskNewCont As clsTaskNewCont
    lTaskNewCont = New clsTaskNewCont(Me, veintType, vmmuTask, vstrText)
    AddTask(lTaskNewCont)
    mParentTasks(veintType) = lTaskNewCont
    '========================
  End Sub
  ''' <summary>
  ''' Tasks are kept from index 1, and slot 0 stays Nothing, so loops run 1 To mintNTask. Each call
  ''' widens the array by one, so its upper bound stays equal to mintNTask.
  ''' </summary>
  Private Sub AddTask(ByVal vNewTask As clsTask)
    mintNTask = mintNTask + 1 'Neuen Zähler anfügen
    ReDim Preserve mTask(0 To mintNTask) 'Feld um 1 vergrößern
    mTask(mintNTask) = vNewTask 'Neue Komponente an Zähler anfügen
    '========================
  End Sub
  ''' <summary>
  ''' Calls Show on every task, so the result follows the current gShow settings and expansion
  ''' state. With no tasks, mTask is still Nothing, but the loop 1 To 0 does not run and the result
  ''' is 0.
  ''' </summary>
  Friend Function VisibleTasks() As Integer
    '---Purpose: Number of Tasks which are visible
    Dim Z As Integer
    Dim Za As Integer = 0
    For Z = 1 To mintNTask
      If mTask(Z).Show Then Za = Za + 1
    Next Z
    Return Za
    '========================
  End Function
End Class
Friend MustInherit Class clsTask
  Friend mParentGroup As clsTaskGroup
  ''' <summary>
  ''' Matches clsTaskFrame.mintN_TYPE, the largest of the three task type counts (20, 12, 5).
  ''' </summary>
  Friend Const mintN_TYPE_MAX = 20       'Max Type Number

  '--- Menu and some general info
  Friend mmmuTask As ToolStripMenuItem    'Menu, where task is visible
  Friend mstrText As String    'Menu Text (for output in menues and TaskDialogue
  Friend mblnEnabled As Boolean
  Friend mblnExpanded As Boolean
  Friend mintLevel As Integer
  '--- Tables (in frmExplorer) and Levels (in ExplorerDlg)
  Friend mintYMin As Integer                    'Y Coordinate in Control for topmost clsTask
  Friend mintYMax As Integer                    'Y Coordinate in Control for bottommost clsTask
  '========================
  Friend Sub New(vParentGroup As clsTaskGroup, ByVal vmmuTask As ToolStripMenuItem, vstrText As String, Optional vintLevel As Integer = 1)
    mParentGroup = vParentGroup
    mmmuTask = vmmuTask
    mstrText = vstrText
    ' Tasks start collapsed, and Traz-mode tasks stay hidden until the Traz task's mblnExpanded is
    ' set.
    mblnExpanded = False
    mintLevel = vintLevel
  End Sub
  Friend MustOverride ReadOnly Property Show As Boolean
    'Values
    'True:        in the specific window
    'False:       False means: that sub Window is hidden
    '========================
End Class
Friend Class clsTaskFrame
  Inherits clsTask
  'Task in TaskGroup: a Task which will have a parallel in a Menu (subMenu) or in Task Dialogues
  Friend meintType As menuType 'Type: 1 = View, 2=Super,...,11=Cross
  Friend meintTrainType As genuTT  'TrainType: 0=None, 1=Traz, 2=View, 3=SuperView,...
  Friend meintLearnMode As menuLearnMode  '0=None, 1=LearnOrExam, 2=Traz
  Friend Enum menuLearnMode
    None = 0
    LearnOrExam = 1
    Traz = 2
  End Enum
  Friend Enum menuType
    None = -1     'For frmExplorer.mBase
    View = 1      'Frames
    Super = 2
    Type = 3
    Train = 4     'Type3+4
    Connect = 5
    Dictation = 6
    MChoice = 7
    Speak = 8
    Memo = 9
    '--- end of TrainTypes, start of TakeAway only
    Search = 10
    Cross = 11
    '--- Traz
    Traz = 16
    Traz_Train = 17
    Traz_Connect = 18
    Traz_Dictation = 19
    Traz_MChoice = 20
    '--- SmartAudio
    SmartAudio = 12
    PrintCard = 13
    PrintList = 14
    SmartMobile = 15
    '========================
  End Enum
  ''' <summary>
  ''' Values 1 to 20 are each used once, although SmartAudio to SmartMobile (12 to 15) are declared
  ''' after the Traz block (16 to 20). So 20 is both the highest value and the count.
  ''' </summary>
  Friend Const mintN_TYPE As Integer = 20
  Friend Sub New(ByVal vParentGroup As clsTaskGroup, ByVal veintType As menuType, ByVal veintTrainType As genuTT,
                 ByVal veintLearnMode As menuLearnMode, ByVal vmmuTask As ToolStripMenuItem, ByVal vstrText As String)
    MyBase.New(vParentGroup, vmmuTask, vstrText, LevelOfType(veintType))
    meintType = veintType
    meintTrainType = veintTrainType
    meintLearnMode = veintLearnMode
  End Sub
  ''' <summary>
  ''' Only the four Traz subtypes sit one level down (level 2). Traz itself and every other type are
  ''' level 1.
  ''' </summary>
  Private Shared Function LevelOfType(veintType As menuType) As Integer
    '--- Purpose.
    'Count hierarchy Level of Template number
    '------------------------------------------------------------------------------------------------------------------ 
    Select Case veintType
      Case _
        menuType.Traz_Train, _
        menuType.Traz_Connect, _
        menuType.Traz_Dictation, _
        menuType.Traz_MChoice
        Return 2
      Case Else
        Return 1
    End Select
    '========================
  End Function
  ''' <summary>
  ''' Visibility comes only from the global gShow settings and, for Traz-mode tasks, from the
  ''' expanded state of the Traz task. The menu item and mblnEnabled are not read here.
  ''' </summary>
  Friend Overrides ReadOnly Property Show As Boolean
    Get
      ' Tasks without a train type are judged by meintType alone, and only PrintCard, PrintList,
      ' SmartAudio, SmartMobile and Traz are handled. Any other type reports through
      ' UnexpectedCase, after which the getter returns False. In the Traz-mode branch the three
      ' terms are joined with And, which does not short-circuit, so mParentTasks(menuType.Traz) is
      ' read even when Unit_Traz is off. That branch expects a Traz task in the parent collection.
      If meintTrainType = modMain.genuTT.None Then
        '--- Specific Window Test
        'Menu is always visible, System level..
        Select Case meintType
          Case menuType.PrintCard 'Wish dependent
            Return gShow.PrintCard
          Case menuType.PrintList   'Wish dependent
            Return gShow.PrintList
          Case menuType.SmartAudio   'Wish dependent
            Return gShow.SmartAudio
          Case menuType.SmartMobile   'Wish dependent
            Return gShow.SmartMobile
          Case menuType.Traz
            'frmExplorer: draw button Traz, Show->Traz
            'frmTaskDlgExplorer
            Return gShow.Unit_Traz
          Case Else
            UnexpectedCase("")
        End Select
      Else
        '--- TrainType Test
        'Menu is in an subTask Window
        If meintLearnMode = menuLearnMode.Traz Then
          'frmTrainTazExplorerMenu, frmFrameExplorerTaskDlg:
          'Show, if Tazq Window is visible and Options wish the type
          'frmTaskDlgExplorer Traz_dlgVoc
          Return gShow.Unit_Traz And gShow.TrainType(Me.meintTrainType) And _
                 mParentGroup.mParentTasks(clsTaskFrame.menuType.Traz).mblnExpanded
        Else
          'frmTrainExplorerMenu, frmFrameExplorerTaskDlg:
          'Show as a SubWindow, if a Learn or Exam Window is visible
          'frmTaskDlgExplorer: in MainWindow, but not for Traz
          Return gShow.TrainType(Me.meintTrainType)
        End If
      End If
    End Get
    'Values
    'if False:  that (sub)menu is hidden (not visible) although its parent
  End Property
  ''' <summary>
  ''' List controls display items through ToString, so a task shown in one displays its menu text.
  ''' </summary>
  Public Overrides Function ToString() As String
    Return mstrText
  End Function
End Class
Friend Class clsTaskOutput
  Inherits clsTask
  Friend meintType As menuType  'Output Type: 1=PrintCard, 2=PrintList,...
  Friend Enum menuType
    None = -1
    PrintCard = 1
    PrintList = 2
    PrintCross = 3
    PrintSearch = 4
    PrintDoc_Results = 5
    SmartAudio = 6
    ExportDB = 7
    ExportTextFile = 8
    ImportTextFile = 9
    CompileMedia = 10
    ExportSwap = 11
    SmartMobile = 12
    '========================
  End Enum
  Friend Const mintN_TYPE = 12
  Friend Sub New(ByVal vParentGroup As clsTaskGroup, ByVal veintType As menuType, ByVal vmmuTask As ToolStripMenuItem, ByVal vstrText As String)
    MyBase.New(vParentGroup, vmmuTask, vstrText, 1)
    meintType = veintType
  End Sub
  ''' <summary>
  ''' Each type maps to one gShow flag, except ExportSwap, which also depends on the current output
  ''' frame. An unlisted type reports through UnexpectedCase and yields False.
  ''' </summary>
  Friend Overrides ReadOnly Property Show As Boolean
    Get
      'frmExplorer: draw Button
      Select Case meintType
        Case menuType.PrintCard 'Wish
          Return gShow.PrintCard
        Case menuType.PrintList   'Wish
          Return gShow.PrintList
        Case menuType.PrintCross   'Wish
          Return gShow.PrintCross
        Case menuType.PrintSearch   'Wish
          Return gShow.PrintSearch
        Case menuType.PrintDoc_Results   'Wish
          Return gShow.PrintDoc_Results
        Case menuType.SmartAudio   'Wish
          Return gShow.SmartAudio
        Case menuType.SmartMobile   'Wish
          Return gShow.SmartMobile
        Case menuType.ExportDB   'Wish
          Return gShow.ExportVF
        Case menuType.ExportTextFile
          Return gShow.ExportTextFile
        Case menuType.ImportTextFile
          Return gShow.ImportTextFile
        Case menuType.CompileMedia
          Return gShow.CompileMedia
        Case menuType.ExportSwap
          'gfrmOutputFrame.mAct (dlgVoc, dlgFres, dlgLern, frmPuzz1)
          If gfrmOutputFrame Is Nothing Then Return False
          Return gShow.ExportSwap(gfrmOutputFrame.mAct)
        Case Else
          UnexpectedCase("")
      End Select
    End Get
  End Property
End Class
Friend Class clsTaskNewCont
  Inherits clsTask
  Friend meintType As menuType  'NewCont Type: 1=Download, 2=PremiumDownload, 3=Dict, 4=TextFile, 5=Edit
  Friend Enum menuType
    None = -1
    Download = 1
    PremiumDownload = 2
    Dict = 3
    TextFile = 4
    Edit = 5
  End Enum
  Friend Const mintN_TYPE As Integer = 5
  Friend Sub New(ByVal vParentGroup As clsTaskGroup, ByVal veintType As menuType, ByVal vmmuTask As ToolStripMenuItem, ByVal vstrText As String)
    MyBase.New(vParentGroup, vmmuTask, vstrText, 1)
    meintType = veintType
  End Sub
  ''' <summary>
  ''' TextFile uses the same flag, gShow.ImportTextFile, as clsTaskOutput.ImportTextFile, so both
  ''' appear or disappear together. An unlisted type reports through UnexpectedCase and yields
  ''' False.
  ''' </summary>
  Friend Overrides ReadOnly Property Show As Boolean
    Get
      'Window/Level Test
      'frmExplorer: draw Button
      Select Case meintType
        Case menuType.Download 'Wish dependent
          Return gShow.ImportWebTask
        Case menuType.PremiumDownload
          Return gShow.PremiumDownloadLink
        Case menuType.Dict   'Wish dependent
          Return gShow.Dict
        Case menuType.TextFile
          'Locked Downloads: Only in Wishes where Installer includes Download
          Return gShow.ImportTextFile
        Case menuType.Edit  'Status dependent
          'Locked Databases: Only in Wishes where Installer includes clsInstIHoDB
          Return gShow.DBEdit
        Case Else
          UnexpectedCase("")
      End Select
    End Get
  End Property
End Class
