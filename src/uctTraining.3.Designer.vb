Partial Class uctTraining
    Inherits System.Windows.Forms.UserControl

End Class
