''' <summary>
''' Assembly-internal Windows Forms form that declares no members here, relying on inherited Form
''' behaviour.
''' </summary>
Friend Class frmZAudioList
    Inherits System.Windows.Forms.Form

End Class
