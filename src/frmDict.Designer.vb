Partial Class frmDict
    Inherits System.Windows.Forms.Form

    Friend WithEvents rtfText_1 As System.Windows.Forms.RichTextBox
    Friend WithEvents rtfAbbrev As RichTextBox
End Class
