''' <summary>
''' Declares an assembly-internal Windows Forms form that adds nothing to the base Form here.
''' </summary>
Friend Class frmZDownload
    Inherits System.Windows.Forms.Form

End Class
