' Keeps at most a fixed number of vocabulary IDs, each with a position, and hands them out lowest
' position first. Elements sit at indices 1 to Count of mElem, and index 0 stays unused. Once the
' set is full, AddElem keeps the lowest positions by overwriting the element with the highest
' position whenever a lower one arrives. VocIDAtLowestElemPos then picks the lowest position and
' can remove it.
Option Strict On
Option Explicit On 
Friend Class clsTutorialSupply
	
	Private mElem() As clsTutorialSupplyElem
	Private mintNElem As Integer
	Private mintUnitSize As Integer
	''' <summary>
	''' Cached index and position of the highest-position element; a position of 0 marks the cache
	''' as empty and forces a rescan on the next add to a full set.
	''' </summary>
	Private mintMaxElem As Integer
	Private mintMaxElemPos As Integer
	
	Friend Sub New(ByVal vintUnitSize As Integer)
		
		ReDim mElem(vintUnitSize)
		Clear()
		mintUnitSize = vintUnitSize
		
	End Sub
	
	Private Sub Clear()
		
		mintNElem = 0
		mintMaxElem = 0
		mintMaxElemPos = 0
		
	End Sub
	
	Friend ReadOnly Property Count() As Integer
		Get
			
			Count = mintNElem
			
		End Get
	End Property
	
	Friend Sub Dispose()
		Dim intIEntry As Integer
		
           For intIEntry = 0 To mintNElem
			mElem(intIEntry) = Nothing
           Next intIEntry
		
	End Sub
	
	''' <summary>
	''' With a unit size of 0 or less nothing is stored. E.g. unit size 2 holding positions 5 and 9:
	''' adding position 7 overwrites the 9, while adding 12 is dropped.
	''' </summary>
	Friend Sub AddElem(ByVal vintVocID As Integer, ByVal vintPos As Integer)
		Dim intIElem As Integer
		
		If mintUnitSize > 0 Then
			If mintNElem < mintUnitSize Then
				mintNElem = mintNElem + 1
				mElem(mintNElem) = New clsTutorialSupplyElem(vintVocID, vintPos)
				mintMaxElem = 0
				mintMaxElemPos = 0
			Else
				If mintMaxElemPos = 0 Then
					mintMaxElem = 1
					mintMaxElemPos = mElem(mintMaxElem).mintPos
					For intIElem = mintUnitSize To 1 Step -1
						If mElem(intIElem).mintPos > mintMaxElemPos Then
							mintMaxElem = intIElem
							mintMaxElemPos = mElem(intIElem).mintPos
						End If
					Next intIElem
				End If
				If vintPos < mintMaxElemPos Then
					With mElem(mintMaxElem)
						.mintVocID = vintVocID
						.mintPos = vintPos
					End With
					mintMaxElem = 0
					mintMaxElemPos = 0
				End If
			End If
		End If
		
	End Sub
	
	Friend Function VocIDAtLowestElemPos(ByVal vblnRemoveElem As Boolean) As Integer
           Dim intIElem As Integer
           Dim intLowestElem As Integer = -1
           Dim intLowestElemPos As Integer = System.Int32.MaxValue
           Dim intResult As Integer

           If (mintNElem > 0) Then
               For intIElem = 1 To mintNElem
                   ' Elements whose VocID is 0 or less are skipped; on ties the first index found
                   ' is kept.
                   If (mElem(intIElem).mintVocID > 0) And (mElem(intIElem).mintPos < intLowestElemPos) Then
                       intLowestElem = intIElem
                       intLowestElemPos = mElem(intIElem).mintPos
                   End If
               Next intIElem
           End If

           If (intLowestElem = -1) Then
               'no element found
               Return -1
           End If

           intResult = mElem(intLowestElem).mintVocID
           If (vblnRemoveElem) Then
               ' Removal moves the last element into the freed slot, so element order is not kept.
               If (intLowestElem < mintNElem) Then
                   mElem(intLowestElem) = mElem(mintNElem)
                   mElem(mintNElem) = Nothing
               End If
               mintNElem -= 1
           End If

           Return intResult
       End Function

   End Class

Friend Class clsTutorialSupplyElem
	
	Friend mintVocID As Integer
	Friend mintPos As Integer
	
	Friend Sub New(ByVal vintVocID As Integer, ByVal vintPos As Integer)
		
		mintVocID = vintVocID
		mintPos = vintPos
		
	End Sub

   End Class
