Option Strict On
Option Explicit On

''' <summary>
''' Result codes in the style of the Windows API, as the program's Load and Save functions return
''' them: 0 for success, a negative value for an error.
''' </summary>
Friend Module modAPI

  Friend Const ERROR_SUCCESS As Integer = 0

  Friend Enum hkError
    Success = ERROR_SUCCESS
  End Enum

End Module
