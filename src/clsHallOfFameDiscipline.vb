' Builds and displays one leaderboard of the hall of fame for a single discipline. The constructor
' ranks the given users by the integer each reports for this discipline, then keeps the top names
' and their formatted scores in two parallel arrays. ToLvw later writes these rows into a
' three-column list view and sets the score column header from UnitCaption. Score formatting
' depends on the discipline chosen at construction, which is stored once and read by ScoreCaption
' and UnitCaption.
Option Strict Off
Option Explicit On
Friend Class clsHallOfFameDiscipline
	
	Private meintType As menuType
	
	''' <summary>
	''' Parallel arrays indexed by rank from 0. Only the first mintNRank entries are filled, and the
	''' arrays stay unallocated when there are no users.
	''' </summary>
	Private mstrName() As String
	Private mstrScore() As String
	Private mintNRank As Integer
	
	''' <summary>
	''' The numeric order of these members is used as an index: the form builds one instance per
	''' value from 0 upward and picks one by combo box position.
	''' </summary>
	Friend Enum menuType
		Points
		Time
		UnitVoc
		VocLearn
		Value
		EditVoc
	End Enum
	
	''' <summary>
	''' Must equal the number of menuType members, since callers loop from 0 to mintN_TYPE - 1 over
	''' the enum.
	''' </summary>
	Friend Const mintN_TYPE As Integer = 6
	
	Friend Sub New(ByVal veintType As clsHallOfFameDiscipline.menuType, ByVal vintNRankMax As Integer, ByVal vintNUser As Integer, ByVal vUser() As clsHallOfFameUser)
		
		Dim lngRank As Integer
		
		Dim lngValueBest As Integer
		Dim lngValue As Integer
		
		Dim intIUser As Integer
		Dim intIUserBest As Integer
		
		Dim lngValueU As Integer
		
		Dim ablnUserRegistered() As Boolean
		
		meintType = veintType
		
		mintNRank = 0
		
		' Caps the list at the user count. With no users the object stays empty and ToLvw shows no
		' rows.
		vintNRankMax = MinInt(vintNRankMax, vintNUser)
		If vintNRankMax <= 0 Then
			' Keine Benutzer vorhanden.
			Exit Sub
		End If
		ReDim mstrName(vintNRankMax - 1)
		ReDim mstrScore(vintNRankMax - 1)
		
		' Users are read from index 1 to vintNUser, so this array gets vintNUser + 1 slots and
		' slot 0 is unused.
		ReDim ablnUserRegistered(vintNUser)
		
		mintNRank = 0
		' Each pass scans all users and takes the highest-valued one not yet placed. The strict
		' comparison keeps the lowest index on ties, e.g. values 5, 7, 7 for users 1 to 3 give the
		' order 2, 3, 1.
		For lngRank = 0 To vintNRankMax - 1
			
			lngValueBest = -1
			intIUserBest = 0
			For intIUser = 1 To vintNUser
				If Not ablnUserRegistered(intIUser) Then
					lngValueU = vUser(intIUser).ValueOfDiscipline(veintType)
					If lngValueU > lngValueBest Then
						' Der Benutzer ist momentan der Beste
						lngValueBest = lngValueU
						intIUserBest = intIUser
					End If
				End If
			Next intIUser
			
			' Only values above -1 can be chosen, so users whose value is -1 or lower are left out
			' and the list may end early.
			If intIUserBest <= 0 Then
				' Kein weiterer Benutzer mehr vorhanden.
				Exit For
			End If
			
			ablnUserRegistered(intIUserBest) = True
			mstrName(mintNRank) = vUser(intIUserBest).mstrName
			mstrScore(mintNRank) = ScoreCaption(lngValueBest)
			mintNRank = mintNRank + 1
		Next lngRank
		
	End Sub
	
	Private Function ScoreCaption(ByVal vintValue As Integer) As String
		
		Select Case meintType
			Case menuType.Time
				' Splits the value into its quotient and remainder by 60, with the remainder given
				' 2 digits, e.g. 125 gives 2:05.
				ScoreCaption = CultStr(vintValue \ 60, False) & ":" & CultStrDigits(vintValue Mod 60, 2, True)
			Case menuType.Points, menuType.UnitVoc, menuType.VocLearn, menuType.Value, menuType.EditVoc
				ScoreCaption = CultStr(vintValue, True)
			Case Else
                UnexpectedCase("")
                ScoreCaption = ""
		End Select
		
	End Function
	
	Friend ReadOnly Property UnitCaption() As String
		Get
			
            Select Case meintType
                Case menuType.Points
                    UnitCaption = Ty("Punkte{{score}}§01939§")
                Case menuType.Time ' hh:mm
                    UnitCaption = Ty("Zeit (hh:mm)§01940§")
                Case menuType.UnitVoc
                    UnitCaption = Ty("V+einträge§01941§")
                Case menuType.VocLearn
                    UnitCaption = Ty("V+einträge§01942§")
                Case menuType.Value
                    UnitCaption = Ty("Punkte{{score}}§01943§")
                Case menuType.EditVoc
                    UnitCaption = Ty("V+einträge§01944§")
                Case Else
                    UnitCaption = ""
            End Select

        End Get
	End Property
	
	Friend Sub ToLvw(ByVal vlvw As System.Windows.Forms.ListView)
		
		Dim strBuf(frmHallOfFame.mintN_LVW_COLUMNS_COUNT - 1) As String
		
		Dim lngRank As Integer
		Dim lngIRank As Integer
		Dim strLastScore As String = ""
		
		' Column 2 holds the scores, so its header shows this discipline's unit.
		vlvw.Columns(2).Text = UnitCaption
		
		' Listenfelder löschen:
		vlvw.Items.Clear()
		
		lngIRank = 0
		
		For lngRank = 0 To mintNRank - 1
			
			If String.IsNullOrEmpty(mstrName(lngRank)) Then
				' Nach dem letzten Namen.
				GoTo Continue_lngRank
			End If
			
			' The rank number rises only when the formatted score differs from the previous row,
			' so scores 50, 50, 40 show as 1., 1., 2. The empty start value makes the first row
			' rank 1.
			If String.IsNullOrEmpty(strLastScore) OrElse mstrScore(lngRank) <> strLastScore Then lngIRank = lngIRank + 1
			
			strBuf(0) = CultStr(lngIRank) & "."
			strBuf(1) = mstrName(lngRank)
			strBuf(2) = mstrScore(lngRank)
			vlvw.Items.Add(New System.Windows.Forms.ListViewItem(strBuf))
			strLastScore = mstrScore(lngRank)
			
Continue_lngRank: 
			
		Next lngRank
		
		vlvw.Visible = True
		
	End Sub
End Class
