' Holds one user's slot in a shared licence-access file: user ID, first and last login times, two
' counters and an online status byte, read and written as a fixed 32-byte record.
Option Strict Off
Option Explicit On

Friend Class clsLicenceEntry
	
	Friend Const mintLENGTH_IN_BYTES As Integer = 32
	
	Friend mintUserID As Integer
	Friend mdtmFirstLogin As Date
	Friend mdtmLastLogin As Date
	Friend mintMinCount As Integer
	Friend mintMinSim As Integer
	Friend mbytStatus As Byte
	
	Friend Sub New()
		
	End Sub
	
	Friend Sub New(ByVal vintUserID As Integer)
		
		Clear()
		
		mintUserID = vintUserID
		mdtmFirstLogin = Now
		
	End Sub
	
	Friend Sub Login()
		
		mdtmLastLogin = Now
		' Status 1 marks the slot online; clsLicenceLang.TimerTick ages it upwards and later
		' resets it to 0.
		mbytStatus = 1
		
	End Sub
	
	Friend Sub Clear()
		
		mintUserID = 0
		mdtmFirstLogin = modCommonVar.DtmMinValue()
		mdtmLastLogin = modCommonVar.DtmMinValue()
		mintMinCount = 0
		mintMinSim = 0
		mbytStatus = 0
		
	End Sub
	
	''' <summary>
	''' Fields are read in the same order Save writes them.
	''' </summary>
	Friend Sub Load(ByVal veintVersion As modMain.genuVersion, ByVal brd As IO.BinaryReader)
		
		Select Case veintVersion
			Case modMain.genuVersion.V1, modMain.genuVersion.V2
				modMain.UnexpectedCase("")
				
			Case Else
				
				mintUserID = brd.ReadInt32
				mdtmFirstLogin = modCommonVar.DtmOfDbl(brd.ReadDouble)
				mdtmLastLogin = modCommonVar.DtmOfDbl(brd.ReadDouble)
				mintMinCount = brd.ReadInt32
				mintMinSim = brd.ReadInt32
				mbytStatus = brd.ReadByte
				
		End Select
		
	End Sub
	
	Friend Sub Save(ByVal bwr As IO.BinaryWriter)
		
		' The fields take 4+8+8+4+4+1 = 29 bytes, and the three zero bytes below pad the record to
		' mintLENGTH_IN_BYTES, so a slot can be found from its index alone.
		bwr.Write(mintUserID)
		bwr.Write(modCommonVar.DblOfDtm(mdtmFirstLogin))
		bwr.Write(modCommonVar.DblOfDtm(mdtmLastLogin))
		bwr.Write(mintMinCount)
		bwr.Write(mintMinSim)
		bwr.Write(mbytStatus)
		
		bwr.Write(CByte(0))
		bwr.Write(CByte(0))
		bwr.Write(CByte(0))
		
	End Sub
	
End Class
