''' <summary>
''' Hash item for a deactivated grammar entry: it has no payload, so text load and save do nothing,
''' while binary forms report UnexpectedCase.
''' </summary>
Friend Class clsGrammarInfosInactiveHashItem
	Inherits clsHashItem

	Friend Overrides Sub Load(ByVal vbrdNN As IO.BinaryReader, ByVal vintFileVersion As Integer)
		UnexpectedCase("")
	End Sub
	Friend Overrides Sub Load(ByVal vsrdNN As IO.StreamReader, ByVal vintFileVersion As Integer)

	End Sub

	Friend Overrides Sub Save(ByVal vbwrNN As IO.BinaryWriter)
		UnexpectedCase("")
	End Sub
	Friend Overrides Sub Save(ByVal vswrNN As IO.StreamWriter)

	End Sub
End Class
