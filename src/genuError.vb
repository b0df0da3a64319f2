''' <summary>
''' Results of the Load and LoadVT2 functions of the option and data classes: 0 means the file
''' was read, a negative value is an error code.
''' </summary>
Friend Enum genuError As Integer
    None = 0
End Enum

Friend Enum genuLoadError As Integer
    Success = 0
End Enum
