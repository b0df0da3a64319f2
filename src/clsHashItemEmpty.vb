' A clsHashItem whose binary and text Load and Save overrides are all empty, so it reads and
' writes nothing for any file version.
Option Strict On
Option Explicit On 

Imports System.IO
Friend Class clsHashItemEmpty
  Inherits clsHashItem

  Friend Overrides Sub Load(ByVal vbrdNN As BinaryReader, ByVal vintFileVersion As Integer)
  End Sub

  Friend Overrides Sub Save(ByVal vbwrNN As BinaryWriter)
  End Sub

  Friend Overrides Sub Load(ByVal vsrdNN As StreamReader, ByVal vintFileVersion As Integer)
  End Sub

  Friend Overrides Sub Save(ByVal vswrNN As StreamWriter)
  End Sub
End Class
