''' <summary>
''' Keeps five running integer totals for a user (clsUserStatSum) and a per-session history record
''' (clsUserHistory) that copies those totals and adds a date, a session number and three further
''' counters. Both classes can read from a legacy numbered file with Input, or from a text stream
''' with one value per line, and both write the one-per-line form. Save and Load must use the same
''' field order so that a saved record reads back field for field. A history record is usually built
''' from a clsUserStatSum snapshot.
''' </summary>
Friend Class clsUserStatSum
	Friend mintUnit As Integer
	Friend mintTime As Integer
	Friend mintUnitVoc As Integer
	Friend mintValue As Integer
	Friend mintPoints As Integer
	
	Friend Sub New()
		Clear()
	End Sub
	
	''' <summary>
	''' Reads from a file number opened with the legacy VB file functions, so that file must already
	''' be open and positioned at this record.
	''' </summary>
	Friend Sub New(ByVal vintNFile As Integer)
		LoadVT2(vintNFile)
	End Sub
	
	Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
		Load(veintVersion, srd)
	End Sub
	
	Friend Sub New(ByVal vintUnit As Integer, ByVal vintTime As Integer, ByVal vintUnitVoc As Integer, ByVal vintValue As Integer, ByVal vintPoints As Integer)
		mintUnit = vintUnit
		mintTime = vintTime
		mintUnitVoc = vintUnitVoc
		mintValue = vintValue
		mintPoints = vintPoints
	End Sub
	
	Private Sub Clear()
		mintUnit = 0
		mintTime = 0
		mintUnitVoc = 0
		mintValue = 0
		mintPoints = 0
	End Sub
	
    ''' <summary>
    ''' The order of these reads is the record layout, so changing it shifts every later value into
    ''' the wrong field.
    ''' </summary>
    Private Sub LoadVT2(ByVal vintNFile As Integer)
        ' load statistics from VT2 file
        Input(vintNFile, mintUnit)
        Input(vintNFile, mintTime)
        Input(vintNFile, mintUnitVoc)
        Input(vintNFile, mintValue)
        Input(vintNFile, mintPoints)
    End Sub
	
	''' <summary>
	''' Writes exactly five lines, in the same order that Load reads them back.
	''' </summary>
	Friend Sub Save(ByVal swr As System.IO.StreamWriter)
		swr.WriteLine(modCommonVar.DataStr(mintUnit))
		swr.WriteLine(modCommonVar.DataStr(mintTime))
		swr.WriteLine(modCommonVar.DataStr(mintUnitVoc))
		swr.WriteLine(modCommonVar.DataStr(mintValue))
		swr.WriteLine(modCommonVar.DataStr(mintPoints))
	End Sub
	
	''' <summary>
	''' V1 and V2 streams are reported through UnexpectedCase and nothing is read, so the fields
	''' keep their current values, which are zero when called from the constructor. Each ReadLine
	''' consumes one line, leaving the reader just past this record for the next object.
	''' </summary>
	Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
		Select Case veintVersion
			Case genuVersion.V1, genuVersion.V2
				UnexpectedCase("")
			Case Else
				mintUnit = DataInt(srd.ReadLine(), 0)
				mintTime = DataInt(srd.ReadLine(), 0)
				mintUnitVoc = DataInt(srd.ReadLine(), 0)
				mintValue = DataInt(srd.ReadLine(), 0)
				mintPoints = DataInt(srd.ReadLine(), 0)
		End Select
	End Sub
	
	''' <summary>
	''' Adds each delta to its total, and vintAddSmiley goes into mintValue. For example, totals of
	''' 10 units and 300 time plus AddToStat(2, 45, 0, 0, 0) give 12 and 345.
	''' </summary>
	Friend Sub AddToStat(ByVal vintAddUnit As Integer, ByVal vintAddTime As Integer, ByVal vintAddUnitVoc As Integer, ByVal vintAddSmiley As Integer, ByVal vintAddPoints As Integer)
		mintUnit = mintUnit + vintAddUnit
		mintTime = mintTime + vintAddTime
		mintUnitVoc = mintUnitVoc + vintAddUnitVoc
		mintValue = mintValue + vintAddSmiley
		mintPoints = mintPoints + vintAddPoints
	End Sub
End Class
Friend Class clsUserHistory
	Friend mintDate As Integer 'session
	Friend mintSession As Integer
	
	Friend mintUnit As Integer
	Friend mintTime As Integer
	Friend mintUnitVoc As Integer
	Friend mintValue As Integer
	Friend mintPoints As Integer
	
	Friend mintVocLearn As Integer
	Friend mintEditVoc As Integer
	Friend mintEditPoints As Integer
	
	
	Friend Sub New(ByVal vintNFile As Integer)
		LoadVT2(vintNFile)
	End Sub
	
	Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
		Load(veintVersion, srd)
	End Sub
	
	''' <summary>
	''' Copies the five totals as they are now, so later AddToStat calls on vStatSum do not change
	''' this record.
	''' </summary>
	Friend Sub New(ByVal vintDate As Integer, ByVal vintSession As Integer, ByVal vStatSum As clsUserStatSum, ByVal vintVocLearn As Integer, ByVal vintEditVoc As Integer, ByVal vintEditPoints As Integer)
		mintDate = vintDate
		mintSession = vintSession
		
		mintUnit = vStatSum.mintUnit
		mintTime = vStatSum.mintTime
		mintUnitVoc = vStatSum.mintUnitVoc
		mintValue = vStatSum.mintValue
		mintPoints = vStatSum.mintPoints
		
        mintVocLearn = vintVocLearn
        mintEditVoc = vintEditVoc
        mintEditPoints = vintEditPoints
    End Sub

    Friend Sub New(ByVal vintDate As Integer, ByVal vintSession As Integer, ByVal vintUnit As Integer, ByVal vintTime As Integer, ByVal vintUnitVoc As Integer, ByVal vintValue As Integer, ByVal vintPoints As Integer, ByVal vintVocLearn As Integer, ByVal vintEditVoc As Integer, ByVal vintEditPoints As Integer)
        mintDate = vintDate
        mintSession = vintSession

        mintUnit = vintUnit
        mintTime = vintTime
        mintUnitVoc = vintUnitVoc
        mintValue = vintValue
        mintPoints = vintPoints

        mintVocLearn = vintVocLearn
        mintEditVoc = vintEditVoc
        mintEditPoints = vintEditPoints
    End Sub

    ''' <summary>
    ''' Resets all ten fields, including the date and session.
    ''' </summary>
    Friend Sub Clear()
        mintDate = 0
        mintSession = 0

        mintUnit = 0
        mintTime = 0
        mintUnitVoc = 0
        mintVocLearn = 0
        mintValue = 0
        mintPoints = 0
        mintEditVoc = 0
        mintEditPoints = 0
    End Sub

    ''' <summary>
    ''' mintVocLearn is read straight after mintUnitVoc, not in declaration order, and Save and Load
    ''' follow the same order.
    ''' </summary>
    Private Sub LoadVT2(ByVal vintNFile As Integer)
        ' load statistics from VT2 file
        Input(vintNFile, mintDate)
        Input(vintNFile, mintSession)
        Input(vintNFile, mintUnit)
        Input(vintNFile, mintTime)
        Input(vintNFile, mintUnitVoc)
        Input(vintNFile, mintVocLearn)
        Input(vintNFile, mintValue)
        Input(vintNFile, mintPoints)
        Input(vintNFile, mintEditVoc)
        Input(vintNFile, mintEditPoints)
    End Sub

    ''' <summary>
    ''' Writes ten lines, in the same order that Load and LoadVT2 read them.
    ''' </summary>
    Friend Sub Save(ByVal swr As System.IO.StreamWriter)
        swr.WriteLine(modCommonVar.DataStr(mintDate))
        swr.WriteLine(modCommonVar.DataStr(mintSession))
        swr.WriteLine(modCommonVar.DataStr(mintUnit))
        swr.WriteLine(modCommonVar.DataStr(mintTime))
        swr.WriteLine(modCommonVar.DataStr(mintUnitVoc))
        swr.WriteLine(modCommonVar.DataStr(mintVocLearn))
        swr.WriteLine(modCommonVar.DataStr(mintValue))
        swr.WriteLine(modCommonVar.DataStr(mintPoints))
        swr.WriteLine(modCommonVar.DataStr(mintEditVoc))
        swr.WriteLine(modCommonVar.DataStr(mintEditPoints))
    End Sub

    ''' <summary>
    ''' Only called from the constructor, so for V1 and V2 the record stays at all zeros.
    ''' </summary>
    Private Sub Load(ByVal veintVersion As genuVersion, ByVal srd As System.IO.StreamReader)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                UnexpectedCase("")
            Case Else
                mintDate = DataInt(srd.ReadLine(), 0)
                mintSession = DataInt(srd.ReadLine(), 0)
                mintUnit = DataInt(srd.ReadLine(), 0)
                mintTime = DataInt(srd.ReadLine(), 0)
                mintUnitVoc = DataInt(srd.ReadLine(), 0)
                mintVocLearn = DataInt(srd.ReadLine(), 0)
                mintValue = DataInt(srd.ReadLine(), 0)
                mintPoints = DataInt(srd.ReadLine(), 0)
                mintEditVoc = DataInt(srd.ReadLine(), 0)
                mintEditPoints = DataInt(srd.ReadLine(), 0)
        End Select
    End Sub

    ''' <summary>
    ''' mintDate is treated as an OLE Automation day count, where 2 maps to 1 January 1900, a
    ''' Monday. Values outside the supported range make FromOADate throw.
    ''' </summary>
    Friend ReadOnly Property DayOfWeek() As System.DayOfWeek
        Get
            DayOfWeek = System.DateTime.FromOADate(mintDate).DayOfWeek
        End Get
    End Property
End Class
