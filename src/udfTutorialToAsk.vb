' Holds one vocabulary ID with its box number, read and written as two values in the order ID,
' then box. An entry is marked blocked by storing Int32.MinValue as its ID, which IsBlocked tests;
' the box is left as it was.
Option Strict On
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Friend Structure udfTutorialToAsk
	
	Private Const mintENTRY_BLOCKED As Integer = System.Int32.MinValue
	
	Friend mintVocID As Integer
	Friend mintBox As Integer
	
	Friend Sub Clear()
		
		mintVocID = 0
		mintBox = 0
		
	End Sub
	
	Friend Sub BlockEntry()
		
		mintVocID = mintENTRY_BLOCKED
		
	End Sub
	
	Friend ReadOnly Property IsBlocked() As Boolean
		Get
			
			IsBlocked = (mintVocID = mintENTRY_BLOCKED)
			
		End Get
	End Property
	
	''' <summary>
	''' Reads from a file opened by number through the Visual Basic FileSystem functions, rather
	''' than from a StreamReader.
	''' </summary>
	Friend Sub LoadVT2(ByVal vintNFile As Integer)
		
		VB.FileSystem.Input(vintNFile, mintVocID)
		VB.FileSystem.Input(vintNFile, mintBox)
		
	End Sub
	
	Friend Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal srd As System.IO.StreamReader)

           Select Case veintVersion
               Case modMain.genuVersion.V1, modMain.genuVersion.V2
                   UnexpectedCase("")
               Case Else
                   mintVocID = DataInt(srd.ReadLine, 0)
                   mintBox = DataInt(srd.ReadLine, 0)
           End Select

       End Sub

       Friend Sub Save(ByVal swr As System.IO.StreamWriter)
           swr.WriteLine(DataStr(mintVocID))
           swr.WriteLine(DataStr(mintBox))
       End Sub

   End Structure
