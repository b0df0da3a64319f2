''' <summary>
''' Declares a Windows Forms form class that only code in its own assembly can use.
''' </summary>
Friend Class frmZEText
    Inherits System.Windows.Forms.Form
End Class
