' Holds one user's totals for the hall of fame and turns them into the single integer per
' discipline that clsHallOfFameDiscipline ranks by.
Option Strict Off
Option Explicit On
Friend Class clsHallOfFameUser
	
	
	Friend mstrName As String
	Friend mintUnit As Integer
	Friend mintTime As Integer
	Friend mintUnitVoc As Integer
	Friend mintVocLearn As Integer
	Friend mintValue As Integer
	Friend mintPoints As Integer
	Friend mintEditVoc As Integer
	Friend mintEditPoints As Integer
	
	''' <summary>
	''' Points add both point fields, while Time and Value are reduced by integer division, e.g.
	''' mintTime 125000 gives 20 and mintValue 250 gives 2. An unknown discipline reports an
	''' unexpected case and returns 0.
	''' </summary>
	Friend Function ValueOfDiscipline(ByVal veintDiscipline As clsHallOfFameDiscipline.menuType) As Integer
		
		Select Case veintDiscipline
			Case clsHallOfFameDiscipline.menuType.Points
				ValueOfDiscipline = mintPoints + mintEditPoints
			Case clsHallOfFameDiscipline.menuType.Time
				ValueOfDiscipline = mintTime \ 6000
			Case clsHallOfFameDiscipline.menuType.UnitVoc
				ValueOfDiscipline = mintUnitVoc
			Case clsHallOfFameDiscipline.menuType.VocLearn
				ValueOfDiscipline = mintVocLearn
			Case clsHallOfFameDiscipline.menuType.Value
				ValueOfDiscipline = mintValue \ 100
			Case clsHallOfFameDiscipline.menuType.EditVoc
				ValueOfDiscipline = mintEditVoc
			Case Else
                UnexpectedCase("")
        End Select
		
	End Function
End Class
