' Holds shared state for a clsSortedStringArray: its top items, the comparer, and flags for
' unflushed items and sort state.
Option Strict On
Option Explicit On

Friend Class clsSortedStringArrayCommons
	
	Friend mTopItems As clsSortedStringArray
	Friend mComparer As IComparer(Of String)
	Friend mblnHasUnflushedItems As Boolean
	Friend mblnIsSorted As Boolean
	
	Friend Sub New(ByVal vTopItems As clsSortedStringArray)
		MyBase.New()
		
		mTopItems = vTopItems
		mblnIsSorted = True  '<- per def leer und sortiert
	End Sub
	
End Class
