Option Strict Off
Option Explicit On

Friend Class clsCrossDisplayFigure
	
	'Represent all parts of a figure displayed in the CrossDisplay
	
	Friend mLine() As clsCrossDisplayLine
	
	' Number of fields of the table; current and max
	Friend mintNLine As Integer
	Friend mintMLine As Integer
	
	''' <summary>
	''' Only the count is reset. The array keeps its size and old entries, which later Adds
	''' overwrite.
	''' </summary>
	Friend Sub Clear()
		
		' Clear the CrossDisplayFigure to allow to fill it with new data
		
		mintNLine = 0
		
	End Sub
	
	Friend Sub Add(ByVal vNewLine As clsCrossDisplayLine)
		
		' Add a new linesegment to the CrossDisplayFigure
		
		mintNLine = mintNLine + 1
		
		' Grows with five spare slots. The first Add sets mintMLine to 6 and the array to indices
		' 0 to 6, so the next resize comes at the seventh segment.
		If mintNLine > mintMLine Then
			mintMLine = mintNLine + 5
			ReDim Preserve mLine(mintMLine)
		End If
		
		' Segments occupy indices 1 to mintNLine, and index 0 is never filled.
		mLine(mintNLine) = vNewLine
		
	End Sub
End Class


Friend Class clsCrossDisplayLine
	
	'Represents a line segment to be added to the display object
	
	' Store the four coordinates of the end points
	Friend mintX1 As Integer
	Friend mintY1 As Integer
	Friend mintX2 As Integer
	Friend mintY2 As Integer
	
	' Flag to store whether the object has a filled body,
	' 0 means the object is not filled
	Friend mshoFill As Short
	
	' The displayed colour of the line
	Friend mshoCol As Short
	
	
	Friend Sub New(ByVal vSource As clsCrossDisplayLine)
		
		' Constructor taking as source
		' another object of the same type
		
		CopyFrom(vSource)
		
	End Sub
	
	
	''' <summary>
	''' mshoCol stays 0 with this constructor.
	''' </summary>
	Friend Sub New(ByVal vintX1 As Integer, ByVal vintY1 As Integer, ByVal vintX2 As Integer, ByVal vintY2 As Integer, ByVal vshoFill As Short)
		
		' Constructor taking as source
		' the four coordinates
		
		mintX1 = vintX1
		mintY1 = vintY1
		mintX2 = vintX2
		mintY2 = vintY2
		mshoFill = vshoFill
		
	End Sub
	
	
	Friend Sub New(ByVal vintX1 As Integer, ByVal vintY1 As Integer, ByVal vintX2 As Integer, ByVal vintY2 As Integer, ByVal vshoFill As Short, ByVal vshoCol As Short)
		
		' Constructor taking as source
		' the four coordinates and display colour
		
		mintX1 = vintX1
		mintY1 = vintY1
		mintX2 = vintX2
		mintY2 = vintY2
		mshoFill = vshoFill
		mshoCol = vshoCol
		
	End Sub
	
	
	''' <summary>
	''' All six fields are value types, so later changes to vSource do not reach this copy. A
	''' Nothing source throws.
	''' </summary>
	Private Sub CopyFrom(ByVal vSource As clsCrossDisplayLine)
		
		' Copy content from other line segment to this one
		' this = vSource
		
		mintX1 = vSource.mintX1
		mintY1 = vSource.mintY1
		mintX2 = vSource.mintX2
		mintY2 = vSource.mintY2
		mshoFill = vSource.mshoFill
		mshoCol = vSource.mshoCol
		
	End Sub
End Class
