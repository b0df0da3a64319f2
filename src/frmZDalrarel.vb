' Declares an empty Windows Forms form; Option Strict Off permits late binding.
Option Strict Off
Option Explicit On
''' <summary>
''' Friend limits use of this form to its own assembly.
''' </summary>
Friend Class frmZDalrarel
	Inherits System.Windows.Forms.Form

End Class
