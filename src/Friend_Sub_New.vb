''' <summary>
''' Declares no members, so an instance carries no state or behaviour.
''' </summary>
Public Class Friend_Sub_New
End Class 'Friend_Sub_New
