Partial Class frmZMerge
	Inherits System.Windows.Forms.Form
End Class
