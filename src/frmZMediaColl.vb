' Declares a class with no members, accessible only within its own assembly.
Imports Microsoft.DirectX.DirectSound


Friend Class frmZMediaColl

End Class
