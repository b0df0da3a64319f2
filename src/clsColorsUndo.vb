''' <summary>
''' Holds one undo record for a color edit: the step number it belongs to, which color entry
''' changed, and its color before and after.
''' </summary>
Friend Class clsColorsUndo

    Friend mintStep As Integer
    Friend meintColor As clsColors.menuType
    Friend mcolOldValue As Color
    Friend mcolNewValue As Color

    Friend Sub New(ByVal vintStep As Integer, ByVal veintColor As clsColors.menuType, ByVal vcolOldValue As Color, ByVal vcolNewValue As Color)

        mintStep = vintStep
        meintColor = veintColor
        mcolOldValue = vcolOldValue
        mcolNewValue = vcolNewValue
    End Sub

End Class
