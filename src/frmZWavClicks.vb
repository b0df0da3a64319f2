''' <summary>
''' Declares a class holding a constant genuForm value and a Boolean flag that starts False.
''' </summary>
Friend Class frmZWavClicks
    Private Const meintForm As genuForm = genuForm.ZWavClicks
    Private mblnInitializeDone As Boolean
End Class
