' Declares a Windows Forms window class, usable only inside its assembly, inheriting from Form.
Option Strict Off
Option Explicit On
Friend Class frmZErgane
	Inherits System.Windows.Forms.Form
End Class
