''' <summary>
''' Class whose constructor does nothing beyond calling InitializeComponent.
''' </summary>
Friend Class frmZHapiStat

    Public Sub New()
        InitializeComponent()

    End Sub
End Class
