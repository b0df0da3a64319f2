' Holds one pending action as a kind code plus the parameters that kind needs. Each Set method
' stores the kind with its own parameters, and the read-only properties hand them back, so a
' caller reads Type first and then only the properties that kind uses. Fields of other kinds are
' not reset and keep earlier values.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Friend Class clsFrameAction
	
	''' <summary>
	''' None is -1, so the remaining members count up from 0: CloseVF is 0 through CorrectEntry at
	''' 4.
	''' </summary>
	Friend Enum menuType
		None = - 1
		CloseVF
		LoadVF
		PerformTask
		PerformTaskNewCont
		CorrectEntry
		
	End Enum 
	
	Private meintType As clsFrameAction.menuType
	Private meintTask As clsTaskFrame.menuType
	Private meintTaskNewCont As clsTaskNewCont.menuType
	Private mstrContUnitPathFile As String
	Private mblnContUnitIsTutUnit As Boolean
	Private mintLoadLastInd As Integer
	Private mstrLoadVFFile As String
	
	''' <summary>
	''' Only the kind is reset; task, file, index and the container-unit fields keep whatever they
	''' held.
	''' </summary>
	Friend Sub Clear()
		
		meintType = menuType.None
	End Sub
	
	Friend Sub SetCloseVF()
		
		meintType = menuType.CloseVF
	End Sub
	
	Friend Sub SetLoadVF(ByVal vstrLoadVFFile As String)
		
		meintType = menuType.LoadVF
		mstrLoadVFFile = vstrLoadVFFile
		
		' An index of -1 marks a load by file name, while SetLoadLastVF does the reverse by
		' blanking the file name.
		mintLoadLastInd = - 1
	End Sub
	
	Friend Sub SetLoadLastVF(ByVal vintLoadLastInd As Integer)
		
		meintType = menuType.LoadVF
		mstrLoadVFFile = ""
		mintLoadLastInd = vintLoadLastInd
	End Sub
	
	Friend Sub SetPerformTask(ByVal veintTask As clsTaskFrame.menuType)
		meintType = menuType.PerformTask
		meintTask = veintTask
	End Sub
	
	Friend Sub SetPerformTaskNewCont(ByVal veintTaskNewCont As clsTaskNewCont.menuType)
		
		meintType = menuType.PerformTaskNewCont
		meintTaskNewCont = veintTaskNewCont
	End Sub
	
	Friend Sub SetCorrectEntry()
		
		meintType = menuType.CorrectEntry
	End Sub
	
	''' <summary>
	''' The kind is left unchanged, so this can pair with any Set call and survives Clear.
	''' </summary>
	Friend Sub SetContUnit(ByVal vstrContUnitPathFile As String, ByVal vblnContUnitIsTutUnit As Boolean)
		
		mstrContUnitPathFile = vstrContUnitPathFile
		mblnContUnitIsTutUnit = vblnContUnitIsTutUnit
	End Sub
	
	Friend ReadOnly Property Type() As menuType
		Get
			Type = meintType
		End Get
	End Property
	
	Friend ReadOnly Property Task() As clsTaskFrame.menuType
		Get
			
			Task = meintTask
		End Get
	End Property
	
	Friend ReadOnly Property TaskNewCont() As clsTaskNewCont.menuType
		Get
			
			TaskNewCont = meintTaskNewCont
		End Get
	End Property
	
	Friend ReadOnly Property LoadLastInd() As Integer
		Get
			
			LoadLastInd = mintLoadLastInd
		End Get
	End Property
	
	Friend ReadOnly Property LoadVFFile() As String
		Get
			
			LoadVFFile = mstrLoadVFFile
		End Get
	End Property
	
	Friend ReadOnly Property ContUnitPathFile() As String
		Get
			
			ContUnitPathFile = mstrContUnitPathFile
		End Get
	End Property

    Friend ReadOnly Property ContUnitIsTutUnit() As Boolean
        Get

            ContUnitIsTutUnit = mblnContUnitIsTutUnit
        End Get
    End Property
End Class
