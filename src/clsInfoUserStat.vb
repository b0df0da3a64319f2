' Holds a folder string given to the constructor plus five integer counters that start at zero;
' Clear empties the folder to "" and zeroes every counter.
Option Strict On
Option Explicit On

Friend Class clsInfoUserStat
  Friend mstrFolder As String
  Friend mintNVoc As Integer
  Friend mintNLearned As Integer
  Friend mintValueSum As Integer
  Friend mintAgeSum As Integer
  Friend mintUnitSum As Integer
  Friend Sub New(ByVal vstrFolder As String)
    mstrFolder = vstrFolder
  End Sub
  Friend Sub Clear()
    mstrFolder = ""
    mintNVoc = 0
    mintNLearned = 0
    mintValueSum = 0
    mintAgeSum = 0
    mintUnitSum = 0
  End Sub
End Class
