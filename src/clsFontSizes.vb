' Keeps a fixed ascending table of standard font sizes whose index 0 holds a 0 placeholder, so the
' valid indexes are 1 to Count (24 sizes, 6 to 80). Sizes are looked up by clamped index, and any
' size is mapped to the largest standard size not above it. The table also fills a list box in
' ascending order and an up-down control in descending order.
Option Strict On
Option Explicit On
Option Infer Off

Imports VB = Microsoft.VisualBasic

Friend Class clsFontSizes
    ' Encapsulates and maintains menu containing
    ' font sizes.

    Private msngSize() As Single = _
        {0, _
         6, _
         7, _
         8, _
         9, _
         10, _
         11, _
         12, _
         14, _
         16, _
         18, _
         20, _
         22, _
         24, _
         26, _
         28, _
         32, _
         36, _
         40, _
         44, _
         48, _
         56, _
         64, _
         72, _
         80}
    Private mintNSize As Integer


    Friend Sub New()
        ' Constructor.
        ' Maximal valid index.
        mintNSize = msngSize.Length - 1
    End Sub

    Friend ReadOnly Property Count() As Integer
        ' Number of sizes in menu.
        Get
            Count = mintNSize
        End Get
    End Property
    ''' <summary>
    ''' The index is clamped into 1 to Count, so 0 returns 6 and 30 returns 80.
    ''' </summary>
    Friend Function Size(ByVal vintIndex As Integer) As Single
        ' Size with 1-based [Index].
        Size = msngSize(MinMaxInt(vintIndex, 1, mintNSize))
    End Function
    Friend ReadOnly Property SizeMin() As Single
        ' Minimal font size.
        Get
            SizeMin = msngSize(1)
        End Get
    End Property
    Friend ReadOnly Property SizeMax() As Single
        ' Maximal font size.
        Get
            SizeMax = msngSize(mintNSize)
        End Get
    End Property
    Friend Function SizeOfSize(ByVal vsngSize As Single) As Single
        ' Nearest smaller standardized size.
        SizeOfSize = msngSize(IndexOfSize(vsngSize))
    End Function

    Friend Function IndexOfSize(ByVal vsngFontSize As Single) As Integer
        ' Find index item with nearest smaller size (standardized font size).
        Dim intIndex As Integer

        ' Clamps to 6 to 80, then keeps the last index whose size does not exceed the value. For
        ' example, 13 gives index 7 (size 12), and 3 is raised to 6 and gives index 1.
        vsngFontSize = MinMaxSng(vsngFontSize, SizeMin, SizeMax)
        IndexOfSize = 1

        For intIndex = 1 To mintNSize
            If vsngFontSize >= msngSize(intIndex) Then
                IndexOfSize = intIndex
            End If
        Next

    End Function

    Friend Sub FillLst(ByVal lst As ListBox)
        ' Fill [lst] with items.
        Dim intIndex As Integer

        With lst
            .Items.Clear()
            For intIndex = 1 To mintNSize
                ' List position i − 1 holds table index i.
                .Items.Add(CultStr(msngSize(intIndex)))
            Next intIndex
        End With

    End Sub
    Friend Sub FillDud(ByVal dud As DomainUpDown)
        Try
            With dud
                .Items.Clear()
                ' Adds the largest size first, then selects the item matching the control's
                ' current text; any exception is ignored.
                For intIndex As Integer = mintNSize To 1 Step -1
                    .Items.Add(VB.Trim(CultStr(msngSize(intIndex))))
                Next intIndex
                .SelectedIndex = .Items.IndexOf(.Text)
            End With
        Catch ex As Exception
        End Try
    End Sub

End Class
