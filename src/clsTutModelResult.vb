Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms

''' <summary>
''' Pairs a cancel flag with the selected tutorial model so both travel as one result.
''' </summary>
Friend Class clsTutModelResult

	Friend mblnCancel As Boolean
	Friend meintSelectedModel As clsTutorial.menuModel
	Friend Sub New(ByVal vblnCancel As Boolean, ByVal veintSelectedModel As clsTutorial.menuModel)

		mblnCancel = vblnCancel
		meintSelectedModel = veintSelectedModel

	End Sub

End Class
