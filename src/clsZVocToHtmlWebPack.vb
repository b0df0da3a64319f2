''' <summary>
''' Accumulates pack totals: each AddFile call counts one file, adds its vintNVoc to the running
''' sum, and overwrites the name with the latest one.
''' </summary>
Friend Class clsZVocToHtmlWebPack
	
	Friend mstrName As String
	Friend mintNFile As Integer
	Friend mintNVoc As Integer
	Friend mdtmDate As Date
	
	Friend Sub AddFile(ByVal vstrPackName As String, ByVal vintNVoc As Integer, ByVal vdtmDate As Date)
		mstrName = vstrPackName
		mintNFile = mintNFile + 1
		mintNVoc = mintNVoc + vintNVoc
		mdtmDate = MaxDtm(mdtmDate, vdtmDate)
	End Sub
End Class
