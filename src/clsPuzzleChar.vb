''' <summary>
''' Holds one font rule for puzzles: a font name, a character set number and the string of
''' characters allowed in that font. It can be built directly, read from a numbered legacy file
''' (LoadVT2) or read from a text reader (Load). Save writes the three values as lines in the same
''' order that Load reads them.
''' </summary>
Friend Class clsPuzzleChar
	Friend mstrFont As String
	Friend mshoCharSet As Short
	Friend mstrAllow As String
	
	Friend Sub New(ByVal vintNFile As Integer)
		LoadVT2(vintNFile)
	End Sub
	
	Friend Sub New(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
		Load(veintVersion, srd)
	End Sub
	
	Friend Sub New(ByVal vstrFont As String, ByVal vshoCharSet As Short, ByVal vstrAllow As String)
		mstrFont = vstrFont
		mshoCharSet = vshoCharSet
		mstrAllow = vstrAllow
	End Sub
	
	Friend Sub LoadVT2(ByVal vintNFile As Integer)
		Dim str1 As String = ""
		Input(vintNFile, str1)
		mstrFont = IOTextVT2Restore(str1)
		Input(vintNFile, mshoCharSet)
		Input(vintNFile, str1)
		mstrAllow = IOTextVT2Restore(str1)
	End Sub
	Friend Sub Save(ByVal swr As IO.StreamWriter)
        swr.WriteLine(IOText(mstrFont))
        swr.WriteLine(DataStr(mshoCharSet))
        swr.WriteLine(IOText(mstrAllow))
    End Sub
	
	Friend Sub Load(ByVal veintVersion As genuVersion, ByVal srd As IO.StreamReader)
        Select Case veintVersion
            Case genuVersion.V1, genuVersion.V2
                ' Versions V1 and V2 are reported and not read, so the fields stay unset.
                UnexpectedCase("")
                Exit Sub
            Case Else
                mstrFont = IOTextRestore(srd.ReadLine)
                mshoCharSet = DataSho(srd.ReadLine)
                mstrAllow = IOTextRestore(srd.ReadLine)
        End Select
    End Sub
End Class
