Option Strict Off
Option Explicit On

Friend Class frmTemplate

	''' <summary>
	''' Controls are created in InitializeComponent; none exist before that call.
	''' </summary>
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
End Class
