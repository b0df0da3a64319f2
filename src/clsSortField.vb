' Holds one sort slot: the field name as stored, its type from modMain.genuFT, and whether that
' slot sorts descending.
Option Strict On
Option Explicit On
Imports Vokabeltrainer.modMain.genuFT

Friend Class clsSortField
	
	Friend mstrField As String
	Friend meintFT As modMain.genuFT
	Friend mblnDesc As Boolean
	
	Friend Sub New()
		MyBase.New()
		
		mstrField = ""
		meintFT = Unknown
		mblnDesc = False
		
	End Sub
	
	Friend Sub New(ByVal vstrField As String, ByVal veintFT As modMain.genuFT, ByVal vblnDesc As Boolean)
		MyBase.New()
		
		mstrField = vstrField
		meintFT = veintFT
		mblnDesc = vblnDesc
		
	End Sub
	
End Class
